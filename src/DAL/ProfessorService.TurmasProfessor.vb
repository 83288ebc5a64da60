' Reads teachers, classes and subjects for a school year from the database, using SubSonic queries
' that mostly follow the chain ProfessorTurno → OfertaTurno → OfertaCurricular → Turma, with
' NomeAnoEscolar or Disciplina joined where needed. The methods share no state, and each one runs
' its own queries on every call. Most of the class lists prepend a curricular-year description,
' built by UtilService.GetDescricaoAnoCurricular, to the "Turma" text and then accept each row's
' changes. VerificaProfTemDisciplina is built on DaListaDisciplinasProfessor, and the menu list
' merges three separate sources of teacher ids before it loads the Professor records.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Shared
Imports BriteRix.DALDTOs
Imports BriteRix.DALIDENT
Imports SubSonic

Namespace DAL
Partial Public Class ProfessorService

#Region "Services"

#End Region

#Region "GetDados"

    ''' <summary>
    ''' Gathers the ids of every teacher involved in the given year from three sources: teaching
    ''' assignments, course directors and support teachers. It then loads those Professor records
    ''' and returns one row per teacher, holding the id, the full name and a short display name.
    ''' </summary>
    Public Function DaListaProfessoresAnoLectivo_MenuInicial(ByVal AnoLectivo As Integer, IDEscola As Integer) As DataTable
        Dim DT As New DataTable
        DT.Columns.Add("IDProfessor", GetType(Integer))
        DT.Columns.Add("Professor", GetType(String))
        DT.Columns.Add("NomeReduzido", GetType(String))
        DT.AcceptChanges()

        ' Grouping by Fk_Professor returns each teacher who has at least one shift assignment in a
        ' class of that year once, however many shifts they hold.
        Dim DtTurmas As DataTable = DB.Select(New Aggregate(ProfessorTurno.Fk_ProfessorColumn, "IDProfessor", AggregateFunction.GroupBy)).From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).ExecuteDataSet().Tables(0)
        Dim ListaProfessores As New List(Of Integer) From {}

        For Each Linha As DataRow In DtTurmas.Rows
            ' The Contains check keeps the list free of duplicates, although the GROUP BY already
            ' returns each id once.
            If Not ListaProfessores.Contains(Linha.Try("IDProfessor", 0)) Then ListaProfessores.Add(CInt(Linha.Try("IDProfessor")))
        Next

        ' NOT IN leaves out course directors who were already found as teachers. A list holding
        ' only 0 is used when nothing was found, so the generated NOT IN list is never empty.
        Dim DtDiretorTurmas As DataTable = DB.Select(New Aggregate(Turma.Fk_ProfessorDirectorCursoColumn, "IDProfessor", AggregateFunction.GroupBy)).From(Turma.Schema).Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).And(Turma.Columns.Fk_ProfessorDirectorCurso).NotIn(If(ListaProfessores.Count = 0, New List(Of Integer) From {0}, ListaProfessores)).ExecuteDataSet().Tables(0)
        For Each Linha As DataRow In DtDiretorTurmas.Rows
            If Not ListaProfessores.Contains(Linha.Item("IDProfessor")) Then ListaProfessores.Add(Linha.Item("IDProfessor"))
        Next

        ' Same pattern for support teachers of the year: ids already collected from the two
        ' earlier sources are excluded in SQL, and the Contains check below guards the list again.
        Dim DtDocenteApoiosEducativos As DataTable = DB.Select(New Aggregate(FichaAlunoApoio.Fk_ProfessorApoioColumn, "IDProfessor", AggregateFunction.GroupBy)).From(FichaAlunoApoio.Schema).Where(FichaAlunoApoio.Columns.AnoLectivo).IsEqualTo(AnoLectivo).And(FichaAlunoApoio.Columns.Fk_ProfessorApoio).NotIn(If(ListaProfessores.Count = 0, New List(Of Integer) From {0}, ListaProfessores)).ExecuteDataSet().Tables(0)
        For Each Linha As DataRow In DtDocenteApoiosEducativos.Rows
            If Not ListaProfessores.Contains(Linha.Item("IDProfessor")) Then ListaProfessores.Add(Linha.Item("IDProfessor"))
        Next

        ' Loads the Professor rows whose key is in the merged list. With no ids at all, the query
        ' asks for key 0 only.
        Dim lstProfessores As ProfessorCollection = New ProfessorCollection().Where(Professor.Columns.Pk_Professor, Comparison.In, IIf(ListaProfessores.Count = 0, New Integer() {0}.ToList(), ListaProfessores)).Load()

        For Each PLinha As Professor In lstProfessores
            Dim nome As String = PLinha.NomeReduzido
            ' A blank or whitespace-only short name falls back to the first and last name taken
            ' from the full Nome, so the third column always gets some text to show.
            If Trim(nome) = "" Then nome = ServicoUtil.DaPrimeiroUltimoNome(PLinha.Nome)

            DT.Rows.Add(PLinha.Pk_Professor, PLinha.Nome, nome)
        Next

        ' Accepting changes marks the newly added rows as Unchanged, so callers that check for
        ' pending edits see none.
        DT.AcceptChanges()
        Return DT
    End Function

    ''' <summary>
    ''' Lists the distinct class directors of a year, ordered by name. Each row repeats the
    ''' professor id in Fk_ProfessorDirectorTurma and carries the requested year, so it can bind
    ''' against columns with those names.
    ''' </summary>
    Public Function DaListaDirectoresTurmaAnoLectivo(ByVal AnoLectivo As Integer, IDEscola As Integer) As DataTable
        Dim DT As New DataTable
        DT.Columns.Add("IDProfessor", GetType(Integer))
        DT.Columns.Add("Professor", GetType(String))
        DT.Columns.Add("Fk_ProfessorDirectorTurma", GetType(Integer))
        DT.Columns.Add("AnoLectivo", GetType(Integer))

        ' Grouping by director and year gives one row per distinct Fk_ProfessorDirectorTurma among
        ' the year's classes.
        Dim DtTurmas As DataTable = DB.Select(New Aggregate(Turma.Fk_ProfessorDirectorTurmaColumn, "IDProfessor", AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy)).From(Turma.Schema).Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).ExecuteDataSet().Tables(0)
        Dim ListaProfessores As List(Of Integer) = DtTurmas.Distinct("IDProfessor").ToList

        ' As in the menu list, an empty id list turns into a lookup for key 0, so the IN clause
        ' always has an item.
        Dim lstProfessores As ProfessorCollection = New ProfessorCollection().Where(Professor.Columns.Pk_Professor, Comparison.In, IIf(ListaProfessores.Count = 0, New Integer() {0}.ToList(), ListaProfessores)).Load()

        ' The LINQ Order By sorts by Nome in memory, because the collection is loaded without any
        ' order.
        For Each PLinha As Professor In (From X As Professor In lstProfessores Order By X.Nome)
            DT.Rows.Add(PLinha.Pk_Professor, PLinha.Nome, PLinha.Pk_Professor, AnoLectivo)
        Next

        DT.AcceptChanges()
        Return DT
    End Function


    ''' <summary>
    ''' Returns every class the teacher has a shift in, across all years and sorted by AnoLectivo
    ''' ascending, as DTOTurmas objects. The curricular-year text goes into its own field instead of
    ''' being glued to the class name.
    ''' </summary>
    Public Function DaListaTurmasProfessor(ByVal IDProfessor As Integer, AnoCurricular123 As Boolean) As List(Of DTOTurmas)
        Dim ListaTurmas As New List(Of DTOTurmas)
        Dim dados As New DataSet
        ' GROUP BY on every selected column collapses the several shifts a teacher can have in one
        ' class into a single row per class and year.
        dados = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(Turma.DesignacaoColumn, "Turma", AggregateFunction.GroupBy), New Aggregate(NomeAnoEscolar.DesignacaoColumn, "Ano", AggregateFunction.GroupBy), New Aggregate(ProfessorTurno.Fk_ProfessorColumn, AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, "AnoLectivo", AggregateFunction.GroupBy)).From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor).OrderAsc(New String() {Turma.Columns.AnoLectivo}).ExecuteDataSet()
        Dim designacaoA As String = ""
        For Each LinhaT As DataRow In dados.Tables(0).Rows
            ' The value read from "Ano" is offset by 4 before it is passed on. For example, 3
            ' becomes 7, and AnoCurricular123 selects how the description is worded. A trailing
            ' space is appended so the text can be placed before a class name.
            designacaoA = UtilService.GetDescricaoAnoCurricular(LinhaT.Try("Ano", 0) + 4, AnoCurricular123) & " "
            ' Only the id, year description, class name and AnoLectivo come from the query. The
            ' remaining DTOTurmas arguments are passed as empty text or zeros.
            ListaTurmas.Add(New DTOTurmas(CInt(LinhaT("IDTurma")), designacaoA, CStr(LinhaT("Turma")), "", 0, 0, 0, 0, CInt(LinhaT("AnoLectivo")), 0, 0, 0))
        Next

        Return ListaTurmas
    End Function

    ''' <summary>
    ''' Like the overload above, but restricted to one year. It returns the raw DataSet with the
    ''' year description written into the "Turma" column instead of a DTO list.
    ''' </summary>
    Public Function DaListaTurmasProfessor(ByVal IDProfessor As Integer, AnoLectivo As Integer, AnoCurricular123 As Boolean) As DataSet
        Dim dados As New DataSet
        dados = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(Turma.DesignacaoColumn, "Turma", AggregateFunction.GroupBy), New Aggregate(NomeAnoEscolar.DesignacaoColumn, "Ano", AggregateFunction.GroupBy), New Aggregate(ProfessorTurno.Fk_ProfessorColumn, AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy)).From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor).And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).ExecuteDataSet()
        Dim designacaoA As String = ""
        For Each LinhaT As DataRow In dados.Tables(0).Rows
            designacaoA = UtilService.GetDescricaoAnoCurricular(LinhaT.Try("Ano", 0) + 4, AnoCurricular123) & " "
            ' The "Turma" column is overwritten in place. For example, a class named "A" becomes
            ' the year description, a space and then "A".
            LinhaT("Turma") = designacaoA & CStr(LinhaT("Turma"))
            ' AcceptChanges per row keeps the rewritten rows in the Unchanged state, so the
            ' DataSet does not report them as pending modifications.
            LinhaT.AcceptChanges()
        Next

        Return dados
    End Function

    ''' <summary>
    ''' Same as the year-filtered DaListaTurmasProfessor, but only shift assignments with Activo = 1
    ''' count. Activo is also grouped on, so it appears in the result.
    ''' </summary>
    Public Function DaListaTurmasProfessorActivo(ByVal IDProfessor As Integer, AnoLectivo As Integer, AnoCurricular123 As Boolean) As DataSet
        Dim dados As New DataSet
        dados = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(Turma.DesignacaoColumn, "Turma", AggregateFunction.GroupBy), New Aggregate(NomeAnoEscolar.DesignacaoColumn, "Ano", AggregateFunction.GroupBy), New Aggregate(ProfessorTurno.Fk_ProfessorColumn, AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy), New Aggregate(ProfessorTurno.ActivoColumn, AggregateFunction.GroupBy)).From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor).And(ProfessorTurno.Columns.Activo).IsEqualTo(1).And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).ExecuteDataSet()
        Dim designacaoA As String = ""
        For Each LinhaT As DataRow In dados.Tables(0).Rows
            designacaoA = UtilService.GetDescricaoAnoCurricular(LinhaT.Try("Ano", 0) + 4, AnoCurricular123) & " "
            LinhaT("Turma") = designacaoA & CStr(LinhaT("Turma"))
            LinhaT.AcceptChanges()
        Next

        Return dados
    End Function

    ''' <summary>
    ''' Lists the classes of a year whose class director is the given teacher. The inner joins
    ''' through ProfessorTurno mean a class without any shift assignment is not returned, even when
    ''' the teacher directs it.
    ''' </summary>
    Public Function DaListaTurmasDirectorTurma(ByVal IDProfessor As Integer, AnoLectivo As Integer, AnoCurricular123 As Boolean) As DataSet
        Dim dados As New DataSet
        dados = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(Turma.DesignacaoColumn, "Turma", AggregateFunction.GroupBy), New Aggregate(NomeAnoEscolar.DesignacaoColumn, "Ano", AggregateFunction.GroupBy), New Aggregate(Turma.Fk_ProfessorDirectorTurmaColumn, AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy)).From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).Where(Turma.Columns.Fk_ProfessorDirectorTurma).IsEqualTo(IDProfessor).And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).ExecuteDataSet()
        Dim designacaoA As String = ""
        For Each LinhaT As DataRow In dados.Tables(0).Rows
            designacaoA = UtilService.GetDescricaoAnoCurricular(LinhaT.Try("Ano", 0) + 4, AnoCurricular123) & " "
            LinhaT("Turma") = designacaoA & CStr(LinhaT("Turma"))
            LinhaT.AcceptChanges()
        Next

        Return dados
    End Function

    ''' <summary>
    ''' DataTable version for class directors that also accepts the teacher as SubDT. SubSonic only
    ''' builds the SELECT and the joins, and the WHERE clause is appended as text so that it can
    ''' express the OR.
    ''' </summary>
    Public Function DaListaTurmasDirectorTurmaDT(ByVal IDProfessor As Integer, AnoLectivo As Integer, AnoCurricular123 As Boolean) As DataTable
        Dim SQL As String
        ' DISTINCT is written into the first column expression because this query has no GROUP BY,
        ' so it is what collapses the repeated shift rows into one row per class.
        SQL = DB.Select(New String() {"DISTINCT " & Turma.Columns.Pk_Turma & " IDTurma", Turma.DesignacaoColumn.QualifiedName & " Turma", NomeAnoEscolar.DesignacaoColumn.QualifiedName & " Ano", Turma.Columns.Fk_ProfessorDirectorTurma, Turma.Columns.AnoLectivo}).From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).BuildSqlStatement()
        ' The statement ends without a WHERE, so this text supplies the only filter. Both values
        ' are sent as named parameters rather than pasted into the SQL.
        SQL &= " Where (" & Turma.Columns.Fk_ProfessorDirectorTurma & " = @IDProfessor" & " Or " & Turma.Columns.SubDT & " = @IDProfessor" & ") And " & Turma.Columns.AnoLectivo & " = @AnoLectivo "

        Dim Dados As DataTable = Q(BdItem.Erp,
                                          SQL,
                                          Parameter(Of Integer)("IDProfessor", IDProfessor),
                                          Parameter(Of Integer)("AnoLectivo", AnoLectivo))

        Dim designacaoA As String = ""
        For Each LinhaT As DataRow In Dados.Rows
            designacaoA = UtilService.GetDescricaoAnoCurricular(LinhaT.Try("Ano", 0) + 4, AnoCurricular123) & " "
            LinhaT("Turma") = designacaoA & CStr(LinhaT("Turma"))
            LinhaT.AcceptChanges()
        Next

        Return Dados
    End Function

    ''' <summary>
    ''' Lists the classes of a year directed by the teacher as course director.
    ''' ComDisciplinasAssociadas decides whether a class must have shift assignments through the
    ''' offer chain in order to appear.
    ''' </summary>
    Public Function DaListaTurmasDirectorCurso(ByVal IDProfessor As Integer, AnoLectivo As Integer, ComDisciplinasAssociadas As Boolean, AnoCurricular123 As Boolean) As DataSet
        Dim dados As New DataSet
        If ComDisciplinasAssociadas = True Then
            ' This branch uses inner joins through ProfessorTurno, so it keeps only classes that
            ' have at least one shift assignment in an offer.
            dados = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(Turma.DesignacaoColumn, "Turma", AggregateFunction.GroupBy), New Aggregate(NomeAnoEscolar.DesignacaoColumn, "Ano", AggregateFunction.GroupBy), New Aggregate(Turma.Fk_ProfessorDirectorCursoColumn, AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy)).From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).Where(Turma.Columns.Fk_ProfessorDirectorCurso).IsEqualTo(IDProfessor).And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).ExecuteDataSet()
        Else
            ' This branch reads straight from Turma joined to NomeAnoEscolar, so it also returns
            ' classes that have no offers or shifts.
            dados = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(Turma.DesignacaoColumn, "Turma", AggregateFunction.GroupBy), New Aggregate(NomeAnoEscolar.DesignacaoColumn, "Ano", AggregateFunction.GroupBy), New Aggregate(Turma.Fk_ProfessorDirectorCursoColumn, AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy)).From(Turma.Schema).InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).Where(Turma.Columns.Fk_ProfessorDirectorCurso).IsEqualTo(IDProfessor).And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).ExecuteDataSet()
        End If
        Dim designacaoA As String = ""
        For Each LinhaT As DataRow In dados.Tables(0).Rows
            designacaoA = UtilService.GetDescricaoAnoCurricular(LinhaT.Try("Ano", 0) + 4, AnoCurricular123) & " "
            LinhaT("Turma") = designacaoA & CStr(LinhaT("Turma"))
            LinhaT.AcceptChanges()
        Next

        Return dados
    End Function

    ''' <summary>
    ''' Lists the subjects the teacher gives in one class, one row per subject and shift, leaving
    ''' out offers with CargaHoraria equal to 0. Each row is then rewritten so that "Disciplina"
    ''' holds a display name and "IDDisciplinaIDOfertaTurno" holds a combined key.
    ''' </summary>
    Public Function DaListaDisciplinasProfessor(ByVal IDProfessor As Integer, IDTurma As Integer, nomeDisciplinaComTurno As Boolean) As DataSet
        Dim dados As New DataSet

        ' Sigla is selected twice: once as Abreviatura and once only to create the
        ' IDDisciplinaIDOfertaTurno column, whose value is overwritten in the loop below.
        dados = DB.Select(New Aggregate(Disciplina.Pk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy), New Aggregate(Disciplina.SiglaColumn, "IDDisciplinaIDOfertaTurno", AggregateFunction.GroupBy), New Aggregate(Disciplina.NomeExtensoColumn, "Disciplina", AggregateFunction.GroupBy), New Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, "IDOfertaTurno", AggregateFunction.GroupBy),
                                           New Aggregate(OfertaTurno.NumeroColumn, "NumeroTurno", AggregateFunction.GroupBy), New Aggregate(ProfessorTurno.Fk_ProfessorColumn, AggregateFunction.GroupBy), New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy), New Aggregate(Disciplina.SiglaColumn, "Abreviatura", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_ComponenteFormacaoColumn, "IDComponenteFormacao", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn, "IDGrupoOpcaoDisciplinar", AggregateFunction.GroupBy)).From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                                             .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                                             .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                                             .Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor).And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma).And(OfertaCurricular.Columns.CargaHoraria).IsNotEqualTo(0).ExecuteDataSet

        For Each Linha As DataRow In dados.Tables(0).Rows
            Dim idgrupoopcao As Integer = 0
            Dim complemento As String = ""

            If Not Linha("IDComponenteFormacao") Is DBNull.Value Then
                ' Rows with component 14 that also have an option group get the " - F. Técnica"
                ' suffix. A null component or a null group leaves the name as it is.
                If CInt(Linha("IDComponenteFormacao")) = 14 And Not Linha("IDGrupoOpcaoDisciplinar") Is DBNull.Value Then
                    complemento = " - F. Técnica"
                End If
            End If
            Dim nomedisciplina As String = Linha("Disciplina")
            If nomeDisciplinaComTurno Then
                ' The shift number is added only when ServicoCurso.VerificaDisciplinaTemTurno
                ' returns True for the offer. For example, shift 2 gives "(T2)", which is placed
                ' before any component suffix.
                If ServicoCurso.VerificaDisciplinaTemTurno(Linha("IDOfertaTurno")) Then nomedisciplina &= " (T" & CStr(Linha("NumeroTurno")) & ")"
            End If
            nomedisciplina &= complemento
            Linha("Disciplina") = nomedisciplina
            ' The subject id and the shift offer id are joined with "#". For example, subject 12
            ' in shift offer 45 gives "12#45", so a single value identifies the pair.
            Linha("IDDisciplinaIDOfertaTurno") = CStr(Linha("IDDisciplina")) & "#" & CStr(Linha("IDOfertaTurno"))
            Linha.AcceptChanges()
        Next

        Return dados
    End Function
    ''' <summary>
    ''' Returns True when the teacher has at least one offer with non-zero CargaHoraria for that
    ''' subject in that class. Only the IDDisciplina column of the listing is used, so the name
    ''' formatting and shift suffixes do not affect the answer.
    ''' </summary>
    Public Function VerificaProfTemDisciplina(ByVal IDProfessor As Integer, IDTurma As Integer, IDDisciplina As Integer) As Boolean
        Dim dados As DataSet = DaListaDisciplinasProfessor(IDProfessor, IDTurma, True)
        Dim ListaDisc As List(Of Integer) = DataTables.Distinct(dados.Tables(0), "IDDisciplina")
        Return ListaDisc.Contains(IDDisciplina)
    End Function
#End Region

End Class
End Namespace
