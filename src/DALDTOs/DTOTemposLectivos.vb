' Describes one numbered lesson slot of a school year: its key, the school-year key, the slot
' number, and start and end hours as strings. The single constructor fills all five fields, and
' the properties then allow unchecked edits.
Namespace DALDTOs
Public Class DTOTemposLectivos
    Private _PK_AnoLectivoTempoLectivo As Integer
    Property PK_AnoLectivoTempoLectivo() As Integer
        Get
            Return _PK_AnoLectivoTempoLectivo
        End Get
        Set(ByVal value As Integer)
            _PK_AnoLectivoTempoLectivo = value
        End Set
    End Property

    Private _FK_AnoLectivo As Integer
    Property FK_AnoLectivo() As Integer
        Get
            Return _FK_AnoLectivo
        End Get
        Set(ByVal value As Integer)
            _FK_AnoLectivo = value
        End Set
    End Property

    ''' <summary>
    ''' Slot number; nothing here ties it to the hours or keeps it unique within a school year.
    ''' </summary>
    Private _Tempo As Integer
    Property Tempo() As Integer
        Get
            Return _Tempo
        End Get
        Set(ByVal value As Integer)
            _Tempo = value
        End Set
    End Property

    Private _HoraInicio As String
    Property HoraInicio() As String
        Get
            Return _HoraInicio
        End Get
        Set(ByVal value As String)
            _HoraInicio = value
        End Set
    End Property

    Private _HoraTermo As String
    Property HoraTermo() As String
        Get
            Return _HoraTermo
        End Get
        Set(ByVal value As String)
            _HoraTermo = value
        End Set
    End Property

    ''' <summary>
    ''' Parameter names differ from the properties: TempoLectivo fills Tempo, InicioTempo fills
    ''' HoraInicio and TermoTempo fills HoraTermo.
    ''' </summary>
    Public Sub New(PKAnoLectivoTempoLectivo As Integer, FKAnoLectivo As Integer, TempoLectivo As Integer, InicioTempo As String, TermoTempo As String)
        _PK_AnoLectivoTempoLectivo = PKAnoLectivoTempoLectivo
	    _FK_AnoLectivo = FKAnoLectivo
	    _Tempo = TempoLectivo
	    _HoraInicio = InicioTempo
	    _HoraTermo = TermoTempo
    End Sub
End Class
End Namespace
