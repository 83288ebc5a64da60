Imports BriteRix.DAL

' The enrolment situations that a class director picks for a student of the professional level (2).
Public Class SituacoesProfissionalTests

    <Fact>
    Public Sub TheProfessionalLevelListsEveryEnrolmentSituation()
        Using bd = BasesDeDados.Actualizadas()
            Dim lista = New MatriculaService().DaListaValoresSituacaoMatricula(2).Rows.Cast(Of DataRow)()
            Assert.Equal({"M", "AM", "TR", "EF", "NF", "MT", "F", "AB"}, lista.OrderBy(Function(r) CInt(r("ID"))).Select(Function(r) CStr(r("Situacao"))))
            Assert.Equal(3, New MatriculaService().DaIDSituacaoMatricula(2, "TR"))
        End Using
    End Sub

End Class
