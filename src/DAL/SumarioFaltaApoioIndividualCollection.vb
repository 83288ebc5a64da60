' Holds a list of SumarioFaltaApoioIndividual rows and adds an in-memory Filter that removes the
' items failing the list's stored where conditions.
Imports System.Data
Imports System.Web
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
#Region "SumarioFaltaApoioIndividualCollection as subclass of SumarioFaltaApoioIndividual"
	<Serializable()> _
	Public Class SumarioFaltaApoioIndividualCollection
		Inherits ActiveList(Of SumarioFaltaApoioIndividual, SumarioFaltaApoioIndividualCollection)

		Public Sub New()
		End Sub

		Public Function Filter() As SumarioFaltaApoioIndividualCollection
			' Walks backwards so removals do not shift the unvisited indices. An item is removed
			' at the first Equals condition its value fails, and other comparison kinds never
			' remove it.
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim item As SumarioFaltaApoioIndividual = Me(i)
				For Each col As SubSonic.Where In Me.wheres
					Dim remove As Boolean = False
					Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(col.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
					If prop.CanRead Then
						Dim testItem As Object = prop.GetValue(item, Nothing)
						Select Case col.Comparison
							Case Comparison.Equals
								If Not Object.Equals(testItem, col.ParameterValue) Then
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
#End Region
End Namespace
