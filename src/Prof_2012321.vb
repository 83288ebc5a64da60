Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' A database update step with version 2012.321 and a fixed creation date; its own work, in
''' ChildRun, is a single SQL delete of the area 725 rows, and Run passes the school key to the base
''' MotherRun.
''' </summary>
Friend Class Prof_2012321
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2016, 6, 7, 12, 0, 0)
        End Get
    End Property

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Deletes every area 725 row of C_Cursos_UFCD_Profissional. Unlike step 2012.320 for area
        ' 813, no course is created first.
        Dim comando As String = "DELETE FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '725') "

        ' pkEscola is not used in the statement, so rows with CodigoArea 725 are deleted whatever
        ' school they belong to.
        SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, comando, SQL.EmptyParam)

    End Sub

    Public Overrides Function Version() As String
        Return "2012.321"
    End Function

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

End Class
