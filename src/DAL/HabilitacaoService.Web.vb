Namespace DAL
Partial Public Class HabilitacaoService

    ''' <summary>
    ''' The final grade of a vocational course under Decree-Law 139/2012:
    ''' CF = [2 MCD + (0.3 FCT + 0.7 PAP)] / 3, rounded to units. MCD is the mean of the subjects'
    ''' final grades, FCT the workplace training grade and PAP the final project grade.
    ''' </summary>
    Public Function CalculaNotaMediaCurso(Disciplinas As List(Of DALDTOs.DTODisciplinasHabilitacoes), MCD As Decimal, FCT As Decimal, PAP As Decimal) As Decimal
        Return ArredondaUnidade(NotaFinalCurso(MCD, FCT, PAP))
    End Function

    ''' <summary>
    ''' The course grade for entering higher education, to tenths: (7 CF + 3 M) / 10, M being the mean
    ''' of the exam grades that Disciplinas carries (ClassificacaoFinal); with no exams, CF itself.
    ''' </summary>
    Public Function CalculaNotaMediaAcessoEnsinoSuperior(Disciplinas As List(Of DALDTOs.DTODisciplinasHabilitacoes), MCD As Decimal, FCT As Decimal, PAP As Decimal) As Decimal
        Dim cf As Decimal = NotaFinalCurso(MCD, FCT, PAP)
        If Disciplinas Is Nothing OrElse Disciplinas.Count = 0 Then Return ArredondaDecima(cf)
        Dim m As Decimal = CDec(Disciplinas.Average(Function(d) d.ClassificacaoFinal))
        Return ArredondaDecima((7D * cf + 3D * m) / 10D)
    End Function

    Private Function NotaFinalCurso(MCD As Decimal, FCT As Decimal, PAP As Decimal) As Decimal
        Return (2D * MCD + (0.3D * FCT + 0.7D * PAP)) / 3D
    End Function

End Class
End Namespace
