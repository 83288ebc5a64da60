' Holds one notification row: its own key, two professor keys, a date, a time, a type, a subject,
' the text and an attachments flag. DTONotificacaoProfessor collects instances of this class in
' its Notificacoes list. The constructor sets every backing field, and each property then simply
' reads or writes one field without validation.
Namespace DALDTOs
    Public Class DTONotificacoes
        Private _Pk_Notificacao As Integer
        Private _Fk_ProfessorAlunos As Integer
        Private _Fk_ProfessorPro As Integer
        Private _Data As Date
        Private _Tipo As String
        Private _Assunto As String
        Private _Anexos As Boolean
        Private _Notificacao As String

        ''' <summary>
        ''' The time is kept as a String separate from the Date field, and this class never combines
        ''' the two or checks them against each other.
        ''' </summary>
        Private _Hora As String
        ''' <summary>
        ''' This property reads and writes _Fk_ProfessorPro, the same field the constructor fills
        ''' from idProfessorPro, and it is the only public access to that value.
        ''' </summary>
        Public Property Pk_ProfessorPro() As Integer
            Get
                Return Me._Fk_ProfessorPro
            End Get
            Set(value As Integer)
                Me._Fk_ProfessorPro = value
            End Set
        End Property
        Public Property Hora() As String
            Get
                Return Me._Hora
            End Get
            Set(ByVal value As String)
                Me._Hora = value
            End Set
        End Property

        Public Property Pk_Notificacao() As Integer
            Get
                Return Me._Pk_Notificacao
            End Get
            Set(ByVal value As Integer)
                Me._Pk_Notificacao = value
            End Set
        End Property
        Public Property Fk_ProfessorAlunos() As Integer
            Get
                Return Me._Fk_ProfessorAlunos
            End Get
            Set(ByVal value As Integer)
                Me._Fk_ProfessorAlunos = value
            End Set
        End Property


        Public Property Data() As Date
            Get
                Return Me._Data
            End Get
            Set(ByVal value As Date)
                Me._Data = value
            End Set
        End Property

        Public Property Tipo() As String
            Get
                Return Me._Tipo
            End Get
            Set(ByVal value As String)
                Me._Tipo = value
            End Set
        End Property

        Public Property Assunto() As String
            Get
                Return Me._Assunto
            End Get
            Set(ByVal value As String)
                Me._Assunto = value
            End Set
        End Property

        Public Property Anexos() As Boolean
            Get
                Return Me._Anexos
            End Get
            Set(ByVal value As Boolean)
                Me._Anexos = value
            End Set
        End Property

        Public Property Notificacao() As String
            Get
                Return Me._Notificacao
            End Get
            Set(ByVal value As String)
                Me._Notificacao = value
            End Set
        End Property

        ''' <summary>
        ''' Arguments are positional. temAnexos comes before the subject, unlike the field order,
        ''' and the type, subject, text and time are all Strings, so a misordered call still
        ''' compiles but stores text in the wrong property.
        ''' </summary>
        Public Sub New(ByVal idNotificacao As Integer, ByVal idProfessorAlunos As Integer, ByVal idProfessorPro As Integer, ByVal dataNotificacao As Date, ByVal tipoNotificacao As String, ByVal temAnexos As Boolean, ByVal assuntoNotificacao As String, ByVal textoNotificacao As String, ByVal horaNotificacao As String)
            Me._Pk_Notificacao = idNotificacao
            Me._Fk_ProfessorAlunos = idProfessorAlunos
            Me._Fk_ProfessorPro = idProfessorPro
            Me._Data = dataNotificacao
            Me._Tipo = tipoNotificacao
            Me._Assunto = assuntoNotificacao
            Me._Anexos = temAnexos
            Me._Notificacao = textoNotificacao
            Me._Hora = horaNotificacao
        End Sub


    End Class
End Namespace
