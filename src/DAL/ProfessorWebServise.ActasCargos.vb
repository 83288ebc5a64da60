' Reads and saves course-direction meeting minutes ("actas") with their agenda items and extra
' attendees, and builds lookup lists of a teacher's roles, the teachers of a subject or shift, and
' the students of a class. Each query is built with the SubSonic fluent DB.Select builder, run
' into a DataSet, and its rows are walked into DTOs or dictionaries. Teacher names come from
' DALIDENT.Professor records, loaded either one per row or in a single batch. Saving writes the
' main acta before its child rows, because those rows take the acta's primary key. Where an IN
' list might come out empty, a sentinel id (-1 or 0) is added so the clause always has a value.
Imports GalmelioMais.Core.Extensions.Data
Imports system.security.cryptography
Imports SisoDb

Imports SisoDb.Dtos
Imports SisoDb.Linq
Imports SisoDb.Resources
Imports SisoDb.Querying

Imports SubSonic
Imports BriteRix.DALDTOs

Namespace DAL
Partial Public Class ProfessorWebServise


    ''' <summary>
    ''' Returns a course's actas for one school year in ascending date order. IDPresidente = 0 keeps
    ''' every acta; any other value keeps only actas chaired by that teacher, filtered in memory
    ''' rather than in SQL.
    ''' </summary>
    Public Function DaListaActasDireccaoCurso(ByVal IDCurso As Integer, ByVal AnoLectivo As Integer, Optional ByVal IDPresidente As Integer = 0) As List(Of DTOActasEquipaPedagogica)
        Dim listaRet As New List(Of DTOActasEquipaPedagogica)
        Dim ds As DataSet = DB.Select().From(ActasDireccaoCurso.Schema).Where(ActasDireccaoCurso.Columns.Fk_Curso).IsEqualTo(IDCurso) _
                           .And(ActasDireccaoCurso.Columns.AnoLectivo).IsEqualTo(AnoLectivo).OrderAsc(ActasDireccaoCurso.Columns.Data).ExecuteDataSet

        ' Collects the acta keys so that attached files can be fetched from the image database in
        ' one query instead of one query per acta.
        Dim ListaIDs = ds.Tables(0).Distinct("Pk_ActaDireccaoCurso").ToList()
        ' An empty key list would leave the IN clause with no values, so -1 is added instead.
        If ListaIDs.Count = 0 Then ListaIDs.Add(-1)

        Dim dsFicheiro As DataSet = DALIMAGENS.DB.Select().From(DALIMAGENS.FicheiroAtasDCProfissional.Schema).Where(DALIMAGENS.FicheiroAtasDCProfissional.Columns.Fk_ActaDireccaoCurso).In(ListaIDs).ExecuteDataSet

        For Each Dr As DataRow In ds.Tables(0).Rows
            If IDPresidente <> 0 AndAlso CInt(Dr("FK_Presidente")) <> IDPresidente Then
                Continue For
            End If

            ' Loads one Professor record per row for the president and one for the secretary. A
            ' null foreign key becomes id 0 through Try.
            Dim Presidente As New DALIDENT.Professor(Dr.Try("FK_Presidente", 0))
            Dim Secretario As New DALIDENT.Professor(Dr.Try("FK_Secretario", 0))
            Dim Bloqueada As Boolean = False
            Dim TemImagem As Boolean = False
            ' A null ActaBloqueada counts as unlocked.
            If Not Dr("ActaBloqueada") Is DBNull.Value Then Bloqueada = CBool(Dr("ActaBloqueada"))
            ' Uses a DataTable.Select filter string built from the acta key, e.g. acta 57 gives
            ' "Fk_ActaDireccaoCurso = 57". Any matching file row sets TemImagem.
            If dsFicheiro.Tables(0).Select("Fk_ActaDireccaoCurso = " & Dr.Try("Pk_ActaDireccaoCurso", 0)).Length > 0 Then TemImagem = True

            ' A null Data becomes 1900-01-01, and ToShortDateString formats it in the current
            ' culture. The DTO therefore receives the date as text, not as a Date.
            listaRet.Add(New DTOActasEquipaPedagogica(DataRows.Try(Dr, "Pk_ActaDireccaoCurso", 0), DataRows.Try(Dr, "Data", New DateTime(1900, 1, 1)).ToShortDateString, DataRows.Try(Dr, "Hora", ""), _
                                               DataRows.Try(Dr, "FK_Presidente", 0), Presidente.Nome, DataRows.Try(Dr, "FK_Secretario", 0), Secretario.Nome, Bloqueada, TemImagem, DataRows.Try(Dr, ActasDireccaoCurso.Columns.Numero)))
        Next
        Return listaRet
    End Function

    ''' <summary>
    ''' Returns the agenda items of one acta. The query has no ORDER BY, so items come back in
    ''' whatever order the database returns them.
    ''' </summary>
    Public Function DaListaActasDireccaoCursoOrdemTrabalhos(ByVal IDActa As Integer) As List(Of DTOActasOrdemTrabalho)
        Dim listaRet As New List(Of DTOActasOrdemTrabalho)
        Dim ds As DataSet = DB.Select().From(ActasDireccaoCursoOrdemTrabalho.Schema).Where(ActasDireccaoCursoOrdemTrabalho.Columns.Fk_ActaDireccaoCurso).IsEqualTo(IDActa).ExecuteDataSet
        For Each Dr As DataRow In ds.Tables(0).Rows
            listaRet.Add(New DTOActasOrdemTrabalho(Dr("PK_ActaDireccaoCursoOrdemTrabalhos"), Dr("OrdemTrabalhos")))
        Next
        Return listaRet
    End Function

    ''' <summary>
    ''' Returns the extra attendees of one acta sorted by subject name. Null columns become 0 or ""
    ''' through DataRows.Try.
    ''' </summary>
    Public Function DaListaActasDireccaoCursoOutrosElementos(ByVal IDActa As Integer) As List(Of DTOActasOutrosElementos)
        Dim listaRet As New List(Of DTOActasOutrosElementos)
        Dim ds As DataSet = DB.Select().From(ActasDireccaoCursoOutrosElemento.Schema).Where(ActasDireccaoCursoOutrosElemento.Columns.Fk_ActaDireccaoCurso).IsEqualTo(IDActa) _
                                .OrderAsc(ActasDireccaoCursoOutrosElemento.Columns.Disciplina).ExecuteDataSet

        For Each Dr As DataRow In ds.Tables(0).Rows
            listaRet.Add(New DTOActasOutrosElementos(DataRows.Try(Dr, ActasDireccaoCursoOutrosElemento.Columns.Pk_ActaDireccaoCursoOutrosElementos, 0),
                                                     DataRows.Try(Dr, ActasDireccaoCursoOutrosElemento.Columns.Disciplina, ""),
                                                     DataRows.Try(Dr, ActasDireccaoCursoOutrosElemento.Columns.Professor, ""),
                                                     DataRows.Try(Dr, ActasDireccaoCursoOutrosElemento.Columns.Fk_Utilizador, 0),
                                                     DataRows.Try(Dr, ActasDireccaoCursoOutrosElemento.Columns.EMail, "")))
        Next
        Return listaRet
    End Function

    ''' <summary>
    ''' Inserts or updates an acta, then upserts each agenda item and extra attendee in the given
    ''' lists. The ActasDireccaoCurso(IDActa) constructor loads the existing record when one exists;
    ''' otherwise the record stays new and Save inserts it.
    ''' </summary>
    Public Sub GravaActaEquipaPegagogica(ByVal IDActa As Integer, ByVal AnoLectivo As Integer, ByVal IDCurso As Integer, ByVal Data As Date, ByVal Hora As String, ByVal IDPresidente As Integer, ByVal IDSecretario As Integer, ByVal TextoActa As String, ByVal Bloqueada As Boolean, ByVal ListaOrdem As List(Of DTOActasOrdemTrabalho), ByVal ListaOutros As List(Of DTOActasOutrosElementos), ByVal NomeSala As String, ByVal UtilizadorLOG As String, numAta As String)
        Dim AtaDirCurso As New ActasDireccaoCurso(IDActa)
        AtaDirCurso.Fk_Curso = IDCurso
        AtaDirCurso.Data = Data
        AtaDirCurso.Hora = Hora
        AtaDirCurso.Fk_Presidente = IDPresidente
        AtaDirCurso.Fk_Secretario = IDSecretario
        AtaDirCurso.Acta = TextoActa
        AtaDirCurso.ActaBloqueada = Bloqueada
        AtaDirCurso.AnoLectivo = AnoLectivo
        AtaDirCurso.NomeSala = NomeSala
        AtaDirCurso.Numero = numAta
        AtaDirCurso.Save(UtilizadorLOG)

        'guarda lista de trabalhos 
        Dim OrdemTrab As ActasDireccaoCursoOrdemTrabalho
        ' Each item is matched by its own key, so an item with an unknown key becomes a new row.
        ' Rows already stored but missing from ListaOrdem are left untouched; the same holds for
        ' ListaOutros.
        For Each Ordem In ListaOrdem
            OrdemTrab = New ActasDireccaoCursoOrdemTrabalho(Ordem.PK_EquipaPedagogicaActasOrdemTrabalhos)
            OrdemTrab.Fk_ActaDireccaoCurso = AtaDirCurso.Pk_ActaDireccaoCurso
            OrdemTrab.OrdemTrabalhos = Ordem.Descricao
            OrdemTrab.Save(UtilizadorLOG)
        Next

        'guarda lista de outros Elementos
        Dim OutroEl As ActasDireccaoCursoOutrosElemento
        For Each Outro In ListaOutros
            OutroEl = New ActasDireccaoCursoOutrosElemento(Outro.PK_EquipaPedagogicaActasOutrosElementos)
            OutroEl.Fk_ActaDireccaoCurso = AtaDirCurso.Pk_ActaDireccaoCurso
            OutroEl.Disciplina = Outro.Disciplina
            OutroEl.Professor = Outro.Professor
            OutroEl.Fk_Utilizador = Outro.FK_Utilizador
            OutroEl.EMail = Outro.EMail
            OutroEl.Save(UtilizadorLOG)
        Next
    End Sub

    ''' <summary>
    ''' Sets or clears only the lock flag. When IDActa loads no existing record, IsNew stays true
    ''' and nothing is saved, so no blank acta is created.
    ''' </summary>
    Public Sub BloqueiaDesbloqueiaActa(ByVal IDActa As Integer, ByVal Valor As Boolean, ByVal UtilizadorLOG As String)
        Dim AtaDirCurso As New ActasDireccaoCurso(IDActa)
        If Not AtaDirCurso.IsNew Then
            AtaDirCurso.ActaBloqueada = Valor
            AtaDirCurso.Save(UtilizadorLOG)
        End If
    End Sub


    ''' <summary>
    ''' Builds the teacher's roles for a year and school. Course-director entries (type 2, keyed by
    ''' a class id) come first, then class-director entries (type 1, keyed by class id).
    ''' </summary>
    Public Function DaListaCargosDoProfessor(ByVal AnoLectivo As Integer, ByVal IDProfessor As Integer, ByVal IDEscola As Integer) As List(Of DTOCargoProfessor)
        Dim listaret As New List(Of DTOCargoProfessor)

        Dim ds As New DataSet
        Dim ListaDT As New List(Of Integer)
        Dim ListaCI As New List(Of Integer)

        ' Finds classes the teacher directs as course director in this year and school. The GROUP
        ' BY on every selected column removes duplicate rows produced by the join with
        ' OfertaCurricular.
        ds = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "PK_Turma", AggregateFunction.GroupBy), New Aggregate(Turma.NumeroOfertaCursoColumn, "NumeroOfertaCurso", AggregateFunction.GroupBy),
                       New Aggregate(Turma.Fk_AnoColumn, "FK_Ano", AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, "AnoLectivo", AggregateFunction.GroupBy)).From(Turma.Schema) _
                       .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).Where(Turma.Columns.Fk_ProfessorDirectorCurso).IsEqualTo(IDProfessor) _
                       .And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).And(OfertaCurricular.Columns.Fk_Escola).IsEqualTo(IDEscola).OrderAsc(Turma.Columns.Pk_Turma).ExecuteDataSet

        ' Keeps one class per NumeroOfertaCurso. Rows are ordered by Pk_Turma, so the lowest class
        ' id wins. E.g. classes 12 and 15 both with offer number 3 keep only 12.
        For Each Dr As DataRow In ds.Tables(0).Rows
            If Not ListaCI.Contains(CInt(Dr("NumeroOfertaCurso"))) Then
                ListaCI.Add(CInt(Dr("NumeroOfertaCurso")))
                ListaDT.Add(CInt(Dr("Pk_Turma")))
            End If
        Next
        If ListaDT.Count = 0 Then ListaDT.Add(-1)

        ds = New DataSet
        ' Follows each kept class through its curricular offer, distribution and matrix to the
        ' course, returning course name and id per class.
        ds = DB.Select(New Aggregate(Curso.NomeColumn, "NomeCurso", AggregateFunction.GroupBy), New Aggregate(Curso.Pk_CursoColumn, "IDCurso", AggregateFunction.GroupBy),
                       New Aggregate(OfertaCurricular.Fk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(Turma.NumeroOfertaCursoColumn, "NumeroOfertaCurso", AggregateFunction.GroupBy)).From(OfertaCurricular.Schema) _
                       .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                       .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn) _
                       .Where(OfertaCurricular.Columns.Fk_Turma).In(ListaDT).ExecuteDataSet

        Dim ListaDesignacao As New List(Of String)
        Dim IDCursoAux, Titulo, designacao As String
        ' ListaDesignacao holds course ids already emitted. The first row met for each course
        ' produces that course's entry, tied to that row's IDTurma.
        For Each Dr As DataRow In ds.Tables(0).Rows
            IDCursoAux = CStr(Dr("IDCurso"))
            If Not ListaDesignacao.Contains(IDCursoAux) Then
                Titulo = ""
                designacao = ""
                ' Keeps the course name only up to the first "(". E.g. "Informática (TIC)" becomes
                ' "Informática " with the trailing space kept, and is then wrapped as "Dir. Curso
                ' (Informática )".
                If InStr(CStr(Dr("NomeCurso")), "(", CompareMethod.Text) <> 0 Then
                    Titulo = Mid(CStr(Dr("NomeCurso")), 1, InStr(CStr(Dr("NomeCurso")), "(", CompareMethod.Text) - 1)
                Else
                    Titulo = CStr(Dr("NomeCurso"))
                End If
                listaret.Add(New DTOCargoProfessor(CInt(Dr("IDTurma")), 2, "Dir. Curso (" & Titulo & ")"))
            End If
            ListaDesignacao.Add(IDCursoAux)
        Next

        ds = New DataSet
        ' Finds classes where the teacher is class director in this year and school, grouped to
        ' remove join duplicates and ordered by class id.
        ds = DB.Select(New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy), New Aggregate(Turma.Fk_AnoColumn, "IDAno", AggregateFunction.GroupBy),
                        New Aggregate(Turma.DesignacaoColumn, "NomeTurma", AggregateFunction.GroupBy), New Aggregate(Turma.Fk_ProfessorDirectorTurmaColumn, AggregateFunction.GroupBy),
                        New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy),
                        New Aggregate(OfertaCurricular.Fk_EscolaColumn, AggregateFunction.GroupBy)).From(Turma.Schema) _
                       .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).Where(Turma.Columns.Fk_ProfessorDirectorTurma).IsEqualTo(IDProfessor) _
                       .And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).And(OfertaCurricular.Columns.Fk_Escola).IsEqualTo(IDEscola).OrderAsc(Turma.Columns.Pk_Turma).ExecuteDataSet

        For Each Dr As DataRow In ds.Tables(0).Rows
            Dim designacaoTurma = ""
            ' Maps the school year to the labels 1(10), 2(11) and 3(12). Any other year leaves
            ' designacaoTurma empty, yet the entry is still added.
            Select Case CInt(Dr("IDAno"))
                Case Ano._10ºAno
                    designacaoTurma = "Dir. Turma (1(10) " & CStr(Dr("NomeTurma")) & ")"
                Case Ano._11ºAno
                    designacaoTurma = "Dir. Turma (2(11) " & CStr(Dr("NomeTurma")) & ")"
                Case Ano._12ºAno
                    designacaoTurma = "Dir. Turma (3(12) " & CStr(Dr("NomeTurma")) & ")"
            End Select
            listaret.Add(New DTOCargoProfessor(CInt(Dr("IDTurma")), 1, designacaoTurma))
        Next
        Return listaret
    End Function

    Public Function DaListaProfessoresDisciplina(ByVal IDDisciplina As Integer, ByVal AnoLectivo As Integer, ByVal IDEscola As Integer) As Dictionary(Of Integer, String)
        Dim ListaRet As New Dictionary(Of Integer, String)
        Dim ds As DataSet
        ds = DB.Select(ProfessorTurno.Columns.Fk_Professor, Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Fk_Escola & " AS IDEscola").From(ProfessorTurno.Schema) _
        .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
        .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
        .Where(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina).And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
        .And(ProfessorTurno.Columns.Activo).IsNotEqualTo(0).ExecuteDataSet

        Dim Lista = ds.Tables(0).Distinct(ProfessorTurno.Columns.Fk_Professor).ToList()
        'professores
        Dim ListaProfs As List(Of DALIDENT.Professor) = New DALIDENT.ProfessorCollection().Where(DALIDENT.Professor.Columns.Pk_Professor, Comparison.In, IIf(Lista.Count = 0, New List(Of Integer) From {0}, Lista)).Load.GetList()
        For Each Dr As DataRow In ds.Tables(0).Rows
            Dim IDProf As Integer = Dr.Try(ProfessorTurno.Columns.Fk_Professor, 0)
            Dim Professor As DALIDENT.Professor = ListaProfs.Find(Function(f) f.Pk_Professor = IDProf)
            Dim Nome As String = ""
            ' A teacher id with no loaded Professor record is still listed, with an empty name.
            If Not Professor Is Nothing Then Nome = Professor.Nome

            ' Keeps only rows for the requested school. The dictionary keeps the first row seen
            ' for each teacher.
            If Dr.Try("IDEscola", 0) = IDEscola AndAlso Not ListaRet.ContainsKey(IDProf) Then
                ListaRet.Add(IDProf, Nome)
            End If
        Next
        Return ListaRet
    End Function

    ''' <summary>
    ''' função que retorna o código e o nome do professor que lecciona a disciplina no turno
    ''' </summary>
    ''' <param name="IDOfertaTurno">id da oferta do turno</param>
    ''' <returns>codigo e nome do professor</returns>
    ''' <remarks></remarks>
    Public Function GetListaProfessoresDisciplinaTurno(ByVal IDOfertaTurno As Integer) As Dictionary(Of Integer, String)
        Dim ListaRet As New Dictionary(Of Integer, String)
        Dim dt As DataTable
        ' DISTINCT returns each teacher id once for the shift, whether or not the assignment is
        ' active. Each teacher is then loaded individually for the name.
        dt = DB.Select("DISTINCT " & ProfessorTurno.Columns.Fk_Professor).From(ProfessorTurno.Schema) _
        .Where(ProfessorTurno.Columns.Fk_OfertaTurno).IsEqualTo(IDOfertaTurno).ExecuteDataSet.Tables(0)
        For Each dr As DataRow In dt.Rows
            Dim IDProfessor As Integer = dr.Try("FK_Professor", 0)
            Dim Professor As New DALIDENT.Professor(IDProfessor)
            Dim Nome As String = Professor.Nome
            If Not ListaRet.Keys.Contains(IDProfessor) Then
                ListaRet.Add(IDProfessor, Nome)
            End If
        Next
        Return ListaRet
    End Function

   

    ''' <summary>
    ''' função que verifica se professor está associado à disciplina
    ''' </summary>
    ''' <param name="IDProfessor"></param>
    ''' <param name="IDOfertaCurricular"></param>
    ''' <returns>booleano</returns>
    ''' <remarks></remarks>
    Public Function VerificaDisciplinaDoProfessor(ByVal IDProfessor As Integer, ByVal IDOfertaCurricular As Integer) As Boolean

        Dim ds As New DataSet
        ' True when the teacher has at least one assignment with Activo = 1 in any shift of the
        ' curricular offer. This is stricter than the Activo <> 0 test in
        ' DaListaProfessoresDisciplina.
        ds = DB.Select(New Aggregate(ProfessorTurno.Fk_ProfessorColumn, AggregateFunction.GroupBy), New Aggregate(OfertaTurno.Fk_OfertaCurricularColumn, AggregateFunction.GroupBy),
                       New Aggregate(ProfessorTurno.ActivoColumn, AggregateFunction.GroupBy)).From(ProfessorTurno.Schema) _
                       .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
                       .And(ProfessorTurno.Columns.Activo).IsEqualTo(1).And(OfertaTurno.Columns.Fk_OfertaCurricular).IsEqualTo(IDOfertaCurricular).ExecuteDataSet

        If ds.Tables(0).Rows.Count = 0 Then Return False
        Return True
    End Function


    ''' <summary>
    ''' Lists the students enrolled in the shifts of one subject and training component within a
    ''' class, with order number, status abbreviation, enrolment ids and shift number.
    ''' </summary>
    Public Function DaListaAlunosProfessorParaDirectorTurma(ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDComponenteFormacao As Integer) As List(Of DTOAlunosDaDisciplinaDoProfessor)

        Dim Sql As New SubSonic.SqlQuery

        Dim ListaRet As New List(Of DTOAlunosDaDisciplinaDoProfessor)
        ' GROUP BY on all columns, including the shift key, collapses duplicates from the joins. A
        ' student in two shifts of the subject still gives two rows.
        Sql = DB.Select(New Aggregate(Matricula.NumeroOrdemTurmaColumn, "NumeroOrdem", AggregateFunction.GroupBy),
                           New Aggregate(Matricula.Fk_AlunoColumn, "IDAluno", AggregateFunction.GroupBy), New Aggregate(SituacaoMatricula.AbreviaturaColumn, "Situacao", AggregateFunction.GroupBy),
                           New Aggregate(Matricula.Pk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy), New Aggregate(LinhaMatricula.Pk_LinhaMatriculaColumn, "IDLinhaMatricula", AggregateFunction.GroupBy),
                           New Aggregate(OfertaTurno.NumeroColumn, "NumeroTurno", AggregateFunction.GroupBy),
                           New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy), New Aggregate(Disciplina.Pk_DisciplinaColumn, AggregateFunction.GroupBy),
                           New Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, AggregateFunction.GroupBy)).From(OfertaTurno.Schema) _
                           .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                           .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                           .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                           .InnerJoin(SituacaoMatricula.Pk_SituacaoMatriculaColumn, LinhaMatricula.Fk_SituacaoMatriculaColumn)
        ' The filters are added to the already-built query object before it is executed on the
        ' next line.
        Sql.Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma).And(Disciplina.Columns.Pk_Disciplina).IsEqualTo(IDDisciplina).And(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(IDComponenteFormacao)
        Dim ds = Sql.ExecuteDataSet
        For Each dr As DataRow In ds.Tables(0).Rows
            ' Loads one Entidade per row to get name, age and process number.
            Dim Aluno As New Entidade
            Aluno.LoadAluno(CInt(dr("IDAluno")))
            ListaRet.Add(New DTOAlunosDaDisciplinaDoProfessor(CInt(dr("NumeroOrdem")), CInt(dr("IDAluno")), Aluno.Nome, Aluno.Idade, CStr(dr("Situacao")), Aluno.Processo, CInt(dr("IDMatricula")), CInt(dr("IDLinhaMatricula")), CInt(dr("NumeroTurno"))))
        Next
        Return ListaRet
    End Function

    ''' <summary>
    ''' série de informações sobre os alunos para o professor director de turma, retornando:
    ''' nome
    ''' idade
    ''' numero processo
    ''' situacao
    ''' </summary>
    ''' <param name="IDTurma"></param>
    ''' <returns>lista de alunos da turma</returns>
    ''' <remarks></remarks>
    Public Function DaListaAlunosProfessorDirectorTurmaSintesesGlobais(ByVal IDTurma As Integer) As List(Of DTOAlunosDaDisciplinaDoProfessor)
        ' Builds the class-director roster from TurmaService and takes each enrolment's status
        ' from MatriculaService, without querying shift-level data.
        Dim ServiceTurma As New TurmaService
        Dim ServiceMatr As New MatriculaService
        Dim ListaRet As New List(Of DTOAlunosDaDisciplinaDoProfessor)
        Dim ListaAlunosDT As List(Of DTOListaAlunosDirectorTurma) = ServiceTurma.DaListaAlunosTurma(IDTurma)
        Dim Situacoes As Dictionary(Of Integer, String) = ServiceMatr.GetMatriculas_AM_TR_MT(IDTurma)

        For Each Aluno In ListaAlunosDT
            ' "X" marks an enrolment that is missing from the dictionary returned by
            ' GetMatriculas_AM_TR_MT.
            Dim Sit As String = "X"
            If Situacoes.ContainsKey(Aluno.IDMatricula) Then Sit = Situacoes(Aluno.IDMatricula)

            ' No shift data is gathered here, so the enrolment-line id is passed as 0 and the
            ' shift number as 1 for every student.
            ListaRet.Add(New DTOAlunosDaDisciplinaDoProfessor(Aluno.NumOrdem, Aluno.FK_Aluno, Aluno.NomeAluno, Aluno.Idade, Sit, Aluno.Processo, Aluno.IDMatricula, 0, 1))
        Next

        Return ListaRet
    End Function

End Class
End Namespace
