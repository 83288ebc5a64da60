' Declares a list type for EscolasAgrupamento records whose Filter prunes loaded items in memory,
' walking backwards and dropping any item whose property, found by case-insensitive name, is not
' equal to a where clause's value.
Imports Microsoft.VisualBasic
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic


Namespace DALIDENT
'''<summary>
''' Strongly-typed collection for the EscolasAgrupamento class.
'''</summary>
<Serializable()> _
Public Class EscolasAgrupamentoCollection
    Inherits ActiveList(Of EscolasAgrupamento, EscolasAgrupamentoCollection)
    Public Sub New()
    End Sub

    Public Function Filter() As EscolasAgrupamentoCollection
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As EscolasAgrupamento = Me(i)
            For Each whereItem As Where In Me.wheres
                Dim shouldRemove As Boolean = False
                Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereItem.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If prop IsNot Nothing AndAlso prop.CanRead Then
                    Dim propValue As Object = prop.GetValue(item, Nothing)
                    Select Case whereItem.Comparison
                        Case Comparison.Equals
                            ' Clauses with any comparison other than Equals, or naming no readable
                            ' property, leave the item in the list.
                            If Not Object.Equals(propValue, whereItem.ParameterValue) Then
                                shouldRemove = True
                            End If
                    End Select
                End If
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
