' Holds a list of EscolaContratoMISI records and narrows it in place: Filter drops each item that
' fails any Equals condition in wheres and returns the same list.
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

	<Serializable()> _
	Public Class EscolaContratoMISICollection
		Inherits ActiveList(Of EscolaContratoMISI, EscolaContratoMISICollection)
		Public Sub New()
		End Sub

		Public Function Filter() As EscolaContratoMISICollection
			' Walks backwards so removing an item never shifts the ones not yet visited.
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim item As EscolaContratoMISI = Me(i)
				' Only Equals conditions remove items. ColumnName is looked up as a property name of
				' EscolaContratoMISI, ignoring case.
				For Each where As Where In wheres
					Dim remove As Boolean = False
					Dim p As Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)

					' A condition naming no readable property keeps the item.
					If p IsNot Nothing AndAlso p.CanRead Then
						Dim val As Object = p.GetValue(item, Nothing)
						Select Case where.Comparison
							Case Comparison.Equals
								If Not Object.Equals(val, where.ParameterValue) Then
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
