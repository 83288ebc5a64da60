' Adds a module to the curriculum matrices of one school, identified by its NIF, that match a
' fixed module code, subject and course offering number. Run passes control to the inherited
' MotherRun, and the school-specific work is in the ChildRun override. The step ends without error
' when no school row, no matching NIF, no module or no matrix is found.
Imports GalmelioMais.Core

Class Prof_2012592
    Inherits AtualizacaoHelper
    Implements IUpdateBD

#Region "Configuração da Actualizacao"
    ''' <summary>
    ''' Passed as the log label to each module insertion.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.592"

    Overrides Function Version() As String
        Return "2012.592"
    End Function

    ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2021, 10, 21, 8, 30, 00)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
#End Region

    Overrides Sub ChildRun(pkEscola As Integer)
        Dim query As String = "select nif from d_escola"
        Dim dtEscola = SQL.Q([Shared].BdItem.Clone, query, SQL.EmptyParam)
        If dtEscola.Rows.Count = 0 Then Return
        ' Reads the NIF from the first school row, with "0" as the default, so a missing value
        ' fails the comparison below.
        Dim NIF As String = GalmelioMais.Core.Extensions.Data.DataRows.Try(Of String)(dtEscola.Rows(0), "NIF", "0")
        If NIF <> "503017728" Then Return

        'Verifica se existe o módulo professional
        Dim idModulo = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6446)
        ' An ID of 0 means the module was not found, so nothing is inserted.
        If idModulo = 0 Then Return

        ' The GROUP BY keeps one row per matrix even when several classes join to it, so no matrix
        ' gets the module twice.
        query = "SELECT C_ModuloDisciplina.FK_MatrizCurricular "
        query &= "FROM  C_ModuloDisciplina INNER JOIN "
        query &= "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
        query &= "C_MatrizCurricular ON C_ModuloDisciplina.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "
        query &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso inner join C_DistribuicaoCurricular on c_distribuicaocurricular.fk_matrizcurricular = pk_matrizcurricular "
        query &= "inner join m_ofertacurricular on PK_DistribuicaoCurricular=FK_DistribuicaoCurricular inner join M_Turma on PK_Turma=FK_Turma "
        query &= "WHERE (C_ModuloCurricular.CodigoInterno = 113) AND (C_MatrizCurricular.FK_Disciplina = 241) AND (M_Turma.numeroofertacurso IN (130)) "
        query &= "GROUP BY C_ModuloDisciplina.FK_MatrizCurricular "
        Dim dt = SQL.Q([Shared].BdItem.Clone, query, SQL.EmptyParam)
        Dim matrizes = GalmelioMais.Core.Extensions.Data.DataTables.ColumnAsList(dt, "FK_MatrizCurricular")

        ' An empty result leaves nothing to insert.
        For Each matriz In matrizes
            If idModulo Then Actualizacoes_Funcoes2.InsereModuloComMatriz(matriz, 17, "", "", Nothing, 1, idModulo, _LogVersao)
        Next
    End Sub

End Class
