Imports SubSonic
Imports System.Data
Imports System.Data.SqlClient
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioDal.SiseDB

Namespace DAL
    Partial Public Class ProfessorWebServise


#Region "Aulas conjuntas"

        ''' <summary>
        ''' Builds one DTO per active professor-turno of this professor whose class appears in
        ''' ProfessorService's class list for the given year. Each DTO carries a display name for
        ''' the discipline and one for the class, plus the group key read from the
        ''' GrupoAulasConjunta record linked to that professor-turno.
        ''' </summary>
        Public Function DaAulasConjuntasIDProfessor(ByVal IDProfessor As Integer, ByVal AnoLectivo As Integer, ByVal AnoCurricular123 As Boolean) As List(Of DTOGrupoAulasConjuntas)

            Dim ListaRetorno As New List(Of DTOGrupoAulasConjuntas)
            Dim ServicoProfessor As New ProfessorService
            Dim ServicoCurso As New CursoService
            ' The class list restricts the main query below: only offerings whose Fk_Turma is
            ' among these IDTurma values are returned.
            Dim TabDados As DataSet = ServicoProfessor.DaListaTurmasProfessor(IDProfessor, AnoLectivo, AnoCurricular123)
            Dim ListaIDsTurmas As New List(Of Integer)

            For Each row As DataRow In TabDados.Tables(0).Rows
                ListaIDsTurmas.Add(CInt(row("IDTurma")))
            Next

            ' The join path is ProfessorTurno to OfertaTurno to OfertaCurricular to
            ' DistribuicaoCurricular to MatrizCurricular, then to Curso, Disciplina and Turma.
            ' Rows are filtered to this professor, the listed classes and Activo <> 0, then sorted
            ' by discipline full name and turno number. Every column is a GroupBy, so duplicate
            ' rows collapse.
            Dim TabAulasConjuntas As DataSet = DB.Select(New Aggregate(Disciplina.Pk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy),
                                                         New Aggregate(Disciplina.SiglaColumn, "IDDisciplinaIDOfertaTurno", AggregateFunction.GroupBy),
                                                         New Aggregate(OfertaTurno.NumeroColumn, "NumeroTurno", AggregateFunction.GroupBy),
                                                         New Aggregate(Disciplina.NomeExtensoColumn, "Disciplina", AggregateFunction.GroupBy),
                                                         New Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, "IDOfertaTurno", AggregateFunction.GroupBy),
                                                         New Aggregate(ProfessorTurno.Fk_ProfessorColumn, AggregateFunction.GroupBy),
                                                         New Aggregate(ProfessorTurno.Pk_ProfessorTurnoColumn, "IDOfertaProfessor", AggregateFunction.GroupBy),
                                                         New Aggregate(OfertaCurricular.Fk_TurmaColumn, "Fk_Turma", AggregateFunction.GroupBy),
                                                         New Aggregate(Disciplina.SiglaColumn, "Abreviatura", AggregateFunction.GroupBy),
                                                         New Aggregate(Curso.NomeColumn.QualifiedName, "NomeCurso", AggregateFunction.GroupBy),
                                                         New Aggregate(Turma.DesignacaoColumn.QualifiedName, "NomeTurma", AggregateFunction.GroupBy),
                                                         New Aggregate(MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName, "IDComponenteFormacao", AggregateFunction.GroupBy),
                                                         New Aggregate(MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName, "IDGrupoOpcaoDisciplinar", AggregateFunction.GroupBy),
                                                         New Aggregate(Turma.Fk_AnoColumn, "IDAno", AggregateFunction.GroupBy),
                                                         New Aggregate(ProfessorTurno.ActivoColumn, AggregateFunction.GroupBy),
                                                         New Aggregate(OfertaCurricular.Pk_OfertaCurricularColumn, "IDOfertaCurricular", AggregateFunction.GroupBy)).From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn).InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor).And(OfertaCurricular.Columns.Fk_Turma).In(ListaIDsTurmas).And(ProfessorTurno.Columns.Activo).IsNotEqualTo(0).OrderAsc(Disciplina.Columns.NomeExtenso).OrderAsc(OfertaTurno.Columns.Numero).ExecuteDataSet

            For Each row As DataRow In TabAulasConjuntas.Tables(0).Rows
                Dim NomeDisciplina As String = CStr(row("Disciplina"))
                ' CursoService is called once per row; when it reports that the offering has
                ' turnos, the turno number is appended, so "Física" on turno 2 becomes "Física
                ' (T2)".
                If ServicoCurso.VerificaDisciplinaTemTurno(CInt(row("IDOfertaTurno"))) Then
                    NomeDisciplina = CStr(row("Disciplina")) & " (T" & CStr(row("NumeroTurno")) & ")"
                End If
                If Not row("IDComponenteFormacao") Is DBNull.Value Then
                    ' The suffix is added only when the component id equals 14 and a disciplinary
                    ' option group is also set; a null component skips both tests.
                    If CInt(row("IDComponenteFormacao")) = 14 And Not row("IDGrupoOpcaoDisciplinar") Is DBNull.Value Then
                        NomeDisciplina = NomeDisciplina & " - F. Técnica"
                    End If
                End If
                ' Loads the group record by its Fk_OfertaTurnoProfessor value, which is one
                ' database read per row; its key and Grupo fill the first and third DTO arguments.
                Dim GrupoAulasConjunta As New GrupoAulasConjunta(GrupoAulasConjunta.Columns.Fk_OfertaTurnoProfessor, CInt(row("IDOfertaProfessor")))
                Dim Descricao As String = ""
                ' InStr returns the 1-based position of the first "(" or 0, and a non-zero value
                ' counts as True. "Curso X (ABC)" has "(" at 9, so Mid keeps the first 8
                ' characters, "Curso X ", including the trailing space.
                If InStr(CStr(row("NomeCurso")), "(", CompareMethod.Text) Then
                    Descricao = Mid(CStr(row("NomeCurso")), 1, InStr(CStr(row("NomeCurso")), "(", CompareMethod.Text) - 1)
                Else
                    Descricao = CStr(row("NomeCurso"))
                End If

                ' The class label is the curricular-year description, the designation and the
                ' shortened course name in parentheses.
                Dim NomeTurma As String = UtilService.GetDescricaoAnoCurricular(row.Try("IDAno", 0), AnoCurricular123) & " " & CStr(row("NomeTurma")) & " (" & Descricao & ")"
                ' The argument order (group key, professor-turno, group, class, class label,
                ' curricular offering, discipline label, year, turno, discipline) is the same DTO
                ' order that the other methods here fill.
                ListaRetorno.Add(New DTOGrupoAulasConjuntas(GrupoAulasConjunta.Pk_GrupoAulasConjuntas, CInt(row("IDOfertaProfessor")), GrupoAulasConjunta.Grupo, CInt(row("Fk_Turma")), NomeTurma, CInt(row("IDOfertaCurricular")), NomeDisciplina, CInt(row("IDAno")), CInt(row("IDOfertaTurno")), CInt(row("IDDisciplina"))))
            Next

            Return ListaRetorno

        End Function

        ''' <summary>
        ''' Removes every listed group record in a single DELETE ... WHERE Pk IN (...) statement.
        ''' </summary>
        Public Sub ApagaAulasConjuntas(PKsGrupoAulasConjuntas As List(Of Integer))

            DB.Delete.From(GrupoAulasConjunta.Schema).Where(GrupoAulasConjunta.Columns.Pk_GrupoAulasConjuntas).In(PKsGrupoAulasConjuntas).Execute()

        End Sub

        ''' <summary>
        ''' Returns one summary DTO per distinct group number among this professor's active
        ''' professor-turnos that have a group record in the given academic year. It reports
        ''' whether, and how, the professor's classes are already grouped.
        ''' </summary>
        Public Function VerificaProfessorTemAulasConjuntas(IDProfessor As Integer, AnoLectivo As Integer, AnoCurricular123 As Boolean) As List(Of DTOGrupoAulasConjuntas)

            Dim ListaTurmas As New List(Of DTOGrupoAulasConjuntas)

            ' The inner join to GrupoAulasConjunta drops professor-turnos without a group. Rows
            ' are sorted by Fk_Ano, so within a group the names are joined in ascending year
            ' order.
            Dim tabDados As DataSet = DB.Select(New Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, "IDOfertaTurno", AggregateFunction.GroupBy),
                                                New Aggregate(GrupoAulasConjunta.Pk_GrupoAulasConjuntasColumn, "IDAulasConjuntas", AggregateFunction.GroupBy),
                                                New Aggregate(GrupoAulasConjunta.GrupoColumn, "Grupo", AggregateFunction.GroupBy),
                                                New Aggregate(ProfessorTurno.Pk_ProfessorTurnoColumn, "IDOfertaProfessor", AggregateFunction.GroupBy),
                                                New Aggregate(OfertaCurricular.Fk_TurmaColumn, "Fk_Turma", AggregateFunction.GroupBy),
                                                New Aggregate(Turma.DesignacaoColumn.QualifiedName, "NomeTurma", AggregateFunction.GroupBy),
                                                New Aggregate(Turma.Fk_AnoColumn, "IDAno", AggregateFunction.GroupBy)).From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                                                            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                                                            .InnerJoin(GrupoAulasConjunta.Fk_OfertaTurnoProfessorColumn, ProfessorTurno.Pk_ProfessorTurnoColumn) _
                                                            .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                                                            .Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
                                                            .And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                                                            .And(ProfessorTurno.Columns.Activo).IsNotEqualTo(0).OrderAsc(Turma.Columns.Fk_Ano).ExecuteDataSet

            Dim ListaGrupos As New List(Of Integer)
            Dim Info As String

            ' ListaGrupos records each group number already emitted, so a group produces one DTO
            ' no matter how many of its rows follow.
            For Each row As DataRow In tabDados.Tables(0).Rows
                If Not ListaGrupos.Contains(CInt(row("Grupo"))) Then
                    Info = ""
                    ' DataTable.Select takes a filter expression such as "Grupo = 7" and returns
                    ' all rows of that group from the in-memory result, with no new query.
                    Dim RowsDoGrupo As DataRow() = tabDados.Tables(0).Select("Grupo = " & CInt(row("Grupo")) & "")
                    For Each rw As DataRow In RowsDoGrupo
                        Dim NometurmaTemp As String = UtilService.GetDescricaoAnoCurricular(rw.Try("IDAno", 0), AnoCurricular123) & " " & CStr(rw("NomeTurma"))
                        ' The first name starts the text and each later name is appended after " +
                        ' ", so two classes give "name1 + name2". A blank first name means the
                        ' next name is added without a separator.
                        If Trim(Info) = "" Then
                            Info = NometurmaTemp
                        Else
                            Info = Info & " + " & NometurmaTemp
                        End If
                    Next
                    ' Only the group number and the combined label are meaningful here. The class
                    ' slot receives the negated group-record key of the first row met for that
                    ' group, so it is zero or negative, and the other ids are zero.
                    ListaTurmas.Add(New DTOGrupoAulasConjuntas(0, 0, CInt(row("Grupo")), -CInt(row("IDAulasConjuntas")), Info, 0, "", 0, 0, 0))
                    ListaGrupos.Add(CInt(row("Grupo")))
                End If
            Next

            Return ListaTurmas

        End Function

        ''' <summary>
        ''' Same grouping query as VerificaProfessorTemAulasConjuntas, extended with curricular
        ''' offering and discipline. It returns a dictionary from group number to one full DTO per
        ''' grouped professor-turno, optionally limited to one school.
        ''' </summary>
        Public Function Check_ProfessorTemAulasConjuntas(IDProfessor As Integer, AnoLectivo As Integer, Optional ByVal pkEscola As Integer = 0) As Dictionary(Of Integer, List(Of DTOGrupoAulasConjuntas))
            Dim ListaGruposRetorno As New Dictionary(Of Integer, List(Of DTOGrupoAulasConjuntas))

            ' The query is kept in a SqlQuery variable so that the optional school filter can be
            ' chained onto it before ordering and execution.
            Dim query As SqlQuery = Nothing
            query = DB.Select(New Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, "IDOfertaTurno", AggregateFunction.GroupBy),
                                                New Aggregate(GrupoAulasConjunta.Pk_GrupoAulasConjuntasColumn, "IDAulasConjuntas", AggregateFunction.GroupBy),
                                                New Aggregate(GrupoAulasConjunta.GrupoColumn, "Grupo", AggregateFunction.GroupBy),
                                                New Aggregate(ProfessorTurno.Pk_ProfessorTurnoColumn, "IDOfertaProfessor", AggregateFunction.GroupBy),
                                                New Aggregate(OfertaCurricular.Fk_TurmaColumn, "Fk_Turma", AggregateFunction.GroupBy),
                                                New Aggregate(Turma.DesignacaoColumn.QualifiedName, "NomeTurma", AggregateFunction.GroupBy),
                                                New Aggregate(Turma.Fk_AnoColumn, "IDAno", AggregateFunction.GroupBy),
                                                New Aggregate(OfertaCurricular.Pk_OfertaCurricularColumn, "IDOfertaCurricularColumn", AggregateFunction.GroupBy),
                                                New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy)).
                                                From(ProfessorTurno.Schema).
                                                InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                                                            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                                                            .InnerJoin(GrupoAulasConjunta.Fk_OfertaTurnoProfessorColumn, ProfessorTurno.Pk_ProfessorTurnoColumn) _
                                                            .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                                                            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                                                            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                                                            .Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
                                                            .And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                                                            .And(ProfessorTurno.Columns.Activo).IsNotEqualTo(0)

            ' A pkEscola of 0 or below, the default, leaves the query unfiltered by school.
            If pkEscola > 0 Then
                query.And(Turma.Columns.Fk_EscolaAgrupamento).IsEqualTo(pkEscola)
            End If

            ' The ordering is added only after any extra filter, so that the optional condition
            ' joins the WHERE clause before ORDER BY is applied.
            query.OrderAsc(Turma.Columns.Fk_Ano)
            Dim tabDados = query.ExecuteDataSet()

            ' Dictionary.Add throws on a repeated key, so the group numbers taken from the "Grupo"
            ' column must each appear once in this list.
            Dim ListaGrupos = tabDados.Tables(0).Distinct("Grupo").ToList()
            For I = 0 To ListaGrupos.Count - 1
                Dim ListaDTOs As New List(Of DTOGrupoAulasConjuntas)
                Dim Grupo As Integer = ListaGrupos(I)
                Dim RowsDoGrupo As DataRow() = tabDados.Tables(0).Select("Grupo = " & Grupo & "")
                For Each rw As DataRow In RowsDoGrupo
                    ' Here the class name is the plain designation without the year description,
                    ' the discipline label is empty, and row.Try supplies 0 or "" defaults in
                    ' place of a direct cast.
                    Dim DTO_AulasConjuntas = New DTOGrupoAulasConjuntas(rw.Try("IDAulasConjuntas", 0),
                                                                           rw.Try("IDOfertaProfessor", 0),
                                                                           Grupo,
                                                                           rw.Try("Fk_Turma", 0),
                                                                           rw.Try("NomeTurma", ""),
                                                                           rw.Try("IDOfertaCurricularColumn", 0),
                                                                           "",
                                                                           rw.Try("IDAno", 0),
                                                                           rw.Try("IDOfertaTurno", 0),
                                                                           rw.Try("IDDisciplina", 0))
                    ListaDTOs.Add(DTO_AulasConjuntas)
                Next
                ListaGruposRetorno.Add(Grupo, ListaDTOs)
            Next

            Return ListaGruposRetorno
        End Function

        ''' <summary>
        ''' Saves the same summary into every class of a joint-lesson group and returns the id that
        ''' GavaSumarioProfessor gave for the last row saved, or 0. An IDSumario of 0 means a new
        ''' set of summaries. Any other value means the summaries that share that summary's GUID are
        ''' updated.
        ''' </summary>
        Public Function GavaSumarioProfessorAulasConjuntas(IDSumario As Integer, AnoLectivo As Integer, DataMinimaParaNumeracao As Date, DataMaximaParaNumeracao As Date, IDGrupoAulasConjuntas As Integer, FK_Professor As Integer, DataSumario As Date, FK_TempoLectivo As Integer, FK_Disciplina As Integer,
                                              FK_DistribuicaoModulo As Integer, NumeroSumario As Integer, DescricaoSumario As String, HoraInicio As String, HoraFim As String, TipoDeSumario As Integer, IDUtilizador As Integer, TipoUtilizador As String, EnderecoIP As String, GravacaoForcada As Boolean, ParteAssincrona As Integer, SumarioNaoNumerado As Boolean) As Integer

            Dim ServicoModulo As New ModuloService
            Dim ServicoAnoLectivo As New AnoLectivoService
            Dim GuidAC As String = ""
            ' Only the group's Grupo number is used; it selects which professor-turnos receive a
            ' new summary.
            Dim GrupoAulasConjunta As New GrupoAulasConjunta(IDGrupoAulasConjuntas)
            Dim IDSumarioGravado As Integer = 0

            ' The module-distribution record supplies Fk_ModuloCurricular, which is resolved again
            ' for each class's own curricular offering.
            Dim DistribuicaoModulo As New DistribuicaoModulo(FK_DistribuicaoModulo)

            ' A new joint lesson gets a fresh GUID that links all the summaries written below. An
            ' existing one reuses the GUID stored on that summary.
            If IDSumario = 0 Then
                GuidAC = System.Guid.NewGuid.ToString
            Else
                Dim Sumario As New ProfessorSumario(IDSumario)
                GuidAC = Sumario.SumarioAulasConjuntas
            End If

            ' An existing summary without a GUID is not a joint lesson, so nothing is saved and 0
            ' is returned.
            If Trim(GuidAC) = "" Then
                Return 0
            End If

            'Criar tabela com os sumários a gravar
            Dim tabDadosSumarios As New DataSet

            ' For a new lesson the targets are this professor's active professor-turnos in the
            ' group and academic year. For an edit they are all ProfessorSumario rows that already
            ' carry the GUID, and their own keys are used.
            If IDSumario = 0 Then
                tabDadosSumarios = DB.Select(New Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, "IDOfertaTurno", AggregateFunction.GroupBy),
                                New Aggregate(GrupoAulasConjunta.Pk_GrupoAulasConjuntasColumn, "IDAulasConjuntas", AggregateFunction.GroupBy),
                                New Aggregate(OfertaCurricular.Pk_OfertaCurricularColumn, "IDOfertaCurricular", AggregateFunction.GroupBy),
                                New Aggregate(OfertaCurricular.Fk_TurmaColumn, "Fk_Turma", AggregateFunction.GroupBy),
                                New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, "Fk_Disciplina", AggregateFunction.GroupBy)).
                                From(ProfessorTurno.Schema).
                                InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                                            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                                            .InnerJoin(GrupoAulasConjunta.Fk_OfertaTurnoProfessorColumn, ProfessorTurno.Pk_ProfessorTurnoColumn) _
                                            .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                                            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                                            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                                            .Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(FK_Professor) _
                                            .And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                                            .And(GrupoAulasConjunta.Columns.Grupo).IsEqualTo(GrupoAulasConjunta.Grupo) _
                                            .And(ProfessorTurno.Columns.Activo).IsNotEqualTo(0).ExecuteDataSet
            Else
                tabDadosSumarios = DB.Select().From(ProfessorSumario.Schema).Where(ProfessorSumario.Columns.SumarioAulasConjuntas).IsEqualTo(GuidAC).ExecuteDataSet
            End If


            For Each row As DataRow In tabDadosSumarios.Tables(0).Rows
                Dim Fk_ProfessorSumario As Integer = 0
                Dim Fk_Turma As Integer = 0
                Dim FK_OfertaTurno As Integer = 0
                Dim FK_DistribuicaoModulo2 As Integer = 0

                ' Fk_ProfessorSumario stays 0 on the new path and takes the existing row's key on
                ' the edit path; that value is the first argument to GavaSumarioProfessor.
                If IDSumario = 0 Then
                    Fk_Turma = CInt(row("FK_Turma"))
                    FK_OfertaTurno = CInt(row("IDOfertaTurno"))
                    ' Looks up the distribution of the same curricular module within this class's
                    ' offering, so each class gets its own module distribution.
                    FK_DistribuicaoModulo2 = ServicoModulo.DaIDDistribuicaoModulo(CInt(row("IDOfertaCurricular")), DistribuicaoModulo.Fk_ModuloCurricular, True, True)
                Else
                    Fk_ProfessorSumario = CInt(row("PK_ProfessorSumario"))
                    Fk_Turma = CInt(row("FK_Turma"))
                    FK_OfertaTurno = CInt(row("FK_OfertaTurno"))
                    FK_DistribuicaoModulo2 = CInt(row("FK_DistribuicaoModulo"))
                End If

                ' The Then branch is empty: a row without a module distribution is skipped unless
                ' the summary is unnumbered.
                If FK_DistribuicaoModulo2 = 0 AndAlso SumarioNaoNumerado = False Then
                Else
                    Dim Fk_Disciplina2 As Integer = row.Try("FK_Disciplina", 0)
                    ' For these two discipline ids the discipline is always looked up from the
                    ' turno. For any other id the lookup happens only when a turno is set. In both
                    ' cases a result of 0 falls back to the discipline that was passed in.
                    If {19, 20}.Contains(FK_Disciplina) Then
                        'Buscar o FK_Disciplina da ofertaTurno, sempre que
                        'o utilizador estiver a gravar C. Geral - Sala Estudo
                        Fk_Disciplina2 = ServicoCurso.GetPKDisciplinaPelaOfertaTurno(FK_OfertaTurno)
                        If Fk_Disciplina2 = 0 Then
                            Fk_Disciplina2 = FK_Disciplina
                        End If
                    Else
                        If FK_OfertaTurno > 0 Then
                            Fk_Disciplina2 = ServicoCurso.GetPKDisciplinaPelaOfertaTurno(FK_OfertaTurno)
                            If Fk_Disciplina2 = 0 Then
                                Fk_Disciplina2 = FK_Disciplina
                            End If
                        End If
                    End If

                    ' The lesson time is looked up for this class from the start time with a first
                    ' argument of 1; if none is found, the time passed in is used.
                    Dim FK_TempoLectivo2 As Integer = ServicoAnoLectivo.GetPKTempoLectivo(1, AnoLectivo, HoraInicio, Fk_Turma)
                    If FK_TempoLectivo2 = 0 Then
                        FK_TempoLectivo2 = FK_TempoLectivo
                    End If

                    ' IDSumarioGravado is overwritten on each saved row, so the result is the id
                    ' from the last row processed. If every row is skipped the result stays 0.
                    IDSumarioGravado = ServicoProfessor.GavaSumarioProfessor(Fk_ProfessorSumario, FK_Professor, DataSumario, FK_TempoLectivo2, Fk_Turma, FK_OfertaTurno, Fk_Disciplina2, FK_DistribuicaoModulo2, NumeroSumario, DescricaoSumario, HoraInicio, HoraFim, GuidAC, TipoDeSumario, IDUtilizador, TipoUtilizador, EnderecoIP, GravacaoForcada, ParteAssincrona, SumarioNaoNumerado)

                    ' Numbering is recalculated right after each save, within the given date
                    ' range, for just this turno, discipline and class.
                    Dim ListaOfertaTurnoProfessor As New List(Of Integer)
                    ListaOfertaTurnoProfessor.Add(FK_OfertaTurno)
                    ServicoProfessor.GravaNumeracaoSumarios(DataMinimaParaNumeracao, DataMaximaParaNumeracao, FK_Professor, ListaOfertaTurnoProfessor, Fk_Disciplina2, Fk_Turma)
                End If
            Next

            Return IDSumarioGravado
        End Function

        ''' <summary>
        ''' Returns the distinct turno ids of all summaries that share the GUID. The list is never
        ''' empty: a blank GUID, or no non-null turno, yields a single -1.
        ''' </summary>
        Public Function DaListaIDOfertaTurnoSumarioAulasConjuntas(GuidAC As String) As List(Of Integer)

            Dim ListaIDSumarios As New List(Of Integer)

            If Trim(GuidAC) = "" Then
                ListaIDSumarios.Add(-1)
                Return ListaIDSumarios
            End If

            ' Grouping on Fk_OfertaTurno removes duplicates, and the null check below leaves out
            ' summaries without a turno.
            Dim tabSumarios As DataSet = DB.Select(New Aggregate(ProfessorSumario.Fk_OfertaTurnoColumn, "IDOfertaTurno", AggregateFunction.GroupBy)).From(ProfessorSumario.Schema).Where(ProfessorSumario.Columns.SumarioAulasConjuntas).IsEqualTo(GuidAC).ExecuteDataSet

            For Each row As DataRow In tabSumarios.Tables(0).Rows
                If Not row("IDOfertaTurno") Is DBNull.Value Then
                    ListaIDSumarios.Add(CInt(row("IDOfertaTurno")))
                End If
            Next
            If ListaIDSumarios.Count = 0 Then
                ListaIDSumarios.Add(-1)
            End If

            Return ListaIDSumarios

        End Function

        ''' <summary>
        ''' Returns the distinct class ids of the summaries that share the given summary's GUID. The
        ''' list is empty when that summary has no GUID.
        ''' </summary>
        Public Function GetListaPksTurmasAulasConjuntas(IDSumario As Integer) As List(Of Integer)

            Dim ListaIDSumarios As New List(Of Integer)
            Dim Sumario As New ProfessorSumario(IDSumario)

            If Trim(Sumario.SumarioAulasConjuntas) = "" Then
                Return ListaIDSumarios
            End If


            ' The GUID is read from the loaded summary, so the given summary's own class is
            ' included in the result.
            Dim tabSumarios As DataSet = DB.Select(New Aggregate(ProfessorSumario.Fk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy)).From(ProfessorSumario.Schema).Where(ProfessorSumario.Columns.SumarioAulasConjuntas).IsEqualTo(Sumario.SumarioAulasConjuntas).ExecuteDataSet
            ListaIDSumarios = tabSumarios.Tables(0).Distinct("IDTurma").ToList()

            Return ListaIDSumarios
        End Function

        ''' <summary>
        ''' Returns the keys of every summary in the same joint lesson, including the given summary.
        ''' The list is empty when that summary has no GUID.
        ''' </summary>
        Public Function DaListaIDsSumarioAulasConjuntas(IDSumario As Integer) As List(Of Integer)

            Dim ListaIDSumarios As New List(Of Integer)

            Dim Sumario As New ProfessorSumario(IDSumario)

            If Trim(Sumario.SumarioAulasConjuntas) = "" Then
                Return ListaIDSumarios
            End If

            Dim tabSumarios As DataSet = DB.Select(New Aggregate(ProfessorSumario.Pk_ProfessorSumarioColumn, "IDSumario", AggregateFunction.GroupBy)).From(ProfessorSumario.Schema).Where(ProfessorSumario.Columns.SumarioAulasConjuntas).IsEqualTo(Sumario.SumarioAulasConjuntas).ExecuteDataSet

            ' Null keys are skipped; every remaining key is added once, because the query groups
            ' by the key.
            For Each row As DataRow In tabSumarios.Tables(0).Rows
                If Not row("IDSumario") Is DBNull.Value Then
                    ListaIDSumarios.Add(CInt(row("IDSumario")))
                End If
            Next

            Return ListaIDSumarios

        End Function

#End Region

    End Class
End Namespace
