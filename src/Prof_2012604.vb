' Rewrites classification codes for two courses, then moves UFCD rows from reference 581001 to
' 850357 with area 850. Every statement is a plain UPDATE with fixed values, so a rerun leaves the
' data as it was.
Imports GalmelioMais.Core

Friend Class Prof_2012604

    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.604"

    Public Overrides Function Version() As String
        Version = "2012.604"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            CreatedOn = New Date(2022, 7, 12, 17, 15, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        ' Two statements are joined with a semicolon and sent in one SQL.X call, and each matches
        ' a course by its internal code or the negative of that code.
        Dim str As String = "UPDATE C_Curso SET Cod_ME = 850357, AreaFormacaoUFCD = 850, CodigoReferenciaUFCD = 850357 WHERE (CodigoInternoCurso IN (90130, -90130)); "
        str &= "UPDATE C_Curso SET AreaFormacaoUFCD = 581, CodigoReferenciaUFCD = 581202 WHERE (CodigoInternoCurso IN (5267, -5267)) "

        SQL.X([Shared].BdItem.SubSonicProvider, str, SQL.EmptyParam)


        ' The new reference and area are the same values just given to course 90130, which keeps
        ' the UFCD rows consistent with that course.
        str = "UPDATE C_Cursos_UFCD_Profissional SET codigoReferencia = 850357, CodigoArea = 850 WHERE (codigoreferencia = 581001)"

        SQL.X([Shared].BdItem.SubSonicProvider, str, SQL.EmptyParam)

    End Sub

End Class
