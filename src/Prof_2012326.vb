''' <summary>
''' Renames the "Técnico de Higiene e Segurança do Trabalho" course to "Técnico de Segurança e
''' Higiene do Trabalho" through Actualizacoes_Funcoes.CorrigeNomeCurso on the "SubSonicProvider"
''' connection. Run passes control to the base MotherRun, and Version returns "2012.326".
''' </summary>
Friend Class Prof_2012326
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2016, 7, 14, 18, 10, 0)
        End Get
    End Property

    Public Overrides Sub ChildRun(pkEscola As Integer)
        Actualizacoes_Funcoes.CorrigeNomeCurso("SubSonicProvider", "Técnico de Higiene e Segurança do Trabalho (A Partir De 2015/2016)", "Técnico de Segurança e Higiene do Trabalho (A Partir De 2015/2016)")
    End Sub

    Public Overrides Function Version() As String
        Return "2012.326"
    End Function

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

End Class
