Imports GalmelioDAL.Net.Data
Imports GalmelioDAL.Net
Imports Galmelio.Comum.Framework
Partial Public Class AREA_UFCD_811

End Class
