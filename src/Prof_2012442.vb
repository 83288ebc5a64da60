Imports InovarDal
Imports GalmelioMais.Core

Class Prof_2012442
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Function Version() As String
        Return "2012.442"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2018, 5, 17, 10, 0, 0)
        End Get
    End Property

    Public Overloads Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run

        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' The only step in this update is refreshing the anonymisation script. No table is created or
    ''' altered here, so the refresh does not see tables added by later updates.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        'Faz update ao script procedure (isto deveria ser chamado depois do create das tabelas para maior facilidade, mas como estava a escrever o relatório no fim já não vai dar), mas não está nada automatizado para ser automático
        InovarDal.AnonimizadorBDs.UpdateScript(1)


    End Sub

End Class
