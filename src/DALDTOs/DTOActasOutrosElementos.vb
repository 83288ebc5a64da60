' Describes an extra participant in a minute: key, subject, teacher name, linked user id and
' e-mail. The constructor sets the stored properties.
Namespace DALDTOs
Public Class DTOActasOutrosElementos

    Property PK_EquipaPedagogicaActasOutrosElementos As Integer
    Property Disciplina As String
    Property Professor As String
    ''' <summary>
    ''' Derived on every read rather than stored: it is True exactly when FK_Utilizador is 0.
    ''' Changing FK_Utilizador changes it immediately.
    ''' </summary>
    ReadOnly Property ElementoLivre As Boolean
        Get
            Return FK_Utilizador = 0
        End Get
    End Property
    Property FK_Utilizador As Integer
    Property EMail As String

    Sub New(PKEquipaPedagogicaActasOutrosElementos As Integer, OutroDisciplina As String, OutroProfessor As String, fkUtilizador As Integer, eMail As String)
        Me.PK_EquipaPedagogicaActasOutrosElementos = PKEquipaPedagogicaActasOutrosElementos
        Me.Disciplina = OutroDisciplina
        Me.Professor = OutroProfessor
        Me.FK_Utilizador = fkUtilizador
        Me.EMail = eMail
    End Sub
End Class
End Namespace
