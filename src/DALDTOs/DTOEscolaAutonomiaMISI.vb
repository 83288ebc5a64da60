' Holds one autonomy record of a school: its key, an autonomy description, a teaching level code
' and a date kept as text. Values come in through the constructor and are read or replaced through
' field-backed properties.
Namespace DALDTOs
Public Class DTOEscolaAutonomiaMISI

    ''' <summary>
    ''' DataAutonomia is a String, so whatever date format the caller uses is kept as given.
    ''' </summary>
    Public Sub New(PKEscolaAutonomia As Integer, AutonomiaPedagogica As String, NivelEnsino As Integer, DataAutonomia As String)
        _PK_EscolaAutonomia = PKEscolaAutonomia
        _Autonomia_Pedagogica = AutonomiaPedagogica
        _Nivel_Ensino = NivelEnsino
        _Data_Autonomia = DataAutonomia
    End Sub

    Private _PK_EscolaAutonomia As Integer
    Public Property PK_EscolaAutonomia() As Integer
        Get
            Return _PK_EscolaAutonomia
        End Get
        Set(ByVal value As Integer)
            _PK_EscolaAutonomia = value
        End Set
    End Property

    Private _Autonomia_Pedagogica As String
    Public Property Autonomia_Pedagogica() As String
        Get
            Return _Autonomia_Pedagogica
        End Get
        Set(ByVal value As String)
            _Autonomia_Pedagogica = value
        End Set
    End Property

    ''' <summary>
    ''' Nivel_Ensino is a bare Integer code; nothing here restricts it to a known range.
    ''' </summary>
    Private _Nivel_Ensino As Integer
    Public Property Nivel_Ensino() As Integer
        Get
            Return _Nivel_Ensino
        End Get
        Set(ByVal value As Integer)
            _Nivel_Ensino = value
        End Set
    End Property

    Private _Data_Autonomia As String
    Public Property Data_Autonomia() As String
        Get
            Return _Data_Autonomia
        End Get
        Set(ByVal value As String)
            _Data_Autonomia = value
        End Set
    End Property

End Class
End Namespace
