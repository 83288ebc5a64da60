' Holds one teacher agenda entry. It carries the subject name and id, the teacher and class ids, a
' description, a Date day with start and end hours kept as strings, and a creation timestamp.
Namespace DALDTOs
Public Class DTOAgendaProfessor

    Property Disciplina As String
    Property IDDisciplina As Integer
    Property IDProfessor As Integer
    Property Pk_ProfessorAgenda As Integer
    Property Descricao As String
    Property IDTurma As Integer
    Property Dia As Date
    Property HoraInicio As String
    Property HoraTermo As String
    Property CreatedOn As Date


    ''' <summary>
    ''' The parameter order differs from the property order. The key comes first and the description
    ''' fifth, so positional callers must follow this signature.
    ''' </summary>
    Sub New(PkProfessorAgenda As Integer, NomeDisciplina As String, PKDisciplina As Integer, PKProfessor As Integer, descricao As String, idTurma As Integer, dia As Date, horaInicio As String, horaTermo As String, createdOn As Date)
        Me.Pk_ProfessorAgenda = PkProfessorAgenda
        Me.Disciplina = NomeDisciplina
        Me.IDDisciplina = PKDisciplina
        Me.IDProfessor = PKProfessor
        Me.IDTurma = idTurma
        Me.Dia = dia
        Me.HoraInicio = horaInicio
        Me.HoraTermo = horaTermo
        Me.CreatedOn = createdOn
        Me.Descricao = descricao
    End Sub
End Class
End Namespace
