' Adds two kinship entries to D_ParentescoMISI as a database update step. Run passes the school
' key to the inherited MotherRun, and the ChildRun override calls InsereParentesco once per entry,
' with IDs 14 and 15.
Imports System.Data.SqlClient
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports UpdatesProfissional

Class Prof_2012717
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Function Version() As String
        Return "2012.717"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2026, 10, 26, 12, 0, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Insert nas tabelas inovar
        InsereParentesco(14, "Primo")
        ' Both rows share CodPar and IDDordazo 99; only the ID and the description differ.
        InsereParentesco(15, "Prima")
    End Sub

    ''' <summary>
    ''' Writes one row with a fixed ID. The NOT EXISTS check lets the update run again without a
    ''' duplicate key and leaves any row that already has that ID untouched.
    ''' </summary>
    Private Shared Sub InsereParentesco(id As Integer, descricao As String)
        ' IDENTITY_INSERT must be on to write an explicit value into the identity column. It is
        ' switched off straight after, because SQL Server allows it on for only one table per
        ' session.
        SQL.X(BdItem.COMUM,
              "IF NOT EXISTS (SELECT 1 FROM D_ParentescoMISI WHERE ID = @id) " &
              "BEGIN " &
              "SET IDENTITY_INSERT D_ParentescoMISI ON; " &
              "INSERT INTO D_ParentescoMISI (ID, CodPar, Parentesco, IDDordazo) " &
              "VALUES (@id, 99, @descricao, 99); " &
              "SET IDENTITY_INSERT D_ParentescoMISI OFF; " &
              "END",
              SQL.Parameter(Of Integer)("id", id),
              SQL.Parameter(Of String)("descricao", descricao)
        )
    End Sub
End Class
