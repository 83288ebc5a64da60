Imports GalmelioDal.Net.Data
Partial Public Class AREA

End Class
