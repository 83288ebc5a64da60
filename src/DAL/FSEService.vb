Namespace DAL
''' <summary>
''' The trainers' data sheet for the European Social Fund (FSE) from 2016 on. ProfessorService.DTurmaDCurso hands the
''' 2016+ years to it; nothing in the library says that sheet's layout, so it is not written here.
''' </summary>
Public Class FSEService

    Public Function PreencheInformacaoExcelDadosFormadores_2017(ByVal IDEscola As Integer, ByVal AnoLectivo As Integer, ByVal TemGestRec As Boolean, ByVal UsaInovarPessoal As Boolean) As DataTable
        Throw New NotSupportedException("The FSE trainers' sheet from 2016 on has no layout in this library.")
    End Function

End Class
End Namespace
