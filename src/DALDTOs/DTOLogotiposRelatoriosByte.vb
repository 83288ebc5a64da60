' Mirrors DTOLogotiposRelatorios with the same five members, getters, setters and constructor
' order, but keeps each logo as a raw byte array instead of an Image. The arrays are stored by
' reference, not copied, so later changes made through the caller's array show up here.
Namespace DALDTOs
Public Class DTOLogotiposRelatoriosByte
    ''' <summary>
    ''' No property decodes or checks these bytes; an empty or Nothing array passes through
    ''' unchanged.
    ''' </summary>
    Private _Logotipo_Escola As Byte()
    Private _Logotipo_ME As Byte()
    Private _Logotipo_MT As Byte()
    Private _Logotipo_FSE As Byte()
    Private _LogotipoEscola_Direita As Boolean

    Public Property Logotipo_Escola() As Byte()
        Get
            Return _Logotipo_Escola
        End Get
        Set(ByVal value As Byte())
            _Logotipo_Escola = value
        End Set
    End Property
    Public Property Logotipo_ME() As Byte()
        Get
            Return _Logotipo_ME
        End Get
        Set(ByVal value As Byte())
            _Logotipo_ME = value
        End Set
    End Property
    Public Property Logotipo_MT() As Byte()
        Get
            Return _Logotipo_MT
        End Get
        Set(ByVal value As Byte())
            _Logotipo_MT = value
        End Set
    End Property
    Public Property Logotipo_FSE() As Byte()
        Get
            Return _Logotipo_FSE
        End Get
        Set(ByVal value As Byte())
            _Logotipo_FSE = value
        End Set
    End Property
    Public Property LogotipoEscola_Direita() As Boolean
        Get
            Return _LogotipoEscola_Direita
        End Get
        Set(ByVal value As Boolean)
            _LogotipoEscola_Direita = value
        End Set
    End Property

    ''' <summary>
    ''' Parameter order matches DTOLogotiposRelatorios, so code converting between the two classes
    ''' can pass the four logos and the flag positionally.
    ''' </summary>
    Public Sub New(ByVal LogotipoEscola As Byte(), ByVal LogotipoME As Byte(), ByVal LogotipoMT As Byte(), ByVal LogotipoFSE As Byte(), ByVal LogotipoEscolaDireita As Boolean)
        _Logotipo_Escola = LogotipoEscola
        _Logotipo_ME = LogotipoME
        _Logotipo_MT = LogotipoMT
        _Logotipo_FSE = LogotipoFSE
        _LogotipoEscola_Direita = LogotipoEscolaDireita
    End Sub

End Class
End Namespace
