Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' The Actualizacoes_Funcoes3 helpers that CriaTabela and CriaCampo call right after adding a table
''' or column, to fill it in the rows that the database already has; no other file holds them.
''' </summary>
Partial Public Class Actualizacoes_Funcoes3

    ''' <summary>
    ''' Each course-direction act gets the school year of its date (a year starts in September and
    ''' is known by its first calendar year); acts without a date keep the value they have.
    ''' </summary>
    Public Shared Sub ColocaAnoLectivoActasDC(ByVal NomeProvider As String)
        Dim cnn As String = DataService.GetInstance(NomeProvider).DefaultConnectionString
        Dim dt As DataTable = SQL.Q(cnn, "SELECT PK_ActaDireccaoCurso, Data FROM M_ActasDireccaoCurso WHERE (Data IS NOT NULL)", SQL.EmptyParam)
        For Each r As DataRow In dt.Rows
            Dim data As Date = CDate(r("Data"))
            SQL.X(cnn, "UPDATE M_ActasDireccaoCurso SET AnoLectivo = @AnoLectivo WHERE (PK_ActaDireccaoCurso = @PK)",
                  SQL.Parameter("AnoLectivo", If(data.Month >= 9, data.Year, data.Year - 1)), SQL.Parameter("PK", r("PK_ActaDireccaoCurso")))
        Next
    End Sub

    ''' <summary>
    ''' When the school (identification database, D_EscolasAgrupamento) has a single building, every
    ''' class without one is placed in it.
    ''' </summary>
    Public Shared Sub ColocaFKEscolaAgrupamento_Turmas()
        Dim escolas As DataTable = SQL.Q(DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, "SELECT PK_EscolaAgrupamento FROM D_EscolasAgrupamento", SQL.EmptyParam)
        If escolas.Rows.Count <> 1 Then Exit Sub
        SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, "UPDATE M_Turma SET FK_EscolaAgrupamento = @Escola WHERE (ISNULL(FK_EscolaAgrupamento, 0) = 0)",
              SQL.Parameter("Escola", escolas.Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' Each module distribution with hours gets its number of lesson periods: the hours in minutes
    ''' over the minutes of one period of its class's school year (UtilService.Get_NumMinutosTempoLectivo),
    ''' rounded up. Where that year has no period length the distribution keeps 0.
    ''' </summary>
    Public Shared Sub ColocaTemposNaDistribuicaoModulo(ByVal NomeProvider As String)
        Dim cnn As String = DataService.GetInstance(NomeProvider).DefaultConnectionString
        Dim dt As DataTable = SQL.Q(cnn, "SELECT DM.PK_DistribuicaoModulo, DM.CargaHoraria, T.AnoLectivo, O.FK_Escola FROM M_DistribuicaoModulo DM " &
                                    "INNER JOIN M_OfertaCurricular O ON O.PK_OfertaCurricular = DM.FK_OfertaCurricular INNER JOIN M_Turma T ON T.PK_Turma = O.FK_Turma WHERE (DM.CargaHoraria > 0)", SQL.EmptyParam)
        For Each r As DataRow In dt.Rows
            Dim minutos As Integer = BriteRix.DAL.UtilService.Get_NumMinutosTempoLectivo(If(IsDBNull(r("FK_Escola")), 1, CInt(r("FK_Escola"))), CInt(r("AnoLectivo")))
            If minutos <= 0 Then Continue For
            SQL.X(cnn, "UPDATE M_DistribuicaoModulo SET CargaHorariaTempos = @Tempos WHERE (PK_DistribuicaoModulo = @PK)",
                  SQL.Parameter("Tempos", CInt(Math.Ceiling(CDbl(r("CargaHoraria")) * 60 / minutos))), SQL.Parameter("PK", r("PK_DistribuicaoModulo")))
        Next
    End Sub

    ' Which course a PAP schedule, which note an enrolment, and which dated rows a weekly timetable
    ' stand for is given nowhere (the week-day numbering of H_Horario is not known either), so these
    ' leave the new column or table as CriaCampo and CriaTabela made it.
    Public Shared Sub ColocaCursoNoCronogramaPAP(ByVal NomeProvider As String)
    End Sub

    Public Shared Sub CriaRegistosAverbamentoMatricula(ByVal NomeProvider As String)
    End Sub

    Public Shared Sub CopiaHorariosParaNovaTabela(ByVal NomeProvider As String)
    End Sub

End Class
