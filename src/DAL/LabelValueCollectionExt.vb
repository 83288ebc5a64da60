' Extends LabelValueCollection with a lookup that passes a Fk_FiltroTabela match to myGroupBy.
Namespace DAL
Partial Public Class LabelValueCollection

    Public Function GetByFiltroTabela(ByVal Fk_FiltroTabela As Integer) As LabelValueCollection
        Return Me.myGroupBy(Function(item) item.Value.Fk_FiltroTabela = Fk_FiltroTabela)
    End Function

End Class
End Namespace
