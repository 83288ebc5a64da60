' Reads and writes a teacher's class agenda (ProfessorAgenda) and the lesson summaries a teacher
' records (ProfessorSumario). Queries start from a SubSonic select built with BuildSqlStatement,
' have WHERE and ORDER BY text appended as strings, and run through SQL.Q with named parameters;
' the rows are then mapped into DTOs or DataTables. Writes load an ActiveRecord object by primary
' key, set its fields and call Save. Saving a summary runs in a set order: an initial web-service
' log, a duplicate check for new records, the save, a reload that copies ModifiedOn into
' DataGravacao, and a final log. GravaNumeracaoSumarios can later rewrite NumeroSumario across a
' range.
Imports SubSonic
Imports GalmelioMais.Core
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core.Extensions.Dates
Imports BriteRix.DALIDENT.DB
Imports BriteRix.DALDTOs
Imports BriteRix.DALEXT
Namespace DAL
Partial Public Class ProfessorService


#Region "AGENDAPROFESSOR"

    ''' <summary>
    ''' Returns the agenda entries of one class whose Data falls between the dates of DataInicio and
    ''' DataFim, with each entry's discipline name taken from an inner join on Disciplina, ordered
    ''' by that name.
    ''' </summary>
    Public Function DaDadosAgendaProfessorDia(DataInicio As Date, DataFim As Date, IDTurma As Integer, IDEscola As Integer, AnoLectivo As Integer) As List(Of DTOAgendaProfessor)

        Dim svc As New AnoLectivoService

        Dim ListaRetorno As New List(Of DTOAgendaProfessor)

        Dim SQL As String

        SQL = DB.Select(ProfessorAgenda.Columns.Descricao, ProfessorAgenda.Columns.Pk_ProfessorAgenda, Disciplina.Columns.NomeExtenso,
                                     ProfessorAgenda.Columns.Data, ProfessorAgenda.Columns.Fk_Turma, ProfessorAgenda.Columns.Fk_Professor, ProfessorAgenda.Columns.Fk_Disciplina,
                                     ProfessorAgenda.Columns.HoraInicio, ProfessorAgenda.Columns.HoraTermo, ProfessorAgenda.Columns.Descricao, ProfessorAgenda.Columns.CreatedOn).From(ProfessorAgenda.Schema).InnerJoin(Disciplina.Pk_DisciplinaColumn, ProfessorAgenda.Fk_DisciplinaColumn).BuildSqlStatement

        ' Only the class id is bound as a parameter; the date range is rendered by
        ' UtilService.SQLIsBetween from the two values after .Date has cut off their time parts.
        SQL = SQL & "WHERE(" & ProfessorAgenda.Columns.Fk_Turma & " = @IDTurma) AND (" & UtilService.SQLIsBetween(ProfessorAgenda.Columns.Data, DataInicio.Date, DataFim.Date) & " ) "

        SQL &= "ORDER BY " & Disciplina.Columns.NomeExtenso

        Dim Dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, Parameter(Of Integer)("IDTurma", IDTurma))

        For Each Dr As DataRow In Dt.Rows

            ' The second argument of each Dr.Try call is the fallback for that column: 0 for keys,
            ' an empty string for text, and Now for Data and CreatedOn.
            ListaRetorno.Add(New DTOAgendaProfessor(Dr.Try(ProfessorAgenda.Columns.Pk_ProfessorAgenda, 0), Dr.Try(Disciplina.Columns.NomeExtenso, ""), Dr.Try(ProfessorAgenda.Columns.Fk_Disciplina, 0), Dr.Try(ProfessorAgenda.Columns.Fk_Professor, 0),
                                                    Dr.Try(ProfessorAgenda.Columns.Descricao, ""), Dr.Try(ProfessorAgenda.Columns.Fk_Turma, 0), Dr.Try(ProfessorAgenda.Columns.Data, Now),
                                                    Dr.Try(ProfessorAgenda.Columns.HoraInicio, ""), Dr.Try(ProfessorAgenda.Columns.HoraTermo, ""), Dr.Try(ProfessorAgenda.Columns.CreatedOn, Now)))
        Next

        Return ListaRetorno

    End Function

    Public Function VerificaPodeGravarAgendaProfessor(pkProfAgenda As Integer, pkTurma As Integer, dia As Date, horaInicio As String, todoDia As Boolean) As Boolean
        Dim SQL1 As String = BriteRix.DALIDENT.DB.Select(ProfessorAgenda.Columns.Pk_ProfessorAgenda).From(ProfessorAgenda.Schema).BuildSqlStatement() _
                                            & " WHERE " & ProfessorAgenda.Columns.Fk_Turma & " = @pkTurma  AND " & UtilService.SQLDateEqual(ProfessorAgenda.Columns.Data, dia) & " AND " & ProfessorAgenda.Columns.Pk_ProfessorAgenda & " <> @pkProfAgenda "

        Dim listSQLParams As New List(Of Data.SqlClient.SqlParameter)

        ' A whole-day entry skips the hour filter, so any other entry of the class on that day
        ' blocks it.
        If Not todoDia Then
            SQL1 = SQL1 & " AND " & ProfessorAgenda.Columns.HoraInicio & " = @horaInicio "
            listSQLParams.Add(Parameter(Of String)("horaInicio", horaInicio))
        End If

        ' pkTurma is passed separately as the first parameter, and the remaining ones go in the
        ' array; binding is by name, so their order in the list does not matter.
        listSQLParams.Insert(0, Parameter(Of Integer)("pkProfAgenda", pkProfAgenda))

        ' The Using block disposes the result table once its row count has been read.
        Using DtResult As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL1, Parameter(Of Integer)("pkTurma", pkTurma), listSQLParams.ToArray())
            Return DtResult.Rows.Count = 0
        End Using
    End Function

    ''' <summary>
    ''' Lists the distinct agenda dates of a class within one month and year, for use as a day list.
    ''' The month and year are matched with SQL MONTH and YEAR on the Data column.
    ''' </summary>
    Public Function DalistaDiasMesAgendaProfessor(Ano As Integer, Mes As Integer, IDTurma As Integer) As DataTable

        Dim TabReturn As New DataTable
        ' ID and Dia receive the same formatted date string, so the value and the text of each
        ' entry match.
        TabReturn.Columns.Add("ID", GetType(String))
        TabReturn.Columns.Add("Dia", GetType(String))
        Dim SQl As String

        SQl = BriteRix.DALIDENT.DB.Select(ProfessorAgenda.Columns.Data).From(ProfessorAgenda.Schema).BuildSqlStatement

        SQl += "WHERE (" & ProfessorAgenda.Columns.Fk_Turma & " = @IDTurma) AND " &
            "(MONTH(" & ProfessorAgenda.Columns.Data & ") = @Mes) AND " &
            "(YEAR(" & ProfessorAgenda.Columns.Data & ") = @Ano) "

        ' Grouping on Data yields one row for each distinct stored Data value, and ORDER BY
        ' returns them in ascending order.
        SQl += "GROUP BY " & ProfessorAgenda.Columns.Data & " "

        SQl += "ORDER BY " & ProfessorAgenda.Columns.Data & " "

        Dim DtResult As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQl,
                                          Parameter(Of Integer)("IDTurma", IDTurma),
                                          New Data.SqlClient.SqlParameter() {Parameter(Of Integer)("Mes", Mes),
                                                                             Parameter(Of Integer)("Ano", Ano)})

        For Each DrGrupo As DataRow In DtResult.Rows

            TabReturn.Rows.Add(CType(DrGrupo("Data"), Date).To_ddmmyyyy_ZeroPadded, CType(DrGrupo("Data"), Date).To_ddmmyyyy_ZeroPadded)

        Next

        ' AcceptChanges marks the rows just added as unchanged before the table is handed back.
        TabReturn.AcceptChanges()

        Return TabReturn

    End Function

    ''' <summary>
    ''' Inserts or updates an agenda entry, depending on the key the DTO carries. CreatedOn is not
    ''' copied from the DTO; UtilizadorLOG is the user name passed to Save.
    ''' </summary>
    Public Sub GravaMarcacaoAgendaProfessor(AgendaProfessor As DTOAgendaProfessor, UtilizadorLOG As String)

        Dim pAgendaProfessor As New ProfessorAgenda(AgendaProfessor.Pk_ProfessorAgenda)
        pAgendaProfessor.Fk_Turma = AgendaProfessor.IDTurma
        pAgendaProfessor.Fk_Professor = AgendaProfessor.IDProfessor
        pAgendaProfessor.Fk_Disciplina = AgendaProfessor.IDDisciplina
        pAgendaProfessor.Data = AgendaProfessor.Dia
        pAgendaProfessor.HoraInicio = AgendaProfessor.HoraInicio
        pAgendaProfessor.HoraTermo = AgendaProfessor.HoraTermo
        pAgendaProfessor.Descricao = AgendaProfessor.Descricao
        pAgendaProfessor.Save(UtilizadorLOG)

    End Sub

    ''' <summary>
    ''' Removes the agenda row with the given key through the ActiveRecord Delete.
    ''' </summary>
    Public Sub ApagaMarcacaoAgendaProfessor(IDProfessorAgenda As Integer)

        ActiveRecord(Of ProfessorAgenda).Delete(IDProfessorAgenda)

    End Sub


#End Region


#Region "SUMARIO PROFESSOR"

    ''' <summary>
    ''' Returns the key of a summary for one teacher, day, oferta turno and tempo lectivo, or 0 when
    ''' none matches.
    ''' </summary>
    Public Function DaIDSumarioProfessor(Dia As Date, IDProfessor As Integer, IDOfertaTurno As Integer, IDTempoLectivo As Integer) As Integer

        Dim StrDia As String = ServicoUtil.DaFormatoDataCorrecto(Dia)

        Dim DtResult As New DataTable
        Dim SQl As String

        SQl = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario).From(ProfessorSumario.Schema).BuildSqlStatement

        ' The day is compared by UtilService.SQLDateEqual on Dia.Date, so the time part of Dia
        ' plays no role.
        SQl = SQl & "Where(" & ProfessorSumario.Columns.Fk_Professor & " = @IDProfessor) And " &
           "(" & UtilService.SQLDateEqual(ProfessorSumario.Columns.DataSumario, Dia.Date) & ") And " &
           "(" & ProfessorSumario.Columns.Fk_OfertaTurno & " = @IDOfertaTurno) And " &
           "(" & ProfessorSumario.Columns.Fk_TempoLectivo & " = @IDTempoLectivo)"


        DtResult = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQl,
                              Parameter(Of Integer)("IDProfessor", IDProfessor),
                              New Data.SqlClient.SqlParameter() {Parameter(Of Integer)("IDOfertaTurno", IDOfertaTurno),
                                                                 Parameter(Of Integer)("IDTempoLectivo", IDTempoLectivo)})

        If DtResult.Rows.Count = 0 Then

            Return 0

        Else

            ' There is no ORDER BY, so when several rows match, which key comes first is not
            ' fixed.
            Return CType(DtResult.Rows(0)(0), Integer)

        End If

    End Function

    ''' <summary>
    ''' Same lookup as the overload above, but it also requires equal HoraInicio and HoraFim
    ''' strings. Several summaries can then share one tempo lectivo on a day and still be told apart
    ''' by their hours.
    ''' </summary>
    Public Function DaIDSumarioProfessor(Dia As Date, IDProfessor As Integer, IDOfertaTurno As Integer, IDTempoLectivo As Integer, HoraInicio As String, HoraFim As String) As Integer

        Dim StrDia As String = ServicoUtil.DaFormatoDataCorrecto(Dia)

        Dim DtResult As New DataTable
        Dim SQl As String

        SQl = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario).From(ProfessorSumario.Schema).BuildSqlStatement

        SQl = SQl & "Where(" & ProfessorSumario.Columns.Fk_Professor & " = @IDProfessor) And " &
           "(" & UtilService.SQLDateEqual(ProfessorSumario.Columns.DataSumario, Dia.Date) & ") And " &
           "(" & ProfessorSumario.Columns.Fk_OfertaTurno & " = @IDOfertaTurno) And " &
           "(" & ProfessorSumario.Columns.Fk_TempoLectivo & " = @IDTempoLectivo) "

        SQl = SQl & "And " &
           "(" & ProfessorSumario.Columns.HoraInicio & " = @HoraInicio) And " &
           "(" & ProfessorSumario.Columns.HoraFim & " = @HoraFim)"

        DtResult = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQl,
                              Parameter(Of Integer)("IDProfessor", IDProfessor),
                              New Data.SqlClient.SqlParameter() {Parameter(Of Integer)("IDOfertaTurno", IDOfertaTurno),
                                                                 Parameter(Of Integer)("IDTempoLectivo", IDTempoLectivo),
                                                                 Parameter(Of String)("HoraInicio", HoraInicio),
                                                                 Parameter(Of String)("HoraFim", HoraFim)})

        If DtResult.Rows.Count = 0 Then

            Return 0

        Else

            Return CType(DtResult.Rows(0)(0), Integer)

        End If

    End Function

    ''' <summary>
    ''' Creates or updates a summary and returns its key. For a new summary that duplicates an
    ''' existing lesson slot, it returns the existing key instead and saves nothing.
    ''' </summary>
    Public Function GavaSumarioProfessor(IDSumario As Integer, FK_Professor As Integer, DataSumario As Date, FK_TempoLectivo As Integer, FK_Turma As Integer,
                                      FK_OfertaTurno As Integer, FK_Disciplina As Integer, FK_DistribuicaoModulo As Integer, NumeroSumario As Integer, DescricaoSumario As String, HoraInicio As String, HoraFim As String, AulasConjuntas As String, TipoDoSumario As Integer, IDUtilizador As Integer,
                                       TipoUtilizador As String, EnderecoIP As String, GravacaoForcada As Boolean, ParteAssincrona As Integer, SumarioNaoNumerado As Boolean) As Integer

        Dim WebSvc As New ProfessorWebServise
        ' The user id, the user type and the IP are joined with "#" and cut to their first 50
        ' characters. Example: id 12 and type "P" give "12#P#" followed by the IP. This string is
        ' the user name for every Save and log call below.
        Dim BrowserAgent As String = Mid(CType(IDUtilizador, String) & "#" & TipoUtilizador & "#" & EnderecoIP, 1, 50)

        ' IDLog links the initial log entry to the RegistaLogSumarioFinal call at the end. The
        ' early return for a duplicate leaves before that call is made.
        Dim IDLog As Integer = WebSvc.RegistaLogSumarioInicial(IDSumario, IDUtilizador, TipoUtilizador, EnderecoIP, BrowserAgent)

        Dim Sumario As New ProfessorSumario(IDSumario)

        ' The duplicate check runs only for records not yet stored, and it queries the
        ' [Shared].BdItem.Principal connection rather than the SubSonicProvider one. A match needs
        ' the same class, discipline, oferta turno, tempo lectivo, day, start hour and end hour.
        If Sumario.IsNew Then

            Dim DtValida As DataTable = SQL.Q([Shared].BdItem.Principal, DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario).From(ProfessorSumario.Schema).BuildSqlStatement _
            & "WHERE (" & ProfessorSumario.Columns.Fk_Turma & " = @FK_Turma ) AND (" & ProfessorSumario.Columns.Fk_Disciplina &
            " = @FK_Disciplina ) AND (" & ProfessorSumario.Columns.Fk_OfertaTurno & " = @FK_OfertaTurno ) AND (" & ProfessorSumario.Columns.Fk_TempoLectivo & " = @FK_TempoLectivo ) AND (" & UtilService.SQLDateEqual(ProfessorSumario.Columns.DataSumario, DataSumario) & ") AND (" & ProfessorSumario.Columns.HoraInicio & " = @HoraInicio)AND (" & ProfessorSumario.Columns.HoraFim & " = @HoraFim) ", Parameter(Of Integer)("FK_Turma", FK_Turma), New Data.SqlClient.SqlParameter() {Parameter(Of Integer)("FK_Disciplina", FK_Disciplina),
                            Parameter(Of Integer)("FK_OfertaTurno", FK_OfertaTurno), Parameter(Of Integer)("FK_TempoLectivo", FK_TempoLectivo), Parameter(Of String)("HoraInicio", HoraInicio), Parameter(Of String)("HoraFim", HoraFim)})

            Using DtValida
                Dim iProfSumario As Integer = DtValida.FirstCell(Of Integer)(0)
                ' When the first key found differs from IDSumario, the attempt is logged and that
                ' key is returned to the caller in place of a new record.
                If IDSumario <> iProfSumario Then
                    Dim P_Log As New LogService

                    P_Log.SaveLog("TENTATIVA DE CRIAÇÃO DE SUMÁRIO DUPLICADO", EnderecoIP, String.Format("Utilizador {0} tentou gravar um sumário do professor {1}, para a aula no dia {2}, tempo lectivo {3}, da disciplina/modulo {4}/{5} para a turma/turno {6}/{7}, quando já existe um sumário com o ID {8}.", IDUtilizador, FK_Professor, DataSumario, FK_TempoLectivo, FK_Disciplina, FK_DistribuicaoModulo, FK_Turma, FK_OfertaTurno, iProfSumario), "", Nothing, BrowserAgent, 0)

                    Return iProfSumario
                End If
            End Using
        End If

        ' A forced save only adds this log entry; it changes no other step of the save.
        If GravacaoForcada = True Then
            Dim P_Log As New LogService

            P_Log.SaveLog("FORÇOU GRAVAÇÃO SUMÁRIO", EnderecoIP, String.Format("Utilizador {0} forçou a gravação do sumário do professor {1}, para a aula no dia {2}, tempo lectivo {3}, da disciplina/modulo {4}/{5} para a turma/turno {6}/{7}", IDUtilizador, FK_Professor, DataSumario, FK_TempoLectivo, FK_Disciplina, FK_DistribuicaoModulo, FK_Turma, FK_OfertaTurno), "", Nothing, BrowserAgent, 0)
        End If


        Sumario.Fk_Professor = FK_Professor
        Sumario.DataSumario = DataSumario
        Sumario.Fk_TempoLectivo = FK_TempoLectivo
        Sumario.Fk_Turma = FK_Turma
        Sumario.Fk_OfertaTurno = FK_OfertaTurno
        Sumario.Fk_Disciplina = FK_Disciplina
        Sumario.Fk_DistribuicaoModulo = FK_DistribuicaoModulo
        ' An unnumbered summary stores number 0 whatever the caller sent. Example: NumeroSumario
        ' 14 with SumarioNaoNumerado True stores 0.
        Sumario.NumeroSumario = If(SumarioNaoNumerado, 0, NumeroSumario)
        Sumario.DescricaoSumario = DescricaoSumario
        ' DataSumario is only a first value for DataGravacao; it is replaced after the save below.
        Sumario.DataGravacao = DataSumario
        Sumario.HoraInicio = HoraInicio
        Sumario.HoraFim = HoraFim
        Sumario.SumarioAulasConjuntas = AulasConjuntas
        Sumario.TipoSumario = TipoDoSumario

        Sumario.AulaComParteAssincrona = ParteAssincrona
        Sumario.SumarioNaoNumerado = SumarioNaoNumerado

        Sumario.Save(BrowserAgent)

        ' Reloading by the new key reads ModifiedOn as the first Save stored it, and that value
        ' becomes DataGravacao. This needs a second save.
        Dim SumarioMod As New ProfessorSumario(Sumario.Pk_ProfessorSumario)

        SumarioMod.DataGravacao = SumarioMod.ModifiedOn
        SumarioMod.Save(BrowserAgent)

        WebSvc.RegistaLogSumarioFinal(IDLog, Sumario.Pk_ProfessorSumario, BrowserAgent)

        Return Sumario.Pk_ProfessorSumario

    End Function

    ''' <summary>
    ''' Returns earlier summaries of a class in a date range, newest first, each with a text block
    ''' for display. It filters by discipline when IDDisciplina is set, or else by teacher.
    ''' </summary>
    Public Function DaSumariosAnteriores(DataInicio As Date, DataFim As Date, IDProfessor As Integer, ListaIDOfertaTurno As List(Of Integer), IDDisciplina As Integer, IDTurma As Integer, SumariosComHoraInicioFim As Boolean, OrdemNaturalModulos As Boolean) As List(Of DTOSumariosAnteriores)

        Dim ListaRetorno As New List(Of DTOSumariosAnteriores)

        ' The IN list opens with a sentinel so it is never empty. Example: discipline 5 and oferta
        ' turnos {3, 8} give "(0, 3, 8)", while discipline 0 with an empty list gives "(-1)". The
        ' ids are written into the SQL text as integers.
        Dim ListaInProtocolo As String = ""
        'TUDO PARA DAR O IN PROTOCOLOS DAS PEDIDAS SUB PEDIDAS
        If IDDisciplina <> 0 Then
            ' With a discipline filter, the leading 0 also matches summaries whose Fk_OfertaTurno
            ' is 0.
            ListaInProtocolo = "(0"
        Else
            ListaInProtocolo = "(-1"
        End If

        For i As Integer = 0 To ListaIDOfertaTurno.Count - 1
            ListaInProtocolo = ListaInProtocolo & ", " & ListaIDOfertaTurno(i)
        Next

        ListaInProtocolo &= ")"

        Dim Dt As New DataTable
        Dim SqlSEL As String

        SqlSEL = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario, ProfessorSumario.Columns.DataSumario, AnoLectivoTempoLectivoTurma.Columns.Tempo,
                                         AnoLectivoTempoLectivoTurma.Columns.HoraInicio, AnoLectivoTempoLectivoTurma.Columns.HoraTermo,
                                         ProfessorSumario.Columns.NumeroSumario, ProfessorSumario.Columns.DescricaoSumario,
                                         ProfessorSumario.Columns.DataGravacao, ModuloCurricular.Columns.Codigo,
                                         ProfessorSumario.Columns.Fk_DistribuicaoModulo, ProfessorSumario.Columns.Fk_Professor,
                                         Tables.ProfessorSumario & "." & ProfessorSumario.Columns.HoraInicio & " AS InicioSumario ",
                                         Tables.ProfessorSumario & "." & ProfessorSumario.Columns.HoraFim & " AS FimSumario ",
                                         Tables.ProfessorSumario & "." & ProfessorSumario.Columns.SumarioAulasConjuntas & " AS AulasConjuntas ").From(ProfessorSumario.Schema).InnerJoin(AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn, ProfessorSumario.Fk_TempoLectivoColumn).LeftOuterJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn).LeftOuterJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).BuildSqlStatement

        Dim ListaParams As New List(Of SqlClient.SqlParameter)


        ' With a discipline set, IDProfessor is not used and summaries of every teacher of that
        ' discipline come back. Both branches keep the date range, oferta turno and class filters,
        ' and each branch adds only its own parameter, next to @IDTurma.
        If IDDisciplina <> 0 Then

            SqlSEL = SqlSEL & "WHERE (" & ProfessorSumario.Columns.Fk_Disciplina & " = @IDDisciplina) AND " &
           "(" & UtilService.SQLIsBetween(ProfessorSumario.Columns.DataSumario, DataInicio.Date, DataFim.Date) & ") AND " &
        "(" & ProfessorSumario.Columns.Fk_OfertaTurno & " IN " & ListaInProtocolo & ") AND " &
        "(" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) "

            ListaParams.Add(Parameter(Of Integer)("IDDisciplina", IDDisciplina))

        Else

            SqlSEL = SqlSEL & "WHERE (" & ProfessorSumario.Columns.Fk_Professor & " = @IDProfessor) AND " &
            "(" & UtilService.SQLIsBetween(ProfessorSumario.Columns.DataSumario, DataInicio.Date, DataFim.Date) & ") AND " &
            "(" & ProfessorSumario.Columns.Fk_OfertaTurno & " IN " & ListaInProtocolo & ") AND " &
            "(" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) "

            ListaParams.Add(Parameter(Of Integer)("IDProfessor", IDProfessor))

        End If


        ' Within a day, rows are ordered by the summary's own start hour, compared as stored, or
        ' by the tempo number of the lesson period.
        If SumariosComHoraInicioFim Then
            SqlSEL = SqlSEL & "ORDER BY " & ProfessorSumario.Columns.DataSumario & " DESC, " &
                Tables.ProfessorSumario & "." & ProfessorSumario.Columns.HoraInicio & " DESC"
        Else
            SqlSEL = SqlSEL & "ORDER BY " & ProfessorSumario.Columns.DataSumario & " DESC, " &
            AnoLectivoTempoLectivoTurma.Columns.Tempo & " DESC"
        End If

        Dt = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SqlSEL, Parameter(Of Integer)("IDTurma", IDTurma), ListaParams.ToArray())

        For Each Dr As DataRow In Dt.Rows

            Dim Sumario As String = ""
            Dim NumeroModulo As String = ""
            Dim Tempo As String = ""
            Dim AulasConjuntas As String = ""

            ' The natural order takes the module code from the ModuloCurricular join, which is
            ' left outer, so it can be null.
            If OrdemNaturalModulos = True Then
                If IsDBNull(Dr("Codigo")) = False Then NumeroModulo = Dr("Codigo")
            Else
                ' This branch loads one DistribuicaoModulo per row. A summary with no module
                ' distribution keeps an empty number.
                If IsDBNull(Dr("Fk_DistribuicaoModulo")) = False Then
                    Dim DistMod As New DistribuicaoModulo(CInt(Dr("Fk_DistribuicaoModulo")))
                    NumeroModulo = DistMod.Ordem
                End If
            End If

            Dim horaINI As String = ""
            Dim horaFIM As String = ""

            ' Null start hour, end hour or joint-lessons values become empty strings, so the text
            ' below never holds DBNull.
            If IsDBNull(Dr("InicioSumario")) = False Then horaINI = Dr("InicioSumario")
            If IsDBNull(Dr("FimSumario")) = False Then horaFIM = Dr("FimSumario")
            If IsDBNull(Dr("AulasConjuntas")) = False Then AulasConjuntas = Dr("AulasConjuntas")

            ' Tempo is the summary date, a line break, then "start - end" from the summary's own
            ' hours, not from the lesson period's hours.
            Tempo = CStr(Dr("DataSumario")) & vbNewLine & horaINI & " - " & horaFIM

            Sumario = Tempo
            ' The block is: date and hours, "Sumário Nº : " with the number, "Módulo : " with the
            ' module, a blank line, then DataGravacao.
            Sumario = Sumario & vbNewLine & "Sumário Nº : " & CStr(Dr("NumeroSumario"))
            Sumario = Sumario & vbNewLine & "Módulo : " & NumeroModulo
            Sumario = Sumario & vbNewLine & vbNewLine & CStr(Dr("DataGravacao"))

            ' The last constructor argument is always an empty string here.
            ListaRetorno.Add(New DTOSumariosAnteriores(CInt(Dr("Pk_ProfessorSumario")), CInt(Dr("FK_Professor")), Sumario, CStr(Dr("DescricaoSumario")), AulasConjuntas, ""))
        Next

        Return ListaRetorno


    End Function

    ''' <summary>
    ''' Wraps DaSumariosAnteriores in a DataTable with four columns, one row per DTO in the same
    ''' order. AulasConjuntas and DescricaoSumario are not carried over.
    ''' </summary>
    Public Function DaSumariosAnterioresDataTable(DataInicio As Date, DataFim As Date, IDProfessor As Integer, ListaIDOfertaTurno As List(Of Integer), IDDIsciplina As Integer, IDTurma As Integer, SumariosComHoraInicioFim As Boolean, OrdemNaturalModulos As Boolean) As DataTable

        Dim Dt As New DataTable

        Dt.Columns.Add("Pk_ProfessorSumario", GetType(Integer))
        Dt.Columns.Add("Datas", GetType(String))
        Dt.Columns.Add("Sumario", GetType(String))
        Dt.Columns.Add("FK_Professor", GetType(Integer))

        Dt.AcceptChanges()

        Dim ListaRetorno As List(Of DTOSumariosAnteriores) = DaSumariosAnteriores(DataInicio, DataFim, IDProfessor, ListaIDOfertaTurno, IDDIsciplina, IDTurma, SumariosComHoraInicioFim, OrdemNaturalModulos)

        For Each DTOSum As DTOSumariosAnteriores In ListaRetorno

            Dt.Rows.Add(DTOSum.Pk_ProfessorSumario, DTOSum.Datas, DTOSum.Sumario, DTOSum.FK_Professor)

        Next

        Return Dt
    End Function

    ''' <summary>
    ''' Rewrites NumeroSumario as 1, 2, 3 and so on, in date and tempo order, for one discipline,
    ''' class, date range and set of oferta turnos. Example: numbered summaries on day A tempo 3,
    ''' day A tempo 1 and day B tempo 2 become 2, 1 and 3. IDProfessor does not take part in the
    ''' query.
    ''' </summary>
    Public Sub GravaNumeracaoSumarios(DataInicio As Date, DataFim As Date, IDProfessor As Integer, ListaIDOfertaTurno As List(Of Integer), IDDisciplina As Integer, IDTurma As Integer)

        Dim ListaRetorno As New List(Of DTOSumariosAnteriores)

        ' Only the -1 sentinel is used here, so rows whose Fk_OfertaTurno is 0 are matched only
        ' when 0 is in the list.
        Dim ListaInProtocolo As String = "(-1"
        'TUDO PARA DAR O IN PROTOCOLOS DAS PEDIDAS SUB PEDIDAS

        For i As Integer = 0 To ListaIDOfertaTurno.Count - 1
            ListaInProtocolo = ListaInProtocolo & ", " & ListaIDOfertaTurno(i)
        Next

        ListaInProtocolo &= ")"

        Dim Dt As New DataTable
        Dim SqlSEL As String

        SqlSEL = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario, ProfessorSumario.Columns.DataSumario, AnoLectivoTempoLectivoTurma.Columns.Tempo,
                                         AnoLectivoTempoLectivoTurma.Columns.HoraInicio, AnoLectivoTempoLectivoTurma.Columns.HoraTermo,
                                         ProfessorSumario.Columns.NumeroSumario, ProfessorSumario.Columns.DescricaoSumario,
                                         ProfessorSumario.Columns.DataGravacao, ModuloCurricular.Columns.Codigo,
                                         ProfessorSumario.Columns.Fk_Professor).From(ProfessorSumario.Schema).InnerJoin(AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn, ProfessorSumario.Fk_TempoLectivoColumn).LeftOuterJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn).LeftOuterJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).BuildSqlStatement


        SqlSEL = SqlSEL & "WHERE (" & ProfessorSumario.Columns.Fk_Disciplina & " = @IDDisciplina) AND " &
           "(" & UtilService.SQLIsBetween(ProfessorSumario.Columns.DataSumario, DataInicio.Date, DataFim.Date) & ") AND " &
        "(" & ProfessorSumario.Columns.Fk_OfertaTurno & " IN " & ListaInProtocolo & ") AND " &
        "(" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) "

        ' ISNULL maps a null flag to 0, so summaries without the flag are numbered; flagged ones
        ' keep the number they already have.
        SqlSEL &= "AND (ISNULL(" & ProfessorSumario.SumarioNaoNumeradoColumn.QualifiedName & ", 0) = 0) "

        ' Ascending order is what gives the earliest lesson number 1; ties on one day are broken
        ' by the tempo number.
        SqlSEL &= "ORDER BY " & ProfessorSumario.Columns.DataSumario & " ASC, " &
            AnoLectivoTempoLectivoTurma.Columns.Tempo & " ASC"

        Dt = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SqlSEL, Parameter(Of Integer)("IDDisciplina", IDDisciplina), New SqlClient.SqlParameter() {Parameter(Of Integer)("IDTurma", IDTurma)})


        ' Counting starts at 1 for the requested range, so summaries dated before DataInicio do
        ' not shift the numbers.
        Dim num As Integer = 0
        For Each Dr As DataRow In Dt.Rows

            num += 1

            ' Each summary is loaded and saved on its own with Save(), which takes no user name,
            ' so a failure partway leaves the earlier rows already renumbered.
            Dim NumOLD As ProfessorSumario = New ProfessorSumario(CInt(Dr("Pk_ProfessorSumario")))
            NumOLD.NumeroSumario = num
            NumOLD.Save()

        Next

    End Sub

#End Region


End Class
End Namespace
