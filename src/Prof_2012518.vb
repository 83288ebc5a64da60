' Adds nullable FK_Disciplina and FK_ComponenteFormacao integer columns to M_ModuloConcluido. That
' table is created by update 2012.517, so that update must run first.
Imports GalmelioMais.Core
Class Prof_2012518
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Dim _LogVersao As String = "Atualizacao 2012.518"

    Public Overrides Function Version() As String
        Return "2012.518"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2019, 7, 23, 18, 45, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' Each call names the provider, then the column, then the table and then its SQL type.
        CriaCampo("SubSonicProvider", "FK_Disciplina", "M_ModuloConcluido", "INT NULL", Nothing)
        CriaCampo("SubSonicProvider", "FK_ComponenteFormacao", "M_ModuloConcluido", "INT NULL", Nothing)

    End Sub

End Class
