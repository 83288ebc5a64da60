Imports BriteRix.IdentOrmModel

Namespace DataStructRegular

    ''' <summary>
    ''' A class's assessment calendar by configurable periods (semesters), kept in M_Turma.DadosExtra:
    ''' the periods it follows and, per period, whether its intercalar syntheses are published or locked.
    ''' </summary>
    Public Class ConfigTurmaAvaliacaoSemestres
        Public Property Periodos As New List(Of OrganizacaoPeriodo)
        Public Property ConfigExtra As New List(Of ConfigComplementarPeriodos)

        Public Class ConfigComplementarPeriodos
            Public Property IdPeriodo As Integer
            Public Property PublicarSinteses As Boolean
            Public Property BloquearSinteses As Boolean
        End Class
    End Class

End Namespace
