Imports SubSonic
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core.Shared

Namespace DAL
    ''' <summary>
    ''' The students' behaviour records (M_MatriculaComportamentoAluno, identification database) that
    ''' EventosService shows in a class's calendar.
    ''' </summary>
    Public Class ComportamentoAlunoService

        ''' <summary>
        ''' The records that the application wrote for the class between the two moments, newest first.
        ''' A student or subject of 0 (or less) leaves that filter out.
        ''' </summary>
        Public Function GetComportamentosAluno(ByVal Aplicacao As AppItem, ByVal IDTurma As Integer, ByVal IDAluno As Integer, ByVal IDDisciplina As Integer, ByVal DataInicio As Date, ByVal DataFim As Date) As List(Of DTOComportamentoAluno)
            ' Both ends of the date range are included, as SQL BETWEEN includes them, so a record
            ' stamped exactly at DataFim is returned. The application enum is compared as its
            ' integer value.
            Dim Q As SqlQuery = DALIDENT.DB.Select().From(DALIDENT.MatriculaComportamentoAluno.Schema) _
                    .Where(DALIDENT.MatriculaComportamentoAluno.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                    .And(DALIDENT.MatriculaComportamentoAluno.Columns.AplicacaoOrigem).IsEqualTo(CInt(Aplicacao)) _
                    .And(DALIDENT.MatriculaComportamentoAluno.Columns.Data).IsBetweenAnd(DataInicio, DataFim)
            If IDAluno > 0 Then Q = Q.And(DALIDENT.MatriculaComportamentoAluno.Columns.Fk_Aluno).IsEqualTo(IDAluno)
            If IDDisciplina > 0 Then Q = Q.And(DALIDENT.MatriculaComportamentoAluno.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina)
            ' The query runs here, once, after the optional student and subject filters have been
            ' chained onto Q.
            Dim Registos As List(Of DALIDENT.MatriculaComportamentoAluno) = Q.OrderDesc(DALIDENT.MatriculaComportamentoAluno.Columns.Data).ExecuteTypedList(Of DALIDENT.MatriculaComportamentoAluno)()

            ' Student names are loaded in one query for the distinct student IDs. The added -1
            ' keeps the IN list from being empty when no records match.
            Dim Alunos As Dictionary(Of Integer, String) = New DALIDENT.IdentAlunoCollection().Where(DALIDENT.IdentAluno.Columns.Pk_IdentAluno, Comparison.In, Registos.Select(Function(r) r.Fk_Aluno).Distinct().Concat({-1}).ToList()).Load().GetList().ToDictionary(Function(a) a.Pk_IdentAluno, Function(a) a.Nome)
            Dim Disciplinas As Dictionary(Of Integer, String) = UtilService.HashNomesDisciplinasProfissional(Registos.Select(Function(r) r.Fk_Disciplina).Distinct())
            ' An ID missing from a lookup gives an empty name instead of a KeyNotFoundException.
            ' For example, a record whose student or subject was not found still produces a DTO.
            Dim Nome = Function(d As Dictionary(Of Integer, String), id As Integer) If(d.ContainsKey(id), d(id), "")

            ' Each record becomes one DTO, and the newest-first order of the query is kept.
            Return Registos.Select(Function(r) New DTOComportamentoAluno With {.Data = r.Data, .AlunoNome = Nome(Alunos, r.Fk_Aluno), .Grau = r.Grau,
                                                                              .Nome_Disciplina = Nome(Disciplinas, r.Fk_Disciplina), .Comportamento = r.Comportamento}).ToList()
        End Function

    End Class
End Namespace
