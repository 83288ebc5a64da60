' Holds one teacher-to-shift row with its keys, two display names, an Inicio/Fim date pair, an
' Activo flag and nullable substitution data. The type mixes private fields behind full properties
' with auto-implemented properties, and every member is a plain get/set. Because nothing
' validates, nothing enforces Inicio being earlier than Fim, or Activo agreeing with the dates.
Namespace DALDTOs
Public Class DTOProfessoresDaDisciplina
    ''' <summary>
    ''' FKProfessorSubstitui is nullable but not Optional, so every caller must pass it, using
    ''' Nothing when there is none. The last three parameters are Optional and default to Nothing. A
    ''' call with only the first ten arguments therefore leaves Fk_OfertaProfessorSubstituido,
    ''' DataAtribuicao and Fk_Motivo with HasValue False.
    ''' </summary>
    Public Sub New(PKProfessorTurno As Integer, FKOfertaTurno As Integer, NumeroTurno As Integer, FKProfessor As Integer, NomeProfessor As String, NomeReduzido As String, InicioActivo As Date, FimActivo As Date, ProfessorActivo As Boolean, FKProfessorSubstitui As Integer?, Optional FKOfertaProfSubs As Integer? = Nothing, Optional DataAtrib As Date? = Nothing, Optional FKMotivo As Integer? = Nothing)
        _PK_ProfessorTurno = PKProfessorTurno
        _FK_OfertaTurno = FKOfertaTurno
        _Turno = NumeroTurno
        _FK_Professor = FKProfessor
        _Nome_Professor = NomeProfessor
        ' _NomeReduzido is a public auto-property, not a private field, so this assignment goes
        ' through its generated setter.
        _NomeReduzido = NomeReduzido
        _Inicio = InicioActivo
        _Fim = FimActivo
        _Activo = ProfessorActivo
        _FK_ProfessorSubstitui = FKProfessorSubstitui
        Fk_OfertaProfessorSubstituido = FKOfertaProfSubs
        DataAtribuicao = DataAtrib
        Fk_Motivo = FKMotivo
    End Sub

    Private _PK_ProfessorTurno As Integer
    Public Property PK_ProfessorTurno() As Integer
        Get
            Return _PK_ProfessorTurno
        End Get
        Set(ByVal value As Integer)
            _PK_ProfessorTurno = value
        End Set
    End Property

    Private _FK_OfertaTurno As Integer
    Public Property FK_OfertaTurno() As Integer
        Get
            Return _FK_OfertaTurno
        End Get
        Set(ByVal value As Integer)
            _FK_OfertaTurno = value
        End Set
    End Property

    Private _Turno As Integer
    Public Property Turno() As Integer
        Get
            Return _Turno
        End Get
        Set(ByVal value As Integer)
            _Turno = value
        End Set
    End Property

    Private _FK_Professor As Integer
    Public Property FK_Professor() As Integer
        Get
            Return _FK_Professor
        End Get
        Set(ByVal value As Integer)
            _FK_Professor = value
        End Set
    End Property

    Private _Nome_Professor As String
    Public Property Nome_Professor() As String
        Get
            Return _Nome_Professor
        End Get
        Set(ByVal value As String)
            _Nome_Professor = value
        End Set
    End Property

    ''' <summary>
    ''' This auto-property is the only public route to the reduced name, because the class has no
    ''' NomeReduzido property. Callers must use the underscore name.
    ''' </summary>
    Public Property _NomeReduzido As String

    ''' <summary>
    ''' Inicio and Fim are non-nullable Date, so an absent date cannot be represented. The
    ''' constructor stores whatever the caller passes.
    ''' </summary>
    Private _Inicio As Date
    Public Property Inicio() As Date
        Get
            Return _Inicio
        End Get
        Set(ByVal value As Date)
            _Inicio = value
        End Set
    End Property

    Private _Fim As Date
    Public Property Fim() As Date
        Get
            Return _Fim
        End Get
        Set(ByVal value As Date)
            _Fim = value
        End Set
    End Property

    Private _Activo As Boolean
    Public Property Activo() As Boolean
        Get
            Return _Activo
        End Get
        Set(ByVal value As Boolean)
            _Activo = value
        End Set
    End Property

    Private _FK_ProfessorSubstitui As Integer?
    Public Property FK_ProfessorSubstitui() As Integer?
        Get
            Return _FK_ProfessorSubstitui
        End Get
        Set(ByVal value As Integer?)
            _FK_ProfessorSubstitui = value
        End Set
    End Property

    Public Property Fk_OfertaProfessorSubstituido As Integer?

    Public Property DataAtribuicao As Date?

    Public Property Fk_Motivo As Integer?

End Class
End Namespace
