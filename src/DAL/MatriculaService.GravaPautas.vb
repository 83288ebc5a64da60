' Turns class roster rows into enrolment records: each row carries, for subject i, an OCLMi value
' split on '#' (curricular offer id, then line id), a turno code Ti and a situation Si.
' GravaMatriculaAlunoNaTurma writes one row into an existing turma, reusing or creating the
' Matricula, then its LinhaMatricula and LinhaMatriculaModulo rows. GravaPautaTurmaDataSet
' converts a DataSet into DTOs for GravaPautaTurma. GravaPautaTurmaNovaTurma copies each student's
' matricula and rebuilds every line. The remaining functions are SubSonic lookups; Option Strict
' Off allows the implicit string and Object conversions used throughout.
Option Strict Off
Imports BriteRix.DALIDENT
Imports System.Data
Imports System.Collections.Generic
Imports System.Web
Imports System
Imports BriteRix.DALDTOs
Imports System.Drawing
Imports System.Linq
Imports SubSonic

Namespace DAL
Partial Public Class MatriculaService
    ''' <summary>
    ''' Matricula id comes from the line id in OCLM1, else from GetPKMatriculaAluno when
    ''' CheckExistAlunoNaTurma is set, else a new Matricula is built. Returns the aluno PK only when
    ''' a Matricula was created, otherwise 0, so callers can tell new students from updated ones.
    ''' </summary>
    Public Function GravaMatriculaAlunoNaTurma(ByVal rs As DataRow,
                                   ByVal IDTurma As Integer, ByVal AnoLectivo As Integer, ByVal NumeroDisciplinas As Integer,
                                   ByVal MatriculaActiva As Boolean, ByVal Utilizador As String,
                                   ByVal CheckExistAlunoNaTurma As Boolean, ByVal AgrupadorDeMatricula As String) As Integer

        Dim matService As New MatriculaServiceNew()
        Dim rot() As String
        Dim _CriouAluno As Boolean = False
        Dim _IDMatricula As Integer = 0

        ' A value such as "12#0" gives rot(0) = "12" (offer) and rot(1) = "0" (no line yet); a
        ' value without '#' makes rot(1) throw.
        rot = Split(rs.Item("OCLM1"), "#")
        Dim _LinMat As New LinhaMatricula(CInt(rot(1)))
        Dim _Turma As New Turma(IDTurma)
        ' An existing line means the student already has a matricula, so the row updates it
        ' instead of duplicating it.
        If Not _LinMat.IsNew Then
            _IDMatricula = _LinMat.Fk_Matricula

        End If
        ' The student is found by NumeroProcesso from the "Processo" column, not by primary key.
        Dim _IDAluno As New DALIDENT.IdentAluno(DALIDENT.IdentAluno.Columns.NumeroProcesso, CInt(rs.Item("Processo")))
        If _IDMatricula = 0 Then
            If CheckExistAlunoNaTurma Then
                _IDMatricula = matService.GetPKMatriculaAluno(_IDAluno.Pk_IdentAluno, IDTurma, AgrupadorDeMatricula)
            End If

        End If
        Dim rsltMat As New Matricula(_IDMatricula)

        ' Only a new matricula gets these defaults; an existing one keeps its stored values.
        If _IDMatricula = 0 Then
            _CriouAluno = True
            rsltMat.Fk_Aluno = _IDAluno.Pk_IdentAluno
            rsltMat.EncarregadoEducacao = 0
            rsltMat.Despacho50_2005 = 0
            rsltMat.MatriculaActiva = MatriculaActiva
            ' An active matricula in the turma's own year is dated today and flagged for MISI
            ' export; otherwise it is dated 30 August of the turma year, e.g. AnoLectivo 2023
            ' gives "30-08-2023" parsed by CDateMinha, and not exported.
            If MatriculaActiva And _Turma.AnoLectivo = AnoLectivo Then
                rsltMat.DataMatricula = Date.Now.Date
                rsltMat.DataAlteracaoEscalao = Date.Now.Date
                rsltMat.ExportarMISI = 1
            Else
                rsltMat.DataMatricula = UtilService.CDateMinha("30-08-" & _Turma.AnoLectivo)
                rsltMat.DataAlteracaoEscalao = UtilService.CDateMinha("30-08-" & _Turma.AnoLectivo)
                rsltMat.ExportarMISI = 0
            End If
            ' FSE export follows the turma when it has a value, else 0.
            If _Turma.ExportarFSEHasValue Then
                rsltMat.ExportarParaFSE = _Turma.ExportarFSE
            Else
                rsltMat.ExportarParaFSE = 0
            End If
            rsltMat.AlunoRepetente = 0

            ' An empty grouping key is inherited from the student's matricula of the previous
            ' year.
            If AgrupadorDeMatricula = "" Then
                AgrupadorDeMatricula = New MatriculaServiceNew().GetAgrupMatriculaDoAnoAnterior(IDTurma, _IDAluno.Pk_IdentAluno)
            End If

            rsltMat.AgrupadorDeMatricula = AgrupadorDeMatricula
        End If

        ' NumeroOrdemTurma is refreshed for new and existing matriculas alike.
        rsltMat.NumeroOrdemTurma = rs.Item("NumeroOrdemTurma")
        ' Saving before the subject loop sets Pk_Matricula, which each line needs; the user name
        ' is cut to 50 characters on every save.
        rsltMat.Save(Mid(Utilizador, 1, 50))

        ' The row must contain T, S and OCLM columns for every index up to NumeroDisciplinas.
        For i = 1 To NumeroDisciplinas
            Dim CampoT = "T" & i
            Dim CampoS = "S" & i
            Dim CampoOCLM = "OCLM" & i
            rot = Split(rs.Item(CampoOCLM), "#")
            ' A nonzero rot(1) loads the existing line; 0 starts a new one.
            Dim _LinMatric As New LinhaMatricula(CInt(rot(1)))
            _LinMatric.Fk_Matricula = rsltMat.Pk_Matricula

            ' The turno is resolved from the offer id and the row's Ti value.
            _LinMatric.Fk_OfertaTurno = DaIdOfertaTurno(CInt(rot(0)), CInt(rs.Item(CampoT)))
            _LinMatric.Fk_SituacaoMatricula = rs.Item(CampoS)
            ' Only new lines get a zero final grade, so grades on existing lines survive the
            ' update.
            If _LinMatric.IsNew Then
                _LinMatric.ClassificacaoFinal = 0
            End If
            _LinMatric.Save(Mid(Utilizador, 1, 50))
            ' Module lines are created for every line of a new matricula and for any new line;
            ' existing lines keep their module records, avoiding duplicates.
            If _CriouAluno Or CInt(rot(1)) = 0 Then
                ' One LinhaMatriculaModulo with grade 0 is written per DistribuicaoModulo of the
                ' subject's offer.
                Dim rsltCursoAluno As DataSet = DB.Select(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo).From(DistribuicaoModulo.Schema).Where(DistribuicaoModulo.Columns.Fk_OfertaCurricular).IsEqualTo(CInt(rot(0))).ExecuteDataSet()
                For Each rowAno As DataRow In rsltCursoAluno.Tables(0).Rows
                    Dim LinMatricMOD As New LinhaMatriculaModulo(0)
                    LinMatricMOD.Fk_LinhaMatricula = _LinMatric.Pk_LinhaMatricula
                    LinMatricMOD.Fk_DistribuicaoModulo = rowAno(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo)
                    LinMatricMOD.ProvaRecuperacao = False
                    LinMatricMOD.NotaPorEquivalencia = False
                    LinMatricMOD.Nota = 0
                    LinMatricMOD.Save(Mid(Utilizador, 1, 50))
                Next

            End If
        Next

        If _CriouAluno Then
            Return _IDAluno.Pk_IdentAluno
        End If
        Return 0
    End Function
#Region "Pautas"
    ''' <summary>
    ''' Columns 0 to 94 are passed by position, so the DataSet column order must match the
    ''' DTOPautadaTurma constructor.
    ''' </summary>
    Public Sub GravaPautaTurmaDataSet(ByVal IDTurma As Integer, ByVal AnoLectivo As Integer, DSPauta As DataSet, ByVal NumeroDisciplinas As Integer, ByVal Utilizador As String)
        Dim ListPauta As New List(Of DTOPautadaTurma)
        For Each dtrow As DataRow In DSPauta.Tables(0).Rows
            ListPauta.Add(New DTOPautadaTurma(dtrow(0), dtrow(1), dtrow(2), dtrow(3), dtrow(4), dtrow(5), dtrow(6), dtrow(7), dtrow(8), dtrow(9), dtrow(10), dtrow(11), dtrow(12), dtrow(13), dtrow(14), dtrow(15), dtrow(16), dtrow(17), dtrow(18), dtrow(19), dtrow(20), dtrow(21), dtrow(22), dtrow(23), dtrow(24), dtrow(25), dtrow(26), dtrow(27), dtrow(28), dtrow(29), dtrow(30), dtrow(31), dtrow(32), dtrow(33), dtrow(34), dtrow(35), dtrow(36), dtrow(37), dtrow(38), dtrow(39), dtrow(40), dtrow(41), dtrow(42), dtrow(43), dtrow(44), dtrow(45), dtrow(46), dtrow(47), dtrow(48), dtrow(49), dtrow(50), dtrow(51), dtrow(52), dtrow(53), dtrow(54), dtrow(55), dtrow(56), dtrow(57), dtrow(58), dtrow(59), dtrow(60), dtrow(61), dtrow(62), dtrow(63), dtrow(64), dtrow(65), dtrow(66), dtrow(67), dtrow(68), dtrow(69), dtrow(70), dtrow(71), dtrow(72), dtrow(73), dtrow(74), dtrow(75), dtrow(76), dtrow(77), dtrow(78), dtrow(79), dtrow(80), dtrow(81), dtrow(82), dtrow(83), dtrow(84), dtrow(85), dtrow(86), dtrow(87), dtrow(88), dtrow(89), dtrow(90), dtrow(91), dtrow(92), dtrow(93), dtrow(94)))
        Next
        GravaPautaTurma(IDTurma, AnoLectivo, ListPauta, NumeroDisciplinas, Utilizador, True, False)
    End Sub
    ''' <summary>
    ''' For each row, finds the student's current matricula through any known line id, saves a copy
    ''' marked active with today's date, then writes a new line and module records for every
    ''' subject. Rows whose OCLM1 to OCLM25 all carry line id 0 are skipped.
    ''' </summary>
    Public Sub GravaPautaTurmaNovaTurma(ByVal DSPauta As DataSet, ByVal NumeroDisciplinas As Integer, ByVal ManterAbonoEscalaoAse As Boolean, ByVal UtilizadorLOG As String)
        Dim CursoService As New CursoService
        Dim rot() As String
        Dim IDMatricula As Integer = 0
        For Each rsPauta As DataRow In DSPauta.Tables(0).Rows
            rot = Split(rsPauta("OCLM1"), "#")
            Dim Ok As Boolean = False
            IDMatricula = 0
            Dim _IDLinMat As Integer = 0
            ' The string is converted implicitly under Option Strict Off.
            _IDLinMat = rot(1)
            If _IDLinMat = 0 Then
                ' Columns OCLM2 onward are read until the first nonzero line id, up to OCLM25
                ' regardless of NumeroDisciplinas.
                For j = 2 To 25
                    rot = Split(rsPauta("OCLM" & j), "#")
                    ' Any nonzero line id converts to True.
                    If CInt(rot(1)) Then
                        _IDLinMat = rot(1)
                        Exit For
                    End If
                Next
            End If
            If _IDLinMat <> 0 Then
                ' Pk_LinhaMatricula is the key, so at most one row supplies the matricula id.
                Dim rsltLinMat As DataSet = DB.Select(LinhaMatricula.Columns.Fk_Matricula).From(LinhaMatricula.Schema).Where(LinhaMatricula.Columns.Pk_LinhaMatricula).IsEqualTo(_IDLinMat).ExecuteDataSet
                For Each rowLI As DataRow In rsltLinMat.Tables(0).Rows
                    IDMatricula = rowLI.Item(LinhaMatricula.Columns.Fk_Matricula)
                Next
                ' Ok is set only on this path, so module records are always written for these
                ' rows.
                Ok = True

                ' A result of 2 or 3 is used directly as the situation of every subject line
                ' below.
                Dim _RepetePor_AM_TR As Integer = VerificaAlunoAM_TR(IDMatricula)
                Dim _Matriculaold As New Matricula(IDMatricula)
                Dim _Matricula As New Matricula()
                ' The old matricula's fields are carried over, then the enrolment-specific ones
                ' are reset below.
                _Matricula.CopyFrom(_Matriculaold)
                _Matricula.DataMatricula = Date.Now.Date
                _Matricula.MatriculaActiva = True
                _Matricula.ExportarMISI = 1
                _Matricula.Fk_Averbamento = 0
                ' Benefit tiers are cleared unless the caller asks to keep them.
                If ManterAbonoEscalaoAse = False Then
                    _Matricula.EscalaoAbonoFamilia = 0
                    _Matricula.EscalaoAse = ""
                    _Matricula.EscalaoEIniciativas = ""
                End If
                ' Delegate roles do not carry into the new turma.
                _Matricula.DelegadoTurma = 0
                _Matricula.SubDelegadoTurma = 0
                _Matricula.Save(UtilizadorLOG)
                For i = 1 To NumeroDisciplinas
                    Dim CampoT = "T" & i
                    Dim CampoS = "S" & i
                    Dim CampoOCLM = "OCLM" & i
                    rot = Split(rsPauta(CampoOCLM), "#")
                    ' Lines are always built fresh; rot(1) is not used to load an existing line
                    ' here.
                    Dim _LinMatric As New LinhaMatricula()
                    Dim SituaMatric As Integer = 0
                    Dim IDDisciplinaOF As Integer = 0
                    ' Without a 2 or 3 result, the situation is taken from the old matricula for
                    ' the same discipline.
                    If _RepetePor_AM_TR = 2 Or _RepetePor_AM_TR = 3 Then
                        SituaMatric = _RepetePor_AM_TR
                    Else
                        IDDisciplinaOF = CursoService.DaIDDisciplinaPelaOfertaCurricular(CInt(rot(0)))
                        SituaMatric = DaIDSituacaoMatriculaPelaMatriculaDisciplina(IDMatricula, IDDisciplinaOF, 0)

                    End If
                    Dim DataSituacao As String = ""
                    ' For situations above 1, the old line's situation date is copied; the
                    ' discipline id is fetched here when the 2 or 3 branch skipped it.
                    If SituaMatric > 1 Then 'SE FOR RETIDO, TRANSFERIDO ETC
                        If IDDisciplinaOF = 0 Then
                            IDDisciplinaOF = CursoService.DaIDDisciplinaPelaOfertaCurricular(CInt(rot(0)))
                        End If
                        Dim _IDLinhaMatricula As Integer = DaIDLinhaMatriculaPelaMatriculaDisciplina(IDMatricula, IDDisciplinaOF)
                        Dim _LinhaMatricula As New LinhaMatricula(_IDLinhaMatricula)
                        If _LinhaMatricula.DataSituacaoHasValue Then
                            ' The date goes through a short date string and back through
                            ' CDateMinha below.
                            DataSituacao = _LinhaMatricula.DataSituacao.ToShortDateString
                        End If
                    End If

                    _LinMatric.Fk_Matricula = _Matricula.Pk_Matricula
                    _LinMatric.Fk_OfertaTurno = DaIdOfertaTurno(CInt(rot(0)), CInt(rsPauta(CampoT)))
                    ' A situation of 0 (none found) is stored as 1.
                    _LinMatric.Fk_SituacaoMatricula = IIf(SituaMatric = 0, 1, SituaMatric)
                    If DataSituacao <> "" Then
                        _LinMatric.DataSituacao = UtilService.CDateMinha(DataSituacao)
                    End If
                    _LinMatric.ClassificacaoFinal = 0
                    _LinMatric.Save(UtilizadorLOG)
                    If Ok Then
                        Dim rsltCursoAluno As DataSet = DB.Select(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo).From(DistribuicaoModulo.Schema).Where(DistribuicaoModulo.Columns.Fk_OfertaCurricular).IsEqualTo(CInt(rot(0))).ExecuteDataSet()
                        For Each rowAno As DataRow In rsltCursoAluno.Tables(0).Rows
                            Dim LinMatricMOD As New LinhaMatriculaModulo(0)
                            LinMatricMOD.Fk_LinhaMatricula = _LinMatric.Pk_LinhaMatricula
                            LinMatricMOD.Fk_DistribuicaoModulo = rowAno(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo)
                            LinMatricMOD.ProvaRecuperacao = False
                            LinMatricMOD.NotaPorEquivalencia = False
                            LinMatricMOD.Nota = 0
                            LinMatricMOD.Save(UtilizadorLOG)
                        Next

                    End If

                Next

            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns IDTurma, IDMatricula and IDCurso in that order, or an empty list. The given turma
    ''' and year are tried first, newest DataMatricula first; failing that, any turma in a year up
    ''' to AnoLectivo, newest year then newest date, e.g. AnoLectivo 2024 can return a 2023
    ''' matricula.
    ''' </summary>
    Public Function DaDadosMatriculaAluno(ByVal PK_Aluno As Integer, ByVal AnoLectivo As Integer, ByVal IDTurma As Integer) As List(Of Integer)
        DaDadosMatriculaAluno = New List(Of Integer)
        Dim ds As New DataSet

        ' Grouping on every selected column collapses the many rows the LinhaMatricula join
        ' produces into one per matricula.
        ds = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(Matricula.Pk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_CursoColumn, "IDCurso", AggregateFunction.GroupBy), New Aggregate(Matricula.Fk_AlunoColumn, AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy), New Aggregate(Matricula.DataMatriculaColumn, AggregateFunction.GroupBy)).From(Turma.Schema).InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).Where(Matricula.Columns.Fk_Aluno).IsEqualTo(PK_Aluno).And(Turma.Columns.Pk_Turma).IsEqualTo(IDTurma).And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).OrderDesc(Matricula.Columns.DataMatricula).ExecuteDataSet
        For Each row As DataRow In ds.Tables(0).Rows
            DaDadosMatriculaAluno.Add(row.Item("IDTurma"))
            DaDadosMatriculaAluno.Add(row.Item("IDMatricula"))
            DaDadosMatriculaAluno.Add(row.Item("IDCurso"))
            ' Only the first, most recent row is used.
            Exit For
        Next

        If DaDadosMatriculaAluno.Count = 0 Then
            ds = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(Matricula.Pk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_CursoColumn, "IDCurso", AggregateFunction.GroupBy), New Aggregate(Matricula.Fk_AlunoColumn, AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy), New Aggregate(Matricula.DataMatriculaColumn, AggregateFunction.GroupBy)).From(Turma.Schema).InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).Where(Matricula.Columns.Fk_Aluno).IsEqualTo(PK_Aluno).And(Turma.Columns.AnoLectivo).IsLessThanOrEqualTo(AnoLectivo).OrderDesc(Turma.Columns.AnoLectivo).OrderDesc(Matricula.Columns.DataMatricula).ExecuteDataSet
            ' A nonzero row count converts to True.
            If ds.Tables(0).Rows.Count Then
                DaDadosMatriculaAluno.Add(ds.Tables(0).Rows(0).Item("IDTurma"))
                DaDadosMatriculaAluno.Add(ds.Tables(0).Rows(0).Item("IDMatricula"))
                DaDadosMatriculaAluno.Add(ds.Tables(0).Rows(0).Item("IDCurso"))
            End If
        End If

    End Function
    ''' <summary>
    ''' Tipo is matched against Abreviatura with LIKE as given; when several situations match, the
    ''' last row read wins, and 0 means none.
    ''' </summary>
    Public Function DaIDSituacaoMatricula(ByVal NivelEnsino As Integer, ByVal Tipo As String) As Integer
        DaIDSituacaoMatricula = 0
        Dim ds As DataSet = DB.Select(SituacaoMatricula.Columns.Pk_SituacaoMatricula).From(SituacaoMatricula.Schema).InnerJoin(SituacaoMatriculaNivelEnsino.Fk_SituacaoMatriculaColumn, SituacaoMatricula.Pk_SituacaoMatriculaColumn).Where(SituacaoMatriculaNivelEnsino.Columns.Fk_NivelEnsino).IsEqualTo(NivelEnsino).And(SituacaoMatricula.Columns.Abreviatura).Like(Tipo).ExecuteDataSet
        For Each row As DataRow In ds.Tables(0).Rows
            DaIDSituacaoMatricula = row(SituacaoMatricula.Columns.Pk_SituacaoMatricula)
        Next
    End Function


    ''' <summary>
    ''' Highest Ordem for the module among offers in the same school whose turmas share the
    ''' NumeroOfertaCurso of the given offer's turma. Rows are sorted by that maximum descending, so
    ''' the first row holds the largest; 0 when nothing matches.
    ''' </summary>
    Private Function DaMaiorOrdemModulo3Anos(ByVal IDOfertaCurricular As Integer, ByVal IDModulo As Integer) As Integer
        Dim ds As DataSet
        DaMaiorOrdemModulo3Anos = 0
        ds = DB.Select(New Aggregate(DistribuicaoModulo.OrdemColumn, "OrdemModulo", AggregateFunction.Max), New Aggregate(DistribuicaoModulo.Fk_ModuloCurricularColumn, AggregateFunction.GroupBy), New Aggregate(DistribuicaoModulo.Fk_OfertaCurricularColumn, AggregateFunction.GroupBy)).From(DistribuicaoModulo.Schema).Where(DistribuicaoModulo.Columns.Fk_ModuloCurricular).IsEqualTo(IDModulo).And(DistribuicaoModulo.Columns.Fk_OfertaCurricular).In(DB.Select(OfertaCurricular.Columns.Pk_OfertaCurricular).From(OfertaCurricular.Schema).Where(OfertaCurricular.Columns.Fk_Escola).In(DB.Select(OfertaCurricular.Columns.Fk_Escola).From(OfertaCurricular.Schema).Where(OfertaCurricular.Columns.Pk_OfertaCurricular).IsEqualTo(IDOfertaCurricular)).And(OfertaCurricular.Columns.Fk_Turma).In(DB.Select(Turma.Columns.Pk_Turma).From(Turma.Schema).Where(Turma.Columns.NumeroOfertaCurso).In(DB.Select(Turma.Columns.NumeroOfertaCurso).From(Turma.Schema).InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).Where(OfertaCurricular.Columns.Pk_OfertaCurricular).IsEqualTo(IDOfertaCurricular)))).OrderDesc("OrdemModulo").ExecuteDataSet
        If ds.Tables(0).Rows.Count Then
            DaMaiorOrdemModulo3Anos = ds.Tables(0).Rows(0).Item(0)
        End If
    End Function

#End Region

End Class
End Namespace
