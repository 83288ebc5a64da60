' Typed SubSonic list of TempoTipoFaltum records whose Filter prunes the already-loaded items
' against the list's where clauses, in memory.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports SubSonic

Namespace DAL

	<Serializable> _
	Public Class TempoTipoFaltumCollection
		Inherits ActiveList(Of TempoTipoFaltum, TempoTipoFaltumCollection)
	
    Public Sub New()
    End Sub
	
		Public Function Filter() As TempoTipoFaltumCollection    
		    ' Walks backwards so that removing an item does not shift items still to be visited.
		    ' Each where clause is matched to a public property by name, ignoring case. Only
		    ' Equals comparisons remove items; other comparisons keep them. The list itself is
		    ' changed and returned.
		    For i As Integer = Me.Count - 1 To 0 Step -1
		        Dim item As TempoTipoFaltum = Me(i)
		        For Each column As SubSonic.Where In wheres
		            Dim remove As Boolean = False
		            Dim propertyInfo As System.Reflection.PropertyInfo = item.GetType().GetProperty(column.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
		            If propertyInfo.CanRead Then
		                Dim val As Object = propertyInfo.GetValue(item, Nothing)
		                Select Case column.Comparison
		                    Case SubSonic.Comparison.Equals
		                        If Not val.Equals(column.ParameterValue) Then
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
