Imports GalmelioMais.Core.Extensions
Imports BriteRix.DAL
Imports BriteRix.DALDTOs

''' <summary>
''' Per-module attendance of the courses under Portaria 235, which FaltasService.AssiduidadeAluno and .AssiduidadeTurno hand over
''' to: their counting, over the classes of the curricular year (PorAnoCurricular) or of the whole
''' course as EventosService lists them, with the module hours of
''' ModuloServiceNew.GetCargaHorariaModuloTotal_Portaria235 and the subject's absence limit of
''' CursoService.GetMaximoFaltasMXTurma, which the student's absences over the whole subject pass.
''' </summary>
Public Class FaltasServiceNew

    ''' <summary>The form of FaltasService.AssiduidadeAluno: one student's module lines of one subject offer.</summary>
    Public Function GetAssiduidadeMatriculaDisciplina(IDEscola As Integer, FKTurma As Integer, FKAluno As Integer, FKMatricula As Integer, FKDisciplina As Integer, FKOfertaCurricular As Integer, OrdemNaturalModulos As Boolean, ListaModulos As List(Of DTOMatriculaDeAlunoEmModulo), PorAnoCurricular As Boolean, UsaHoraInicioHoraFim As Boolean) As List(Of DTOAssiduidadeMatriculaModulo)
        Dim ServicoCurso As New CursoService
        Return Assiduidade(IDEscola, FKTurma, FKDisciplina, OrdemNaturalModulos, (From x In ListaModulos Select x.Pk_LinhaMatriculaModulo).ToList(), PorAnoCurricular, UsaHoraInicioHoraFim,
                           ServicoCurso.DaIDComponenteFormacaoPelaOfertaCurricular(FKOfertaCurricular), ServicoCurso.DaIDMatrizCurricularPelaOfertaCurricular(FKOfertaCurricular), True)
    End Function

    ''' <summary>
    ''' The form of FaltasService.AssiduidadeTurno: module lines of several students. A component or matrix of 0 is
    ''' the shift offer's.
    ''' </summary>
    Public Function GetAssiduidadeMatriculaDisciplina(IDEscola As Integer, FKTurma As Integer, FKDisciplina As Integer, FKOfertaTurno As Integer, OrdemNaturalModulos As Boolean, FKModulo As Integer, ListaPKLMatricModulo As List(Of Integer), PorAnoCurricular As Boolean, SumariosPorHoraInicioFim As Boolean, FKComponenteFormacao As Integer, FKMatriz As Integer) As List(Of DTOAssiduidadeMatriculaModulo)
        Dim ServicoCurso As New CursoService
        If FKComponenteFormacao = 0 Then FKComponenteFormacao = ServicoCurso.DaIDComponenteFormacaoPelaOfertaTurno(FKOfertaTurno)
        If FKMatriz = 0 Then FKMatriz = ServicoCurso.DaIDMatrizCurricularPelaOfertaTurno(FKOfertaTurno)
        Return Assiduidade(IDEscola, FKTurma, FKDisciplina, OrdemNaturalModulos, ListaPKLMatricModulo, PorAnoCurricular, SumariosPorHoraInicioFim, FKComponenteFormacao, FKMatriz, False)
    End Function

    ''' <summary>
    ''' One entry per module line, in the order given: lessons of the module in the student's
    ''' shifts from the entry date (the line's in the curricular year, the course's otherwise) to
    ''' the grades' close, absences net of recoveries, the percentage over the module's lesson
    ''' times (hours when PorHoras) and whether the subject's limit is passed.
    ''' </summary>
    Private Function Assiduidade(IDEscola As Integer, FKTurma As Integer, FKDisciplina As Integer, OrdemNaturalModulos As Boolean, Linhas As List(Of Integer), PorAnoCurricular As Boolean, PorHoras As Boolean, FKComponenteFormacao As Integer, FKMatriz As Integer, JuntarFaltasFJAsterisco As Boolean) As List(Of DTOAssiduidadeMatriculaModulo)
        Dim Resultado As New List(Of DTOAssiduidadeMatriculaModulo)
        If Linhas.Count = 0 Then Return Resultado
        Dim Turma As New Turma(FKTurma)
        Dim ServicoMatricula As New MatriculaService
        Dim Turmas As List(Of Integer) = If(PorAnoCurricular, New List(Of Integer) From {FKTurma}, New TurmaService().DaLista3TurmasCurso(FKTurma, IDEscola))

        ' From the first period's start to the third period's end of those classes' school years.
        Dim DataInicio As Date = Date.MaxValue
        Dim DataFim As Date = Date.MinValue
        For Each IDTurma As Integer In Turmas.Where(Function(t) t <> 0)
            Dim Ano As New AnoLectivo(AnoLectivo.Columns.Ano, New Turma(IDTurma).AnoLectivo)
            If Ano.P1DataInicioHasValue AndAlso Ano.P1DataInicio.Date < DataInicio Then DataInicio = Ano.P1DataInicio.Date
            If Ano.P3DataFimHasValue AndAlso Ano.P3DataFim.Date > DataFim Then DataFim = Ano.P3DataFim.Date
        Next
        If DataInicio = Date.MaxValue Then DataInicio = Now.Date
        If DataFim = Date.MinValue Then DataFim = Now.Date
        If DataInicio > DataFim Then Return Resultado

        Dim TabelaLinhas As DataTable = DB.Select(LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName, LinhaMatricula.Fk_MatriculaColumn.QualifiedName, Matricula.Fk_AlunoColumn.QualifiedName,
                ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName, ModuloCurricular.CodigoColumn.QualifiedName, ModuloCurricular.DesignacaoColumn.QualifiedName) _
            .From(LinhaMatriculaModulo.Schema).InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
            .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
            .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
            .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
            .Where(LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn).In(Linhas).And(LinhaMatricula.Fk_SituacaoMatriculaColumn).IsNotEqualTo(5).ExecuteDataSet().Tables(0)

        Dim Matriculas As List(Of Integer) = TabelaLinhas.Distinct("Fk_Matricula").ToList()
        If Matriculas.Count = 0 Then Matriculas.Add(-1)
        Dim Faltas As List(Of DTOFaltasAlunoDisciplinaDiscriminado) = New FaltasService().DaListaFaltasAlunoDisciplinaDiscriminado(IDEscola, FKTurma, Matriculas, FKDisciplina, DataInicio, DataFim, PorAnoCurricular, FKComponenteFormacao, OrdemNaturalModulos, Turma.NumeroOfertaCurso, FKMatriz, JuntarFaltasFJAsterisco)
        Dim Recuperadas As List(Of DTOMedidasCorretRecupSumariosFaltas) = New EstatutoAlunoService().GetFaltasSumariosRecuperou(Turmas, New List(Of Integer) From {FKMatriz})
        Dim DatasEntrada As Dictionary(Of Integer, Date) = If(PorAnoCurricular, New MatriculaServiceNew().GetLinhaMatricModuloComDataMatricula(Linhas), ServicoMatricula.GetDataMatriculaInicioCurso(Turma.NumeroOfertaCurso, Turma.Fk_Ano = Ano._10ºAno))
        Dim DatasFecho As Dictionary(Of Integer, Date) = ServicoMatricula.GetLinhaMatricNotasComDataSituacaoNotX(Linhas)
        Dim Horas As Dictionary(Of Integer, List(Of Double)) = New ModuloServiceNew().GetCargaHorariaModuloTotal_Portaria235(Turma.NumeroOfertaCurso, New List(Of Integer) From {FKMatriz}, If(PorAnoCurricular, FKTurma, 0))
        Dim Maximo As Integer = (From x In New CursoService().GetMaximoFaltasMXTurma(FKTurma, Turma.AnoLectivo, Not PorAnoCurricular, PorHoras, If(PorAnoCurricular, UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular, UtilService.TipoConfigMXPortaria235.FaltasPorCurso), False)
                                 Where x.PK_MatrizCurricular = FKMatriz Select x.Maximo_Faltas).FirstOrDefault()

        ' Numbered lessons of the subject in the classes counted, within the dates.
        Dim Sumarios As List(Of DataRow) = (From s In DB.Select(ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName, DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName, ProfessorSumario.DataSumarioColumn.QualifiedName,
                    ProfessorSumario.HoraInicioColumn.QualifiedName, ProfessorSumario.HoraFimColumn.QualifiedName, ProfessorSumario.SumarioNaoNumeradoColumn.QualifiedName) _
                .From(ProfessorSumario.Schema).InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn) _
                .Where(ProfessorSumario.Fk_TurmaColumn).In(Turmas).And(ProfessorSumario.Fk_DisciplinaColumn).IsEqualTo(FKDisciplina).ExecuteDataSet().Tables(0).Rows.Cast(Of DataRow)()
            Let Dia As Date = s.Try("DataSumario", New Date(1900, 1, 1)).Date
            Where Dia >= DataInicio AndAlso Dia <= DataFim AndAlso Not s.Try("SumarioNaoNumerado", False) Select s).ToList()

        Dim TurnosAluno As New Dictionary(Of Integer, List(Of Integer))
        For Each PKLinha As Integer In Linhas
            Dim FKAluno As Integer = 0
            Dim FKModulo As Integer = 0
            Dim Codigo As String = ""
            Dim Designacao As String = ""
            For Each Linha As DataRow In TabelaLinhas.Select("Pk_LinhaMatriculaModulo = " & PKLinha)
                FKAluno = Linha.Try("Fk_Aluno", 0)
                FKModulo = Linha.Try("Pk_ModuloCurricular", 0)
                Codigo = Linha.Try("Codigo", "")
                Designacao = Linha.Try("Designacao", "")
                Exit For
            Next
            If Not TurnosAluno.ContainsKey(FKAluno) Then TurnosAluno.Add(FKAluno, ServicoMatricula.getPKsOfertaTurno3AnosAluno(FKDisciplina, FKAluno, Turma.NumeroOfertaCurso))

            Dim Entrada As Date = Now.Date
            If DatasEntrada.ContainsKey(If(PorAnoCurricular, PKLinha, FKAluno)) Then Entrada = DatasEntrada(If(PorAnoCurricular, PKLinha, FKAluno)).Date
            Dim Fecho As Date = If(DatasFecho.ContainsKey(PKLinha), DatasFecho(PKLinha).Date, DataFim)
            Dim Aulas As List(Of DataRow) = (From s In Sumarios Let Dia As Date = s.Try("DataSumario", New Date(1900, 1, 1)).Date
                                             Where s.Try("Fk_ModuloCurricular", 0) = FKModulo AndAlso TurnosAluno(FKAluno).Contains(s.Try("Fk_OfertaTurno", 0)) AndAlso Dia >= Entrada AndAlso Dia <= Fecho Select s).ToList()

            Dim Conta As Tuple(Of Integer, TimeSpan, Integer, TimeSpan) = ContaFaltas(Faltas, Recuperadas, FKAluno, FKModulo)
            Dim Carga As List(Of Double) = If(Horas.ContainsKey(FKModulo), Horas(FKModulo), New List(Of Double) From {0, 0})
            ' Recovered J* lessons count as lessons given, as they count among the absences.
            Dim Dadas As Double = Aulas.Count + Conta.Item3
            Dim Total As Double = Conta.Item1
            Dim Base As Double = Carga(1)
            If PorHoras Then
                Dadas = (Aulas.Aggregate(Conta.Item4, Function(t, s) t + UtilService.CalculaDiferencaEntreHoras(s.Try("HoraInicio", "00:00"), s.Try("HoraFim", "00:00")))).TotalHours
                Total = Conta.Item2.TotalHours
                Base = Carga(0)
            End If
            Dim Percentagem As Double = 0
            If Base <> 0 Then Percentagem = Math.Min(100, Math.Max(0, Math.Floor((Dadas - Total) * 100 / Base)))

            Dim NaDisciplina As Double = (From m In (From f In Faltas Where f.FK_Aluno = FKAluno Select f.PK_ModuloCurricular).Distinct()
                                          Let c = ContaFaltas(Faltas, Recuperadas, FKAluno, m) Select If(PorHoras, c.Item2.TotalHours, c.Item1)).Sum()
            Resultado.Add(New DTOAssiduidadeMatriculaModulo(FKAluno, PKLinha, FKModulo, Codigo, Designacao, Carga(0), CInt(Carga(1)), CInt(Total), Percentagem, Percentagem & "%", Maximo <> 0 AndAlso NaDisciplina > Maximo))
        Next

        Return Resultado
    End Function

    ''' <summary>
    ''' The counting of FaltasService.AssiduidadeAluno and .AssiduidadeTurno for one student's absences in one module: those of
    ''' the kinds EnumTipoFalta names, less each that a recovery tied to its line makes up (the
    ''' disciplinary ones are never made up) and one for each recovery of the module tied to no
    ''' line. Gives the absences and their time, then the J* lessons (negative lines of the
    ''' recovered kind) and their time.
    ''' </summary>
    Private Function ContaFaltas(Faltas As List(Of DTOFaltasAlunoDisciplinaDiscriminado), Recuperadas As List(Of DTOMedidasCorretRecupSumariosFaltas), FKAluno As Integer, FKModulo As Integer) As Tuple(Of Integer, TimeSpan, Integer, TimeSpan)
        Dim Numero As Integer = 0
        Dim NumeroJ As Integer = 0
        Dim Tempo As TimeSpan = TimeSpan.Zero
        Dim TempoJ As TimeSpan = TimeSpan.Zero
        For Each Falta As DTOFaltasAlunoDisciplinaDiscriminado In From x In Faltas Where x.FK_Aluno = FKAluno AndAlso x.PK_ModuloCurricular = FKModulo
            If Not [Enum].IsDefined(GetType(EnumTipoFalta), Falta.FK_TipoFalta) Then Continue For
            Dim Duracao As TimeSpan = UtilService.CalculaDiferencaEntreHoras(Falta.HoraInicio, Falta.HoraFim)
            Dim Vezes As Integer = 1
            If Falta.FK_TipoFalta <> EnumTipoFalta.FaltasJustificadas Then
                Vezes -= (From r In Recuperadas Where r.FK_Aluno = FKAluno AndAlso If(r.pkLinhafaltaRecuperou, 0) = Falta.PK_LinhaMatriculaFalta).Count()
            End If
            Numero += Vezes
            Tempo += TimeSpan.FromTicks(Duracao.Ticks * Vezes)
            If Falta.PK_LinhaMatriculaFalta < 0 AndAlso Falta.FK_TipoFalta = EnumTipoFalta.FaltasRecupera Then
                NumeroJ += 1
                TempoJ += Duracao
            End If
        Next
        For Each Recuperada As DTOMedidasCorretRecupSumariosFaltas In From x In Recuperadas Where x.FK_Aluno = FKAluno AndAlso x.FK_ModuloCurricular = FKModulo AndAlso x.pkLinhafaltaRecuperou Is Nothing AndAlso x.FK_OfertaTurno Is Nothing
            Numero -= 1
            Tempo -= UtilService.CalculaDiferencaEntreHoras(Recuperada.HoraInicioFalta, Recuperada.HoraFimFalta)
        Next
        Return Tuple.Create(Numero, Tempo, NumeroJ, TempoJ)
    End Function

End Class
