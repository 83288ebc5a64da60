' A SubSonic ActiveList of MatriculaAlunoFCTEstagio records that can be narrowed in memory. Filter
' checks each item against the base list's wheres and removes any item that fails an Equals
' condition.
Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class MatriculaAlunoFCTEstagioCollection
    Inherits ActiveList(Of MatriculaAlunoFCTEstagio, MatriculaAlunoFCTEstagioCollection)

    Public Sub New()
    End Sub

    Public Function Filter() As MatriculaAlunoFCTEstagioCollection
        ' Walks backwards, so removing item i does not shift the indexes still to be visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As MatriculaAlunoFCTEstagio = Me(i)
            For Each w As Where In wheres
                Dim shouldDelete As Boolean = False

                ' The Where's column name is looked up as a property name on the item, ignoring
                ' case, so both "Fk_Aluno" and the database name "FK_Aluno" match.
                Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    ' Only Equals comparisons can remove an item; wheres with any other comparison
                    ' are passed over.
                    Select Case w.Comparison
                        Case Comparison.Equals
                            If Not val.Equals(w.ParameterValue) Then shouldDelete = True
                    End Select
                End If

                If shouldDelete Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class
End Namespace
