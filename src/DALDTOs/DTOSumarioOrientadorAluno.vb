' Holds one summary record with its key, date, start and end hours as strings, text and a
' summary-type key; the single constructor stores every value unchecked.
Namespace DALDTOs
Public Class DTOSumarioOrientadorAluno
    Private _PK_SumarioOrientadorAluno As Integer
    Property PK_SumarioOrientadorAluno() As Integer
        Get
            Return _PK_SumarioOrientadorAluno
        End Get
        Set(ByVal value As Integer)
            _PK_SumarioOrientadorAluno = value
        End Set
    End Property

    Private _DataSumario As Date
    Property DataSumario() As Date
        Get
            Return _DataSumario
        End Get
        Set(ByVal value As Date)
            _DataSumario = value
        End Set
    End Property

    ''' <summary>
    ''' Hours are kept as text; nothing here parses them or checks that Hora_Inicio comes before
    ''' Hora_Fim.
    ''' </summary>
    Private _Hora_Inicio As String
    Property Hora_Inicio() As String
        Get
            Return _Hora_Inicio
        End Get
        Set(ByVal value As String)
            _Hora_Inicio = value
        End Set
    End Property

    Private _Hora_Fim As String
    Property Hora_Fim() As String
        Get
            Return _Hora_Fim
        End Get
        Set(ByVal value As String)
            _Hora_Fim = value
        End Set
    End Property

    Private _Sumario As String
    Property Sumario() As String
        Get
            Return _Sumario
        End Get
        Set(ByVal value As String)
            _Sumario = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other members this is an auto-property whose own name starts with an underscore,
    ''' so its hidden backing field is __FKTipoSumario; the constructor sets it through the property
    ''' setter.
    ''' </summary>
    Public Property _FKTipoSumario As Integer

    Public Sub New(PKSumarioOrientadorAluno As Integer, Data As Date, HoraInicio As String, HoraFim As String, Texto As String, FKTipoSumario As Integer)
        _PK_SumarioOrientadorAluno = PKSumarioOrientadorAluno
	    _DataSumario = Data
	    _Hora_Inicio = HoraInicio
	    _Hora_Fim = HoraFim
	    _Sumario = Texto
        _FKTipoSumario = FKTipoSumario
    End Sub
End Class
End Namespace
