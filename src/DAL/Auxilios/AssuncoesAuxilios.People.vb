Namespace DAL.Auxilios
Public Class AtribuicaoProfessoresHorario
    Public Property FK_OfertaTurno As Integer = 0
    Public Property Turma As String = ""
    Public Property Disciplina As String = ""
    Public Property Turno As Integer = 0
    Public Property PK_Horario As Integer = 0
    Public Property Dia As Date = Date.MinValue
    Public Property HoraInicio As String = ""
    Public Property HoraFim As String = ""

    ''' <summary>
    ''' Joins the stored time strings as they are, e.g. "08:15 - 09:45"; with the empty defaults it
    ''' returns " - ".
    ''' </summary>
    Public Function HoraPrettyPrint() As String
        Return String.Format("{0} - {1}", HoraInicio, HoraFim)
    End Function

    ''' <summary>
    ''' FKs of the Professors PROFESSOR ID in the Oferta Turma (not the FK of the SessaoHorario FFM). Can be more then one.
    ''' </summary>
    Public Property FKsProfessoresOferta As IEnumerable(Of Integer) = {}
End Class
Public Class RegistosActualizacaoHoraInicioTermo
    Public Property Id As Integer = 0
    Public Property TempoLectivo As Integer = 0
    Public Property AnoLectivo As Integer = 0
    Public Property Escola As Integer = 0
    ''' <summary>
    ''' Times are plain text with no format check, and stay "00:00" until set.
    ''' </summary>
    Public Property HoraInicio As String = "00:00"
    Public Property HoraTermo As String = "00:00"

End Class

End Namespace
