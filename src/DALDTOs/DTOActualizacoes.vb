' Holds one version entry: its key, the version as text and as a number, and the update date as a
' string. Each property is a plain pass-through to a private field, with no validation. The
' constructor fills the fields directly, so nothing runs beyond storing the four values.
Namespace DALDTOs
Public Class DTOActualizacoes
    Private _PK_Versao As Integer
    Private _Versao_Texto As String
    Private _Versao_Numero As Integer
    Private _Data_Actualizou As String

    Public Property PK_Versao As Integer
        Get
            Return Me._PK_Versao
        End Get
        Set(ByVal value As Integer)
            Me._PK_Versao = value
        End Set
    End Property

    Public Property Versao_Texto As String
        Get
            Return Me._Versao_Texto
        End Get
        Set(ByVal value As String)
            Me._Versao_Texto = value
        End Set
    End Property

    Public Property Versao_Numero As Integer
        Get
            Return Me._Versao_Numero
        End Get
        Set(ByVal value As Integer)
            Me._Versao_Numero = value
        End Set
    End Property

    Public Property Data_Actualizou As String
        Get
            Return Me._Data_Actualizou
        End Get
        Set(ByVal value As String)
            Me._Data_Actualizou = value
        End Set
    End Property

    ''' <summary>
    ''' The argument order matches the field order: key, text, number, then date.
    ''' </summary>
    Sub New(ByVal PKVersao As Integer, ByVal VersaoTexto As String, ByVal VersaoNumero As Integer, ByVal DataActualizou As String)
        Me._PK_Versao = PKVersao
        Me._Versao_Texto = VersaoTexto
        Me._Versao_Numero = VersaoNumero
        Me._Data_Actualizou = DataActualizou
    End Sub
End Class
End Namespace
