' Creates the M_ModuloConcluido table with five nullable columns, then moves the curriculum-matrix
' rows of discipline 316 from training component 13 to component 6. Each moved row is stamped with
' the current time and this update's log label. Run passes the school key to the inherited
' MotherRun.
Imports GalmelioMais.Core
Class Prof_2012517
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Dim _LogVersao As String = "Atualizacao 2012.517"

    Public Overrides Function Version() As String
        Return "2012.517"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2019, 7, 22, 11, 0, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Keys are column names and values are the SQL type text handed to CriaTabela.
        Dim CampoTipo As New Dictionary(Of String, String)
        CampoTipo("FK_Escola") = "INT NULL"
        CampoTipo("FK_Modulo") = "INT NULL"
        CampoTipo("FK_DistribuicaoModulo") = "INT NULL"
        CampoTipo("FK_Turma") = "INT NULL"
        CampoTipo("DataConcluido") = "DATETIME NULL"
        CriaTabela("SubSonicProvider", "M_ModuloConcluido", CampoTipo, "")

        ' Only rows still at component 13 match, so a second run changes nothing.
        Dim strSQL As String = "UPDATE C_MatrizCurricular SET FK_ComponenteFormacao = 6, Modifiedon = GETDATE(), ModifiedBy = '" & _LogVersao & "' where FK_Disciplina = 316 and FK_ComponenteFormacao = 13 "
        Call SQL.Q([Shared].BdItem.Escola, strSQL, SQL.EmptyParam)

    End Sub
End Class
