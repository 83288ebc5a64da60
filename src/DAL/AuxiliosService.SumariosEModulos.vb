' Maintenance routines for module enrollments, lesson summaries and enrollment records. They
' combine built SQL text with the data-access objects of the surrounding program. The module
' routines work on curricular offers, their module distributions and the enrollment lines of a
' shift: one inserts missing per-module rows, the other deletes surplus distributions together
' with the rows that depend on them. Summary copying reads the source and target contexts for one
' date range and inserts only the summaries the target lacks. It then moves their absence-time
' records to the new summaries and finally detaches any records still pointing at the source
' summaries. The remaining members create a postal code, list a student's enrollments for a school
' year, toggle an enrollment's active flag and pass each enrollment of a set of classes to
' RectificaLinhaMatriculaModulo.
Imports BriteRix.DALDTOs
Imports BriteRix.DALENUMs
Imports BriteRix.DALIDENT
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core.Extensions.StringExt
Imports GalmelioMais.Core.Extensions.Data.DataTables
Imports GalmelioMais.Core.Extensions.Data.DataRows
Imports BriteRix.DAL

Namespace DAL
Partial Public Class AuxiliosService

#Region "Metodos Privados"

   ''' <summary>
   ''' Works in two stages. It first collects the curricular offer's module distributions into LDM,
   ''' then checks every enrollment line of the shift against each of them. Example: 3 distributions
   ''' and 10 enrollment lines give 30 existence checks, and each missing pair gets exactly one
   ''' insert. If the shift does not belong to the given offer, the join returns nothing and LDM
   ''' stays empty, so nothing is inserted.
   ''' </summary>
   Private Sub CorrigeModulos(IDOfertaCurricular As Integer, IDOfertaTurno As Integer)
      Dim SQL As String = ""
      Dim US As New UtilService
      Dim LDM As New List(Of Integer)

      'ciclo dos dm da oferta corricular
      SQL = "SELECT M_DistribuicaoModulo.PK_DistribuicaoModulo "
      ' The join on M_OfertaTurno limits the list to distributions of the shift's own offer. The
      ' inner join on C_ModuloCurricular drops any distribution whose module row is missing.
      SQL += "FROM M_OfertaTurno INNER JOIN  M_DistribuicaoModulo ON M_OfertaTurno.FK_OfertaCurricular = M_DistribuicaoModulo.FK_OfertaCurricular INNER JOIN C_ModuloCurricular ON M_DistribuicaoModulo.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular "
      SQL += "WHERE (M_OfertaTurno.FK_OfertaCurricular = @IDOfertaCurricular) AND (M_OfertaTurno.PK_OfertaTurno = @IDOfertaTurno) "

      Dim DTDM As DataTable = Q(Me.cnn, SQL, Parameter(Of Integer)("IDOfertaCurricular", IDOfertaCurricular), Parameter(Of Integer)("IDOfertaTurno", IDOfertaTurno))

      For Each DRdm As DataRow In DTDM.Rows
         LDM.Add(DRdm("PK_DistribuicaoModulo"))
      Next


      'ciclo as linhas das matriculas existentes na TURMA e oferta turno
      SQL = "SELECT M_LinhaMatricula.PK_LinhaMatricula "
      SQL += "FROM M_OfertaTurno INNER JOIN M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno "
      ' Lines are found through their FK_OfertaTurno, so only enrollments placed in this shift are
      ' checked.
      SQL += "WHERE(M_OfertaTurno.PK_OfertaTurno = @IDOfertaTurno) "
      ' GROUP BY collapses the result to one row per enrollment line, so no line is checked or
      ' inserted twice.
      SQL += "GROUP BY M_LinhaMatricula.PK_LinhaMatricula"

      Dim DTLM As DataTable = Q(Me.cnn, SQL, Parameter(Of Integer)("IDOfertaTurno", IDOfertaTurno))
      For Each DRLM As DataRow In DTLM.Rows
         If DRLM("PK_LinhaMatricula") IsNot DBNull.Value Then
            'Neste momento temos as linhas das matriculas dos alunos que pertencem á turma, no contexto de DM da turma
            'por isso tem de se ir ver se para cada uma dessas DM ta la ou nao
            For IndexDM As Integer = 0 To LDM.Count - 1
               SQL = "SELECT M_LinhaMatriculaModulo.PK_LinhaMatriculaModulo "
               SQL += "FROM M_LinhaMatriculaModulo INNER JOIN M_DistribuicaoModulo ON M_LinhaMatriculaModulo.FK_DistribuicaoModulo = M_DistribuicaoModulo.PK_DistribuicaoModulo INNER JOIN M_OfertaTurno ON M_DistribuicaoModulo.FK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular "
               ' Matches on the enrollment line, the distribution, the offer and the shift
               ' together; any returned row means the module is already present for that line.
               SQL += "WHERE (M_LinhaMatriculaModulo.FK_LinhaMatricula = " & CInt(DRLM("PK_LinhaMatricula")) & ") AND (M_DistribuicaoModulo.FK_OfertaCurricular =@IDOfertaCurricular) AND (M_DistribuicaoModulo.PK_DistribuicaoModulo = " & LDM.Item(IndexDM) & ")  AND (M_OfertaTurno.PK_OfertaTurno = @IDOfertaTurno)"

               Dim DTLMDM As DataTable = Q(Me.cnn, SQL, Parameter(Of Integer)("IDOfertaCurricular", IDOfertaCurricular), Parameter(Of Integer)("IDOfertaTurno", IDOfertaTurno))
               ' The new row starts with grade 0, no grade date, recovery and equivalence flags at
               ' 0, and both audit stamps set to the current time.
               If DTLMDM.Rows.Count = 0 Then
                  'a matricula nao tem esta dm entao i insert
                  SQL = "INSERT INTO M_LinhaMatriculaModulo (FK_LinhaMatricula, FK_DistribuicaoModulo, Nota, DataNota, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, ProvaRecuperacao, NotaPorEquivalencia) "
                  ' Style 105 reads the text as dd-mm-yyyy, so Date.Now is formatted
                  ' explicitly in that order.
                  SQL += "VALUES (" & CInt(DRLM("PK_LinhaMatricula")) & ", " & LDM.Item(IndexDM) & ", 0, NULL, CONVERT(DATETIME,'" & GalmelioMais.Core.Extensions.Dates.To_ddmmyyyyhhmmss(Date.Now) & "',105), 'AUXILIO ALUNOS SEM MODULOS (WEBSITE)', CONVERT(DATETIME,'" & GalmelioMais.Core.Extensions.Dates.To_ddmmyyyyhhmmss(Date.Now) & "',105), 'AUXILIO ALUNOS SEM MODULOS (WEBSITE)', 0, 0)"
                  ' Each line and distribution pair is visited only once per run, so the immediate
                  ' insert cannot create a duplicate within the same call.
                  X(Me.cnn, SQL, EmptyParam)
               End If
            Next
         End If
      Next

   End Sub

#End Region

#Region "Metodos Publicos"

   ''' <summary>
   ''' Resolves each class to its course-offer number, then finds distributions of the selected
   ''' module codes that have a non-zero hourly load in classes of those offers. A distribution is
   ''' deleted only when its offer holds more than one distribution of the same curricular module.
   ''' </summary>
   Public Sub ApagaModulosFQ_E3F1_EF4(LpksTurmas As List(Of Integer), ModE3F1 As Boolean, ModEF4 As Boolean)

      Dim SQL As String = ""
      Dim CodModulosString As String = ""
      ' The list is seeded with -1 so the IN clause is never empty. For example, classes with
      ' offer numbers 12 and 15 give "(-1, 12, 15)", and an empty class list gives "(-1)".
      Dim NumerosOfertasCursoString As String = "(-1"
      Dim US As New UtilService


      'Gerar String dos Numeros de Oferta Curso
      For Lindex As Integer = 0 To LpksTurmas.Count - 1
         Dim T As Turma = New Turma(LpksTurmas.Item(Lindex))
         NumerosOfertasCursoString += ", " & T.NumeroOfertaCurso
      Next
      NumerosOfertasCursoString += ")"

      'Gerar String dos codigos dos modulos
      If ModE3F1 Then
         If ModEF4 Then
            CodModulosString = "('E.F4', 'E3.F1')"
         Else
            CodModulosString = "('E3.F1')"
         End If
      ElseIf ModEF4 Then
         CodModulosString = "('E.F4')"
      Else
         Exit Sub
      End If

      'Ciclo das DM para apagar
      SQL = "SELECT M_DistribuicaoModulo.PK_DistribuicaoModulo, M_DistribuicaoModulo.Ordem, M_DistribuicaoModulo.Numero, M_DistribuicaoModulo.CargaHoraria, C_ModuloCurricular.Codigo, C_ModuloCurricular.Designacao, M_Turma.NumeroOfertaCurso, M_OfertaCurricular.FK_Turma, PK_OfertaCurricular, C_ModuloCurricular.PK_ModuloCurricular "
      SQL += "FROM M_DistribuicaoModulo INNER JOIN C_ModuloCurricular ON M_DistribuicaoModulo.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN M_OfertaCurricular ON M_DistribuicaoModulo.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
      ' Only distributions with a non-zero CargaHoraria are candidates for deletion; zero-load
      ' ones are never touched here.
      SQL += "WHERE (C_ModuloCurricular.Codigo IN " & CodModulosString & ") AND (M_Turma.NumeroOfertaCurso IN " & NumerosOfertasCursoString & ") AND (M_DistribuicaoModulo.CargaHoraria <> 0) "

      Dim DT As DataTable = Q(Me.cnn, SQL, EmptyParam)

      For Each DR As DataRow In DT.Rows
         'Query para apurar as DMotras oes da mesma oferta curricular
         SQL = "SELECT PK_DistribuicaoModulo, FK_OfertaCurricular, FK_ModuloCurricular, Ordem, Precedencia, Numero, CargaHoraria "
         SQL += "FROM M_DistribuicaoModulo "
         ' Counts every distribution of the same module in the same offer, including the current
         ' one.
         SQL += "WHERE (FK_ModuloCurricular = " & CInt(DR("PK_ModuloCurricular")) & ") AND (FK_OfertaCurricular = " & CInt(DR("PK_OfertaCurricular")) & ")"
         Dim DTPKDMemOutrasTurmas As DataTable = Q(Me.cnn, SQL, EmptyParam)

         ' The count is taken fresh on each pass, after earlier deletions. Example: an offer with
         ' two non-zero E3.F1 distributions sees a count of 2 on the first row and deletes it,
         ' then sees 1 on the second row and keeps it.
         If DTPKDMemOutrasTurmas.Rows.Count = 1 Then
            'tem apenas uma linha quere dizer que sa tem uma DM basta nao fazer nada porque so tem a q estamos a verificar
         Else
            'tem mais que uma linha quere dizer que tem outras DM alem desta e como so tem uma carga nao pode ficar com ela entao temos de ir apagar a linha de matricula primeiro dela
            SQL = "DELETE FROM M_LinhaMatriculaModulo WHERE (FK_DistribuicaoModulo = " & CInt(DR("PK_DistribuicaoModulo")) & ")"
            X(Me.cnn, SQL, EmptyParam)
            'Agora que ja nao tem nenhuma linha de matricula ligada a ela podemos apagar a DM 
            SQL = "DELETE FROM M_DistribuicaoModulo WHERE (PK_DistribuicaoModulo = " & CInt(DR("PK_DistribuicaoModulo")) & ") "
            X(Me.cnn, SQL, EmptyParam)
         End If
      Next


   End Sub

   ''' <summary>
   ''' Cria um cp4 mais vulgarmente Codigo Postal
   ''' </summary>
   ''' <param name="CP4"></param>
   ''' <param name="CP3"></param>
   ''' <param name="Localidade"></param>
   ''' <param name="UtilizadorLOG"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function CreateCodigoPostal(CP4 As String, CP3 As String, Localidade As String, UtilizadorLOG As String) As Integer

      ' Starts from a record built with id 0, fills the code parts and the locality, saves it
      ' under the given user and returns the Id the object holds after saving.
      Dim NovoCP As New T_Codigos_Postai(0)
      NovoCP.IDCodigoPostal_Dordazo = 0

      NovoCP.Codigo = CP4
      NovoCP.CP3 = CP3
      NovoCP.Localidade = Localidade
      NovoCP.Antigos = False
      NovoCP.Save(UtilizadorLOG)

      Return NovoCP.Id
   End Function

   ''' <summary>
   ''' Copies summaries of the source context (class, discipline, teacher, shift, distribution) into
   ''' the target context within a date range. For each copied summary, its absence-time records are
   ''' moved to the new summary, and their student absences are relinked to the student's enrollment
   ''' line for the new discipline. Records still pointing at source summaries afterwards have their
   ''' reference negated.
   ''' </summary>
   Public Sub CopiaSumarios(IDTurmaAntiga As Integer, IDDisciplinaAntiga As Integer, IDProfessorAntigo As Integer, IDOfertaTurnoAntiga As Integer, IDDistribuicaoAntiga As Integer, IDTurmaNova As Integer, IDDisciplinaNova As Integer, IDProfessorNovo As Integer, IDOfertaTurnoNovo As Integer, IDDistribuicaoNova As Integer, DataInicio As Date, DataFim As Date, UtilizadorLOG As String)
      Dim SQL As String = ""
      Dim PS As ProfessorService = New ProfessorService
      Dim ServicoAnoLectivo As AnoLectivoService = New AnoLectivoService
      ' The prefix is 24 characters, so any user name beyond 26 characters is cut to keep the log
      ' text at 50.
      Dim LogWeb As String = Left("AUX_COPIAR_SUMARIOS_WEB_" + UtilizadorLOG, 50)

      'Info extra (ano lectivo) para poder ir buscar o tempo lectivo à T.EducativaTurma
      Dim TurmaNova As New Turma(IDTurmaNova)

      'Dados da vista anterior
      SQL = "SELECT PK_ProfessorSumario, DataSumario, FK_TempoLectivo, NumeroSumario, DescricaoSumario, HoraInicio, HoraFim, SumarioAulasConjuntas, TipoSumario  "
      SQL += "FROM P_ProfessorSumario "
      SQL += "WHERE (FK_Turma = @IDTurmaNova) AND (FK_Disciplina = @IDDisciplinaNova) AND (FK_OfertaTurno = @IDOfertaTurnoNovo) "
      SQL += "AND (FK_Professor = @IDProfessorNovo) AND (FK_DistribuicaoModulo = @IDDistribuicaoNova) "
      ' The date filter is applied to the date part of both bounds, so the whole of the last day
      ' is included by date.
      SQL += "AND (" & UtilService.SQLIsBetween(ProfessorSumario.Columns.DataSumario, DataInicio.Date, DataFim.Date) & ")"
      Dim DTNovos As DataTable = Q(BdItem.Inovar, SQL, Parameter(Of Integer)("IDTurmaNova", IDTurmaNova), Parameter(Of Integer)("IDDisciplinaNova", IDDisciplinaNova), Parameter(Of Integer)("IDOfertaTurnoNovo", IDOfertaTurnoNovo), Parameter(Of Integer)("IDProfessorNovo", IDProfessorNovo), Parameter(Of Integer)("IDDistribuicaoNova", IDDistribuicaoNova))

      'Dados da vista atual
      SQL = "SELECT PK_ProfessorSumario, DataSumario, FK_TempoLectivo, NumeroSumario, DescricaoSumario, HoraInicio, HoraFim, SumarioAulasConjuntas, TipoSumario "
      SQL += "FROM P_ProfessorSumario "
      SQL += "WHERE (FK_Turma = @IDTurmaAntiga) AND (FK_Disciplina = @IDDisciplinaAntiga) AND (FK_OfertaTurno = @IDOfertaTurnoAntiga) "
      SQL += "AND (FK_Professor = @IDProfessorAntigo) AND (FK_DistribuicaoModulo = @IDDistribuicaoAntiga) "
      SQL += "AND (" & UtilService.SQLIsBetween(ProfessorSumario.Columns.DataSumario, DataInicio.Date, DataFim.Date) & ")"
      Dim DTAntigos As DataTable = Q(BdItem.Inovar, SQL, Parameter(Of Integer)("IDTurmaAntiga", IDTurmaAntiga), Parameter(Of Integer)("IDDisciplinaAntiga", IDDisciplinaAntiga), Parameter(Of Integer)("IDOfertaTurnoAntiga", IDOfertaTurnoAntiga), Parameter(Of Integer)("IDProfessorAntigo", IDProfessorAntigo), Parameter(Of Integer)("IDDistribuicaoAntiga", IDDistribuicaoAntiga))

      'Se n há não segue
      If DTAntigos.Rows.Count = 0 Then
         Exit Sub
      End If

      ' The primary keys of all source summaries let their absence-time rows be loaded in one
      ' query and filtered per summary in memory.
      Dim ListaCopiados As List(Of Integer) = DTAntigos.ColumnAsList("PK_ProfessorSumario")

      'Tempos faltados para estes sumários
      SQL = "SELECT * " & _
            "FROM M_TempoTipoFalta " & _
            "WHERE (FK_ProfessorSumario IN " & UtilService.BuildIN(ListaCopiados, "") & ")"
      Dim DTTempos As DataTable = Q(BdItem.Inovar, SQL, EmptyParam)


      For Each DRAntigo As DataRow In DTAntigos.Rows
         'Data para comparar
         Dim Assunto As String = DRAntigo.Try(Of String)("DescricaoSumario", "")
         ' A missing date becomes 1900-01-01, which would only match a target summary with the
         ' same default.
         Dim data As Date = DRAntigo.Try(Of Date)("DataSumario", #1/1/1900#).Date
         Dim HoraInicio As String = DRAntigo.Try(Of String)("HoraInicio", "")
         Dim horaFim As String = DRAntigo.Try(Of String)("HoraFim", "")
         Dim AulasConjuntas As String = DRAntigo.Try(Of String)("SumarioAulasConjuntas", "")
         Dim TipoSumario As String = DRAntigo.Try(Of String)("TipoSumario", "")


         Dim Insert As Boolean = True


         ' A summary counts as already copied when the target has one with the same text and hours
         ' on the same day. Example: "Revisões" from 10:00 to 10:50 on 5 March is skipped if the
         ' target has it on 5 March, but inserted if the target only has it on 6 March.
         For Each DRNovo As DataRow In DTNovos.Select("DescricaoSumario = '" & Assunto.EscapeToSql & "' AND HoraInicio = '" & HoraInicio & "' AND HoraFim = '" & horaFim & "'")
            Dim DataNovo As Date = DRNovo.Try(Of Date)("DataSumario", #1/1/1900#).Date
            If DataNovo = data Then
               Insert = False
               Exit For
            End If
         Next

         If Insert = False Then
            Continue For
         End If

         'Preparo o sumário a inserir
         Dim PSNovo As New ProfessorSumario(0)
         PSNovo.Fk_Professor = IDProfessorNovo
         PSNovo.DataSumario = data

         'Vou buscar o PK do tempo lectivo, na T.EducativaTurma, àquela Turma.AnoLectivo para a hora do sumário
         Dim NovoPKTempoLectivo As Integer = ServicoAnoLectivo.GetPKTempoLectivo(1, TurmaNova.AnoLectivo, HoraInicio, IDTurmaNova)
         If NovoPKTempoLectivo = 0 Then
            NovoPKTempoLectivo = DRAntigo.Try(Of Integer)("FK_TempoLectivo", 0)
         End If

         PSNovo.Fk_TempoLectivo = NovoPKTempoLectivo
         PSNovo.Fk_Turma = IDTurmaNova
         PSNovo.Fk_OfertaTurno = IDOfertaTurnoNovo
         PSNovo.Fk_Disciplina = IDDisciplinaNova
         PSNovo.Fk_DistribuicaoModulo = IDDistribuicaoNova
         PSNovo.NumeroSumario = DRAntigo.Try(Of Integer)("NumeroSumario", 0)
         PSNovo.DescricaoSumario = Assunto
         PSNovo.DataGravacao = Date.Now
         PSNovo.HoraInicio = HoraInicio
         PSNovo.HoraFim = horaFim
         PSNovo.SumarioAulasConjuntas = AulasConjuntas
         ' TipoSumario was read as text. An empty value leaves the property unset, and any other
         ' value is converted to an integer.
         If TipoSumario <> "" Then PSNovo.TipoSumario = CInt(TipoSumario)

         ' Saved before the absence loop, which reads PSNovo.Pk_ProfessorSumario and
         ' PSNovo.Fk_TempoLectivo.
         PSNovo.Save(LogWeb)

         ' Only the preloaded absence-time rows of this source summary are processed.
         For Each DRT As DataRow In DTTempos.Select("FK_ProfessorSumario = " & DRAntigo.Try(Of Integer)("PK_ProfessorSumario", 0) & "")

            Dim TTF As New TempoTipoFaltum(DRT.Try(Of Integer)("Pk_TempoTipoFalta", 0))

            ' The record is reloaded by primary key; if it no longer exists it is skipped.
            If TTF.IsNew Then Continue For

            ' The lesson period number (Tempo) is taken from the new summary's time slot, so the
            ' moved record matches its new slot.
            Dim ATL As New AnoLectivoTempoLectivoTurma(PSNovo.Fk_TempoLectivo)

            ' After this save the record points at the new summary, so the final UPDATE no longer
            ' matches it.
            TTF.Fk_ProfessorSumario = PSNovo.Pk_ProfessorSumario
            TTF.Tempo = ATL.Tempo
            TTF.HoraInicio = PSNovo.HoraInicio
            TTF.HoraTermo = PSNovo.HoraFim
            TTF.Save(LogWeb)

            Dim LMF As New LinhaMatriculaFaltum(TTF.Fk_LinhaMatriculaFalta)
            If LMF.IsNew Then Continue For

            Dim LM As New LinhaMatricula(LMF.Fk_LinhaMatricula)
            ' Looks up the same enrollment's line for the new discipline. A result of 0 leaves the
            ' absence on its old line.
            Dim NewPKLinhaMatricula As Integer = New MatriculaService().DaIDLinhaMatriculaPelaMatriculaDisciplina(LM.Fk_Matricula, IDDisciplinaNova)

            If NewPKLinhaMatricula = 0 Then Continue For

            LMF.Fk_LinhaMatricula = NewPKLinhaMatricula
            LMF.Save(LogWeb)
         Next


      Next

      'Copiar Faltas
      Dim SQLPK_ProfessorSumario As String = "SELECT PK_ProfessorSumario " & _
                                             "FROM P_ProfessorSumario " & _
                                             "WHERE (FK_Turma = @IDTurmaAntiga) AND (FK_Disciplina = @IDDisciplinaAntiga) AND (FK_OfertaTurno = @IDOfertaTurnoAntiga) " & _
                                             "AND (FK_Professor = @IDProfessorAntigo) AND (FK_DistribuicaoModulo = @IDDistribuicaoAntiga) " & _
                                             "AND (" & UtilService.SQLIsBetween(ProfessorSumario.Columns.DataSumario, DataInicio.Date, DataFim.Date) & ")"

      ' Every absence-time record still referencing a source summary has its reference negated,
      ' for example 1234 becomes -1234. These are mainly the records of summaries skipped as
      ' duplicates. The subquery repeats the source filters, so the same parameters are passed
      ' again.
      SQL = "UPDATE M_TempoTipoFalta SET FK_ProfessorSumario = -1 * FK_ProfessorSumario, ModifiedON = GETDATE(), ModifiedBY = @LogUtilizador WHERE (FK_ProfessorSumario IN (" & SQLPK_ProfessorSumario & "))"
      X(BdItem.Inovar, SQL, Parameter(Of Integer)("IDTurmaAntiga", IDTurmaAntiga), Parameter(Of Integer)("IDDisciplinaAntiga", IDDisciplinaAntiga), Parameter(Of Integer)("IDOfertaTurnoAntiga", IDOfertaTurnoAntiga), Parameter(Of Integer)("IDProfessorAntigo", IDProfessorAntigo), Parameter(Of Integer)("IDDistribuicaoAntiga", IDDistribuicaoAntiga), Parameter(Of String)("LogUtilizador", LogWeb))
   End Sub

   ''' <summary>
   ''' Finds the student by process number and returns an empty list if none exists. Otherwise it
   ''' returns one DTO per distinct enrollment that has lines in a class of the given school year.
   ''' </summary>
   Public Function GetRegistoMatricula(Processo As Integer, AnoLetivo As Integer, AnoCurricular123 As Boolean) As List(Of DTOMatriculaDeAlunoEmModulo)

      Dim LAmod As New List(Of DTOMatriculaDeAlunoEmModulo)
      Dim us As New UtilService
      Dim Aluno As New IdentAluno(IdentAluno.Columns.NumeroProcesso, Processo)
      If Aluno.IsNew Then Return LAmod

      Dim ds As DataSet = DB.Select("DISTINCT " & Matricula.Columns.Pk_Matricula, Matricula.Columns.DataMatricula, Matricula.Columns.MatriculaActiva, Turma.Columns.Fk_Ano, Turma.Columns.Designacao).From(OfertaTurno.Schema).InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLetivo).And(Matricula.Columns.Fk_Aluno).IsEqualTo(Aluno.Pk_IdentAluno).ExecuteDataSet

      For Each dr As DataRow In ds.Tables(0).Rows

         ' Null or unreadable columns fall back to 0, 1900-01-01, False or an empty string.
         Dim IDM As Integer = us.TryGetValue(Of Integer)(dr("PK_Matricula"), 0)
         Dim DatMa As Date = us.TryGetValue(Of Date)(dr("DataMatricula"), #1/1/1900#)
         Dim MatAct As Boolean = us.TryGetValue(Of Boolean)(dr("MatriculaActiva"), False)
         Dim DesTur As String = us.TryGetValue(Of String)(dr("Designacao"), "")
         ' The year's description depends on the AnoCurricular123 flag passed through from the
         ' caller.
         Dim DescricaoAno As String = UtilService.GetDescricaoAnoCurricular(dr.Try("FK_Ano", 0), AnoCurricular123)

         ' The enrollment date is passed as a short date string, formatted with the current
         ' culture.
         LAmod.Add(New DTOMatriculaDeAlunoEmModulo(IDM, DescricaoAno, 0, DatMa.ToShortDateString, 0, False, MatAct, DesTur, 0, 0, Aluno.Nome, Nothing, ""))

      Next

      Return LAmod
   End Function


   ''' <summary>
   ''' An enrollment that does not exist is ignored; otherwise only the active flag is changed and
   ''' saved with a fixed log text.
   ''' </summary>
   Public Sub UpdateMatriculaAtiva(PKMatricula As Integer, Ativa As Boolean)
      Dim oMatricula As New Matricula(PKMatricula)
      If oMatricula.IsNew Then Exit Sub

      oMatricula.MatriculaActiva = Ativa
      oMatricula.Save("AUXILIO ATIVAR MATRICULA")

   End Sub

   Public Sub DeleteLinhasMatriculasDuplicadas(LTurmas As List(Of Integer))

      ' DISTINCT ensures each enrollment with lines in any shift of the given classes' offers is
      ' returned once, even if it spans several of those classes.
      Dim ds As DataSet = DB.Select("DISTINCT " & Matricula.Columns.Pk_Matricula).From(OfertaTurno.Schema).InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).Where(OfertaCurricular.Columns.Fk_Turma).In(LTurmas).ExecuteDataSet

      For Each dr As DataRow In ds.Tables(0).Rows

         ' Called once per distinct enrollment found above.
         RectificaLinhaMatriculaModulo(CInt(dr("PK_Matricula")))


      Next

   End Sub


#End Region


End Class
End Namespace
