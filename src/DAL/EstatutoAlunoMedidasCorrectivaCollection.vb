' Provides the typed collection for EstatutoAlunoMedidasCorrectiva entities, whose Filter narrows
' an already-loaded list in place by the collection's Equals conditions, checked through
' reflection on the entity's properties. Items are visited from the last index down so removals
' skip none of them. An item is dropped at its first failing condition, and conditions with any
' other comparison are ignored.
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web
Imports System.Reflection

Namespace DAL

    ''' <summary>
    ''' Strongly-typed collection for the EstatutoAlunoMedidasCorrectiva class.
    ''' </summary>
    <Serializable()> _
    Public Class EstatutoAlunoMedidasCorrectivaCollection
        Inherits ActiveList(Of EstatutoAlunoMedidasCorrectiva, EstatutoAlunoMedidasCorrectivaCollection)
        Public Sub New()
        End Sub

        Public Function Filter() As EstatutoAlunoMedidasCorrectivaCollection

            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim wc As EstatutoAlunoMedidasCorrectiva = Me(i)
                For Each w As Where In wheres

                    Dim removeItem As Boolean = False
                    ' ColumnName must match a property name, ignoring case, or propInfo is
                    ' Nothing and the next line throws.
                    Dim propInfo As PropertyInfo = wc.GetType().GetProperty(w.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If propInfo.CanRead = True Then


                        Dim propertyValue As Object = propInfo.GetValue(wc, Nothing)
                        Dim whereComparison As Comparison = w.Comparison

                        ' Only Equals conditions can remove an item; Equals on boxed values also
                        ' compares type, so an Integer 1 never matches a Long 1.
                        Select Case whereComparison

                            Case Comparison.Equals
                                If Not (propertyValue.Equals(w.ParameterValue)) Then
                                    removeItem = True
                                End If
                        End Select

                    End If

                    If removeItem = True Then
                        Me.Remove(wc)
                        Exit For
                    End If

                Next

            Next

            Return Me
        End Function
    End Class

End Namespace
