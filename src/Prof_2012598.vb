''' <summary>
''' Adds an FK_ImportacaoProposta column to M_LinhaMatriculaModulo through CriaCampo, then passes
''' two table definitions, M_ImportacaoProposta and M_ImportacaoPropostaAlteracao, to
''' AtualizacaoHelper.CriaTabela.
''' </summary>
Class Prof_2012598
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.598"

#Region "IUpdateBD"

    Public Overrides Function Version() As String
        Return "2012.598"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2022, 1, 14, 16, 30, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

#End Region

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        CriaCampo("SubSonicProvider", "FK_ImportacaoProposta", "M_LinhaMatriculaModulo", "INT NULL", "0")

        ' Keys are column names and values are their SQL type text; every column declared here
        ' allows NULL.
        Dim dicionarioCriaTabela = New Dictionary(Of String, String)
        dicionarioCriaTabela("FK_Turma") = "INT NULL"
        dicionarioCriaTabela("FK_MomentoProposta") = "INT NULL"
        dicionarioCriaTabela("DataReuniao") = "DATETIME NULL"

        AtualizacaoHelper.CriaTabela("SubSonicProvider", "M_ImportacaoProposta", dicionarioCriaTabela, "")

        Dim dicionarioCriaTabela2 = New Dictionary(Of String, String)
        dicionarioCriaTabela2("FK_ImportacaoProposta") = "INT NULL"
        dicionarioCriaTabela2("FK_Professor") = "INT NULL"
        dicionarioCriaTabela2("DataReuniaoAlterada") = "DATETIME NULL"

        ' The second table is defined from its own dictionary, so each CriaTabela call sees only
        ' its own three columns, with an empty string as the last argument in both calls.
        AtualizacaoHelper.CriaTabela("SubSonicProvider", "M_ImportacaoPropostaAlteracao", dicionarioCriaTabela2, "")

    End Sub

End Class
