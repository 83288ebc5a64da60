' Typed SubSonic list of LinhaMatriculaModulo records. Its Filter method applies the list's
' accumulated Where conditions in memory, dropping items that fail them.
Imports System.Reflection
Imports SubSonic

Namespace DAL
	<Serializable()> _
	Public Class LinhaMatriculaModuloCollection
		Inherits ActiveList(Of LinhaMatriculaModulo, LinhaMatriculaModuloCollection)

		Public Function Filter() As LinhaMatriculaModuloCollection
			' Iterates backwards so that removing an item does not shift items not yet visited.
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim item As LinhaMatriculaModulo = Me(i)
				For Each whereItem As Where In wheres
					Dim remove As Boolean = False
					Dim pi As PropertyInfo = item.[GetType]().GetProperty(whereItem.ColumnName, BindingFlags.IgnoreCase Or BindingFlags.Public Or BindingFlags.Instance)
					If pi.CanRead Then
						Dim value As Object = pi.GetValue(item, Nothing)
						' Only Equals comparisons can remove an item. Conditions of any other kind
						' keep it.
						Select Case whereItem.Comparison
							Case Comparison.Equals
								If Not [Object].Equals(value, whereItem.ParameterValue) Then
									remove = True
								End If
								Exit Select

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
