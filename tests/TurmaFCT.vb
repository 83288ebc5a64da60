Imports BriteRix.DAL
Imports BriteRix.DALIDENT

' Data that the internship tests start from, made through the library's record classes on a test's
' fresh databases after the library's own update: a class whose curriculum has the FCT subject, and
' students enrolled in it.
Friend Class TurmaFCT

    Public Const Utilizador As String = "teste"
    Public ReadOnly IDTurma As Integer
    Public ReadOnly IDLinhaFCT As New List(Of Integer)
    Public ReadOnly Alunos As New List(Of Integer)

    Public Sub New(ParamArray nomes() As String)
        Dim t As New Turma() With {.Fk_Ano = 14, .AnoLectivo = 2025, .Designacao = "A"}
        t.Save(Utilizador)
        IDTurma = t.Pk_Turma
        Dim mc As New MatrizCurricular() With {.Fk_Disciplina = Disciplina.FCT}
        mc.Save(Utilizador)
        Dim dc As New DistribuicaoCurricular() With {.Fk_MatrizCurricular = mc.Pk_MatrizCurricular, .Ano = 14}
        dc.Save(Utilizador)
        Dim oc As New OfertaCurricular() With {.Fk_DistribuicaoCurricular = dc.Pk_DistribuicaoCurricular, .Fk_Turma = IDTurma, .Fk_Escola = 1}
        oc.Save(Utilizador)
        Dim ot As New OfertaTurno() With {.Fk_OfertaCurricular = oc.Pk_OfertaCurricular, .Numero = 1}
        ot.Save(Utilizador)
        For i As Integer = 0 To nomes.Length - 1
            Dim a As New IdentAluno() With {.Nome = nomes(i), .NumeroProcesso = 100 + i}
            a.Save(Utilizador)
            Alunos.Add(a.Pk_IdentAluno)
            Dim m As New Matricula() With {.Fk_Aluno = a.Pk_IdentAluno, .NumeroOrdemTurma = i + 1}
            m.Save(Utilizador)
            Dim lm As New LinhaMatricula() With {.Fk_Matricula = m.Pk_Matricula, .Fk_OfertaTurno = ot.Pk_OfertaTurno}
            lm.Save(Utilizador)
            IDLinhaFCT.Add(lm.Pk_LinhaMatricula)
        Next
    End Sub

End Class
