Imports System.Collections.Generic
Imports BriteRix.DAL
Imports BriteRix.DALDTOs

''' <summary>
''' Comparador para ordenação por nome do professor para apresentar na lista de disciplinas por semestre
''' </summary>
''' <remarks></remarks>
Public Class ComparadorDTOProfessores
    Implements IComparer(Of DTOProfessoresNotificacoes)

    ''' <summary>
    ''' Compares names accent-stripped and upper-cased, so names differing only by accents or case
    ''' count as equal.
    ''' </summary>
    Public Function Compare(ByVal x As DTOProfessoresNotificacoes, ByVal y As DTOProfessoresNotificacoes) As Integer Implements IComparer(Of DTOProfessoresNotificacoes).Compare
        'critério de ordenação ordem crescente
        Dim util As New UtilService

        If UCase(util.StripAccents(x.NomeProfessor)) = UCase(util.StripAccents(y.NomeProfessor)) Then
            Return 0
        ElseIf x.NomeProfessor = "" Then
            Return -1
        ElseIf y.NomeProfessor = "" Then
            Return 1
        ElseIf UCase(util.StripAccents(x.NomeProfessor)) > UCase(util.StripAccents(y.NomeProfessor)) Then
            Return 1
        ElseIf UCase(util.StripAccents(x.NomeProfessor)) < UCase(util.StripAccents(y.NomeProfessor)) Then
            Return -1
        Else
            Return 0
        End If

    End Function
End Class
