' Holds one weekly timetable entry: the entry key, the day of the week as a number, the curricular
' matrix, the school-year teaching period key, the period number, start and end times as text, and
' the room. Each property wraps a private field with no validation, so the day number, period and
' times are stored exactly as given. The eight-argument constructor sets every field at once. The
' empty one leaves the numbers at 0 and the times at Nothing so the object can be filled through
' setters.
Namespace DALDTOs
    Public Class DTOHorarioSemana

        Private _PK_Horario As Integer
        Private _DiaSemana As Integer
        Private _FK_MatrizCurricular As Integer
        Private _PK_AnoLectivoTempoLectivo As Integer
        Private _Tempo As Integer
        Private _HoraInicio As String
        Private _HoraTermo As String
        Private _FK_Sala As Integer

        'PK_Horario, DiaSemanal, FK_MatricluaCurricular, PK_AnoLectivoTempoLectivo, Tempo, HoraInicio, HoraTermo, FK_Sala
        Public Property PK_Horario() As Integer
            Get
                Return _PK_Horario
            End Get
            Set(ByVal Value As Integer)
                _PK_Horario = Value
            End Set
        End Property

        Public Property DiaSemana() As Integer
            Get
                Return _DiaSemana
            End Get
            Set(ByVal Value As Integer)
                _DiaSemana = Value
            End Set
        End Property

        Public Property FK_MatrizCurricular() As Integer
            Get
                Return _FK_MatrizCurricular
            End Get
            Set(ByVal Value As Integer)
                _FK_MatrizCurricular = Value
            End Set
        End Property

        Public Property PK_AnoLectivoTempoLectivo() As Integer
            Get
                Return _PK_AnoLectivoTempoLectivo
            End Get
            Set(ByVal Value As Integer)
                _PK_AnoLectivoTempoLectivo = Value
            End Set
        End Property

        Public Property Tempo As Integer
            Get
                Return _Tempo
            End Get
            Set(ByVal Value As Integer)
                _Tempo = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, so any comparison or sort by time works on the string and not on a parsed
        ''' time.
        ''' </summary>
        Public Property HoraInicio As String
            Get
                Return _HoraInicio
            End Get
            Set(ByVal Value As String)
                _HoraInicio = Value
            End Set
        End Property

        Public Property HoraTermo As String
            Get
                Return _HoraTermo
            End Get
            Set(ByVal Value As String)
                _HoraTermo = Value
            End Set
        End Property

        Public Property FK_Sala As Integer
            Get
                Return _FK_Sala
            End Get
            Set(ByVal Value As Integer)
                _FK_Sala = Value
            End Set
        End Property

        ''' <summary>
        ''' The PKAnoLectivo parameter is stored in PK_AnoLectivoTempoLectivo. Arguments must follow
        ''' the order key, day, matrix, period key, period number, start, end, room, because the
        ''' Integer ones can be swapped without a compile error.
        ''' </summary>
        Public Sub New(ByVal PKHorario As Integer, ByVal DiaSemana As Integer, ByVal FKMatrizCurricular As Integer, ByVal PKAnoLectivo As Integer, ByVal Tempo As Integer, ByVal HoraInicio As String, ByVal HoraTermo As String, ByVal FKSala As Integer)
            _PK_Horario = PKHorario
            _DiaSemana = DiaSemana
            _FK_MatrizCurricular = FKMatrizCurricular
            _PK_AnoLectivoTempoLectivo = PKAnoLectivo
            _Tempo = Tempo
            _HoraInicio = HoraInicio
            _HoraTermo = HoraTermo
            _FK_Sala = FKSala
        End Sub

        ''' <summary>
        ''' Default state: every key and number is 0 and both times are Nothing.
        ''' </summary>
        Public Sub New()
        End Sub

    End Class
End Namespace
