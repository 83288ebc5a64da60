' Reads and writes class summaries and the absences marked against them. Summaries that share the
' same SumarioAulasConjuntas text form a joint-lesson group. For such a group, absence lists are
' gathered per summary and joined, and deleting one summary deletes every summary in the group.
' Absences are stored on two levels: a header row (LinhaMatriculaFaltum) per enrolment line and
' date, and slot rows (TempoTipoFaltum) under it. DaIDLinhaMatriculaFalta finds a summary's header
' so GravaMarcacaoFaltasAlunos can reuse it, and headers left with no slot rows are deleted after
' a save. DaListaSumariosWeb builds display titles for a date range of summaries, newest first.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports SubSonic.Sugar
Imports System.Collections.Generic
Imports System.Data
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core
Imports System.Linq

Namespace DAL
Partial Public Class ProfessorWebServise
#Region "Variáveis Internas"
#End Region

#Region "Sumário Aulas Conjuntas"
    ''' <summary>
    ''' Builds one absence DTO per student in ListaA for a single time slot on Data, with flags
    ''' taken from the absences already stored for that slot. Returns an empty list at once when
    ''' ListaA is Nothing or empty, before any database access.
    ''' </summary>
    Private Function DaListaAlunosParaFaltas_Common(IDTempoLectivo As Integer, Data As Date, HoraInicio As String, HoraTermo As String, ListaA As List(Of DALDTOs.DTOAlunosDaDisciplinaDoProfessor)) As List(Of DALDTOs.DTOFaltasAlunoParaSumario)

        Dim Lista As New List(Of DALDTOs.DTOFaltasAlunoParaSumario)

        If ListaA Is Nothing OrElse Not ListaA.Any() Then Return Lista

        ' The slot's Tempo number is read from this record and compared in the WHERE clause, while
        ' the start and end hours are matched as parameters.
        Dim TTurma As New AnoLectivoTempoLectivoTurma(IDTempoLectivo)
        Dim srvMatricula As New EstatutoAlunoService

        Dim strSQL = DB.Select(LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta, TempoTipoFaltum.Columns.Fk_TipoFalta, LinhaMatriculaFaltum.Columns.Fk_LinhaMatricula, TempoTipoFaltum.Columns.Pk_TempoTipoFalta) _
                        .From(LinhaMatriculaFaltum.Schema) _
                        .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn) _
                        .BuildSqlStatement

        ' The four conditions are joined with ") AND (" and wrapped, giving "WHERE (a) AND (b) AND
        ' (c) AND (d)". Tempo is concatenated as a number rather than passed as a parameter.
        strSQL &= "WHERE (" & String.Join(") AND (", {
             UtilService.SQLDateEqual(LinhaMatriculaFaltum.Columns.DataFalta, Data.Date),
             TempoTipoFaltum.Columns.Tempo & " = " & TTurma.Tempo,
             TempoTipoFaltum.Columns.HoraInicio & " = @HoraInicio ",
             TempoTipoFaltum.Columns.HoraTermo & " = @HoraTermo "
            }) & ")"

        ' One query fetches every absence in the slot for all students, and the loop below filters
        ' this table per student in memory.
        Dim dtFaltas As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSQL, SQL.Parameter("HoraInicio", HoraInicio), SQL.Parameter("HoraTermo", HoraTermo))
        ' Recovered state is looked up once for all distinct slot-record ids, so the inner loop
        ' only does list membership tests.
        Dim ListaIDTipoFaltas = dtFaltas.Distinct(TempoTipoFaltum.Columns.Pk_TempoTipoFalta)
        Dim ListaFaltasRecuperadas = srvMatricula.GetFaltasJaRecuperadas(ListaIDTipoFaltas)
        For Each AD In ListaA

            Dim IDLinhaFalta As Integer = 0
            Dim Falta_Injustificada As Integer = 0
            Dim Falta_Justificada As Integer = 0
            Dim Falta_Material As Integer = 0
            Dim Falta_Disciplinar As Integer = 0
            Dim Falta_Pontualidade As Integer = 0

            Dim FaltaRecuperada = False

            ' Students with no matching rows keep every flag at 0, IDLinhaFalta at 0 and
            ' FaltaRecuperada at False. When several rows match, each type seen sets its flag to
            ' 1, FaltaRecuperada becomes True if any row's slot record is recovered, and
            ' IDLinhaFalta ends as the last row's header id.
            For Each rowFalta In dtFaltas.Select(LinhaMatriculaFaltum.Columns.Fk_LinhaMatricula & " = " & AD.IDLinhaMatricula)

                IDLinhaFalta = rowFalta.Try(LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta, 0)

                Dim IDTipoFalta = rowFalta.Try(TempoTipoFaltum.Columns.Pk_TempoTipoFalta, 0)
                If ListaFaltasRecuperadas.Contains(IDTipoFalta) Then
                    FaltaRecuperada = True
                End If

                ' Type ids outside the five handled cases set no flag.
                Select Case CInt(rowFalta("Fk_TipoFalta"))

                    Case TipoFaltaEnum.Injustificada
                        Falta_Injustificada = 1
                    Case TipoFaltaEnum.Justificada
                        Falta_Justificada = 1
                    Case TipoFaltaEnum.Material
                        Falta_Material = 1
                    Case TipoFaltaEnum.Disciplinar
                        Falta_Disciplinar = 1
                    Case TipoFaltaEnum.Pontualidade
                        Falta_Pontualidade = 1
                End Select

            Next

            Lista.Add(New DALDTOs.DTOFaltasAlunoParaSumario(IDLinhaFalta, AD.IDLinhaMatricula, AD.FK_Aluno, AD.NomeAluno, AD.Processo, AD.NumOrdem, Falta_Injustificada, Falta_Justificada, Falta_Material, Falta_Disciplinar, Falta_Pontualidade, FaltaRecuperada))
        Next

        Return Lista
    End Function

    ''' <summary>
    ''' Gathers absence lists for every summary that shares this summary's SumarioAulasConjuntas
    ''' value, the given summary included, by calling DaListaAlunosParaFaltasSumario for each and
    ''' joining the results. A blank or Nothing value (VB Trim turns Nothing into "") yields an
    ''' empty list.
    ''' </summary>
    Public Function DaListaAlunosParaFaltasSumarioAulasConjuntas(IDSumario As Integer) As List(Of DALDTOs.DTOFaltasAlunoParaSumario)

        Dim Lista As New List(Of DALDTOs.DTOFaltasAlunoParaSumario)

        Dim S As New ProfessorSumario(IDSumario)

        If Trim(S.SumarioAulasConjuntas) = "" Then Return Lista

        ' Grouping by the primary key yields each matching summary id once, exposed as IDSumario.
        ' The lookup below as "IdSumario" works because DataRow column-name lookup ignores case.
        Dim SQ As DataSet = DB.Select(New Aggregate(ProfessorSumario.Pk_ProfessorSumarioColumn, "IDSumario", AggregateFunction.GroupBy)) _
        .From(ProfessorSumario.Schema) _
        .Where(ProfessorSumario.Columns.SumarioAulasConjuntas).IsEqualTo(S.SumarioAulasConjuntas) _
        .ExecuteDataSet

        For Each LinhaS As DataRow In SQ.Tables(0).Rows

            Dim ListaSumario = DaListaAlunosParaFaltasSumario(CInt(LinhaS("IdSumario")))
            Lista.AddRange(ListaSumario)

        Next

        Return Lista

    End Function

    ''' <summary>
    ''' Reads the date, time slot and start and end hours from the stored summary, and passes them
    ''' on with IDSumario as FKSumario.
    ''' </summary>
    Public Sub GravaMarcacaoFaltasAlunos(Lista As List(Of DALDTOs.DTOFaltasAlunoParaSumario), IDSumario As Integer, NomeUtilizador As String, TipoPrograma As String, UtilizadorLOG As String, EnderecoIP As String)

        Dim S As New ProfessorSumario(IDSumario)
        GravaMarcacaoFaltasAlunos(Lista, S.DataSumario, S.Fk_TempoLectivo, S.HoraInicio, S.HoraFim, NomeUtilizador, TipoPrograma, UtilizadorLOG, IDSumario, EnderecoIP)

    End Sub

    ''' <summary>
    ''' Saves the absence flags of each DTO for one slot. A DTO with at least one flag set gets a
    ''' header (reused, found or newly created), and ActualizaFaltaAluno writes its types. A DTO
    ''' with no flags has its slot records for this Tempo deleted, with each deletion logged.
    ''' Headers touched by deletions are removed afterwards if no slot record remains under them.
    ''' </summary>
    Public Sub GravaMarcacaoFaltasAlunos(Lista As List(Of DALDTOs.DTOFaltasAlunoParaSumario),
                                         DataFalta As Date,
                                         FKTempoLetivo As Integer,
                                         HoraInicio As String,
                                         HoraTermo As String,
                                         NomeUtilizador As String,
                                         TipoPrograma As String,
                                         UtilizadorLOG As String,
                                         FKSumario As Integer,
                                         EnderecoIP As String)


        ' Collects header ids whose slot records were deleted. They are checked after the main
        ' loop, so a header is removed only once every student in Lista has been processed.
        Dim ListaTmp_IDLinhaFaltas As New List(Of Integer)

        Dim srvFaltas As New FaltasService
        Dim TTurma As New AnoLectivoTempoLectivoTurma(FKTempoLetivo)

        For Each LF As DALDTOs.DTOFaltasAlunoParaSumario In Lista

            Dim ListaTipoFaltas As New List(Of Integer)
            Dim IDLinhaFalta As Integer = LF.PK_LinhaMatriculaFalta

            ' The lookup matches only a header for this enrolment line and date that already has a
            ' slot record tied to FKSumario. A header holding records only for other summaries
            ' gives 0, and if flags are set a new header is created below.
            If IDLinhaFalta = 0 Then
                IDLinhaFalta = DaIDLinhaMatriculaFalta(LF.FK_LinhaMatricula, DataFalta.Date, FKSumario)
            End If


            ' Example: a DTO with Falta_Injustificada = 1 and Falta_Material = 1 gives
            ' [Injustificada, Material]. Values other than 1 count as not set.
            If LF.Falta_Injustificada = 1 Then ListaTipoFaltas.Add(TipoFaltaEnum.Injustificada)
            If LF.Falta_Material = 1 Then ListaTipoFaltas.Add(TipoFaltaEnum.Material)
            If LF.Falta_Disciplinar = 1 Then ListaTipoFaltas.Add(TipoFaltaEnum.Disciplinar)
            If LF.Falta_Justificada = 1 Then ListaTipoFaltas.Add(TipoFaltaEnum.Justificada)
            If LF.Falta_Pontualidade = 1 Then ListaTipoFaltas.Add(TipoFaltaEnum.Pontualidade)

            If ListaTipoFaltas.Count = 0 Then

                ' A student with no flags and no header has nothing stored, so nothing is done.
                If IDLinhaFalta <> 0 Then

                    ' The match is on header id and Tempo only, not hours or summary, so every
                    ' slot record of that header with this Tempo is removed.
                    Dim LTP As DataSet = DB.Select(TempoTipoFaltum.Columns.Pk_TempoTipoFalta) _
                    .From(TempoTipoFaltum.Schema) _
                    .Where(TempoTipoFaltum.Columns.Fk_LinhaMatriculaFalta).IsEqualTo(IDLinhaFalta) _
                    .And(TempoTipoFaltum.Columns.Tempo).IsEqualTo(TTurma.Tempo) _
                    .ExecuteDataSet

                    For Each LT As DataRow In LTP.Tables(0).Rows

                        ' Each slot record gets its own log entry, written before the row is
                        ' deleted.
                        srvFaltas.GravaRegistoApagouFaltaAluno(IDLinhaFalta, CInt(LT("Pk_TempoTipoFalta")), NomeUtilizador, TipoPrograma & " - GRAVOU JMarcacaoFaltas", UtilizadorLOG, EnderecoIP)
                        ActiveRecord(Of TempoTipoFaltum).Delete(CInt(LT("Pk_TempoTipoFalta")))

                    Next
                    ListaTmp_IDLinhaFaltas.Add(IDLinhaFalta)
                End If

            Else

                If IDLinhaFalta = 0 Then
                    ' The new header is built from id 0, filled with enrolment line and date, then
                    ' saved so its generated key can be used for the slot records.
                    Dim LF_New As New LinhaMatriculaFaltum(IDLinhaFalta)
                    LF_New.Fk_LinhaMatricula = LF.FK_LinhaMatricula
                    LF_New.DataFalta = DataFalta.Date
                    LF_New.Save(UtilizadorLOG)
                    IDLinhaFalta = LF_New.Pk_LinhaMatriculaFalta
                End If

                ' Receives the full list of set types for this slot, so the DTO's flags are the
                ' student's whole new state.
                srvFaltas.ActualizaFaltaAluno(IDLinhaFalta, TTurma.Tempo, HoraInicio, HoraTermo, ListaTipoFaltas, NomeUtilizador, UtilizadorLOG, FKSumario, EnderecoIP)

            End If

        Next

        ' A header is deleted when no slot record references it, while headers still holding
        ' records for other Tempos stay. An id may appear more than once if Lista repeats a
        ' header.
        For I = 0 To ListaTmp_IDLinhaFaltas.Count - 1

            ' Testa
            Dim LTP As DataSet = DB.Select(TempoTipoFaltum.Columns.Pk_TempoTipoFalta) _
                    .From(TempoTipoFaltum.Schema) _
                    .Where(TempoTipoFaltum.Columns.Fk_LinhaMatriculaFalta).IsEqualTo(ListaTmp_IDLinhaFaltas(I)) _
                    .ExecuteDataSet

            If LTP.Tables(0).Rows.Count = 0 Then

                ActiveRecord(Of LinhaMatriculaFaltum).Delete(ListaTmp_IDLinhaFaltas(I))

            Else

                ' A single row whose first value is DBNull is treated like no rows.
                If LTP.Tables(0).Rows(0)(0) Is DBNull.Value Then

                    ActiveRecord(Of LinhaMatriculaFaltum).Delete(ListaTmp_IDLinhaFaltas(I))

                End If

            End If

        Next
    End Sub

    ''' <summary>
    ''' Returns the id of the absence header for this enrolment line and date that has a slot record
    ''' linked to idSumario. Returns 0 when there is none or the value is DBNull. When several rows
    ''' match, one per slot record, the first row's id is returned.
    ''' </summary>
    Public Function DaIDLinhaMatriculaFalta(IDLinhaMatricula As Integer, Data As Date, idSumario As Integer) As Integer

        Dim strSQL = DB.Select(LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta) _
                        .From(LinhaMatriculaFaltum.Schema) _
                        .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn) _
                        .BuildSqlStatement

        ' The date is compared on its date part only through SQLDateEqual, while the enrolment
        ' line and summary ids are parameters.
        strSQL &= "WHERE (" & LinhaMatriculaFaltum.Columns.Fk_LinhaMatricula & " = @IDLinhaMatricula)" _
        & " AND (" & UtilService.SQLDateEqual(LinhaMatriculaFaltum.Columns.DataFalta, Data.Date) & ")" _
        & " AND " & TempoTipoFaltum.Columns.Fk_ProfessorSumario & " = @idSumario "

        Dim dt As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSQL, SQL.Parameter("IDLinhaMatricula", IDLinhaMatricula), SQL.Parameter("idSumario", idSumario))

        If dt.Rows.Count = 0 Then
            Return 0
        Else

            If dt.Rows(0)(0) Is DBNull.Value Then
                Return 0
            Else
                Return CInt(dt.Rows(0)(0))
            End If

        End If

    End Function

#End Region

#Region "Sumário Web"

    ''' <summary>
    ''' Deletes one summary: logs the deletion, removes its documents and deletes the row. It then
    ''' renumbers the remaining summaries of the same professor, discipline, class and offer turn
    ''' within the given date range.
    ''' </summary>
    Public Sub ApagaSumarioWeb(IDSumario As Integer, DataInicioParaNumeracao As Date, DataFimParaNumeracao As Date, IDUtilizador As Integer, TipoUtilizador As String, EnderecoIP As String)

        ' Joins the user id, type and address with "#" and keeps at most the first 50 characters.
        Dim DadosUtilizador As String = Mid(IDUtilizador & "#" & TipoUtilizador & "#" & EnderecoIP, 1, 50)
        ' Called first, while the summary row still exists.
        GuardaRegistoSumarioApagado(IDSumario, IDUtilizador, TipoUtilizador, EnderecoIP, DadosUtilizador)

        ' Apaga Imagens
        ActiveRecord(Of BriteRix.DALIMAGENS.DocumentosSumariosProfissional).Delete(BriteRix.DALIMAGENS.DocumentosSumariosProfissional.Columns.Fk_Sumario, IDSumario)

        ' Elimina Sumário
        Dim S As New ProfessorSumario(IDSumario)
        ' These keys are read before the delete because the renumbering call still needs them once
        ' the row is gone.
        Dim IDProfessor = S.Fk_Professor
        Dim IDDisciplina = S.Fk_Disciplina
        Dim IDTurma = S.Fk_Turma
        Dim IDOfertaTurno = S.Fk_OfertaTurno
        ActiveRecord(Of ProfessorSumario).Delete(IDSumario)

        ' Renumera sumários
        Dim ListaID_OfertasTurno As New List(Of Integer)
        ListaID_OfertasTurno.Add(IDOfertaTurno)
        ' Renumbering runs only for the deleted summary's offer turn, passed as a one-item list.
        ServicoProfessor.GravaNumeracaoSumarios(DataInicioParaNumeracao, DataFimParaNumeracao, IDProfessor, ListaID_OfertasTurno, IDDisciplina, IDTurma)

    End Sub

    ''' <summary>
    ''' Deletes every summary sharing this summary's SumarioAulasConjuntas value, this one included,
    ''' by running ApagaSumarioWeb on each. Each member therefore gets its own log, document removal
    ''' and renumbering. Nothing is deleted when the value is blank or Nothing.
    ''' </summary>
    Public Sub ApagaSumarioAulasConjuntasWeb(IDSumario As Integer, DataInicioParaNumeracao As Date, DataFimParaNumeracao As Date, IDUtilizador As Integer, TipoUtilizador As String, EnderecoIP As String)

        Dim S As New ProfessorSumario(IDSumario)
        If Trim(S.SumarioAulasConjuntas) = "" Then Return

        Dim SQ As DataSet = DB.Select() _
        .From(ProfessorSumario.Schema) _
        .Where(ProfessorSumario.Columns.SumarioAulasConjuntas).IsEqualTo(S.SumarioAulasConjuntas) _
        .ExecuteDataSet

        For Each LinhaS As DataRow In SQ.Tables(0).Rows
            ApagaSumarioWeb(CInt(LinhaS("PK_ProfessorSumario")), DataInicioParaNumeracao, DataFimParaNumeracao, IDUtilizador, TipoUtilizador, EnderecoIP)

        Next

    End Sub

    ''' <summary>
    ''' Returns the summaries of one discipline and class for the date range and offer turns, newest
    ''' first, each with a multi-line display title. A nonzero IDProfessor also limits the results
    ''' to that professor and numbers them by position instead of by the stored NumeroSumario.
    ''' </summary>
    Public Function DaListaSumariosWeb(DataInicio As Date, DataFim As Date, ListaIDOfertaTurno As List(Of Integer), IDDisciplina As Integer, IDTurma As Integer, IDProfessor As Integer, OrdemNaturalModulos As Boolean) As List(Of DALDTOs.DTOSumariosAnteriores)

        Dim Lista As New List(Of DALDTOs.DTOSumariosAnteriores)

        Dim TextoOfertasTurno As String = ""
        ' The list starts with -1 so it is never empty: no offer turns gives "(-1)", and [3, 7]
        ' gives "(-1, 3, 7)". The integer ids are concatenated into the SQL text.
        TextoOfertasTurno = "(-1"
        For I = 0 To ListaIDOfertaTurno.Count - 1
            TextoOfertasTurno &= ", " & ListaIDOfertaTurno(I)
        Next
        TextoOfertasTurno &= ")"

        Dim DT As New DataTable

        ' The time-slot join is inner, so summaries without a matching slot are dropped. The
        ' module joins are left outer, so summaries without a module stay, with DBNull Codigo and
        ' CargaHorariaTempos.
        Dim StrSQL = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario, ProfessorSumario.Columns.DataSumario,
        AnoLectivoTempoLectivoTurma.Columns.Tempo, AnoLectivoTempoLectivoTurma.Columns.HoraInicio, AnoLectivoTempoLectivoTurma.Columns.HoraTermo,
        ProfessorSumario.Columns.NumeroSumario, ProfessorSumario.Columns.DescricaoSumario, ProfessorSumario.Columns.DataGravacao,
        ModuloCurricular.Columns.Codigo, ProfessorSumario.Columns.Fk_DistribuicaoModulo, ProfessorSumario.Columns.Fk_Professor,
        Tables.ProfessorSumario & "." & ProfessorSumario.Columns.HoraInicio & " AS InicioSumario ",
        Tables.ProfessorSumario & "." & ProfessorSumario.Columns.HoraFim & " AS FimSumario ",
        Tables.ProfessorSumario & "." & ProfessorSumario.Columns.SumarioAulasConjuntas & " AS SumarioAulasConjuntas ",
        DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName, ProfessorSumario.SumarioNaoNumeradoColumn.QualifiedName) _
        .From(ProfessorSumario.Schema) _
        .InnerJoin(AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn, ProfessorSumario.Fk_TempoLectivoColumn) _
        .LeftOuterJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn) _
        .LeftOuterJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
        .BuildSqlStatement

        StrSQL &= "WHERE (" & ProfessorSumario.Columns.Fk_Disciplina & " = @IDDisciplina)" _
        & " AND (" & UtilService.SQLIsBetween(ProfessorSumario.Columns.DataSumario, DataInicio.Date, DataFim.Date) & ")" _
        & " AND (" & ProfessorSumario.Columns.Fk_OfertaTurno & " IN " & TextoOfertasTurno & ")" _
        & " AND (" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) "

        Dim params As New List(Of System.Data.SqlClient.SqlParameter)({
            SQL.Parameter("IDTurma", IDTurma)
        })

        ' An Integer in a Boolean test is True when nonzero, so the filter is added for any
        ' IDProfessor other than 0.
        If IDProfessor Then
            StrSQL &= "AND (" & ProfessorSumario.Columns.Fk_Professor & " = @IDProfessor) "
            params.Add(SQL.Parameter("IDProfessor", IDProfessor))
        End If

        ' Sorts by newest date first, then by highest Tempo within a date. The positional
        ' numbering below depends on this order.
        StrSQL &= "ORDER BY " & ProfessorSumario.Columns.DataSumario & " DESC, " & AnoLectivoTempoLectivoTurma.Columns.Tempo & " DESC"

        DT = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, StrSQL, SQL.Parameter("IDDisciplina", IDDisciplina), params.ToArray)

        Dim NumSumariosProfessor As Integer = DT.Rows.Count
        Dim NumSumarioProfessorIndex As Integer = 0

        ' Maps a summary id to the number shown in its "(Sum.: n / carga)" text. Summaries absent
        ' from the map get no such text.
        Dim DicSumariosComNumeracaoModulos As Dictionary(Of Integer, Integer) = GetSumariosComNumeracaoModulos(IDDisciplina, IDTurma, ListaIDOfertaTurno)

        For Each R As DataRow In DT.Rows

            Dim Titulo As String = ""
            Dim TextoCodigoModulo As String = ""
            Dim TextoConjuntas As String = ""
            Dim TextoTempos As String = ""

            ' With natural order the curricular module code is shown. Otherwise the distribution's
            ' Ordem is shown, loaded as a separate record for each row.
            If OrdemNaturalModulos Then
                If R("Codigo") IsNot DBNull.Value Then
                    TextoCodigoModulo = R("Codigo")
                End If
            Else
                If R("Fk_DistribuicaoModulo") IsNot DBNull.Value Then
                    Dim DM As New DistribuicaoModulo(CInt(R("Fk_DistribuicaoModulo")))
                    TextoCodigoModulo = DM.Ordem
                End If
            End If

            Dim InicioSumario As String = ""
            Dim FimSumario As String = ""
            Dim DataSumario As String = ""
            Dim DataGravacao As String = ""
            Dim DescricaoSumario As String = ""
            Dim SumarioNumerado As String = ""

            Dim SumarioNaoNumerado As Boolean = R.Try(Of Boolean)("SumarioNaoNumerado", False)

            If R("InicioSumario") IsNot DBNull.Value Then
                InicioSumario = R("InicioSumario")
            End If
            If R("FimSumario") IsNot DBNull.Value Then
                FimSumario = R("FimSumario")
            End If
            If R("SumarioAulasConjuntas") IsNot DBNull.Value Then
                TextoConjuntas = R("SumarioAulasConjuntas")
            End If
            If R("DataSumario") IsNot DBNull.Value Then
                DataSumario = R("DataSumario")
            End If
            If R("DataGravacao") IsNot DBNull.Value Then
                DataGravacao = R("DataGravacao")
            End If
            If R("DescricaoSumario") IsNot DBNull.Value Then
                DescricaoSumario = R("DescricaoSumario")
            End If
            Dim CargaHoraria As Integer = R.Try(Of Integer)("CargaHorariaTempos", 0)
            Dim IDSumario As Integer = R.Try(Of Integer)("Pk_ProfessorSumario", 0)
            Dim IDDistribuicaoModulo As Integer = R.Try(Of Integer)("FK_DistribuicaoModulo", 0)

            ' Example: a map value of 4 and a CargaHorariaTempos of 25 give "(Sum.: 4 / 25)".
            ' Summaries flagged as not numbered never get this text, and a missing module makes
            ' CargaHoraria 0.
            If DicSumariosComNumeracaoModulos.ContainsKey(IDSumario) AndAlso SumarioNaoNumerado = False Then
                TextoTempos = "(Sum.: " & DicSumariosComNumeracaoModulos(IDSumario) & " / " & CargaHoraria & ")"
            End If

            ' With 3 rows the first (newest) gets 3, then 2, then 1, so the oldest summary in the
            ' range is number 1.
            If IDProfessor <> 0 Then
                SumarioNumerado = NumSumariosProfessor - NumSumarioProfessorIndex
                NumSumarioProfessorIndex += 1
            Else
                SumarioNumerado = R.Try(Of Integer)("NumeroSumario", 0)
            End If

            Titulo = DataSumario & vbNewLine & InicioSumario & " - " & FimSumario

            ' Unnumbered summaries get two blank lines in place of number and module, so the title
            ' keeps the same number of lines.
            If SumarioNaoNumerado Then
                Titulo &= vbNewLine & " "
                Titulo &= vbNewLine & " "
            Else
                Titulo &= vbNewLine & "Sumário Nº : " & SumarioNumerado
                Titulo &= vbNewLine & "Módulo : " & TextoCodigoModulo
            End If

            ' The tempo line is added only when the offer-turn ids add up to more than zero, so an
            ' empty list leaves it out.
            If ListaIDOfertaTurno.Sum > 0 Then Titulo &= vbNewLine & TextoTempos
            Titulo &= vbNewLine & vbNewLine & DataGravacao

            ' TextoTempos is also passed on its own, so the DTO carries it apart from the title.
            Lista.Add(New DALDTOs.DTOSumariosAnteriores(IDSumario, R.Try(Of Integer)("FK_Professor", 0), Titulo, DescricaoSumario, TextoConjuntas, TextoTempos))

        Next

        Return Lista

    End Function


#End Region


End Class
End Namespace
