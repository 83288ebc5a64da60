''' <summary>
''' Update step 2012.579 sets the Grupo column in two support summary tables through the inherited
''' AlterarTamanhoCampoNaTabela. That helper is called once per table with the provider name, table,
''' column and new definition. Run hands the school key to MotherRun, and ChildRun ignores it.
''' </summary>
Class Prof_2012579
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.579"

    Public Overrides Function Version() As String
        Return "2012.579"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2021, 4, 15, 17, 30, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' Both support summary tables get Grupo as a nullable VARCHAR(150), keeping the two
        ' column definitions alike.
        AlterarTamanhoCampoNaTabela("SubsonicProvider", "A_SumarioApoioIndividual", "Grupo", "VARCHAR(150) NULL")
        ' Same call as above with only the table name changed.
        AlterarTamanhoCampoNaTabela("SubsonicProvider", "A_SumarioApoioApagado", "Grupo", "VARCHAR(150) NULL")
    End Sub

End Class
