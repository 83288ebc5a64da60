' Holds one agenda item of a minute: its key, plus the OrdemTrabalhos text stored as Descricao.
Namespace DALDTOs
Public Class DTOActasOrdemTrabalho
    Property PK_EquipaPedagogicaActasOrdemTrabalhos As Integer
    Property Descricao As String

    Sub New(PKEquipaPedagogicaActasOrdemTrabalhos As Integer, OrdemTrabalhos As String)
        Me.PK_EquipaPedagogicaActasOrdemTrabalhos = PKEquipaPedagogicaActasOrdemTrabalhos
        Me.Descricao = OrdemTrabalhos
    End Sub
End Class
End Namespace
