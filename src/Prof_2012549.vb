' Database update step 2012.549. ChildRun hands all of its work, along with the author text
' "Atualizacao 2012.549", to UpdatesProfissional.Upd_Prof_2012549.Run.
Imports GalmelioMais.Core

Class Prof_2012549
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Dim _LogVersao As String = "Atualizacao 2012.549"

    Public Overrides Function Version() As String
        Return "2012.549"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 8, 31, 16, 30, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Only _LogVersao is passed on; pkEscola is not.
        UpdatesProfissional.Upd_Prof_2012549.Run(_LogVersao)
    End Sub
End Class
