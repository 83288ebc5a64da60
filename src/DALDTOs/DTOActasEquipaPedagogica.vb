' Holds the header data of one team minute: its key, date and time as strings, president and
' secretary each as an id plus a display name, and the locked and has-attachments flags. The
' constructor sets every property from its arguments, mapping numAta to Numero.
Namespace DALDTOs
Public Class DTOActasEquipaPedagogica

    Property PK_EquipaPedagogicaActas As Integer
    Property Data As String
    Property Hora As String
    Property FK_Presidente As Integer
    Property Presidente As String
    Property FK_Secretario As Integer
    Property Secretario As String
    Property ActaBloqueada As Boolean
    Property Tem_Anexos As Boolean
    ''' <summary>
    ''' Numero is text, not an integer.
    ''' </summary>
    Property Numero As String

    Sub New(PKEquipaPedagogicaActas As Integer, DataActa As String, HoraActa As String, FKPresidente As Integer, PresidenteActa As String, _
            FKSecretario As Integer, SecretarioActa As String, Bloqueada As Boolean, TemAnexos As Boolean, numAta As String)

        Me.PK_EquipaPedagogicaActas = PKEquipaPedagogicaActas
        Me.Data = DataActa
        Me.Hora = HoraActa
        Me.FK_Presidente = FKPresidente
        Me.Presidente = PresidenteActa
        Me.FK_Secretario = FKSecretario
        Me.Secretario = SecretarioActa
        Me.ActaBloqueada = Bloqueada
        Me.Tem_Anexos = TemAnexos
        Me.Numero = numAta

    End Sub

End Class
End Namespace
