' Groups a list of notifications under one pair of professor keys, a date and a type, so they
' travel together as a single object. The constructor fills the backing fields directly, and each
' property only reads or writes one field without checks.
Namespace DALDTOs
    Public Class DTONotificacaoProfessor

        Private _Fk_ProfessorPro As Integer
        Private _Fk_ProfessorAlunos As Integer
        Private _Data As Date
        Private _Tipo As String
        Private _Notificacoes As List(Of DTONotificacoes)


        Public Property Fk_ProfessorPro() As Integer
            Get
                Return Me._Fk_ProfessorPro
            End Get
            Set(value As Integer)
                Me._Fk_ProfessorPro = value
            End Set
        End Property
        Public Property Fk_ProfessorAlunos() As Integer
            Get
                Return Me._Fk_ProfessorAlunos
            End Get
            Set(value As Integer)
                Me._Fk_ProfessorAlunos = value
            End Set
        End Property


        Public Property Data() As Date
            Get
                Return Me._Data
            End Get
            Set(value As Date)
                Me._Data = value
            End Set
        End Property

        Public Property Tipo() As String
            Get
                Return Me._Tipo
            End Get
            Set(value As String)
                Me._Tipo = value
            End Set
        End Property

        Public Property Notificacoes() As List(Of DTONotificacoes)
            Get
                Return Me._Notificacoes
            End Get
            Set(ByVal value As List(Of DTONotificacoes))
                Me._Notificacoes = value
            End Set
        End Property

        ''' <summary>
        ''' The first parameter is the Alunos key and the second is the Pro key, which is the
        ''' reverse of the field order above; both are Integers, so swapping them at a call site
        ''' compiles without warning.
        ''' </summary>
        Public Sub New(idProfessorAlunos As Integer, idProfessorPro As Integer, dataNotificacao As Date, tipoNotificacao As String,
                       listaNotificacoes As List(Of DTONotificacoes))

            Me._Fk_ProfessorAlunos = idProfessorAlunos
            Me._Fk_ProfessorPro = idProfessorPro
            Me._Data = dataNotificacao
            Me._Tipo = tipoNotificacao
            ' The list reference is stored as given rather than copied, so later changes the
            ' caller makes to that list show up here, and a Nothing argument leaves Notificacoes
            ' as Nothing.
            Me._Notificacoes = listaNotificacoes

        End Sub
    End Class
End Namespace
