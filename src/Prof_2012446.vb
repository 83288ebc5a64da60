''' <summary>
''' Adds four audit columns to both M_LinhaMatriculaFalta and M_TempoTipoFalta: creation and
''' modification time as nullable DATETIME, and the matching user as nullable VARCHAR(100). Version
''' and CreatedOn identify the update, and Run hands the school key to the inherited MotherRun.
''' ChildRun makes eight CriaCampo calls on the "SubSonicProvider" database, each passing Nothing as
''' the last argument, and leaves pkEscola unused.
''' </summary>
Class Prof_2012446
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Function Version() As String
        Return "2012.446"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2018, 6, 14, 13, 0, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)

        CriaCampo("SubSonicProvider", "CreatedOn", "M_LinhaMatriculaFalta", "DATETIME NULL", Nothing)
        CriaCampo("SubSonicProvider", "CreatedBy", "M_LinhaMatriculaFalta", "VARCHAR(100) NULL", Nothing)
        CriaCampo("SubSonicProvider", "ModifiedOn", "M_LinhaMatriculaFalta", "DATETIME NULL", Nothing)
        CriaCampo("SubSonicProvider", "ModifiedBy", "M_LinhaMatriculaFalta", "VARCHAR(100) NULL", Nothing)

        CriaCampo("SubSonicProvider", "CreatedOn", "M_TempoTipoFalta", "DATETIME NULL", Nothing)
        CriaCampo("SubSonicProvider", "CreatedBy", "M_TempoTipoFalta", "VARCHAR(100) NULL", Nothing)
        CriaCampo("SubSonicProvider", "ModifiedOn", "M_TempoTipoFalta", "DATETIME NULL", Nothing)
        CriaCampo("SubSonicProvider", "ModifiedBy", "M_TempoTipoFalta", "VARCHAR(100) NULL", Nothing)

    End Sub

End Class
