' Holds a list of EquipaPedagogicaActasTurma records and can filter it in memory. Filter checks
' each item against the collection's equality conditions and removes the ones that fail.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Data.Common
Imports System.Linq
Imports System.Xml.Serialization
Imports System.Collections.Generic
Imports System.Reflection

Namespace DAL
	 <Serializable()> _
	Public Class EquipaPedagogicaActasTurmaCollection
		Inherits ActiveList(Of EquipaPedagogicaActasTurma, EquipaPedagogicaActasTurmaCollection)
		Public Sub New()

		End Sub

		''' <summary>
		''' Walks the list backwards so that removing an item does not shift the positions still to
		''' be visited. Each Equals condition looks up the property named by the condition's column,
		''' ignoring case, and removes the item as soon as one value differs. Other comparison kinds
		''' never remove anything. The same collection is returned, changed in place.
		''' </summary>
		Public Function Filter() As EquipaPedagogicaActasTurmaCollection
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim item As EquipaPedagogicaActasTurma = Me(i)
				For Each w As Where In wheres
					Dim isMatch As Boolean = False
					Dim prop As PropertyInfo = item.GetType().GetProperty(w.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
					If prop.CanRead Then
						Dim propValue = prop.GetValue(item, Nothing)
						Select Case w.Comparison
							Case Comparison.Equals
								If Not Object.Equals(propValue, w.ParameterValue) Then
									isMatch = True
								End If
						End Select
					End If
					If isMatch Then
						Me.Remove(item)
						Exit For
					End If
				Next
			Next
			Return Me
		End Function

	End Class


End Namespace
