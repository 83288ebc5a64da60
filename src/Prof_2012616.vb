' Marks one discipline row, the one whose coddisc is 99913, by setting its Sec_Profissional column
' to 'x'. Run hands the work to the base MotherRun, and ChildRun holds the single UPDATE, sent
' through SQL.X to the Principal database.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]

Friend Class Prof_2012616
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.616"

    Public Overrides Function Version() As String
        Return "2012.616"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2023, 3, 9, 16, 10, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' The UPDATE only overwrites the column, so running it again leaves the same value.
        Dim sqlUPDT As String = "UPDATE D_Disciplinasmisi set Sec_Profissional = 'x' where coddisc = 99913"
        SQL.X(BdItem.Principal, sqlUPDT, SQL.EmptyParam)


    End Sub
End Class
