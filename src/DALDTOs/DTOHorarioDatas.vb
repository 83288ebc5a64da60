' Holds the data passed between layers for schedules: one timetable slot with its discipline,
' room, offering and teacher keys plus start and end times as text, and a flat row of discipline,
' room, option group and curricular matrix keys. The slot class takes either one teacher key or a
' list of them. Both of its constructors end in the list form, and _FKProfessor reads back the
' first key for code that needs a single teacher. The second class is filled through its setters
' after the empty constructor.
Namespace DALDTOs
    Public Class DTOHorarioDatasDetalhes

        Public Property PK_HorarioDatas As Integer
        Public Property Fk_OfertaTurno As Integer
        Public Property SiglaDisciplina As String
        Public Property FK_Sala As Integer
        Public Property AbreviaturaSala As String
        Public Property FK_OfertaCurricular As Integer
        ''' <summary>
        ''' Stores the list reference the caller passed, so later changes the caller makes to that
        ''' list also show here. Nothing is allowed and makes _FKProfessor return 0.
        ''' </summary>
        Public Property FKProfessores As List(Of Integer)
        ''' <summary>
        ''' Reads the backing field of FKProfessores and returns its first element, or 0 when the
        ''' list is Nothing or empty. For example, {7, 12} gives 7, and the single-key constructor
        ''' called with 5 gives 5.
        ''' </summary>
        Public ReadOnly Property _FKProfessor As Integer
            Get
                If Not IsNothing(_FKProfessores) Then
                    If _FKProfessores.Count > 0 Then
                        Return _FKProfessores.First()
                    End If
                End If
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' Times are kept as strings, with no parsing and no check that the start comes before the
        ''' end.
        ''' </summary>
        Public Property HoraInicio As String
        Public Property HoraTermo As String

        ''' <summary>
        ''' Wraps the one teacher key in a new one-element list and hands off to the list
        ''' constructor, so FKProfessores starts as a list of exactly one key with this overload.
        ''' </summary>
        Public Sub New(ByVal pkHorarioDatas As Integer, ByVal fkOfertaTurno As Integer, ByVal siglaDisciplina As String, ByVal fkSala As Integer, ByVal abreviaturaSala As String, ByVal FKOfertaCurricular As Integer, ByVal FKProfessor As Integer, ByVal HoraInicio As String, ByVal HoraTermo As String)
            Me.New(pkHorarioDatas, fkOfertaTurno, siglaDisciplina, fkSala, abreviaturaSala, FKOfertaCurricular, New List(Of Integer) From {FKProfessor}, HoraInicio, HoraTermo)
        End Sub

        Public Sub New(ByVal pkHorarioDatas As Integer, ByVal fkOfertaTurno As Integer, ByVal siglaDisciplina As String, ByVal fkSala As Integer, ByVal abreviaturaSala As String, ByVal FKOfertaCurricular As Integer, ByVal FKProfessores As List(Of Integer), ByVal HoraInicio As String, ByVal HoraTermo As String)
            Me.PK_HorarioDatas = pkHorarioDatas
            Me.Fk_OfertaTurno = fkOfertaTurno
            Me.SiglaDisciplina = siglaDisciplina
            Me.FK_Sala = fkSala
            Me.AbreviaturaSala = abreviaturaSala
            Me.FK_OfertaCurricular = FKOfertaCurricular
            Me.FKProfessores = FKProfessores
            Me.HoraInicio = HoraInicio
            Me.HoraTermo = HoraTermo

        End Sub

    End Class

    ''' <summary>
    ''' Flat row linking a discipline to a room, an option group and a curricular matrix. Every
    ''' field stays 0 or Nothing until its setter is called.
    ''' </summary>
    Public Class DTOHorarioDisciplinaSala

        Private _PK_Disciplina As Integer
        Private _Nome_Disciplina As String
        Private _FK_Sala As Integer
        Private _FK_GrupoOpcaoDisciplinar As Integer
        Private _Pk_MatrizCurricular As Integer

        Public Property PK_Disciplina() As Integer
            Get
                Return _PK_Disciplina
            End Get
            Set(ByVal Value As Integer)
                _PK_Disciplina = Value
            End Set
        End Property

        Public Property Nome_Disciplina() As String
            Get
                Return _Nome_Disciplina
            End Get
            Set(ByVal Value As String)
                _Nome_Disciplina = Value
            End Set
        End Property

        Public Property FK_Sala() As Integer
            Get
                Return _FK_Sala
            End Get
            Set(ByVal Value As Integer)
                _FK_Sala = Value
            End Set
        End Property

        Public Property FK_GrupoOpcaoDisciplinar() As Integer
            Get
                Return _FK_GrupoOpcaoDisciplinar
            End Get
            Set(ByVal Value As Integer)
                _FK_GrupoOpcaoDisciplinar = Value
            End Set
        End Property

        Public Property Pk_MatrizCurricular() As Integer
            Get
                Return _Pk_MatrizCurricular
            End Get
            Set(ByVal Value As Integer)
                _Pk_MatrizCurricular = Value
            End Set
        End Property

        Public Sub New()
        End Sub

    End Class

End Namespace
