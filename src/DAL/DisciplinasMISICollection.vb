' Holds a list of DisciplinasMISI records that Filter trims in memory against the collection's
' Where conditions. Each condition's column is read through a case-insensitive public property
' lookup, and an item is removed once an Equals condition fails.
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	<Serializable()> _
	Public Class DisciplinasMISICollection
		Inherits ActiveList(Of DisciplinasMISI, DisciplinasMISICollection)
		Public Sub New()
		End Sub

		Public Function Filter() As DisciplinasMISICollection
			' Walking backwards keeps the unvisited indices valid after Remove; Exit For stops
			' checking the remaining conditions for a removed item.
			For i As Integer = Count - 1 To 0 Step -1
				Dim item As DisciplinasMISI = Me(i)
				For Each  wc As Where In wheres
				Dim remove As Boolean = False
					Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(wc.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
					If pi.CanRead Then
						Dim val As Object = pi.GetValue(item, Nothing)
						Select Case wc.Comparison
							Case Comparison.Equals
								If Not val.Equals(wc.ParameterValue) Then
									remove = True
								End If
						End Select
					End If

				If remove Then
					Me.Remove( item )
					Exit For
				End If
			Next
		Next

		Return Me
	End Function

	End Class
End Namespace
