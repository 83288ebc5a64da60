' Holds part of a course service that looks up and deletes course data reached through class
' groups, curricular offers, matrices and shift offers, and reads or copies training contracts.
' Nearly every lookup walks the same join chain: a curricular offer points to a curricular
' distribution, which points to a curricular matrix, which carries the discipline and the course.
' A lookup that finds nothing returns 0, an empty string or an empty list, not an error.
' ApagaCursoTurma is the one destructive path: it resolves the course first, deletes dependent
' rows before the rows they reference, logs the deletion, and only then may remove the course
' itself.
Imports System.Data.SqlClient
Imports InovarServices.Integra
Imports SubSonic
Imports BriteRix.Services
Imports BriteRix.DTOs
Imports GalmelioMais.Core
Imports BriteRix.DALDTOs
Imports BriteRix.Updates

Namespace DAL

Partial Public Class CursoService

    ''' <summary>
    ''' Deletes the given class groups together with their module distributions, enrolment module
    ''' lines, shift offers, teacher shifts, curricular offers and teacher workload rows. The list
    ''' must hold at least one ID, because its first element is read unconditionally.
    ''' </summary>
    Public Sub ApagaCursoTurma(ListaIDTurmas As List(Of Integer), EnderecoIP As String, UtilizadorLOG As String)

        Dim myDS As New DataSet
        Dim IDCurso As Integer

        ' The course is resolved before anything is deleted, since the lookup joins through
        ' curricular offers that are removed below. Up to the first three groups are tried in
        ' turn, and the first non-zero result wins. For example, with groups {10, 11} where 10 has
        ' no offers, the course of 11 is used.
        IDCurso = DaIDCursoPelaTurma(ListaIDTurmas(0))
        If IDCurso = 0 AndAlso ListaIDTurmas.Count > 1 Then
            IDCurso = DaIDCursoPelaTurma(ListaIDTurmas(1))
        End If
        If IDCurso = 0 AndAlso ListaIDTurmas.Count > 2 Then
            IDCurso = DaIDCursoPelaTurma(ListaIDTurmas(2))
        End If

        ' One row is returned per distinct pair of module distribution and group. Groups with no
        ' curricular offer, or offers with no module distribution, add nothing to this list.
        myDS = DB.Select(
          New Aggregate(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, "IDDistribuicaoModulo", AggregateFunction.GroupBy),
          New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy)
        ).From(Turma.Schema) _
         .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
         .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
         .Where(Turma.Columns.Pk_Turma).In(ListaIDTurmas) _
         .ExecuteDataSet()

        Dim ListaIDsDistribuicao As List(Of Integer) = myDS.Tables(0).Distinct("IDDistribuicaoModulo").ToList()

        ' Enrolment module lines are removed before the distributions they reference, so no line
        ' is left pointing at a deleted distribution. The IDs are concatenated into the SQL text
        ' as an IN list.
        SQL.X(DataService.GetInstance("SubsonicProvider").DefaultConnectionString, "DELETE FROM " & Tables.LinhaMatriculaModulo & " WHERE (" & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " IN " & UtilService.BuildIN(ListaIDsDistribuicao, "") & ")", 6000, {SQL.EmptyParam}.ToArray)
        SQL.X(DataService.GetInstance("SubsonicProvider").DefaultConnectionString, "DELETE FROM " & Tables.DistribuicaoModulo & " WHERE (" & DistribuicaoModulo.Columns.Pk_DistribuicaoModulo & " IN " & UtilService.BuildIN(ListaIDsDistribuicao, "") & ")", 6000, {SQL.EmptyParam}.ToArray)

        ' The left joins keep curricular offers that have no shift, and shifts that have no
        ' teacher, so those offers and groups are still collected. The inner join to curricular
        ' offer means a group with no offer produces no row and is not deleted by the loops below.
        myDS = DB.Select(
                  New Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, "IDOfertaTurno", AggregateFunction.GroupBy),
                  New Aggregate(ProfessorTurno.Pk_ProfessorTurnoColumn, "IDProfessorTurno", AggregateFunction.GroupBy),
                  New Aggregate(OfertaCurricular.Pk_OfertaCurricularColumn, "IDOfertaCurricular", AggregateFunction.GroupBy),
                  New Aggregate(Turma.Pk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy)
                ).From(Turma.Schema) _
                 .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                 .LeftOuterJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                 .LeftOuterJoin(ProfessorTurno.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                 .Where(Turma.Columns.Pk_Turma).In(ListaIDTurmas) _
                 .ExecuteDataSet()

        ' Each loop passes over every row before the next table is touched, so teacher shifts go
        ' before shift offers, shift offers before curricular offers, and offers before groups.
        ' Because rows repeat per combination, the same ID can be passed to Delete more than once.
        For Each row As DataRow In myDS.Tables(0).Rows
            ActiveRecord(Of ProfessorTurno).Delete(row.Item("IDProfessorTurno"))
        Next
        For Each row As DataRow In myDS.Tables(0).Rows
            ActiveRecord(Of OfertaTurno).Delete(row.Item("IDOfertaTurno"))
        Next
        For Each row As DataRow In myDS.Tables(0).Rows
            ActiveRecord(Of OfertaCurricular).Delete(row.Item("IDOfertaCurricular"))
        Next
        For Each row As DataRow In myDS.Tables(0).Rows
            ActiveRecord(Of Turma).Delete(row.Item("IDTurma"))
        Next
        For Each row As DataRow In myDS.Tables(0).Rows
            ' Workload rows are deleted by their group foreign-key column rather than by primary
            ' key, so every workload row of each group is removed.
            ActiveRecord(Of ProfessorCargaHorarium).Delete(ProfessorCargaHorarium.Columns.Fk_Turma, CInt(row.Item("IDTurma")))
        Next

        Dim myLog As New LogService
        ' The log is written even when no course was found, in which case it records course 0. The
        ' group IDs are joined with "#", e.g. "Turmas PK:10#11".
        myLog.SaveLog("APAGOU CURSO/TURMAS", EnderecoIP, "Apagou Curso PK:" & IDCurso & " Turmas PK:" & String.Join("#", ListaIDTurmas) & "", "", Nothing, UtilizadorLOG, IDCurso)

        ' Without a resolved course there is nothing further to clean up.
        If IDCurso = 0 Then Exit Sub

        Dim MyCurso As New Curso(IDCurso)

        ' The course record itself is deleted only when CursoOficial is set and false and
        ' CodigoInternoCurso is below -90000. A course whose flag is unset, or which is official,
        ' is always kept.
        If MyCurso.CursoOficialHasValue Then
            If MyCurso.CursoOficial = False Then
                If MyCurso.CodigoInternoCurso < -90000 Then
                    Call New CursoUFCDService().DeleteCursoNaoOficial(IDCurso)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the course by primary key and returns its name, with no check that the record exists.
    ''' </summary>
    Public Function GetNomeCurso(IDCurso As Integer) As String

        Dim MyCurso As New Curso(IDCurso)

        Return MyCurso.Nome

    End Function

    ''' <summary>
    ''' Returns the name of the course reached from the group's curricular offers, cut before the
    ''' first opening parenthesis and trimmed. For "Curso A (2)", InStr finds "(" at position 9, Mid
    ''' takes characters 1 to 8, "Curso A ", and Trim gives "Curso A".
    ''' </summary>
    Public Function DaNomeCursoPelaTurma(IDTurma As Integer) As String

        Dim myDS As New DataSet

        myDS = DB.Select(
          New Aggregate(Curso.NomeColumn, "NomeCurso", AggregateFunction.GroupBy),
          New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy)
        ).From(OfertaCurricular.Schema) _
         .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
         .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
         .InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn) _
         .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
         .ExecuteDataSet()

        ' A group with no curricular offer yields an empty string.
        If myDS.Tables(0).Rows.Count = 0 Then
            Return ""
        End If

        ' Only the first row is used. If a group's offers lead to more than one course, which name
        ' is returned depends on the order the query returns them in.
        Dim NomeCurso As String = myDS.Tables(0).Rows(0).Item(0)
        Dim PosParentese As Integer = InStr(NomeCurso, "(", CompareMethod.Text)
        ' InStr returns 0 when there is no parenthesis, and then the whole name is only trimmed.
        If PosParentese = 0 Then
            Return Trim(NomeCurso)
        End If
        Return Trim(Mid(NomeCurso, 1, PosParentese - 1))

    End Function

    ''' <summary>
    ''' Returns the course ID reached from a group's curricular offers, or 0 when the group has no
    ''' offer or the course column is null. ApagaCursoTurma and DaPortariaCursoPelaTurma rely on 0
    ''' meaning "not found".
    ''' </summary>
    Public Function DaIDCursoPelaTurma(IDTurma As Integer) As Integer

        Dim myDS As New DataSet

        myDS = DB.Select(
          New Aggregate(Curso.Pk_CursoColumn, "IDCurso", AggregateFunction.GroupBy),
          New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy)
        ).From(OfertaCurricular.Schema) _
         .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
         .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
         .InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn) _
         .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
         .ExecuteDataSet()

        If myDS.Tables(0).Rows.Count = 0 Then
            Return 0
        End If

        If myDS.Tables(0).Rows(0).Item(0) Is DBNull.Value Then
            Return 0
        End If

        ' As with the name lookup, only the first returned row is used.
        Return CInt(myDS.Tables(0).Rows(0).Item(0))

    End Function

    ''' <summary>
    ''' Chooses the legal reference text in order of precedence: the group's own value, then the
    ''' course's value, then the fixed default text. Blank or whitespace-only values count as
    ''' missing at both levels.
    ''' </summary>
    Public Function DaPortariaCursoPelaTurma(IDTurma As Integer, IDCurso As Integer) As String

        Dim Portaria As String = "Decreto-Lei n.º 74/2004, de 26 de Março"

        Dim MyTurma As New Turma(IDTurma)

        If MyTurma.PortariaDoCurso IsNot DBNull.Value Then
            If Trim(MyTurma.PortariaDoCurso) <> "" Then
                Return MyTurma.PortariaDoCurso
            End If
        End If

        ' An IDCurso of 0 tells the method to resolve the course from the group itself.
        If IDCurso = 0 Then
            IDCurso = DaIDCursoPelaTurma(IDTurma)
        End If

        ' When no course can be resolved, the default text is returned.
        If IDCurso = 0 Then
            Return Portaria
        End If

        Dim MyCurso As New Curso(IDCurso)

        If MyCurso.Portaria IsNot DBNull.Value Then
            If Trim(MyCurso.Portaria) <> "" Then
                Return MyCurso.Portaria
            End If
        End If

        Return Portaria

    End Function

    ''' <summary>
    ''' Returns the contract clauses of one course at one school for an exact pair of start and end
    ''' school years. They are ordered by primary key, and each row becomes a DTO holding key,
    ''' clause, clause title and contract text.
    ''' </summary>
    Public Function DaListaContratosCurso(IDCurso As Integer, AnoLectivoInicio As Integer, AnoLectivoFim As Integer, IDEscola As Integer) As List(Of DTOContratos)

        Dim myList As New List(Of DTOContratos)

        Dim myDS As DataSet = DB.Select().From(CursoContratoFormacao.Schema) _
                                         .Where(CursoContratoFormacao.Columns.Fk_Curso).IsEqualTo(IDCurso) _
                                         .And(CursoContratoFormacao.Columns.Fk_Escola).IsEqualTo(IDEscola) _
                                         .And(CursoContratoFormacao.Columns.AnoLectivoInicio).IsEqualTo(AnoLectivoInicio) _
                                         .And(CursoContratoFormacao.Columns.AnoLectivoFim).IsEqualTo(AnoLectivoFim) _
                                         .OrderAsc(CursoContratoFormacao.Columns.Pk_CursoContratoFormacao) _
                                         .ExecuteDataSet()

        For Each oRow As DataRow In myDS.Tables(0).Rows
            myList.Add(New DTOContratos(oRow.Item("PK_CursoContratoFormacao"), oRow.Item("Clausula"), oRow.Item("TituloClausula"), oRow.Item("Contrato")))
        Next

        Return myList

    End Function

    ''' <summary>
    ''' Returns a two-item list when any company of the school already has protocol clauses for the
    ''' given school year: the company ID, then its corporate name, both taken from the first
    ''' matching row. Returns an empty list otherwise. Callers can test Count to decide whether a
    ''' copy source exists.
    ''' </summary>
    Public Function VerificaJaExisteUmaListaContratosEmpresa(AnoLectivo As Integer, IDEscola As Integer) As List(Of String)

        Dim myList As New List(Of String)

        Dim myDS As DataSet = DB.Select(ProtocoloEmpresa.Columns.Fk_Empresa, Empresa.Columns.DesignacaoSocial).From(ProtocoloEmpresa.Schema) _
                                         .InnerJoin(Empresa.Pk_EmpresaColumn, ProtocoloEmpresa.Fk_EmpresaColumn) _
                                         .Where(Empresa.Columns.Fk_Escola).IsEqualTo(IDEscola) _
                                         .And(ProtocoloEmpresa.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                                         .ExecuteDataSet()

        If myDS.Tables(0).Rows.Count <> 0 Then
            myList.Add(myDS.Tables(0).Rows(0).Item(0))
            myList.Add(myDS.Tables(0).Rows(0).Item(1))
        End If

        Return myList

    End Function

    ''' <summary>
    ''' Copies every protocol clause of one company for a school year onto another company for the
    ''' same year, in primary-key order. Each row is saved on its own under the given user. Nothing
    ''' checks for clauses the new company already has, so calling it twice inserts each clause
    ''' twice.
    ''' </summary>
    Public Sub CopiaContratosEmpresaExistentes(IDEmpresaExistente As Integer, IDEmpresaNovo As Integer, AnoLectivo As Integer, UtilizadorLOG As String)

        Dim myList As New List(Of DTOContratos)

        Dim myDS As DataSet = DB.Select().From(ProtocoloEmpresa.Schema) _
                                         .Where(ProtocoloEmpresa.Columns.Fk_Empresa).IsEqualTo(IDEmpresaExistente) _
                                         .And(ProtocoloEmpresa.Columns.AnoLectivo).IsEqualTo(AnoLectivo) _
                                         .OrderAsc(ProtocoloEmpresa.Columns.Pk_ProtocoloEmpresa) _
                                         .ExecuteDataSet()

        For Each oRow As DataRow In myDS.Tables(0).Rows
            ' Constructing with 0 gives a new record, so Save inserts rather than updates.
            Dim MyProP As New ProtocoloEmpresa(0)
            MyProP.Fk_Empresa = IDEmpresaNovo
            MyProP.AnoLectivo = AnoLectivo
            MyProP.Clausula = oRow.Item("Clausula")
            MyProP.TituloClausula = oRow.Item("TituloClausula")
            MyProP.Contrato = oRow.Item("Contrato")
            MyProP.Save(UtilizadorLOG)
        Next

    End Sub

    ''' <summary>
    ''' Returns the discipline of the matrix behind a curricular offer, or 0 when the offer has no
    ''' distribution or matrix.
    ''' </summary>
    Public Function DaIDDisciplinaPelaOfertaCurricular(IDOferta As Integer) As Integer

        Dim myDS As New DataSet

        myDS = DB.Select(
          New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy),
          New Aggregate(OfertaCurricular.Pk_OfertaCurricularColumn, AggregateFunction.GroupBy)
        ).From(OfertaCurricular.Schema) _
         .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
         .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
         .Where(OfertaCurricular.Columns.Pk_OfertaCurricular).IsEqualTo(IDOferta) _
         .ExecuteDataSet()

        If myDS.Tables(0).Rows.Count <> 0 Then
            Return myDS.Tables(0).Rows(0).Item("IDDisciplina")
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Same lookup as above, but it starts one step earlier, from a shift offer, and goes through
    ''' its curricular offer. The value is read through Try with 0 as the fallback argument.
    ''' </summary>
    Public Function GetPKDisciplinaPelaOfertaTurno(IDOfertaTurno As Integer) As Integer

        Dim myDS As New DataSet

        myDS = DB.Select(
          New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy)
        ).From(OfertaTurno.Schema) _
         .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
         .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
         .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
         .Where(OfertaTurno.Columns.Pk_OfertaTurno).IsEqualTo(IDOfertaTurno) _
         .ExecuteDataSet()

        If myDS.Tables(0).Rows.Count <> 0 Then
            Return myDS.Tables(0).Rows(0).Try("IDDisciplina", 0)
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Returns the curricular matrix behind a curricular offer, or 0 when the join finds nothing.
    ''' </summary>
    Public Function DaIDMatrizCurricularPelaOfertaCurricular(IDOferta As Integer) As Integer

        Dim myDS As New DataSet

        myDS = DB.Select(
          New Aggregate(MatrizCurricular.Pk_MatrizCurricularColumn, "IDMatriz", AggregateFunction.GroupBy),
          New Aggregate(OfertaCurricular.Pk_OfertaCurricularColumn, AggregateFunction.GroupBy)
        ).From(OfertaCurricular.Schema) _
         .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
         .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
         .Where(OfertaCurricular.Columns.Pk_OfertaCurricular).IsEqualTo(IDOferta) _
         .ExecuteDataSet()

        If myDS.Tables(0).Rows.Count <> 0 Then
            Return myDS.Tables(0).Rows(0).Item("IDMatriz")
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Loads the shift offer to get its curricular offer, then runs the same matrix lookup as
    ''' DaIDMatrizCurricularPelaOfertaCurricular.
    ''' </summary>
    Public Function DaIDMatrizCurricularPelaOfertaTurno(IDOfertaTurno As Integer) As Integer

        Dim MyOfertaTurno As New OfertaTurno(IDOfertaTurno)
        Dim myDS As New DataSet

        myDS = DB.Select(
          New Aggregate(MatrizCurricular.Pk_MatrizCurricularColumn, "IDMatriz", AggregateFunction.GroupBy),
          New Aggregate(OfertaCurricular.Pk_OfertaCurricularColumn, AggregateFunction.GroupBy)
        ).From(OfertaCurricular.Schema) _
         .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
         .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
         .Where(OfertaCurricular.Columns.Pk_OfertaCurricular).IsEqualTo(MyOfertaTurno.Fk_OfertaCurricular) _
         .ExecuteDataSet()

        If myDS.Tables(0).Rows.Count <> 0 Then
            Return myDS.Tables(0).Rows(0).Item("IDMatriz")
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Returns the curricular offer of a group whose matrix teaches the given discipline, or 0. If
    ''' several offers match, the first returned row is used.
    ''' </summary>
    Public Function DaIDOfertaCurricularPelaTurmaDisciplina(IDTurma As Integer, IDDisciplina As Integer) As Integer

        Dim myDS As New DataSet

        myDS = DB.Select(
          New Aggregate(OfertaCurricular.Pk_OfertaCurricularColumn, "IDOfertaCurricular", AggregateFunction.GroupBy),
          New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy),
          New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, AggregateFunction.GroupBy)
        ).From(OfertaCurricular.Schema) _
         .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
         .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
         .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
         .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
         .ExecuteDataSet()

        If myDS.Tables(0).Rows.Count <> 0 Then
            Return myDS.Tables(0).Rows(0).Item("IDOfertaCurricular")
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Both aggregates here are Count with no grouping column, so the value read under the alias
    ''' "IDOfertaCurricular" is the number of offer rows that match the matrix and group.
    ''' </summary>
    Public Function DaIDOfertaCurricularPelaMatrizCurricular(IDMatriz As Integer, IDTurma As Integer) As Integer

        Dim myDS As New DataSet

        myDS = DB.Select(
          New Aggregate(OfertaCurricular.Pk_OfertaCurricularColumn, "IDOfertaCurricular", AggregateFunction.Count),
          New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.Count)
        ).From(OfertaCurricular.Schema) _
         .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
         .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
         .Where(MatrizCurricular.Columns.Pk_MatrizCurricular).IsEqualTo(IDMatriz) _
         .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
         .ExecuteDataSet()

        If myDS.Tables(0).Rows.Count <> 0 Then
            Return myDS.Tables(0).Rows(0).Item("IDOfertaCurricular")
        Else
            Return 0
        End If

    End Function


    ''' <summary>
    ''' Like DaIDOfertaCurricularPelaTurmaDisciplina, but it also filters on the training component
    ''' and returns the matrix ID instead of the offer ID. It returns 0 when no matrix matches all
    ''' three keys.
    ''' </summary>
    Public Function DaIDMatrizCurricularPelaTurmaDisciplina(IDTurma As Integer, IDDisciplina As Integer, IDComponenteFormacao As Integer) As Integer

        Dim myDS As New DataSet

        myDS = DB.Select(
          New Aggregate(MatrizCurricular.Pk_MatrizCurricularColumn, "IDMatriz", AggregateFunction.GroupBy),
          New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy),
          New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, AggregateFunction.GroupBy),
          New Aggregate(MatrizCurricular.Fk_ComponenteFormacaoColumn, AggregateFunction.GroupBy)
        ).From(OfertaCurricular.Schema) _
         .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
         .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
         .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
         .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
         .And(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(IDComponenteFormacao) _
         .ExecuteDataSet()

        If myDS.Tables(0).Rows.Count <> 0 Then
            Return myDS.Tables(0).Rows(0).Item("IDMatriz")
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Reports whether the given shift offer's curricular offer is split into several shifts. The
    ''' query counts every shift offer sharing that curricular offer, the given one included, so two
    ''' rows give True and a lone shift gives False.
    ''' </summary>
    Public Function VerificaDisciplinaTemTurno(IDOfertaTurno As Integer) As Boolean

        Dim MyOfertaTurno As New OfertaTurno(IDOfertaTurno)
        Dim myDS As New DataSet

        myDS = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno) _
             .From(OfertaTurno.Schema) _
             .Where(OfertaTurno.Columns.Fk_OfertaCurricular).IsEqualTo(MyOfertaTurno.Fk_OfertaCurricular) _
             .ExecuteDataSet()

        Return myDS.Tables(0).Rows.Count > 1

    End Function

    ''' <summary>
    ''' Returns the shift offers a given teacher is assigned to for one discipline in one group.
    ''' Starting from teacher shifts means only shifts with that teacher appear, and grouping
    ''' returns each shift offer once.
    ''' </summary>
    Public Function DaListaIDOfertaTurnoDisciplinaComTurnos(IDDisciplina As Integer, IDTurma As Integer, IDProfessor As Integer) As List(Of Integer)

        Dim myList As New List(Of Integer)
        Dim myDS As New DataSet

        myDS = DB.Select(
          New Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, "IDOfertaTurno", AggregateFunction.GroupBy),
          New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy),
          New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, AggregateFunction.GroupBy),
          New Aggregate(ProfessorTurno.Fk_ProfessorColumn, AggregateFunction.GroupBy)
        ).From(ProfessorTurno.Schema) _
         .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
         .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
         .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
         .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
         .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
         .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
         .And(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
         .ExecuteDataSet()

        For Each oRow As DataRow In myDS.Tables(0).Rows
            myList.Add(oRow.Item("IDOfertaTurno"))
        Next

        Return myList

    End Function

    ''' <summary>
    ''' Returns [course ID, start year, end year] for the course's contract at the school with the
    ''' latest start year, or an empty list when there is none or its start year is null. With
    ''' contracts starting in years 1 and 2, the descending sort puts the year-2 contract first and
    ''' that one is returned.
    ''' </summary>
    Public Function VerificaExisteContratoCurso(IDCurso As Integer, IDEscola As Integer) As List(Of Integer)

        Dim myList As New List(Of Integer)

        Dim myDS As DataSet = DB.Select(CursoContratoFormacao.Columns.AnoLectivoInicio, CursoContratoFormacao.Columns.AnoLectivoFim).From(CursoContratoFormacao.Schema) _
                                         .Where(CursoContratoFormacao.Columns.Fk_Curso).IsEqualTo(IDCurso) _
                                         .And(CursoContratoFormacao.Columns.Fk_Escola).IsEqualTo(IDEscola) _
                                         .OrderDesc(CursoContratoFormacao.Columns.AnoLectivoInicio) _
                                         .ExecuteDataSet()

        If myDS.Tables(0).Rows.Count <> 0 Then
            If myDS.Tables(0).Rows(0).Item(0) IsNot DBNull.Value Then
                myList.Add(IDCurso)
                myList.Add(myDS.Tables(0).Rows(0).Item(0))
                myList.Add(myDS.Tables(0).Rows(0).Item(1))
            End If
        End If

        Return myList

    End Function

    ''' <summary>
    ''' Mirrors VerificaExisteContratoCurso, but it searches contracts of any other course at the
    ''' same school. The columns are reordered so the result has the same layout: the owning course
    ''' ID first, then start year and end year, all from the latest-starting contract.
    ''' </summary>
    Public Function VerificaExisteContratoOutroCurso(IDCurso As Integer, IDEscola As Integer) As List(Of Integer)

        Dim myList As New List(Of Integer)

        Dim myDS As DataSet = DB.Select(
            CursoContratoFormacao.Columns.AnoLectivoInicio, CursoContratoFormacao.Columns.AnoLectivoFim, CursoContratoFormacao.Columns.Fk_Curso) _
                                         .From(CursoContratoFormacao.Schema) _
                                         .Where(CursoContratoFormacao.Columns.Fk_Curso).IsNotEqualTo(IDCurso) _
                                         .And(CursoContratoFormacao.Columns.Fk_Escola).IsEqualTo(IDEscola) _
                                         .OrderDesc(CursoContratoFormacao.Columns.AnoLectivoInicio) _
                                         .ExecuteDataSet()

        If myDS.Tables(0).Rows.Count <> 0 Then
            If myDS.Tables(0).Rows(0).Item(0) IsNot DBNull.Value Then
                myList.Add(myDS.Tables(0).Rows(0).Item(2))
                myList.Add(myDS.Tables(0).Rows(0).Item(0))
                myList.Add(myDS.Tables(0).Rows(0).Item(1))
            End If
        End If

        Return myList

    End Function

End Class


End Namespace
