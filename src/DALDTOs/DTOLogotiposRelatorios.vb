' Bundles four report logo images and a placement flag so one object can carry them together. Each
' property is a plain get/set pair over a private field, and the constructor fills all five at
' once. Image is a reference type, so the object keeps the caller's instances rather than copies,
' and disposing one elsewhere also affects what this object returns.
Namespace DALDTOs
Public Class DTOLogotiposRelatorios
    Private _Logotipo_Escola As System.Drawing.Image
    Private _Logotipo_ME As System.Drawing.Image
    Private _Logotipo_MT As System.Drawing.Image
    Private _Logotipo_FSE As System.Drawing.Image
    ''' <summary>
    ''' Only stored; nothing in this class reads the flag or positions any image by it.
    ''' </summary>
    Private _LogotipoEscola_Direita As Boolean

    Public Property Logotipo_Escola() As System.Drawing.Image
        Get
            Return _Logotipo_Escola
        End Get
        Set(ByVal value As System.Drawing.Image)
            _Logotipo_Escola = value
        End Set
    End Property
    Public Property Logotipo_ME() As System.Drawing.Image
        Get
            Return _Logotipo_ME
        End Get
        Set(ByVal value As System.Drawing.Image)
            _Logotipo_ME = value
        End Set
    End Property
    Public Property Logotipo_MT() As System.Drawing.Image
        Get
            Return _Logotipo_MT
        End Get
        Set(ByVal value As System.Drawing.Image)
            _Logotipo_MT = value
        End Set
    End Property
    Public Property Logotipo_FSE() As System.Drawing.Image
        Get
            Return _Logotipo_FSE
        End Get
        Set(ByVal value As System.Drawing.Image)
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
    ''' Any image argument may be Nothing and is kept as is, so readers of these properties have to
    ''' handle a missing logo.
    ''' </summary>
    Public Sub New(ByVal LogotipoEscola As System.Drawing.Image, ByVal LogotipoME As System.Drawing.Image, ByVal LogotipoMT As System.Drawing.Image, ByVal LogotipoFSE As System.Drawing.Image, ByVal LogotipoEscolaDireita As Boolean)
        _Logotipo_Escola = LogotipoEscola
        _Logotipo_ME = LogotipoME
        _Logotipo_MT = LogotipoMT
        _Logotipo_FSE = LogotipoFSE
        _LogotipoEscola_Direita = LogotipoEscolaDireita
    End Sub

End Class
End Namespace
