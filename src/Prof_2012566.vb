' Creates two new curricular modules and links each one to every curricular matrix of discipline
' 164. It also sets AnoLetivoDeTermo to 2019 on two existing modules found by internal code. A
' module key of 0 is treated as not available and skips its linking or update, so nothing is
' written with a zero key. Run hands the school key to the inherited MotherRun, while ChildRun
' holds the work.
Imports GalmelioMais.Core.Extensions.Data

Class Prof_2012566
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.566"

    Public Overrides Function Version() As String
        Return "2012.566"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 11, 11, 15, 0, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' The returned keys are checked in the loop below, where 0 means there is no module to
        ' link.
        Dim fkModuloArtesPlasticas2 = CriaNovoModuloCurricular(2, "2", "Elementos de composição formal e cromática", 20, 6447, 2020, _LogVersao)
        Dim fkModuloArtesPlasticas3 = CriaNovoModuloCurricular(3, "3", "Desenho analítico", 26, 6448, 2020, _LogVersao)

        ' DISTINCT keeps one row per matrix even when that matrix reaches discipline 164 through
        ' several modules, so each matrix is linked at most once per module.
        Dim sql As String = "SELECT DISTINCT C_MatrizCurricular.PK_MatrizCurricular "
        sql += "FROM C_ModuloCurricular INNER JOIN "
        sql += "C_ModuloDisciplina ON C_ModuloCurricular.PK_ModuloCurricular = C_ModuloDisciplina.FK_ModuloCurricular INNER JOIN "
        sql += "C_MatrizCurricular ON C_ModuloDisciplina.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular "
        sql += "WHERE (C_MatrizCurricular.FK_Disciplina = 164) "
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(GalmelioMais.Core.[Shared].BdItem.Principal, sql, GalmelioMais.Core.SQL.EmptyParam)

        Dim matrizes As List(Of Integer) = dt.ColumnAsList("PK_MatrizCurricular")

        ' Both new modules are linked to the same matrix inside one pass, and each is skipped on
        ' its own when its key is 0.
        For Each fkMatriz As Integer In matrizes
            If fkModuloArtesPlasticas2 <> 0 Then
                InsereModuloComMatriz(fkMatriz, 2, "", "", 0, 1, fkModuloArtesPlasticas2, _LogVersao)
            End If
            If fkModuloArtesPlasticas3 <> 0 Then
                InsereModuloComMatriz(fkMatriz, 3, "", "", 0, 1, fkModuloArtesPlasticas3, _LogVersao)
            End If
        Next

        'acerta os módulos de serviço social para pré-universitário 
        Dim fkModuloCustomParaAtualizar = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4176) '2º Ano - Abordagem Estética i
        ' A key of 0 from the lookup means no module has that internal code, so the UPDATE is
        ' skipped. ModifiedBy records _LogVersao.
        If fkModuloCustomParaAtualizar <> 0 Then
            sql = "UPDATE C_ModuloCurricular SET AnoLetivoDeTermo = 2019, ModifiedON = GETDATE(), ModifiedBy = '" & _LogVersao & "' WHERE (PK_ModuloCurricular = " & fkModuloCustomParaAtualizar & ")"
            GalmelioMais.Core.SQL.X(GalmelioMais.Core.[Shared].BdItem.Principal, sql, GalmelioMais.Core.SQL.EmptyParam)
        End If

        fkModuloCustomParaAtualizar = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4177) '3º Ano - Abordagem Estética i
        If fkModuloCustomParaAtualizar <> 0 Then
            sql = "UPDATE C_ModuloCurricular SET AnoLetivoDeTermo = 2019, ModifiedON = GETDATE(), ModifiedBy = '" & _LogVersao & "' WHERE (PK_ModuloCurricular = " & fkModuloCustomParaAtualizar & ")"
            GalmelioMais.Core.SQL.X(GalmelioMais.Core.[Shared].BdItem.Principal, sql, GalmelioMais.Core.SQL.EmptyParam)
        End If
    End Sub
End Class
