' Carries one training action as plain values. These are its key, its type code and type
' description, its start and end dates, its designation, entity, duration, objectives, and whether
' it was carried out. The constructor copies each argument into the matching property.
Namespace DALDTOs
Public Class DTOAccaoFormacaoMISI


    Property PK_AccaoFormacaoMISI As Integer
    Property Tipo_Accao As String
    Property Descricao_TipoAccao As String
    ''' <summary>
    ''' The dates stay as strings. Nothing here parses or checks them, so their format is whatever
    ''' the caller supplies.
    ''' </summary>
    Property Data_Inicio As String
    Property Data_Fim As String
    Property Designacao_Accao As String
    Property Entidade_Accao As String
    Property Duracao_Accao As Integer
    Property Objectivos_Accao As String
    Property Accao_Realizada As Boolean

    Sub New(ByVal PKAccaoFormacaoMISI As Integer, ByVal TipoAccao As String, ByVal DescricaoTipoAccao As String, ByVal DataInicio As String, _
            ByVal DataFim As String, ByVal DesignacaoAccao As String, ByVal EntidadeAccao As String, ByVal DuracaoAccao As Integer, _
            ByVal ObjectivosAccao As String, ByVal AccaoRealizada As Boolean)
        Me.PK_AccaoFormacaoMISI = PKAccaoFormacaoMISI
        Me.Tipo_Accao = TipoAccao
        Me.Descricao_TipoAccao = DescricaoTipoAccao
        Me.Data_Inicio = DataInicio
        Me.Data_Fim = DataFim
        Me.Designacao_Accao = DesignacaoAccao
        Me.Entidade_Accao = EntidadeAccao
        Me.Duracao_Accao = DuracaoAccao
        Me.Objectivos_Accao = ObjectivosAccao
        Me.Accao_Realizada = AccaoRealizada
    End Sub

End Class
End Namespace
