Namespace DALDTOs
''' <summary>
''' The underscore-prefixed members are public auto-properties, not fields. The constructor assigns
''' through them, and callers reach them by these exact names.
''' </summary>
Public Class DTODisciplina

    ''' <summary>
    ''' Pk_Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Public Property _PKDisciplina As Integer

    ''' <summary>
    ''' Nome_Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Public Property _NomeDisciplina As String

    ''' <summary>
    ''' Sigla Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Public Property _SiglaDisciplina As String

    ''' <summary>
    ''' Codigo_MISI
    ''' </summary>
    ''' <remarks></remarks>
    Public Property _CodigoMISI As String

    Public Sub New(PKDisciplina As Integer, NomeDisciplina As String, SiglaDisciplina As String, CodigoMISI As String)

        _PKDisciplina = PKDisciplina
        _NomeDisciplina = NomeDisciplina
        _SiglaDisciplina = SiglaDisciplina
        _CodigoMISI = CodigoMISI

    End Sub

End Class
End Namespace
