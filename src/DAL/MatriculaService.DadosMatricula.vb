' Saves and reads enrolment data for the MatriculaService class. Each Grava method loads an entity
' by id, copies its parameters onto it and calls Save with the user name. Some of them first hand
' the entity, still holding its stored values, to LogService, so the logging must run before any
' field is overwritten. Integer flags use a three-way code: -1 clears the value, 1 sets true, and
' anything else sets false. The query methods build SQL with the DB.Select builder.
' VerificaPodeApagarMatriculaAluno decides whether an enrolment may be deleted by checking graded
' modules and absences inside one school year.
Imports GalmelioDal
Imports GalmelioDal.DALGalmelio

Imports CydaNiaServices
Imports CydaNiaServices.Enumerados
Imports ServiceStack.Text

Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.SQL

Namespace DAL
    Partial Public Class MatriculaService


        ''' <summary>
        ''' Grava MATRICULA
        ''' </summary>
        Public Sub GravaDadosMatricula(ByVal IDMatricula As Integer, ByVal IDLinhaMatricula As Integer, _
                                   ByVal IDOfertaCurricular As Integer, ByVal Turno As Integer, ByVal Situacao As Integer, _
                                   ByVal DataSituacao As String, _
                                   ByVal DSModulos As DataSet, _
                                   ByVal AnoLectivoActivo As Integer, _
                                   ByVal GravarModulos As Boolean, _
                                   ByVal IDEscola As Integer, ByVal MenuOrigem As String, _
                                   ByVal EnderecoIP As String, ByVal Utilizador As String)


            ' An id of 0 is handled as a new line below: only then is Fk_Matricula set. Any other
            ' id keeps the parent enrolment it already has.
            Dim LMatricula As New LinhaMatricula(IDLinhaMatricula)
            ' The id returned here is stored as Fk_OfertaTurno further down. It is computed before
            ' the branching so that new and existing lines get it in the same way.
            Dim IDOfertaTurno As Integer = DaIdOfertaTurno(IDOfertaCurricular, Turno)

            ' The situation change is logged only for existing lines, and only when the new
            ' Situacao differs from the stored one. This block must stay before the assignments
            ' below, because it reads the old situation and date from LMatricula.
            If IDLinhaMatricula <> 0 Then

                If LMatricula.Fk_SituacaoMatricula <> Situacao Then

                    ' Any exception thrown while writing the log is discarded, so the line is
                    ' still saved even if logging fails.
                    Try

                        Dim log As New LogService()

                        log.SaveLogAlteracaoSituacaoLinhaMatricula(IDLinhaMatricula, _
                                                                   LMatricula.Fk_SituacaoMatricula, _
                                                                   LMatricula.DataSituacao, _
                                                                   Situacao, DataSituacao, _
                                                                   "ALTEROU REGISTO SITUACAO LINHAMATRICULA - Matricula", EnderecoIP, Utilizador)

                    Catch ex As Exception

                    End Try

                End If

            End If

            If IDLinhaMatricula = 0 Then LMatricula.Fk_Matricula = IDMatricula

            LMatricula.Fk_OfertaTurno = IDOfertaTurno
            LMatricula.Fk_SituacaoMatricula = Situacao

            ' Only an exact empty string clears the situation date. A string made of spaces is not
            ' trimmed here, so it goes to CDateMinha like any other text.
            If DataSituacao = "" Then
                LMatricula.DataSituacaoHasValue = False
            Else
                LMatricula.DataSituacao = UtilService.CDateMinha(DataSituacao)
            End If

            ' The line is saved before the modules. GravarModulos = False skips the modules
            ' completely, and DSModulos is then left unused.
            LMatricula.Save(Utilizador)

            If GravarModulos Then
                GravaDadosMatriculaModulosDataSet(DSModulos, AnoLectivoActivo, IDEscola, MenuOrigem, EnderecoIP, Utilizador)
            End If

        End Sub

        ''' <summary>
        ''' Grava ENCARREGADO EDUCACAO
        ''' </summary>
        Public Sub GravaDadosMatriculaEncEdu(ByVal IDMatricula As Integer, ByVal TipoEncEdu As Integer, ByVal Nome As String, ByVal Residencia As String, _
                                             ByVal IDCodPostal As Integer, ByVal Telefone As String, ByVal Telemovel As String, ByVal Fax As String, _
                                             ByVal Email As String, ByVal NIF As Integer, ByVal IDNacionalidade As Integer, ByVal IDNaturalidade As Integer, _
                                             ByVal IDDistrito As Integer, ByVal IDConcelho As Integer, ByVal IDFreguesia As Integer, ByVal IDFormacaoProfissional As Integer, _
                                             ByVal IDProfissao As Integer, ByVal IDSituacaoEmprego As Integer, _
                                             ByVal UtilizadorLog As String, _
                                             ByVal DataNascimentoEE As String, ByVal DocIdentEE As String, ByVal Sexo As String, ByVal IdTipoDocIdentificacao As Integer, _
                                             ByVal EnderecoIP As String)

            Dim addEncarregadoEducacao As Boolean = False

            ' The guardian is reached through the enrolment's EncarregadoEducacao value. A new
            ' guardian's key only exists after its own Save, so the enrolment is linked to it
            ' last.
            Dim mat As New Matricula(IDMatricula)

            Dim ee As New EncarregadoEducacao(mat.EncarregadoEducacao)

            ' A guardian that does not exist yet has no previous data to log. It is only flagged
            ' so that the enrolment can be linked to it after saving.
            If ee.IsNew = True Then
                addEncarregadoEducacao = True
            Else
                Dim l As New LogService
                ' SaveAlteracaoDadosEE is called before any field is assigned, so it receives the
                ' guardian with the values still stored.
                l.SaveAlteracaoDadosEE(ee, UtilizadorLog, EnderecoIP)
            End If

            ee.Tipo = TipoEncEdu
            ee.Nome = Nome
            ee.Residencia = Residencia
            ee.Fk_CodigoPostal = IDCodPostal
            ee.Telefone = Telefone
            ee.Telemovel = Telemovel
            ee.Fax = Fax
            ee.Email = Email
            ee.Nif = NIF
            ee.Fk_Nacionalidade = IDNacionalidade
            ee.Fk_Naturalidade = IDNaturalidade
            ee.Fk_Distrito = IDDistrito
            ee.Fk_Concelho = IDConcelho
            ee.Fk_Freguesia = IDFreguesia
            ee.Fk_FormacaoProfissional = IDFormacaoProfissional
            ee.Fk_Profissao = IDProfissao
            ee.Fk_SituacaoEmprego = IDSituacaoEmprego
            ' A blank or whitespace birth date clears the value. A string that fails IsDate is
            ' also cleared, silently, instead of raising an error. For example, "31-02-2010" ends
            ' up with no birth date, while "05-03-2010" is stored as a date with its time part
            ' removed by .Date.
            If Trim(DataNascimentoEE) = "" Then
                ee.DataNascimentoHasValue = False
            Else
                If DataNascimentoEE.IsDate Then
                    ee.DataNascimento = UtilService.CDateMinha(DataNascimentoEE).Date
                Else
                    ee.DataNascimentoHasValue = False
                End If

            End If
            ee.DocIdent = DocIdentEE
            ee.Sexo = Sexo
            ee.TipoDocumentoIdentificacao = IdTipoDocIdentificacao

            ' The guardian is saved first, so that Pk_EncarregadoEducacao has a value when it is
            ' copied into the enrolment below.
            ee.Save(UtilizadorLog)

            ' The enrolment is saved again only when a new guardian was created. An existing
            ' guardian is already linked to it.
            If addEncarregadoEducacao Then
                mat.EncarregadoEducacao = ee.Pk_EncarregadoEducacao
                mat.Save(UtilizadorLog)
            End If


        End Sub

        ''' <summary>
        ''' Grava OBSERVACOES MATRICULA
        ''' </summary>
        Public Sub GravaDadosMatriculaObservacoes(ByVal IDMatricula As Integer, ByVal Observacoes As String, ByVal UtilizadorLOG As String)

            ' Only Observacoes is changed; all other fields of the enrolment keep the values
            ' loaded by the constructor.
            Dim Matr As New Matricula(IDMatricula)
            Matr.Observacoes = Observacoes
            Matr.Save(UtilizadorLOG)

        End Sub

        ''' <summary>
        ''' Grava TABELA MATRICULA SUPLEMENTAR
        ''' </summary>
        Public Sub GravaDadosMatriculaSuplementar(ByVal IDMatricula As Integer, _
                                                              ByVal SairLivre As Integer, ByVal SairAlmoco As Integer, ByVal SairTempo As Integer, _
                                                              ByVal SairAcompanhado As Integer, ByVal SairFuro As Integer, ByVal SairIntervalo As Integer, _
                                                              ByVal Trabalhador As Boolean, ByVal AlunoNEE As Boolean, _
                                                              ByVal EscalaoASe As String, ByVal EscalaoEIniciativas As String, ByVal Transporte As Integer, ByVal Zona As Integer, _
                                                              ByVal ContratoME As Integer, ByVal IDRegime_Patrocinio As Integer, ByVal Escola_Patrocinio As String, _
                                                              ByVal Grau_Patrocinio As Integer, ByVal Capitacao_Desenvol As Double, _
                                                              ByVal Encaminhamento_Cooperacao As String, ByVal Inicio_Cooperacao As String, ByVal Validade_Cooperacao As String, _
                                                              ByVal EscalaoAbono As Integer, ByVal ExportarMISI As Boolean, ByVal ExportarFSE As Boolean, _
                                                              ByVal UtilizadorLOG As String, ByVal extra As String, ByVal CodigoMISINEE As Integer, ByVal CEI As Boolean, ByVal Repetente As Boolean, ByVal NumeroMatriculaPortalEsc As Integer, ByVal dataAlteracaoASE As DateTime, ByVal EnderecoIP As String)

            Dim Matr As New Matricula(IDMatricula)

            ' The change logs run only for an existing enrolment. They read the current EscalaoAse
            ' and EscalaoAbonoFamilia from Matr and pass them with the new values, so this block
            ' must come before those fields are assigned below.
            If IDMatricula <> 0 Then
                Dim dalLogAlteracaoEscalaoAse As New LogService()
                dalLogAlteracaoEscalaoAse.SaveLogAlteracaoEscalaoAse(Matr.EscalaoAse, Matr.EscalaoAbonoFamilia, EscalaoASe, EscalaoAbono, Matr, EnderecoIP, UtilizadorLOG, "7B9317EA-92C4-4720-97E0-3AFDC4920121", False)

                Dim dalLogservice As New LogService
                ' SetLog receives Matr before any of the assignments in this method, so the logged
                ' state is the one stored before this call.
                dalLogservice.SetLog(Of Matricula)("3CA1299D-5CC0-4B08-B4EE-C9BBEF5F903D", Matr, UtilizadorLOG, EnderecoIP)
            End If

            ' NumeroALPortalMatriculas is assigned as given, with no zero check, so 0 is stored as
            ' 0.
            Matr.NumeroALPortalMatriculas = NumeroMatriculaPortalEsc

            ' Three-way mapping for the exit permissions and the transport flag. For example,
            ' SairLivre = -1 leaves AutorizaSairLivre with no value, 1 sets it to True, and 0 or
            ' any other number such as 2 sets it to False.
            Select Case SairLivre
                Case Is = -1
                    Matr.AutorizaSairLivreHasValue = False
                Case Is = 1
                    Matr.AutorizaSairLivre = True
                Case Else
                    Matr.AutorizaSairLivre = False
            End Select

            Select Case SairAlmoco
                Case Is = -1
                    Matr.AutorizaSairAlmocoHasValue = False
                Case Is = 1
                    Matr.AutorizaSairAlmoco = True
                Case Else
                    Matr.AutorizaSairAlmoco = False
            End Select

            Select Case SairTempo
                Case Is = -1
                    Matr.AutorizaSairTempoHasValue = False
                Case Is = 1
                    Matr.AutorizaSairTempo = True
                Case Else
                    Matr.AutorizaSairTempo = False
            End Select

            Select Case SairAcompanhado
                Case Is = -1
                    Matr.AutorizaSairAcompanhadoHasValue = False
                Case Is = 1
                    Matr.AutorizaSairAcompanhado = True
                Case Else
                    Matr.AutorizaSairAcompanhado = False
            End Select

            Select Case SairFuro
                Case Is = -1
                    Matr.AutorizaSairFurosHasValue = False
                Case Is = 1
                    Matr.AutorizaSairFuros = True
                Case Else
                    Matr.AutorizaSairFuros = False
            End Select

            Select Case SairIntervalo
                Case Is = -1
                    Matr.AutorizaSairIntervaloHasValue = False
                Case Is = 1
                    Matr.AutorizaSairIntervalo = True
                Case Else
                    Matr.AutorizaSairIntervalo = False
            End Select

            Matr.TrabalhadorEstudante = Trabalhador
            Matr.AlunoComNEE = AlunoNEE

            Matr.EscalaoAse = EscalaoASe
            ' The ASE change date is written only when its year is after 1900. A default DateTime,
            ' whose year is 1, therefore keeps the date already stored.
            If dataAlteracaoASE.Year > 1900 Then Matr.DataAlteracaoEscalao = dataAlteracaoASE

            Matr.EscalaoEIniciativas = EscalaoEIniciativas

            Matr.EscalaoAbonoFamilia = EscalaoAbono

            Select Case Transporte
                Case Is = -1
                    Matr.UsaTransporteHasValue = False
                Case Is = 1
                    Matr.UsaTransporte = True
                Case Else
                    Matr.UsaTransporte = False
            End Select
            Matr.Zona = Zona
            Matr.Fk_ContratoME = ContratoME
            Matr.IDRegime_Patrocinio = IDRegime_Patrocinio
            Matr.EscolaEnsinoRegular_Patrocinio = Escola_Patrocinio
            Matr.Grau_Patrocinio = Grau_Patrocinio
            Matr.Capitacao_Desenvolvimento = Capitacao_Desenvol
            Matr.Encaminhamento_Cooperacao = Encaminhamento_Cooperacao

            ' Blank or whitespace cooperation dates clear the field. Non-blank text goes through
            ' CDateMinha and is truncated to midnight by .Date.
            If Trim(Inicio_Cooperacao) <> "" Then
                Matr.Inicio_Cooperacao = UtilService.CDateMinha(Inicio_Cooperacao).Date
            Else
                Matr.Inicio_CooperacaoHasValue = False
            End If
            If Trim(Validade_Cooperacao) <> "" Then
                Matr.Validade_Cooperacao = UtilService.CDateMinha(Validade_Cooperacao).Date
            Else
                Matr.Validade_CooperacaoHasValue = False
            End If

            Matr.ExportarMISI = ExportarMISI
            Matr.ExportarParaFSE = ExportarFSE

            Matr.Extra = extra

            ' The MISI NEE code is kept only for students flagged as NEE. When AlunoNEE is False,
            ' the CodigoMISINEE argument is ignored and the stored code is cleared.
            If AlunoNEE Then
                Matr.CodigoMISI_Nee = CodigoMISINEE
            Else
                Matr.CodigoMISI_NeeHasValue = False
            End If

            Matr.AlunoCEI = CEI

            Matr.AlunoRepetente = Repetente

            ' One Save writes every assignment made above in a single call.
            Matr.Save(UtilizadorLOG)


        End Sub

        ''' <summary>
        ''' Grava TABELA MATRICULA ESTATISTICO
        ''' </summary>
        Public Sub GravaDadosMatriculaEstatistico(ByVal IDMatricula As Integer, ByVal TemComputador As Integer, ByVal TemInternet As Integer, ByVal HorasApoio As Double, ByVal AbandonouApoio As Boolean,
                          ByVal Actividade As Boolean, ByVal HorasActividade As Integer, ByVal Despacho50_2005 As Integer, ByVal RepresentantePais As Boolean, ByVal DelegadoTurma As Boolean, ByVal SubDelegadoTurma As Boolean, ByVal UtilizadorLOG As String)

            Dim matr As New Matricula(IDMatricula)

            ' Same three-way code as the exit permissions: -1 means no value, 1 means True, and
            ' any other number means False.
            Select Case TemComputador
                Case Is = -1
                    matr.TemComputadorHasValue = False
                Case Is = 1
                    matr.TemComputador = True
                Case Else
                    matr.TemComputador = False
            End Select

            Select Case TemInternet
                Case Is = -1
                    matr.TemInternetHasValue = False
                Case Is = 1
                    matr.TemInternet = True
                Case Else
                    matr.TemInternet = False
            End Select

            matr.HorasApoio = HorasApoio
            matr.AbandonouApoio = AbandonouApoio
            matr.ActividadeOrientacao = Actividade
            matr.HorasActividade = HorasActividade
            matr.Despacho50_2005 = Despacho50_2005
            matr.RepresentantePais = RepresentantePais
            matr.DelegadoTurma = DelegadoTurma
            matr.SubDelegadoTurma = SubDelegadoTurma
            matr.Save(UtilizadorLOG)

        End Sub


        ''' <summary>
        ''' Sets the situation and its date on an existing line with no comparison and no log,
        ''' unlike GravaDadosMatricula. The date is always written, never cleared.
        ''' </summary>
        Public Sub AlteraEstadoSituacaoMatricula(ByVal IDLinhaMatricula As Integer, ByVal IDSituacao As Integer, ByVal DataSituacao As Date, ByVal UtilizadorLOG As String)

            ' Id 0 is ignored, so this method never creates a new line.
            If IDLinhaMatricula = 0 Then Exit Sub

            Dim LM As New LinhaMatricula(IDLinhaMatricula)
            LM.Fk_SituacaoMatricula = IDSituacao
            LM.DataSituacao = DataSituacao
            LM.Save(UtilizadorLOG)

        End Sub

        Public Function GetPKEncarregadoEducacao(ByVal LFksMatriculas As List(Of Integer)) As List(Of Integer)
            Dim toReturn As New List(Of Integer)

            ' Returning early on an empty list means the query never runs with an empty IN list.
            If LFksMatriculas.Count = 0 Then Return toReturn

            ' Selects the guardian column for the enrolments whose keys are in the list. Keys that
            ' match no enrolment simply add no rows.
            Dim ds As DataSet = DB.Select(Matricula.EncarregadoEducacaoColumn.QualifiedName).From(Matricula.Schema).Where(Matricula.Columns.Pk_Matricula).In(LFksMatriculas).ExecuteDataSet()

            ' The cast to IEnumerable(Of Integer) assumes that Distinct returns the guardian
            ' values as integers.
            toReturn = CType(ds.Tables(0).Distinct("EncarregadoEducacao"), IEnumerable(Of Integer)).ToList()

            Return toReturn
        End Function

        Public Function GetPKEncarregadoEducacao(ByVal LFksAlunos As List(Of Integer), ByVal LFKSTurmas As List(Of Integer)) As List(Of Integer)
            Dim toReturn As New List(Of Integer)

            ' Both filters are required: if either list is empty, the method returns an empty list
            ' without running the query.
            If LFksAlunos.Count = 0 OrElse LFKSTurmas.Count = 0 Then Return toReturn

            ' -------- OBTÉM OS ENCARREGADOS DE EDUCACAO DE DETERMINADOS ALUNOS DE DETERMINADAS TURMAS
            Dim ds As DataSet = DB.Select(Matricula.EncarregadoEducacaoColumn.QualifiedName) _
                .From(Matricula.Schema) _
                .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                .Where(Matricula.Columns.Fk_Aluno).In(LFksAlunos) _
                .And(OfertaCurricular.Columns.Fk_Turma).In(LFKSTurmas) _
                .ExecuteDataSet()

            ' An enrolment is returned only when at least one of its lines joins through
            ' OfertaTurno to an OfertaCurricular whose Fk_Turma is in LFKSTurmas.
            toReturn = CType(ds.Tables(0).Distinct("EncarregadoEducacao"), IEnumerable(Of Integer)).ToList()

            Return toReturn
        End Function

        ''' <summary>
        ''' Returns the guardian's fields as a positional list of strings, so callers depend on the
        ''' order in which the values are added.
        ''' </summary>
        Public Function DaDadosEncarregadoEducacao(ByVal IDEncEdu As Integer) As List(Of String)

            Dim retorno As New List(Of String)

            ' The filter is on the guardian's key. An unknown id returns no rows, and the method
            ' then gives back an empty list.
            Dim dt = DB.Select(EncarregadoEducacao.Columns.Tipo, EncarregadoEducacao.Columns.Nome, EncarregadoEducacao.Columns.Residencia, _
                                         EncarregadoEducacao.Columns.Fk_CodigoPostal, EncarregadoEducacao.Columns.Telefone, EncarregadoEducacao.Columns.Telemovel, _
                                         EncarregadoEducacao.Columns.Fax, EncarregadoEducacao.Columns.Email, _
                                         EncarregadoEducacao.Columns.Nif, EncarregadoEducacao.Columns.Fk_Nacionalidade, EncarregadoEducacao.Columns.Fk_Naturalidade, _
                                         EncarregadoEducacao.Columns.Fk_Distrito, EncarregadoEducacao.Columns.Fk_Concelho, EncarregadoEducacao.Columns.Fk_Freguesia, _
                                         EncarregadoEducacao.Columns.Fk_FormacaoProfissional, EncarregadoEducacao.Columns.Fk_Profissao, EncarregadoEducacao.Columns.Fk_SituacaoEmprego, EncarregadoEducacao.Columns.Residencia, EncarregadoEducacao.Columns.PlataformaConsentimento, EncarregadoEducacao.Columns.CodigoEnquadramento).From(EncarregadoEducacao.Schema).Where(EncarregadoEducacao.Columns.Pk_EncarregadoEducacao).IsEqualTo(IDEncEdu).ExecuteDataSet().Tables(0)

            For Each row As DataRow In dt.Rows

                ' The postal code record is loaded with 0 as the fallback when Fk_CodigoPostal
                ' cannot be read. Its Codigo, CP3 and Localidade are added right after the key.
                Dim codigoPostal As New T_Codigos_Postai(DataRows.Try(row, EncarregadoEducacao.Columns.Fk_CodigoPostal, 0))

                ' Each row adds 23 entries, at indexes 0 to 22. For example, index 3 is
                ' Fk_CodigoPostal, indexes 4 to 6 are the postal code, Localidade and the like,
                ' and index 19 is Fk_SituacaoEmprego. Residencia appears both at index 2 and at
                ' index 20.
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Tipo, "0"))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Nome, ""))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Residencia, ""))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Fk_CodigoPostal, "0"))
                retorno.Add(codigoPostal.Codigo)
                retorno.Add(codigoPostal.CP3)
                retorno.Add(codigoPostal.Localidade)
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Telefone, ""))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Telemovel, ""))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Fax, ""))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Email, ""))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Nif, ""))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Fk_Nacionalidade, "0"))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Fk_Naturalidade, "0"))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Fk_Distrito, "0"))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Fk_Concelho, "0"))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Fk_Freguesia, "0"))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Fk_FormacaoProfissional, "0"))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Fk_Profissao, "0"))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Fk_SituacaoEmprego, "0"))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.Residencia, ""))

                ' The last two entries, at indexes 21 and 22, are PlataformaConsentimento and
                ' CodigoEnquadramento. New fields must be appended after them so that existing
                ' indexes keep their meaning.
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.PlataformaConsentimento, ""))
                retorno.Add(DataRows.Try(row, EncarregadoEducacao.Columns.CodigoEnquadramento, ""))

            Next


            Return retorno

        End Function

        ''' <summary>
        ''' The school year runs from 1 September of AnoLectivo to 31 August of the next year. For
        ''' example, 2020 gives 2020-09-01 to 2021-08-31.
        ''' </summary>
        Private Function VerificaPodeApagarMatriculaAlunoRecupNotas(IDMatricula As Integer, AnoLectivo As Integer) As Boolean

            Dim dtInicio As DateTime = New Date(AnoLectivo, 9, 1).Date
            Dim dtFim As DateTime = New Date(AnoLectivo + 1, 8, 31)

            Dim temProvasAgendadas As Boolean = False

            Dim SQL As String = DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo, LinhaMatriculaModulo.Columns.DataNota) _
              .From(LinhaMatricula.Schema) _
              .InnerJoin(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn, LinhaMatricula.Pk_LinhaMatriculaColumn).BuildSqlStatement()

            ' The WHERE clause is added as text after the built statement. A graded module (Nota
            ' <> 0) whose DataNota falls outside the year window blocks the deletion. A null
            ' DataNota makes the BETWEEN test unknown, so that row is excluded and does not block.
            SQL = SQL & "WHERE (" & LinhaMatricula.Columns.Fk_Matricula & " = @IDMatricula) AND (" & LinhaMatriculaModulo.Columns.Nota & " <> 0 )" _
                    & " AND NOT (" & LinhaMatriculaModulo.Columns.DataNota & " BETWEEN '" & dtInicio.ToSqlDate & "' AND '" & dtFim.ToSqlDate & "' ) "

            ' IDMatricula is passed as a parameter. The two dates are written directly into the
            ' SQL text through ToSqlDate.
            Dim dt = Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, Parameter("IDMatricula", IDMatricula))

            ' True only when no graded module has a date outside the year window.
            Return (dt.Rows.Count = 0)

        End Function




        Public Function VerificaPodeApagarMatriculaAluno(ByVal IDMatricula As Integer, ByVal AnoLectivo As Integer) As Boolean

            ' The dates are built from dd-mm-yyyy strings. For example, AnoLectivo 2023 gives the
            ' range 01-09-2023 to 31-08-2024, with both ends included in the checks below.
            Dim dtInicio As Date = UtilService.CDateMinha("01-09-" & AnoLectivo)
            Dim dtFim As Date = UtilService.CDateMinha("31-08-" & (AnoLectivo + 1))

            Dim temProvasAgendadas As Boolean = False

            ' --------- VERIFICA SE TEM PROVAS AGENDADAS
            Dim dsNotas As DataSet = DB.Select(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo, LinhaMatriculaModulo.Columns.DataNota) _
                .From(LinhaMatricula.Schema) _
                .InnerJoin(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn, LinhaMatricula.Pk_LinhaMatriculaColumn) _
                .Where(LinhaMatricula.Columns.Fk_Matricula).IsEqualTo(IDMatricula) _
                .And(LinhaMatriculaModulo.Columns.Nota).IsNotEqualTo(0).ExecuteDataSet()

            ' A module blocks deletion when it has a non-zero Nota, its DataNota lies inside the
            ' year, and it has no ProvaRecuperacao record. One such module is enough, and the loop
            ' stops there. Rows with a null DataNota are skipped.
            For Each row As DataRow In dsNotas.Tables(0).Rows

                ' ------- VERIFICA SE A DATA É MAIOR, OU MENOR DO QUE O ANO LECTIVO
                If row("DataNota") Is DBNull.Value Then
                Else
                    If UtilService.CDateMinha(row("DataNota")) >= dtInicio And UtilService.CDateMinha(row("DataNota")) <= dtFim Then
                        ' IsNew means no recovery exam record was found for that module line.
                        Dim provaRecup As New ProvaRecuperacao(ProvaRecuperacao.Columns.Fk_LinhaMatriculaModulo, CInt(row("Pk_LinhaMatriculaModulo")))
                        If provaRecup.IsNew Then
                            temProvasAgendadas = True
                            Exit For
                        End If
                    End If
                End If


            Next

            ' --------- VERIFICA SE TEM FALTAS NESTE ANO LECTIVO
            If Not temProvasAgendadas Then

                ' Absences are checked only when no module blocked the deletion. Any absence day
                ' inside the same window makes the result False.
                Dim als As New FaltasService
                Dim listaDiasFaltas As List(Of Date) = als.DaListaDiasFaltasAluno(IDMatricula, dtInicio, dtFim)

                If listaDiasFaltas.Count = 0 Then
                    Return True
                Else
                    Return False
                End If

            Else
                Return False
            End If

        End Function




    End Class

End Namespace
