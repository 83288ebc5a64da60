' Sets the ME code and UFCD fields on existing courses with internal codes 5249 to 5252 whose name
' contains 'manutenção'. Run forwards the school key to the inherited MotherRun, and ChildRun
' issues one UPDATE against BdItem.MainDB.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared

Class Prof_2012587
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.587"

    Public Overrides Function Version() As String
        Return "2012.587"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2021, 08, 31, 08, 30, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Retirado do Script da DGE

        Dim sql = "UPDATE C_Curso SET Cod_ME = 521324, AreaFormacaoUFCD = '521', CodigoReferenciaUFCD = '521324' " &
                  "WHERE (CodigoInternoCurso IN (5249, 5250, 5251, 5252)) " &
                  "AND (Nome LIKE '%manutenção%') "
        ' All values are constants, so a repeat run leaves the rows the same. Courses with these
        ' codes but a different name are not touched.
        GalmelioMais.Core.SQL.X(BdItem.MainDB, sql, GalmelioMais.Core.SQL.EmptyParam)

    End Sub

End Class
