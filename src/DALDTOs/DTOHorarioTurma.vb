Namespace DALDTOs
    ''' <summary>
    ''' One numbered timetable of a class, valid from Inicio to Termo. It has no parameterless
    ''' constructor, so all five values must be supplied, and nothing checks that Inicio is before
    ''' Termo.
    ''' </summary>
    Public Class DTOHorarioTurma

        Private _PK_HorarioTurma As Integer
        Private _NumeroHorario As Integer
        Private _Inicio As DateTime
        Private _Termo As DateTime
        Private _FK_Turma As Integer

        ''' <summary>
        ''' Every property is public read-write with no logic, so constructed values can be
        ''' overwritten at any time without validation.
        ''' </summary>
        Public Property PK_HorarioTurma() As Integer
            Get
                Return _PK_HorarioTurma
            End Get
            Set(ByVal Value As Integer)
                _PK_HorarioTurma = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing here keeps this number unique among the timetables of one class.
        ''' </summary>
        Public Property NumeroHorario() As Integer
            Get
                Return _NumeroHorario
            End Get
            Set(ByVal Value As Integer)
                _NumeroHorario = Value
            End Set
        End Property

        Public Property Inicio() As DateTime
            Get
                Return _Inicio
            End Get
            Set(ByVal Value As DateTime)
                _Inicio = Value
            End Set
        End Property

        Public Property Termo() As DateTime
            Get
                Return _Termo
            End Get
            Set(ByVal Value As DateTime)
                _Termo = Value
            End Set
        End Property

        Public Property FK_Turma() As Integer
            Get
                Return _FK_Turma
            End Get
            Set(ByVal Value As Integer)
                _FK_Turma = Value
            End Set
        End Property

        ''' <summary>
        ''' The three Integer parameters sit at positions one, two and five, and the two DateTime
        ''' parameters at three and four, so passing same-typed arguments in the wrong order
        ''' compiles without error and silently swaps key, number or dates.
        ''' </summary>
        Public Sub New(ByVal PKHorarioTurma As Integer, ByVal NumeroHorario As Integer, ByVal Inicio As DateTime, ByVal Termo As DateTime, ByVal FKTurma As Integer)
            ' Values go straight into the backing fields rather than through the properties, so
            ' any check later added to a setter would not run for constructed objects.
            _PK_HorarioTurma = PKHorarioTurma
            _NumeroHorario = NumeroHorario
            _Inicio = Inicio
            _Termo = Termo
            _FK_Turma = FKTurma
        End Sub

    End Class
End Namespace
