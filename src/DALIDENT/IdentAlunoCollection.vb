' Removes in place every IdentAluno whose public property, found by reflection ignoring case,
' differs from the value of any Equals clause in the list's where clauses, then returns the same
' list.
#Region " Namespaces "
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports SubSonic
#End Region

Namespace DALIDENT
'''<summary>
''' Strongly-typed collection for the IdentAluno class.
''' </summary>
<Serializable()> _
Public Class IdentAlunoCollection
    Inherits ActiveList(Of IdentAluno, IdentAlunoCollection)
    Public Sub New()
    End Sub

    Public Function Filter() As IdentAlunoCollection
        ' Walking from the last index down means a removal never shifts an item that is still to
        ' be checked.
        For index As Integer = Me.Count - 1 To 0 Step -1

            Dim item As IdentAluno = Me(index)
            For Each whereItem As Where In Me.wheres

                Dim remove As Boolean = False
                Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereItem.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)

                If prop.CanRead Then
                    Dim value As Object = prop.GetValue(item, Nothing)

                    ' Clauses with any other comparison never cause a removal.
                    If whereItem.Comparison = Comparison.Equals Then
                        If Not Object.Equals(value, whereItem.ParameterValue) Then
                            remove = True
                        End If
                    End If
                End If

                If remove Then
                    Me.Remove(item)
                    ' One failing clause is enough, so the remaining clauses are skipped for this
                    ' item.
                    Exit For
                End If

            Next
        Next
        ' Returning the same instance allows chained calls.
        Return Me
    End Function
End Class
End Namespace
