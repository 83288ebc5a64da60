Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

''' <summary>
''' Update step 2012.552: adds eight modules to subject 810 in the curricula of courses 90124 to
''' 90126, including their negative codes.
''' </summary>
Class Prof_2012552
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Tag passed as the last argument of every InsereModuloComMatriz call below, so each insert
    ''' from this step carries "Atualizacao 2012.552".
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.552"

    ''' <summary>
    ''' Returns the same number that appears in _LogVersao.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.552"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' A fixed constant, not the current time, so every read returns the same value.
            Return New Date(2020, 9, 11, 10, 16, 0)
        End Get
    End Property

    ''' <summary>
    ''' Entry point for IUpdateBD; it only hands pkEscola to the inherited MotherRun and does no
    ''' work of its own here.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' pkEscola is not read in this method; every query goes to BdItem.Principal and filters only
    ''' by course code and subject.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' 90124 - 90125 - 90126
        Dim ArrayCodigoInternoCurso As List(Of Integer) = New Integer() {90124, 90125, 90126, -90124, -90125, -90126}.ToList

        ' Resolved from internal codes 6437 to 6444. A 0 result skips only that module's insert.
        Dim pkMod4871 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6437)
        Dim pkMod4872 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6438)
        Dim pkMod4873 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6439)
        Dim pkMod6395 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6440)
        Dim pkMod6396 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6441)
        Dim pkMod6397 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6442)
        Dim pkMod6398 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6443)
        Dim pkMod6399 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6444)

        ' Six passes, one per code and its negative. Each course is checked and filled on its own,
        ' so one course already done does not stop the others.
        For Each CodigoInternoCurso As Integer In ArrayCodigoInternoCurso

            ' CodigoInternoCurso is an Integer, so it is concatenated directly; for -90125 the
            ' filter reads CodigoInternoCurso = -90125.
            Dim strSql As String = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            strSql += "FROM C_MatrizCurricular INNER JOIN "
            strSql += "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            strSql += "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            strSql += "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            strSql += "WHERE (C_Curso.CodigoInternoCurso = " & CodigoInternoCurso & ") AND (C_ModuloCurricular.AnoLetivoDeInicio = 2020) AND (C_MatrizCurricular.FK_Disciplina = 810)"
            Dim dt As DataTable = SQL.Q([Shared].BdItem.Principal, strSql, SQL.EmptyParam)
            ' A subject 810 module with AnoLetivoDeInicio 2020 means this course was already done.
            ' Skipping it keeps reruns from inserting twice.
            If dt.Rows.Count > 0 Then
                Continue For
            End If

            ' This query has the same joins as the check above, but it filters on the module with
            ' internal code 2929 instead of the start year.
            strSql = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            strSql += "FROM C_MatrizCurricular INNER JOIN "
            strSql += "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            strSql += "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            strSql += "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            ' Only matrices of subject 810 that hold the module with internal code 2929 receive
            ' the new modules.
            strSql += "WHERE (C_Curso.CodigoInternoCurso = " & CodigoInternoCurso & ") AND (C_ModuloCurricular.CodigoInterno = 2929) AND (C_MatrizCurricular.FK_Disciplina = 810)"
            Dim dt1 As DataTable = SQL.Q([Shared].BdItem.Principal, strSql, SQL.EmptyParam)
            ' No DISTINCT is used, so the list has one entry per joined ModuloDisciplina row
            ' matching code 2929.
            Dim pkMatrizCurricular As List(Of Integer) = dt1.ColumnAsList("PK_MatrizCurricular")

            ' If no matrix matches, nothing is inserted and no 2020 module exists afterwards, so a
            ' later run checks this course again. With eight resolved modules, each matrix
            ' receives eight inserts.
            For Each MC As Integer In pkMatrizCurricular

                ' Positions 1 to 8 are fixed per module, so a skipped module leaves a gap rather
                ' than shifting the rest.
                If pkMod4871 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(MC, 1, "", "", 25, 1, pkMod4871, _LogVersao)
                ' Only the position and the module id change between calls; the two empty strings,
                ' 25 and 1 are the same for all eight.
                If pkMod4872 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(MC, 2, "", "", 25, 1, pkMod4872, _LogVersao)
                If pkMod4873 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(MC, 3, "", "", 25, 1, pkMod4873, _LogVersao)
                If pkMod6395 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(MC, 4, "", "", 25, 1, pkMod6395, _LogVersao)
                If pkMod6396 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(MC, 5, "", "", 25, 1, pkMod6396, _LogVersao)
                If pkMod6397 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(MC, 6, "", "", 25, 1, pkMod6397, _LogVersao)
                If pkMod6398 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(MC, 7, "", "", 25, 1, pkMod6398, _LogVersao)
                If pkMod6399 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(MC, 8, "", "", 25, 1, pkMod6399, _LogVersao)

            Next

        Next

    End Sub


End Class
