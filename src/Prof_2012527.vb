''' <summary>
''' Adds a column named SubDT, declared INT NULL with "0" as the last argument, to table M_Turma
''' through the inherited CriaCampo. Run forwards to the inherited MotherRun, and ChildRun holds
''' this single step.
''' </summary>
Class Prof_2012527
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Dim _LogVersao As String = "Atualizacao 2012.527"

    Public Overrides Function Version() As String
        Return "2012.527"
    End Function


    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2019, 9, 26, 14, 45, 0) '26 de Setembro de 2019 14:45
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub


    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        CriaCampo("SubSonicProvider", "SubDT", "M_Turma", "INT NULL", "0")

    End Sub


End Class
