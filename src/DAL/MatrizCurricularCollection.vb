Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the MatrizCurricular class.
''' </summary>
<Serializable> _
Public Class MatrizCurricularCollection
	Inherits ActiveList(Of MatrizCurricular, MatrizCurricularCollection)
	''' <summary>
	''' Holds MatrizCurricular rows and narrows them in place with Filter.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Filters an existing collection based on the set criteria. This is an in-memory filter
	''' </summary>
	''' <returns>MatrizCurricularCollection</returns>
	Public Function Filter() As MatrizCurricularCollection
		' Walks from the end so removals don't shift unvisited indexes.
		For i As Integer = Me.Count-1 To 0 Step -1
			Dim item As MatrizCurricular = Me(i)
			For Each test As [Where] In Me.wheres
				Dim shouldRemove As Boolean = False
				' ColumnName must match a MatrizCurricular property name, ignoring case.
				Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(test.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
				If pi.CanRead Then
					Dim val As Object = pi.GetValue(item, Nothing)
					' Only Equals is evaluated; other comparisons never remove.
					Select Case test.Comparison
						Case Comparison.Equals
							' Boxed Equals also compares types, so ParameterValue must have the
							' property's type.
							If Not val.Equals(test.ParameterValue) Then
								shouldRemove = True
							End If
					End Select
				End If
				' Any failed test removes the item, so every test must pass for it to stay.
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
