' Adds the UsarParaEfeitoDeMedia column to C_ModuloCurricular and creates nine period modules,
' internal codes 6943 to 6951. The nine modules are linked to the matrices holding module 6310 for
' each course whose discipline has CodigoInternoDiscipExtra '3'. After that, three UPDATEs adjust
' existing modules: they shorten the semester module names, set UsarParaEfeitoDeMedia on a fixed
' list and set AnoLetivoDeTermo on codes 6310 to 6318. Each course is skipped when it already
' holds module 6943, which lets the link step be run again.
Imports System.ComponentModel
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]

Friend Class Prof_2012625
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Stamped by the creation and link helpers as the author of the records this update writes.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.625"

    Public Overrides Function Version() As String
        Return "2012.625"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2023, 7, 5, 12, 25, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Must come before the UPDATE near the end that writes UsarParaEfeitoDeMedia, because that
        ' statement names this column.
        MyBase.CriaCampo("SubSonicProvider", "UsarParaEfeitoDeMedia", "C_ModuloCurricular", "BIT NULL", "0")

        ' 1 	6937 	Português Língua Não Materna 1º Ano 1º Semestre 
        ' 2 	6938 	Português Língua Não Materna 1º Ano 2º Semestre 
        ' 3 	6939 	Português Língua Não Materna 2º Ano 1º Semestre 
        ' 4 	6940 	Português Língua Não Materna 2º Ano 2º Semestre 
        ' 5 	6941 	Português Língua Não Materna 3º Ano 1º Semestre 
        ' 6 	6942 	Português Língua Não Materna 3º Ano 2º Semestre  

        ' 1 - 	6943 	PLNM (1º Ano 1º Período)
        ' 2 - 	6944 	PLNM (1º Ano 2º Período)
        ' 3 - 	6945 	PLNM (1º Ano 3º Período)
        ' 4 - 	6946 	PLNM (2º Ano 1º Período)
        ' 5 - 	6947 	PLNM (2º Ano 2º Período)
        ' 6 - 	6948 	PLNM (2º Ano 3º Período)
        ' 7 - 	6949 	PLNM (3º Ano 1º Período)
        ' 8 - 	6950 	PLNM (3º Ano 2º Período)
        ' 9 - 	6951 	PLNM (3º Ano 3º Período)

        Dim colecaoCursos As New List(Of Integer)
        Dim sqlQuery As String
        ' The same course selection as the semester update. A course with several matching
        ' disciplines appears once per discipline, and the 6943 check stops its second pass from
        ' linking again.
        sqlQuery = "SELECT distinct C_Curso.CodigoInternoCurso, C_Disciplina.PK_Disciplina "
        sqlQuery &= "FROM  C_MatrizCurricular INNER JOIN C_Disciplina ON C_MatrizCurricular.FK_Disciplina = C_Disciplina.PK_Disciplina INNER JOIN C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
        sqlQuery &= "WHERE (C_Disciplina.CodigoInternoDiscipExtra = '3') "

        Dim dt As DataTable = SQL.Q(BdItem.Principal, sqlQuery, SQL.EmptyParam)
        ' If no course matches, the sub ends here. The module creation and all three closing
        ' UPDATEs are skipped, and only the column added above remains.
        If dt.Rows.Count = 0 Then Exit Sub
        colecaoCursos = GalmelioMais.Core.Extensions.Data.DataTables.ColumnAsList(dt, "CodigoInternoCurso")
        ' Only the first row's discipline key is used, and every course is matched against it.
        Dim pkdiscPortLNNM As Integer = GalmelioMais.Core.Extensions.Data.DataRows.Try(dt.Rows(0), "PK_Disciplina", 0)

        ' These calls pass 2023 in the sixth position, where the semester modules received 0. The
        ' first argument, 1 to 9, matches the number each module is linked with below.
        Dim pkMod1Ano1Per As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "PLNM (1º Ano 1º Período)", 0, 6943, 2023, _LogVersao)
        Dim pkMod1Ano2Per As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "PLNM (1º Ano 2º Período)", 0, 6944, 2023, _LogVersao)
        Dim pkMod1Ano3Per As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "PLNM (1º Ano 3º Período)", 0, 6945, 2023, _LogVersao)
        Dim pkMod2Ano1Per As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "PLNM (2º Ano 1º Período)", 0, 6946, 2023, _LogVersao)
        Dim pkMod2Ano2Per As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "PLNM (2º Ano 2º Período)", 0, 6947, 2023, _LogVersao)
        Dim pkMod2Ano3Per As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "PLNM (2º Ano 3º Período)", 0, 6948, 2023, _LogVersao)
        Dim pkMod3Ano1Per As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "PLNM (3º Ano 1º Período)", 0, 6949, 2023, _LogVersao)
        Dim pkMod3Ano2Per As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "PLNM (3º Ano 2º Período)", 0, 6950, 2023, _LogVersao)
        Dim pkMod3Ano3Per As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "PLNM (3º Ano 3º Período)", 0, 6951, 2023, _LogVersao)

        For Each codCurso As Integer In colecaoCursos

            sqlQuery = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            sqlQuery &= "FROM C_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            sqlQuery &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            ' The skip test looks for period module 6943. A course that already got the period
            ' modules therefore gets no more period modules from
            ' this loop.
            sqlQuery &= "WHERE (C_Curso.CodigoInternoCurso = " & codCurso & ") AND (C_ModuloCurricular.codigoInterno = 6943) AND (C_MatrizCurricular.FK_Disciplina = " & pkdiscPortLNNM & ")"
            dt = SQL.Q(BdItem.Principal, sqlQuery, SQL.EmptyParam)

            If dt.Rows.Count > 0 Then
                'já tem, está ok.
                Continue For
            End If

            sqlQuery = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            sqlQuery &= "FROM C_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            sqlQuery &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            ' Targets are this course's matrices for the discipline that hold module 6310, the
            ' same anchor the semester modules used.
            sqlQuery &= "WHERE (C_Curso.CodigoInternoCurso = " & codCurso & ") AND (C_ModuloCurricular.CodigoInterno = 6310) AND (C_MatrizCurricular.FK_Disciplina = " & pkdiscPortLNNM & ")"
            Dim dtModLinguaPort As DataTable = SQL.Q(BdItem.Principal, sqlQuery, SQL.EmptyParam)

            Dim colMatrizAlvo As List(Of Integer) = GalmelioMais.Core.Extensions.Data.DataTables.ColumnAsList(dtModLinguaPort, "PK_MatrizCurricular")

            ' Each target matrix receives the nine period modules in order 1 to 9. Any module
            ' whose creation returned 0 is left out, and the rest are still linked.
            For Each pkMatAlvo As Integer In colMatrizAlvo
                If pkMod1Ano1Per <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 1, "", "", 0, 1, pkMod1Ano1Per, _LogVersao)
                If pkMod1Ano2Per <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 2, "", "", 0, 1, pkMod1Ano2Per, _LogVersao)
                If pkMod1Ano3Per <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 3, "", "", 0, 1, pkMod1Ano3Per, _LogVersao)
                If pkMod2Ano1Per <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 4, "", "", 0, 1, pkMod2Ano1Per, _LogVersao)
                If pkMod2Ano2Per <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 5, "", "", 0, 1, pkMod2Ano2Per, _LogVersao)
                If pkMod2Ano3Per <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 6, "", "", 0, 1, pkMod2Ano3Per, _LogVersao)
                If pkMod3Ano1Per <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 7, "", "", 0, 1, pkMod3Ano1Per, _LogVersao)
                If pkMod3Ano2Per <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 8, "", "", 0, 1, pkMod3Ano2Per, _LogVersao)
                If pkMod3Ano3Per <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 9, "", "", 0, 1, pkMod3Ano3Per, _LogVersao)
            Next

        Next


        ' For example, 'Português Língua Não Materna 1º Ano 1º Semestre' becomes 'PLNM 1º Ano 1º
        ' Semestre'. A second run finds no phrase to replace, so the names stay as they are.
        sqlQuery = "update c_modulocurricular set designacao = REPLACE(Designacao, 'Português Língua Não Materna', 'PLNM') where codigointerno in (6937, 6938, 6939, 6940, 6941, 6942)"
        SQL.X(BdItem.Principal, sqlQuery, SQL.EmptyParam)
        ' From the two lists above, the codes include each school year's second-semester module
        ' (6938, 6940, 6942) and its third-period module (6945, 6948, 6951). The list also
        ' includes 6312, 6315 and 6318.
        sqlQuery = "update c_modulocurricular set UsarParaEfeitoDeMedia = 1 WHERE CodigoInterno IN (6312, 6315, 6318, 6938, 6940, 6942, 6945, 6948, 6951) "
        SQL.X(BdItem.Principal, sqlQuery, SQL.EmptyParam)
        ' Runs after the link loop, so the 6310 lookup used to find targets in this run is not
        ' affected by this change.
        sqlQuery = "update c_modulocurricular set AnoLetivoDeTermo = 2022 WHERE CodigoInterno IN (6310, 6311, 6312, 6313, 6314, 6315, 6316, 6317, 6318) "
        SQL.X(BdItem.Principal, sqlQuery, SQL.EmptyParam)

    End Sub
End Class
