' Adds two curricular modules to matrix 2113, then creates an index on M_LinhaMatricula if none
' with that name exists. The modules are created with internal codes 6266 and 6267 and then looked
' up by those codes to get their keys, so the creation calls must come first.
Imports GalmelioMais.Core
Imports SubSonic

Class Prof_2012394
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD

#Region "Update 2017.08.29"

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Dim Str As String = ""

        Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Perceção Visual", 20, 6266, "Prof_2012394")
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Pensar a Fotografia", 20, 6267, "Prof_2012394")

        ' The third and fourth arguments repeat the number and name given at creation; the
        ' resolved key links the new module into the matrix.
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2113, 7, "7", "Perceção Visual", 20, 1, _
                                                     Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6266), "Prof_2012394")
        Actualizacoes_Funcoes2.InsereModuloComMatriz(2113, 8, "8", "Pensar a Fotografia", 20, 1, _
                                                     Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6267), "Prof_2012394")

        Try
            ' The sysindexes check makes the statement harmless to repeat when an index with this
            ' name already exists.
            Str = "IF NOT EXISTS (SELECT name FROM sysindexes "
            Str += "WHERE name = 'IX_LinhaMatricula') "
            Str += "CREATE NONCLUSTERED INDEX [IX_LinhaMatricula] "
            Str += "ON [dbo].[M_LinhaMatricula] ([FK_SituacaoMatricula],[DataSituacao]) "
            Str += "INCLUDE ([FK_Matricula],[FK_OfertaTurno])"
            SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, Str, SQL.EmptyParam)
        Catch ex As Exception
            Dim Erro As String = ""
        End Try

    End Sub

#End Region

#Region "Implementação IUpdateBD"

    Public Overrides Function Version() As String
        Return "2012.394"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 8, 30, 14, 40, 0)
        End Get
    End Property

    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

#End Region

End Class
