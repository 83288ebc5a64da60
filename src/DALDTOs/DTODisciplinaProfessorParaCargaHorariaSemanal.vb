Namespace DALDTOs
''' <summary>
''' DTO para utilização na CargaHorariaSemanal.aspx/.class
''' </summary>
''' <remarks></remarks>
Public Class DTODisciplinaProfessorParaCargaHorariaSemanal

    ''' <summary>
    ''' PK do Professor
    ''' </summary>
    ''' <remarks></remarks>
    Public Property FK_Professor As Integer

    ''' <summary>
    ''' PK da Turma
    ''' </summary>
    ''' <remarks></remarks>
    Public Property FK_Turma As Integer

    ''' <summary>
    ''' PK da Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Public Property FK_Disciplina As Integer

    ''' <summary>
    ''' PK do turno referente ao horário onde a disciplina está inserida
    ''' </summary>
    ''' <remarks></remarks>
    Public Property FK_OfertaTurno As Integer

    ''' <summary>
    ''' Cargo Horária para a cadeira no turno de atribuição
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CargaHoraria As Double

End Class
End Namespace
