' Filters the loaded AvaliacaoAlunoDominio items in place against the list's stored wheres
' conditions, removing each item that does not match, and returns the same list.
Option Strict Off
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DAL
''' <summary>
''' A class which represents a collection of AvaliacaoAlunoDominio records.
''' </summary>
<Serializable()> _
Public Partial Class AvaliacaoAlunoDominioCollection
	Inherits ActiveList(Of AvaliacaoAlunoDominio, AvaliacaoAlunoDominioCollection)
	Public Function Filter() As AvaliacaoAlunoDominioCollection
		' The index runs downward, so a removal only affects positions already visited. For four
		' items, removing index 3 leaves 0 to 2 unchanged.
		Dim i As Integer = Me.Count - 1

        While i >= 0
            Dim item As AvaliacaoAlunoDominio = Me(i)
            For Each condition As Where In Me.wheres
                Dim shouldRemove As Boolean = False
                ' GetProperty ignores case, so ColumnName must match an AvaliacaoAlunoDominio
                ' property name in any case.
                Dim propertyInfo As System.Reflection.PropertyInfo = DirectCast(item, Object).GetType().GetProperty(condition.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)


                If propertyInfo.CanRead Then
                    Dim val As Object = propertyInfo.GetValue(DirectCast(item, Object), Nothing)

                    ' Conditions other than Equals are ignored here and keep the item.
                    Select Case condition.Comparison
                        Case Comparison.Equals
                            If Not val.Equals(condition.ParameterValue) Then
                                shouldRemove = True
                            End If
                    End Select
                End If
                If shouldRemove Then
                    Me.Remove(item)
                    ' Leaves the condition loop after the first mismatch, because the item is
                    ' already gone.
                    Exit For
                End If
            Next
            i = i - 1
        End While

		Return Me
	End Function
End Class
End Namespace
