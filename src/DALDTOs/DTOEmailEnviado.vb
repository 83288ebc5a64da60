' Records one sent e-mail: sender and recipient, subject, body, the program type, class and
' teacher it relates to, whether sending succeeded with any error text, and its attachments. The
' constructor fills all fourteen public fields in one call.
Namespace DALDTOs
Public Class DTOEmailEnviado

    ''' <summary>
    ''' These are public fields rather than properties, so data-binding or serialization code that
    ''' only looks at properties will not see them.
    ''' </summary>
    Public PK_EmailEnviado As Integer
    Public Tipo_Programa As String
    Public FK_Turma As Integer
    Public FK_Professor As Integer
    ''' <summary>
    ''' NIF_Professor is an Integer, so any leading zeros in the source value are not kept.
    ''' </summary>
    Public NIF_Professor As Integer
    Public Data_Envio As Date
    Public Email_De As String
    Public Email_Para As String
    Public Assunto_Email As String
    Public Texto_Email As String
    Public Nome_Destinatario As String
    Public Envio_Sucesso As Boolean
    Public ErroEnvio As String
    Public Anexos_Email As List(Of DTOAnexoEmail)

    Public Sub New(PKEmailEnviado As Integer, TipoPrograma As String, FKTurma As Integer, FKProfessor As Integer,
                   NIFProfessor As Integer, DataEnvio As Date, EmailDe As String, EmailPara As String, AssuntoEmail As String, TextoEmail As String,
                   NomeDestinatario As String, EnvioSucesso As Boolean, ErroEnvio As String, AnexosEmail As List(Of DTOAnexoEmail))

        Me.PK_EmailEnviado = PKEmailEnviado
        Me.Tipo_Programa = TipoPrograma
        Me.FK_Turma = FKTurma
        Me.FK_Professor = FKProfessor
        Me.NIF_Professor = NIFProfessor
        Me.Data_Envio = DataEnvio
        Me.Email_De = EmailDe
        Me.Email_Para = EmailPara
        Me.Assunto_Email = AssuntoEmail
        Me.Texto_Email = TextoEmail
        Me.Nome_Destinatario = NomeDestinatario
        Me.Envio_Sucesso = EnvioSucesso
        ' Me is required here because the parameter ErroEnvio has the same name as the field;
        ' without it the parameter would be assigned to itself and the field would stay Nothing.
        Me.ErroEnvio = ErroEnvio
        ' The attachment list is stored by reference and may be Nothing; callers must check before
        ' iterating Anexos_Email.
        Me.Anexos_Email = AnexosEmail
    End Sub

End Class
End Namespace
