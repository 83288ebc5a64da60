Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the Cursos_Ufcd_Profissional class.
''' </summary>
<Serializable()> _
Public Class Cursos_Ufcd_ProfissionalCollection
	Inherits ActiveList(Of Cursos_Ufcd_Profissional, Cursos_Ufcd_ProfissionalCollection)

End Class
End Namespace
