' Creates six semester modules, internal codes 6937 to 6942, and links all six to matrices of each
' course whose discipline has CodigoInternoDiscipExtra '3'. First one query finds those courses
' and the discipline key. Then the modules are created once. For each course, a check on module
' 6937 decides whether to skip it. Otherwise every matrix of that discipline holding module 6310
' receives the six links through InsereModuloComMatriz. If no course matches, nothing is created.
Imports System.ComponentModel
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]

Friend Class Prof_2012623
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Stamped by the creation and link helpers as the author of the records this update writes.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.623"

    Public Overrides Function Version() As String
        Return "2012.623"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2023, 6, 23, 12, 35, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)

        '1	6937	Português Língua Não Materna 1º Ano 1º Semestre
        '2	6938	Português Língua Não Materna 1º Ano 2º Semestre
        '3	6939	Português Língua Não Materna 2º Ano 1º Semestre
        '4	6940	Português Língua Não Materna 2º Ano 2º Semestre
        '5	6941	Português Língua Não Materna 3º Ano 1º Semestre
        '6	6942	Português Língua Não Materna 3º Ano 2º Semestre

        Dim colecaoCursos As New List(Of Integer)
        Dim sqlQuery As String
        ' DISTINCT is taken over course code and discipline key together. A course with two
        ' matching disciplines therefore yields two rows, and it appears twice in colecaoCursos.
        sqlQuery = "SELECT distinct C_Curso.CodigoInternoCurso, C_Disciplina.PK_Disciplina "
        sqlQuery &= "FROM  C_MatrizCurricular INNER JOIN C_Disciplina ON C_MatrizCurricular.FK_Disciplina = C_Disciplina.PK_Disciplina INNER JOIN C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
        sqlQuery &= "WHERE (C_Disciplina.CodigoInternoDiscipExtra = '3') "

        Dim dt As DataTable = SQL.Q(BdItem.Principal, sqlQuery, SQL.EmptyParam)
        ' Stops before any module is created, so an empty result leaves the database unchanged.
        If dt.Rows.Count = 0 Then Exit Sub
        colecaoCursos = GalmelioMais.Core.Extensions.Data.DataTables.ColumnAsList(dt, "CodigoInternoCurso")
        ' The discipline key comes from the first row only, and every course is then matched
        ' against that one key. The 0 passed is the default given to DataRows.Try.
        Dim pkdiscPortLNNM As Integer = GalmelioMais.Core.Extensions.Data.DataRows.Try(dt.Rows(0), "PK_Disciplina", 0)

        ' The first argument, 1 to 6, is the same number each module is later linked with. The
        ' internal codes 6937 to 6942 are what the skip test and later updates look for.
        Dim pkMod1Ano1Sem As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Português Língua Não Materna 1º Ano 1º Semestre", 0, 6937, 0, _LogVersao)
        Dim pkMod1Ano2Sem As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Português Língua Não Materna 1º Ano 2º Semestre", 0, 6938, 0, _LogVersao)
        Dim pkMod2Ano1Sem As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Português Língua Não Materna 2º Ano 1º Semestre", 0, 6939, 0, _LogVersao)
        Dim pkMod2Ano2Sem As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Português Língua Não Materna 2º Ano 2º Semestre", 0, 6940, 0, _LogVersao)
        Dim pkMod3Ano1Sem As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Português Língua Não Materna 3º Ano 1º Semestre", 0, 6941, 0, _LogVersao)
        Dim pkMod3Ano2Sem As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Português Língua Não Materna 3º Ano 2º Semestre", 0, 6942, 0, _LogVersao)

        For Each codCurso As Integer In colecaoCursos

            sqlQuery = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            sqlQuery &= "FROM C_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            sqlQuery &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            ' Only module 6937 is tested. Take a course listed twice: on its first pass it
            ' receives the six links, and on its second pass this query finds 6937, so the course
            ' is skipped rather than linked again.
            sqlQuery &= "WHERE (C_Curso.CodigoInternoCurso = " & codCurso & ") AND (C_ModuloCurricular.codigoInterno = 6937) AND (C_MatrizCurricular.FK_Disciplina = " & pkdiscPortLNNM & ")"
            dt = SQL.Q(BdItem.Principal, sqlQuery, SQL.EmptyParam)

            If dt.Rows.Count > 0 Then
                Continue For
            End If

            sqlQuery = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            sqlQuery &= "FROM C_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            sqlQuery &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            ' Targets are this course's matrices for the discipline that already hold module 6310.
            ' A course without such a matrix gets no links.
            sqlQuery &= "WHERE (C_Curso.CodigoInternoCurso = " & codCurso & ") AND (C_ModuloCurricular.CodigoInterno = 6310) AND (C_MatrizCurricular.FK_Disciplina = " & pkdiscPortLNNM & ")"
            Dim dtModLinguaPort As DataTable = SQL.Q(BdItem.Principal, sqlQuery, SQL.EmptyParam)

            Dim colMatrizAlvo As List(Of Integer) = GalmelioMais.Core.Extensions.Data.DataTables.ColumnAsList(dtModLinguaPort, "PK_MatrizCurricular")

            ' Each target matrix receives the six modules in order 1 to 6. A module whose creation
            ' returned 0 is left out while the others are still linked.
            For Each pkMatAlvo As Integer In colMatrizAlvo
                If pkMod1Ano1Sem <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 1, "", "", 0, 1, pkMod1Ano1Sem, _LogVersao)
                If pkMod1Ano2Sem <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 2, "", "", 0, 1, pkMod1Ano2Sem, _LogVersao)
                If pkMod2Ano1Sem <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 3, "", "", 0, 1, pkMod2Ano1Sem, _LogVersao)
                If pkMod2Ano2Sem <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 4, "", "", 0, 1, pkMod2Ano2Sem, _LogVersao)
                If pkMod3Ano1Sem <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 5, "", "", 0, 1, pkMod3Ano1Sem, _LogVersao)
                If pkMod3Ano2Sem <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 6, "", "", 0, 1, pkMod3Ano2Sem, _LogVersao)
            Next

        Next

    End Sub


End Class
