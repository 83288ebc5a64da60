Imports System.Collections.Generic
Imports BriteRix.DALDTOs

Public Class ComparadorDTOPercursoEscolarAluno
    Implements IComparer(Of DTOPercursoEscolarAluno)

    ''' <summary>
    ''' Ascending by AnoLectivo_Inteiro with 0 placed first, ahead even of negative values: 2015, 0,
    ''' 2014 sorts as 0, 2014, 2015.
    ''' </summary>
    Public Function Compare(ByVal x As DTOPercursoEscolarAluno, ByVal y As DTOPercursoEscolarAluno) As Integer Implements IComparer(Of DTOPercursoEscolarAluno).Compare

        ' Checked ahead of the zero tests so two records both at 0 compare equal; otherwise
        ' Compare(x, y) and Compare(y, x) would both return -1.
        If x.AnoLectivo_Inteiro = y.AnoLectivo_Inteiro Then
            Return 0
        ElseIf x.AnoLectivo_Inteiro = 0 Then
            Return -1
        ElseIf y.AnoLectivo_Inteiro = 0 Then
            Return 1
        ElseIf x.AnoLectivo_Inteiro > y.AnoLectivo_Inteiro Then
            Return 1
        ElseIf x.AnoLectivo_Inteiro < y.AnoLectivo_Inteiro Then
            Return -1
        Else
            Return 0
        End If


    End Function
End Class
