' A strongly typed list of MatriculaAlunoPAP records built on SubSonic's ActiveList. Its Filter
' method removes, in place, each item that fails any Equals condition in the list's wheres, then
' returns the same list.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Collections.Generic
Imports SubSonic
Imports SubSonic.Utilities
Imports GalmelioServices.Interfaces

Namespace DAL

	''' <summary>
	''' Strongly-typed collection for the MatriculaAlunoPAP class.
	''' </summary>
	<Serializable()> _
	Public Class MatriculaAlunoPAPCollection
		Inherits ActiveList(Of MatriculaAlunoPAP, MatriculaAlunoPAPCollection)
		Public Sub New()
		End Sub

		Public Function Filter() As MatriculaAlunoPAPCollection

			' Walks backwards so that removing the item at index i does not shift the items still
			' to be visited.
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim item As MatriculaAlunoPAP = Me(i)
				For Each _Where As Where In wheres
					Dim remove As Boolean = False
					' Finds a public instance property whose name matches the condition's column,
					' ignoring case.
					Dim _propertyInfo As Reflection.PropertyInfo = item.[GetType]().GetProperty(_Where.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)

					If _propertyInfo.CanRead Then
						Dim _propertyValue As Object = _propertyInfo.GetValue(item, Nothing)
						' Only Comparison.Equals can remove an item. Conditions using any other
						' comparison leave the item in place.
						Select Case _Where.Comparison

							Case Comparison.Equals
								' Object.Equals compares boxed values including their type. For
								' example, an Integer property holding 5 does not equal a Long
								' parameter holding 5, so that item is removed.
								If Not Object.Equals(_propertyValue, _Where.ParameterValue) Then
									remove = True
								End If
						End Select
					End If

					' A single failed condition removes the item, and Exit For skips its remaining
					' conditions.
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
