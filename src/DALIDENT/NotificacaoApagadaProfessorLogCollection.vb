' Defines the collection type for NotificacaoApagadaProfessorLog records on top of SubSonic's
' ActiveList, with one in-memory Filter that removes items failing its Equals criteria.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DALIDENT
	''' <summary>
    ''' Represents A Collection of NotificacaoApagadaProfessorLog objects.
    ''' </summary>
    <Serializable()> _
	Public Class NotificacaoApagadaProfessorLogCollection
        Inherits ActiveList(Of NotificacaoApagadaProfessorLog, NotificacaoApagadaProfessorLogCollection)
    Public Sub New()
    End Sub
	
    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>NotificacaoApagadaProfessorLogCollection</returns>
    Public Function Filter() As NotificacaoApagadaProfessorLogCollection
        ' Goes from the end so that removals do not shift the indexes still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As NotificacaoApagadaProfessorLog = Me(i)
            For Each whereClause As SubSonic.Where In Me.wheres
                Dim remove As Boolean = False
                Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereClause.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If (pi.CanRead) Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    Select Case whereClause.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Only Equals criteria apply, matched case-insensitively to a public
                            ' property and compared with Object.Equals, so the value's type must
                            ' match too.
                            If Not val.Equals(whereClause.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                If (remove) Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        ' The same list is returned, already reduced in place.
        Return Me
    End Function
	
End Class
End Namespace
