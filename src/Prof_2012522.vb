' Adds a PortariaDoCurso text column to M_Turma and fills it from the Portaria of each class's
' course. ChildRun first creates the column through CriaCampo and then runs one UPDATE that
' reaches C_Curso from M_Turma through the curriculum tables, so the column must exist before that
' statement runs.
Imports GalmelioMais.Core
Friend Class Prof_2012522
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.522"

    Public Overrides Function Version() As String
        Return "2012.522"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2019, 8, 2, 17, 1, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        'Criar um campo na M_Turma para guardar a portaria do curso, que é necessário preencher na ME
        CriaCampo("SubSonicProvider", "PortariaDoCurso", "M_Turma", "VARCHAR(250) NULL", "''")

        'Preencher esse campo com a informação do curso
        Dim strSql As String = "UPDATE M_Turma SET PortariaDoCurso = C_Curso.Portaria "
        strSql += "FROM C_Curso INNER JOIN "
        strSql += "C_MatrizCurricular ON C_Curso.PK_Curso = C_MatrizCurricular.FK_Curso INNER JOIN "
        strSql += "C_DistribuicaoCurricular ON C_MatrizCurricular.PK_MatrizCurricular = C_DistribuicaoCurricular.FK_MatrizCurricular INNER JOIN "
        strSql += "M_OfertaCurricular ON C_DistribuicaoCurricular.PK_DistribuicaoCurricular = M_OfertaCurricular.FK_DistribuicaoCurricular INNER JOIN "
        strSql += "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        ' Null and empty Portaria values are excluded, so those classes keep whatever the column
        ' held before.
        strSql += "WHERE (ISNULL(C_Curso.Portaria, '') <> '') "
        ' Runs against [Shared].BdItem.Principal rather than the SubSonicProvider name that
        ' CriaCampo received.
        SQL.Q([Shared].BdItem.Principal, strSql, SQL.EmptyParam)

    End Sub

End Class
