' Holds one document attached to a student: identifiers, a date, issuing entity, subject and file
' name, plus the file content as raw bytes. The constructor fills every backing field, and each
' property afterwards reads or replaces its field with no validation.
Namespace DALDTOs
Public Class DTODocumentoAluno

    ''' <summary>
    ''' DataDocumento is passed as a String, so whatever format the caller produces is kept
    ''' verbatim; nothing here turns it into a Date.
    ''' </summary>
    Public Sub New(PKDocumentoAluno As Integer, FKAluno As Integer, DataDocumento As String, EntidadeDocumento As String,
                   AssuntoDocumento As String, NomeFicheiro As String, DocumentoAluno As Byte())

        _PK_DocumentoAluno = PKDocumentoAluno
        _FK_Aluno = FKAluno
        _Data_Documento = DataDocumento
        _Entidade_Documento = EntidadeDocumento
        _Assunto_Documento = AssuntoDocumento
        _Nome_Ficheiro = NomeFicheiro
        ' The byte array is stored by reference, so later writes into the caller's array change
        ' Documento_Aluno too; pass a copy if the original buffer will be reused.
        _Documento_Aluno = DocumentoAluno

    End Sub

    Private _PK_DocumentoAluno As Integer
    Public Property PK_DocumentoAluno() As Integer
        Get
            Return _PK_DocumentoAluno
        End Get
        Set(ByVal value As Integer)
            _PK_DocumentoAluno = value
        End Set
    End Property

    Private _FK_Aluno As Integer
    Public Property FK_Aluno() As Integer
        Get
            Return _FK_Aluno
        End Get
        Set(ByVal value As Integer)
            _FK_Aluno = value
        End Set
    End Property

    Private _Data_Documento As String
    Public Property Data_Documento() As String
        Get
            Return _Data_Documento
        End Get
        Set(ByVal value As String)
            _Data_Documento = value
        End Set
    End Property

    Private _Entidade_Documento As String
    Public Property Entidade_Documento() As String
        Get
            Return _Entidade_Documento
        End Get
        Set(ByVal value As String)
            _Entidade_Documento = value
        End Set
    End Property

    Private _Assunto_Documento As String
    Public Property Assunto_Documento() As String
        Get
            Return _Assunto_Documento
        End Get
        Set(ByVal value As String)
            _Assunto_Documento = value
        End Set
    End Property

    ''' <summary>
    ''' Nome_Ficheiro is independent of Documento_Aluno; nothing checks that the name matches the
    ''' stored bytes or that either is non-empty.
    ''' </summary>
    Private _Nome_Ficheiro As String
    Public Property Nome_Ficheiro() As String
        Get
            Return _Nome_Ficheiro
        End Get
        Set(ByVal value As String)
            _Nome_Ficheiro = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here limits the array size, so a large file is held whole in memory for as long as
    ''' this object lives.
    ''' </summary>
    Private _Documento_Aluno As Byte()
    Public Property Documento_Aluno() As Byte()
        Get
            Return _Documento_Aluno
        End Get
        Set(ByVal value As Byte())
            _Documento_Aluno = value
        End Set
    End Property

End Class
End Namespace
