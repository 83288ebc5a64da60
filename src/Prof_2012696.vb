Imports GalmelioServices
Imports BriteRix.ProfissionaisDAL
Imports Utils = BriteRix.Utils
Imports SQL = GalmelioMais.Core.SQL
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions.Data

''' <summary>
''' Update step in four ordered parts: complete the science subjects of course 90157, add a missing
''' module, fill UC workloads from credit points, then create the Gestão de Pessoas course.
''' </summary>
Class Prof_2012696
    Inherits AtualizacaoHelper
    Implements IUpdateBD


    ''' <summary>
    ''' Also stored as ModifiedBy by both UPDATE statements in
    ''' PreencheCargaHorariaUCPelosPontosCreditos.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.696"

    Public Overrides Function Version() As String
        Return "2012.696"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 7, 10, 12, 0, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        Dim disciplinasFaltantes As List(Of DiscCientifica)
        Dim descricaoCursoSuporte As String
        Dim portaria As String


        '--------------------------------------------------------------------------------
        '   Correção de Mapa -> incluir disciplinas Matemática e Física e Química
        '--------------------------------------------------------------------------------
        disciplinasFaltantes = New List(Of DiscCientifica) From {
                                           New DiscCientifica(Disciplina.Matematica, 300),
                                           New DiscCientifica(Disciplina.FisicaEQuimica, 200)
                                                                }
        ' Adds Matemática with 300 hours and Física e Química with 200 hours to the course with
        ' internal code 90157.
        Utils.CompletaDisciplinasCientificasCursoBase("SubSonicProvider",
                                                      90157,
                                                      disciplinasFaltantes,
                                                      Me._LogVersao)


        '--------------------------------------------------------------------------------
        '   Inserir modulo em falta
        '--------------------------------------------------------------------------------
        Me.InsereModuloEmFalta()

        '--------------------------------------------------------------------------------
        '   Correção para preencher a Carga Horária das Unidades Curriculares com base nos créditos
        '   Nos cursos técnicos (e proficional) a carga Horária da UC tem de ser 25 ou 50, dependendo se o créditos são 2,25 ou 4,5 respetivamente
        '--------------------------------------------------------------------------------
        Me.PreencheCargaHorariaUCPelosPontosCreditos()


        '--------------------------------------------------------------------------------
        '   Cursos a criar (Março/abril 2026)
        '--------------------------------------------------------------------------------
        descricaoCursoSuporte = " (A Partir De 2025/2026)"
        portaria = "Portaria n° 235-A/2018 de 23 de Agosto"
        ' Runs after the workload fill, so UC rows created by this call are not touched by those
        ' UPDATE statements during this run.
        Me.CriaNovoCursoTecnicoGestaoPessoas("Técnico/a de Gestão de Pessoas", descricaoCursoSuporte, 90208, 345, "345RA096", 345096, True, portaria)

    End Sub


    Private Sub InsereModuloEmFalta()
        '--------------------------------------------------------------------------------
        '   INSERIR MODULO curricular EM FALTA NOS CURSOS AFETADOS DA DISCIPLINA DE FÍSICA 
        '   2º Ano: Espetroscopia e suas aplicações (4886)
        '           onde ainda não tem
        '--------------------------------------------------------------------------------
        Dim PK_ModuloCurricular_Novo As Integer
        ' Returns the key of the created module; 0 means no module was created.
        PK_ModuloCurricular_Novo = Actualizacoes_Funcoes.CriaNovoModuloCurricular(15, "E.Q1", "Espetroscopia e suas aplicações", 9, 6410, 2020, Me._LogVersao)

        ' Stop before the matrix loop so that no matrix is linked to key 0.
        If PK_ModuloCurricular_Novo = 0 Then
            Exit Sub
        End If

        '--------------------------------------------------------------------------------
        '   Identificar as Matrizes as onde inserir o módulo
        '--------------------------------------------------------------------------------
        Dim consulta As String
        Dim parameters As Object
        Dim resultados As DataTable
        Dim listaMatrizes As List(Of Integer)

        ' Selects matrices of subject 316 in course 90146 that hold the module with internal code
        ' 4886. ABS lets a course stored as -90146 match as well. GROUP BY returns each matrix
        ' once, so the module is inserted at most once per matrix in a run.
        consulta = "SELECT C_ModuloDisciplina.FK_MatrizCurricular "
        consulta &= "FROM  C_ModuloDisciplina "
        consulta &= "INNER JOIN C_ModuloCurricular  ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular "
        consulta &= "INNER JOIN C_MatrizCurricular  ON C_ModuloDisciplina.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular "
        consulta &= "INNER JOIN C_Curso             ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
        consulta &= "WHERE (C_ModuloCurricular.CodigoInterno = 4886) "
        consulta &= "  AND (C_MatrizCurricular.FK_Disciplina = 316) "
        consulta &= "  AND (ABS(C_Curso.CodigoInternoCurso) = 90146) "
        consulta &= "GROUP BY C_ModuloDisciplina.FK_MatrizCurricular "

        ' The filter values are fixed in the SQL text, so no parameters are sent.
        parameters = SQL.EmptyParam
        resultados = SQL.Q(BdItem.Profissionais, consulta, parameters)
        ' When no matrix matches, the list is empty and the loop inserts nothing.
        listaMatrizes = resultados.ColumnAsList(Of Integer)("FK_MatrizCurricular")

        '--------------------------------------------------------------------------------
        '   Inserir em cada matriz de curso 
        '--------------------------------------------------------------------------------
        For Each pkMatriz As Integer In listaMatrizes
            Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatriz,
                                                        15,
                                                        "",
                                                        "",
                                                        9,
                                                        1,
                                                        PK_ModuloCurricular_Novo,
                                                        Me._LogVersao)
        Next
    End Sub

    ''' <summary>
    ''' Fills missing workloads from credit points: 2.25 credits give 25 hours and 4.5 credits give
    ''' 50 hours. Only UC rows whose workload is NULL or 0 change. Any other credit value, or a
    ''' workload already filled, is left as it is, so a rerun does not alter rows filled earlier.
    ''' </summary>
    Private Sub PreencheCargaHorariaUCPelosPontosCreditos()
        '--------------------------------------------------------------------------------
        '   O ideal seria perceber os créditos das UC com base na carga horária e na disciplina,
        '   porem seguimos a regra que muitos colaboradores usaram, 
        '   que foi sabendo a carga horária da UC (25 ou 50), e pela mesma garantir que era de Y disciplina atribuirmos os créditos respetivos
        '
        '   Para aquelas que correspondem com esta regra de 25 ou 50 e tinham Zero (ou null) na carga horário vai ser atualizado automáticamente
        '   para 25 ou 50 conforme a carga horário apresentada. 
        '
        '   25 horas ou 50 Crédito corresponde a 2,25 Créditos ou 4,50 Créditos respetivamente.
        '   Neste caso, para as UC (cursos novos) apenas (cursos antigos deixar como está)

        Dim consulta As String
        Dim parameters As Object

        ' The CASE has no ELSE, but the WHERE admits only 2.25 and 4.5. Every updated row
        ' therefore gets 25 or 50 and never NULL.
        consulta = "UPDATE C_Cursos_UFCD_Profissional " &
              "SET CargaHorariaUnidade = CASE " &
              "WHEN PontosDeCredito = 2.25 THEN 25 " &
              "WHEN PontosDeCredito = 4.5 THEN 50 " &
              "END, " &
              "    ModifiedOn = GETDATE(), " &
              "ModifiedBy = @logVersao " &
              "WHERE UC = 1 " &
              "  AND (CargaHorariaUnidade IS NULL OR CargaHorariaUnidade = 0) " &
              "  AND PontosDeCredito IN (2.25, 4.5)"

        ' The log tag goes in as a parameter, not into the SQL text; a new parameter object is
        ' built for each statement.
        parameters = SQL.Parameter(Of String)("logVersao", _LogVersao)
        SQL.X(BdItem.Profissionais, consulta, parameters)


        ' Same rule applied to the module table, where the credit column is PontosUC and the UC
        ' flag is DoTipoUC.
        consulta = "UPDATE C_ModuloCurricular " &
              "SET C_ModuloCurricular.CargaHoraria = CASE " &
              "WHEN C_ModuloCurricular.PontosUC = 2.25 THEN 25 " &
              "WHEN C_ModuloCurricular.PontosUC = 4.5 THEN 50 " &
              "END, " &
              "    C_ModuloCurricular.ModifiedOn = GETDATE(), " &
              "C_ModuloCurricular.ModifiedBy = @logVersao " &
              "WHERE C_ModuloCurricular.DoTipoUC = 1 " &
              "  AND C_ModuloCurricular.PontosUC IN (2.25, 4.5) " &
              "  AND (C_ModuloCurricular.CargaHoraria IS NULL OR C_ModuloCurricular.CargaHoraria = 0)"

        parameters = SQL.Parameter(Of String)("logVersao", _LogVersao)
        SQL.X(BdItem.Profissionais, consulta, parameters)
    End Sub








    Private Sub CriaNovoCursoTecnicoGestaoPessoas(ByVal nomeCurso As String,
                                         ByVal vigenciaCurricular As String,
                                         ByVal codigoInternoNovoCurso As Integer,
                                         ByVal areaFormacaoUFCD As Integer,
                                         ByVal codigoReferenciaUFCD As String,
                                         ByVal codigoReferenciaUFCDInt As Integer,
                                         ByVal cursoDoTipoUC As Boolean,
                                         ByVal portaria As String)
        Dim discCientifica As List(Of DiscCientifica)

        ' Science subjects with their hours: 200 + 200 + 100 = 500 in total.
        discCientifica = New List(Of DiscCientifica) From {
                                           New DiscCientifica(Disciplina.Matematica, 200),
                                           New DiscCientifica(Disciplina.Direito, 200),
                                           New DiscCientifica(Disciplina.Psicologia, 100)
                                                          }

        Utils.CriaNewCursoBase("SubSonicProvider",
                               $"{nomeCurso} {vigenciaCurricular}",
                               codigoInternoNovoCurso,
                               areaFormacaoUFCD,
                               codigoReferenciaUFCD,
                               codigoReferenciaUFCDInt,
                               cursoDoTipoUC,
                               discCientifica,
                               portaria,
                               Me._LogVersao)
    End Sub


End Class
