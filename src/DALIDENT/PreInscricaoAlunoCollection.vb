' Collection type for PreInscricaoAluno records, whose Filter trims the loaded list in memory
' against the Equals conditions stored in wheres.
Imports System
Imports System.Data
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DALIDENT
''' <summary>
''' Strongly-typed collection for the PreInscricaoAluno class.
''' </summary>
<Serializable()> _
Public Class PreInscricaoAlunoCollection
    Inherits ActiveList(Of PreInscricaoAluno, PreInscricaoAlunoCollection)
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Walks backwards so removals keep the remaining indexes valid. An item is dropped at its
    ''' first failing Equals condition, and the same collection is returned.
    ''' </summary>
    Public Function Filter() As PreInscricaoAlunoCollection
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As PreInscricaoAluno = Me(i)
            For Each whereItem As Where In Me.wheres
                Dim remove As Boolean = False
                Dim pi As System.Reflection.PropertyInfo = item.GetType.GetProperty(whereItem.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    Select Case whereItem.Comparison
                        Case Comparison.Equals
                            If Not val.Equals(whereItem.ParameterValue) Then remove = True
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
