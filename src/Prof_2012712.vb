' Adds a new technical course with three scientific subjects, then, for a single school matched by
' its NIF, attaches one existing catalogue module to every subject-241 matrix that is used by
' classes from school year 2026 onwards. MotherRun drives ChildRun, which creates the course first
' and then adds the module, and the actual inserts are left to shared helpers.
Imports InovarDAL
Imports InovarDAL.Actualizacao
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]

Friend Class Prof_2012712
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.712"

    Public Overrides Function Version() As String
        Return "2012.712"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 9, 11, 16, 10, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Cria novo curso, dada novidade do plano de estudos

        Dim vigenciaCurricular = " (A Partir De 2025/2026)"
        Dim portaria = "Portaria nº 235-A/2018 de 23 de Agosto"
        ' The course name stored is the name followed by the validity suffix, since both are
        ' joined into one string before being passed to CriaNewCursoBase.
        CriaNovoCursoTecnicoCenografiaFigurinosAdereco("Técnico/a de Cenografia, Figurinos e Adereços", vigenciaCurricular, 90219, 212, "212RA179", 212179, True, portaria)

        ' Adiciona o modulo 6446 as matrizes da disciplina 241 (apenas para uma escola)
        AdicionaModuloEspecifico()
    End Sub

    Private Sub CriaNovoCursoTecnicoCenografiaFigurinosAdereco(nomeCurso As String, vigenciaCurricular As String, codigoInternoNovoCurso As Integer, areaFormacaoUFCD As Integer, codigoReferenciaUFCD As String, codigoReferenciaUFCDInt As Integer, cursoDoTipoUC As Boolean, portaria As String)
        ' Each entry pairs a scientific subject with its total hours (200, 200 and 100), and
        ' CriaNewCursoBase builds the course's scientific component from this list.
        Dim codigosInternosModulos As New List(Of DiscCientifica) From {New DiscCientifica(Disciplina.HistoriaCulturaArtes, 200), New DiscCientifica(Disciplina.GeometriaDescritiva, 200), New DiscCientifica(Disciplina.Matematica, 100)}

        Utils.CriaNewCursoBase("SubSonicProvider", $"{nomeCurso} {vigenciaCurricular}", codigoInternoNovoCurso, areaFormacaoUFCD, codigoReferenciaUFCD, codigoReferenciaUFCDInt, cursoDoTipoUC, codigosInternosModulos, portaria, _LogVersao)
    End Sub

    Private Sub AdicionaModuloEspecifico()
        ' Grouping returns one row per distinct NIF, but only the first row is read, so only that
        ' NIF decides whether the rest runs.
        Dim dtNIF = SQL.Q(BdItem.Inovar, "SELECT NIF FROM D_Escola GROUP BY NIF", SQL.EmptyParam)
        If dtNIF.Rows.Count = 0 Then Return
        Dim nifEscola As String = dtNIF.Rows(0).Try(Of String)("NIF", "")

        If nifEscola <> "503017728" Then Return

        Dim codigoInternoModulo = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6446)
        ' A zero id means internal code 6446 did not resolve to a module, so nothing is inserted.
        If codigoInternoModulo = 0 Then Return

        Dim sqlMatrizes As String = "SELECT  C_MatrizCurricular.PK_MatrizCurricular "
        sqlMatrizes += "FROM M_Turma INNER JOIN "
        sqlMatrizes += "M_OfertaCurricular ON M_Turma.PK_Turma = M_OfertaCurricular.FK_Turma INNER JOIN "
        sqlMatrizes += "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
        sqlMatrizes += "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular "
        sqlMatrizes += "WHERE (M_Turma.AnoLectivo >= 2026) AND (C_MatrizCurricular.FK_Disciplina = 241) "
        ' Grouping lists each matrix once, even when many classes or offers use it, so the module
        ' is inserted once per matrix.
        sqlMatrizes += "GROUP BY C_MatrizCurricular.PK_MatrizCurricular"
        Dim dtMatrizes = SQL.Q(BdItem.Inovar, sqlMatrizes, SQL.EmptyParam)

        Dim matrizesIDs = dtMatrizes.ColumnAsList("PK_MatrizCurricular")

        For Each matrizID In matrizesIDs
            Actualizacoes_Funcoes2.InsereModuloComMatriz(matrizID, 17, "", "", 0, 1, codigoInternoModulo, _LogVersao)
        Next
    End Sub

End Class
