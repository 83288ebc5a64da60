' Groups twelve values into one object: five integer keys, one integer number, and six text fields
' for module, exam date, time, room and teacher. Each private field is reached only through a
' read-write property that stores and returns the value unchanged, with no checks. The single
' constructor fills every field at once. Instances share no state, and after construction any
' property may be set in any order.
Namespace DALDTOs
    Public Class DTOCalendarioEpocaRecuperacao

#Region "Variaveis Privadas"
        ''' <summary>
        ''' The integer fields hold whatever the constructor or setters pass. Since the constructor
        ''' assigns all of them, the default 0 appears only if a caller passes 0.
        ''' </summary>
        Private _PK_CalendarioEpocaRecuperacao As Integer
        Private _FK_EpocaRecuperacao As Integer
        Private _FK_Disciplina As Integer
        Private _FK_Modulo As Integer
        ''' <summary>
        ''' String fields may hold Nothing or an empty string. Nothing in this class replaces them
        ''' with a default, so readers of these properties must handle both.
        ''' </summary>
        Private _Codigo_Modulo As String
        Private _Numero_Modulo As Integer
        Private _Nome_Modulo As String
        ''' <summary>
        ''' Date and time are kept as text, not DateTime, so no format is enforced. Ordering by them
        ''' compares characters: under ordinal comparison, "10/02" sorts before "9/02" because '1'
        ''' precedes '9'.
        ''' </summary>
        Private _Data_Prova As String
        Private _Hora_Prova As String
        Private _Sala_Prova As String
        Private _FK_Professor As Integer
        Private _Nome_Professor As String
#End Region

#Region "Propriedades"
        ''' <summary>
        ''' Every property follows the same pattern: the getter returns the backing field and the
        ''' setter overwrites it, with no validation or change notification.
        ''' </summary>
        Public Property PK_CalendarioEpocaRecuperacao() As Integer
            Get
                Return _PK_CalendarioEpocaRecuperacao
            End Get
            Set(ByVal value As Integer)
                _PK_CalendarioEpocaRecuperacao = value
            End Set
        End Property
        Public Property FK_EpocaRecuperacao() As Integer
            Get
                Return _FK_EpocaRecuperacao
            End Get
            Set(ByVal value As Integer)
                _FK_EpocaRecuperacao = value
            End Set
        End Property
        Public Property FK_Disciplina() As Integer
            Get
                Return _FK_Disciplina
            End Get
            Set(ByVal value As Integer)
                _FK_Disciplina = value
            End Set
        End Property
        Public Property FK_Modulo() As Integer
            Get
                Return _FK_Modulo
            End Get
            Set(ByVal value As Integer)
                _FK_Modulo = value
            End Set
        End Property
        Public Property Codigo_Modulo() As String
            Get
                Return _Codigo_Modulo
            End Get
            Set(ByVal value As String)
                _Codigo_Modulo = value
            End Set
        End Property
        Public Property Numero_Modulo() As Integer
            Get
                Return _Numero_Modulo
            End Get
            Set(ByVal value As Integer)
                _Numero_Modulo = value
            End Set
        End Property
        Public Property Nome_Modulo() As String
            Get
                Return _Nome_Modulo
            End Get
            Set(ByVal value As String)
                _Nome_Modulo = value
            End Set
        End Property
        ''' <summary>
        ''' Any string is accepted here, including one that is not a date. Callers that need a real
        ''' date must parse the value themselves.
        ''' </summary>
        Public Property Data_Prova() As String
            Get
                Return _Data_Prova
            End Get
            Set(ByVal value As String)
                _Data_Prova = value
            End Set
        End Property
        Public Property Hora_Prova() As String
            Get
                Return _Hora_Prova
            End Get
            Set(ByVal value As String)
                _Hora_Prova = value
            End Set
        End Property
        Public Property Sala_Prova() As String
            Get
                Return _Sala_Prova
            End Get
            Set(ByVal value As String)
                _Sala_Prova = value
            End Set
        End Property
        Public Property FK_Professor() As Integer
            Get
                Return _FK_Professor
            End Get
            Set(ByVal value As Integer)
                _FK_Professor = value
            End Set
        End Property
        Public Property Nome_Professor() As String
            Get
                Return _Nome_Professor
            End Get
            Set(ByVal value As String)
                _Nome_Professor = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Declaring this parameterized Sub New means Visual Basic generates no parameterless
        ''' constructor, so every caller must supply all twelve values. The arguments are positional
        ''' and several share a type, such as the string fields. Swapping two of them compiles but
        ''' stores them in the wrong properties.
        ''' </summary>
        Sub New(ByVal PKCalendarioEpocaRecuperacao As Integer, _
                ByVal FKEpocaRecuperacao As Integer, _
                ByVal FKDisciplina As Integer, _
                ByVal FKModulo As Integer, _
                ByVal CodigoModulo As String, _
                ByVal NumeroModulo As Integer, _
                ByVal NomeModulo As String, _
                ByVal DataProva As String, _
                ByVal HoraProva As String, _
                ByVal SalaProva As String, _
                ByVal FKProfessor As Integer, _
                ByVal NomeProfessor As String)
            ' The fields are assigned in the same order as the parameter list, one to one, so each
            ' property reads back exactly the argument given at construction.
            _PK_CalendarioEpocaRecuperacao = PKCalendarioEpocaRecuperacao
            _FK_EpocaRecuperacao = FKEpocaRecuperacao
            _FK_Disciplina = FKDisciplina
            _FK_Modulo = FKModulo
            _Codigo_Modulo = CodigoModulo
            _Numero_Modulo = NumeroModulo
            _Nome_Modulo = NomeModulo
            _Data_Prova = DataProva
            _Hora_Prova = HoraProva
            _Sala_Prova = SalaProva
            _FK_Professor = FKProfessor
            _Nome_Professor = NomeProfessor
        End Sub
    End Class
End Namespace
