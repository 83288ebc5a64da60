Imports SubSonic
Imports System.Data.Common

Namespace DAL
''' <summary>
''' The SPs class.
''' </summary>
Public Class SPs
	''' <summary>
	''' The class has no members besides this empty constructor.
	''' </summary>
	Public Sub New()
	End Sub
	
End Class
End Namespace
