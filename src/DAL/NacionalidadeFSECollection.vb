' Filters an already loaded list of NacionalidadeFSE records in memory, removing each record whose
' property fails an Equals where clause; the list is changed in place and returned.
Imports SubSonic

Namespace DAL
	''' <summary>
	''' Controlled collection class for O_NacionalidadeFSE
	''' </summary>
	<Serializable> _
	Public Class NacionalidadeFSECollection
		Inherits ActiveList(Of NacionalidadeFSE, NacionalidadeFSECollection)
		Public Function Filter() As NacionalidadeFSECollection
			' Runs backwards so a removal never shifts an index still to be visited.
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim item As NacionalidadeFSE = Me(i)
				For Each w As [Where] In wheres
					Dim removeItem As Boolean = False

					' The property is matched to the clause's column name ignoring case; values
					' are compared with Object.Equals, so their types must match.
					Dim prop As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
					If prop.CanRead Then
						Dim val As Object = prop.GetValue(item, Nothing)
						Select Case w.Comparison
							Case Comparison.Equals
								If Not Object.Equals(val, w.ParameterValue) Then
									removeItem = True
								End If
						End Select
					End If

					If removeItem Then
						Me.Remove(item)
						Exit For
					End If
				Next
			Next
			Return Me
		End Function

	End Class
End Namespace
