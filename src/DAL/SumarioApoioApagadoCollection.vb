' Provides a typed SubSonic list of SumarioApoioApagado records. Its Filter removes from memory
' each record that fails any Equals condition in wheres. It walks backward so removals skip no
' record, and it returns the same changed list.
Imports SubSonic
Imports System.Web

Namespace DAL
''' <summary>
''' Strongly-typed collection for the SumarioApoioApagado class.
''' </summary>
<Serializable()> _
Public Class SumarioApoioApagadoCollection
	Inherits ActiveList(Of SumarioApoioApagado, SumarioApoioApagadoCollection)

	Public Sub New()
	End Sub

	Public Function Filter() As SumarioApoioApagadoCollection

		For index As Integer = Me.Count - 1 To 0 Step -1
			Dim rec As SumarioApoioApagado = Me(index)

			For Each col As SubSonic.Where In wheres
				Dim removeRecord As Boolean = False

				Dim prop As System.Reflection.PropertyInfo = rec.GetType().GetProperty(col.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
				If prop.CanRead Then
					Dim val As Object = prop.GetValue(rec, Nothing)

					If col.Comparison = SubSonic.Comparison.Equals Then
						' Object.Equals treats two Nothing values as equal and calls no method on
						' val, so a null property value can still be compared.
						If Not Object.Equals(val, col.ParameterValue) Then
							removeRecord = True
						End If
					End If
				End If

				If removeRecord Then
					Me.Remove(rec)
					Exit For
				End If

			Next

		Next

		Return Me

	End Function
End Class

End Namespace
