' Database update step 2012.548. Its only work is to execute, in one call against the local
' database, the command text returned by UpdatesProfissional.Upd_Prof_2012548.GetQuerys.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared

Class Prof_2012548
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 8, 28, 13, 30, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' pkEscola is not used here.
        SQL.X(BdItem.Local, UpdatesProfissional.Upd_Prof_2012548.GetQuerys)
    End Sub

    Public Overrides Function Version() As String
        Return "2012.548"
    End Function

End Class
