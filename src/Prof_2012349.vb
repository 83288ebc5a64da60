' Adds the AreaGestaoAcessoTodosDocentes column to D_Configuracao through the SubsonicProvider
' connection, as a nullable BIT with "1" passed as the last argument.
Imports SubSonic

Friend Class Prof_2012349 : Inherits AtualizacaoHelper : Implements IUpdateBD

    Public Overrides Sub ChildRun(pkEscola As Integer)

        CriaCampo("SubsonicProvider", "AreaGestaoAcessoTodosDocentes", "D_Configuracao", "BIT NULL", "1")

    End Sub

    Public Overrides Function Version() As String
        Return "2012.349"
    End Function
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2016, 10, 26, 13, 00, 00)
        End Get
    End Property

    ''' <summary>
    ''' Run only passes the school key to the inherited MotherRun; the column work itself sits in
    ''' ChildRun.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

End Class
