' Enrollment (Matricula) data-access service that walks the join chain Matricula → LinhaMatricula
' → OfertaTurno → OfertaCurricular → Turma, and sometimes DistribuicaoCurricular/MatrizCurricular,
' to return keys, dates, grouping codes and flags. Some queries use the SubSonic fluent builder;
' others concatenate SQL and run it through Q with named parameters. Two write routines save
' guardian data and copy enrollment fields from another class's enrollment into the current
' class's enrollment. A merit average is built from a module report table. The methods share no
' state, and several list-returning methods seed a sentinel value so their result is never empty.
Option Explicit On


Imports ExternalWebServiceCalls
Imports GalmelioDal
Imports GalmelioDal.CacheData
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.SQL
Imports BriteRix.DALDTOs
Imports BriteRix.DALIDENT
Imports GalmelioServices
Imports GalmelioServices.ReportsService
Imports SubSonic

Namespace DAL
    ''' <summary>
    ''' Declares no fields; every method creates its own entity and service objects, so calls can be
    ''' made in any order on any instance.
    ''' </summary>
    Public Class MatriculaServiceNew


        ''' <summary>
        ''' Returns True only when the enrollment exists and has MatriculaActiva or ExportarMISI
        ''' set; a flag with no value counts as False. When M is Nothing it is loaded from
        ''' FKMatricula, so callers that already hold the entity can pass it and skip that load.
        ''' </summary>
        Public Function CheckMostraAlunoParaImpressoes(M As Matricula, FKMatricula As Integer) As Boolean
            If (M Is Nothing) Then M = New Matricula(FKMatricula)

            ' An enrollment key that loads nothing gives a new entity, and such an enrollment is
            ' never shown.
            If M.IsNew Then
                Return False
            End If

            Dim Activo As Boolean = False
            Dim ExportarMisi As Boolean = False

            If M.MatriculaActivaHasValue Then Activo = M.MatriculaActiva
            If M.ExportarMISIHasValue Then ExportarMisi = M.ExportarMISI

            If Activo Then Return True
            If ExportarMisi Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Collects the offer-turn keys of classes with the given NumeroOfertaCurso whose
        ''' curricular distribution belongs to any of the matrices in LPkMatriz, for every student.
        ''' </summary>
        Public Function getPKsOfertaTurno3AnosMatriz(ByVal LPkMatriz As List(Of Integer), ByVal NumeroOfertaCurso As Integer) As List(Of Integer)
            Dim LIdOfertaTurno As New List(Of Integer)
            ' The leading 0 means the result always holds at least one element, even when the
            ' query finds nothing, so callers can feed it straight into an IN list.
            LIdOfertaTurno.Add(0)

            Dim DS As DataSet = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno) _
                    .From(OfertaTurno.Schema) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                    .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(NumeroOfertaCurso) _
                    .And(MatrizCurricular.Columns.Pk_MatrizCurricular).In(LPkMatriz) _
                    .ExecuteDataSet()
            ' The distinct key values are appended after the sentinel, so for two matching
            ' offer-turns the result is {0, a, b}.
            LIdOfertaTurno.AddRange(DS.Tables(0).Distinct("Pk_OfertaTurno").ToList)

            Return LIdOfertaTurno
        End Function

        ''' <summary>
        ''' Same as the overload above, but it also joins through LinhaMatricula and Matricula, so
        ''' only offer-turns the given student is enrolled in are returned, still preceded by 0.
        ''' </summary>
        Public Function getPKsOfertaTurno3AnosMatriz(ByVal LPkMatriz As List(Of Integer), ByVal IDAluno As Integer, ByVal NumeroOfertaCurso As Integer) As List(Of Integer)
            Dim LIdOfertaTurno As New List(Of Integer)
            LIdOfertaTurno.Add(0)

            Dim DS As DataSet = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno) _
                    .From(OfertaTurno.Schema) _
                    .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                    .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(NumeroOfertaCurso) _
                    .And(MatrizCurricular.Columns.Pk_MatrizCurricular).In(LPkMatriz) _
                    .And(Matricula.Columns.Fk_Aluno).IsEqualTo(IDAluno) _
                    .ExecuteDataSet()
            LIdOfertaTurno.AddRange(DS.Tables(0).Distinct("Pk_OfertaTurno").ToList)

            Return LIdOfertaTurno
        End Function

        ''' <summary>
        ''' Maps each module enrollment line (LinhaMatriculaModulo) in ListaIDLMatricModulo to a
        ''' list of offer-turn keys. The list starts with the line's own offer-turn and is followed
        ''' by the offer-turns of that student's other module lines, in the given matrices and
        ''' course offer, that have a positive workload.
        ''' </summary>
        Public Function getPKOfertaTurnoMatriz(ByVal ListaIDLMatricModulo As List(Of Integer), ByVal NumeroOfertaCurso As Integer, ByVal LFKMatriz As List(Of Integer), ByVal FKModulo As Integer, ByVal SoAnoLetivo As Boolean) As Dictionary(Of Integer, List(Of Integer))
            Dim DicionarioLMMEoFKOT As New Dictionary(Of Integer, List(Of Integer))
            Dim US As New UtilService

            ' An empty input list receives a 0 in place. The caller's list is changed, and both
            ' the IN filter below and the NOT IN filter then have a value to work with.
            If ListaIDLMatricModulo.Count = 0 Then
                ListaIDLMatricModulo.Add(0)
            End If


            ' First query: for each requested module line, its own offer-turn and the student who
            ' owns it.
            Dim DS As DataSet = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno, LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo, Matricula.Columns.Fk_Aluno) _
                    .From(OfertaTurno.Schema) _
                    .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                    .InnerJoin(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn, LinhaMatricula.Pk_LinhaMatriculaColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .Where(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo).In(ListaIDLMatricModulo) _
                    .ExecuteDataSet()

            ' Second query: the candidate other module lines, with their offer-turn, student and
            ' CargaHoraria. The WHERE clause is appended as raw text because it mixes a parameter
            ' with prebuilt IN lists.
            Dim SQL As String = DB.Select(LinhaMatricula.Columns.Fk_OfertaTurno, _
                                          Matricula.Columns.Fk_Aluno, _
                                          DistribuicaoModulo.CargaHorariaColumn.QualifiedName) _
                    .From(LinhaMatriculaModulo.Schema) _
                    .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
                    .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
                    .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .BuildSqlStatement

            SQL += "WHERE (" + Turma.NumeroOfertaCursoColumn.QualifiedName + " = @NumeroOfertaCurso) AND (" & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " IN " & UtilService.BuildIN(LFKMatriz, "") & ") "

            'Ja filtra a lista das matriculas com modulo para evitar resultados desnecessarios
            SQL += " AND (" & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " NOT IN " & US.BuildIN(ListaIDLMatricModulo) & " ) "

            ' The module filter applies only when exactly one matrix is given and SoAnoLetivo is
            ' True. With two matrices, FKModulo is ignored even if SoAnoLetivo is set.
            If LFKMatriz.Count = 1 AndAlso SoAnoLetivo Then
                SQL += " AND (" & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & FKModulo & ") "
            End If
            ' Unlike the other concatenated queries in this class, which use the principal
            ' database item, this one runs against the SubSonicProvider connection string.
            Dim DTL As DataTable = Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, Parameter("NumeroOfertaCurso", NumeroOfertaCurso))

            For Each DR As DataRow In DS.Tables(0).Rows
                Dim IDOT As Integer = DR.Try(OfertaTurno.Columns.Pk_OfertaTurno, 0)
                Dim IDLMM As Integer = DR.Try(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo, 0)
                Dim IDAluno As Integer = DR.Try("FK_Aluno", 0)

                Dim L As List(Of Integer) = {IDOT}.ToList
                ' Lines with zero or negative CargaHoraria are left out by the DataTable filter,
                ' not by SQL.
                For Each DROT As DataRow In DTL.Select("FK_Aluno = " & IDAluno & " AND CargaHoraria > 0")
                    Dim IDOTAnoAnterior As Integer = DROT.Try("FK_OfertaTurno", 0)

                    If L.Contains(IDOTAnoAnterior) = False Then
                        L.Add(IDOTAnoAnterior)
                    End If
                Next

                ' If the same module line appears in more than one row, only the first row's list
                ' is kept.
                If DicionarioLMMEoFKOT.ContainsKey(IDLMM) = False Then
                    DicionarioLMMEoFKOT.Add(IDLMM, L)
                End If
            Next


            Return DicionarioLMMEoFKOT
        End Function

        ''' <summary>
        ''' Offer-turn keys of one student whose curricular distribution belongs to any matrix in
        ''' LIDMatriz. There is no course-offer or class filter, and a 0 is placed first as in the
        ''' other key-list methods.
        ''' </summary>
        Public Function getPKOfertaTurnoMatriz(ByVal FKAluno As Integer, ByVal LIDMatriz As List(Of Integer)) As List(Of Integer)
            Dim LIdOfertaTurno As New List(Of Integer)
            LIdOfertaTurno.Add(0)

            Dim DS As DataSet = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno) _
                    .From(OfertaTurno.Schema) _
                    .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .Where(Matricula.Columns.Fk_Aluno).IsEqualTo(FKAluno) _
                    .And(DistribuicaoCurricular.Columns.Fk_MatrizCurricular).In(LIDMatriz) _
                    .ExecuteDataSet()
            LIdOfertaTurno.AddRange(DS.Tables(0).Distinct("Pk_OfertaTurno").ToList)

            Return LIdOfertaTurno
        End Function

        ''' <summary>
        ''' For each module enrollment line, gives the latest DataMatricula of the enrollment it
        ''' belongs to.
        ''' </summary>
        Public Function GetLinhaMatricModuloComDataMatricula(ByVal LPKsLMM As List(Of Integer)) As Dictionary(Of Integer, Date)
            Dim DicionarioLMMEoDataM As New Dictionary(Of Integer, Date)

            ' Returning before the query means an empty key list never produces an empty IN
            ' clause.
            If LPKsLMM.Count = 0 Then
                Return DicionarioLMMEoDataM
            End If

            ' MAX with GROUP BY yields one row per module line, so the dictionary conversion gets
            ' no duplicate keys.
            Dim sql As String = "SELECT " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & ", MAX(" & Matricula.DataMatriculaColumn.QualifiedName & ") AS DataM "
            sql &= "FROM " & Tables.LinhaMatriculaModulo & " INNER JOIN "
            sql &= Tables.LinhaMatricula & " ON " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName & " INNER JOIN "
            sql &= Tables.Matricula & " ON " & Matricula.Pk_MatriculaColumn.QualifiedName & " = " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " "
            sql &= "WHERE (" & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " IN " & UtilService.BuildIN(LPKsLMM, "") & ") "
            sql &= "GROUP BY " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " "

            Dim DT As DataTable = Q([Shared].BdItem.Principal, sql, EmptyParam)
            DicionarioLMMEoDataM = DT.ToDictionary(Of Integer, Date)("Pk_LinhaMatriculaModulo", "DataM")

            Return DicionarioLMMEoDataM
        End Function

        ''' <summary>
        ''' True when the enrollment has at least one enrollment line whose FK_SituacaoMatricula
        ''' equals 1. The GROUP BY only removes duplicate line keys and does not affect the count
        ''' test.
        ''' </summary>
        Public Function CheckAlunoMatriculado(ByVal FKMatricula As Integer) As Boolean
            Dim SQL As String = "SELECT " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " "
            SQL &= "FROM " & Tables.LinhaMatricula & " "
            SQL &= "WHERE (" & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = @FKMatricula) AND (" & LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " = 1) "
            SQL &= "GROUP BY " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " "
            Dim DT As DataTable = Q([Shared].BdItem.Principal, SQL, Parameter("FKMatricula", FKMatricula))
            Return DT.Rows.Count > 0
        End Function

        ''' <summary>
        ''' Creates or updates the guardian (EncarregadoEducacao) linked to an enrollment,
        ''' overwriting every field with the given values. A newly created guardian is then linked
        ''' back to the enrollment.
        ''' </summary>
        Public Sub GravaDadosMatriculaEncEdu_V2(ByVal IDMatricula As Integer, ByVal TipoEncEdu As Integer, ByVal Nome As String, _
                                           ByVal Residencia As String, ByVal IDCodPostal As Integer, ByVal Telefone As String, _
                                           ByVal Telemovel As String, ByVal Fax As String, ByVal Email As String, _
                                           ByVal NIF As Integer, ByVal IDNacionalidade As Integer, ByVal IDNaturalidade As Integer, _
                                           ByVal IDDistrito As Integer, ByVal IDConcelho As Integer, ByVal IDFreguesia As Integer, _
                                           ByVal IDFormacaoProfissional As Integer, ByVal IDProfissao As Integer, _
                                           ByVal IDSituacaoEmprego As Integer, ByVal UtilizadorLog As String, _
                                           ByVal DataNascimentoEE As String, ByVal DocIdentEE As String, ByVal Sexo As String, ByVal IdTipoDocIdentificacao As Integer, ByVal emailInstitucional As String, ByVal niss As String, ByVal sns As String, ByVal EnderecoIP As String)

            Dim Insercao As Boolean = False
            Dim M As New Matricula(IDMatricula)
            ' The guardian is looked up through the key stored on the enrollment. When none is
            ' stored or found, the entity is new and will be inserted.
            Dim EE As New EncarregadoEducacao(M.EncarregadoEducacao)
            If EE.IsNew Then
                Insercao = True
            Else
                Dim LS As New LogService
                ' For an existing guardian, the log call runs before any field is assigned, so it
                ' receives the values as they were before this update.
                LS.SaveAlteracaoDadosEE(EE, UtilizadorLog, EnderecoIP)

            End If
            EE.Tipo = TipoEncEdu
            EE.Nome = Nome
            EE.Residencia = Residencia
            EE.Fk_CodigoPostal = IDCodPostal
            EE.Telefone = Telefone
            EE.Telemovel = Telemovel
            EE.Fax = Fax
            EE.Email = Email
            EE.Nif = NIF
            EE.Fk_Nacionalidade = IDNacionalidade
            EE.Fk_Naturalidade = IDNaturalidade
            EE.Fk_Distrito = IDDistrito
            EE.Fk_Concelho = IDConcelho
            EE.Fk_Freguesia = IDFreguesia
            EE.Fk_FormacaoProfissional = IDFormacaoProfissional
            EE.Fk_Profissao = IDProfissao
            EE.Fk_SituacaoEmprego = IDSituacaoEmprego

            ' The birth date is stored without its time part only when the text is non-blank and
            ' parses as a date. Any other input clears the stored value instead of keeping the old
            ' one.
            If Trim(DataNascimentoEE) <> "" AndAlso IsDate(DataNascimentoEE) Then
                EE.DataNascimento = UtilService.CDateMinha(DataNascimentoEE).Date
            Else
                EE.DataNascimentoHasValue = False
            End If

            EE.DocIdent = DocIdentEE
            EE.Sexo = Sexo
            EE.TipoDocumentoIdentificacao = IdTipoDocIdentificacao
            EE.EmailInstitucional = emailInstitucional
            EE.Niss = niss
            EE.Sns = sns
            ' The guardian must be saved first so that Pk_EncarregadoEducacao holds the generated
            ' key used just below.
            EE.Save(UtilizadorLog)

            ' Only a new guardian needs linking. An existing one is already referenced by the
            ' enrollment, which is therefore not saved again.
            If Insercao Then
                M.EncarregadoEducacao = EE.Pk_EncarregadoEducacao
                M.Save(UtilizadorLog)
            End If
        End Sub

        ''' <summary>
        ''' For students newly placed in class IDTurma, copies data from their enrollment in another
        ''' class of the same school year onto their enrollment in IDTurma. Boolean and other
        ''' optional fields are copied from that other enrollment, and EscalaoAse and
        ''' EscalaoAbonoFamilia from the first query's rows.
        ''' </summary>
        Public Sub CheckRecuperaEscalaoAseNovaMatricula(ByVal ListaIDAlunosNovos As List(Of Integer), IDTurma As Integer, ByVal Utilizador As String)
            ' The user name written on save is prefixed and cut to 50 characters.
            Dim Utiliz As String = Left("CRENM - " & Utilizador, 50)
            Dim TP As New Turma(IDTurma)

            ' First query: enrollments of the listed students in classes other than IDTurma, in
            ' the same AnoLectivo, on lines whose situation abbreviation is 'MT', with their two
            ' escalao values.
            Dim SQL As String = "SELECT " & Matricula.Fk_AlunoColumn.QualifiedName & ", " & Matricula.Pk_MatriculaColumn.QualifiedName & ", " & Matricula.EscalaoAseColumn.QualifiedName & ", " & Matricula.EscalaoAbonoFamiliaColumn.QualifiedName & " "
            SQL &= "FROM " & Tables.LinhaMatricula & " INNER JOIN "
            SQL &= Tables.Matricula & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & Matricula.Pk_MatriculaColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.OfertaTurno & " ON " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " = " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.OfertaCurricular & " ON " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.SituacaoMatricula & " ON " & LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " = " & SituacaoMatricula.Pk_SituacaoMatriculaColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " "
            SQL &= "WHERE (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " <> @IDTurma) AND (" & Turma.AnoLectivoColumn.QualifiedName & " = " & TP.AnoLectivo & ") "
            SQL &= "GROUP BY " & Matricula.Fk_AlunoColumn.QualifiedName & ", " & Matricula.Pk_MatriculaColumn.QualifiedName & ", " & Matricula.EscalaoAseColumn.QualifiedName & ", " & Matricula.EscalaoAbonoFamiliaColumn.QualifiedName & ", " & SituacaoMatricula.AbreviaturaColumn.QualifiedName & " "
            SQL &= "HAVING (" & SituacaoMatricula.AbreviaturaColumn.QualifiedName & " = 'MT') AND (" & Matricula.Fk_AlunoColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaIDAlunosNovos, "") & ") "

            Dim DT As DataTable = Q([Shared].BdItem.Principal, SQL, Parameter("IDTurma", IDTurma))

            ' When no student has such an enrollment there is nothing to copy, and the second
            ' query is skipped.
            If DT.Rows.Count = 0 Then
                Exit Sub
            End If

            ' Second query: the enrollments of the listed students in IDTurma itself, on lines
            ' whose situation abbreviation is 'X'.
            SQL = "SELECT " & Matricula.Fk_AlunoColumn.QualifiedName & ", " & Matricula.Pk_MatriculaColumn.QualifiedName & " "
            SQL &= "FROM " & Tables.LinhaMatricula & " INNER JOIN "
            SQL &= Tables.Matricula & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & Matricula.Pk_MatriculaColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.OfertaTurno & " ON " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " = " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.OfertaCurricular & " ON " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.SituacaoMatricula & " ON " & LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " = " & SituacaoMatricula.Pk_SituacaoMatriculaColumn.QualifiedName & " "
            SQL &= "WHERE (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = @IDTurma) AND (" & SituacaoMatricula.AbreviaturaColumn.QualifiedName & " = 'X') "
            SQL &= "GROUP BY " & Matricula.Fk_AlunoColumn.QualifiedName & ", " & Matricula.Pk_MatriculaColumn.QualifiedName & " "
            SQL &= "HAVING (" & Matricula.Fk_AlunoColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaIDAlunosNovos, "") & ") "

            Dim DT2 As DataTable = Q([Shared].BdItem.Principal, SQL, Parameter("IDTurma", IDTurma))

            'Para cada aluno Novo Verificar se estava matriculado com Modulos no ano anterior
            'e se estiver recupera os pergutnas.
            For Each DR As DataRow In DT.Rows
                Dim FKAluno As Integer = DR.Try("FK_Aluno", 0)
                ' Matching is by student only. If a student has several rows in either table, the
                ' first DT2 row is used, and every DT row for that student is applied to it in
                ' turn, so the last one saved wins.
                Dim DRSNovo As DataRow() = DT2.Select("FK_Aluno = " & FKAluno & "")

                If DRSNovo Is Nothing OrElse DRSNovo.Count = 0 Then
                Else

                    ' PKMAntigo comes from the IDTurma rows, so MN is the enrollment that gets
                    ' updated. MNovo, loaded below from the other class's row, is the source.
                    Dim PKMAntigo As Integer = DRSNovo(0).Try("PK_Matricula", 0)
                    Dim MN As New Matricula(PKMAntigo)

                    If MN.IsNew Then

                    Else
                        Dim PKMNovo As Integer = DR.Try("Pk_Matricula", 0)
                        Dim MNovo As New Matricula(PKMNovo)

                        ' Optional fields are copied only when the source has a value. A missing
                        ' source value leaves the target's current value untouched.
                        If MNovo.IsNew = False Then
                            If MNovo.AutorizaSairLivreHasValue Then MN.AutorizaSairLivre = MNovo.AutorizaSairLivre
                            If MNovo.AutorizaSairAlmocoHasValue Then MN.AutorizaSairAlmoco = MNovo.AutorizaSairAlmoco
                            If MNovo.AutorizaSairTempoHasValue Then MN.AutorizaSairTempo = MNovo.AutorizaSairTempo
                            If MNovo.TrabalhadorEstudanteHasValue Then MN.TrabalhadorEstudante = MNovo.TrabalhadorEstudante
                            If MNovo.UsaTransporteHasValue Then MN.UsaTransporte = MNovo.UsaTransporte
                            If MNovo.Fk_ContratoMEHasValue Then MN.Fk_ContratoME = MNovo.Fk_ContratoME

                            If MNovo.TemComputadorHasValue Then MN.TemComputador = MNovo.TemComputador
                            If MNovo.TemInternetHasValue Then MN.TemInternet = MNovo.TemInternet

                            If MNovo.DataInicioContratoHasValue Then MN.DataInicioContrato = MNovo.DataInicioContrato
                            If (MNovo.EscalaoEIniciativas Is DBNull.Value) = False Then MN.EscalaoEIniciativas = MNovo.EscalaoEIniciativas
                            If MNovo.AlunoComNEEHasValue Then MN.AlunoComNEE = MNovo.AlunoComNEE
                            If (MNovo.Extra Is DBNull.Value) = False Then MN.Extra = MNovo.Extra

                            If MNovo.ExportarParaFSEHasValue Then MN.ExportarParaFSE = MNovo.ExportarParaFSE
                            If MNovo.CodigoMISI_NeeHasValue Then MN.CodigoMISI_Nee = MNovo.CodigoMISI_Nee
                            If MNovo.AlunoCEIHasValue Then MN.AlunoCEI = MNovo.AlunoCEI

                            If MNovo.AutorizaSairAcompanhadoHasValue Then MN.AutorizaSairAcompanhado = MNovo.AutorizaSairAcompanhado
                            If MNovo.AutorizaSairFurosHasValue Then MN.AutorizaSairFuros = MNovo.AutorizaSairFuros
                            If MNovo.AutorizaSairIntervaloHasValue Then MN.AutorizaSairIntervalo = MNovo.AutorizaSairIntervalo
                            If (MNovo.NumeroALPortalMatriculas Is DBNull.Value) = False Then MN.NumeroALPortalMatriculas = MNovo.NumeroALPortalMatriculas
                        End If

                        ' The escalao values are always taken from the first query's row, even
                        ' when the source enrollment failed to load. A non-empty EscalaoAse also
                        ' stamps today's date as DataAlteracaoEscalao.
                        MN.EscalaoAse = DR.Try("EscalaoAse", "")
                        If MN.EscalaoAse <> "" Then
                            MN.DataAlteracaoEscalao = Date.Now.Date
                        End If
                        MN.EscalaoAbonoFamilia = DR.Try("EscalaoAbonoFamilia", 0)

                        MN.Save(Utiliz)
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Joins with single spaces the non-blank enrollment observations of one student across all
        ''' classes that share the given class's NumeroOfertaCurso.
        ''' </summary>
        Public Function GetObservacoesMatriculas_ParaReports(ByVal FKAluno As Integer, ByVal FKTurma As Integer) As String
            Dim TT As New Turma(FKTurma)
            Dim Observ As New List(Of String)

            ' Casting the observations to VARCHAR(8000) lets them appear in GROUP BY, which
            ' collapses identical texts within the same year into one row. ORDER BY FK_Ano keeps
            ' the joined text in year order.
            Dim SQL As String = "SELECT " & Turma.Fk_AnoColumn.QualifiedName & ", CAST(" & Matricula.ObservacoesColumn.QualifiedName & " AS VARCHAR(8000)) AS Obs "
            SQL &= "FROM " & Tables.OfertaTurno & " INNER JOIN "
            SQL &= Tables.OfertaCurricular & " ON " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.LinhaMatricula & " ON " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.Matricula & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & Matricula.Pk_MatriculaColumn.QualifiedName & " "
            SQL &= "WHERE (" & Turma.NumeroOfertaCursoColumn.QualifiedName & " = " & TT.NumeroOfertaCurso & ") AND (" & Matricula.Fk_AlunoColumn.QualifiedName & " = @FKAluno) "
            SQL &= "GROUP BY " & Turma.Fk_AnoColumn.QualifiedName & ", CAST(" & Matricula.ObservacoesColumn.QualifiedName & " AS VARCHAR(8000)) "
            SQL &= "ORDER BY " & Turma.Fk_AnoColumn.QualifiedName & " "

            Dim DT As DataTable = Q([Shared].BdItem.Principal, SQL, Parameter("FKAluno", FKAluno))

            For Each DR As DataRow In DT.Rows
                Dim Obs As String = DR.Try("OBS", "")

                If Trim(Obs) = "" Then

                Else
                    Dim FKAnoDaMatricula As Integer = DR.Try("FK_Ano", 0)

                    ' Only observations from the 10th, 11th and 12th year classes are kept; rows
                    ' with any other FK_Ano are dropped. Example: "A" in 10th year and "B" in 11th
                    ' give "A B".
                    Select Case FKAnoDaMatricula
                        Case Ano._10ºAno
                            Observ.Add(Obs)
                        Case Ano._11ºAno
                            Observ.Add(Obs)
                        Case Ano._12ºAno
                            Observ.Add(Obs)
                    End Select
                End If
            Next

            Return String.Join(" ", Observ)
        End Function

        ''' <summary>
        ''' Computes the merit average for an enrollment from the report of completed modules: the
        ''' mean of all positive marks in columns M1 to M16 of the student's rows, rounded to two
        ''' decimals. It returns 0 when the enrollment does not exist or when a zero-mark module of
        ''' the current year is not enrolled again in a later year.
        ''' </summary>
        Public Function GetMediaAlunoParaBolsaMerito(ByVal FKMatricula As Integer) As Double
            Dim MedTT As Double = 0.0

            Dim M As New Matricula(FKMatricula)

            If M.IsNew Then
                Return 0.0
            End If

            Dim AlunoIDAnteriores As Integer = M.Fk_Aluno
            Dim PKT As Integer = New TurmaService().DaIDTurmaPelaMatricula(FKMatricula)

            ' The two disciplines looked up by internal codes "1" and "2" are excluded both from
            ' the module checks and from the report's discipline list.
            Dim IDDisciplinaFicticiaProva As Integer = New CursoService().GetPKDisciplinaPeloCodigoInterno("1")
            Dim IDDisciplinaFicticiaAnotacaoDeAulas As Integer = New CursoService().GetPKDisciplinaPeloCodigoInterno("2")

            Dim TP As New Turma(PKT)

            Dim AnoTP As Integer = 0

            ' The class year is turned into 1, 2 or 3 for comparison with the first character of
            ' each module's year string; other years leave AnoTP at 0.
            Select Case TP.Fk_Ano
                Case Ano._10ºAno
                    AnoTP = 1
                Case Ano._11ºAno
                    AnoTP = 2
                Case Ano._12ºAno
                    AnoTP = 3
            End Select


            Dim AgrupMatricula As String = ""

            If (M.AgrupadorDeMatricula Is DBNull.Value) = False Then AgrupMatricula = M.AgrupadorDeMatricula

            Dim ListaDisciplinas As List(Of DTODisciplinaTurmaAluno) = New TurmaWebService().DaListaDisciplinasAlunoTurma(PKT, AlunoIDAnteriores, AgrupMatricula)

            Dim LPKT As List(Of Integer) = {PKT}.ToList
            Dim MS As New MatriculaService
            Dim MoS As New ModuloService
            Dim MoSN As New ModuloServiceNew

            ' FCT is left out of this check. Of the remaining disciplines, only those whose
            ' Situacao_Matricula is "X" are examined.
            For Each L As DTODisciplinaTurmaAluno In ListaDisciplinas.Where(Function(x) x.Pk_Disciplina <> BriteRix.Disciplina.FCT)

                If L.Situacao_Matricula <> "X" Then
                    Continue For
                End If

                If L.Pk_Disciplina = IDDisciplinaFicticiaProva Then
                    Continue For
                End If

                If L.Pk_Disciplina = IDDisciplinaFicticiaAnotacaoDeAulas Then
                    Continue For
                End If

                Dim LMAct As List(Of DTOMatriculaDeAlunoEmModulo) = MS.DaModulosMatriculaDisciplinaDosAnosTurmas(L.FK_LinhaMatricula, L.Pk_OfertaCurricular, AlunoIDAnteriores, L.Pk_Disciplina, True, False)

                MoSN.ClearModulosExtensao(1, LPKT, L.Pk_Disciplina, LMAct)


                Dim DicionarioLMMEAnos As Dictionary(Of Integer, String) = MoS.GetAnosDosModulos((From Act In LMAct Select Act.Pk_LinhaMatriculaModulo Distinct).ToList, False)

                Dim LPksModulosApagar As New List(Of Integer)

                'Exclui os Modulos passados que estão em Disciplinas repetidas ***
                For Each tpl As DTOMatriculaDeAlunoEmModulo In LMAct.Where(Function(x) x.FK_SituacaoModulo <> TipoSituacaoClassificacao.NaoConsiderada)

                    ' A module counts as current-year when the first character of its year text
                    ' equals AnoTP. Example: AnoTP 2 matches year text "2...". Modules marked
                    ' NaoConsiderada were filtered out above.
                    If DicionarioLMMEAnos.ContainsKey(tpl.Pk_LinhaMatriculaModulo) AndAlso Left(DicionarioLMMEAnos(tpl.Pk_LinhaMatriculaModulo), 1) = CStr(AnoTP) Then
                        If tpl.Nota = 0.0 Then

                            Dim LMM As New LinhaMatriculaModulo(tpl.Pk_LinhaMatriculaModulo)

                            Dim DM As New DistribuicaoModulo(LMM.Fk_DistribuicaoModulo)

                            Dim ExisteModuloMatriculadoNosProximosAnos As Boolean = MoS.VerificaMatriculaModuloNosAnosPosteriores(AlunoIDAnteriores, L.Pk_Disciplina, L.ID_ComponenteFormacao, tpl.Codigo, tpl.Pk_LinhaMatriculaModulo, TP.NumeroOfertaCurso, DM.Fk_ModuloCurricular, False)

                            If ExisteModuloMatriculadoNosProximosAnos Then

                                LPksModulosApagar.Add(tpl.Pk_LinhaMatriculaModulo)
                            Else
                                ' A current-year module with mark 0 that has no enrollment in a
                                ' later year ends the whole calculation with 0, whatever the other
                                ' marks are.
                                Return 0
                            End If
                        End If

                    End If
                Next

                If LPksModulosApagar.Count > 0 Then
                    LMAct.RemoveAll(Function(x) LPksModulosApagar.Contains(x.Pk_LinhaMatriculaModulo))
                End If


            Next


            Dim ListaDisciplinas2 As List(Of String) = New TurmaService().DaListaDisciplinasTurma3Anos(LPKT, False)

            ' Each entry is "id#..." text. Only the first entry whose id matches is removed, and
            ' Exit For ends the loop right after RemoveAt, so the shifted indices are never read.
            For i As Integer = 0 To ListaDisciplinas2.Count - 1
                Dim RES() As String = Split(ListaDisciplinas2(i), "#")

                If CInt(RES(0)) = IDDisciplinaFicticiaProva Then
                    ListaDisciplinas2.RemoveAt(i)
                    Exit For
                End If
            Next

            For i As Integer = 0 To ListaDisciplinas2.Count - 1
                Dim RES() As String = Split(ListaDisciplinas2(i), "#")

                If CInt(RES(0)) = IDDisciplinaFicticiaAnotacaoDeAulas Then
                    ListaDisciplinas2.RemoveAt(i)
                    Exit For
                End If
            Next

            Dim numProcesso As Integer = New IdentAluno(AlunoIDAnteriores).NumeroProcesso

            Dim ll As DataTable = New ImpressoesServiceNew().ImprimirRelacaoModulosConcluidosAtraso(PKT, LPKT, ListaDisciplinas2, 1, True, True, True, AlunoIDAnteriores)

            Dim Medias As Double = 0.0
            Dim TTModulosPositivo As Integer = 0
            ' Report rows are selected by the student's process number, not by key, so every row
            ' of that student in the report is counted.
            For Each drr As DataRow In ll.Select("Processo = " & numProcesso & "")
                For ii As Integer = 1 To 16
                    Dim Msg As String = drr.Try("M" & ii & "", "0")
                    Dim msgnota As Double = 0

                    ' Non-numeric cells are treated as 0, and only marks above 0 enter the sum and
                    ' the count. Example: 14, 16, "NA" and 0 give (14 + 16) / 2 = 15.
                    If IsNumeric(Msg) Then
                        msgnota = drr.Try("M" & ii & "", 0.0)
                    End If

                    If msgnota > 0 Then
                        Medias = Medias + msgnota
                        TTModulosPositivo = TTModulosPositivo + 1
                    End If
                Next
            Next

            If TTModulosPositivo > 0 Then
                ' Math.Round with two decimals uses the default midpoint rule, which rounds to
                ' even.
                MedTT = Math.Round(Medias / TTModulosPositivo, 2)
            End If

            Return MedTT
        End Function

        ''' <summary>
        ''' Returns the offer-curricular keys of the class's disciplines, except FCT, as text,
        ''' followed by "0" padding. The padding adds NumeroColunas - count + 1 entries, e.g. 3
        ''' disciplines and NumeroColunas 5 give 3 + 3 = 6 entries, and no padding when the count
        ''' exceeds NumeroColunas.
        ''' </summary>
        Public Function DaListaValoresOfertaCurricular_SemFCT(ByVal IDTurma As Integer, ByVal NumeroColunas As Integer) As List(Of String)
            Dim LNomes As New List(Of String)
            Dim TS As New TurmaService
            Dim TTDisciplinas As Integer = 0

            For Each TD As DTODisciplinasTurma In TS.DaListaDisciplinasTurma(IDTurma, 0.0, False)

                If TD.Pk_Disciplina = BriteRix.Disciplina.FCT Then Continue For

                TTDisciplinas = TTDisciplinas + 1

                LNomes.Add(TD.Pk_OfertaCurricular)
            Next

            For i As Integer = TTDisciplinas To NumeroColunas
                LNomes.Add("0")
            Next


            Return LNomes
        End Function

        ''' <summary>
        ''' Gives each listed student's enrollment date in one class, as a date with no time part.
        ''' </summary>
        Public Function GetDataMatriculaAlunos(ByVal LFKsAluno As List(Of Integer), ByVal FKTurma As Integer) As Dictionary(Of Integer, Date)
            Dim DicionarioAlunoDataM As New Dictionary(Of Integer, Date)

            Dim DS As DataSet = DB.Select("DISTINCT " & Matricula.Columns.DataMatricula, Matricula.Columns.Fk_Aluno) _
                    .From(Turma.Schema) _
                    .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                    .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                    .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .Where(Turma.Columns.Pk_Turma).IsEqualTo(FKTurma) _
                    .And(Matricula.Columns.Fk_Aluno).In(LFKsAluno) _
                    .ExecuteDataSet()

            For Each DR As DataRow In DS.Tables(0).Rows
                Dim FKAluno As Integer = DR.Try("FK_Aluno", 0)

                ' A student with several distinct dates keeps only the first row returned, and the
                ' query sets no order.
                If DicionarioAlunoDataM.ContainsKey(FKAluno) Then
                    Continue For
                End If

                ' A missing date falls back to 1 January 1900.
                Dim DataM As Date = DR.Try("DataMatricula", New Date(1900, 1, 1)).Date
                DicionarioAlunoDataM.Add(FKAluno, DataM)
            Next

            Return DicionarioAlunoDataM
        End Function

        ''' <summary>
        ''' Distinct enrollment keys for all classes with the given NumeroOfertaCurso. An empty
        ''' student list means every student, otherwise only the listed ones. The result always
        ''' starts with -1, so it is never empty.
        ''' </summary>
        Public Function getPKsMatriculas3Anos(ByVal LFksAlunos As List(Of Integer), ByVal NumeroOfertaCurso As Integer) As List(Of Integer)
            Dim LPKs As New List(Of Integer)
            LPKs.Add(-1)

            If LFksAlunos.Count = 0 Then


                Dim DS As DataSet = DB.Select("DISTINCT " & LinhaMatricula.Columns.Fk_Matricula) _
                        .From(OfertaTurno.Schema) _
                        .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                        .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                        .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                        .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                        .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(NumeroOfertaCurso) _
                        .ExecuteDataSet()
                LPKs.AddRange(DS.Tables(0).Distinct("Fk_Matricula").ToList)
            Else
                Dim DS As DataSet = DB.Select("DISTINCT " & LinhaMatricula.Columns.Fk_Matricula) _
                        .From(OfertaTurno.Schema) _
                        .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                        .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                        .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                        .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
                        .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(NumeroOfertaCurso) _
                        .And(Matricula.Columns.Fk_Aluno).In(LFksAlunos) _
                        .ExecuteDataSet()
                LPKs.AddRange(DS.Tables(0).Distinct("Fk_Matricula").ToList)
            End If

            Return LPKs
        End Function

        ''' <summary>
        ''' Without a grouping code, the lookup is delegated to MatriculaService. With one, it finds
        ''' the student's enrollment in the class that carries that exact AgrupadorDeMatricula.
        ''' </summary>
        Public Function GetPKMatriculaAluno(ByVal IDAluno As Integer, ByVal IDTurma As Integer, ByVal AgrupadorDeMatricula As String) As Integer

            If Trim(AgrupadorDeMatricula) = "" Then
                Return New MatriculaService().DaIDMatriculaAluno(IDAluno, IDTurma, "")
            Else
                Dim DS As DataSet = DB.Select(New Aggregate(Matricula.Pk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy), _
                                              New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy), _
                                              New Aggregate(Matricula.Fk_AlunoColumn, AggregateFunction.GroupBy)) _
                        .From(Matricula.Schema) _
                        .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
                        .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                        .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                        .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                        .And(Matricula.Columns.AgrupadorDeMatricula).IsEqualTo(AgrupadorDeMatricula) _
                        .And(Matricula.Columns.Fk_Aluno).IsEqualTo(IDAluno) _
                        .ExecuteDataSet()

                ' 0 means no enrollment matched. When several match, the first returned row is
                ' used.
                If DS.Tables(0).Rows.Count = 0 Then Return 0

                Return DS.Tables(0).Rows(0)("IDMatricula")
            End If

        End Function

        ''' <summary>
        ''' Enrollment lines of a class whose discipline has the extra internal code
        ''' DisciplinPlanoNaoMonitorizada, with no student or situation filter.
        ''' </summary>
        Public Function GetPKsLinhaMatricula_PLNM(ByVal IDTurma As Integer) As List(Of Integer)
            Dim LIDLinhasMatricula As New List(Of Integer)

            Dim DS As DataSet = DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula) _
                    .From(OfertaTurno.Schema) _
                    .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                    .Where(Disciplina.Columns.CodigoInternoDiscipExtra).IsEqualTo(CodigoDiscipExtra.DisciplinPlanoNaoMonitorizada) _
                    .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                    .ExecuteDataSet()

            LIDLinhasMatricula = DS.Tables(0).ColumnAsList(Of Integer)("Pk_LinhaMatricula")

            Return LIDLinhasMatricula
        End Function

        ''' <summary>
        ''' True when the student has at least one enrollment in the class whose
        ''' AgrupadorDeMatricula equals the given value exactly; an empty value matches only stored
        ''' empty values.
        ''' </summary>
        Public Function CheckAlunoTemAgrupMatricula(ByVal PKAluno As Integer, ByVal FKTurma As Integer, ByVal AgrupMatricula As String) As Boolean

            Dim DS As DataSet = DB.Select("DISTINCT " & Matricula.Columns.Pk_Matricula) _
                    .From(Turma.Schema) _
                    .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                    .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                    .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .Where(Turma.Columns.Pk_Turma).IsEqualTo(FKTurma) _
                    .And(Matricula.Columns.Fk_Aluno).IsEqualTo(PKAluno) _
                    .And(Matricula.Columns.AgrupadorDeMatricula).IsEqualTo(AgrupMatricula) _
                    .ExecuteDataSet()

            Return (DS.Tables(0).Rows.Count > 0)
        End Function

        ''' <summary>
        ''' Returns the non-empty grouping code of the student's enrollment in the earlier class of
        ''' the same course offer, or "" when the class is not found or there is no such enrollment.
        ''' </summary>
        Public Function GetAgrupMatriculaDoAnoAnterior(ByVal FKTurmaNovoAno As Integer, ByVal FKAluno As Integer) As String
            Dim TT As New Turma(FKTurmaNovoAno)

            If TT.IsNew Then
                Return ""
            End If

            Dim NumOferCur As Integer = TT.NumeroOfertaCurso
            Dim FKAnoTurma As Integer = TT.Fk_Ano
            ' AnoLectivoTurma holds this class's own year. The previous year and previous
            ' FK_Ano are formed by subtracting 1 in the parameters below.
            Dim AnoLectivoTurma As Integer = TT.AnoLectivo

            Dim SQL As String = "SELECT DISTINCT M_Matricula.PK_Matricula, M_Matricula.FK_Aluno, M_Turma.AnoLectivo, M_Turma.FK_Ano, M_Turma.NumeroOfertaCurso, M_Matricula.AgrupadorDeMatricula "
            SQL &= "From M_Matricula INNER JOIN "
            SQL &= "M_LinhaMatricula ON M_Matricula.PK_Matricula = M_LinhaMatricula.FK_Matricula INNER JOIN "
            SQL &= "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
            SQL &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
            SQL &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
            ' ISNULL(..., '') <> '' drops both null and empty codes, so any row returned carries a
            ' usable code.
            SQL &= "WHERE (M_Turma.AnoLectivo = @AnoLet) AND (M_Turma.FK_Ano = @FKAno) AND (FK_Aluno = @FKAluno) AND (NumeroOfertaCurso = @NTurma) AND (ISNULL(M_Matricula.AgrupadorDeMatricula, '') <> '') "


            Dim DT As DataTable = Q([Shared].BdItem.Principal, SQL, Parameter("AnoLet", AnoLectivoTurma - 1), _
                                    Parameter("FKAno", FKAnoTurma - 1), _
                                    Parameter("FKAluno", FKAluno), Parameter("NTurma", NumOferCur))

            ' When several enrollments qualify, the first row is used, and the query has no ORDER
            ' BY.
            If DT.Rows.Count = 0 Then
                Return ""
            Else
                Return DT.Rows(0).Try("AgrupadorDeMatricula", "")
            End If
        End Function

        ''' <summary>
        ''' Tells whether a student has two or more distinct enrollments in one class. If so, it
        ''' also returns the grouping code of the one with the latest DataMatricula.
        ''' </summary>
        Public Function CheckMultiplaMatricTurma_GetAgrupMatricula(ByVal FKTurma As Integer, ByVal FKAluno As Integer) As Tuple(Of Boolean, String)
            Dim SQL As String = "SELECT DISTINCT M_Matricula.PK_Matricula, M_Matricula.AgrupadorDeMatricula, DataMatricula "
            SQL &= "From M_Matricula INNER JOIN "
            SQL &= "M_LinhaMatricula ON M_Matricula.PK_Matricula = M_LinhaMatricula.FK_Matricula INNER JOIN "
            SQL &= "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
            SQL &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular "
            SQL &= "WHERE (M_OfertaCurricular.FK_Turma = @FKTurma) AND (FK_Aluno = @FKAluno) "
            ' The descending date order makes row 0 the most recent enrollment, which is the one
            ' whose code is returned.
            SQL &= "ORDER BY DataMatricula DESC "

            Dim DT As DataTable = Q([Shared].BdItem.Principal, SQL, Parameter("FKTurma", FKTurma), Parameter("FKAluno", FKAluno))

            ' With zero or one enrollment the result is (False, "") and no code is read, even when
            ' one exists.
            If DT.Rows.Count < 2 Then
                Return Tuple.Create(Of Boolean, String)(False, "")
            Else
                Dim AgrupMat As String = DT.Rows(0).Try("AgrupadorDeMatricula", "")

                Return Tuple.Create(Of Boolean, String)(True, AgrupMat)
            End If
        End Function

    End Class
End Namespace
