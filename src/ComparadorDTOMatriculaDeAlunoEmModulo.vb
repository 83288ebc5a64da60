Imports System.Collections.Generic
Imports BriteRix.DALDTOs

Public Class ComparadorDTOMatriculaDeAlunoEmModulo
    Implements IComparer(Of DTOMatriculaDeAlunoEmModulo)

    ''' <summary>
    ''' Ascending by Ordem, but 0 goes before every other value, negatives included: 3, 0, 1 sorts
    ''' as 0, 1, 3.
    ''' </summary>
    Public Function Compare(ByVal x As DTOMatriculaDeAlunoEmModulo, ByVal y As DTOMatriculaDeAlunoEmModulo) As Integer Implements IComparer(Of DTOMatriculaDeAlunoEmModulo).Compare

        ' Tested before the zero checks so two items that both have Ordem 0 compare as equal
        ' rather than each claiming to go first.
        If x.Ordem = y.Ordem Then
            Return 0
        ElseIf x.Ordem = 0 Then
            Return -1
        ElseIf y.Ordem = 0 Then
            Return 1
        ElseIf x.Ordem > y.Ordem Then
            Return 1
        ElseIf x.Ordem < y.Ordem Then
            Return -1
        Else
            Return 0
        End If


    End Function
End Class
