' Declares HorarioProfessoreCollection, the SubSonic ActiveList for HorarioProfessore records,
' whose Filter prunes the loaded list in memory against its Equals conditions.
Option Strict Off
Imports GalmelioServices
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DAL

    ''' <summary>
    ''' Strongly-typed collection for the HorarioProfessore class.
    ''' </summary>
    <Serializable()> _
    Public Class HorarioProfessoreCollection
        Inherits ActiveList(Of HorarioProfessore, HorarioProfessoreCollection)

        Public Sub New()


        End Sub

        ''' <summary>
        ''' Works like HorarioDataCollection.Filter: it removes, in place, items failing any Equals
        ''' condition, matching property names ignoring case, and returns this same collection.
        ''' </summary>
        Public Function Filter() As HorarioProfessoreCollection
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As HorarioProfessore = Me(i)

                For Each w As SubSonic.Where In wheres
                    Dim remove As Boolean = False
                    Dim trueVal As Boolean
                    ' Each ColumnName must name a public instance property of HorarioProfessore,
                    ' since the value is read through that property's getter.
                    Dim property1 As System.Reflection.PropertyInfo = item.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    trueVal = property1.CanRead

                    If trueVal Then
                        Dim val As Object = property1.GetValue(item, Nothing)
                        Select Case w.Comparison
                            Case Comparison.Equals
                                ' Object.Equals accepts Nothing on either side, so a Nothing
                                ' property value matches a Nothing ParameterValue and the item
                                ' stays. Type still matters: Integer 5 against Long 5 is unequal
                                ' and removes the item.
                                If Not Object.Equals(val, w.ParameterValue) Then
                                    remove = True
                                End If
                        End Select
                    End If

                    If remove Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next

            Return Me
        End Function


    End Class

End Namespace
