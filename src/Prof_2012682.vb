' Acts only on a database whose D_Escola contains NIF 600074978. It adds modules 2468 and 2469,
' found by internal code, to each matrix of discipline 186 in course 5249 that does not already
' hold them. The matrix query also returns the module key, so each presence check runs in memory
' through DataTable.Select instead of as a new query per matrix.
Imports System.Linq
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Strings
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Modelo.Ficheiros

Imports InovarMais.ENTITIES
Imports System.Data.SqlClient
Imports UpdatesProfissional
Imports GalmelioMais.Core.Modelo.TipoDadosEnum

Friend Class Prof_2012682
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.682"

    Public Overrides Function Version() As String
        Return "2012.682"
    End Function


    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 1, 9, 14, 50, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run


        MotherRun(pkEscola)


    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Dim Query As String

        Query = "SELECT NIF FROM D_Escola WHERE NIF = 600074978 GROUP BY NIF"
        Dim DtResult = SQL.Q(BdItem.CydaNiaBd, Query, SQL.EmptyParam)
        ' Without that school row, nothing is changed.
        If DtResult.Rows.Count = 0 Then Exit Sub

        Dim PKModulo1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2468)
        Dim PKModulo2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2469)
        ' Both modules must exist. If either lookup returns 0, neither module is inserted.
        If PKModulo1 = 0 OrElse PKModulo2 = 0 Then Exit Sub

        ' Grouping by both columns gives one row per matrix/module pair, which is what the Select
        ' checks below rely on.
        Query = "SELECT C_ModuloDisciplina.FK_MatrizCurricular, C_ModuloDisciplina.FK_ModuloCurricular "
        Query &= "From C_ModuloDisciplina INNER JOIN "
        Query &= "C_MatrizCurricular ON C_ModuloDisciplina.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "
        Query &= "C_Curso ON C_MatrizCurricular.FK_Curso = C_Curso.PK_Curso "
        Query &= "WHERE (C_MatrizCurricular.FK_Disciplina = 186) AND (C_Curso.CodigoInternoCurso = 5249) "
        Query &= "GROUP BY C_ModuloDisciplina.FK_MatrizCurricular, C_ModuloDisciplina.FK_ModuloCurricular "

        DtResult = SQL.Q(BdItem.CydaNiaBd, Query, SQL.EmptyParam)
        Dim LMatrizes = DtResult.ColumnAsList("FK_MatrizCurricular")
        For Each fkMatriz In LMatrizes

            ' An empty result means this matrix lacks the first module, so the module is inserted
            ' with number 8 and 20.
            Dim DrResults = DtResult.Select("FK_MatrizCurricular = " & fkMatriz & " AND FK_ModuloCurricular = " & PKModulo1 & "")
            If DrResults Is Nothing OrElse DrResults.Count = 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(fkMatriz, 8, "", "", 20, 1, PKModulo1, _LogVersao)
            End If

            ' The same check for the second module, which is inserted with number 8 and 30 when
            ' absent.
            DrResults = DtResult.Select("FK_MatrizCurricular = " & fkMatriz & " AND FK_ModuloCurricular = " & PKModulo2 & "")
            If DrResults Is Nothing OrElse DrResults.Count = 0 Then
                Actualizacoes_Funcoes2.InsereModuloComMatriz(fkMatriz, 8, "", "", 30, 1, PKModulo2, _LogVersao)
            End If

        Next


    End Sub

End Class
