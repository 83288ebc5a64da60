Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Xml.XPath


Partial Public Class AREA_UFCD_215
End Class
