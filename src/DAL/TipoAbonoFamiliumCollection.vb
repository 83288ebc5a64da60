' Adds in-memory filtering to the collection: loaded items that fail any of its Equals conditions
' are removed, and the same collection is returned.
Option Strict Off
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DAL

	Public Partial Class TipoAbonoFamiliumCollection
		Inherits ActiveList(Of TipoAbonoFamilium, TipoAbonoFamiliumCollection)
		
		Public Function Filter() As TipoAbonoFamiliumCollection
            ' Walks the list backwards, so removing an item does not shift the items not yet
            ' visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As TipoAbonoFamilium = Me(i)
                Dim removeItem As Boolean = False
                
                Dim propInfo As System.Reflection.PropertyInfo
                For Each whereItem As Where In wheres
                    removeItem = False
                    ' The lookup ignores case, so the column name PK_TipoAbonoFamilia finds the
                    ' property Pk_TipoAbonoFamilia.
                    propInfo = item.GetType().GetProperty(whereItem.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If propInfo.CanRead Then
                        Dim propValue As Object = propInfo.GetValue(item, Nothing)
                        
                        ' Only Equals conditions can remove an item. Any other comparison keeps
                        ' it.
                        Select Case whereItem.Comparison
                            Case Comparison.Equals
                                ' Object.Equals also compares boxed types, so an Integer 2 and a
                                ' Long 2 count as different and the item is removed.
                                If Not Object.Equals(propValue, whereItem.ParameterValue) Then
                                    removeItem = True
                                End If
                        End Select
                    End If
                    If removeItem Then
                        Me.Remove(item)
                        ' One failing condition is enough, so the remaining conditions for this
                        ' item are skipped.
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function
        
	End Class
	
End Namespace
