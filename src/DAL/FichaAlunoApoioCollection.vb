' Keeps a serializable list of FichaAlunoApoio records and narrows it in memory against the where
' clauses already attached to the list. Filter reads each clause's column as a property of each
' item and drops the items whose value differs, so the list itself is changed.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic
Imports System.Reflection

Namespace DAL
	''' <summary>
	''' Collection class for the FichaAlunoApoio class.
	''' </summary>
    <Serializable()> _
	Public Class FichaAlunoApoioCollection
        Inherits ActiveList(Of FichaAlunoApoio, FichaAlunoApoioCollection)
        
        Public Sub New()
        End Sub
        
        
        Public Function Filter() As FichaAlunoApoioCollection
            ' The loop walks from the last index down, so removing an item never shifts the
            ' indexes still to be visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As FichaAlunoApoio = Me(i)
                For Each column As SubSonic.Where In Me.wheres
                    
                    Dim isMatch As Boolean = False
                    ' The property is looked up by the clause's column name, ignoring case.
                    Dim propInfo As PropertyInfo = item.GetType().GetProperty(column.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    If (propInfo.CanRead) Then
                        Dim val As Object = propInfo.GetValue(item, Nothing)
                        
                        ' Only Equals clauses can drop an item; a clause with any other comparison
                        ' leaves the item in place.
                        Select Case column.Comparison
                        Case SubSonic.Comparison.Equals
                            ' With a clause Nome Equals "Ana", an item whose Nome is "Rui" is
                            ' removed and one with "Ana" stays.
                            If Not Object.Equals(val, column.ParameterValue) Then
                                isMatch = True
                            End If
                        End Select
                    End If
                    If isMatch Then
                        Me.Remove(item)
                        ' Once the item is removed, its remaining clauses are skipped.
                        Exit For
                    End If
                Next
            Next
            ' The same instance is returned, now holding only the matching items.
            Return Me
        End Function
        
        
	End Class
	
End Namespace
