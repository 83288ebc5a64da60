' Declares SPs in the DALIMAGENS namespace as an empty class with no members.
Imports System.Data.SqlClient
Imports SubSonic
Imports SubSonic.utilities

Namespace DALIMAGENS
Public Class SPs
End Class
End Namespace
