' Holds Versao records as a SubSonic ActiveList and filters an already loaded list in memory by
' its where clauses, removing items in place and returning the same list.
Imports SubSonic

Namespace DAL
	<Serializable()> _
	Public Class VersaoCollection
		Inherits ActiveList(Of Versao, VersaoCollection)
		Public Sub New()
		End Sub

		Public Function Filter() As VersaoCollection
			' Walks backwards so that removing item i leaves the indexes still to visit unchanged.
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim currentItem As Versao = Me(i)
				For Each whereClause As Where In wheres
					Dim match = False
					Dim [property] = currentItem.[GetType]().GetProperty(whereClause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)

					If [property].CanRead Then
						Dim val = [property].GetValue(currentItem, Nothing)
						Select Case whereClause.Comparison
							Case Comparison.Equals
								' Only Equals clauses act; an item is dropped when its property
								' value differs from the clause value.
								If Not val.Equals(whereClause.ParameterValue) Then
									match = True
								End If
								Exit Select
						End Select
					End If

					If match Then
						Me.Remove(currentItem)
						Exit For
					End If
				Next
			Next
			Return Me
		End Function
	End Class
End Namespace
