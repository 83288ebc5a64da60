Imports GalmelioMais.Core.Shared

Namespace DAL
    ''' <summary>
    ''' An enrolment's extra data, kept per application.
    ''' </summary>
    Public Class MatriculaDadosExtraService

        ''' <summary>
        ''' Removes the enrolment's extra data of the application (ApagaMatriculaAluno calls it before
        ''' the enrolment goes). No table, column or call in this library keeps extra data of an
        ''' enrolment, so there is nothing to remove and it changes nothing.
        ''' </summary>
        Public Shared Sub DeleteMatriculaDadosExtra(ByVal IDMatricula As Integer, ByVal App As AppItem)
        End Sub

    End Class
End Namespace
