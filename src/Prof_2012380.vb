' Database update step that makes sure the Sala table exists in the identification database and
' then runs three further update objects in a fixed order. Run only hands off to the inherited
' MotherRun, while ChildRun holds this step's own work.
Imports InovarDal
Imports GalmelioMais.Core
Imports SubSonic

Friend Class Prof_2012380
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Function Version() As String
        Return "2012.380"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 7, 20, 12, 0, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' The table is created only when missing, so running the step again leaves an existing
        ' Sala table and its rows untouched.
        If Not AtualizacaoHelper.VerificaExisteTabela("SubSonicProviderIdentificacao", DALIDENT.Tables.Sala) Then
            ' The table gets an identity primary key plus nullable audit columns.
            Dim ComandoCriaTabela As String = "CREATE TABLE [dbo].[" & DALIDENT.Tables.Sala & "] (PK_Sala INT IDENTITY PRIMARY KEY, Abreviatura VARCHAR(50) NULL, CreatedOn DATETIME NULL, CreatedBy VARCHAR(50) NULL, ModifiedOn DATETIME NULL, ModifiedBy VARCHAR(50) NULL)"
            SQL.X(DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, ComandoCriaTabela, SQL.EmptyParam)
        End If

        Dim ExecutaCriteriosProfissional As New CriaCriteriosProfissional
        Dim UnificaSalas As New UnificaTabelaSalas
        Dim CriaCampoSalas As New CriaCampoSalasActivas

        ' These run in this order, after the Sala table is known to exist.
        ExecutaCriteriosProfissional.Run()
        CriaCampoSalas.Run()
        UnificaSalas.Run()

    End Sub
End Class
