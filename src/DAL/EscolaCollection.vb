' Holds a list of Escola records through SubSonic's ActiveList base and can prune it in memory
' against the where clauses already attached to the list.
Imports SubSonic

Namespace DAL
	<Serializable()> _
	Public Class EscolaCollection
		Inherits ActiveList(Of Escola, EscolaCollection)

		Public Sub New()
		End Sub

		''' <summary>
		''' Keeps only items whose property named by each Equals clause, matched ignoring case,
		''' equals the clause value. Other comparison kinds remove nothing, and the same list is
		''' returned.
		''' </summary>
		Public Function Filter() As EscolaCollection
			' We're looping backwards cause we might be removing items
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim item As Escola = Me(i)
				For Each whereClause As Where In wheres
					Dim remove As Boolean = False
					Dim propInfo As Reflection.PropertyInfo = item.[GetType]().GetProperty(whereClause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
					If propInfo.CanRead Then
						Dim objValue As Object = propInfo.GetValue(item, Nothing)
						Select Case whereClause.Comparison
							Case Comparison.Equals
								If Not Object.Equals(objValue, whereClause.ParameterValue) Then
									remove = True
								End If
							Case Else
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
