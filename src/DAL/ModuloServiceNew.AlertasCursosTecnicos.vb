Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DAL
Imports BriteRix.DALDTOs
Imports SisoDb.Linq
Imports SubSonic

Namespace DAL
Partial Public Class ModuloServiceNew

#Region "Métodos"
    Public Function GetAlertasSumariosTerminadosAlunosSemNotas_Mensal_Quinzenal(IdEscola As Integer, AnoLetivo As Integer, FKProfessorParaFiltro As Integer, FKProfessorDTParaFiltro As Integer, cnnStrUtilizadores As String) As List(Of DTOComunicaoAlertaParaInovarAlunos)
        Dim service As New TurmaService

        Dim Results As New List(Of DTOComunicaoAlertaParaInovarAlunos)

        Try
            Dim mostrarNoPortal As Boolean = False
            Dim config As New Configuracao(1)
            ' Alerts are only built when configuration 1 has AutorizacaoNotasPeloDT set and true;
            ' otherwise the result is an empty list.
            If config.AutorizacaoNotasPeloDTHasValue AndAlso config.AutorizacaoNotasPeloDT Then mostrarNoPortal = True

            If mostrarNoPortal = False Then
                Return Results
            End If


            ' With neither filter set, the method returns nothing rather than running a
            ' school-wide query.
            If FKProfessorParaFiltro = 0 AndAlso FKProfessorDTParaFiltro = 0 Then
                Return Results
            End If

            Dim consulta As String

            consulta = "SELECT " & Turma.DesignacaoColumn.QualifiedName & ", " & Turma.Fk_AnoColumn.QualifiedName & ", MAX(" & ProfessorSumario.Fk_ProfessorColumn.QualifiedName & ") AS FKProfessor, " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", "
            consulta += DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName & " AS TemposConfig, COUNT(" & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & ") AS TemposSumario, "
            consulta += ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & " AS NomeModulo "
            consulta += "FROM " & Tables.DistribuicaoModulo & " INNER JOIN "
            consulta += Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            consulta += Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
            consulta += Tables.ProfessorSumario & " ON " & Turma.Pk_TurmaColumn.QualifiedName & " = " & ProfessorSumario.Fk_TurmaColumn.QualifiedName & " AND  "
            consulta += DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " = " & ProfessorSumario.Fk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "
            consulta += Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
            consulta += Tables.Disciplina & " ON " & ProfessorSumario.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " "
            ' Distributions with zero CargaHoraria are excluded from alerts.
            consulta += "WHERE (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0) AND (" & Turma.AnoLectivoColumn.QualifiedName & " = @AnoLetivo) AND (" & OfertaCurricular.Fk_EscolaColumn.QualifiedName & " = @IdEscola) "

            ' The director filter takes precedence. When both ids are nonzero, the professor
            ' filter is ignored and all summarised modules of the director's classes are returned.
            If FKProfessorDTParaFiltro <> 0 Then
                consulta += "AND (" & Turma.Fk_ProfessorDirectorTurmaColumn.QualifiedName & " = " & FKProfessorDTParaFiltro & ") "
            Else
                consulta += "AND (" & ProfessorSumario.Fk_ProfessorColumn.QualifiedName & " = " & FKProfessorParaFiltro & ") "
            End If

            consulta += "GROUP BY " & Turma.DesignacaoColumn.QualifiedName & ", " & Turma.Fk_AnoColumn.QualifiedName & ", " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", " & DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName & ", "
            consulta += ProfessorSumario.Fk_OfertaTurnoColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & " "

            Dim dt As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, consulta, SQL.Parameter("AnoLetivo", AnoLetivo), SQL.Parameter("IdEscola", IdEscola))

            If dt.Rows.Count = 0 Then
                Return Results
            End If

            Dim lDistribuicoes As List(Of Integer) = dt.Distinct("Pk_DistribuicaoModulo").ToList()

            Dim lDistribuicoesComTempos As New List(Of Integer)

            'VAMOS ESCOLHER AS DISTRIBUICOES PARA AS QUAIS TODOS OS TEMPOS JA FORAM LANCADOS!
            For Each IDDist As Integer In lDistribuicoes
                Dim tmp_TemposConfig As Integer = 0
                Dim tmp_TemposSumario As Integer = 0

                Dim linhasDT As DataRow() = dt.Select("Pk_DistribuicaoModulo = " & IDDist & "")
                For Each linhaDT As DataRow In linhasDT
                    ' CargaHorariaTempos is a grouping column, so every row of one distribution
                    ' has the same value. Keeping the value from the last row is therefore enough.
                    tmp_TemposConfig = linhaDT.Try("TemposConfig", 0)
                    tmp_TemposSumario += linhaDT.Try("TemposSumario", 0)
                Next

                ' A distribution qualifies once the summed summary count reaches the configured
                ' periods. For example, with 30 configured, a count of 30 or 32 qualifies and 29
                ' does not. The count is summed because the GROUP BY can split one distribution
                ' into several rows, by turno or discipline.
                If tmp_TemposSumario >= tmp_TemposConfig Then
                    lDistribuicoesComTempos.Add(IDDist)
                End If

            Next

            If lDistribuicoesComTempos.Count = 0 Then
                Return Results
            End If

            consulta = "SELECT " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & ", "
            ' ISNULL turns a missing provisional grade into 0, so MIN is 0 when any enrolment line
            ' is ungraded or graded 0. For example, grades 12, NULL and 14 give 0 and raise an
            ' alert.
            consulta += "MIN(ISNULL(" & LinhaMatriculaModulo.NotaProvisoriaColumn.QualifiedName & ", 0)) AS NotaP "
            consulta += "FROM " & Tables.LinhaMatriculaModulo & " "
            consulta += "GROUP BY " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " "
            ' The IN filter sits on the grouping column. A distribution with no enrolment lines
            ' produces no row here, so it never raises an alert.
            consulta += "HAVING (" & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " IN " & UtilService.BuildIN(lDistribuicoesComTempos, "") & ") "

            Dim dtModulosSemNotas As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, consulta, SQL.EmptyParam)

            If dtModulosSemNotas.Rows.Count = 0 Then
                Return Results
            End If

            ' E-mails are fetched for every professor in the first result, including those who end
            ' up with no alert.
            Dim lProfessores As List(Of Integer) = dt.Distinct("FkProfessor").ToList()

            Dim svcUtilizador As New UtilizadoresService
            Dim dicProfDocenteIdsEmail As Dictionary(Of Integer, String) = svcUtilizador.GetListaEmailsUtilizadorDocente(lProfessores, cnnStrUtilizadores)

            ' FK_Ano values not listed here get an empty year label in the text.
            Dim dicAnos As New Dictionary(Of Integer, String)
            dicAnos.Add(0, "")
            dicAnos.Add(Ano._10ºAno, "1(10)")
            dicAnos.Add(Ano._11ºAno, "2(11)")
            dicAnos.Add(Ano._12ºAno, "3(12)")

            Dim dicNewEmails As New Dictionary(Of String, List(Of String))

            For Each linha As DataRow In dtModulosSemNotas.Rows
                Dim distrib As Integer = linha.Try("FK_DistribuicaoModulo", 0)
                Dim notaP As Double = linha.Try(Of Double)("NotaP", 0)

                ' A positive minimum means every enrolment line of the distribution already has a
                ' grade.
                If notaP > 0 Then
                    Continue For
                End If

                Dim linhasDistrib As DataRow() = dt.Select("Pk_DistribuicaoModulo = " & distrib & "")
                If linhasDistrib Is Nothing OrElse linhasDistrib.Count = 0 Then
                    Continue For
                End If

                ' FKProfessor is the MAX over each group, so the first row's professor receives
                ' every module line of this distribution.
                Dim idProfessor As Integer = linhasDistrib(0).Try("FKProfessor", 0)

                Dim emailProfessor As String = ""
                If dicProfDocenteIdsEmail.ContainsKey(idProfessor) Then
                    emailProfessor = dicProfDocenteIdsEmail(idProfessor)
                End If

                ' Professors without a known e-mail are skipped without notice.
                If emailProfessor = "" Then
                    Continue For
                End If

                ' The id and e-mail are packed into one key and split apart again on "##" further
                ' down. Only the second piece is read back, so an e-mail containing "##" would
                ' come back cut short.
                Dim key As String = idProfessor & "##" & emailProfessor
                Dim listaModulos As New List(Of String)

                For Each lin As DataRow In linhasDistrib
                    Dim fkAno As Integer = lin.Try("FK_Ano", 0)
                    Dim designacao As String = lin.Try("Designacao", "")
                    Dim designacaoExt As String = lin.Try("NomeExtenso", "")
                    Dim codigoMod As String = lin.Try("Codigo", "")
                    Dim designacaoMod As String = lin.Try("NomeModulo", "")

                    Dim designacaoAno As String = ""
                    If dicAnos.ContainsKey(fkAno) Then
                        designacaoAno = dicAnos(fkAno)
                    End If

                    Dim designacaoModuloCompleta As String = " » " & designacaoAno & " " & designacao & " - " & designacaoExt & " - (" & codigoMod & ") " & designacaoMod

                    ' Rows that differ only by turno produce the same text, so duplicates are
                    ' dropped within one distribution.
                    If Not listaModulos.Contains(designacaoModuloCompleta) Then
                        listaModulos.Add(designacaoModuloCompleta)
                    End If
                Next

                If listaModulos.Count = 0 Then
                    Continue For
                End If

                If Not dicNewEmails.ContainsKey(key) Then
                    dicNewEmails.Add(key, New List(Of String))
                End If

                dicNewEmails(key).AddRange(listaModulos)
            Next

            For Each key As String In dicNewEmails.Keys
                Dim partes As String() = Split(key, "##")
                Dim idProf As Integer = partes(0)
                Dim emailProfessor As String = partes(1)

                Dim texto As String = "Existe(m) módulos por avaliar: " & vbCrLf & String.Join(vbCrLf, dicNewEmails(key))

                Results.Add(New DTOComunicaoAlertaParaInovarAlunos(idProf, emailProfessor, "Módulos por Avaliar", texto))
            Next

        Catch ex As Exception
            ' Any exception is logged and swallowed. Whatever was already added to Results is
            ' still returned, so the list may be partial.
            Dim svcLog As New LogService
            svcLog.SaveLog("GET ALERTAS SUMARIOS TERMINADOS SEM NOTAS MENSAL QUINZENAL", "", ex.ToString, "", Nothing, "Inovar", 0)
        End Try

        Return Results
    End Function
#End Region
#Region "Métodos - 2018.10.04 - Alterações Técnico Desporto"

    ''' <summary>
    ''' Remover das ofertas do Técnico Desporto os módulos que não devem ser verificados.
    ''' </summary>
    ''' <param name="Lista">Lista de Modulos a Verificar</param>
    ''' <param name="FKMatriz">Matriz a verificar</param>
    Public Sub CheckModulosSociologia_TecnicoDesporto(ByVal Lista As List(Of DTOModulosDisciplina), ByVal FKMatriz As Integer)

        Dim listaCodigosRemover As List(Of Integer) = {1950, 1951, 1952, 1953}.ToList()

        ' Continues only when the matrix belongs to a course with CodigoInternoCurso 90049 or
        ' -90049. For any other matrix, the list is left unchanged.
        Dim ds As DataSet = DB.Select(MatrizCurricular.Columns.Pk_MatrizCurricular).From(MatrizCurricular.Schema).InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn).Where(Curso.Columns.CodigoInternoCurso).In({90049, -90049}.ToList()).And(MatrizCurricular.Columns.Pk_MatrizCurricular).IsEqualTo(FKMatriz).ExecuteDataSet()

        If ds.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        ds = DB.Select(ModuloCurricular.Columns.Pk_ModuloCurricular).From(ModuloCurricular.Schema).Where(ModuloCurricular.Columns.CodigoInterno).In(listaCodigosRemover).ExecuteDataSet()

        Dim lModulosRemover As List(Of Integer) = ds.Tables(0).Distinct("Pk_ModuloCurricular").ToList()

        If lModulosRemover.Count = 0 Then
            Exit Sub
        End If

        ' Removes entries from the caller's list in place, matching on module primary keys
        ' resolved from CodigoInterno.
        Lista.RemoveAll(Function(ByVal mot As DTOModulosDisciplina) lModulosRemover.Contains(mot.FK_ModuloCurricular))

    End Sub

    ''' <summary>
    ''' Marcar os módulos antigos como terminados no ano letivo 2019.
    ''' </summary>
    ''' <param name="Lista">Lista de Modulos a Verificar</param>
    Public Sub CheckModulosPsicologia_Antigos(ByVal Lista As List(Of DTOModulosDisciplina))

        Dim listaCodigosRemover As List(Of Integer) = {1946, 1947, 1948, 1949, 6319, 6320, 6321}.ToList()

        Dim dsMods As DataSet = DB.Select(ModuloCurricular.Columns.Pk_ModuloCurricular).From(ModuloCurricular.Schema).Where(ModuloCurricular.Columns.CodigoInterno).In(listaCodigosRemover).ExecuteDataSet()

        Dim lModulosRemover As List(Of Integer) = dsMods.Tables(0).Distinct("Pk_ModuloCurricular").ToList()

        If lModulosRemover.Count = 0 Then
            Exit Sub
        End If

        For Each IDModuloRemover As Integer In lModulosRemover
            For Each linha As DTOModulosDisciplina In Lista.Where(Function(ByVal dtoR As DTOModulosDisciplina) dtoR.FK_ModuloCurricular = IDModuloRemover)
                ' Entries are changed in place rather than removed. Setting a property does not
                ' alter the list, so enumerating it while doing so is allowed.
                linha._AnoLetivoFimModulo = 2019
            Next
        Next

    End Sub

    Public Function GetCargaHorariaModuloTotal_Portaria235(NumeroOfertaCurso As Integer, LFKMatriz As List(Of Integer), FKTurma As Integer) As Dictionary(Of Integer, List(Of Double))
        Dim dic As New Dictionary(Of Integer, List(Of Double))

        ' Only distributions with CargaHoraria > 0 are read, so modules that only have zero-hour
        ' distributions are absent from the result.
        Dim dsDistribuicoes As DataSet = DB.Select(DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName, DistribuicaoModulo.CargaHorariaColumn.QualifiedName, DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName, OfertaCurricular.Fk_TurmaColumn.QualifiedName).From(DistribuicaoModulo.Schema).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(NumeroOfertaCurso).And(DistribuicaoCurricular.Columns.Fk_MatrizCurricular).In(LFKMatriz).And(DistribuicaoModulo.Columns.CargaHoraria).IsGreaterThan(0).ExecuteDataSet()

        Dim lFKModulos As List(Of Integer) = dsDistribuicoes.Tables(0).Distinct("FK_ModuloCurricular").ToList()
        ' Modules in this list get no dictionary entry at all, rather than an entry with zero
        ' values.
        Dim lIDsSkip As List(Of Integer) = {Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871),
                                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872),
                                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)}.ToList()

        For e As Integer = 0 To lFKModulos.Count - 1
            If lIDsSkip.Contains(lFKModulos(e)) Then
                Continue For
            End If

            Dim valCHMod As Double = 0
            Dim valCHModTempos As Double = 0
            ' Index 0 holds summed CargaHoraria and index 1 holds summed CargaHorariaTempos, each
            ' rounded to 2 decimals. For example, two classes with 12.5 hours each give 25.
            Dim lValores As List(Of Double) = {0.0, 0.0}.ToList()
            Dim Filtro As String = "FK_ModuloCurricular = " & lFKModulos(e) & ""

            For Each Linha As DataRow In dsDistribuicoes.Tables(0).Select(Filtro)
                Dim FKT As Integer = Linha.Try("FK_Turma", 0)
                ' FKTurma = 0 sums across all classes of the offer. Otherwise only rows for that
                ' class count, and a module with no rows for that class still gets an entry of {0,
                ' 0}.
                If FKTurma <> 0 AndAlso FKT <> FKTurma Then
                    Continue For
                End If
                valCHMod += Linha.Try(Of Double)("CargaHoraria", 0)
                valCHModTempos += Linha.Try(Of Double)("CargaHorariaTempos", 0)
            Next


            lValores(0) = Math.Round(valCHMod, 2)
            lValores(1) = Math.Round(valCHModTempos, 2)

            If Not dic.ContainsKey(lFKModulos(e)) Then
                dic.Add(lFKModulos(e), lValores)
            End If
        Next

        Return dic
    End Function

#End Region

#Region "Métodos - 2019.08.01 - Alterações Cursos Técnicos"
#Region "Métodos - AVALIAÇÃO MODULOS"
    Public Function GetListaModulosParaPlanificacaoCurso(IDTurma1 As Integer, IDTurma2 As Integer, IDTurma3 As Integer, IDDisciplina As Integer, IDMatrizCurricular As Integer, OrdemNaturalNosModulos As Boolean) As List(Of DTOModuloDisciplinaConfigAnoPeriodo)
        Dim result As New List(Of DTOModuloDisciplinaConfigAnoPeriodo)
        Dim svcModulo As New ModuloService

        Dim dados As List(Of DTOModulosDisciplina) = svcModulo.DaListaModulosDisciplinaDisponivel(IDTurma1, IDTurma2, IDTurma3, IDDisciplina, IDMatrizCurricular, OrdemNaturalNosModulos)

        ' The total periods passed to the constructor are the sum of the three per-class period
        ' values. The zeros fill the remaining per-class slots.
        For Each m As DTOModulosDisciplina In dados
            'NOTA: OS VALORES COM REFERENCIA AO ANO SAO PARA REPRESENTAR AS TURMAS
            result.Add(New DTOModuloDisciplinaConfigAnoPeriodo(0, m.FK_ModuloCurricular, m.Numero, m.Codigo, m.Designacao, m.CargaHoraria, m.Ordem1Ano, m.Horas1Ano, 0, 0, m._Tempos1Ano, 0, 0, m.Ordem2Ano, m.Horas2Ano, 0, 0, m._Tempos2Ano, 0, 0, m.Ordem3Ano, m.Horas3Ano, 0, 0, m._Tempos3Ano, 0, 0, m.HorasTotal, m._Tempos1Ano + m._Tempos2Ano + m._Tempos3Ano, m.PK_DistribuicaoModulo1, m.PK_DistribuicaoModulo2, m.PK_DistribuicaoModulo3))
        Next

        Return result
    End Function
#End Region

    ''' <summary>
    ''' METODOS QUE PERMITE 1 VERIFICAR SE UMA LINHA DE MATRICULA POSSUI UMA UFCD 
    ''' </summary>
    ''' <param name="LpksLinhaMatriculaModulo">Lista de Pks de Linhas de Matricula de Modulo</param>
    ''' <returns>DICTIONARY tendo por Key LPK com UFCD e Value Codigo modulo UFCD</returns>
    ''' <remarks></remarks>
    Public Function CheckModuloUFCD_PelaLinhaMatricModulo(LpksLinhaMatriculaModulo As List(Of Integer)) As Dictionary(Of Integer, String)
        Dim LPKs As New Dictionary(Of Integer, String)
        ' An empty input returns an empty dictionary without running the query.
        If LpksLinhaMatriculaModulo.Count = 0 Then
            Return LPKs
        End If

        ' A module counts as a UFCD when its CodigoInterno is negative. Input keys whose module is
        ' not a UFCD are absent from the result.
        Dim dsModulosUFCD As DataSet = DB.Select("DISTINCT " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName, ModuloCurricular.CodigoColumn.QualifiedName).From(DistribuicaoModulo.Schema).InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).InnerJoin(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn).Where(LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo).In(LpksLinhaMatriculaModulo).And(ModuloCurricular.Columns.CodigoInterno).IsLessThan(0).ExecuteDataSet()

        LPKs = dsModulosUFCD.Tables(0).ToDictionary(Of Integer, String)("Pk_LinhaMatriculaModulo", "Codigo")

        Return LPKs
    End Function
    ''' <summary>
    ''' METODOS QUE PERMITE 1 VERIFICAR SE UMA LISTA DE DISTRIBUICOES POSSUI UMA UFCD 
    ''' </summary>
    ''' <param name="LpksDistribuicaoModulo">Lista de Pks de Distribuicao de Modulos</param>
    ''' <returns>LIstaIDs com UFCD</returns>
    ''' <remarks></remarks>
    Public Function CheckModuloUFCD_PelaDistribuicao(LpksDistribuicaoModulo As List(Of Integer)) As List(Of Integer)
        Dim listaResults As New List(Of Integer)
        ' An empty input returns an empty list without running the query.
        If LpksDistribuicaoModulo.Count = 0 Then
            Return listaResults
        End If

        ' Uses the same negative-CodigoInterno rule, so only distribution keys of UFCD modules
        ' come back.
        Dim dsModulosUFCD As DataSet = DB.Select("DISTINCT " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName).From(DistribuicaoModulo.Schema).InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).Where(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo).In(LpksDistribuicaoModulo).And(ModuloCurricular.Columns.CodigoInterno).IsLessThan(0).ExecuteDataSet()

        listaResults = dsModulosUFCD.Tables(0).Distinct("Pk_DistribuicaoModulo")

        Return listaResults
    End Function
#End Region

#Region "Subs & Functions"

#End Region

End Class
End Namespace
