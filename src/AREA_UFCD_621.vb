Imports SisoDb
Imports System.Web
Imports GalmelioMais.Core
Imports System.Data.SqlClient
Imports ServiceStack.Text
Imports SubSonic


Partial Public Class AREA_UFCD_621
End Class
