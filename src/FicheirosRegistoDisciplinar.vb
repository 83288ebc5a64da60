' Holds one attached file: its bytes, name and description, with string identifiers and an integer
' IDLigacao link.
Imports Microsoft.VisualBasic
Public Class FicheirosRegistoDisciplinar

    Public Property ID As String
    Public Property IDFile As String
    Public Property IDLigacao As Integer
    Public Property File As Byte()
    Public Property FileNAme As String
    Public Property Description As String
End Class
