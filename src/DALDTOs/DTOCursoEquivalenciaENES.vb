' Pairs a course key and name with a code string, all set by the constructor as public
' auto-properties.
Namespace DALDTOs
Public Class DTOCursoEquivalenciaENES

#Region "Construtor"
    Public Sub New(idCurso As Integer, nome As String, cENES As String)
        Me.PK_Curso = idCurso
        Me.NomeCurso = nome
        Me.CodENES = cENES

    End Sub

#Region "Propriedades"

    Public Property PK_Curso() As Integer
    Public Property NomeCurso() As String

    Public Property CodENES() As String


#End Region

#End Region

End Class
End Namespace
