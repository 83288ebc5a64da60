' Declares an empty class whose only member is a parameterless constructor.
Imports System.Data.SqlClient
Imports SubSonic

Namespace DALIDENT
Public Class SPs
        Public Sub New()
    
    End Sub


End Class
End Namespace
