' Adds an in-memory filter to the SubSonic list of Dominio records, dropping loaded items that
' fail its Where conditions.
Imports System.Collections.Generic

Imports SubSonic

Imports BriteRix.DAL

Namespace DAL
<Serializable()> _
Public Class DominioCollection
	Inherits ActiveList(Of Dominio, DominioCollection)

	''' <summary>
	''' Walks backwards so that Remove does not shift items not yet visited; only Equals comparisons
	''' are enforced, and any other comparison keeps the item.
	''' </summary>
	Public Function Filter() As DominioCollection
		For i As Integer = Me.Count - 1 To 0 Step -1
			Dim item As Dominio = Me(i)
			For Each condition As Where In Me.wheres
				Dim shouldRemove As Boolean = False
				' The property must have the same name as the condition's column, ignoring case.
				Dim pi As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(condition.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
				If pi.CanRead Then
					Dim value As Object = pi.GetValue(item, Nothing)
					Select Case condition.Comparison
						Case Comparison.Equals
							If Not Object.Equals(value, condition.ParameterValue) Then
								shouldRemove = True
							End If
					End Select
				End If
				' A single failing condition is enough, so the remaining conditions are skipped.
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
