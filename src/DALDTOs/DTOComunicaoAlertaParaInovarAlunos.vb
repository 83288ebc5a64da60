' Carries four values for one recipient: a professor key, an email address, a subject and a body.
' They are set through the constructor.
Namespace DALDTOs
Public Class DTOComunicaoAlertaParaInovarAlunos

#Region "Construtor"

    ''' <summary>
    ''' Construtor
    ''' </summary>
    Public Sub New(FKProfessorDestinatario As Integer, EmailDestinatario As String, AssuntoComunicao As String, DescricaoComunicao As String)

        _FKProfessorDestinatario = FKProfessorDestinatario
        _EmailDestinatario = EmailDestinatario
        _AssuntoComunicao = AssuntoComunicao
        _DescricaoComunicao = DescricaoComunicao
    End Sub

#End Region

#Region "Propriedades"
    ''' <summary>
    ''' These are public auto-properties, even though the leading underscore makes them look like
    ''' fields. The constructor assigns them directly, and outside code can read and write them by
    ''' these names.
    ''' </summary>
    Public Property _FKProfessorDestinatario As Integer
    Public Property _EmailDestinatario As String
    Public Property _AssuntoComunicao As String
    Public Property _DescricaoComunicao As String
#End Region

End Class
End Namespace
