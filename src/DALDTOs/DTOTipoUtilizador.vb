' Maps one user type row: its key, an integer type code separate from the key, and a description.
Namespace DALDTOs
Public Class DTOTipoUtilizador

    Private _PK_TipoUtilizador As Integer
    Property PK_TipoUtilizador() As Integer
        Get
            Return _PK_TipoUtilizador
        End Get
        Set(ByVal value As Integer)
            _PK_TipoUtilizador = value
        End Set
    End Property

    Private _Tipo As Integer
    Property Tipo() As Integer
        Get
            Return _Tipo
        End Get
        Set(ByVal value As Integer)
            _Tipo = value
        End Set
    End Property

    Private _Descricao As String
    Property Descricao() As String
        Get
            Return _Descricao
        End Get
        Set(ByVal value As String)
            _Descricao = value
        End Set
    End Property

    ''' <summary>
    ''' The Nome argument is stored in Descricao and TipoUtil in Tipo; no other constructor exists,
    ''' so all three values must be supplied.
    ''' </summary>
    Public Sub New(PKTipoUtilizador As Integer, TipoUtil As Integer, Nome As String)
        _PK_TipoUtilizador = PKTipoUtilizador
	    _Tipo = TipoUtil
	    _Descricao = Nome
    End Sub
End Class
End Namespace
