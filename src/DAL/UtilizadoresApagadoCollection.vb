' A typed SubSonic list of UtilizadoresApagado records, with an in-memory Filter that drops
' records failing the list's Where conditions.
Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Strongly-typed collection for the UtilizadoresApagado class.
	''' </summary>
	<Serializable()> _
	Public Class UtilizadoresApagadoCollection
		Inherits ActiveList(Of UtilizadoresApagado, UtilizadoresApagadoCollection)
		Public Sub New()
		End Sub

		''' <summary>
		''' Filters in place and returns this same list. Only Equals comparisons can remove a
		''' record; other comparison kinds keep it.
		''' </summary>
		Public Function Filter() As UtilizadoresApagadoCollection
			
		' Walks from the end so that removing an item does not shift the positions still to be
		' visited.
		Dim i As Integer = Me.Count - 1
		
		Dim rec As UtilizadoresApagado
		While i >= 0
			rec = Me(i)
			For Each w As Where In wheres
				Dim remove As Boolean = False
				' The property is found by the Where column name, ignoring case.
				Dim p As Reflection.PropertyInfo = rec.GetType().GetProperty(w.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
				If p.CanRead Then
					Dim val As Object = p.GetValue(rec, Nothing)
					Select Case w.Comparison
						Case Comparison.Equals
							If Not Object.Equals(val, w.ParameterValue) Then
								remove = True
							End If
					End Select
				End If
				If remove Then
					Me.Remove(rec)
					' Stops at the first failing condition, so each record is removed at most
					' once.
					Exit For
				End If
			Next
			i -= 1
			End While
			Return Me
		End Function
	End Class
End Namespace
