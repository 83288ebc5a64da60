Imports SubSonic
Imports SubSonic.SqlQuery
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Db

Namespace DAL

    Partial Public Class ImpressoesServiceNew


#Region "Relatorio Medidas Corretivas/Recuperação Sumários"

#End Region


#Region "Avaliacao Trimestral"

#End Region

    End Class
End Namespace
