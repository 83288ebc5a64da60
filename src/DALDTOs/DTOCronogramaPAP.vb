' Holds one schedule step: its key, a phase description, an activity description, a deadline as
' text, and a course key. The constructor sets all five values, each behind a private field with a
' public read/write property that does no checking.
Namespace DALDTOs
Public Class DTOCronogramaPAP

#Region "Construtor"

    ''' <summary>
    ''' Fase and Actividade are two separate strings, so several entries can share a phase with
    ''' different activities.
    ''' </summary>
    Public Sub New(PKCronogramaPAP As Integer, DescricaoFase As String, DescricaoActividade As String, DataLimite As String, FKCurso As Integer)

        _PK_CronogramaPAP = PKCronogramaPAP
        _Descricao_Fase = DescricaoFase
        _Descricao_Actividade = DescricaoActividade
        _Data_Limite = DataLimite
        _FK_Curso = FKCurso

    End Sub

#End Region

#Region "Propriedades"

    Private _PK_CronogramaPAP As Integer
    Public Property PK_CronogramaPAP() As Integer
        Get
            Return _PK_CronogramaPAP
        End Get
        Set(ByVal value As Integer)
            _PK_CronogramaPAP = value
        End Set
    End Property

    Private _Descricao_Fase As String
    Public Property Descricao_Fase() As String
        Get
            Return _Descricao_Fase
        End Get
        Set(ByVal value As String)
            _Descricao_Fase = value
        End Set
    End Property

    Private _Descricao_Actividade As String
    Public Property Descricao_Actividade() As String
        Get
            Return _Descricao_Actividade
        End Get
        Set(ByVal value As String)
            _Descricao_Actividade = value
        End Set
    End Property

    ''' <summary>
    ''' The deadline is a string, not a Date. Sorting or comparing deadlines needs the caller to
    ''' parse them in a known format.
    ''' </summary>
    Private _Data_Limite As String
    Public Property Data_Limite() As String
        Get
            Return _Data_Limite
        End Get
        Set(ByVal value As String)
            _Data_Limite = value
        End Set
    End Property

    Private _FK_Curso As Integer
    Public Property FK_Curso() As Integer
        Get
            Return _FK_Curso
        End Get
        Set(ByVal value As Integer)
            _FK_Curso = value
        End Set
    End Property

#End Region

End Class
End Namespace
