''' <summary>
''' Update step 2012.578 corrects one misspelled curricular module designation with a single SQL
''' UPDATE run on the default connection string of the SubSonicProvider data service. Run hands the
''' school key to the inherited MotherRun, and ChildRun ignores it, so the UPDATE has no school
''' filter.
''' </summary>
Class Prof_2012578
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD
    Private _LogVersao As String = "Atualizacao 2012.578"

    Public Overrides Function Version() As String
        Return "2012.578"
    End Function

    Public Overloads ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2021, 3, 12, 9, 20, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' Only rows with the exact misspelled designation change. A rerun finds no such rows
        ' and changes nothing.
        Dim sql = "UPDATE C_ModuloCurricular SET Designacao = 'Técnicas de acolhimento e assistência a clientes' WHERE (Designacao = 'Técnicas de acolhimento e assitência a clientes') "
        ' The statement carries both text literals inline and takes no parameters, so EmptyParam
        ' is passed.
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)
    End Sub

End Class
