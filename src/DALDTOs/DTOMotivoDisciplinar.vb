' Holds a key, a Codigo and a Designacao for one MotivoDisciplinar. All three are set together in
' the constructor and stay editable afterwards through wrapper properties over private fields.
Namespace DALDTOs
Public Class DTOMotivoDisciplinar
    Private _PK_MotivoDisciplinar As Integer
    Private _Codigo As String
    Private _Designacao As String

    Public Property PK_MotivoDisciplinar() As Integer
        Get
            Return _PK_MotivoDisciplinar
        End Get
        Set(ByVal value As Integer)
            _PK_MotivoDisciplinar = value
        End Set
    End Property

    Public Property Codigo() As String
        Get
            Return _Codigo
        End Get
        Set(ByVal value As String)
            _Codigo = value
        End Set
    End Property

    Public Property Designacao() As String
        Get
            Return _Designacao
        End Get
        Set(ByVal value As String)
            _Designacao = value
        End Set
    End Property

    ''' <summary>
    ''' CodigoMotivo and DesignacaoMotivo are both Strings, so swapping them compiles. Neither is
    ''' trimmed or checked for Nothing before being stored.
    ''' </summary>
    Public Sub New(PKMotivoDisciplinar As Integer, _
                    CodigoMotivo As String, _
                    DesignacaoMotivo As String)

        Me._PK_MotivoDisciplinar = PKMotivoDisciplinar
        Me._Codigo = CodigoMotivo
        Me._Designacao = DesignacaoMotivo
    End Sub
End Class
End Namespace
