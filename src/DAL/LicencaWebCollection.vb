Option Strict On
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
''' Strongly-typed collection for the LicencaWeb class.
''' </summary>
<Serializable> _
Public Class LicencaWebCollection
	Inherits ActiveList(Of LicencaWeb, LicencaWebCollection)

	Public Sub New()
	End Sub
	''' <summary>
	''' Filters an existing collection based on the set criteria. This is an in-memory filter
	''' </summary>
	''' <returns>LicencaWebCollection</returns>
	Public Function Filter() As LicencaWebCollection
		' Walks backwards so removals do not skip items. An item is dropped when any Equals
		' criterion fails; other comparison types are ignored.
		For i As Integer = Me.Count - 1 To 0 Step -1
			Dim item As LicencaWeb = Me(i)
			For Each where As SubSonic.Where In wheres
				Dim comparison As Boolean = False
				Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
				If prop.CanRead Then
					Dim compare As Object = prop.GetValue(item, Nothing)
					Select Case where.Comparison
						Case SubSonic.Comparison.Equals
							If Not Object.Equals(compare, where.ParameterValue) Then
								comparison = True
							End If
					End Select
				End If
				If comparison Then
					Me.Remove(item)
					Exit For
				End If
			Next
		Next
		' Filters in place and returns this same collection.
		Return Me
	End Function

End Class


End Namespace
