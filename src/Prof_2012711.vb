Imports System.Data.SqlClient
Imports InovarDAL.Actualizacao
Imports GalmelioMais.Core

''' <summary>
''' One-off update that repairs the science component of a single course, found by its internal
''' code.
''' </summary>
Friend Class Prof_2012711
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.711"

    Public Overrides Function Version() As String
        Return "2012.711"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 9, 9, 12, 0, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Corrige a componente cientifica do curso "Visual Merchandising".
        '
        ' Garantias que o codigo respeita:
        '   - Nao destroi dados: as entradas erradas so sao removidas (ou marcadas
        '     com CargaHorariaTotal = 0) caso isso seja seguro (ver TentaRemoverDisciplinaPorCompleto).
        '   - Nao remove modulos per si, apenas as distribuicoes curriculares.
        '   - Adiciona modulos existentes (por codigo interno), nao cria modulos novos.
        '   - Se encontrar algo que nao bate certo, regista em log e segue para o proximo curso.

        CorrigeCursoVisualMerchandising(90203, _LogVersao)
    End Sub

    Private Sub CorrigeCursoVisualMerchandising(codigoInternoCurso As Integer, logVersao As String)
        Dim connStr As String = SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString

        ' Identificar o curso (inclui tambem os registos com o codigo interno
        ' em sinal negativo, ex.: -90203)
        Dim sqlBuscaCurso As String = "SELECT PK_Curso FROM C_Curso WHERE CodigoInternoCurso IN (@codigoInternoCurso, @codigoInternoCursoNeg)"
        Dim cursos As New List(Of Integer)
        For Each dr As DataRow In SQL.Q(connStr, sqlBuscaCurso, SQL.Parameter("codigoInternoCurso", codigoInternoCurso), _
                                             SQL.Parameter("codigoInternoCursoNeg", -codigoInternoCurso)).Rows
            cursos.Add(CInt(dr("PK_Curso")))
        Next

        ' Each course is handled independently. An early return inside
        ' TentaCorrigirComponenteCientifica skips only that course.
        For Each pkCurso As Integer In cursos
            TentaCorrigirComponenteCientifica(connStr, pkCurso, logVersao)
        Next
    End Sub

    Private Sub TentaCorrigirComponenteCientifica(connStr As String, pkCurso As Integer, logVersao As String)
        ' Localiza as disciplinas possivelmente erradas nesta matriz (examina apenas as entradas com componente de formacao Científica)
        Dim sqlLocalizaEntradas As String = _
            "SELECT PK_MatrizCurricular, FK_Disciplina, CargaHorariaTotal " & _
            "FROM C_MatrizCurricular " & _
            "WHERE FK_Curso = @pkCurso AND Fk_ComponenteFormacao = 6 AND ( " & _
            "(FK_Disciplina = 461 AND CargaHorariaTotal = 200)    OR (FK_Disciplina = 234 AND CargaHorariaTotal = 200)    OR (FK_Disciplina = 631 AND CargaHorariaTotal = 100) )"

        Dim dtEntradas As DataTable = SQL.Q(connStr, sqlLocalizaEntradas, SQL.Parameter("pkCurso", pkCurso))

        Dim pkMatrizHistoriaCulturaArtes As Integer = 0
        Dim pkMatrizGeometriaDescritiva As Integer = 0
        Dim pkMatrizMatematicaA As Integer = 0
        For Each dr As DataRow In dtEntradas.Rows
            Dim fkDisciplina As Integer = CInt(dr("FK_Disciplina"))
            Dim ch As Integer = CInt(dr("CargaHorariaTotal"))
            Dim pkMatriz As Integer = CInt(dr("PK_MatrizCurricular"))

            If fkDisciplina = 461 AndAlso ch = 200 Then
                ' 0 means not found, a positive key means found exactly once, and -1 means found
                ' more than once. Once set to -1 it stays -1.
                pkMatrizHistoriaCulturaArtes = If(pkMatrizHistoriaCulturaArtes = 0, pkMatriz, -1)
            ElseIf fkDisciplina = 234 AndAlso ch = 200 Then
                pkMatrizGeometriaDescritiva = If(pkMatrizGeometriaDescritiva = 0, pkMatriz, -1)
            ElseIf fkDisciplina = 631 AndAlso ch = 100 Then
                pkMatrizMatematicaA = If(pkMatrizMatematicaA = 0, pkMatriz, -1)
            End If
        Next

        ' Já houve tentativa prévia de actualização deste curso(pelo cliente, ou por este processo)
        If pkMatrizHistoriaCulturaArtes = 0 AndAlso pkMatrizGeometriaDescritiva = 0 AndAlso pkMatrizMatematicaA = 0 Then
            Return
        End If

        ' Verificacao de seguranca: se nao encontrarmos exactamente (uma e so uma)
        ' de cada uma das 3 entradas erradas (ou detectarmos estado inesperado),
        ' registamos erro e passamos ao proximo curso sem fazer alteracoes.
        If pkMatrizHistoriaCulturaArtes <= 0 OrElse pkMatrizGeometriaDescritiva <= 0 OrElse pkMatrizMatematicaA <= 0 Then
            DAL.ActualizacaoService.EscreveLogErro("Prof_2012711 - Corrige Curso Visual Merchandising", "PK_Curso " & pkCurso & ": estado inesperado na componente científica (nem todas as 3 disciplinas do erro conhecido foram encontradas uma única vez).")
            Return
        End If

        ' Seguranca: so avancamos se NENHUMA destas 3 disciplinas erradas tiver
        ' qualquer nota ou sumario registado. Se houver, nao aplicamos este hotfix
        ' (seguindo a regra geral de nao destruir dados).
        If TemNotasOuSumarios(connStr, pkMatrizHistoriaCulturaArtes, pkMatrizGeometriaDescritiva, pkMatrizMatematicaA) Then
            DAL.ActualizacaoService.EscreveLogErro("Prof_2012711 - Corrige Curso Visual Merchandising", "PK_Curso " & pkCurso & ": existem notas ou sumários numa das 3 disciplinas científicas.")
            Return
        End If

        ' pkMatrizHistoriaCulturaArtes -> Reordenar para ordem 15
        ' pkMatrizGeometriaDescritiva  -> Remover (para a ordem 9001, e apaga, caso se verifique ser seguro)
        ' pkMatrizMatematicaA          -> Remover (para a ordem 9002, e apaga, caso se verifique ser seguro)
        ReordenaMatrizESuasDependencias(connStr, pkMatrizHistoriaCulturaArtes, 15, logVersao)

        ' Deixando as entradas erradas no fim do plano (ordens 9001 e 9002)
        ' e com carga horária a zero
        SoftDeleteDisciplinaErrada(connStr, pkMatrizGeometriaDescritiva, 9001, logVersao)
        TentaRemoverDisciplinaPorCompleto(connStr, pkMatrizGeometriaDescritiva)

        SoftDeleteDisciplinaErrada(connStr, pkMatrizMatematicaA, 9002, logVersao)
        TentaRemoverDisciplinaPorCompleto(connStr, pkMatrizMatematicaA)

        ' Depois, cria duas novas disciplinas com 200h cada:
        '   * disciplina 376 (modulos: 5019, 5142, 5143, 1939, 5144, 5145, 5146,
        '     5147, 1944 e 5148) -> ordem 13
        '   * disciplina 354 (modulos: 1929, 1930, 1931, 1932, 1933, 1934, 1935) -> ordem 14

        Dim duracaoCurso As Integer = ObtemDuracaoCurso(connStr, pkCurso)
        ' Orders 13 and 14 place the new subjects just before the 461 entry at 15. Each gets 200
        ' hours.
        AdicionaDisciplinaCientificaNova(connStr, pkCurso, 376, 13, 200, duracaoCurso, New List(Of Integer) From {5019, 5142, 5143, 1939, 5144, 5145, 5146, 5147, 1944, 5148}, logVersao)
        AdicionaDisciplinaCientificaNova(connStr, pkCurso, 354, 14, 200, duracaoCurso, New List(Of Integer) From {1929, 1930, 1931, 1932, 1933, 1934, 1935}, logVersao)
    End Sub

    ''' <summary>
    ''' Returns True when any of the three matrix rows has a nonzero grade or any summary at all.
    ''' Grade lines with Nota = 0, such as those inserted for new enrolments, do not count.
    ''' </summary>
    Private Function TemNotasOuSumarios(connStr As String, pkMatriz1 As Integer, pkMatriz2 As Integer, pkMatriz3 As Integer) As Boolean
        ' Existe alguma nota atribuida nestas disciplinas?
        Dim sqlNotas As String = _
            "SELECT TOP 1 M_LinhaMatriculaModulo.PK_LinhaMatriculaModulo " & _
            "FROM M_DistribuicaoModulo " & _
            "INNER JOIN M_OfertaCurricular ON M_DistribuicaoModulo.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular " & _
            "INNER JOIN M_LinhaMatriculaModulo ON M_DistribuicaoModulo.PK_DistribuicaoModulo = M_LinhaMatriculaModulo.FK_DistribuicaoModulo " & _
            "INNER JOIN C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular " & _
            "WHERE (M_LinhaMatriculaModulo.Nota <> 0) AND (C_DistribuicaoCurricular.FK_MatrizCurricular IN (@pkMatriz1, @pkMatriz2, @pkMatriz3))"

        If Not SQL.Q(connStr, sqlNotas, SQL.Parameter("pkMatriz1", pkMatriz1), SQL.Parameter("pkMatriz2", pkMatriz2), SQL.Parameter("pkMatriz3", pkMatriz3)).Rows.Count = 0 Then Return True

        ' Existe alguma informacao de sumarios referente a estas disciplinas?
        Dim sqlSumarios As String = _
            "SELECT TOP 1 P_ProfessorSumario.PK_ProfessorSumario " & _
            "FROM M_DistribuicaoModulo " & _
            "INNER JOIN P_ProfessorSumario ON M_DistribuicaoModulo.PK_DistribuicaoModulo = P_ProfessorSumario.FK_DistribuicaoModulo " & _
            "INNER JOIN M_OfertaCurricular ON M_DistribuicaoModulo.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular " & _
            "INNER JOIN C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular " & _
            "WHERE (C_DistribuicaoCurricular.FK_MatrizCurricular IN (@pkMatriz1, @pkMatriz2, @pkMatriz3))"

        Return (
        Not SQL.Q(connStr, sqlSumarios, SQL.Parameter("pkMatriz1", pkMatriz1), SQL.Parameter("pkMatriz2", pkMatriz2), SQL.Parameter("pkMatriz3", pkMatriz3)).Rows.Count = 0)
    End Function

    ''' <summary>
    ''' All three updates use the same new order. The offer update sets only Ordem, without the
    ''' ModifiedOn/ModifiedBy stamp.
    ''' </summary>
    Private Sub ReordenaMatrizESuasDependencias(connStr As String, pkMatriz As Integer, novaOrdem As Integer, logVersao As String)
        SQL.X(connStr, _
         "UPDATE C_MatrizCurricular SET Ordem = @novaOrdem, ModifiedOn = GETDATE(), ModifiedBy = @logVersao WHERE PK_MatrizCurricular = @pkMatriz", SQL.Parameter("novaOrdem", novaOrdem), SQL.Parameter("logVersao", logVersao), SQL.Parameter("pkMatriz", pkMatriz))
        SQL.X(connStr, "UPDATE C_DistribuicaoCurricular SET Ordem = @novaOrdem, ModifiedOn = GETDATE(), ModifiedBy = @logVersao WHERE FK_MatrizCurricular = @pkMatriz", SQL.Parameter("novaOrdem", novaOrdem), SQL.Parameter("logVersao", logVersao), SQL.Parameter("pkMatriz", pkMatriz))
        SQL.X(connStr, "UPDATE M_OfertaCurricular SET Ordem = @novaOrdem WHERE FK_DistribuicaoCurricular IN (SELECT PK_DistribuicaoCurricular FROM C_DistribuicaoCurricular WHERE FK_MatrizCurricular = @pkMatriz)", SQL.Parameter("novaOrdem", novaOrdem), SQL.Parameter("pkMatriz", pkMatriz))
    End Sub

    Private Sub SoftDeleteDisciplinaErrada(connStr As String, pkMatriz As Integer, novaOrdem As Integer, logVersao As String)
        SQL.X(connStr, "UPDATE C_MatrizCurricular SET CargaHorariaTotal = 0, Ordem = @novaOrdem, ModifiedOn = GETDATE(), ModifiedBy = @logVersao " & "WHERE PK_MatrizCurricular = @pkMatriz", SQL.Parameter("novaOrdem", novaOrdem), SQL.Parameter("logVersao", logVersao), SQL.Parameter("pkMatriz", pkMatriz))
        SQL.X(connStr, "UPDATE C_DistribuicaoCurricular SET Ordem = @novaOrdem, ModifiedOn = GETDATE(), ModifiedBy = @logVersao WHERE FK_MatrizCurricular = @pkMatriz", SQL.Parameter("novaOrdem", novaOrdem), SQL.Parameter("logVersao", logVersao), SQL.Parameter("pkMatriz", pkMatriz))
    End Sub

    Private Sub TentaRemoverDisciplinaPorCompleto(connStr As String, pkMatriz As Integer)
        ' Verificacao de seguranca antes de apagar (hard delete): nao vamos tocar
        ' na base de dados se houver qualquer vestigio de uso desta distribuicao
        ' curricular (ofertas com carga horaria, alocacoes de professores,
        ' horarios, notas, sumarios...). Se nao for seguro, nao apagamos nada.
        If TemImpedimentoParaRemocaoCompleta(connStr, pkMatriz) Then Return

        ' Hard delete pela ordem das chaves primarias e estrangeiras.
        SQL.X(connStr, "DELETE mlmm FROM M_LinhaMatriculaModulo mlmm INNER JOIN M_DistribuicaoModulo dm ON dm.PK_DistribuicaoModulo = mlmm.FK_DistribuicaoModulo INNER JOIN M_OfertaCurricular oc ON oc.PK_OfertaCurricular = dm.FK_OfertaCurricular INNER JOIN C_DistribuicaoCurricular dc ON dc.PK_DistribuicaoCurricular = oc.FK_DistribuicaoCurricular WHERE dc.FK_MatrizCurricular = @pkMatriz", SQL.Parameter("pkMatriz", pkMatriz))
        SQL.X(connStr, "DELETE dm FROM M_DistribuicaoModulo dm INNER JOIN M_OfertaCurricular oc ON oc.PK_OfertaCurricular = dm.FK_OfertaCurricular INNER JOIN C_DistribuicaoCurricular dc ON dc.PK_DistribuicaoCurricular = oc.FK_DistribuicaoCurricular WHERE dc.FK_MatrizCurricular = @pkMatriz", SQL.Parameter("pkMatriz", pkMatriz))
        SQL.X(connStr, "DELETE pt FROM M_ProfessorTurno pt INNER JOIN M_OfertaTurno ot ON ot.PK_OfertaTurno = pt.FK_OfertaTurno INNER JOIN M_OfertaCurricular oc ON oc.PK_OfertaCurricular = ot.FK_OfertaCurricular INNER JOIN C_DistribuicaoCurricular dc ON dc.PK_DistribuicaoCurricular = oc.FK_DistribuicaoCurricular WHERE dc.FK_MatrizCurricular = @pkMatriz", SQL.Parameter("pkMatriz", pkMatriz))
        SQL.X(connStr, "DELETE hd FROM H_HorarioDatas hd INNER JOIN M_OfertaCurricular oc ON oc.PK_OfertaCurricular = hd.FK_OfertaCurricular INNER JOIN C_DistribuicaoCurricular dc ON dc.PK_DistribuicaoCurricular = oc.FK_DistribuicaoCurricular WHERE dc.FK_MatrizCurricular = @pkMatriz", SQL.Parameter("pkMatriz", pkMatriz))
        SQL.X(connStr, "DELETE ot FROM M_OfertaTurno ot INNER JOIN M_OfertaCurricular oc ON oc.PK_OfertaCurricular = ot.FK_OfertaCurricular INNER JOIN C_DistribuicaoCurricular dc ON dc.PK_DistribuicaoCurricular = oc.FK_DistribuicaoCurricular WHERE dc.FK_MatrizCurricular = @pkMatriz", SQL.Parameter("pkMatriz", pkMatriz))
        SQL.X(connStr, "DELETE oc FROM M_OfertaCurricular oc INNER JOIN C_DistribuicaoCurricular dc ON dc.PK_DistribuicaoCurricular = oc.FK_DistribuicaoCurricular WHERE dc.FK_MatrizCurricular = @pkMatriz", SQL.Parameter("pkMatriz", pkMatriz))
        SQL.X(connStr, "DELETE FROM C_DistribuicaoCurricular WHERE FK_MatrizCurricular = @pkMatriz", SQL.Parameter("pkMatriz", pkMatriz))
        SQL.X(connStr, "DELETE FROM C_ModuloDisciplina WHERE FK_MatrizCurricular = @pkMatriz", SQL.Parameter("pkMatriz", pkMatriz))
        SQL.X(connStr, "DELETE FROM C_MatrizCurricular WHERE PK_MatrizCurricular = @pkMatriz", SQL.Parameter("pkMatriz", pkMatriz))
    End Sub

    ''' <summary>
    ''' The offer join is INNER, so a matrix row whose distributions have no offers is never
    ''' blocked. The LEFT JOINs let any single trace in the listed tables block the delete.
    ''' </summary>
    Private Function TemImpedimentoParaRemocaoCompleta(connStr As String, pkMatriz As Integer) As Boolean
        ' Qualquer vestigio de uso da disciplina (oferta com carga horaria, alocacao de professor/horario,
        ' modulos com notas, sumarios...) impede a remocao completa
        Dim sqlImpedimentos As String = "SELECT TOP 1 1 FROM C_DistribuicaoCurricular dc " & _
            "INNER JOIN M_OfertaCurricular oc ON oc.FK_DistribuicaoCurricular = dc.PK_DistribuicaoCurricular " & _
            "LEFT JOIN M_OfertaTurno ot ON ot.FK_OfertaCurricular = oc.PK_OfertaCurricular " & _
            "LEFT JOIN M_ProfessorTurno pt ON pt.FK_OfertaTurno = ot.PK_OfertaTurno " & _
            "LEFT JOIN H_HorarioDatas hd ON hd.FK_OfertaCurricular = oc.PK_OfertaCurricular " & _
            "LEFT JOIN M_DistribuicaoModulo dm ON dm.FK_OfertaCurricular = oc.PK_OfertaCurricular " & _
            "LEFT JOIN M_LinhaMatriculaModulo mlmm ON mlmm.FK_DistribuicaoModulo = dm.PK_DistribuicaoModulo AND mlmm.Nota <> 0 " & _
            "LEFT JOIN P_ProfessorSumario ps ON ps.FK_DistribuicaoModulo = dm.PK_DistribuicaoModulo " & _
            "LEFT JOIN M_LinhaMatricula ml ON ml.FK_OfertaTurno = ot.PK_OfertaTurno " & _
            "WHERE dc.FK_MatrizCurricular = @pkMatriz AND (oc.CargaHoraria > 0 OR pt.PK_ProfessorTurno IS NOT NULL OR hd.PK_HorarioDatas IS NOT NULL " & _
            "     OR mlmm.PK_LinhaMatriculaModulo IS NOT NULL OR ps.PK_ProfessorSumario IS NOT NULL OR ml.PK_LinhaMatricula IS NOT NULL)"

        Return Not SQL.Q(connStr, sqlImpedimentos, SQL.Parameter("pkMatriz", pkMatriz)).Rows.Count = 0
    End Function

    Private Function ObtemDuracaoCurso(connStr As String, pkCurso As Integer) As Integer
        ' Falls back to 3 years only when the course row is missing.
        Dim duracao As Integer = 3
        Dim dtCurso As DataTable = SQL.Q(connStr, "SELECT Duracao FROM C_Curso WHERE PK_Curso = @pkCurso", _
                                         SQL.Parameter("pkCurso", pkCurso))
        If dtCurso.Rows.Count > 0 Then duracao = CInt(dtCurso.Rows(0)("Duracao"))
        Return duracao
    End Function

    ''' <summary>
    ''' Adds one science subject to the course, with yearly distributions, module links, offers for
    ''' each class and empty grade lines for enrolled students. Every insert written here is guarded
    ''' by NOT EXISTS, so a rerun with the same arguments adds no duplicate rows through them.
    ''' </summary>
    Private Sub AdicionaDisciplinaCientificaNova(connStr As String, pkCurso As Integer, fkDisciplina As Integer, ordem As Integer, cargaHorariaTotal As Integer, duracao As Integer, codigosInternoModulos As List(Of Integer), logVersao As String)
        ' Cria a linha de matriz (Fk_ComponenteFormacao = 6 -> Científica)
        SQL.X(connStr, "INSERT INTO C_MatrizCurricular (FK_Curso, Ordem, CargaHorariaTotal, FK_Disciplina, " & "Fk_ComponenteFormacao, TemAvaliacaoExterna, Fk_TipoAvaliacao, " & "CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " & "SELECT @pkCurso, @ordem, @carga, @fkDisciplina, 6, 0, 2, GETDATE(), @logVersao, GETDATE(), @logVersao " & "WHERE NOT EXISTS (SELECT 1 FROM C_MatrizCurricular WHERE FK_Curso = @pkCurso AND Fk_ComponenteFormacao = 6 " & "AND FK_Disciplina = @fkDisciplina)", SQL.Parameter("pkCurso", pkCurso), SQL.Parameter("ordem", ordem), SQL.Parameter("carga", cargaHorariaTotal), SQL.Parameter("fkDisciplina", fkDisciplina), SQL.Parameter("logVersao", logVersao))

        ' Reads the key back whether the row was just inserted or already existed. An existing row
        ' keeps its own order and hours.
        Dim dtMc As DataTable = SQL.Q(connStr, "SELECT PK_MatrizCurricular FROM C_MatrizCurricular WHERE FK_Curso = @pkCurso AND Fk_ComponenteFormacao = 6 AND FK_Disciplina = @fkDisciplina", SQL.Parameter("pkCurso", pkCurso), SQL.Parameter("fkDisciplina", fkDisciplina))

        If dtMc.Rows.Count = 0 Then Return
        Dim pkMatriz As Integer = CInt(dtMc.Rows(0)("PK_MatrizCurricular"))

        ' Cria uma distribuicao curricular por cada ano do curso
        For ano As Integer = 1 To duracao
            ' One row per year, each carrying the full hours as CargaHorariaMaxima: with duration
            ' 3 and 200h, years 1, 2 and 3 each get 200. FK_Escola is fixed at 1.
            SQL.X(connStr, "INSERT INTO C_DistribuicaoCurricular (FK_MatrizCurricular, Ano, Ordem, CargaHorariaMaxima, " & "FK_Escola, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " & _
                  "SELECT @pkMatriz, @ano, @ordem, @carga, 1, GETDATE(), @logVersao, GETDATE(), @logVersao " & "WHERE NOT EXISTS (SELECT 1 FROM C_DistribuicaoCurricular WHERE FK_MatrizCurricular = @pkMatriz AND Ano = @ano)", SQL.Parameter("pkMatriz", pkMatriz), SQL.Parameter("ano", ano), SQL.Parameter("ordem", ordem), SQL.Parameter("carga", cargaHorariaTotal), SQL.Parameter("logVersao", logVersao))
        Next

        ' Adiciona os modulos da matriz (pelos codigos internos).
        ' Os codigos internos estao definidos no catalogo da escola, pelo que
        ' isso garante que reutilizamos os modulos <<ja existentes>>, o que evita risco
        ' de criacao de cadastros duplicados da mesma disciplina.
        Dim modulosIds As List(Of Integer) = InsereEResolveModulosDoCatalogo(connStr, pkMatriz, codigosInternoModulos, logVersao)

        ' Adiciona uma nova linha De Oferta Curricular para cada turma dos anos desejados deste curso
        Dim sqlTurmasAnos As String = "SELECT DISTINCT oc.FK_Turma, dcc.Ano " & "FROM M_OfertaCurricular oc " & "INNER JOIN C_DistribuicaoCurricular dcc ON oc.FK_DistribuicaoCurricular = dcc.PK_DistribuicaoCurricular " & "INNER JOIN C_MatrizCurricular mc ON dcc.FK_MatrizCurricular = mc.PK_MatrizCurricular " & "WHERE mc.FK_Curso = @pkCurso"

        ' Classes and years come from the offers of every subject in this course. Only classes
        ' that already have offers receive the new subject, and offers the new subject got in an
        ' earlier run show up here too.
        Dim dtTurmasAnos As DataTable = SQL.Q(connStr, sqlTurmasAnos, SQL.Parameter("pkCurso", pkCurso))
        For Each dr As DataRow In dtTurmasAnos.Rows
            Dim pkTurma As Integer = CInt(dr("FK_Turma"))
            Dim ano As Integer = CInt(dr("Ano"))

            Dim dtDc As DataTable = SQL.Q(connStr, "SELECT PK_DistribuicaoCurricular FROM C_DistribuicaoCurricular WHERE FK_MatrizCurricular = @pkMatriz AND Ano = @ano", SQL.Parameter("pkMatriz", pkMatriz), SQL.Parameter("ano", ano))
            ' A year beyond the course duration has no distribution for the new subject and is
            ' skipped.
            If dtDc.Rows.Count = 0 Then Continue For
            Dim pkDistCurr As Integer = CInt(dtDc.Rows(0)("PK_DistribuicaoCurricular"))

            Actualizacoes_Funcoes4.InsereOfertaCurricular_V2("SubSonicProvider", pkDistCurr, pkTurma, ordem, modulosIds, logVersao)
        Next

        ' Cria as linhas de modulo para cada aluno já inscrito no curso
        SQL.X(connStr, "INSERT INTO M_LinhaMatriculaModulo (Fk_LinhaMatricula, Fk_DistribuicaoModulo, Nota, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " & _
              "SELECT ml.PK_LinhaMatricula, dm.PK_DistribuicaoModulo, 0, GETDATE(), @logVersao, GETDATE(), @logVersao " & _
              "FROM M_DistribuicaoModulo dm " & _
              "INNER JOIN M_OfertaCurricular oc ON oc.PK_OfertaCurricular = dm.FK_OfertaCurricular " & _
              "INNER JOIN C_DistribuicaoCurricular dc ON dc.PK_DistribuicaoCurricular = oc.FK_DistribuicaoCurricular " & _
              "INNER JOIN M_OfertaTurno ot ON ot.FK_OfertaCurricular = oc.PK_OfertaCurricular " & _
              "INNER JOIN M_LinhaMatricula ml ON ml.FK_OfertaTurno = ot.PK_OfertaTurno " & _
              "WHERE dc.FK_MatrizCurricular = @pkMatriz " & _
              "AND NOT EXISTS (SELECT 1 FROM M_LinhaMatriculaModulo x " & _
              "WHERE x.Fk_LinhaMatricula = ml.PK_LinhaMatricula " & _
              "AND x.Fk_DistribuicaoModulo = dm.PK_DistribuicaoModulo)", SQL.Parameter("logVersao", logVersao), SQL.Parameter("pkMatriz", pkMatriz))
    End Sub

    Private Function InsereEResolveModulosDoCatalogo(connStr As String, pkMatriz As Integer, codigosInterno As List(Of Integer), logVersao As String) As List(Of Integer)
        ' Resolve, num mesmo processo, todos os codigos internos para ids e
        ' associa os modulos existentes a uma nova matriz.
        '   - C_ModuloDisciplina (liga modulos ao catalogo com a matriz associada. Nao cria modulos novos)
        '
        ' Trocando em miudos, assume que cada codigo interno ja corresponde a um modulo de
        ' disciplina cadastrado no catalogo da escola. Caso nao seja o caso para
        ' o codigo interno, apenas nao ficara referenciado nenhum modulo
        ' (sitaucao que pode apenas acontecer através de erro humano ao associar os codigos internos na lista).

        Dim resultados As New List(Of Integer)
        ' Returning early also avoids building an empty IN () list, which SQL Server rejects.
        If codigosInterno Is Nothing OrElse codigosInterno.Count = 0 Then Return resultados

        Dim placeholders As New List(Of String)
        Dim insertParams As New List(Of SqlParameter)
        ' One named parameter per code: ten codes give @cod0 to @cod9.
        For i As Integer = 0 To codigosInterno.Count - 1
            Dim paramName As String = "cod" & i
            placeholders.Add("@" & paramName)
            insertParams.Add(SQL.Parameter(paramName, codigosInterno(i)))
        Next

        ' ModuloDisciplina
        Dim inClause As String = String.Join(", ", placeholders)
        ' Built as a copy, so insertParams keeps only the code parameters for the id query below.
        Dim insertParamsMd As New List(Of SqlParameter)(insertParams)
        insertParamsMd.Add(SQL.Parameter("pkMatriz", pkMatriz))
        insertParamsMd.Add(SQL.Parameter("logVersao", logVersao))
        SQL.X(connStr, "INSERT INTO C_ModuloDisciplina (FK_ModuloCurricular, FK_MatrizCurricular, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " & _
              "SELECT cmc.PK_ModuloCurricular, @pkMatriz, GETDATE(), @logVersao, GETDATE(), @logVersao " & _
              "FROM C_ModuloCurricular cmc WHERE cmc.CodigoInterno IN (" & inClause & ") " & _
              "AND NOT EXISTS (SELECT 1 FROM C_ModuloDisciplina existente WHERE existente.FK_MatrizCurricular = @pkMatriz AND existente.FK_ModuloCurricular = cmc.PK_ModuloCurricular)", 60, insertParamsMd)

        ' Resolve os ids dos modulos (para poder adicionar-lhes matriculas)
        Dim sqlIds As String = "SELECT PK_ModuloCurricular FROM C_ModuloCurricular WHERE CodigoInterno IN (" & inClause & ")"
        For Each dr As DataRow In SQL.Q(connStr, sqlIds, insertParams(0), insertParams.Skip(1).ToArray).Rows
            resultados.Add(CInt(dr("PK_ModuloCurricular")))
        Next

        Return resultados
    End Function

End Class
