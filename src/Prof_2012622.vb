' Creates one curricular module, internal code 6936, and links it to the curricular matrices of
' courses 90112 and -90112 for discipline 316. The module is created once. Then, for each course,
' an existence check decides whether to skip it, and a second query picks the matrices that
' already hold module 2904 as link targets. Links go through
' Actualizacoes_Funcoes2.InsereModuloComMatriz, reusing 29 and 50, the values given at creation.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]

Friend Class Prof_2012622
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.622"

    Public Overrides Function Version() As String
        Return "2012.622"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2023, 6, 9, 11, 55, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' Both the positive and the negative course code are processed, each matched on its own
        ' against CodigoInternoCurso.
        Dim colecaoCursos As List(Of Integer) = {90112, -90112}.ToList
        ' Created before the loop so that every course links the same module. A returned 0 stops
        ' every link call below.
        Dim pkModuloMatCalc As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(29, "10480", "Matemática e Física - complementos", 50, 6936, 0, _LogVersao)
        For Each codCurso As Integer In colecaoCursos
            Dim sqlQuery As String

            sqlQuery = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            sqlQuery &= "FROM C_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            sqlQuery &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            sqlQuery &= "WHERE (C_Curso.CodigoInternoCurso = " & codCurso & ") AND (C_ModuloCurricular.codigoInterno = 6936) AND (C_MatrizCurricular.FK_Disciplina = 316)"
            Dim dtVerifica6936 As DataTable = SQL.Q(BdItem.Principal, sqlQuery, SQL.EmptyParam)


            ' If this course already has a discipline 316 matrix joined to module 6936, the links
            ' were made by an earlier run. Skipping the course keeps a rerun from adding them
            ' again.
            If dtVerifica6936.Rows.Count > 0 Then
                Continue For
            End If


            sqlQuery = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            sqlQuery &= "FROM C_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_ModuloDisciplina ON C_MatrizCurricular.PK_MatrizCurricular = C_ModuloDisciplina.FK_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
            sqlQuery &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            ' Targets are the discipline 316 matrices of this course that already hold module
            ' 2904. A course with none gets no link, and is found again by a later run.
            sqlQuery &= "WHERE (C_Curso.CodigoInternoCurso = " & codCurso & ") AND (C_ModuloCurricular.CodigoInterno = 2904) AND (C_MatrizCurricular.FK_Disciplina = 316)"
            Dim dt As DataTable = SQL.Q(BdItem.Principal, sqlQuery, SQL.EmptyParam)

            Dim colMatrizAlvo As List(Of Integer) = GalmelioMais.Core.Extensions.Data.DataTables.ColumnAsList(dt, "PK_MatrizCurricular")

            For Each pkMatAlvo As Integer In colMatrizAlvo
                ' Each target matrix gets one link to the new module.
                If pkModuloMatCalc <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 29, "", "", 50, 1, pkModuloMatCalc, _LogVersao)
            Next


        Next

    End Sub
End Class
