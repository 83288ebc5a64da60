' Strongly typed SubSonic list of MapaApuramentoMISI items, with Filter applying the list's stored
' where conditions in memory to items that are already loaded.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the MapaApuramentoMISI class.
    ''' </summary>
    <Serializable()> _
    Public Class MapaApuramentoMISICollection
        Inherits ActiveList(Of MapaApuramentoMISI, MapaApuramentoMISICollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Removes in place and returns the same list; only Equals comparisons cause a removal, and
        ''' items are kept under any other comparison.
        ''' </summary>
        Public Function Filter() As MapaApuramentoMISICollection
            ' Walks backwards so that removing an item does not shift the indices still to be
            ' visited; with three items, removing index 2 leaves 0 and 1 where they were.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As MapaApuramentoMISI = Me(i)
                For Each wh As Where In wheres
                    Dim shouldRemove As Boolean = False
                    ' Looked up by property name, ignoring case, so wh.ColumnName must match a
                    ' public property of the item.
                    Dim [property] As System.Reflection.PropertyInfo = item.GetType().GetProperty(wh.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If [property].CanRead Then
                        Dim colValue As Object = [property].GetValue(item, Nothing)

                        Select Case wh.Comparison

                            Case Comparison.Equals
                                If Not colValue.Equals(wh.ParameterValue) Then
                                    shouldRemove = True
                                End If
                        End Select
                    End If
                    ' One failed condition is enough: the item is removed and the remaining
                    ' conditions are skipped.
                    If shouldRemove Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next

            Next
            Return Me
        End Function
    End Class
End Namespace
