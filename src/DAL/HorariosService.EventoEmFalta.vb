Imports GalmelioServices.DALDTOs
Imports GalmelioMais.Core.Extensions
Imports GalmelioDal

Namespace DAL

Partial Public Class HorariosService

    Partial Public Class EventoEmFalta

        Public Property Ano As String
        Public Property TurmaId As Integer
        Public Property Turma As String
        Public Property EscolaId As Integer
        Public Property Escola As String
        Public Property DisciplinaId As Integer
        Public Property GrupoOpcaoId As Integer
        Public Property TipoDisciplinaId As Integer
        Public Property Disciplina As String

        Public Property Dia As Date

        ''' <summary>
        ''' Kept as text and parsed each time DataInicio is read.
        ''' </summary>
        Public Property HoraInicio As String

        Public Property HoraTermo As String

        Public Property ProfessorId As Integer
        Public Property Professor As String
        Public Property Turno As Integer

        Public Property Estado As EstadoEventoEmFalta

        Public ReadOnly Property DataInicio As DateTime
            Get
                ' The time is parsed with the invariant culture and added to the date of Dia, so
                ' the result does not depend on the thread culture. A HoraInicio it cannot read
                ' throws FormatException on every read.
                Return Dia.Date.Add(DateTime.Parse(HoraInicio, Globalization.CultureInfo.InvariantCulture).TimeOfDay)
            End Get
        End Property

        Public ReadOnly Property DataTermo As Date
            Get
                ' Same parse as DataInicio, on the same Dia. Nothing rolls the day over, so an
                ' HoraTermo earlier than HoraInicio yields a DataTermo before DataInicio.
                Return Dia.Date.Add(DateTime.Parse(HoraTermo, Globalization.CultureInfo.InvariantCulture).TimeOfDay)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Estado do evento em falta
    ''' </summary>
    Public Enum EstadoEventoEmFalta
        ''' <summary>
        ''' Falta
        ''' </summary>
        <System.ComponentModel.Description("Falta")> Falta = 0
        ''' <summary>
        ''' Sumário não elaborado
        ''' </summary>
        <System.ComponentModel.Description("Não elaborado")> NaoElaborado = 1
        ''' <summary>
        ''' Sumário não assinado
        ''' </summary>
        <System.ComponentModel.Description("Não assinado")> NaoAssinado = 2
        ''' <summary>
        ''' Sumário elaborado
        ''' </summary>
        <System.ComponentModel.Description("Elaborado")> Elaborado = 3
    End Enum

End Class

End Namespace
