''' <summary>
''' Update step 2012.553 widens the OrdemTrabalhos column in two tables through the inherited
''' AlterarTamanhoCampoNaTabela, reached after Run hands off to MotherRun. It runs no queries of its
''' own.
''' </summary>
Class Prof_2012553
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Dim _LogVersao As String = "Atualizacao 2012.553"

    Public Overrides Function Version() As String
        Return "2012.553"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 9, 14, 14, 45, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' pkEscola is not used here; the column change is the same whatever school is passed.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' Widens OrdemTrabalhos to VARCHAR(8000) in both meeting-minutes agenda tables. Keep the
        ' two widths equal if either changes.
        AlterarTamanhoCampoNaTabela("SubSonicProvider", "M_ActasDireccaoCursoOrdemTrabalhos", "OrdemTrabalhos", "VARCHAR(8000)")
        AlterarTamanhoCampoNaTabela("SubSonicProvider", "M_EquipaPedagogicaActasOrdemTrabalhos", "OrdemTrabalhos", "VARCHAR(8000)")

    End Sub

End Class
