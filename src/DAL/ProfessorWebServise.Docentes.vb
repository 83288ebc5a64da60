' Queries about teachers (Professor), their class assignments and their lesson summaries
' (ProfessorSumario), built mostly with the SubSonic query builder. Where conditions are written
' by hand, the SQL text goes through Q with named parameters. Assignment queries follow the chain
' ProfessorTurno → OfertaTurno → OfertaCurricular, and from there join Turma, DistribuicaoModulo
' or the curricular matrix as each method needs. Summary methods group summaries by their
' shared-class key, number them per module, pick the module for a new summary, or hand a summary
' for another turno of the same timetable slot to ProfessorService.GavaSumarioProfessor. None of
' the methods shown reads or writes a field; each works only from its arguments and the database.
Imports BriteRix.DALIDENT
Imports BriteRix.DALPROF
Imports BriteRix.DALDTOs
Imports BriteRix.MobileModels
Imports InovarDAL.DALINOV
Imports SubSonic
Imports System.Data.SqlClient

Namespace DAL

    Partial Public Class ProfessorWebServise

        ''' <summary>
        ''' Maps each given summary ID to the IDs of every summary sharing its SumarioAulasConjuntas
        ''' key, in two queries: first the distinct keys used by the given summaries, then all
        ''' summaries carrying any of those keys. Example: given [4, 5], summary 4 has key K,
        ''' summary 5 has none, and summaries 4 and 9 both have K; the result is {4: [4, 9]}, and 5
        ''' gets no entry.
        ''' </summary>
        Public Function GetListaIDsSumarioAulasConjuntas(ByVal LIDSumarioBase As List(Of Integer)) As Dictionary(Of Integer, List(Of Integer))

            Dim DicSumario As New Dictionary(Of Integer, List(Of Integer))
            ' An empty input returns an empty dictionary without touching the database.
            If LIDSumarioBase.Count = 0 Then Return DicSumario

            'vai retornar o ID da AulaConjunta e lista dos sumarios
            Dim ds As DataSet = DB.Select(
                New Aggregate(ProfessorSumario.SumarioAulasConjuntasColumn, "AulaC", AggregateFunction.GroupBy)) _
                .From(ProfessorSumario.Schema) _
                .Where(ProfessorSumario.Columns.Pk_ProfessorSumario).In(LIDSumarioBase) _
                .And(ProfessorSumario.Columns.SumarioAulasConjuntas).IsNotNull _
                .And(ProfessorSumario.Columns.SumarioAulasConjuntas).IsNotEqualTo("") _
                .ExecuteDataSet

            If ds.Tables(0).Rows.Count = 0 Then Return DicSumario

            ' The GroupBy on the key column already yields one row per key; this turns that column
            ' into a list of key strings.
            Dim lstIDSumarioAulaConjunta As List(Of String) = ds.Tables(0).Distinct(Of String)("AulaC").ToList

            ' The SQL only excludes NULL and exactly "", so keys made only of spaces get through
            ' it and are dropped here. A base summary with such a key then finds no row later and
            ' gets no entry.
            lstIDSumarioAulaConjunta.RemoveAll(Function(x As String) (Trim(x) = ""))
            If lstIDSumarioAulaConjunta.Count = 0 Then Return DicSumario

            ' Reuses ds for every summary whose key is one of the found keys, with one row per
            ' (ID, key) pair. Base summaries come back too, because they carry those keys.
            ds = DB.Select(
                New Aggregate(ProfessorSumario.Pk_ProfessorSumarioColumn, "IDSumario", AggregateFunction.GroupBy),
                New Aggregate(ProfessorSumario.SumarioAulasConjuntasColumn, "AulaC", AggregateFunction.GroupBy)) _
                .From(ProfessorSumario.Schema) _
                .Where(ProfessorSumario.Columns.SumarioAulasConjuntas).In(lstIDSumarioAulaConjunta) _
                .ExecuteDataSet

            For Each SumarioID As Integer In LIDSumarioBase

                Dim IDChaveSumariosConjuntos As String = ""
                ' Finds the base summary's own row; SumarioID is an Integer, so the filter text is
                ' a plain number such as "IDSumario = 4".
                Dim arr() As DataRow = ds.Tables(0).Select("IDSumario = " & SumarioID & "")

                If arr IsNot Nothing Then
                    If arr.Count > 0 Then
                        ' Only the first matching row's key is used, with "" when the column is
                        ' missing or null.
                        IDChaveSumariosConjuntos = arr(0).Try("AulaC", "")
                    End If
                End If

                ' Summaries with no usable key are skipped, so they are absent from the result
                ' rather than mapped to an empty list.
                If IDChaveSumariosConjuntos <> "" Then
                    Dim lstAulasConjuntas As New List(Of Integer)

                    ' Collects every row sharing the key, including the base summary itself, so
                    ' each list contains its own key ID.
                    Dim arrIDSumarios() As DataRow = ds.Tables(0).Select("AulaC = '" & IDChaveSumariosConjuntos & "'")
                    For Each Row As DataRow In arrIDSumarios
                        lstAulasConjuntas.Add(Row.Try("IDSumario", 0))
                    Next

                    ' If the input repeats an ID, only the first list built for it is kept.
                    If Not DicSumario.ContainsKey(SumarioID) Then
                        DicSumario.Add(SumarioID, lstAulasConjuntas)
                    End If
                End If
            Next

            Return DicSumario
        End Function
        ''' <summary>
        ''' True when at least one ProfessorTurno is attached to any OfertaTurno of the
        ''' OfertaCurricular that owns the given DistribuicaoModulo. The GroupBy only makes rows
        ''' distinct; the method only tests whether any row exists.
        ''' </summary>
        Public Function checkProfessorAssociadoDisciplinaModulo(ByVal PKDistribuicaoModulo As Integer) As Boolean
            Dim ds As DataSet = DB.Select(New Aggregate(ProfessorTurno.Pk_ProfessorTurnoColumn, "ID", AggregateFunction.GroupBy)) _
            .From(ProfessorTurno.Schema) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
            .Where(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo).IsEqualTo(PKDistribuicaoModulo) _
            .ExecuteDataSet()

            If ds.Tables(0).Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Distinct OfertaCurricular keys in the given turma where the professor is attached to an
        ''' OfertaTurno whose Numero is greater than 1.
        ''' </summary>
        Public Function GetListaFKOfertasCurricularesProfessor(ByVal IDProfessor As Integer, ByVal IDTurma As Integer) As List(Of Integer)
            Dim lstFKofertasCurriculares As New List(Of Integer)

            Dim ds As New DataSet
            ds = DB.Select("DISTINCT " + OfertaCurricular.Columns.Pk_OfertaCurricular) _
                .From(ProfessorTurno.Schema) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                .Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
                .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                .And(OfertaTurno.Columns.Numero).IsGreaterThan(1) _
                .ExecuteDataSet()

            If ds.Tables(0).Rows.Count = 0 Then
                ' With no match the result is [-1] instead of an empty list, so callers always
                ' receive at least one value.
                lstFKofertasCurriculares.Add(-1)
            Else
                lstFKofertasCurriculares = ds.Tables(0).Distinct("Pk_OfertaCurricular").ToList
            End If

            Return lstFKofertasCurriculares
        End Function
        ''' <summary>
        ''' Same query and -1 rule as GetListaFKOfertasCurricularesProfessor, but spanning every
        ''' turma of the given AnoLectivo through a join on Turma.
        ''' </summary>
        Public Function GetListaOfertasCurricularesProfessor_TT(ByVal IDProfessor As Integer, ByVal AnoLetivo As Integer) As List(Of Integer)
            Dim lstFKofertasCurriculares As New List(Of Integer)

            Dim ds As New DataSet
            ds = DB.Select("DISTINCT " + OfertaCurricular.Columns.Pk_OfertaCurricular) _
                .From(ProfessorTurno.Schema) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                .Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
                .And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLetivo) _
                .And(OfertaTurno.Columns.Numero).IsGreaterThan(1) _
                .ExecuteDataSet()

            If ds.Tables(0).Rows.Count = 0 Then
                lstFKofertasCurriculares.Add(-1)
            Else
                lstFKofertasCurriculares = ds.Tables(0).Distinct("Pk_OfertaCurricular").ToList
            End If

            Return lstFKofertasCurriculares
        End Function

        Public Function GetDataSumario(ByVal PKSumario As Integer) As Date
            ' Fallback returned when the summary has no date: 1900-01-01.
            Dim BDSumario As New DateTime(1900, 1, 1)

            ' The ActiveRecord constructor loads the row for PKSumario.
            Dim sumario As New ProfessorSumario(PKSumario)
            If sumario.DataSumarioHasValue Then
                BDSumario = sumario.DataSumario
            End If

            ' Only the date part is returned, so any time stored in DataSumario is discarded.
            Return BDSumario.Date
        End Function

        ''' <summary>
        ''' Builds DTOs for the given professor keys from the identification database, ordered by
        ''' Nome.
        ''' </summary>
        Public Function GetDadosDocentes(ByVal LPksDocentes As List(Of Integer)) As List(Of DTOProfessores)
            ' An empty list is given the key 0, so the IN clause built from it has at least one
            ' value.
            If LPksDocentes.Count = 0 Then LPksDocentes.Add(0)
            Dim LOdtoProfessores As New List(Of DTOProfessores)
            Dim us As New UtilService
            ' Only the SELECT…FROM text is taken from the builder; the WHERE and ORDER BY are
            ' appended as text below.
            Dim query As String = BriteRix.DALIDENT.DB.Select().From(DALIDENT.Professor.Schema).BuildSqlStatement

            query &= "WHERE (" & Professor.Columns.Pk_Professor & " IN " & UtilService.BuildIN(LPksDocentes, "") & ") "
            query &= "ORDER BY " & Professor.Columns.Nome

            ' Runs against the "SubSonicProviderIdentificacao" provider's connection, not the
            ' default "SubSonicProvider" used elsewhere in this file.
            Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, query, GalmelioMais.Core.SQL.EmptyParam)

            For Each drow As DataRow In dt.Rows
                Dim NomeR As String = drow.Try("NomeReduzido", "")
                ' A blank NomeReduzido is replaced by UtilService.DaPrimeiroUltimoNome applied to
                ' the full Nome.
                If Trim(NomeR) = "" Then
                    NomeR = us.DaPrimeiroUltimoNome(drow.Try("Nome", ""))
                End If

                ' Arguments are positional; the two "" literals fill the slots after NumID with
                ' empty values.
                LOdtoProfessores.Add(New DTOProfessores(
                drow.Try("Nome", ""),
                NomeR,
                drow.Try("NumeroContribuinte", ""),
                drow.Try("Email", ""),
                drow.Try("FK_Escola", 0),
                drow.Try("PK_Professor", 0),
                drow.Try("Telefone", ""),
                drow.Try("NumID", ""),
                "", "",
                drow.Try("ProfessorExternoEscola", False)))
            Next

            Return LOdtoProfessores
        End Function

        ''' <summary>
        ''' Looks up a professor in an already-loaded list, usually the result of GetDadosDocentes.
        ''' </summary>
        Public Function GetInfoDocente(ByVal LdtoD As List(Of DTOProfessores), ByVal FKProfessor As Integer) As DTOProfessores
            ' Placeholder returned when FKProfessor is not in the list: empty texts, school 0, and
            ' the requested key as PK_Professor.
            Dim dtoP As New DTOProfessores("", "", "", "", 0, FKProfessor, "", "", "", "", False)

            If LdtoD.Exists(Function(x) x.PK_Professor = FKProfessor) Then
                dtoP = LdtoD.Where(Function(x) x.PK_Professor = FKProfessor).FirstOrDefault
            End If

            Return dtoP
        End Function

        'Retorna um dicionario com a chave igual ao IDSumario, e como valor a numeração da disciplina 
        Private Function GetSumariosComNumeracaoModulos(ByVal IDDisciplina As Integer, ByVal IDTurma As Integer, ByVal ListaIDOfertaTurno As List(Of Integer)) As Dictionary(Of Integer, Integer)
            ' Numbers each summary within its module. Rows come ordered by date and then by the
            ' time-slot Tempo, and a counter per FK_DistribuicaoModulo increments on each row.
            ' Example: rows (summary 10, module 5), (11, 7), (12, 5) give {10: 1, 11: 1, 12: 2}.
            Dim dicNumSumario As New Dictionary(Of Integer, Integer)

            Dim listaTurnos As New List(Of Integer)
            ' listaTurnos is the caller's list itself, so the 0 added below also appears in that
            ' list.
            listaTurnos = ListaIDOfertaTurno
            ' Turno 0 is always accepted, so summaries with Fk_OfertaTurno 0 are numbered together
            ' with those of the listed turnos.
            If Not listaTurnos.Contains(0) Then listaTurnos.Add(0)

            ' The join on AnoLectivoTempoLectivoTurma is there so the ORDER BY can use its Tempo
            ' column.
            Dim query As String = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario, ProfessorSumario.Columns.Fk_DistribuicaoModulo) _
                     .From(ProfessorSumario.Schema) _
                     .InnerJoin(AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn, ProfessorSumario.Fk_TempoLectivoColumn) _
                     .BuildSqlStatement

            query &= "WHERE (" & ProfessorSumario.Columns.Fk_Disciplina & " = @IDDisciplina) AND (" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) AND (" & ProfessorSumario.Columns.Fk_OfertaTurno & " IN " & UtilService.BuildIN(listaTurnos, "") & ") "
            query &= "ORDER BY " & ProfessorSumario.Columns.DataSumario & ", " & AnoLectivoTempoLectivoTurma.Columns.Tempo & " "

            Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, query, GalmelioMais.Core.SQL.Parameter("IDDisciplina", IDDisciplina), GalmelioMais.Core.SQL.Parameter("IDTurma", IDTurma))

            Dim dicSeq As New Dictionary(Of Integer, Integer)
            For Each drow As DataRow In dt.Rows
                Dim FKModulo As Integer = drow.Try("FK_DistribuicaoModulo", 0)

                ' A module seen for the first time starts at 0, and the increment below makes its
                ' first summary number 1.
                If Not dicSeq.ContainsKey(FKModulo) Then
                    dicSeq.Add(FKModulo, 0)
                End If

                dicSeq(FKModulo) += 1
                dicNumSumario.Add(drow.Try("Pk_ProfessorSumario", 0), dicSeq(FKModulo))
            Next

            Return dicNumSumario
        End Function

        ''' <summary>
        ''' Collects the email of each professor with an active ProfessorTurno on any offer of the
        ''' turma.
        ''' </summary>
        Public Function GetListaEmailsProfsDaTurma(ByVal pkturma As Integer) As List(Of String)

            Dim ProfService As New ProfessorService
            Dim us As New UtilService
            Dim lstemails As New List(Of String)

            ' Grouping by Fk_Professor gives one row per professor, so each email is added at most
            ' once per professor.
            Dim dsProfsTurma As DataSet = DB.Select(
                New Aggregate(ProfessorTurno.Fk_ProfessorColumn, "IDProfessor", AggregateFunction.GroupBy)) _
                .From(ProfessorTurno.Schema) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(pkturma) _
                .And(ProfessorTurno.Columns.Activo).IsNotEqualTo(0) _
                .ExecuteDataSet

            For Each drrowProf As DataRow In dsProfsTurma.Tables(0).Rows
                Dim IDProf As Integer = drrowProf.Try("IDProfessor", 0)
                ' Loads each professor's record one at a time, so one lookup runs per professor.
                Dim prof As New Professor(IDProf)

                ' Addresses rejected by UtilService.EmailValido are left out; the list may be
                ' shorter than the number of professors, or empty.
                If us.EmailValido(prof.Email) Then
                    lstemails.Add(prof.Email)
                End If
            Next

            Return lstemails
        End Function

        ''' <summary>
        ''' Suggests the module for a new summary: the module of the professor's most recent summary
        ''' for this discipline, turma and turno, as long as its delivered hours or time slots are
        ''' still below the planned amount. Otherwise it returns 0.
        ''' </summary>
        Public Function GetModuloParaNovoSumario(ByVal IDEscola As Integer, ByVal FKDisciplina As Integer, ByVal FKTurma As Integer, ByVal FKProfessor As Integer, ByVal FKOfertaTurno As Integer, ByVal ConfigOrdemNAturalModulos As Boolean, ByVal ValorFormulaMinutosTempo As Double, ByVal SumariosPorHoraInicioFim As Boolean) As Integer

            ' The DISTINCT covers the module, the training component and the date together, so a
            ' module can appear on several rows with different dates.
            Dim query As String = DB.Select("DISTINCT " & ProfessorSumario.Columns.Fk_DistribuicaoModulo, MatrizCurricular.Columns.Fk_ComponenteFormacao, ProfessorSumario.DataSumarioColumn.QualifiedName).From(ProfessorSumario.Schema) _
                .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
                .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                .BuildSqlStatement

            query = query & "WHERE (" & ProfessorSumario.Fk_ProfessorColumn.QualifiedName & " = @FKProfessor) AND (" & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " = @FKTurma) "
            query = query & "AND (" & ProfessorSumario.Fk_DisciplinaColumn.QualifiedName & " = @FKDisciplina) AND (" & ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & " = @FKOfertaTurno) "
            ' Newest date first, so row 0 below belongs to the latest summary.
            query = query & "ORDER BY " & ProfessorSumario.DataSumarioColumn.QualifiedName & " DESC "

            Dim FKModulo As Integer = 0
            Dim FKCF As Integer = 0
            Dim dtSumarios As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, query,
                                                                GalmelioMais.Core.SQL.Parameter("FKProfessor", FKProfessor),
                                                                GalmelioMais.Core.SQL.Parameter("FKTurma", FKTurma),
                                                                GalmelioMais.Core.SQL.Parameter("FKDisciplina", FKDisciplina),
                                                                GalmelioMais.Core.SQL.Parameter("FKOfertaTurno", FKOfertaTurno))

            If dtSumarios.Rows.Count > 0 Then
                Dim ModuloService As New ModuloService

                FKModulo = dtSumarios.Rows(0).Try("Fk_DistribuicaoModulo", 0)
                FKCF = dtSumarios.Rows(0).Try("Fk_ComponenteFormacao", 0)

                ' Planned total for the module, with a 0 as the last argument.
                Dim HTRProgramadasModulo As Double = ModuloService.DaTotalHorasTemposModuloDisciplinaPrevistos(FKTurma, FKDisciplina, FKModulo, IDEscola, SumariosPorHoraInicioFim, ConfigOrdemNAturalModulos, FKCF, 0)
                ' Delivered total counts summaries of the given turno and of turno 0.
                Dim HTRDadasModulo As Double = ModuloService.DaTotalHorasTemposModuloDisciplinaDados(FKTurma, FKDisciplina, FKModulo, {0, FKOfertaTurno}.ToList, SumariosPorHoraInicioFim, ValorFormulaMinutosTempo)
                ' Example: with 30 planned and 28 delivered the module is returned; with 30
                ' delivered it is not, and the method falls through to 0.
                If HTRDadasModulo < HTRProgramadasModulo Then Return FKModulo
            End If

            Return 0
        End Function

        ''' <summary>
        ''' Verifica se existe alguma aula conjunta de um sumário de um professor, sendo do mesmo, mas para outro turno
        ''' </summary>
        Public Sub CheckGravacaoSumarioProfessorVariosTurnos(ByVal FK_Professor As Integer, ByVal DataSumario As Date, ByVal FK_TempoLectivo As Integer, ByVal FK_Turma As Integer, ByVal FK_OfertaTurno As Integer, ByVal FK_Disciplina As Integer, ByVal FK_DistribuicaoModulo As Integer, ByVal NumeroSumario As Integer, ByVal DescricaoSumario As String, ByVal HoraInicio As String, ByVal HoraFim As String, ByVal AulasConjuntas As String, ByVal TipoDoSumario As Integer, ByVal IDUtilizador As Integer, ByVal TipoUtilizador As String, ByVal EnderecoIP As String, ByVal SumarioNaoNumerado As Boolean)
            ' Runs only for a summary that has no AulasConjuntas value and belongs to a specific
            ' turno (FK_OfertaTurno not 0).
            If AulasConjuntas <> "" OrElse FK_OfertaTurno = 0 Then Exit Sub

            Dim AnoLectivoService As New AnoLectivoService
            Dim AnoLectivoTempoLectivoTurma As New AnoLectivoTempoLectivoTurma(FK_TempoLectivo)

            ' The slot number from the time-slot record, matched against HorarioData.TempoLectivo
            ' below.
            Dim Tempo As Integer = AnoLectivoTempoLectivoTurma.Tempo

            'tenta verificar se existe uma aula inferior do mesmo docente, para uma das disciplinas do professor

            Dim SQL As String = "SELECT DISTINCT " & HorarioData.Fk_OfertaTurnoColumn.QualifiedName & " "
            ' Finds other turnos for which the same professor has a timetable entry on the same
            ' day, turma, discipline and slot number.
            SQL &= "FROM " & Tables.OfertaTurno & " INNER JOIN "
            ' HorarioData must match the OfertaTurno on both the turno key and the curricular
            ' offer.
            SQL &= Tables.HorarioData & " ON " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = " & HorarioData.Fk_OfertaTurnoColumn.QualifiedName & " AND "
            SQL &= OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & HorarioData.Fk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.ProfessorTurno & " ON " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = " & ProfessorTurno.Fk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
            ' Nested join: DistribuicaoCurricular, OfertaCurricular and MatrizCurricular are
            ' joined as a group, and that group is attached to OfertaTurno by the trailing ON
            ' clause two lines down.
            SQL &= Tables.DistribuicaoCurricular & " INNER JOIN "
            SQL &= Tables.OfertaCurricular & " ON " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " = " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " ON "
            SQL &= OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " "

            SQL &= "WHERE  (" & ProfessorTurno.Fk_ProfessorColumn.QualifiedName & " = @FK_Professor) AND " & UtilService.SQLDateEqual(HorarioData.DataColumn.QualifiedName, DataSumario.Date) & " AND (" & HorarioData.Fk_TurmaColumn.QualifiedName & " = @FK_Turma) AND "
            ' Excludes turno 0 and the summary's own turno, leaving only a different, specific
            ' turno; the discipline is checked through MatrizCurricular.
            SQL &= "(NOT (" & HorarioData.Fk_OfertaTurnoColumn.QualifiedName & " IN (0, @FK_OfertaTurno))) AND (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = @FK_Disciplina) AND (" & HorarioData.TempoLectivoColumn.QualifiedName & " = @Tempo) "

            Dim dtAulasProfessor As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, GalmelioMais.Core.SQL.Parameter("FK_Professor", FK_Professor),
                GalmelioMais.Core.SQL.Parameter("FK_Turma", FK_Turma),
                GalmelioMais.Core.SQL.Parameter("FK_OfertaTurno", FK_OfertaTurno),
                GalmelioMais.Core.SQL.Parameter("FK_Disciplina", FK_Disciplina),
                GalmelioMais.Core.SQL.Parameter("Tempo", Tempo))

            If dtAulasProfessor.Rows.Count = 0 Then Exit Sub

            ' If several turnos match, only the first row is used; DISTINCT has no ORDER BY, so
            ' which turno that is is not fixed.
            Dim PKOfertaOutroTurno As Integer = dtAulasProfessor.Rows(0).Try("Fk_OfertaTurno", 0)

            If PKOfertaOutroTurno = 0 Then Exit Sub

            'então vai buscar o sumário para o outro turno

            Dim PKSumarioTurnoAnterior As Integer = 0

            ' Looks for an existing summary already written for the other turno with the same
            ' turma, slot, date, discipline, professor and module.
            SQL = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario).From(ProfessorSumario.Schema).BuildSqlStatement()
            SQL &= "WHERE (" & ProfessorSumario.Columns.Fk_Turma & " = @FK_Turma) AND (" & ProfessorSumario.Columns.Fk_TempoLectivo & " = @FK_TempoLectivo) AND (" & UtilService.SQLDateEqual(ProfessorSumario.Columns.DataSumario, DataSumario.Date) & ") "
            SQL &= "AND (" & ProfessorSumario.Columns.Fk_Disciplina & " = @FK_Disciplina) AND (" & ProfessorSumario.Columns.Fk_OfertaTurno & " = @PKOfertaOutroTurno) AND (" & ProfessorSumario.Columns.Fk_Professor & " = @FK_Professor) "
            SQL &= "AND (" & ProfessorSumario.Columns.Fk_DistribuicaoModulo & " = @FK_DistribuicaoModulo) "

            ' Parameter names must match the @-names in the SQL text above, e.g.
            ' PKOfertaOutroTurno.
            Dim dtSumarioAnterior As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL,
                                                                       GalmelioMais.Core.SQL.Parameter("FK_Turma", FK_Turma),
                                                                       GalmelioMais.Core.SQL.Parameter("FK_TempoLectivo", FK_TempoLectivo),
                                                                       GalmelioMais.Core.SQL.Parameter("FK_Disciplina", FK_Disciplina),
                                                                       GalmelioMais.Core.SQL.Parameter("PKOfertaOutroTurno", PKOfertaOutroTurno),
                                                                       GalmelioMais.Core.SQL.Parameter("FK_Professor", FK_Professor),
                                                                       GalmelioMais.Core.SQL.Parameter("FK_DistribuicaoModulo", FK_DistribuicaoModulo))

            ' With no existing summary PKSumarioTurnoAnterior stays 0.
            If dtSumarioAnterior.Rows.Count > 0 Then
                PKSumarioTurnoAnterior = dtSumarioAnterior.Rows(0).Try("Pk_ProfessorSumario", 0)
            End If

            'então grava como aulas conjuntas
            Dim ProfessorService As New ProfessorService

            ' Passes the same content under the other turno's key and the found summary key (or
            ' 0). AulasConjuntas is passed as "", so that summary also qualifies for the check at
            ' the top of this method if it runs for it.
            ProfessorService.GavaSumarioProfessor(PKSumarioTurnoAnterior, FK_Professor, DataSumario, FK_TempoLectivo, FK_Turma, PKOfertaOutroTurno, FK_Disciplina, FK_DistribuicaoModulo, NumeroSumario, DescricaoSumario, HoraInicio, HoraFim, "", TipoDoSumario, IDUtilizador, TipoUtilizador, EnderecoIP, False, 0, SumarioNaoNumerado)

        End Sub

        ''' <summary>
        ''' Professors with an active ProfessorTurno in any turma of the given AnoLectivo and school
        ''' grouping.
        ''' </summary>
        Public Function GetDocentesDaEscola(ByVal AnoLetivo As Integer, ByVal IDEscolaAgrupamento As Integer) As List(Of Professor)
            Dim ds As DataSet = DB.Select(("DISTINCT " & ProfessorTurno.Columns.Fk_Professor)) _
            .From(ProfessorTurno.Schema) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
            .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLetivo) _
            .And(Turma.Columns.Fk_EscolaAgrupamento).IsEqualTo(IDEscolaAgrupamento) _
            .And(ProfessorTurno.Columns.Activo).IsNotEqualTo(0) _
            .ExecuteDataSet

            Dim LPksDocentes As List(Of Integer) = ds.Tables(0).Distinct("Fk_Professor").ToList
            ' Returns early when no professor matches, so the IN load below never runs with an
            ' empty list.
            If LPksDocentes.Count = 0 Then Return New List(Of Professor)

            ' Loads the full Professor records for the keys in one collection query.
            Dim list As List(Of Professor) = New ProfessorCollection().Where(Professor.Columns.Pk_Professor, Comparison.In, LPksDocentes).Load().GetList

            ' A Nothing result from the collection is also turned into an empty list, so callers
            ' never receive Nothing.
            If list Is Nothing Then
                Return New List(Of Professor)
            Else
                Return list
            End If
        End Function

        ''' <summary>
        ''' Distinct school groupings of the turmas where the professor has an active assignment in
        ''' the given AnoLectivo; the list is empty when there are none.
        ''' </summary>
        Public Function GetEscolasDoDocente(ByVal AnoLetivo As Integer, ByVal IDDocente As Integer) As List(Of Integer)
            Dim ds As DataSet = DB.Select(("DISTINCT " & Turma.Columns.Fk_EscolaAgrupamento)) _
            .From(ProfessorTurno.Schema) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
            .Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLetivo) _
            .And(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDDocente) _
            .And(ProfessorTurno.Columns.Activo).IsNotEqualTo(0) _
            .ExecuteDataSet

            Return ds.Tables(0).Distinct("Fk_EscolaAgrupamento").ToList
        End Function

    End Class

End Namespace
