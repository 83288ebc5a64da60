''' <summary>
''' Adds three nullable columns to M_ProfessorTurno through the inherited CriaCampo, passing each
''' call the provider name, column, table and SQL type. Run hands the school key to MotherRun, and
''' ChildRun never uses it.
''' </summary>
Friend Class Prof_2012709
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    Public Overrides Function Version() As String
        Return "2012.709"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2026, 8, 27, 17, 52, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' The columns are created nullable, so existing M_ProfessorTurno rows need no value when
        ' each column is added.
        CriaCampo("SubSonicProvider", "Fk_OfertaProfessorSubstituido", "M_ProfessorTurno", "INT NULL", Nothing)
        CriaCampo("SubSonicProvider", "DataAtribuicao", "M_ProfessorTurno", "DATETIME NULL", Nothing)
        ' The three calls are independent of each other, so adding or reordering columns here
        ' changes no other step.
        CriaCampo("SubSonicProvider", "Fk_MotivoSubstituicao", "M_ProfessorTurno", "INT NULL", Nothing)
    End Sub
End Class
