#Region " Namespace dependencies "

Imports System.Data.SqlClient
Imports SubSonic
Imports SubSonic.Utilities
#End Region

Namespace DALMiretec

#Region " SPs "

    '''<summary>
    ''' The SPs class.
    '''</summary>
    Public Class SPs
	End Class

#End Region

End Namespace
