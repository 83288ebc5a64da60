' Adds two modules, each found by its internal code, to every curriculum matrix that already links
' module code 3966 with discipline 631 in a course whose internal course code is 90139 or -90139.
' Run only passes the school key to the inherited MotherRun, and the ChildRun override holds the
' update itself. The matrix query runs first, and the module lookups happen only when at least one
' matrix matched.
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

Friend Class Prof_2012679
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Tag passed to every insert so that the rows this update writes can be traced back to it.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.679"

    Public Overrides Function Version() As String
        Return "2012.679"
    End Function


    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2025, 12, 12, 18, 45, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run


        MotherRun(pkEscola)


    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' GROUP BY returns each matrix key once, even when the matrix has several module rows, so
        ' no matrix gets the new modules twice.
        Dim Query = "SELECT C_ModuloDisciplina.FK_MatrizCurricular " &
                               "FROM  C_ModuloDisciplina INNER JOIN " &
                               "C_ModuloCurricular ON C_ModuloDisciplina.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN " &
                               "C_MatrizCurricular ON C_ModuloDisciplina.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN " &
                               "C_Curso ON C_Curso.PK_Curso = C_MatrizCurricular.FK_Curso " &
                               "WHERE (C_ModuloCurricular.CodigoInterno = 3966) AND (C_MatrizCurricular.FK_Disciplina = 631) AND (C_Curso.CodigoInternoCurso IN (-90139, 90139))" &
                               "GROUP BY C_ModuloDisciplina.FK_MatrizCurricular "

        Dim DtMatrizes = SQL.Q(BdItem.CydaNiaBd, Query, SQL.EmptyParam)
        Dim Lmatrizes = DtMatrizes.ColumnAsList("FK_MatrizCurricular")
        ' With no matching matrix there is nothing to insert, and the two module lookups are
        ' skipped.
        If Lmatrizes.Count = 0 Then Exit Sub

        ' A key of 0 is treated below as "not found". Each module is checked separately, so a
        ' missing module does not stop the other one from being inserted.
        Dim PKModulo1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6891)
        Dim PKModulo2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6892)

        For Each matriz In Lmatrizes
            ' The numbers 4/33 and 5/30 go in the positions that Prof_2012681 fills with the
            ' module number and the workload.
            If PKModulo1 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(matriz, 4, "", "", 33, 1, PKModulo1, _LogVersao)
            If PKModulo2 <> 0 Then Actualizacoes_Funcoes2.InsereModuloComMatriz(matriz, 5, "", "", 30, 1, PKModulo2, _LogVersao)
        Next

    End Sub

End Class
