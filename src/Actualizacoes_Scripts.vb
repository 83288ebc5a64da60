Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Net.Mail
Imports SubSonic
Imports GalmelioContasReceberDAL
Imports GalmelioFinanceiroDAL
Imports GalmelioIntegracaoRestDAL
Imports GalmelioMais.Core.Data

Partial Public Class Actualizacoes_Scripts
End Class
