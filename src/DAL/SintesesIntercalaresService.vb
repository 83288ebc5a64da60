' Builds the list of intercalar assessment moments for a class from its extra configuration, then
' loads and saves, per moment, each enrolment line's teacher summary with its absence totals and
' each student's team summary with its qualitative ratings. Moment keys are built as strings such
' as "PERI#2" or "SEME#" plus a period Id. The read and save methods take a string moment key as
' the value they filter on and store. Absence totals come either from rows stored with a summary
' or, when the summary key is 0, from a grouped count of recorded absences between the moment's
' dates. Saves write the parent record first and use its key for the child rows, and deletes only
' stamp DeletedOn and DeletedBy.
Imports InovarDal
Imports System.Data.SqlClient
Imports BriteRix.DALDTOs
Imports BriteRix.DAL.OrganizacaoPeriodosExtraService
Imports InovarServices
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Collections
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.[Shared]
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core.SharedEnums
Imports GalmelioMais.Core.SharedEnums.OcorrenciaActividadeEnumsSTR
Imports BriteRix.OrmModelExtraService
Imports BriteRix.IdentOrmModel
Imports BriteRix.DataStructRegular
Imports BriteRix.OrmBaseDAL
Imports BriteRix.UseHelper
Imports BriteRix.PeriodosConfiguraveis


Namespace DAL

    ''' <summary>
    ''' Has no fields: every method builds its own queries or ORM objects from its arguments, so
    ''' members can be called in any order on one instance.
    ''' </summary>
    Public Class SintesesIntercalaresService

        ''' <summary>
        ''' Returns, for the class FKTurma, one entry for the chosen period (MomentoBasePeriodo
        ''' above 0) and/or one per intercalar moment of the semester organisation (when
        ''' MomentoBaseSemestre is -9999), optionally followed by one base-moment entry. Each
        ''' intercalar entry carries, as its last argument, the list of moments up to and including
        ''' itself, built by the two private helpers below.
        ''' </summary>
        Public Function GetListaMomentosAvaliacao(ByVal FKTurma As Integer, ByVal MomentoBasePeriodo As Integer, ByVal MomentoBasePeriodoDescricao As String, ByVal MomentoBaseSemestre As Integer, ByVal MomentoBaseSemestreDescricao As String, ByVal IncluirMomentosBase As Boolean) As List(Of DTOMomentoAvalIntercalar)
            Dim result As New List(Of DTOMomentoAvalIntercalar)
            ' Kept as a copy because the semester branch overwrites it with a period Id, while the
            ' original parameter is still tested at the end.
            Dim MomentoBaseCurrentSemestre As Integer = MomentoBaseSemestre

            Dim currentItems As List(Of DTOMomentoAvalIntercalar)

            'Turma e Config extra
            Dim srv As New DadosExtraTurmaProfissionalService
            Dim _Turma As New Turma(FKTurma)
            ' The extra configuration is read from the class's DadosExtra. Without it neither
            ' branch can run, so an empty list is returned even when base moments were requested.
            If _Turma.DadosExtra Is DBNull.Value OrElse _Turma.DadosExtra Is Nothing Then Return result
            '#Region "Momentos Períodos"
            'Periodo
            If MomentoBasePeriodo > 0 Then
                ' Only periods 1 to 3 are mapped. For any other positive value the dates keep the
                ' Date default and both flags stay False, yet an entry is still added.
                Dim CfgExtra = CType(srv, IDadosExtraTurmaService).Get(Of ConfigTurmaAvaliacao)(_Turma.DadosExtra)
                Dim dataInicio As Date = Nothing
                Dim dataTermo As Date = Nothing
                Dim PublicarSintesesIntercalares As Boolean = False
                Dim BloquearSinteses As Boolean = False
                Select Case MomentoBasePeriodo
                    Case 1
                        dataInicio = CfgExtra.Inicio1P.Date
                        dataTermo = CfgExtra.Intercalar1P.Date
                        PublicarSintesesIntercalares = CfgExtra.PublicarSintesesIntercalares1P
                        BloquearSinteses = CfgExtra.BloquearSinteses1PIntercalar
                    Case 2
                        ' Each later period starts the day after the previous intercalar date, so
                        ' the ranges join with no gap or overlap: if Intercalar1P is day D, period
                        ' 2 runs from D+1 to Intercalar2P.
                        dataInicio = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, CfgExtra.Intercalar1P).Date
                        dataTermo = CfgExtra.Intercalar2P.Date
                        PublicarSintesesIntercalares = CfgExtra.PublicarSintesesIntercalares2P
                        BloquearSinteses = CfgExtra.BloquearSinteses2PIntercalar
                    Case 3
                        dataInicio = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, CfgExtra.Intercalar2P).Date
                        dataTermo = CfgExtra.Intercalar3P.Date
                        PublicarSintesesIntercalares = CfgExtra.PublicarSintesesIntercalares3P
                        BloquearSinteses = CfgExtra.BloquearSinteses3PIntercalar
                End Select
                ' Cumulative list: for MomentoBasePeriodo 3 it holds PERI#1, PERI#2 and PERI#3,
                ' each with its own dates and flags.
                currentItems = GetListaMomentosAval_MomentoPeriodo(MomentoBasePeriodo, CfgExtra)
                ' The key is PERI# plus the period number, e.g. PERI#2 labelled "2.º Intercalar".
                ' The seventh argument is always True here, while the semester branch passes the
                ' period's Ativo.
                result.Add(New DTOMomentoAvalIntercalar(String.Concat("PERI#", MomentoBasePeriodo), MomentoBasePeriodo, 0, String.Concat(MomentoBasePeriodo, ".º Intercalar"), dataInicio, dataTermo, True, PublicarSintesesIntercalares, BloquearSinteses, False, False, currentItems))
            End If
            '#End Region
            '#Region "Momentos Semestres"
            'Semestre
            If MomentoBaseCurrentSemestre = -9999 Then
                Dim CfgExtra_Semestres = CType(srv, IDadosExtraTurmaService).Get(Of ConfigTurmaAvaliacaoSemestres)(_Turma.DadosExtra)
                ' Publish and lock flags per period come from ConfigExtra keyed by IdPeriodo.
                ' ToDictionary throws if two entries share an IdPeriodo.
                Dim _periodosConfiguraveis As Dictionary(Of Integer, ConfigTurmaAvaliacaoSemestres.ConfigComplementarPeriodos) = CfgExtra_Semestres.ConfigExtra.ToDictionary(Function(x) x.IdPeriodo, Function(f) f)
                Dim currentOrg_Periodo1 As String = ""
                ' The organisation name comes from the first of the class's periods that has one.
                ' If none has one, the name stays empty and the lookup below only matches periods
                ' whose Organizacao is empty.
                Dim currentOrg_Periodo1P As OrganizacaoPeriodo = CfgExtra_Semestres.Periodos.FirstOrDefault(Function(x) x.Organizacao <> "")
                Dim currentOrg_Periodo1DataInicio As Date = New Date(1900, 1, 1).Date
                If currentOrg_Periodo1P IsNot Nothing Then currentOrg_Periodo1 = currentOrg_Periodo1P.Organizacao
                Dim _ListaOrganizacoes As List(Of Organizacao) = PeriodosLetivosConfiguraveisService.GetByAnoLetivo(_Turma.AnoLectivo)
                ' Among all organisations of the class's school year, picks the first active
                ' non-intercalar period of that organisation. Its Id becomes the semester whose
                ' intercalar moments are listed.
                Dim currentOrg As OrganizacaoPeriodo = _ListaOrganizacoes.SelectMany(Function(x) x.Periodos).FirstOrDefault(Function(y) y.Organizacao = currentOrg_Periodo1 AndAlso y.Intercalar = False AndAlso y.Ativo)
                ' When no active, non-intercalar period of that organisation exists in the class's
                ' school year, no semester moments are added. From here this variable holds a
                ' period Id, while MomentoBaseSemestre keeps -9999 for the base-moment check
                ' below.
                If currentOrg IsNot Nothing Then MomentoBaseCurrentSemestre = CType(currentOrg, OrmBase).Id
                ' The class's own copy of that period supplies the semester start date. The helper
                ' uses it to fill moments whose start is still the placeholder date. When the copy
                ' is missing, the placeholder itself is passed on.
                Dim firstOrg_Semestre As OrganizacaoPeriodo = CfgExtra_Semestres.Periodos.FirstOrDefault(Function(x) CType(x, OrmBase).Id = MomentoBaseCurrentSemestre AndAlso x.Intercalar = False)
                If firstOrg_Semestre IsNot Nothing Then
                    currentOrg_Periodo1DataInicio = firstOrg_Semestre.Inicio.Date
                End If
                ' ii counts only this semester's moments in start-date order, giving names such as
                ' "<Designacao> - 1.ª Intercalar" and then "<Designacao> - 2.ª Intercalar".
                Dim ii As Integer = 1
                ' Only intercalar periods whose base is the current semester become entries here,
                ' ordered by start date.
                For Each currentOrg_Periodo In CfgExtra_Semestres.Periodos.FindAll(Function(x) x.IdOrganizacaoPeriodoBase = MomentoBaseCurrentSemestre AndAlso x.Intercalar).OrderBy(Function(x) x.Inicio)
                    Dim idMomento As Integer = CType(currentOrg_Periodo, OrmBase).Id
                    ' A moment with no publish/lock configuration keeps both flags False.
                    Dim pubBloqInfo As ConfigTurmaAvaliacaoSemestres.ConfigComplementarPeriodos = _periodosConfiguraveis.Try(idMomento, Nothing)
                    Dim pubInfo = False
                    Dim bloqInfo As Boolean = False
                    If pubBloqInfo IsNot Nothing Then
                        pubInfo = pubBloqInfo.PublicarSinteses
                        bloqInfo = pubBloqInfo.BloquearSinteses
                    End If
                    Dim NomeMomento As String = currentOrg_Periodo.Designacao & " - " & ii & ".ª Intercalar"

                    ' Each semester moment gets its own list, cut after this moment so it holds
                    ' only the moments up to it.
                    Dim ordemMomentos As List(Of OrganizacaoPeriodo) = CfgExtra_Semestres.Periodos.FindAll(Function(x) x.IdOrganizacaoPeriodoBase <= MomentoBaseCurrentSemestre AndAlso x.Intercalar).OrderBy(Function(x) x.Inicio).ToList()
                    ' Take cuts the helper's list at this moment's position in ordemMomentos,
                    ' which uses the same filter and order. Example: with moments A and B based on
                    ' a semester with a lower Id, and this semester's C and D, entry C gets [A, B,
                    ' C] and D gets [A, B, C, D]. If the period is not found, IndexOf gives -1 and
                    ' the list is empty.
                    currentItems = GetListaMomentosAval_MomentoSemestre(MomentoBaseCurrentSemestre, currentOrg_Periodo1DataInicio, CfgExtra_Semestres, _periodosConfiguraveis).Take(ordemMomentos.IndexOf(currentOrg_Periodo) + 1).ToList()
                    ' The key is SEME# plus the moment's own period Id, while the semester Id goes
                    ' in the third argument.
                    result.Add(New DTOMomentoAvalIntercalar(String.Concat("SEME#", idMomento), 0, MomentoBaseCurrentSemestre, NomeMomento, currentOrg_Periodo.Inicio.Date, currentOrg_Periodo.Fim.Date, currentOrg_Periodo.Ativo, pubInfo, bloqInfo, False, False, currentItems))

                    ii += 1
                Next
            End If
            '#End Region
            '#Region "Momentos Base"
            'Momentos_Base
            If IncluirMomentosBase Then
                ' The period base entry takes precedence: when both a period and the -9999
                ' semester value are given, only PERI#0 is added. Base entries carry no dates and
                ' no sub-list. The period and semester entries differ in which of the two trailing
                ' flags is True.
                If MomentoBasePeriodo > 0 Then
                    result.Add(New DTOMomentoAvalIntercalar("PERI#0", MomentoBasePeriodo, 0, MomentoBasePeriodoDescricao, Nothing, Nothing, False, False, False, True, False, Nothing))
                ElseIf MomentoBaseSemestre = -9999 Then
                    ' Tests the original parameter, so the base semester entry is added even when
                    ' no matching organisation period was found above.
                    result.Add(New DTOMomentoAvalIntercalar("SEME#0", 0, MomentoBaseSemestre, MomentoBaseSemestreDescricao, Nothing, Nothing, False, False, False, False, True, Nothing))
                End If
            End If
            '#End Region
            Return result

        End Function

        ''' <summary>
        ''' Builds entries PERI#1 up to PERI#MomentoBasePeriodo with the same date rules as the
        ''' caller, and a value of 0 or less yields an empty list. The variables are not reset per
        ''' iteration, so a number above 3 repeats the period-3 values under the higher number.
        ''' </summary>
        Private Function GetListaMomentosAval_MomentoPeriodo(ByVal MomentoBasePeriodo As Integer, ByVal config As ConfigTurmaAvaliacao) As List(Of DTOMomentoAvalIntercalar)
            Dim result As New List(Of DTOMomentoAvalIntercalar)
            'Periodo
            Dim dataInicio As Date = Nothing
            Dim dataTermo As Date = Nothing
            Dim PublicarSintesesIntercalares As Boolean = False
            Dim BloquearSinteses As Boolean = False
            Dim i As Integer
            For i = 1 To MomentoBasePeriodo
                Select Case i
                    Case 1
                        dataInicio = config.Inicio1P.Date
                        dataTermo = config.Intercalar1P.Date
                        PublicarSintesesIntercalares = config.PublicarSintesesIntercalares1P
                        BloquearSinteses = config.BloquearSinteses1PIntercalar
                    Case 2
                        dataInicio = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, config.Intercalar1P).Date
                        dataTermo = config.Intercalar2P.Date
                        PublicarSintesesIntercalares = config.PublicarSintesesIntercalares2P
                        BloquearSinteses = config.BloquearSinteses2PIntercalar
                    Case 3
                        dataInicio = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, config.Intercalar2P).Date
                        dataTermo = config.Intercalar3P.Date
                        PublicarSintesesIntercalares = config.PublicarSintesesIntercalares3P
                        BloquearSinteses = config.BloquearSinteses3PIntercalar
                End Select
                ' Sub-entries carry Nothing as their own list, so nesting is one level deep.
                result.Add(New DTOMomentoAvalIntercalar(String.Concat("PERI#", i), i, 0, String.Concat(i, ".º Intercalar"), dataInicio, dataTermo, True, PublicarSintesesIntercalares, BloquearSinteses, False, False, Nothing))

            Next
            Return result
        End Function

        ''' <summary>
        ''' Lists every intercalar period whose base Id is at most MomentoBaseSemestre, in
        ''' start-date order. Which earlier semesters' moments appear therefore depends on how their
        ''' Ids compare; the caller trims the list per moment.
        ''' </summary>
        Private Function GetListaMomentosAval_MomentoSemestre(ByVal MomentoBaseSemestre As Integer, ByVal DataInicioSemestre As Date, ByVal config As ConfigTurmaAvaliacaoSemestres, ByVal configPubBloq As Dictionary(Of Integer, ConfigTurmaAvaliacaoSemestres.ConfigComplementarPeriodos)) As List(Of DTOMomentoAvalIntercalar)
            Dim result As New List(Of DTOMomentoAvalIntercalar)
            Dim MomentoBaseCurrentSemestre = MomentoBaseSemestre
            'Semestre
            Dim ii As Integer = 1
            For Each currentOrg_Periodo In config.Periodos.FindAll(Function(x) x.IdOrganizacaoPeriodoBase <= MomentoBaseCurrentSemestre AndAlso x.Intercalar).OrderBy(Function(x) x.Inicio)
                Dim idMomento As Integer = CType(currentOrg_Periodo, OrmBase).Id
                Dim pubBloqInfo As ConfigTurmaAvaliacaoSemestres.ConfigComplementarPeriodos = configPubBloq.Try(idMomento, Nothing)
                Dim pubInfo = False
                Dim bloqInfo As Boolean = False
                If pubBloqInfo IsNot Nothing Then

                    pubInfo = pubBloqInfo.PublicarSinteses
                    bloqInfo = pubBloqInfo.BloquearSinteses

                End If

                Dim NomeMomento As String = currentOrg_Periodo.DesignacaoExtensaIntercalarCurta
                Dim MomentoInicio As Date = currentOrg_Periodo.Inicio.Date
                ' A start still at the placeholder date is replaced by the semester start the
                ' caller found, so such a moment inherits the semester's start.
                If MomentoInicio = New Date(1900, 1, 1).Date Then MomentoInicio = DataInicioSemestre
                ' Unlike the caller's entries, the third argument here is each moment's own base
                ' period Id, so moments from earlier semesters keep their own semester.
                result.Add(New DTOMomentoAvalIntercalar(String.Concat("SEME#", idMomento), 0, currentOrg_Periodo.IdOrganizacaoPeriodoBase, NomeMomento, MomentoInicio, currentOrg_Periodo.Fim.Date, currentOrg_Periodo.Ativo, pubInfo, bloqInfo, False, False, Nothing))
                ii += 1
            Next
            Return result

        End Function
#Region "GETs"
        ''' <summary>
        ''' Returns one summary per entry of LFKLinhaMatricula, in list order, for the moment key
        ''' FKMomentoIntercalar. Lines with no saved summary get key 0, empty texts and absence
        ''' totals counted live between DataInicio and DataTermo. A repeated line Id yields a
        ''' repeated entry.
        ''' </summary>
        Public Function GetSinteseIntercalarProfessor(FKMomentoIntercalar As String, LFKLinhaMatricula As List(Of Integer), DataInicio As Date, DataTermo As Date) As List(Of DTOSinteseIntercalar)
            Dim result As New List(Of DTOSinteseIntercalar)

            Dim sqlSINTESE As String = "SELECT " & ProfessorSinteseIntercalar.Pk_ProfessorSinteseIntercalarColumn.QualifiedName & ", " & ProfessorSinteseIntercalar.DificuldadeColumn.QualifiedName & ", " & ProfessorSinteseIntercalar.EstrategiaColumn.QualifiedName & ", "
            sqlSINTESE += ProfessorSinteseIntercalar.ObservacoesColumn.QualifiedName & ", " & ProfessorSinteseIntercalar.ModifiedOnColumn.QualifiedName & ", " & ProfessorSinteseIntercalar.Fk_LinhaMatriculaColumn.QualifiedName & " "
            sqlSINTESE += "FROM " & Tables.ProfessorSinteseIntercalar & " "
            ' Soft-deleted summaries are excluded. The enrolment line Ids go into the IN list
            ' built by BuildIN, while the moment key is a parameter.
            sqlSINTESE += "WHERE (" & ProfessorSinteseIntercalar.Fk_SinteseIntercalarMomentoColumn.QualifiedName & " = @FKMomentoIntercalar) AND (" & ProfessorSinteseIntercalar.Fk_LinhaMatriculaColumn.QualifiedName & " IN " & UtilService.BuildIN(LFKLinhaMatricula, "") & ") AND (DeletedOn IS NULL) "
            ' All lines are fetched in one query and split per line in memory below.
            Dim dtSinteseIntercalar As DataTable = Q(BdItem.Profissional, sqlSINTESE, Parameter("FKMomentoIntercalar", FKMomentoIntercalar))

            For Each FKLinhaMatricula As Integer In LFKLinhaMatricula
                ' If several live rows match one line, only the first is used.
                Dim rowsSinteseIntercalar As DataRow() = dtSinteseIntercalar.Select("FK_LinhaMatricula = " & FKLinhaMatricula & "")
                Dim dtoSintese = New DTOSinteseIntercalar(0, FKLinhaMatricula, "", "", "", New List(Of DTOSinteseIntercalarFalta), "")
                If rowsSinteseIntercalar Is Nothing OrElse rowsSinteseIntercalar.Count = 0 Then
                    ' SE NÃO HÁ SÍNTESE GRAVADA PARA O FKLINMACA DA GRID ENTAO.. ENTAO O MOMENTO DA SINTESE PARA A LINMAC É 00.00
                    ' O PROFESSOR PODE GRAVAR SÍNTESE INTERCALAR. => MOMENTO = ZERO; FKLINMAC
                Else
                    dtoSintese._PKSinteseIntercalar = rowsSinteseIntercalar(0).Try("Pk_ProfessorSinteseIntercalar", 0)
                    dtoSintese._Dificuldade = rowsSinteseIntercalar(0).Try("Dificuldade", "")
                    dtoSintese._Estrategia = rowsSinteseIntercalar(0).Try("Estrategia", "")
                    dtoSintese._Observacoes = rowsSinteseIntercalar(0).Try("Observacoes", "")
                    ' The last-save time is formatted by To_ddmmyyyyhhmmss, with a fallback value
                    ' given for a missing ModifiedOn.
                    dtoSintese._UltimaGravacao = rowsSinteseIntercalar(0).Try("ModifiedOn", New Date(1900, 1, 1, 0, 0, 0)).To_ddmmyyyyhhmmss
                End If
                ' Runs for every line: key 0 makes the helper count absences live, and any other
                ' key makes it read the stored absence rows.
                dtoSintese._RegistoFaltas = GetSinteseIntercalarFaltas(dtoSintese._PKSinteseIntercalar, FKLinhaMatricula, DataInicio, DataTermo)

                result.Add(dtoSintese)
            Next
            Return result
        End Function
        ''' <summary>
        ''' Has two sources. With FKSinteseIntercalar 0 it computes totals for the single line from
        ''' recorded absences. Otherwise it reads the live absence rows saved with that summary,
        ''' joined to TipoFaltum for their letter.
        ''' </summary>
        Private Function GetSinteseIntercalarFaltas(FKSinteseIntercalar As Integer, FKLinhaMatricula As Integer, DataInicio As Date, DataTermo As Date) As List(Of DTOSinteseIntercalarFalta)
            Dim result As New List(Of DTOSinteseIntercalarFalta)
            If FKSinteseIntercalar = 0 Then
                ' The generator adds an entry for every distinct Id it is given, so this lookup
                ' finds the line and returns its four totals in the order I, M, D, J.
                Dim detailedDict As Dictionary(Of Integer, List(Of DTOSinteseIntercalarFalta)) = GenerateTotalFaltasIntercalares(DataInicio.Date, DataTermo.Date, New List(Of Integer) From {FKLinhaMatricula})
                If detailedDict.ContainsKey(FKLinhaMatricula) Then
                    result = detailedDict.Item(FKLinhaMatricula)
                End If
            Else
                Dim sqlFALTASINT As String = "SELECT " & ProfessorSinteseFaltaIntercalar.Pk_ProfessorSinteseFaltaIntercalarColumn.QualifiedName & ", " & ProfessorSinteseFaltaIntercalar.Fk_TipoFaltaColumn.QualifiedName & ", " & ProfessorSinteseFaltaIntercalar.TotalDiasColumn.QualifiedName & ", "
                sqlFALTASINT += ProfessorSinteseFaltaIntercalar.TotalHorasColumn.QualifiedName & ", " & TipoFaltum.LetraColumn.QualifiedName & " "
                sqlFALTASINT += "FROM " & Tables.ProfessorSinteseFaltaIntercalar & " INNER JOIN "
                sqlFALTASINT += Tables.TipoFaltum & " ON " & ProfessorSinteseFaltaIntercalar.Fk_TipoFaltaColumn.QualifiedName & " = " & TipoFaltum.Pk_TipoFaltaColumn.QualifiedName & " "
                sqlFALTASINT += "WHERE (" & ProfessorSinteseFaltaIntercalar.Fk_ProfessorSinteseIntercalarColumn.QualifiedName & " = @FKSinteseIntercalar) AND (" & ProfessorSinteseFaltaIntercalar.DeletedOnColumn.QualifiedName & " IS NULL) "
                Dim dtFaltasIntercalar As DataTable = Q(BdItem.Profissional, sqlFALTASINT, Parameter("FKSinteseIntercalar", FKSinteseIntercalar))

                For Each rowFaltaIntercalar As DataRow In dtFaltasIntercalar.Rows
                    ' Arguments are key, absence type, letter, days and hours, the same order
                    ' GenerateTotalFaltasIntercalares uses.
                    result.Add(New DTOSinteseIntercalarFalta(rowFaltaIntercalar.Try("Pk_ProfessorSinteseFaltaIntercalar", 0), rowFaltaIntercalar.Try("Fk_TipoFalta", 0), rowFaltaIntercalar.Try("Letra", ""), rowFaltaIntercalar.Try("TotalDias", 0.0), rowFaltaIntercalar.Try("TotalHoras", 0.0)))
                Next
            End If
            Return result
        End Function
#End Region
#Region "SAVEs"
        ''' <summary>
        ''' Writes the teacher summary and then its absence rows. The parent is saved first because
        ''' its key, read after Save, becomes the foreign key of every absence row.
        ''' </summary>
        Public Sub SaveSinteseIntercalar(Dto As DTOSinteseIntercalar, FKLinhaMatricula As Integer, FKMomentoAvaliacao As String, RecalculouFaltas As Boolean, UtilizadorLOG As String)
            ' Dto._PKSinteseIntercalar is 0 for a line that had no saved summary, as set by
            ' GetSinteseIntercalarProfessor.
            Dim sintGrav As New ProfessorSinteseIntercalar(Dto._PKSinteseIntercalar)
            sintGrav.Fk_SinteseIntercalarMomento = FKMomentoAvaliacao
            sintGrav.Fk_LinhaMatricula = FKLinhaMatricula
            sintGrav.Dificuldade = Dto._Dificuldade
            sintGrav.Estrategia = Dto._Estrategia
            sintGrav.Observacoes = Dto._Observacoes
            sintGrav.Save(UtilizadorLOG)

            'Grava Faltas
            SaveSinteseIntercalarFaltas(sintGrav.Pk_ProfessorSinteseIntercalar, Dto._RegistoFaltas, RecalculouFaltas, UtilizadorLOG)

        End Sub
        ''' <summary>
        ''' With RecalculouFaltas, the summary's current absence rows are soft-deleted and each DTO
        ''' key is set to 0 before its row object is built. Otherwise each DTO is saved against the
        ''' row with its own key. The reset changes the caller's DTOs as well.
        ''' </summary>
        Private Sub SaveSinteseIntercalarFaltas(FKSinteseIntecalar As Integer, Ldto As List(Of DTOSinteseIntercalarFalta), RecalculouFaltas As Boolean, UtilizadorLOG As String)
            ' The DeletedBy text gets a fixed prefix and is cut to its first 250 characters by
            ' Left.
            If RecalculouFaltas = True Then DeleteSinteseIntercalarFaltas(FKSinteseIntecalar, Left("RECALCULOU FALTAS - " & UtilizadorLOG, 250))

            For Each _dto As DTOSinteseIntercalarFalta In Ldto
                If RecalculouFaltas = True Then _dto._PKSinteseIntercalarFalta = 0

                Dim fGrav As New ProfessorSinteseFaltaIntercalar(_dto._PKSinteseIntercalarFalta)
                fGrav.Fk_ProfessorSinteseIntercalar = FKSinteseIntecalar
                fGrav.Fk_TipoFalta = _dto._FKTipoFalta
                fGrav.TotalDias = _dto._TotalDias
                fGrav.TotalHoras = _dto._TotalHoras
                fGrav.Save(UtilizadorLOG)
            Next
        End Sub
#End Region

#Region "DELETEs"
        ''' <summary>
        ''' Soft-deletes the summary and then its absence rows. A key that loads as new means there
        ''' is nothing to delete, so the absence rows are left untouched too.
        ''' </summary>
        Private Sub DeleteSinteseIntercalar(FKSinteseIntercalar As Integer, UtilizadorLOG As String)
            Dim sintDel As New ProfessorSinteseIntercalar(FKSinteseIntercalar)
            If sintDel.IsNew Then Exit Sub

            sintDel.DeletedOn = Date.Now
            sintDel.DeletedBy = UtilizadorLOG
            sintDel.Save(UtilizadorLOG)

            DeleteSinteseIntercalarFaltas(FKSinteseIntercalar, UtilizadorLOG)
        End Sub
        ''' <summary>
        ''' Selects the child rows of the summary not yet marked deleted, and stamps each with the
        ''' current time and user.
        ''' </summary>
        Private Sub DeleteSinteseIntercalarFaltas(FKSinteseIntercalar As Integer, UtilizadorLOG As String)
            'Apagas os filhos
            Dim sqlDEL As String = "SELECT " & ProfessorSinteseFaltaIntercalar.Pk_ProfessorSinteseFaltaIntercalarColumn.QualifiedName & " "
            sqlDEL += "FROM " & Tables.ProfessorSinteseFaltaIntercalar & " "
            sqlDEL += "WHERE (" & ProfessorSinteseFaltaIntercalar.Fk_ProfessorSinteseIntercalarColumn.QualifiedName & " = @FKSinteseIntercalar) AND (" & ProfessorSinteseFaltaIntercalar.DeletedOnColumn.QualifiedName & " IS NULL)"
            Dim dt As DataTable = Q(BdItem.Profissional, sqlDEL, Parameter("FKSinteseIntercalar", FKSinteseIntercalar))

            ' Each child row is loaded by its key and saved on its own, so every row gets the same
            ' DeletedBy text but its own Date.Now stamp.
            For Each row As DataRow In dt.Rows
                Dim PkFaltaIntercalar As Integer = row.Try("Pk_ProfessorSinteseFaltaIntercalar", 0)
                Dim FaltaIntercalarDel As New ProfessorSinteseFaltaIntercalar(PkFaltaIntercalar)
                FaltaIntercalarDel.DeletedOn = Date.Now
                FaltaIntercalarDel.DeletedBy = UtilizadorLOG
                FaltaIntercalarDel.Save(UtilizadorLOG)
            Next
        End Sub
#End Region

        ''' <summary>
        ''' Returns, for each distinct Id in LIDLinhaMatricula, four absence totals (letters I, M,
        ''' D, J with type Ids 1 to 4). They are counted from recorded absence slots whose date lies
        ''' between DataInicio and DataFim. Lines with no absences still get four zero entries.
        ''' </summary>
        Public Function GenerateTotalFaltasIntercalares(ByVal DataInicio As DateTime, ByVal DataFim As DateTime, LIDLinhaMatricula As List(Of Integer)) As Dictionary(Of Integer, List(Of DTOSinteseIntercalarFalta))
            Dim dict As New Dictionary(Of Integer, List(Of DTOSinteseIntercalarFalta))
            Dim strSelect As String = "SELECT " & LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn.QualifiedName & ", " & TipoFaltum.LetraColumn.QualifiedName & ", "
            ' TotalFaltas counts joined slot rows per line and letter, so one absence row linked
            ' to three TempoTipoFaltum rows counts 3.
            strSelect += " COUNT(" & TempoTipoFaltum.Pk_TempoTipoFaltaColumn.QualifiedName & ") AS TotalFaltas, "
            ' Elapsed minutes are summed and given in hours. 08:30 to 10:15 gives 1.75. A slot
            ' whose start or end trimmed length is not 5 counts as zero.
            strSelect += "CAST(SUM(case when (len(RTRIM(LTRIM(" & TempoTipoFaltum.Columns.HoraInicio & "))) <> 5) OR (len(RTRIM(LTRIM(" & TempoTipoFaltum.Columns.HoraTermo & "))) <> 5) then 0 else DATEDIFF(mi, " & TempoTipoFaltum.Columns.HoraInicio & ", " & TempoTipoFaltum.Columns.HoraTermo & ") end) AS float) / 60 AS TotalFaltasHoras "
            strSelect += "FROM " & Tables.LinhaMatriculaFaltum & " INNER JOIN "
            strSelect += Tables.TempoTipoFaltum & " ON " & LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn.QualifiedName & " = " & TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn.QualifiedName & " INNER JOIN "
            strSelect += Tables.TipoFaltum & " ON " & TempoTipoFaltum.Fk_TipoFaltaColumn.QualifiedName & " = " & TipoFaltum.Pk_TipoFaltaColumn.QualifiedName & " "
            ' The dates and Ids are written into the SQL text by SQLIsBetween and BuildIN, so no
            ' parameters are needed and EmptyParam is passed below.
            strSelect += "WHERE (" & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") AND (" & LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn.QualifiedName & " IN " & UtilService.BuildIN(LIDLinhaMatricula, "") & ") "
            strSelect += "GROUP BY " & LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn.QualifiedName & ", " & TipoFaltum.LetraColumn.QualifiedName & " "
            Dim _dtFaltas As DataTable = Q(BdItem.Profissional, strSelect, EmptyParam)
            ' 'PercentualFaltasDisciplina' da "MatriculaReports", tem o mesmo calculo
            'ERRO sempre que, para o mesmo ALUMAT com diferentes LINMAT, existam faltas para a mesma DATA.... Esses periodos vao ser calculados duas vezes

            For Each FkLINMAT As Integer In LIDLinhaMatricula.Distinct.ToList
                If dict.ContainsKey(FkLINMAT) Then Continue For
                Dim _I As Integer = 0, _J As Integer = 0, _D As Integer = 0, _M As Integer = 0
                Dim _TI As Double = 0.0, _TJ As Double = 0.0, _TD As Double = 0.0, _TM As Double = 0.0
                ' Filters the grouped rows for this line in memory. Each row holds one letter's
                ' count and hours.
                For Each rowFaltas As DataRow In _dtFaltas.Select("FK_LinhaMatricula = " & FkLINMAT & "")
                    ' Rows with any other letter are ignored and appear in no total.
                    Select Case rowFaltas.Try(Of String)("Letra", "")
                        Case "I"
                            _I += rowFaltas.Try("TotalFaltas", 0)
                            _TI += rowFaltas.Try("TotalFaltasHoras", 0.0)
                        Case "M"
                            _M += rowFaltas.Try("TotalFaltas", 0)
                            _TM += rowFaltas.Try("TotalFaltasHoras", 0.0)
                        Case "D"
                            _D += rowFaltas.Try("TotalFaltas", 0)
                            _TD += rowFaltas.Try("TotalFaltasHoras", 0.0)
                        Case "J"
                            _J += rowFaltas.Try("TotalFaltas", 0)
                            _TJ += rowFaltas.Try("TotalFaltasHoras", 0.0)
                    End Select
                Next
                Dim listFaltas As New List(Of DTOSinteseIntercalarFalta)
                listFaltas.Add(New DTOSinteseIntercalarFalta(0, 1, "I", _I, UtilService.Arredonda(_TI, 2)))
                listFaltas.Add(New DTOSinteseIntercalarFalta(0, 2, "M", _M, UtilService.Arredonda(_TM, 2)))
                listFaltas.Add(New DTOSinteseIntercalarFalta(0, 3, "D", _D, UtilService.Arredonda(_TD, 2)))
                listFaltas.Add(New DTOSinteseIntercalarFalta(0, 4, "J", _J, UtilService.Arredonda(_TJ, 2)))

                dict.Add(FkLINMAT, listFaltas)
            Next

            Return dict
        End Function

#Region "SINTESE GLOBAL"
        ''' <summary>
        ''' Loads the team summary of one student for a moment, class and enrolment, then its
        ''' qualitative ratings. Without a live summary the key is 0, the text is empty and the
        ''' ratings come from the school's criteria list.
        ''' </summary>
        Public Function GetDadosSinteseGlobalIntercalar(FKMomentoAvaliacao As String, FKMatricula As Integer, FKAluno As Integer, FKTurma As Integer, ByVal IdEscola As Integer) As DTOSinteseGlobalIntercalar
            Dim _PKSinteseGlobalIntercalar As Integer = 0
            Dim _ObservacoesSinteseGlobalIntercalar As String = ""
            Dim _DataUltimaGrav As String = ""
            Dim sqlSINTE = "SELECT " & EquipaPedagSinteseIntercalar.Pk_EquipaPedagSinteseIntercalarColumn.QualifiedName & ", " & EquipaPedagSinteseIntercalar.ObservacoesColumn.QualifiedName & ", " & EquipaPedagSinteseIntercalar.ModifiedOnColumn.QualifiedName & " "
            sqlSINTE += "FROM " & Tables.EquipaPedagSinteseIntercalar & " "
            ' FKMatricula is written into the text as an integer while the other filters are
            ' parameters. Only the first matching row is read below.
            sqlSINTE += "WHERE (" & EquipaPedagSinteseIntercalar.Fk_SinteseIntercalarMomentoColumn.QualifiedName & " = @FKMomentoAvaliacao) AND (" & EquipaPedagSinteseIntercalar.Fk_MatriculaColumn.QualifiedName & " = " & FKMatricula & ") "
            sqlSINTE += "AND (" & EquipaPedagSinteseIntercalar.Fk_TurmaColumn.QualifiedName & " = @FKTurma) AND (" & EquipaPedagSinteseIntercalar.Fk_AlunoColumn.QualifiedName & " = @FKAluno) AND (" & EquipaPedagSinteseIntercalar.DeletedOnColumn.QualifiedName & " IS NULL) "
            Dim dt As DataTable = Q(BdItem.Profissional, sqlSINTE, Parameter("FKMomentoAvaliacao", FKMomentoAvaliacao), Parameter("FKTurma", FKTurma), Parameter("FKAluno", FKAluno))
            If dt.Rows.Count > 0 Then
                _PKSinteseGlobalIntercalar = dt.Rows(0).Try("Pk_EquipaPedagSinteseIntercalar", 0)
                _ObservacoesSinteseGlobalIntercalar = dt.Rows(0).Try("Observacoes", "")
                _DataUltimaGrav = dt.Rows(0).Try("ModifiedOn", New Date(1900, 1, 1, 0, 0, 0)).To_ddmmyyyyhhmmss
            End If
            ' Called with key 0 when no summary exists, which triggers the fallback in
            ' GetAvaliacaoSinteseGlobalIntercalar.
            Dim listAvalQuali As List(Of DTOAvaliacaoQualitativaIntercalar) = GetAvaliacaoSinteseGlobalIntercalar(_PKSinteseGlobalIntercalar, IdEscola)

            Return New DTOSinteseGlobalIntercalar(_PKSinteseGlobalIntercalar, _ObservacoesSinteseGlobalIntercalar, listAvalQuali, _DataUltimaGrav)
        End Function
        ''' <summary>
        ''' Returns the saved ratings of a team summary. When there are none, it returns one blank
        ''' item per qualitative criterion of the school IdEscola.
        ''' </summary>
        Public Function GetAvaliacaoSinteseGlobalIntercalar(FKSinteseGlobal As Integer, IdEscola As Integer) As List(Of DTOAvaliacaoQualitativaIntercalar)
            Dim result As New List(Of DTOAvaliacaoQualitativaIntercalar)

            ' Fixed type Ids compared with the Tipo column below and passed unchanged into every
            ' item.
            Dim TIPO_NR = 1
            Dim TIPO_RPV = 2
            Dim TIPO_R = 3
            Dim TIPO_NO = 4

            ' The type is left-joined, so a rating with no type row still appears with all four
            ' flags False. Rows are ordered by the criterion's Tipo.
            Dim _dtNew As DataSet = DB.Select(EquipaPedagSinteseAvalIntercalar.Pk_EquipaPedagSinteseAvalIntercalarColumn.QualifiedName, EquipaPedagSinteseAvalIntercalar.Fk_AvaliacaoQualitativaColumn.QualifiedName, AvaliacaoQualitativa.DescricaoColumn.QualifiedName, EquipaPedagSinteseAvalIntercalar.Fk_TipoAvaliacaoQualitativaColumn.QualifiedName, TipoAvaliacaoQualitativa.TipoColumn.QualifiedName
                                    ) _
                                    .From(EquipaPedagSinteseAvalIntercalar.Schema) _
                                    .InnerJoin(AvaliacaoQualitativa.Pk_AvaliacaoQualitativaColumn, EquipaPedagSinteseAvalIntercalar.Fk_AvaliacaoQualitativaColumn) _
                                    .LeftOuterJoin(TipoAvaliacaoQualitativa.Pk_TipoAvaliacaoQualitativaColumn, EquipaPedagSinteseAvalIntercalar.Fk_TipoAvaliacaoQualitativaColumn) _
                                    .Where(EquipaPedagSinteseAvalIntercalar.Columns.Fk_EquipaPedagSinteseIntercalar).IsEqualTo(FKSinteseGlobal) _
                                    .OrderAsc(AvaliacaoQualitativa.TipoColumn.QualifiedName) _
                                    .ExecuteDataSet()

            For Each row As DataRow In _dtNew.Tables(0).Rows
                Dim _NR = False
                Dim _RPV = False
                Dim _R = False
                Dim _NO = False
                ' Exactly one flag is set for Tipo 1 to 4. Any other value, including a missing
                ' one, leaves all four False.
                Select Case row.Try("Tipo", 0)
                    Case TIPO_NR
                        _NR = True
                    Case TIPO_RPV
                        _RPV = True
                    Case TIPO_R
                        _R = True
                    Case TIPO_NO
                        _NO = True
                End Select

                result.Add(New DTOAvaliacaoQualitativaIntercalar(row.Try("Pk_EquipaPedagSinteseAvalIntercalar", 0), row.Try("Fk_AvaliacaoQualitativa", 0), row.Try("Descricao", ""), _NR, _RPV, _R, _NO, TIPO_NR, TIPO_RPV, TIPO_R, TIPO_NO))

            Next
            ' When nothing is saved, including when FKSinteseGlobal is 0, it switches to the
            ' school's criteria with key 0 and no flag set, so a new summary starts with every
            ' criterion unanswered.
            If result.Count = 0 Then
                _dtNew = DB.Select() _
                                       .From(AvaliacaoQualitativa.Schema) _
                                       .Where(AvaliacaoQualitativa.Columns.Fk_Escola).IsEqualTo(IdEscola) _
                                       .OrderAsc(AvaliacaoQualitativa.Columns.Tipo) _
                                       .ExecuteDataSet


                For Each rowAvalDisciplina As DataRow In _dtNew.Tables(0).Rows
                    result.Add(New DTOAvaliacaoQualitativaIntercalar(0, rowAvalDisciplina.Try("Pk_AvaliacaoQualitativa", 0), rowAvalDisciplina.Try("Descricao", ""), False, False, False, False, TIPO_NR, TIPO_RPV, TIPO_R, TIPO_NO))
                Next

            End If

            Return result

        End Function
#End Region

#Region "SINTESE GLOBAL INTERCALAR"
        ''' <summary>
        ''' Saves the team summary, then one rating row per item, linking each to the summary's key
        ''' read after its Save. Items with key 0 are the blank ones from the fallback list.
        ''' </summary>
        Public Sub SaveSinteseGlobal(PKSinteseGlobal As Integer, Lista As List(Of DTOAvaliacaoQualitativaIntercalar), IDAluno As Integer, IDTurma As Integer, IDMatricula As Integer, FKMomentoAvaliacao As String, Observacoes As String, UtilizadorLOG As String)
            Dim sinteseGRAV As New EquipaPedagSinteseIntercalar(PKSinteseGlobal)
            sinteseGRAV.Fk_SinteseIntercalarMomento = FKMomentoAvaliacao
            sinteseGRAV.Fk_Matricula = IDMatricula
            sinteseGRAV.Fk_Turma = IDTurma
            sinteseGRAV.Fk_Aluno = IDAluno
            sinteseGRAV.Observacoes = Observacoes
            sinteseGRAV.Save(UtilizadorLOG)

            For Each indSinteseOBJ As DTOAvaliacaoQualitativaIntercalar In Lista
                Dim indGRAV = New EquipaPedagSinteseAvalIntercalar(indSinteseOBJ._PKEquipaPedagogicaSinteseAvaliacao)

                Dim FKTipoAvalQuali As Integer = 0
                Dim DescrTipoAvalQuali As String = ""
                ' Select Case True picks the first flag that is set, in the order shown, so if
                ' several are True the earlier one wins. With none set, the type Id stays 0 and
                ' the text stays empty.
                Select Case True
                    Case indSinteseOBJ._NaoRevela
                        FKTipoAvalQuali = indSinteseOBJ._FKNaoRevela
                        DescrTipoAvalQuali = "Não revela"
                    Case indSinteseOBJ._RevelaPorVezes
                        FKTipoAvalQuali = indSinteseOBJ._FKRevelaPorVezes
                        DescrTipoAvalQuali = "Revela por vezes"
                    Case indSinteseOBJ._Revela
                        FKTipoAvalQuali = indSinteseOBJ._FKRevela
                        DescrTipoAvalQuali = "Revela"
                    Case indSinteseOBJ._NaoObservado
                        FKTipoAvalQuali = indSinteseOBJ._FKNaoObservado
                        DescrTipoAvalQuali = "Não observado"
                End Select

                indGRAV.Fk_EquipaPedagSinteseIntercalar = sinteseGRAV.Pk_EquipaPedagSinteseIntercalar
                indGRAV.Fk_AvaliacaoQualitativa = indSinteseOBJ._FKAvaliacaoQualitativa
                ' The criterion and type descriptions are copied onto the row as text alongside
                ' their Ids.
                indGRAV.DescrAvaliacaoQualitativa = indSinteseOBJ._Descricao
                indGRAV.Fk_TipoAvaliacaoQualitativa = FKTipoAvalQuali
                indGRAV.DescrTipoAvaliacaoQualitativa = DescrTipoAvalQuali
                indGRAV.Save(UtilizadorLOG)

            Next


        End Sub
#End Region

    End Class


End Namespace
