' Moves the professor link of H_HorarioDatas into a new H_HorarioProfessores table. ChildRun first
' renames FK_DoProfessor to FK_DoProfessor_UNUSED. It then creates the new table only when it is
' absent and fills it from the renamed column, so the copy happens only together with the table's
' creation.
Imports SubSonic
Imports GalmelioMais.Core.SQL

Friend Class Prof_2012351 : Inherits AtualizacaoHelper : Implements IUpdateBD

    Public Overrides Sub ChildRun(pkEscola As Integer)

        Dim strCNNSTR As String = "SubSonicProvider"

        Const TABLE As String = "H_HorarioProfessores"
        Const TABLE_DATAS As String = "H_HorarioDatas"
        Const FK_DOPROF As String = "FK_DoProfessor"

        ' The rename must come before MigrarDados, whose query reads the _UNUSED name; on a rerun
        ' the old name is gone and this step is skipped.
        If VerificaExisteCampoTabela(strCNNSTR, TABLE_DATAS, FK_DOPROF) Then
            AlteraNomeCampoNaTabela(strCNNSTR, TABLE_DATAS, FK_DOPROF, FK_DOPROF & "_UNUSED")
        End If

        If Not VerificaExisteTabela(strCNNSTR, TABLE) Then
            Dim dic As New Dictionary(Of String, String)
            dic("FK_HorarioDatas") = "INT NOT NULL"
            dic("FK_Professor") = "INT NOT NULL"

            CriaTabela(strCNNSTR, TABLE, dic, "")
            MigrarDados(strCNNSTR)
        End If

    End Sub

    Private Sub MigrarDados(cnnstr As String)

        ' DISTINCT drops repeated date/professor pairs, and rows holding 0 are left out; the value
        ' from By() has its single quotes doubled so it stays inside its SQL string literal.
        Dim strSQL As String =
            "INSERT INTO H_HorarioProfessores (FK_HorarioDatas, FK_Professor, CreatedOn, CreatedBy) " &
            "SELECT DISTINCT PK_HorarioDatas, FK_DoProfessor_UNUSED, GETDATE(), '" & Replace(By(), "'", "''") & "' " &
            "FROM H_HorarioDatas " &
            "WHERE FK_DoProfessor_UNUSED != 0"

        X(DataService.GetInstance(cnnstr).DefaultConnectionString, strSQL, EmptyParam)

    End Sub
    Public Overrides Function Version() As String
        Return "2012.351"
    End Function
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2016, 11, 15, 9, 30, 00)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub


End Class
