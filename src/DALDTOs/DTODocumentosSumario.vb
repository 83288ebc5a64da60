' Holds one file attached to a summary record: its key, the owning summary key, file name,
' description and binary content. The constructor sets all five backing fields, and the properties
' then give plain read and write access to them.
Namespace DALDTOs
Public Class DTODocumentosSumario

    Public Sub New(PKDocumentoSumario As Integer, FKSumario As Integer, NomeFicheiro As String, DescricaoDocumento As String, DocumentoBinario As Byte())
        _PK_DocumentoSumario = PKDocumentoSumario
        _FK_Sumario = FKSumario
        _Nome_Ficheiro = NomeFicheiro
        _Descricao_Documento = DescricaoDocumento
        ' DocumentoBinario is kept as the same array object, not a copy, so changes made through
        ' the caller's reference are visible through Documento.
        _Documento = DocumentoBinario
    End Sub

    Private _PK_DocumentoSumario As Integer
    Public Property PK_DocumentoSumario() As Integer
        Get
            Return _PK_DocumentoSumario
        End Get
        Set(ByVal value As Integer)
            _PK_DocumentoSumario = value
        End Set
    End Property

    Private _FK_Sumario As Integer
    Public Property FK_Sumario() As Integer
        Get
            Return _FK_Sumario
        End Get
        Set(ByVal value As Integer)
            _FK_Sumario = value
        End Set
    End Property

    Private _Nome_Ficheiro As String
    Public Property Nome_Ficheiro() As String
        Get
            Return _Nome_Ficheiro
        End Get
        Set(ByVal value As String)
            _Nome_Ficheiro = value
        End Set
    End Property

    Private _Descricao_Documento As String
    Public Property Descricao_Documento() As String
        Get
            Return _Descricao_Documento
        End Get
        Set(ByVal value As String)
            _Descricao_Documento = value
        End Set
    End Property

    ''' <summary>
    ''' Documento may be Nothing if the caller passed Nothing; consumers should check before reading
    ''' its length.
    ''' </summary>
    Private _Documento As Byte()
    Public Property Documento() As Byte()
        Get
            Return _Documento
        End Get
        Set(ByVal value As Byte())
            _Documento = value
        End Set
    End Property

End Class
End Namespace
