' Exports weekly class timetables from the school database to the SIGE web service and returns a
' text of every error met on the way. The public overloads run the private ExportarHorarios_V2,
' which first exports the classes' teachers and then loads each class's students, timetable rows
' and SIGE users. For each class it builds the dictionary in _DictGravar through
' FillHorariosParaGravarSIGE, one entry per distinct subject, times, weekday, room and teacher,
' each holding the students who share that slot. It then deletes the SIGE schedules of those
' students in one call and sends each entry once. The three instance fields are shared state:
' rooms and subjects are cached for a whole run, _DictGravar is rebuilt per class, and calls on
' one instance must not overlap.
Imports InovarDal.DALIDENT
Imports InovarDal.DALIDENT.SubSonicExtensionsF
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Collections
Imports GalmelioMais.Core.Shared
Imports BriteRix.DALDTOs
Imports BriteRix.DALIDENT
Imports BriteRix.DAL.ExpProfessoresSIGEService
Imports BriteRix.DAL.TurmaService
Imports BriteRix.Sige3ws36
Imports GalmelioMais.Core.Extensions.Dates
Imports GalmelioMais.Core.Extensions.Data
Imports SubSonic
Imports System.Threading

Namespace DAL
    Public Class ExportacaoHorariosSige
        ''' <summary>
        ''' Room cache keyed by room id, filled lazily by FillHorariosParaGravarSIGE and cleared at
        ''' the start of each export run, so each room is read from the database once per run.
        ''' </summary>
        Private _DictSalas As New Dictionary(Of Integer, WSSala)
        ''' <summary>
        ''' Subject cache keyed by subject id, built the same way as the room cache; entries carry
        ''' the "Inovar_PROF_" external id, the full name and an abbreviation.
        ''' </summary>
        Private _DictDisciplinas As New Dictionary(Of Integer, WSDisciplina)
        ''' <summary>
        ''' Slots to send for the current class, keyed by
        ''' "subjectExtId##start##end##day##roomExtId##teacherNIF". The tuple holds subject, start,
        ''' end, weekday, room, teacher NIF and the ids of the students who share the slot.
        ''' </summary>
        Private _DictGravar As New Dictionary(Of String, Tuple(Of WSDisciplina, Date, Date, DiasSemana, WSSala, String, List(Of String)))

        ''' <summary>
        ''' Reads every subject registered in SIGE. If the first call throws, it is made once more;
        ''' an exception on that second call reaches the caller.
        ''' </summary>
        Private Function GetDisciplinasSige(ByVal ws As SIGE3WebServiceSoapClient) As List(Of WSDisciplina)
            Dim DiscSigeW As List(Of WSDisciplina)

            ' Only the first failure is caught here, so at most two requests are made.
            Try
                DiscSigeW = ws.GetAllDisciplina.ToList
            Catch ex2 As Exception
                DiscSigeW = ws.GetAllDisciplina.ToList
            End Try

            Return DiscSigeW
        End Function

        ''' <summary>
        ''' Looks up the SIGE user whose external id is the student id as text, e.g. 900 becomes
        ''' "900". It tries twice, as GetDisciplinasSige does; the result may be Nothing, and
        ''' callers treat that as a student missing from SIGE.
        ''' </summary>
        Private Function GetUser(ByVal idAluno As Integer, ByVal ws As SIGE3WebServiceSoapClient) As WSUtilizador
            Dim user As WSUtilizador
            Try
                user = ws.GetUtilizadorByExternalID(CStr(idAluno))
            Catch ex2 As Exception
                user = ws.GetUtilizadorByExternalID(CStr(idAluno))
            End Try

            Return user
        End Function


        ''' <summary>
        ''' Maps subject id to full subject name for every subject offered to the class.
        ''' </summary>
        Private Function GetListaDisciplinas(ByVal IDTurma As Integer) As Dictionary(Of Integer, String)
            Dim LDics As New Dictionary(Of Integer, String)

            ' Walks curricular offer → curricular distribution → curricular matrix → subject,
            ' limited to offers of the given class.
            Dim DSDisc As DataSet = DB.Select(String.Concat("DISTINCT ", Disciplina.Columns.Pk_Disciplina), Disciplina.Columns.NomeExtenso).From(OfertaCurricular.Schema).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn).Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma).ExecuteDataSet

            For Each DRD As DataRow In DSDisc.Tables(0).Rows
                Dim NomeExtenso As String = DataRows.Try(DRD, "NomeExtenso", "")
                Dim PK As Integer = DataRows.Try(DRD, "PK_Disciplina", 0)
                ' Subjects with a blank name are left out, so a lookup on their id later finds
                ' nothing.
                If Trim(NomeExtenso) <> "" Then
                    ' The first name read for an id is kept; later duplicates are ignored instead
                    ' of throwing.
                    If Not LDics.ContainsKey(PK) Then LDics.Add(PK, NomeExtenso)
                End If
            Next

            Return LDics
        End Function

        ''' <summary>
        ''' Maps each student of the class to the ids of the shift offers they are enrolled in, so
        ''' FillHorariosParaGravarSIGE can drop lessons of shifts a student does not attend.
        ''' </summary>
        Private Function GetListaPKOfertTurnosAlunos(ByVal IDTurma As Integer) As Dictionary(Of Integer, List(Of Integer))
            Dim LDics As New Dictionary(Of Integer, List(Of Integer))

            ' Joins offer → shift offer → enrolment line → enrolment, keeping only enrolment lines
            ' whose situation equals 1.
            Dim DSOfertasTurno As DataSet = DB.Select("DISTINCT " & OfertaTurno.Columns.Pk_OfertaTurno, Matricula.Columns.Fk_Aluno).From(OfertaCurricular.Schema).InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn).InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma).And(LinhaMatricula.Columns.Fk_SituacaoMatricula).IsEqualTo(1).ExecuteDataSet()
            ' Distinct student ids of the result set; each student then gets their own filtered
            ' shift list.
            Dim LAlunosDist As List(Of Integer) = DataTables.Distinct(DSOfertasTurno.Tables(0), "Fk_Aluno").ToList
            For IndLA As Integer = 0 To LAlunosDist.Count - 1
                ' The list starts with a single 0 item, so a lesson detail with shift id 0 always
                ' passes the membership test in FillHorariosParaGravarSIGE.
                Dim LOFT As List(Of Integer) = New Integer(0) {}.ToList

                ' DataTable.Select builds a filter such as "FK_Aluno = 900" and the distinct shift
                ' ids of those rows are appended after the leading 0.
                LOFT.AddRange(DataTables.Distinct(DSOfertasTurno.Tables(0).Select("FK_Aluno = " & LAlunosDist(IndLA) & ""), "Pk_OfertaTurno").ToList)
                ' Student ids come from a distinct list, so the key check only guards against a
                ' repeated id.
                If Not LDics.ContainsKey(LAlunosDist(IndLA)) Then LDics.Add(LAlunosDist(IndLA), LOFT)
            Next

            Return LDics
        End Function

        ''' <summary>
        ''' Maps each curricular offer id of the class to its subject id; FillHorariosParaGravarSIGE
        ''' uses it to resolve the subject of a lesson and skips lessons whose offer is not present.
        ''' </summary>
        Private Function GetListaPKDisciplinas(ByVal IDTurma As Integer) As Dictionary(Of Integer, Integer)
            Dim LDics As New Dictionary(Of Integer, Integer)

            ' Same join as GetListaDisciplinas but stops at the matrix, so offers whose subject
            ' has no name are still included.
            Dim DSDisc As DataSet = DB.Select("DISTINCT " & OfertaCurricular.Columns.Pk_OfertaCurricular, MatrizCurricular.Columns.Fk_Disciplina).From(OfertaCurricular.Schema).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma).ExecuteDataSet
            For Each DRD As DataRow In DSDisc.Tables(0).Rows
                Dim PK As Integer = DataRows.Try(DRD, "Pk_OfertaCurricular", 0)
                Dim FKDisc As Integer = DataRows.Try(DRD, "Fk_Disciplina", 0)

                ' Missing columns read as 0 through DataRows.Try, so a bad row may produce a key
                ' of 0.
                If Not LDics.ContainsKey(PK) Then LDics.Add(PK, FKDisc)
            Next

            Return LDics
        End Function

        ''' <summary>
        ''' Builds the period-times table for the year and classes: key "classId##period", value
        ''' "start#end". For class 12, period 3, from 08:20 to 09:10 the entry is "12##3" →
        ''' "08:20#09:10".
        ''' </summary>
        Private Function GetListaTempos(ByVal AnoLetivo As Integer, ByVal LFKTurma As List(Of Integer)) As Dictionary(Of String, String)
            Dim LDics As New Dictionary(Of String, String)

            ' Limits the query to the year whose Ano equals AnoLetivo and to periods attached to
            ' one of the given classes.
            Dim DSTempos As DataSet = DB.Select("DISTINCT " & AnoLectivoTempoLectivoTurma.Columns.Tempo, AnoLectivoTempoLectivoTurma.Columns.HoraInicio, AnoLectivoTempoLectivoTurma.Columns.HoraTermo, AnoLectivoTempoLectivoTurma.Fk_TurmaSeAplicavelColumn.QualifiedName).From(AnoLectivo.Schema).InnerJoin(AnoLectivoTempoLectivoTurma.Fk_AnoLectivoColumn, AnoLectivo.Pk_AnoLectivoColumn).Where(AnoLectivo.Columns.Ano).IsEqualTo(AnoLetivo).And(AnoLectivoTempoLectivoTurma.Columns.Fk_TurmaSeAplicavel).In(LFKTurma).ExecuteDataSet
            For Each DRT As DataRow In DSTempos.Tables(0).Rows
                Dim FKTurma As Integer = DataRows.Try(DRT, "Fk_TurmaSeAplicavel", 0)
                Dim Tempo As Integer = DataRows.Try(DRT, "Tempo", 0)
                Dim Inicio As String = DataRows.Try(DRT, "HoraInicio", "")
                Dim Termo As String = DataRows.Try(DRT, "HoraTermo", "")

                ' Periods with no start time are not added; ExportarHorarios_V2 later tries to
                ' fill those keys from the timetable details.
                If Inicio = "" Then

                Else
                    ' The first row read for a class and period wins; any later row with different
                    ' times is ignored.
                    Dim Key As String = FKTurma & "##" & Tempo
                    If Not LDics.ContainsKey(Key) Then LDics.Add(Key, Inicio & "#" & Termo)
                End If
            Next

            Return LDics
        End Function

        ''' <summary>
        ''' Finds the SIGE subject whose name equals NomeDisc in the loaded list, or creates it, and
        ''' stores the result on the schedule. It returns "" on success or the service message when
        ''' the save fails, in which case the schedule's subject is left unchanged.
        ''' </summary>
        Private Function GetDisciplinaSige(ByVal sigeH As WSHorario, ByVal lDisciplinasSige As List(Of WSDisciplina), ByVal PKDisciplina As Integer, ByVal NomeDisc As String, ByVal Sigla As String, ByVal ws As SIGE3WebServiceSoapClient) As String
            Dim erro As String = ""
            Dim sd As WSDisciplina
            Dim sdResult As WSDisciplina
            'Verificar se já existe uma disciplina igual no SIGE
            sdResult = lDisciplinasSige.Find(Function(x) x.Nome = NomeDisc)
            'Se não existe, vamos criar uma disciplina nova
            If sdResult Is Nothing Then
                ' A new subject gets the external id "Inovar_" plus the local subject id, e.g.
                ' "Inovar_45".
                sd = New WSDisciplina
                sd.ExternalID = "Inovar_" & PKDisciplina
                sd.Nome = NomeDisc
                ' With no abbreviation the first word of the name is used, so "Educação Física"
                ' gets "Educação".
                If Sigla = "" Then
                    Dim Siglas() As String = Split(NomeDisc, " ")
                    sd.Sigla = Siglas(0)
                Else
                    sd.Sigla = Sigla
                End If
                ' The second argument is passed as True to SalvarDisciplina; on success the
                ' returned value becomes the subject's SIGE id.
                Dim resultDisciplina As ResultOfInt64 = ws.SalvarDisciplina(sd, True)
                If Not resultDisciplina.Ok Then
                    erro = resultDisciplina.Message
                Else
                    sd.ID = resultDisciplina.Value
                    sigeH.Disciplina = sd
                    ' Adding the new subject to the shared list lets later calls with the same
                    ' name find it instead of creating it again.
                    lDisciplinasSige.Add(sd)
                End If
            Else
                sigeH.Disciplina = sdResult
            End If
            Return erro
        End Function

        ''' <summary>
        ''' Fills and sends one schedule for one student and lesson detail. It resolves the subject,
        ''' sets the times from the given date and hour parts, builds the external id and room,
        ''' checks that the lesson's shifts have teachers, then saves either by external id or once
        ''' per teacher. It returns "" on success or an error text.
        ''' </summary>
        Private Function SaveHorarioSige(ByVal sigeH As WSHorario, ByVal FKALuno As Integer, ByVal IDTurma As Integer, ByVal NomeTurma As String, ByVal H As DTOHorarioSemanal, ByVal K As DTOHorarioDatasDetalhes, ByVal Utilizador As WSUtilizador, ByVal idDay As Integer, ByVal Horas() As String, ByVal Inicio() As String, ByVal Termo() As String, ByVal DPKDiscip As Dictionary(Of Integer, Integer), ByVal DNomeDiscip As Dictionary(Of Integer, String), ByVal lDisciplinasSige As List(Of WSDisciplina), ByVal data As Date, ByVal escolaNIF As String, ByVal ws As SIGE3WebServiceSoapClient) As String
            Dim erro As String = ""
            Dim FKDiscip As Integer = 0
            Dim NomeDiscip As String = ""

            ' A lesson whose offer is not in the offer-to-subject map keeps subject id 0, and the
            ' method returns "" without sending anything.
            If DPKDiscip.ContainsKey(K.FK_OfertaCurricular) Then FKDiscip = DPKDiscip(K.FK_OfertaCurricular)
            If FKDiscip = 0 Then

            Else
                If DNomeDiscip.ContainsKey(FKDiscip) Then NomeDiscip = DNomeDiscip(FKDiscip)
                ' Any error from resolving or creating the subject stops the method before
                ' anything is sent.
                erro = GetDisciplinaSige(sigeH, lDisciplinasSige, FKDiscip, NomeDiscip, K.SiglaDisciplina, ws)
                If erro <> "" Then
                    Return erro
                Else
                    ' The hour and minute strings are converted to integers when the date is
                    ' built, so "17:15" split on ":" gives 17 and 15; a value that does not
                    ' convert throws here.
                    sigeH.HoraFim = New Date(data.Year, data.Month, data.Day, Termo(0), Termo(1), 0)
                    sigeH.HoraInicio = New Date(data.Year, data.Month, data.Day, Inicio(0), Inicio(1), 0)
                    ' External id is day_start_subject_class_student; day 2, start "08:20",
                    ' subject 45, class 12 and student 900 give "2_08:20_45_12_900".
                    sigeH.ExternalID = idDay & "_" & Horas(0) & "_" & FKDiscip & "_" & IDTurma & "_" & FKALuno
                    sigeH.Utilizador = Utilizador
                    ' The room is read by its local id and sent with "I9_PROF_" plus that id as
                    ' its external id and its abbreviation as both name and room.
                    Dim salaInovar As New Sala(K.FK_Sala)
                    Dim salaSige As New WSSala With {
                        .ExternalID = "I9_PROF_" & salaInovar.Pk_Sala,
                        .Nome = salaInovar.Abreviatura,
                        .Sala = salaInovar.Abreviatura
                    }
                    ' A detail with no shift (0) uses every shift of the curricular offer, as
                    ' returned by CursoService; otherwise only its own shift is used.
                    Dim LOfertasTurno As New List(Of Integer)
                    If K.Fk_OfertaTurno = 0 Then
                        Dim ServCurso As New CursoService
                        LOfertasTurno = ServCurso.GetFKsOfertasTurno(K.FK_OfertaCurricular)
                    Else
                        LOfertasTurno.Add(K.Fk_OfertaTurno)
                    End If
                    Dim ProfTurno = New ProfessorTurnoCollection().Where(ProfessorTurno.Columns.Fk_OfertaTurno, Comparison.In, LOfertasTurno).Load
                    Dim LFKProfessor As List(Of Integer) = Lists.Distinct(ProfTurno, ProfessorTurno.Columns.Fk_Professor).ToList
                    ' With no teacher linked to those shifts the method returns an error naming
                    ' the subject and date, and nothing is sent.
                    If LFKProfessor.Count = 0 Then
                        erro = "Não existem professores na disciplina de '" & NomeDiscip & "' do Dia " & data.ToShortDateString & "."
                        Return erro
                    Else
                        Dim profs As ProfessorCollection = New ProfessorCollection().Where(Professor.Columns.Pk_Professor, Comparison.In, IIf(LFKProfessor.Count = 0, New Integer() {0}.ToList, LFKProfessor)).Load
                        Try
                            ' For the two listed school identifiers the schedule is sent once per
                            ' teacher with the room and teacher NIF; for every other school it is
                            ' sent once by external id.
                            If Not escolaNIF.IsIn("600018105", "600079660") Then 'Fim Fase II EA
                                Dim resultHorario = ws.SalvarHorarioExternalID(sigeH)
                                If Not resultHorario.Ok Then
                                    erro = "Turma » " & NomeTurma & vbNewLine & vbNewLine &
                                           "O Webservice do SIGE rejeitou o pedido com o seguinte erro: " &
                                           resultHorario.Message & vbNewLine
                                    Return erro
                                End If
                            Else
                                ' The first rejected teacher stops the loop, so teachers after it
                                ' are not sent.
                                For Each p1 In profs
                                    Dim resultHorarioSalaProfessor = ws.SalvarHorarioSalaProfessor(sigeH, salaSige, p1.NumeroContribuinte)
                                    If Not resultHorarioSalaProfessor.Ok Then
                                        erro = "Turma » " & NomeTurma & vbNewLine &
                                                "Docente » " & p1.Nome & vbNewLine & vbNewLine &
                                                "O Webservice do SIGE rejeitou o pedido com o seguinte erro: " &
                                                resultHorarioSalaProfessor.Message & vbNewLine
                                        Return erro
                                    End If
                                Next
                            End If
                        Catch ex As Exception
                            ' When an exception is thrown, the same branch is run once more; an
                            ' exception in this block reaches the caller.
                            If Not escolaNIF.IsIn("600018105", "600079660") Then 'Fim Fase II EA
                                Dim resultHorario = ws.SalvarHorarioExternalID(sigeH)
                                If Not resultHorario.Ok Then
                                    erro = "Turma » " & NomeTurma & vbNewLine & vbNewLine &
                                           "O Webservice do SIGE rejeitou o pedido com o seguinte erro: " &
                                           resultHorario.Message & vbNewLine
                                    Return erro
                                End If
                            Else
                                For Each p1 In profs
                                    Dim resultHorarioSalaProfessor = ws.SalvarHorarioSalaProfessor(sigeH, salaSige, p1.NumeroContribuinte)
                                    If Not resultHorarioSalaProfessor.Ok Then
                                        erro = "Turma » " & NomeTurma & vbNewLine &
                                               "Docente » " & p1.Nome & vbNewLine & vbNewLine &
                                               "O Webservice do SIGE rejeitou o pedido com o seguinte erro: " &
                                               resultHorarioSalaProfessor.Message & vbNewLine
                                        Return erro
                                    End If
                                Next
                            End If
                        End Try


                        Return ""
                    End If
                End If
            End If

            Return erro
        End Function


        ''' <summary>
        ''' Runs the whole export and returns the accumulated error text, which is empty when every
        ''' step succeeded. Order matters: teachers are exported first, then each class's data and
        ''' SIGE users are loaded, and then each class is processed in turn (build slots, delete old
        ''' schedules, send slots). A failure before the class loop returns at once; a failure
        ''' inside a class is recorded and the next class is processed.
        ''' </summary>
        Private Function ExportarHorarios_V2(ByVal lIDTurmas As List(Of Integer), ByVal AnoLetivo As Integer, ByVal Inicio1P As Date, ByVal Fim3P As Date, ByVal DiaBase As Date, ByVal AnoCurricular123 As Boolean, ByVal SumariosPorHoraInicioFim As Boolean, ByVal PBar As ProgressReporter, ByVal ws As SIGE3WebServiceSoapClient) As String
            Dim utilDAL As New UtilService
            Dim dataInicio As Date = Now

            ' Counts distinct students enrolled in any offer of the given classes, only to size
            ' the progress bar.
            Dim DSAlunos As DataSet = DB.Select("DISTINCT " & Matricula.Fk_AlunoColumn.QualifiedName).From(Matricula.Schema).InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).Where(OfertaCurricular.Columns.Fk_Turma).In(lIDTurmas).ExecuteDataSet
            Dim countAlunos As Integer = DSAlunos.Tables(0).Rows.Count
            If PBar Is Nothing Then

            Else
                ' The maximum allows three progress steps per student plus seven fixed steps; 20
                ' students give a range of 1 to 67.
                PBar.SetMinMaxProgressBar(1, (countAlunos * 3) + 7)
            End If
            Dim DTurmaHorariosAlunos As New Dictionary(Of Integer, List(Of DTOListaAlunosDirectorTurma))
            Dim DTurmaHorarios As New Dictionary(Of Integer, List(Of DTOHorarioSemanal))
            Dim DAluno_Perfil As New Dictionary(Of Integer, WSUtilizador)

            'Ligar ao SIGE
            Dim LDisciplinasSige As List(Of WSDisciplina)
            Try
                ' A failure to read SIGE subjects is treated as a failed connection and ends the
                ' export before anything is changed.
                LDisciplinasSige = GetDisciplinasSige(ws)
            Catch ex As Exception
                Return "Falha na ligação com o serviço do SIGE." + vbNewLine + vbNewLine + ex.ToString
            End Try

            ' The period-times table is shared by all classes and can gain entries while classes
            ' are processed.
            Dim DTempos As Dictionary(Of String, String) = GetListaTempos(AnoLetivo, lIDTurmas)

            ' Room and subject caches are emptied per run, so names changed in the database since
            ' the last run are read again.
            _DictSalas.Clear()
            _DictDisciplinas.Clear()
            ' The class table supplies the ids and names of the classes actually processed, so ids
            ' not found here are skipped.
            Dim DSturmas = DB.Select("DISTINCT " & Turma.Columns.Pk_Turma, Turma.Columns.Fk_Ano, Turma.Columns.Designacao, Turma.Columns.AnoLectivo).From(Turma.Schema).Where(Turma.Columns.Pk_Turma).In(lIDTurmas).ExecuteDataSet

            Dim DtTurmas As DataTable = DSturmas.Tables(0)
            Dim LIDSTurmas As List(Of Integer) = DataTables.Distinct(DtTurmas, Turma.Columns.Pk_Turma)
            ' Loads every teacher-shift link of the classes' offers; the teachers found here are
            ' the only ones FillHorariosParaGravarSIGE can attach to a slot.
            Dim ProfTurnoAll As ProfessorTurnoCollection = DB.Select.From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).Where(OfertaCurricular.Columns.Fk_Turma).In(LIDSTurmas).ExecuteAsCollection(Of ProfessorTurnoCollection)
            Dim LIDSProf As List(Of Integer) = Lists.Distinct(ProfTurnoAll, ProfessorTurno.Columns.Fk_Professor).ToList
            ' With no teachers, -1 is added so the IN query gets a value and simply loads no
            ' teacher.
            If LIDSProf.Count = 0 Then LIDSProf.Add(-1)
            Dim ProfsAll As DALIDENT.ProfessorCollection = New DALIDENT.ProfessorCollection().Where(DALIDENT.Professor.Columns.Pk_Professor, Comparison.In, LIDSProf).Load
            Dim LPerfis As New List(Of DTOProfessores)
            For Each p In ProfsAll
                LPerfis.Add(New DTOProfessores(p.Nome, p.NomeReduzido, p.NumeroContribuinte, p.Email, p.Fk_Escola, p.Pk_Professor, p.Telefone, p.NumID, CStr(p.Apagado), CStr(p.Fk_Pessoal), p.ProfessorExternoEscola))
            Next

            If PBar Is Nothing Then

            Else
                PBar.ReportProgress(2, UtilService.GetContagemDiferencaEntreHoras(dataInicio, Now) & " » Carregou disciplinas do SIGE" + vbNewLine + " - Vai exportar docentes para o SIGE", "A comunicar com o SIGE")
            End If
            ' Teachers are sent to SIGE before any schedule, so the teacher NIFs used in slots
            ' exist there; any teacher error ends the export and returns those errors joined by
            ' line breaks.
            Dim LErrosExportacaoDocentes As List(Of String) = (New ExpProfessoresSIGEService).ExportacaoDocentesSIGE3(LPerfis, "", ws.Endpoint.Address.Uri.ToString(), True, Nothing)
            If LErrosExportacaoDocentes.Count > 0 Then
                Return String.Join(vbNewLine, LErrosExportacaoDocentes)
            End If
            Dim ServTurma = New TurmaService

            Dim ServHorarios = New HorariosService
            Dim MatriculaDAL = New MatriculaService
            '''''''
            '
            '   Vai ler horario dos alunos das turmas a exprtar para o SIGE
            '
            ''''''''
            Dim LDatasSemana As List(Of Date) = utilDAL.DaDatasSemana(DiaBase.Date, False)
            ' Students, timetable rows and SIGE users are loaded for every class before any class
            ' is processed; any exception here ends the export with a connection failure.
            Try
                For Each IDTurma As Integer In LIDSTurmas
                    Dim ListaAlunosTurma As List(Of DTOListaAlunosDirectorTurma) = ServTurma.DaListaAlunosTurma(IDTurma)
                    ' Each class's lists are stored by class id; the class loop later reads them
                    ' by the same id.
                    DTurmaHorariosAlunos(IDTurma) = ListaAlunosTurma
                    Dim ListaHorarioTurma As List(Of DTOHorarioSemanal) = ServHorarios.DaListaHorario(AnoLetivo, IDTurma, LDatasSemana, Inicio1P, Fim3P, SumariosPorHoraInicioFim)
                    DTurmaHorarios(IDTurma) = ListaHorarioTurma
                    For Each AL As DTOListaAlunosDirectorTurma In ListaAlunosTurma
                        ' One SIGE request per student, stored by student id; a student in two
                        ' classes is fetched twice and the later result is kept.
                        DAluno_Perfil(AL.FK_Aluno) = GetUser(AL.FK_Aluno, ws)
                    Next
                Next
            Catch ex As Exception
                Return "Falha na ligação com o serviço do SIGE." + vbNewLine + vbNewLine + ex.ToString
            End Try

            If PBar Is Nothing Then

            Else
                PBar.ReportProgress(3, UtilService.GetContagemDiferencaEntreHoras(dataInicio, Now) & " » OK do Inovar" + vbNewLine + " - Vai ler horários (Inovar)", "A carregar horários (Inovar)")
            End If
            Dim pctVal As Integer = 4
            Dim result As String = ""
            Dim TDS As New TurmaService
            ' Each class is handled on its own: slots are rebuilt, its students' old schedules are
            ' deleted, and then its slots are sent.
            For Each rowT As DataRow In DtTurmas.Rows
                Dim FKAno As Integer = DataRows.Try(rowT, Turma.Columns.Fk_Ano, 0)
                Dim PKTurma As Integer = DataRows.Try(rowT, Turma.Columns.Pk_Turma, 0)
                ' The name is only used in progress and error texts.
                Dim NomeTurma As String = TDS.DaNomeDaTurma(PKTurma, AnoCurricular123)
                ' Both maps are read per class and passed to FillHorariosParaGravarSIGE for each
                ' lesson detail.
                Dim DPKDiscip As Dictionary(Of Integer, Integer) = GetListaPKDisciplinas(PKTurma)
                Dim DPKOfertaTurnosRelAluno As Dictionary(Of Integer, List(Of Integer)) = GetListaPKOfertTurnosAlunos(PKTurma)
                '1
                _DictGravar.Clear()
                ' Ids of students who got at least one slot in this class; only their SIGE
                ' schedules are deleted.
                Dim LAlunosExportados As New List(Of String)
                Try
                    '''''''
                    '   
                    '   Vai construir dictionary de horarios pra gravar aos aluno com todas as informações 
                    '   pra, depois de constuido o dictioanary, ir ao SIGE e apagar os horarios de TODOS os 
                    '   alunos da turma de uma só vez. O Dictionary para enviar para o SIGE contém todas as  
                    '   informações necessárias que são pedidas pelo SIGE
                    '
                    ''''''''             
                    Dim LHorarios As List(Of DTOHorarioSemanal) = DTurmaHorarios(PKTurma)
                    '2
                    If LHorarios Is Nothing Then
                        result += NomeTurma & " - Turma sem horário." + vbNewLine
                        ' Continue For here moves on to the next class; the Try block does not
                        ' stop it.
                        Continue For
                    End If
                    Dim DataMatriculaPrescreve As New Dictionary(Of Integer, Date)
                    ' Maps enrolment id to a date after which the student's lessons are not
                    ' exported; a lesson dated later than that day is skipped for that student.
                    DataMatriculaPrescreve = MatriculaDAL.GetMatriculasAM_TR_MT(Lists.Distinct(DTurmaHorariosAlunos(PKTurma), Function(x) x.IDMatricula).ToList)

                    '3 Vai construir dicionrio <FKTurma##Tempo, HoraInicio#HoraTermo>, ex.: <30105##4, 16:30#17:15>
                    For Each H As DTOHorarioSemanal In LHorarios
                        ' Timetable periods missing from the period-times table take their times
                        ' from the first lesson detail of the first weekday that has one, checking
                        ' Monday first and Saturday last.
                        Dim Key As String = H.FK_Turma & "##" & H.Tempo
                        If DTempos.ContainsKey(Key) Then
                            'OK!

                        Else
                            If H.Segunda.DetalhesHorario.Count > 0 Then
                                If Not DTempos.ContainsKey(H.FK_Turma & "##" & H.Tempo) Then DTempos.Add(H.FK_Turma & "##" & H.Tempo, H.Segunda.DetalhesHorario(0).HoraInicio & "#" & H.Segunda.DetalhesHorario(0).HoraTermo)
                            ElseIf H.Terca.DetalhesHorario.Count > 0 Then
                                If Not DTempos.ContainsKey(H.FK_Turma & "##" & H.Tempo) Then DTempos.Add(H.FK_Turma & "##" & H.Tempo, H.Terca.DetalhesHorario(0).HoraInicio & "#" & H.Terca.DetalhesHorario(0).HoraTermo)
                            ElseIf H.Quarta.DetalhesHorario.Count > 0 Then
                                If Not DTempos.ContainsKey(H.FK_Turma & "##" & H.Tempo) Then DTempos.Add(H.FK_Turma & "##" & H.Tempo, H.Quarta.DetalhesHorario(0).HoraInicio & "#" & H.Quarta.DetalhesHorario(0).HoraTermo)
                            ElseIf H.Quinta.DetalhesHorario.Count > 0 Then
                                If Not DTempos.ContainsKey(H.FK_Turma & "##" & H.Tempo) Then DTempos.Add(H.FK_Turma & "##" & H.Tempo, H.Quinta.DetalhesHorario(0).HoraInicio & "#" & H.Quinta.DetalhesHorario(0).HoraTermo)
                            ElseIf H.Sexta.DetalhesHorario.Count > 0 Then
                                If Not DTempos.ContainsKey(H.FK_Turma & "##" & H.Tempo) Then DTempos.Add(H.FK_Turma & "##" & H.Tempo, H.Sexta.DetalhesHorario(0).HoraInicio & "#" & H.Sexta.DetalhesHorario(0).HoraTermo)
                            ElseIf H.Sabado.DetalhesHorario.Count > 0 Then
                                If Not DTempos.ContainsKey(H.FK_Turma & "##" & H.Tempo) Then DTempos.Add(H.FK_Turma & "##" & H.Tempo, H.Sabado.DetalhesHorario(0).HoraInicio & "#" & H.Sabado.DetalhesHorario(0).HoraTermo)
                            End If
                        End If
                    Next
                    '4
                    '''''''
                    '   
                    '   Constroi dictionary de horarios para gravar a cada aluno de uma turma
                    '
                    ''''''''
                    For Each AL In DTurmaHorariosAlunos(PKTurma)
                        ' Students with no SIGE user are reported in the result and get no slots.
                        Dim AP As WSUtilizador = Dictionaries.Try(DAluno_Perfil, AL.FK_Aluno, Nothing)
                        If AP Is Nothing Then
                            result += NomeTurma & " - Não existe Aluno(a) no SIGE " & AL.NomeAluno & "." + vbNewLine
                            Continue For
                        Else
                            ' A user marked with the class-schedule flag is saved with the flag
                            ' cleared before their own slots are built.
                            If AP.HorarioTurma Then
                                AP.HorarioTurma = False
                                ws.SalvarUtilzador2(AP)
                            End If
                            ' Each timetable row is checked day by day from Monday to Saturday. A
                            ' Continue For inside any day block skips the remaining days of that
                            ' row.
                            For Each H As DTOHorarioSemanal In LHorarios
                                Dim nHoras As Integer = 0
                                ' Days flagged as having no lessons are skipped; the other days
                                ' run the same steps with their own date and day number.
                                If H.Segunda.naoHaAulas Then
                                Else
                                    Dim Key As String = H.FK_Turma & "##" & H.Tempo
                                    '5
                                    If Not DTempos.ContainsKey(Key) Then Continue For
                                    ' The value "08:20#09:10" splits into "08:20" and "09:10";
                                    ' each is then split on ":" into hour and minute.
                                    Dim sHoras() As String = Split(DTempos.Item(Key), "#")
                                    '6.1
                                    If Trim(sHoras(0)) = "" Then
                                        Continue For

                                    ElseIf DataMatriculaPrescreve.ContainsKey(AL.IDMatricula) AndAlso H.Segunda.Data.Date > DataMatriculaPrescreve(AL.IDMatricula).Date Then
                                        Continue For
                                    Else
                                        Dim Inicio() As String = Split(sHoras(0), ":")
                                        Dim Termo() As String = Split(sHoras(1), ":")
                                        ' Start and end combine the lesson date with the period
                                        ' hour and minute, so the 08:20 period on a Monday the 6th
                                        ' becomes that day at 08:20:00.
                                        Dim hoInicio As New Date(H.Segunda.Data.Year, H.Segunda.Data.Month, H.Segunda.Data.Day, Inicio(0), Inicio(1), 0)
                                        Dim hoFim As New Date(H.Segunda.Data.Year, H.Segunda.Data.Month, H.Segunda.Data.Day, Termo(0), Termo(1), 0)

                                        ' Every lesson detail in the slot is queued; a slot with
                                        ' several subjects or shifts yields several entries.
                                        For Each K In H.Segunda.DetalhesHorario
                                            ' The numbers 1 to 6 and the DiasSemana value both
                                            ' identify the weekday; the number goes into the slot
                                            ' key and the value is sent to SIGE.
                                            FillHorariosParaGravarSIGE(DPKOfertaTurnosRelAluno, AL.FK_Aluno, K.Fk_OfertaTurno, DPKDiscip, K.FK_OfertaCurricular, K.FK_Sala, K._FKProfessor, ProfsAll, hoInicio, hoFim, 1, DiasSemana.Segunda)
                                        Next
                                    End If
                                End If
                                If H.Terca.naoHaAulas Then
                                Else
                                    Dim Key As String = H.FK_Turma & "##" & H.Tempo
                                    If Not DTempos.ContainsKey(Key) Then Continue For
                                    Dim sHoras() As String = Split(DTempos.Item(Key), "#")
                                    '7.1
                                    If Trim(sHoras(0)) = "" Then
                                        Continue For
                                    ElseIf DataMatriculaPrescreve.ContainsKey(AL.IDMatricula) AndAlso H.Terca.Data.Date > DataMatriculaPrescreve(AL.IDMatricula).Date Then
                                        Continue For
                                    Else
                                        Dim Inicio() As String = Split(sHoras(0), ":")
                                        Dim Termo() As String = Split(sHoras(1), ":")
                                        Dim hoInicio As New Date(H.Terca.Data.Year, H.Terca.Data.Month, H.Terca.Data.Day, Inicio(0), Inicio(1), 0)
                                        Dim hoFim As New Date(H.Terca.Data.Year, H.Terca.Data.Month, H.Terca.Data.Day, Termo(0), Termo(1), 0)
                                        For Each K In H.Terca.DetalhesHorario
                                            FillHorariosParaGravarSIGE(DPKOfertaTurnosRelAluno, AL.FK_Aluno, K.Fk_OfertaTurno, DPKDiscip, K.FK_OfertaCurricular, K.FK_Sala, K._FKProfessor, ProfsAll, hoInicio, hoFim, 2, DiasSemana.Terca)
                                        Next
                                    End If
                                End If
                                If H.Quarta.naoHaAulas Then
                                Else
                                    Dim Key As String = H.FK_Turma & "##" & H.Tempo
                                    If Not DTempos.ContainsKey(Key) Then Continue For
                                    Dim sHoras() As String = Split(DTempos.Item(Key), "#")
                                    '8.1
                                    If Trim(sHoras(0)) = "" Then
                                        Continue For
                                    ElseIf DataMatriculaPrescreve.ContainsKey(AL.IDMatricula) AndAlso H.Quarta.Data.Date > DataMatriculaPrescreve(AL.IDMatricula).Date Then
                                        Continue For
                                    Else

                                        Dim Inicio() As String = Split(sHoras(0), ":")
                                        Dim Termo() As String = Split(sHoras(1), ":")
                                        Dim hoInicio As New Date(H.Quarta.Data.Year, H.Quarta.Data.Month, H.Quarta.Data.Day, Inicio(0), Inicio(1), 0)
                                        Dim hoFim As New Date(H.Quarta.Data.Year, H.Quarta.Data.Month, H.Quarta.Data.Day, Termo(0), Termo(1), 0)
                                        For Each K In H.Quarta.DetalhesHorario
                                            FillHorariosParaGravarSIGE(DPKOfertaTurnosRelAluno, AL.FK_Aluno, K.Fk_OfertaTurno, DPKDiscip, K.FK_OfertaCurricular, K.FK_Sala, K._FKProfessor, ProfsAll, hoInicio, hoFim, 3, DiasSemana.Quarta)
                                        Next
                                    End If
                                End If
                                If H.Quinta.naoHaAulas Then
                                Else
                                    Dim Key As String = H.FK_Turma & "##" & H.Tempo
                                    If Not DTempos.ContainsKey(Key) Then Continue For
                                    Dim sHoras() As String = Split(DTempos.Item(Key), "#")
                                    '9.1
                                    If Trim(sHoras(0)) = "" Then
                                        Continue For
                                    End If
                                    ' On Thursday the times are split before the enrolment-date
                                    ' check, which gives the same result as on the other days.
                                    Dim Inicio() As String = Split(sHoras(0), ":")
                                    Dim Termo() As String = Split(sHoras(1), ":")
                                    If DataMatriculaPrescreve.ContainsKey(AL.IDMatricula) AndAlso H.Quinta.Data.Date > DataMatriculaPrescreve(AL.IDMatricula).Date Then
                                        Continue For
                                    Else
                                        Dim hoInicio As New Date(H.Quinta.Data.Year, H.Quinta.Data.Month, H.Quinta.Data.Day, Inicio(0), Inicio(1), 0)
                                        Dim hoFim As New Date(H.Quinta.Data.Year, H.Quinta.Data.Month, H.Quinta.Data.Day, Termo(0), Termo(1), 0)
                                        For Each K In H.Quinta.DetalhesHorario
                                            FillHorariosParaGravarSIGE(DPKOfertaTurnosRelAluno, AL.FK_Aluno, K.Fk_OfertaTurno, DPKDiscip, K.FK_OfertaCurricular, K.FK_Sala, K._FKProfessor, ProfsAll, hoInicio, hoFim, 4, DiasSemana.Quinta)
                                        Next

                                    End If
                                End If
                                If H.Sexta.naoHaAulas Then
                                Else
                                    Dim Key As String = H.FK_Turma & "##" & H.Tempo
                                    If Not DTempos.ContainsKey(Key) Then Continue For
                                    Dim sHoras() As String = Split(DTempos.Item(Key), "#")
                                    '10.1
                                    If Trim(sHoras(0)) = "" Then
                                        Continue For
                                    ElseIf DataMatriculaPrescreve.ContainsKey(AL.IDMatricula) AndAlso H.Sexta.Data.Date > DataMatriculaPrescreve(AL.IDMatricula).Date Then
                                        Continue For
                                    Else
                                        Dim Inicio() As String = Split(sHoras(0), ":")
                                        Dim Termo() As String = Split(sHoras(1), ":")
                                        Dim hoInicio As New Date(H.Sexta.Data.Year, H.Sexta.Data.Month, H.Sexta.Data.Day, Inicio(0), Inicio(1), 0)
                                        Dim hoFim As New Date(H.Sexta.Data.Year, H.Sexta.Data.Month, H.Sexta.Data.Day, Termo(0), Termo(1), 0)

                                        For Each K In H.Sexta.DetalhesHorario
                                            FillHorariosParaGravarSIGE(DPKOfertaTurnosRelAluno, AL.FK_Aluno, K.Fk_OfertaTurno, DPKDiscip, K.FK_OfertaCurricular, K.FK_Sala, K._FKProfessor, ProfsAll, hoInicio, hoFim, 5, DiasSemana.Sexta)
                                        Next

                                    End If
                                End If
                                If H.Sabado.naoHaAulas Then
                                Else
                                    Dim Key As String = H.FK_Turma & "##" & H.Tempo
                                    If Not DTempos.ContainsKey(Key) Then Continue For
                                    Dim sHoras() As String = Split(DTempos.Item(Key), "#")
                                    '11.1
                                    If Trim(sHoras(0)) = "" Then
                                        Continue For

                                    ElseIf DataMatriculaPrescreve.ContainsKey(AL.IDMatricula) AndAlso H.Sabado.Data.Date > DataMatriculaPrescreve(AL.IDMatricula).Date Then
                                        Continue For
                                    Else

                                        Dim Inicio() As String = Split(sHoras(0), ":")
                                        Dim Termo() As String = Split(sHoras(1), ":")
                                        Dim hoInicio As New Date(H.Sabado.Data.Year, H.Sabado.Data.Month, H.Sabado.Data.Day, Inicio(0), Inicio(1), 0)
                                        Dim hoFim As New Date(H.Sabado.Data.Year, H.Sabado.Data.Month, H.Sabado.Data.Day, Termo(0), Termo(1), 0)
                                        For Each K In H.Sabado.DetalhesHorario
                                            FillHorariosParaGravarSIGE(DPKOfertaTurnosRelAluno, AL.FK_Aluno, K.Fk_OfertaTurno, DPKDiscip, K.FK_OfertaCurricular, K.FK_Sala, K._FKProfessor, ProfsAll, hoInicio, hoFim, 6, DiasSemana.Sabado)
                                        Next
                                    End If
                                End If
                            Next
                        End If

                        ' Progress advances once per student after all their rows are queued.
                        If PBar Is Nothing Then

                        Else

                            PBar.ReportProgress(pctVal, UtilService.GetContagemDiferencaEntreHoras(dataInicio, Now) & " » OK do Inovar (Turma: " & NomeTurma & " Proc.: " & AL.Processo & ")", "A ler horário (Turma: " & NomeTurma & " Proc.: " & AL.Processo & ")")
                        End If
                        pctVal += 1
                        ' Waits one second after each student, so a class of 30 takes at least 30
                        ' seconds at this stage.
                        Thread.Sleep(1000)
                    Next
                    ' Student ids are gathered from every queued slot, without repeats.
                    For Each k In _DictGravar.Keys
                        For Each KG In _DictGravar(k).Item7
                            If LAlunosExportados.Contains(KG) Then
                            Else
                                LAlunosExportados.Add(KG)
                            End If
                        Next
                    Next
                    '12
                    '''''''
                    '   
                    '   Apaga horários no SIGE dos alunos que exitem no dictionary e que vão ter horários 
                    '   inseridos. Todos os alunos que não estão no dictionary e que têm horário na base de dados SIGE
                    '   não vão ser apagados
                    '
                    ''''''''             
                    If LAlunosExportados.Count > 0 Then
                        If PBar Is Nothing Then

                        Else
                            PBar.ReportProgress(pctVal, "Vai apagar horários do SIGE", "A comunicar com o SIGE")
                        End If
                        pctVal += 1
                        ' Existing SIGE schedules of all these students are deleted in a single
                        ' call before any new slot is sent; students with no queued slot keep
                        ' theirs.
                        Dim resultDel As ResultOfBoolean = ws.ApagarHorarioByListaUtilizador(LAlunosExportados.Distinct.ToArray)
                        If PBar Is Nothing Then

                        Else
                            PBar.ReportProgress(pctVal, UtilService.GetContagemDiferencaEntreHoras(dataInicio, Now) & " » OK do SIGE" + vbNewLine + "Vai enviar horários para o SIGE", "A comunicar com o SIGE")
                        End If
                        pctVal += 1
                        ' A failed deletion is recorded, but the class's slots are still sent.
                        If resultDel.Ok Then
                        Else
                            result += NomeTurma & " - " & resultDel.Message() & vbNewLine
                        End If
                        '13
                    End If

                    '''''''
                    '   
                    '   No Dictionary estao os horários a gravar aos aluno. Não existe discrição por alunos,
                    '   pois os horários são únicos para todos os alunos da mesma turma. Assim, para não andar
                    '   a gravar para cada aluno, cada chave do dictionary agrupa os alunos com o mesmo 
                    '   horário e esse horário é gravado uma única vez...
                    '
                    ''''''''             
                    For Each k In _DictGravar.Keys
                        ' Each slot is sent once, with its subject, times, weekday, room, teacher
                        ' NIF and the array of student ids.
                        Try
                            Dim result2 As ResultOfBoolean = ws.SalvarListaHorarioSalaProfessor(_DictGravar(k).Item1, _DictGravar(k).Item2, _DictGravar(k).Item3, _DictGravar(k).Item4, _DictGravar(k).Item5, _DictGravar(k).Item6, _DictGravar(k).Item7.ToArray)
                            If result2.Ok Then
                                Dim Disciplina As String = _DictGravar(k).Item1.Nome
                                Dim DiaSemana As String = _DictGravar(k).Item4.GetDescription
                                Dim Horario As String = _DictGravar(k).Item2.ToShortTimeString & " - " & _DictGravar(k).Item3.ToShortTimeString
                                Dim TextoHorario As String = Disciplina & " / " & DiaSemana & " / " & Horario
                                If PBar Is Nothing Then

                                Else
                                    PBar.ReportProgress(pctVal, UtilService.GetContagemDiferencaEntreHoras(dataInicio, Now) & " » OK do SIGE (" & TextoHorario & ")", "A enviar horário (" & k & ")")
                                End If
                                pctVal += 1
                            Else
                                ' A rejected slot is recorded by class and the remaining slots are
                                ' still sent.
                                result += NomeTurma & " - " & result2.Message() & vbNewLine
                            End If
                        Catch exAssmetrico As Exception
                            ' After an exception the same slot is sent once more; a second
                            ' exception falls to the class-level catch and the remaining slots of
                            ' that class are not sent.
                            Dim result2 As ResultOfBoolean = ws.SalvarListaHorarioSalaProfessor(_DictGravar(k).Item1, _DictGravar(k).Item2, _DictGravar(k).Item3, _DictGravar(k).Item4, _DictGravar(k).Item5, _DictGravar(k).Item6, _DictGravar(k).Item7.ToArray)
                            If result2.Ok Then
                                Dim Disciplina As String = _DictGravar(k).Item1.Nome
                                Dim DiaSemana As String = _DictGravar(k).Item4.GetDescription
                                Dim Horario As String = _DictGravar(k).Item2.ToShortTimeString & " - " & _DictGravar(k).Item3.ToShortTimeString
                                Dim TextoHorario As String = Disciplina & " / " & DiaSemana & " / " & Horario
                                If PBar Is Nothing Then

                                Else
                                    PBar.ReportProgress(pctVal, UtilService.GetContagemDiferencaEntreHoras(dataInicio, Now) & " » OK do SIGE (" & TextoHorario & ")", "A enviar horário (" & k & ")")
                                End If
                                pctVal += 1
                            Else
                                result += NomeTurma & " - " & result2.Message() & vbNewLine
                            End If
                        End Try
                    Next

                Catch ex As Exception
                    ' Any exception while processing a class adds one connection-failure line for
                    ' that class, and the loop goes on to the next class.
                    result += NomeTurma & " - Falha na ligação com o serviço do SIGE." + vbNewLine
                End Try
            Next

            Return result
        End Function

        ''' <summary>
        ''' Queues one lesson detail for one student in _DictGravar. It drops details of shifts the
        ''' student is not enrolled in and details whose offer has no subject. It then makes sure
        ''' the room and subject are cached and adds the student either to the slot of the detail's
        ''' own teacher or to one slot per teacher of the lesson's shifts. Slots with the same key
        ''' share one entry, and the student is added to its list.
        ''' </summary>
        Private Sub FillHorariosParaGravarSIGE(ByVal DOfertasAlunos As Dictionary(Of Integer, List(Of Integer)), ByVal FKAluno As Integer, ByVal FKOfertaTurno As Integer, ByVal DPKDiscip As Dictionary(Of Integer, Integer), ByVal FKOfertaCurricular As Integer, ByVal FKSala As Integer, ByVal FKProfessor As Integer, ByVal profsIdent As DALIDENT.ProfessorCollection, ByVal HoraInicio As Date, ByVal HoraFim As Date, ByVal idDay As Integer, ByVal DiaDaSemana As DiasSemana)
            ' A student with no shift list passes this check, so all their class's lessons are
            ' kept.
            If DOfertasAlunos.ContainsKey(FKAluno) Then
                If Not DOfertasAlunos(FKAluno).Contains(FKOfertaTurno) Then
                    Exit Sub
                End If
            End If
            ' Offers missing from the offer-to-subject map produce no slot.
            If Not DPKDiscip.ContainsKey(FKOfertaCurricular) Then Exit Sub
            Dim FKDisc As Integer = DPKDiscip(FKOfertaCurricular)
            ' External ids use fixed prefixes: subject 45 becomes "Inovar_PROF_45" and room 7
            ' becomes "I9_PROF_7".
            Dim ExternalIDDisciplina As String = "Inovar_PROF_" & FKDisc
            Dim ExternalIDSala As String = "I9_PROF_" & FKSala
            ' A room id of 0 is cached as a room named "N/A" and is not read from the database.
            If Not _DictSalas.ContainsKey(FKSala) Then
                Dim salaSige As New WSSala With {
                    .ExternalID = ExternalIDSala
                }
                If FKSala = 0 Then
                    salaSige.Nome = "N/A"
                    salaSige.Sala = "N/A"
                Else
                    Dim ISal As New Sala(FKSala)
                    salaSige.Nome = ISal.Abreviatura
                    salaSige.Sala = ISal.Abreviatura
                End If
                _DictSalas.Add(FKSala, salaSige)
            End If
            ' A subject is read from the database only the first time its id appears in a run.
            If Not _DictDisciplinas.ContainsKey(FKDisc) Then
                Dim IDisc As New Disciplina(FKDisc)
                Dim disciplinaSige As New WSDisciplina With {
                    .ExternalID = ExternalIDDisciplina,
                    .Nome = IDisc.NomeExtenso
                }
                ' An empty abbreviation is replaced by the first word of the full name, e.g.
                ' "Educação Física" gives "Educação".
                If IDisc.Sigla = "" Then
                    Dim Siglas() As String = Split(IDisc.NomeExtenso, " ")
                    disciplinaSige.Sigla = Siglas(0)
                Else
                    disciplinaSige.Sigla = IDisc.Sigla
                End If

                _DictDisciplinas.Add(FKDisc, disciplinaSige)
            End If
            Dim chaveHorarioAGravar As String = ""
            If FKProfessor <> 0 Then
                ' FKProfessor is looked up in profsIdent, the teachers linked to the shifts of the
                ' exported classes. A teacher not found there is left out and nothing is queued.
                Dim ProfIdent As DALIDENT.Professor = profsIdent.Where(Function(x) x.Pk_Professor = FKProfessor).FirstOrDefault
                If ProfIdent Is Nothing Then Exit Sub
                Dim USRProf As String = ProfIdent.NumeroContribuinte

                ' Dates are turned into text with the current culture, so two details with the
                ' same subject, times, day, room and teacher build the same key.
                chaveHorarioAGravar = ExternalIDDisciplina & "##" & HoraInicio & "##" & HoraFim & "##" & idDay & "##" & ExternalIDSala & "##" & USRProf

                ' A matching key adds the student to that slot's list, which the student id joins
                ' as text.
                If _DictGravar.ContainsKey(chaveHorarioAGravar) Then
                    _DictGravar(chaveHorarioAGravar).Item7.Add(FKAluno)
                Else
                    Dim novoHorarioASerGravado As Tuple(Of WSDisciplina, Date, Date, DiasSemana, WSSala, String, List(Of String)) = Tuple.Create(Of WSDisciplina, Date, Date, DiasSemana, WSSala, String, List(Of String))(
                        _DictDisciplinas(FKDisc),
                        HoraInicio,
                        HoraFim,
                        DiaDaSemana,
                        _DictSalas(FKSala),
                        USRProf, New List(Of String) From {FKAluno}
                    )
                    _DictGravar.Add(chaveHorarioAGravar, novoHorarioASerGravado)
                End If
            Else
                ' Without a teacher on the detail, the teachers come from its shift; with shift 0
                ' they come from every shift of the curricular offer.
                Dim LFKPofertaTurno As New List(Of Integer)
                If FKOfertaTurno = 0 Then
                    Dim ServCurso As New CursoService
                    LFKPofertaTurno = ServCurso.GetFKsOfertasTurno(FKOfertaCurricular)
                Else
                    LFKPofertaTurno.Add(FKOfertaTurno)
                End If
                Dim ProfTurno = New ProfessorTurnoCollection().Where(ProfessorTurno.Columns.Fk_OfertaTurno, Comparison.In, LFKPofertaTurno).Load
                Dim LFKProfessor As List(Of Integer) = Lists.Distinct(ProfTurno, ProfessorTurno.Columns.Fk_Professor).ToList
                ' No teacher linked to those shifts means nothing is queued for this detail.
                If LFKProfessor.Count = 0 Then
                    Exit Sub
                Else
                    ' Only teachers of those shifts that are also among the loaded teachers get a
                    ' slot, one slot per teacher NIF.
                    With profsIdent.Where(Function(x) ((If(LFKProfessor.Count = 0, New Integer() {0}.ToList, LFKProfessor))).Contains(x.Pk_Professor))
                        For Each P In .ToList
                            chaveHorarioAGravar = ExternalIDDisciplina & "##" & HoraInicio & "##" & HoraFim & "##" & idDay & "##" & ExternalIDSala & "##" & P.NumeroContribuinte
                            If _DictGravar.ContainsKey(chaveHorarioAGravar) Then
                                _DictGravar(chaveHorarioAGravar).Item7.Add(FKAluno)
                            Else
                                Dim novoHorarioASerGravado As Tuple(Of WSDisciplina, Date, Date, DiasSemana, WSSala, String, List(Of String)) = Tuple.Create(Of WSDisciplina, Date, Date, DiasSemana, WSSala, String, List(Of String))(
                                        _DictDisciplinas(FKDisc),
                                        HoraInicio,
                                        HoraFim,
                                        DiaDaSemana,
                                        _DictSalas(FKSala),
                                        P.NumeroContribuinte, New List(Of String) From {FKAluno}
                                    )
                                _DictGravar.Add(chaveHorarioAGravar, novoHorarioASerGravado)
                            End If
                        Next
                    End With
                End If
            End If
        End Sub

        ''' <summary>
        ''' Entry point with school id and log data. It delegates to the public ExportarHorarios_V2
        ''' overload, which runs the export and then writes the log.
        ''' </summary>
        Public Function ExportarHorarios(ByVal lIDTurmas As List(Of Integer),
                                         ByVal AnoLetivo As Integer,
                                         ByVal Inicio1P As Date,
                                         ByVal Fim3P As Date,
                                         ByVal DiaBase As Date,
                                         ByVal escolaNIF As String,
                                         ByVal AnoCurricular123 As Boolean,
                                         ByVal SumariosPorHoraInicioFim As Boolean,
                                         ByVal Utilizador As String,
                                         ByVal IP As String,
                                         ByVal PBar As ProgressReporter,
                                         ByVal ws As SIGE3WebServiceSoapClient) As String
            Return ExportarHorarios_V2(lIDTurmas, AnoLetivo, Inicio1P, Fim3P, DiaBase, AnoCurricular123, SumariosPorHoraInicioFim, Utilizador, IP, PBar, ws)
        End Function

        ''' <summary>
        ''' Runs the export and then logs it, returning the same text that was logged.
        ''' </summary>
        Public Function ExportarHorarios_V2(ByVal lIDTurmas As List(Of Integer),
                                         ByVal AnoLetivo As Integer,
                                         ByVal Inicio1P As Date,
                                         ByVal Fim3P As Date,
                                         ByVal DiaBase As Date,
                                         ByVal AnoCurricular123 As Boolean,
                                         ByVal SumariosPorHoraInicioFim As Boolean,
                                         ByVal Utilizador As String,
                                         ByVal IP As String,
                                         ByVal PBar As ProgressReporter,
                                         ByVal ws As SIGE3WebServiceSoapClient) As String
            Dim TextoInserirNoLog As String = ExportarHorarios_V2(lIDTurmas, AnoLetivo, Inicio1P, Fim3P, DiaBase, AnoCurricular123, SumariosPorHoraInicioFim, PBar, ws)
            ' The log is written after the export has finished, whether it succeeded or not;
            ' DiaBase is passed without its time part.
            SaveLog(DiaBase.Date, lIDTurmas, AnoLetivo, TextoInserirNoLog, Utilizador, IP)
            Return TextoInserirNoLog
        End Function

        ''' <summary>
        ''' Writes the export log. An empty result means success and adds one SIGE log entry for
        ''' each class; any other result is saved as a single error entry that holds the full error
        ''' text.
        ''' </summary>
        Private Sub SaveLog(ByVal DataReferencia As Date, ByVal turmas As IEnumerable(Of Integer), ByVal anoLectivo As Integer, ByVal result As String, ByVal Utilizador As String, ByVal IP As String)
            Dim logService = New LogService()
            Dim utilService = New UtilService()
            Const funcionalidadeLog = "ACTUALIZAR HORARIOS TURMAS"
            ' The class ids are joined with commas, so classes 12 and 15 end the description with
            ' ": 12,15".
            Dim descricao = "Actualizou os horários das turmas (" + DataReferencia.To_ddmmyyyy_ZeroPadded + "): " + String.Join(",", turmas)

            ' Whitespace-only text counts as success, the same as an empty result.
            If String.IsNullOrWhiteSpace(result) Then
                For Each t As Integer In turmas
                    utilService.GravaLOGSige(t, anoLectivo, funcionalidadeLog, descricao, Utilizador, IP)
                Next
            Else
                ' The error entry uses the "Erro SIGE: " prefix and places the full export text in
                ' its third argument.
                logService.SaveLog("Erro SIGE: " + funcionalidadeLog, IP, result, "", Nothing, Utilizador, 0)
            End If
        End Sub

    End Class

End Namespace
