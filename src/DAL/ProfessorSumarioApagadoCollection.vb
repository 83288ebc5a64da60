Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the ProfessorSumarioApagado class.
''' </summary>
<Serializable()> _
Public Class ProfessorSumarioApagadoCollection
	Inherits ActiveList(Of ProfessorSumarioApagado, ProfessorSumarioApagadoCollection)

End Class
End Namespace
