' Carries one row describing a discipline as offered to a class group: whether it is active, the
' class, discipline and option group keys, short and long names, the curricular matrix, the shift
' number, and the keys of the shift and curricular offerings. Every value sits in a private field
' behind a plain property with no checks, so any integer is accepted as a key, including 0 or a
' negative value. The full constructor fills all ten fields in one call. The empty constructor
' leaves them at False, 0 and Nothing so code can fill the object through setters.
Namespace DALDTOs
    Public Class DTOHorarioDisciplina

        ''' <summary>
        ''' Backing fields, read and written only by the properties and the full constructor below.
        ''' </summary>
        Private _Activa As Boolean
        Private _FK_Turma As Integer
        Private _FK_Disciplina As Integer
        Private _NomeReduzido As String
        Private _NomeExtenso As String
        Private _FK_GrupoOpcaoDisciplinar As Integer
        Private _Pk_MatrizCurricular As Integer
        Private _Numero_Turno As Integer
        Private _Pk_OfertaTurno As Integer
        Private _FK_OfertaCurricular As Integer

        Public Property Activa() As Boolean
            Get
                Return _Activa
            End Get
            Set(ByVal Value As Boolean)
                _Activa = Value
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

        Public Property FK_Disciplina() As Integer
            Get
                Return _FK_Disciplina
            End Get
            Set(ByVal Value As Integer)
                _FK_Disciplina = Value
            End Set
        End Property

        Public Property NomeReduzido() As String
            Get
                Return _NomeReduzido
            End Get
            Set(ByVal Value As String)
                _NomeReduzido = Value
            End Set
        End Property

        Public Property NomeExtenso() As String
            Get
                Return _NomeExtenso
            End Get
            Set(ByVal Value As String)
                _NomeExtenso = Value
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

        Public Property Numero_Turno() As Integer
            Get
                Return _Numero_Turno
            End Get
            Set(ByVal Value As Integer)
                _Numero_Turno = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the earlier properties, these two are declared without parentheses, which makes
        ''' no difference to callers.
        ''' </summary>
        Public Property Pk_OfertaTurno As Integer
            Get
                Return _Pk_OfertaTurno
            End Get
            Set(ByVal value As Integer)
                _Pk_OfertaTurno = value
            End Set
        End Property

        Public Property FK_OfertaCurricular As Integer
            Get
                Return _FK_OfertaCurricular
            End Get
            Set(ByVal value As Integer)
                _FK_OfertaCurricular = value
            End Set
        End Property

        ''' <summary>
        ''' Several neighbouring parameters share the Integer type, so their order matters. Swapping
        ''' FKTurma and FKDisciplina, or PkOfertaTurno and FKOfertaCurricular, still compiles and
        ''' stores the keys in the wrong fields. Values go straight to the backing fields and bypass
        ''' the setters.
        ''' </summary>
        Public Sub New(ByVal Activa As Boolean, ByVal FKTurma As Integer, ByVal FKDisciplina As Integer, ByVal NomeReduzido As String, ByVal NomeExtenso As String, ByVal FKGrupoOpcaoDisciplinar As Integer, ByVal PkMatrizCurricular As Integer, ByVal NumeroTurno As Integer, PkOfertaTurno As Integer, FKOfertaCurricular As Integer)
            _Activa = Activa
            _FK_Turma = FKTurma
            _FK_Disciplina = FKDisciplina
            _NomeReduzido = NomeReduzido
            _NomeExtenso = NomeExtenso
            _FK_GrupoOpcaoDisciplinar = FKGrupoOpcaoDisciplinar
            _Pk_MatrizCurricular = PkMatrizCurricular
            _Numero_Turno = NumeroTurno
            _Pk_OfertaTurno = PkOfertaTurno
            _FK_OfertaCurricular = FKOfertaCurricular
        End Sub

        ''' <summary>
        ''' Leaves Activa False, every key 0 and both names Nothing until the setters are used.
        ''' </summary>
        Public Sub New()
        End Sub

    End Class
End Namespace
