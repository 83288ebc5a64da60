Namespace DAL

#Region "Custom Methods"

#End Region

End Namespace
