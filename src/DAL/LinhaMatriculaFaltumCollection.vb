' Holds a typed list of LinhaMatriculaFaltum records, the kind LinhaMatricula.LinhaMatriculaFalta
' loads. Its Filter works like the one in LinhaMatriculaCollection: it removes, in memory, each
' loaded item that fails an Equals condition in wheres. It walks from the last index down so that
' removals never skip an item, and it returns the same list.
Imports SubSonic

Namespace DAL

	''' <summary>
	''' A type safe collection of LinhaMatriculaFaltum
	''' </summary>
	<Serializable()> _
	Public Class LinhaMatriculaFaltumCollection
		Inherits ActiveList(Of LinhaMatriculaFaltum, LinhaMatriculaFaltumCollection)

		Public Sub New()
		End Sub

		Public Function Filter() As LinhaMatriculaFaltumCollection
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim item As LinhaMatriculaFaltum = Me(i)
				For Each w As Where In wheres
					Dim remove As Boolean = False
					Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
					If prop.CanRead Then
						Dim val As Object = prop.GetValue(item, Nothing)
						Select Case w.Comparison
							Case Comparison.Equals
								If Not val.Equals(w.ParameterValue) Then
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
