' Links three new Geografia modules, internal codes 6952 to 6954 and short codes A1 to A3, to the
' Geografia matrices of courses 90079 and -90079. The discipline key is read first, matched by
' name and Cod_MISI 44303. The modules are then created once. For each course, every matrix row of
' that discipline becomes a target and receives all three links through InsereModuloComMatriz.
Imports System.ComponentModel
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]

Friend Class Prof_2012626
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Stamped by the creation and link helpers as the author of the records this update writes.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.626"

    Public Overrides Function Version() As String
        Return "2012.626"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2023, 7, 12, 9, 0, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)

        Dim sqlQuery As String
        ' GROUP BY returns each matching key once, and only the first row's key is used below.
        sqlQuery = "SELECT PK_Disciplina FROM C_Disciplina WHERE (NomeExtenso = 'Geografia') AND (Cod_MISI = 44303) GROUP BY PK_Disciplina"


        Dim dt As DataTable = SQL.Q(BdItem.Principal, sqlQuery, SQL.EmptyParam)
        ' If no such discipline exists, the sub ends before any module is created.
        If dt.Rows.Count = 0 Then Exit Sub
        Dim pkdiscGeo As Integer = GalmelioMais.Core.Extensions.Data.DataRows.Try(dt.Rows(0), "PK_Disciplina", 0)

        Dim colecaoCursos As List(Of Integer) = {90079, -90079}.ToList

        ' The first arguments here, 1, 4 and 12, are passed again as the second argument of the
        ' matching link calls below. The 33 is likewise repeated in those calls.
        Dim pkModuloProg1Balc As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "A1", "Portugal - Espaços Internos e Externos", 33, 6952, _LogVersao)
        Dim pkModuloProg2Balc As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "A2", "O Quadro Natural de Portugal - A Cobertura Vegetal", 33, 6953, _LogVersao)
        Dim pkModuloProg3Balc As Integer = Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "A3", "A Geografia e a Geoinformação", 33, 6954, _LogVersao)

        For Each codCurso As Integer In colecaoCursos

            sqlQuery = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
            sqlQuery &= "FROM C_MatrizCurricular INNER JOIN "
            sqlQuery &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
            ' There is no module join or existence test here, so every matrix of the discipline in
            ' this course becomes a target.
            sqlQuery &= "WHERE (C_Curso.CodigoInternoCurso = " & codCurso & ") AND (C_MatrizCurricular.FK_Disciplina = " & pkdiscGeo & ")"
            dt = SQL.Q(BdItem.Principal, sqlQuery, SQL.EmptyParam)


            Dim colMatrizAlvo As List(Of Integer) = GalmelioMais.Core.Extensions.Data.DataTables.ColumnAsList(dt, "PK_MatrizCurricular")

            ' Each target matrix gets all three modules. A module whose creation returned 0 is
            ' left out.
            For Each pkMatAlvo As Integer In colMatrizAlvo
                If pkModuloProg1Balc <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 1, "", "", 33, 1, pkModuloProg1Balc, _LogVersao)
                If pkModuloProg2Balc <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 4, "", "", 33, 1, pkModuloProg2Balc, _LogVersao)
                If pkModuloProg3Balc <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(pkMatAlvo, 12, "", "", 33, 1, pkModuloProg3Balc, _LogVersao)
            Next

        Next

    End Sub
End Class
