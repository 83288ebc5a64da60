' Persists and queries records tied to teachers' class and course duties. It covers
' pedagogical-team meeting minutes with their classes, agenda items and extra attendees, and the
' per-class and per-course summaries. Checks report whether a teacher directs a class or course,
' or already has summaries recorded. Related queries number lesson summaries, mark which lesson
' slots of a day are taken, and find an active assignment's start and end dates. Most queries run
' through the SubSonic query builder, sometimes with hand-appended WHERE text and named parameters
' passed to SQL.Q. The final method builds a fixed-column trainer table, enriched from the
' personnel records when either flag is set.
Imports BriteRix.DALIDENT
Imports BriteRix.DALDTOs
Imports BriteRix.DAL

Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core
Imports InovarMais.BLL.ModDSD

Namespace DAL

    Partial Public Class ProfessorService

        ''' <summary>
        ''' Saves a minute and then its dependents. The minute is saved first because every child
        ''' row takes its foreign key from ActaAgravar.Pk_EquipaPedagogicaActas, read after Save so
        ''' a newly inserted minute supplies its key. Class links are only added, never updated or
        ''' removed. Agenda items and extra attendees are loaded by their DTO keys and overwritten;
        ''' rows absent from the lists are left in place.
        ''' </summary>
        Sub GravaActaEquipaPegagogica(IDActa As Integer, ListaIDTurma As List(Of Integer), Data As Date, Hora As String, IDPresidente As Integer, IDSecretario As Integer, TextoActa As String, Bloqueada As Boolean, ByVal ListaOrdem As List(Of DTOActasOrdemTrabalho), ByVal ListaOutros As List(Of DTOActasOutrosElementos), ByVal NomeSala As String, ByVal UtilizadorLOG As String, ByVal numAta As String)
            Dim ActaAgravar As New EquipaPedagogicaActa(IDActa)
            ActaAgravar.Data = Data
            ActaAgravar.Hora = Hora
            ActaAgravar.Fk_Presidente = IDPresidente
            ActaAgravar.Fk_Secretario = IDSecretario
            ActaAgravar.Acta = TextoActa
            ActaAgravar.ActaBloqueada = Bloqueada
            ActaAgravar.NomeSala = NomeSala
            ActaAgravar.Numero = numAta
            ActaAgravar.Save(UtilizadorLOG)

            ' Loads the class links already stored for this minute once, so the loop below can
            ' test membership in memory instead of querying per class.
            Dim ListaTurmas = (New EquipaPedagogicaActasTurmaCollection).Where(EquipaPedagogicaActasTurma.Columns.Fk_EquipaPedagogicaActas, ActaAgravar.Pk_EquipaPedagogicaActas).Load().GetList()

            For Each IDTurma In ListaIDTurma
                ' When a link for this class already exists nothing is written, so repeating a
                ' class ID in ListaIDTurma or saving the same minute twice creates no duplicate
                ' link rows.
                Dim JaExisteTurma As EquipaPedagogicaActasTurma = ListaTurmas.Find(Function(x) x.Fk_Turma = IDTurma)
                If Not JaExisteTurma Is Nothing Then
                Else
                    Dim TurmaAgravar As New EquipaPedagogicaActasTurma
                    TurmaAgravar.Fk_Turma = IDTurma
                    TurmaAgravar.Fk_EquipaPedagogicaActas = ActaAgravar.Pk_EquipaPedagogicaActas
                    ' Unlike the other saves in this method, the link row is saved without
                    ' UtilizadorLOG.
                    TurmaAgravar.Save()
                End If
            Next

            For Each Ordem In ListaOrdem
                ' The entity is constructed from the DTO key, so an item carrying an existing key
                ' is rewritten in place. It is also re-pointed to this minute through
                ' Fk_EquipaPedagogicaActas.
                Dim OrdemTrab As New EquipaPedagogicaActasOrdemTrabalho(Ordem.PK_EquipaPedagogicaActasOrdemTrabalhos)
                OrdemTrab.Fk_EquipaPedagogicaActas = ActaAgravar.Pk_EquipaPedagogicaActas
                OrdemTrab.OrdemTrabalhos = Ordem.Descricao
                OrdemTrab.Save(UtilizadorLOG)
            Next

            For Each Outro In ListaOutros
                ' Same load-by-key-and-overwrite pattern as the agenda items, copying subject,
                ' teacher, user key and e-mail from the DTO.
                Dim OutroEl As New EquipaPedagogicaActasOutrosElemento(Outro.PK_EquipaPedagogicaActasOutrosElementos)
                OutroEl.Fk_EquipaPedagogicaActas = ActaAgravar.Pk_EquipaPedagogicaActas
                OutroEl.Disciplina = Outro.Disciplina
                OutroEl.Professor = Outro.Professor
                OutroEl.Fk_Utilizador = Outro.FK_Utilizador
                OutroEl.EMail = Outro.EMail
                OutroEl.Save(UtilizadorLOG)
            Next

        End Sub
        ''' <summary>
        ''' Only toggles the lock flag of a minute that already exists. IsNew guards against an
        ''' unknown IDActa, which would otherwise insert an empty minute.
        ''' </summary>
        Sub BloqueiaDesbloqueiaActa(IDActa As Integer, Valor As Boolean, ByVal UtilizadorLOG As String)
            Dim ActaAtualizar As New EquipaPedagogicaActa(IDActa)
            If Not ActaAtualizar.IsNew Then
                ActaAtualizar.ActaBloqueada = Valor
                ActaAtualizar.Save(UtilizadorLOG)
            End If
        End Sub

        ''' <summary>
        ''' Returns the number the next summary would receive: the count of matching numbered
        ''' summaries plus one. For example, three matching numbered summaries give 4, and none
        ''' gives 1. Only the primary keys are selected, because the rows themselves are only
        ''' counted.
        ''' </summary>
        Public Function GetNumeracaoSumario(ByVal IDDisciplina As Integer, ByVal IDOfertaTurno As Integer, ByVal IDTurma As Integer, ByVal DataSumario As Date) As Integer
            Dim sSQL As String = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario).
                From(ProfessorSumario.Schema).BuildSqlStatement()

            ' The WHERE text is appended to the builder's SELECT...FROM output by hand, so it must
            ' begin with a space-free keyword right after the generated statement. The IDs travel
            ' as @ parameters.
            sSQL += "WHERE (" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) AND " &
                "(" & ProfessorSumario.Columns.Fk_Disciplina & " = @IDDisciplina) AND " &
                "(" & ProfessorSumario.Columns.Fk_OfertaTurno & " = @IDOfertaTurno) "

            ' ISNULL maps a missing flag to 0, so summaries whose not-numbered flag is NULL are
            ' still counted as numbered.
            sSQL += " AND (ISNULL(" & ProfessorSumario.SumarioNaoNumeradoColumn.QualifiedName & ",0) = 0) "
            sSQL += " AND " & UtilService.SQLDateLessOrEqual(ProfessorSumario.Columns.DataSumario, DataSumario.Date)

            Dim dt = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL, Parameter(Of Integer)("IDTurma", IDTurma), Parameter(Of Integer)("IDDisciplina", IDDisciplina), Parameter(Of Integer)("IDOfertaTurno", IDOfertaTurno))

            Return (dt.Rows.Count + 1)
        End Function

        Public Function VerificaPodeApagarProfessorDaDisciplina_DTurma(ByVal IDTurma As Integer, ByVal IDProfessor As Integer, ByVal IDProfessorTurno As Integer) As Boolean
            Dim TurmaApagar As New Turma(IDTurma)

            If TurmaApagar.Fk_ProfessorDirectorTurma <> IDProfessor Then
                Return True
            End If

            Dim Qry As String = "SELECT " & ProfessorTurno.Pk_ProfessorTurnoColumn.QualifiedName & ", " & Turma.Fk_ProfessorDirectorTurmaColumn.QualifiedName & " "
            Qry = Qry & "FROM " & Tables.ProfessorTurno & " INNER JOIN "
            Qry = Qry & Tables.OfertaTurno & " ON " & ProfessorTurno.Fk_OfertaTurnoColumn.QualifiedName & " = " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
            Qry = Qry & Tables.Turma & " INNER JOIN "
            ' This nested JOIN ... JOIN ... ON ... ON form joins the class to its curricular offer
            ' first. The outer ON then ties the assignment's teacher to the class director and the
            ' assignment's offer to that curricular offer.
            Qry = Qry & Tables.OfertaCurricular & " ON " & Turma.Pk_TurmaColumn.QualifiedName & " = " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " ON " & ProfessorTurno.Fk_ProfessorColumn.QualifiedName & " = " & Turma.Fk_ProfessorDirectorTurmaColumn.QualifiedName & " AND "
            Qry = Qry & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " "
            Qry = Qry & "WHERE (" & Turma.Pk_TurmaColumn.QualifiedName & " = @IDTurma) AND (" & ProfessorTurno.Pk_ProfessorTurnoColumn.QualifiedName & " <> @IDProfessorTurno) "

            Dim dt = SQL.Q(GalmelioMais.Core.[Shared].BdItem.PED, Qry, Parameter(Of Integer)("IDTurma", IDTurma),
                                      Parameter(Of Integer)("IDProfessorTurno", IDProfessorTurno))

            ' At least one other assignment by the director in the class means the director keeps
            ' a link to it, so True is returned.
            Return dt.Rows.Count >= 1
        End Function
        ''' <summary>
        ''' Builds a map from lesson slot to whether the teacher already has a summary for that slot
        ''' on that day, in that class and shift. Slots 1 to 12 start as False.
        ''' </summary>
        Public Function DaListaSumariosTemposDiasMarcados(ByVal FKProfessor As Integer, ByVal FKOfertaTurno As Integer, ByVal IDTurma As Integer, ByVal DataSumario As Date) As Dictionary(Of Integer, Boolean)
            Dim SumariosMarcados As New Dictionary(Of Integer, Boolean)
            SumariosMarcados.Add(1, False)
            SumariosMarcados.Add(2, False)
            SumariosMarcados.Add(3, False)
            SumariosMarcados.Add(4, False)
            SumariosMarcados.Add(5, False)
            SumariosMarcados.Add(6, False)
            SumariosMarcados.Add(7, False)
            SumariosMarcados.Add(8, False)
            SumariosMarcados.Add(9, False)
            SumariosMarcados.Add(10, False)
            SumariosMarcados.Add(11, False)
            SumariosMarcados.Add(12, False)

            Dim sSQL As String = DB.Select(AnoLectivoTempoLectivoTurma.Columns.Tempo).
               From(ProfessorSumario.Schema).
                InnerJoin(AnoLectivoTempoLectivoTurma.Pk_AnoLectivoTempoLectivoColumn, ProfessorSumario.Fk_TempoLectivoColumn).BuildSqlStatement

            sSQL += "WHERE(" & ProfessorSumario.Columns.Fk_Professor & " = @FKProfessor) AND (" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma)  AND (" & ProfessorSumario.Columns.Fk_OfertaTurno & " = @FKOfertaTurno) AND (" & UtilService.SQLDateEqual(ProfessorSumario.Columns.DataSumario, DataSumario.Date) & ") "
            sSQL += "ORDER BY " & AnoLectivoTempoLectivoTurma.Columns.Tempo

            Dim dt = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL, Parameter(Of Integer)("FKProfessor", FKProfessor), Parameter(Of Integer)("IDTurma", IDTurma), Parameter(Of Integer)("FKOfertaTurno", FKOfertaTurno))

            For Each Reg As DataRow In dt.Rows
                ' Sets the flag for each slot found. A Tempo outside 1 to 12 (say 13) is not
                ' rejected: the Dictionary indexer adds it as a new key set to True. A NULL Tempo
                ' would make CInt throw.
                SumariosMarcados(CInt(Reg("Tempo"))) = True
            Next

            DaListaSumariosTemposDiasMarcados = SumariosMarcados
        End Function

        ''' <summary>
        ''' Lists a teacher's summaries of one type and school year, newest date first. Passing
        ''' IDTurma = 0 drops the class filter and returns them for every class.
        ''' </summary>
        Public Function DaListaSumariosDTurmaDCurso(ByVal FKProfessor As Integer, ByVal IDTurma As Integer, TipoSumario As String, AnoLectivo As Integer) As List(Of DTOSumarioDTurmaDCurso)
            Dim ListaSumarios As New List(Of DTOSumarioDTurmaDCurso)
            Dim DS As New DataSet

            If IDTurma = 0 Then
                DS = DB.Select().From(SumarioDTurmaDCurso.Schema).
                        Where(SumarioDTurmaDCurso.Columns.Fk_Professor).IsEqualTo(FKProfessor).
                        And(SumarioDTurmaDCurso.Columns.TipoSumario).Like(TipoSumario).
                        And(SumarioDTurmaDCurso.Columns.AnoLectivo).IsEqualTo(AnoLectivo).
                        OrderDesc(SumarioDTurmaDCurso.Columns.DataSumario).ExecuteDataSet
            Else
                DS = DB.Select().From(SumarioDTurmaDCurso.Schema).
                        Where(SumarioDTurmaDCurso.Columns.Fk_Professor).IsEqualTo(FKProfessor).
                        And(SumarioDTurmaDCurso.Columns.Fk_Turma).IsEqualTo(IDTurma).
                        And(SumarioDTurmaDCurso.Columns.TipoSumario).Like(TipoSumario).
                        And(SumarioDTurmaDCurso.Columns.AnoLectivo).IsEqualTo(AnoLectivo).
                        OrderDesc(SumarioDTurmaDCurso.Columns.DataSumario).ExecuteDataSet
            End If

            For Each Reg As DataRow In DS.Tables(0).Rows
                ' Columns are read by name from the untyped rows. A NULL in Sumario, TipoSumario
                ' or the key columns is passed to the DTO constructor as DBNull.
                ListaSumarios.Add(New DTOSumarioDTurmaDCurso(Reg("PK_SumarioDTurmaDCurso"), UtilService.CDateMinha(Reg("DataSumario")), Reg("Sumario"), Reg("FK_Professor"), Reg("FK_Turma"), Reg("TipoSumario"), Reg("AnoLectivo")))
            Next

            Return ListaSumarios
        End Function

        ''' <summary>
        ''' Upserts each summary by its DTO key: the entity is loaded by PK_SumarioDTurmaDCurso,
        ''' every field is overwritten, and the entity is saved under UtilizadorLOG.
        ''' </summary>
        Sub GravaSumarioDTurmaDCurso(ByVal Lista As List(Of DTOSumarioDTurmaDCurso), ByVal UtilizadorLOG As String)
            For Each Reg In Lista
                Dim Sumario As New SumarioDTurmaDCurso(Reg.PK_SumarioDTurmaDCurso)
                Sumario.Fk_Professor = Reg.FK_Professor
                Sumario.TipoSumario = Reg.TipoSumario
                Sumario.AnoLectivo = Reg.AnoLectivo
                ' Only the date part is stored, so a time of day on the DTO is dropped.
                Sumario.DataSumario = Reg.DataSumario.Date
                Sumario.Sumario = Reg.Sumario
                Sumario.Fk_Turma = Reg.FK_Turma
                Sumario.Save(UtilizadorLOG)
            Next
        End Sub

        ''' <summary>
        ''' True when the teacher is the director or the sub-director of at least one class of the
        ''' given school year that has a curricular offer in the given school.
        ''' </summary>
        Public Function VerificaProfessorDirectorTurma(ByVal AnoLectivo As Integer, ByVal IDProfessor As Integer, ByVal IDEscola As Integer) As Boolean
            Dim Qry As String = DB.Select(Turma.Columns.Fk_ProfessorDirectorTurma).From(Turma.Schema).
                InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).BuildSqlStatement

            Qry = Qry & " Where (" & Turma.Columns.Fk_ProfessorDirectorTurma & " = " & IDProfessor & " or " & Turma.Columns.SubDT & " = " & IDProfessor & ") " &
                    " And " & Turma.Columns.AnoLectivo & " = @AnoLectivo And " & OfertaCurricular.Columns.Fk_Escola & " = @IDEscola "

            Dim dt = SQL.Q(GalmelioMais.Core.[Shared].BdItem.PED, Qry, Parameter(Of Integer)("AnoLectivo", AnoLectivo), Parameter(Of Integer)("IDEscola", IDEscola))

            Return dt.Rows.Count > 0
        End Function

        ''' <summary>
        ''' Same check as the class-director one, but for the course-director column only. The
        ''' selected column is irrelevant because only the row count is used.
        ''' </summary>
        Public Function VerificaProfessorDirectorCurso(ByVal AnoLectivo As Integer, ByVal IDProfessor As Integer, ByVal IDEscola As Integer) As Boolean
            Dim DS As New DataSet

            DS = DB.Select(Turma.Columns.Fk_ProfessorDirectorTurma).From(Turma.Schema).
                InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).
                        Where(Turma.Columns.Fk_ProfessorDirectorCurso).IsEqualTo(IDProfessor).
                        And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).
                        And(OfertaCurricular.Columns.Fk_Escola).IsEqualTo(IDEscola).ExecuteDataSet

            If DS.Tables(0).Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' True when the teacher has any summary for the class and subject under the given shift or
        ''' under shift 0. Both values are placed in the IN list, so summaries stored with a zero
        ''' shift also count.
        ''' </summary>
        Public Function VerificaProfessorTemSumariosTurmaDisciplina(ByVal FKProfessor As Integer, ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal FKOfertaTurno As Integer) As Boolean
            Dim ListaFKOfertaTurno As New List(Of Integer)
            ListaFKOfertaTurno.Add(0)
            ListaFKOfertaTurno.Add(FKOfertaTurno)

            Dim DS As DataSet = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario).From(ProfessorSumario.Schema).
                Where(ProfessorSumario.Columns.Fk_Professor).IsEqualTo(FKProfessor).
                And(ProfessorSumario.Columns.Fk_Turma).IsEqualTo(IDTurma).
                And(ProfessorSumario.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina).
                And(ProfessorSumario.Columns.Fk_OfertaTurno).In(CType(ListaFKOfertaTurno, IEnumerable)).ExecuteDataSet

            If DS.Tables(0).Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Finds the start date of the teacher's active assignment for a class and subject. The
        ''' query walks assignment, shift, curricular offer, class, distribution and matrix to reach
        ''' the subject. Every selected column is grouped rather than aggregated, which yields
        ''' distinct combinations.
        ''' </summary>
        Function DaDataInicioProfessorActivo(ByVal IDProfessor As Integer, ByVal IDDisciplina As Integer, ByVal IDTurma As Integer) As Date
            Dim DS As New DataSet
            DS = DB.Select(New SubSonic.Aggregate(ProfessorTurno.InicioColumn, "DataInicio", SubSonic.AggregateFunction.GroupBy),
                    New SubSonic.Aggregate(ProfessorTurno.Fk_ProfessorColumn, SubSonic.AggregateFunction.GroupBy),
                    New SubSonic.Aggregate(ProfessorTurno.InicioColumn, SubSonic.AggregateFunction.GroupBy),
                    New SubSonic.Aggregate(ProfessorTurno.ActivoColumn, SubSonic.AggregateFunction.GroupBy),
                    New SubSonic.Aggregate(OfertaCurricular.Fk_TurmaColumn, SubSonic.AggregateFunction.GroupBy),
                    New SubSonic.Aggregate(MatrizCurricular.Fk_DisciplinaColumn, SubSonic.AggregateFunction.GroupBy)
                    ).From(ProfessorTurno.Schema).
                    InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).
                    InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
                    InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).
                    InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
                    InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                    Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor).
                    And(ProfessorTurno.Columns.Activo).IsEqualTo(1).
                    And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma).
                    And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina).
                    OrderDesc(ProfessorTurno.Columns.Inicio).
                    ExecuteDataSet

            ' With no active assignment, today's date is returned. Otherwise the first row is
            ' used, which is the latest start under the descending order, and its first column
            ' (the DataInicio alias) is reduced to a date.
            If DS.Tables(0).Rows.Count = 0 Then
                Return Date.Now.Date
            Else
                Return (UtilService.CDateMinha(DS.Tables(0).Rows(0).Item(0))).Date
            End If
        End Function

        ''' <summary>
        ''' Mirror of the start-date lookup, reading Fim instead. Ordering descending by Fim makes
        ''' the first row the latest end date among the active assignments.
        ''' </summary>
        Function DaDataTermoProfessorActivo(ByVal IDProfessor As Integer, ByVal IDDisciplina As Integer, ByVal IDTurma As Integer) As Date
            Dim DS As New DataSet
            DS = DB.Select(New SubSonic.Aggregate(ProfessorTurno.FimColumn, "DataFim", SubSonic.AggregateFunction.GroupBy),
                    New SubSonic.Aggregate(ProfessorTurno.Fk_ProfessorColumn, SubSonic.AggregateFunction.GroupBy),
                    New SubSonic.Aggregate(ProfessorTurno.InicioColumn, SubSonic.AggregateFunction.GroupBy),
                    New SubSonic.Aggregate(ProfessorTurno.ActivoColumn, SubSonic.AggregateFunction.GroupBy),
                    New SubSonic.Aggregate(OfertaCurricular.Fk_TurmaColumn, SubSonic.AggregateFunction.GroupBy),
                    New SubSonic.Aggregate(MatrizCurricular.Fk_DisciplinaColumn, SubSonic.AggregateFunction.GroupBy)
                    ).From(ProfessorTurno.Schema).
                    InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).
                    InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).
                    InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).
                    InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
                    InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                    Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor).
                    And(ProfessorTurno.Columns.Activo).IsEqualTo(1).
                    And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma).
                    And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina).
                    OrderDesc(ProfessorTurno.Columns.Fim).
                    ExecuteDataSet

            ' Returns today when nothing matches; the first column of the first row holds the
            ' DataFim alias.
            If DS.Tables(0).Rows.Count = 0 Then
                Return Date.Now.Date
            Else
                Return (UtilService.CDateMinha(DS.Tables(0).Rows(0).Item(0))).Date
            End If
        End Function

        ''' <summary>
        ''' Builds a twelve-column table of trainers, one row per teacher of the school year and
        ''' school. From school year 2016 onward, the work goes to the FSEService variant and none
        ''' of the code below runs.
        ''' </summary>
        Public Function PreencheInformacaoExcelDadosFormadores(ByVal IDEscola As Integer, ByVal AnoLectivo As Integer, ByVal TemGestRec As Boolean, ByVal UsaInovarPessoal As Boolean) As DataTable
            If AnoLectivo >= 2016 Then
                Return (New FSEService).PreencheInformacaoExcelDadosFormadores_2017(IDEscola, AnoLectivo, TemGestRec, UsaInovarPessoal)
            End If

            Dim Dados As New DataTable

            Dados.Columns.Add("Tipo", GetType(String))
            Dados.Columns.Add("NIF", GetType(String))
            Dados.Columns.Add("BI", GetType(String))
            Dados.Columns.Add("Denominação", GetType(String))
            Dados.Columns.Add("Morada", GetType(String))
            Dados.Columns.Add("Código Postal", GetType(String))
            Dados.Columns.Add("País", GetType(String))
            Dados.Columns.Add("Telefone", GetType(String))
            Dados.Columns.Add("Vínculo", GetType(String))
            Dados.Columns.Add("Independente", GetType(String))
            Dados.Columns.Add("Num CAP", GetType(String))
            Dados.Columns.Add("Data Validade CAP", GetType(String))
            ' The table is created empty with all columns as strings, so every value, including
            ' the numeric IDs, is stored as text.
            Dados.AcceptChanges()

            Dim DadosPessoais As DataTable = DaListaProfessoresAnoLectivo(AnoLectivo, IDEscola, False)

            For Each Prof As DataRow In DadosPessoais.Rows
                Dim Formador As New Professor(CInt(Prof("IDProfessor")))

                ' Defaults used when no personnel record is consulted or found: national type and
                ' empty address, postal code, country and CAP validity.
                Dim Tipo As String = "N - Nacional"

                Dim Morada As String = ""
                Dim CodPostal As String = ""
                Dim Pais As String = ""
                Dim DataValidadeCAP As String = ""

                If UsaInovarPessoal OrElse TemGestRec Then
                    ' The personnel record is matched by tax number with Like and restricted to
                    ' teaching staff ("S"). Only the first row in name order is used when several
                    ' match.
                    Dim DsDadosGestRec As DataSet = BriteRix.DALGESTREC.DB.Select(BriteRix.DALGESTREC.Pessoal.Columns.Numproc, BriteRix.DALGESTREC.Pessoal.Columns.Nome, BriteRix.DALGESTREC.Pessoal.Columns.Cf, BriteRix.DALGESTREC.Pessoal.Columns.Email, BriteRix.DALGESTREC.Pessoal.Columns.Telef,
                                BriteRix.DALGESTREC.Pessoal.Columns.Telemovel, BriteRix.DALGESTREC.Pessoal.Columns.Morada, BriteRix.DALGESTREC.Pessoal.Columns.Id_CodPostal, BriteRix.DALGESTREC.Pessoal.Columns.Nacionalidade).From(BriteRix.DALGESTREC.Pessoal.Schema).
                                Where(BriteRix.DALGESTREC.Pessoal.Columns.Cf).Like(Formador.NumeroContribuinte).
                                And(BriteRix.DALGESTREC.Pessoal.Columns.Docente).Like("S").OrderAsc(BriteRix.DALGESTREC.Pessoal.Columns.Nome).ExecuteDataSet

                    If Not DsDadosGestRec.Tables(0).Rows.Count = 0 Then
                        If Not DsDadosGestRec.Tables(0).Rows(0)("Morada") Is DBNull.Value Then Morada = DsDadosGestRec.Tables(0).Rows(0)("Morada")
                        If Not DsDadosGestRec.Tables(0).Rows(0)("ID_CodPostal") Is DBNull.Value Then
                            Dim iCp As New T_Codigos_Postai(CInt(DsDadosGestRec.Tables(0).Rows(0)("ID_CodPostal")))
                            ' Postal code is composed as Codigo, a hyphen, then CP3, taken from
                            ' the postal-code record referenced by ID_CodPostal.
                            CodPostal = iCp.Codigo & "-" & iCp.CP3
                        End If

                        If Not DsDadosGestRec.Tables(0).Rows(0)("Nacionalidade") Is DBNull.Value Then
                            ' Any nationality other than 1 switches the type to foreign. A NULL
                            ' nationality keeps the national default.
                            If Not CInt(DsDadosGestRec.Tables(0).Rows(0)("Nacionalidade")) = 1 Then ' 1 = Portuguesa
                                Tipo = "E - Estrangeiro"
                            End If
                        End If

                    End If
                End If

                ' Row values follow the column order above. Telephone comes from the teacher
                ' record, not the personnel record. Vínculo and Independente are fixed values,
                ' while Pais, Num CAP and Data Validade CAP stay empty.
                Dados.Rows.Add(Tipo, Formador.NumeroContribuinte, Formador.NumeroIdentificacao, Formador.Nome, Morada, CodPostal, Pais, Formador.Telefone, "2 - Interno Permanente", "Não", "", "")
                Dados.AcceptChanges()
            Next

            Return Dados
        End Function
    End Class

End Namespace
