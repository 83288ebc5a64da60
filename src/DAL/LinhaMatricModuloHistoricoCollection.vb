' Strongly typed SubSonic list of LinhaMatricModuloHistorico records. Its Filter method prunes the
' loaded items in place against the list's where clauses, reading each named column through a
' reflected property.
Option Strict off
Option Explicit On

Imports System
Imports System.Reflection
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
#Region " LinhaMatricModuloHistorico Class "
'''<summary>
''' Strongly-typed collection for the LinhaMatricModuloHistorico class.
''' </summary>
<Serializable()> _
Public Class LinhaMatricModuloHistoricoCollection
    Inherits ActiveList(Of LinhaMatricModuloHistorico, LinhaMatricModuloHistoricoCollection)
            
#region ".ctors and Default Settings"

    Public Sub New()
    End Sub
    
#end region   

#Region "Public Members"

    ''' <summary>
    ''' Keeps only items whose property equals the value of every where clause. For example, an
    ''' Equals clause on a column with value 5 removes an item holding 3. Comparisons other than
    ''' Equals never remove anything.
    ''' </summary>
    Public Function Filter() As LinhaMatricModuloHistoricoCollection
        ' Walks backwards so that removing an item does not shift the indexes still to be visited.
        for i as Integer = Me.Count - 1 to 0 Step - 1
            Dim item as LinhaMatricModuloHistorico = Me(i)
            for each whereClause as Where in wheres
                Dim removeItem as Boolean = False
                ' IgnoreCase lets a clause column name match the property name even when their
                ' letter case differs.
                Dim propInfo As PropertyInfo = item.GetType().GetProperty(whereClause.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If propInfo.CanRead = True Then
                    Dim columnValue as Object = propInfo.GetValue(item, nothing)
                    select case whereClause.Comparison
                        Case Comparison.Equals
                            ' if they're not the same, remove the item
                            if not Object.Equals(columnValue, whereClause.ParameterValue) Then
                                removeItem = True
                            End If
                    End Select
                End If
                If removeItem Then
                    Me.Remove(item)
                    ' Stops checking clauses once the item is gone, so it is never removed twice.
                    Exit For
                End If
            Next
        Next
        ' Returns the same instance, now pruned, so the call can be chained.
        Return Me
       
    End Function

    
#End Region
End Class
#End Region

End Namespace
