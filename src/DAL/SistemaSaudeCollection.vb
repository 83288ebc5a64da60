Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the SistemaSaude class.
''' </summary>
<Serializable()> _
Public Class SistemaSaudeCollection
	Inherits ActiveList(Of SistemaSaude, SistemaSaudeCollection)

End Class
End Namespace
