Namespace Calendarios
''' <summary>
''' One line of a recovery-exam calendar plan: a subject/module pair (its key, "sigla##código")
''' with the students who sit its exam and the exams (PK_ProvaRecuperacao) they hold.
''' EscalonarCalendarioService places the lines in blocks so that no student has two exams in
''' the same block.
''' </summary>
Public Class LinhaDisciplinaModuloAlunos

    Public Property DisciplinaModulo As String
    Public Property Alunos As List(Of Integer)
    Public Property Provas As List(Of Integer)

    Public Sub New(ByVal DisciplinaModulo As String, ByVal Alunos As List(Of Integer), ByVal PKProva As Integer)
        Me.DisciplinaModulo = DisciplinaModulo
        Me.Alunos = Alunos
        Me.Provas = New List(Of Integer)
        If PKProva <> 0 Then Me.Provas.Add(PKProva)
    End Sub

    ''' <summary>
    ''' Adds the student and his exam to the line of DisciplinaModulo in the list, which gets a new
    ''' line at its end when it has none yet.
    ''' </summary>
    Public Shared Sub AssociaAlunosDisciplinaModulos(ByVal Linhas As LinkedList(Of LinhaDisciplinaModuloAlunos), ByVal FKAluno As Integer, ByVal DisciplinaModulo As String, ByVal PKProva As Integer)
        Dim linha As LinhaDisciplinaModuloAlunos = Linhas.FirstOrDefault(Function(x) x.DisciplinaModulo = DisciplinaModulo)
        If linha Is Nothing Then
            Linhas.AddLast(New LinhaDisciplinaModuloAlunos(DisciplinaModulo, New List(Of Integer) From {FKAluno}, PKProva))
            Exit Sub
        End If
        If Not linha.Alunos.Contains(FKAluno) Then linha.Alunos.Add(FKAluno)
        If PKProva <> 0 AndAlso Not linha.Provas.Contains(PKProva) Then linha.Provas.Add(PKProva)
    End Sub

    ''' <summary>True when one of the line's students already sits an exam of the block.</summary>
    Public Function DisciplinaTemAlunosNobloco(ByVal Bloco As List(Of LinhaDisciplinaModuloAlunos)) As Boolean
        Return Bloco.Any(Function(l) l.Alunos.Any(Function(a) Alunos.Contains(a)))
    End Function

    ''' <summary>Copies of the lines, each with its own student and exam lists.</summary>
    Public Shared Function Clone(ByVal Linhas As List(Of LinhaDisciplinaModuloAlunos)) As List(Of LinhaDisciplinaModuloAlunos)
        Return Linhas.Select(Function(l) New LinhaDisciplinaModuloAlunos(l.DisciplinaModulo, New List(Of Integer)(l.Alunos), 0) With {.Provas = New List(Of Integer)(l.Provas)}).ToList()
    End Function

End Class
End Namespace
