' Holds one email attachment: its own key, the key of the sent email it belongs to, the file name
' and the file content as bytes. Properties wrap private fields set together by the constructor.
Namespace DALDTOs
Public Class DTOAnexoEmail
    Private _PK_AnexoEmail As Integer
    Private _FK_EmailEnviado As Integer
    Private _Nome_Anexo As String
    ''' <summary>
    ''' The byte array is kept by reference, both in the constructor and in the setter. Changes made
    ''' through another reference to the same array change this attachment's content. A Nothing
    ''' array is accepted.
    ''' </summary>
    Private _Ficheiro_Anexo As Byte()

    Public Property PK_AnexoEmail As Integer
        Get
            Return _PK_AnexoEmail
        End Get
        Set(value As Integer)
            _PK_AnexoEmail = value
        End Set
    End Property
    Public Property FK_EmailEnviado As Integer
        Get
            Return _FK_EmailEnviado
        End Get
        Set(value As Integer)
            _FK_EmailEnviado = value
        End Set
    End Property
    Public Property Nome_Anexo As String
        Get
            Return _Nome_Anexo
        End Get
        Set(value As String)
            _Nome_Anexo = value
        End Set
    End Property
    Public Property Ficheiro_Anexo As Byte()
        Get
            Return _Ficheiro_Anexo
        End Get
        Set(value As Byte())
            _Ficheiro_Anexo = value
        End Set
    End Property

    ''' <summary>
    ''' FKEmailEnviado links the attachment to its sent email; the constructor does not check that
    ''' the name or content are present.
    ''' </summary>
    Public Sub New(PKAnexoEmail As Integer, FKEmailEnviado As Integer, NomeAnexo As String, FicheiroAnexo As Byte())
        _PK_AnexoEmail = PKAnexoEmail
        _FK_EmailEnviado = FKEmailEnviado
        _Nome_Anexo = NomeAnexo
        _Ficheiro_Anexo = FicheiroAnexo
    End Sub
End Class
End Namespace
