''' <summary>
''' Run asks CriaCampo for nullable INT columns FK_Aluno and FK_Curso on DAL.Tables.Habilitacao,
''' then creates two tables through SubSonicProvider. Each table is built only when
''' VerificaExisteTabela reports it absent, so on repeated runs an existing table is not passed to
''' CriaTabela again. Column definitions go to CriaTabela as a dictionary from column name to SQL
''' type text, with an empty string as the last argument. M_HabilitacaoDisciplina carries
''' FK_Habilitacao plus subject, grade and ordering columns; M_HabilitacaoModulo carries
''' FK_HabilitacaoDisciplina plus module columns. Every column is NULL-able; ChildRun is empty and
''' Version returns an empty string.
''' </summary>
Class CriaTabelasHabilitacao
    Inherits AtualizacaoHelper

#Region "CONSTs"
    Const _TBL_HDISCIPLINAS_ As String = "M_HabilitacaoDisciplina"
    Const _TBL_HMODULOS_ As String = "M_HabilitacaoModulo"

    Const _PROVIDER_PROF = "SubSonicProvider"
#End Region

    Public Overrides Sub ChildRun(pkEscola As Integer)

    End Sub

    Public Overrides Function Version() As String
        Return ""
    End Function

    Public Sub Run()
        CriaCampo(_PROVIDER_PROF, "FK_Aluno", DAL.Tables.Habilitacao, "INT NULL", Nothing)
        CriaCampo(_PROVIDER_PROF, "FK_Curso", DAL.Tables.Habilitacao, "INT NULL", Nothing)

        If Not VerificaExisteTabela(_PROVIDER_PROF, _TBL_HDISCIPLINAS_) Then
            Dim campos As New Dictionary(Of String, String)
            campos("FK_Habilitacao") = "INT NULL"
            campos("FK_Disciplina") = "INT NULL"
            campos("FK_ComponenteFormacao") = "INT NULL"
            campos("NomeDisciplina") = "VARCHAR(255) NULL"
            campos("NotaFinal") = "VARCHAR(255) NULL"
            campos("NotaExame") = "VARCHAR(255) NULL"
            campos("Ordem") = "INT NULL"
            campos("RegistoManual") = "BIT NULL"
            campos("Media") = "FLOAT NULL"
            campos("Componente") = "VARCHAR(10) NULL"

            CriaTabela(_PROVIDER_PROF, _TBL_HDISCIPLINAS_, campos, "")
        End If

        If Not VerificaExisteTabela(_PROVIDER_PROF, _TBL_HMODULOS_) Then
            Dim campos As New Dictionary(Of String, String)
            campos("FK_HabilitacaoDisciplina") = "INT NULL"
            campos("FK_ModuloCurricular") = "INT NULL"
            campos("NomeModulo") = "VARCHAR(255) NULL"
            campos("NotaModulo") = "VARCHAR(255) NULL"
            campos("DataNotaModulo") = "DATETIME NULL"
            campos("RegistoManual") = "BIT NULL"
            campos("FK_Ano") = "INT NULL"
            campos("Ano") = "varchar(255) NULL"

            CriaTabela(_PROVIDER_PROF, _TBL_HMODULOS_, campos, "")
        End If

    End Sub

End Class
