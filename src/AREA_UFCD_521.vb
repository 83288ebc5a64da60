Imports SubSonic.Schema
Imports SubSonic.DataProviders

Partial Public Class AREA_UFCD_521
    Inherits Object

End Class
