' Sort rules for lists of DTOs, each written as an IComparer for List.Sort or similar. The student
' and email comparers order by name after passing it through StripAccents and UCase. Other
' comparers order by order number or process number, by subject order with a shift-offer
' tie-break, by event date and period descending, or by measure date descending and then subject
' name. The student comparers create a fresh UtilService for every comparison and keep no state
' between calls. Several comparers put an empty name or a zero key before every other value.
Imports BriteRix.DAL
Imports BriteRix.DALDTOs

Public Class ComparadorDTOAlunosTurma
    Implements IComparer(Of DALDTOs.DTOListaAlunosDirectorTurma)

    ''' <summary>
    ''' Equal normalized names return 0 before anything else. Otherwise an empty name goes first,
    ''' and only then are the normalized strings compared. For example, "ana" and "ANA" both become
    ''' "ANA" under UCase and tie.
    ''' </summary>
    Function Compare(ByVal x As DALDTOs.DTOListaAlunosDirectorTurma, ByVal y As DALDTOs.DTOListaAlunosDirectorTurma) As Integer Implements System.Collections.Generic.IComparer(Of BriteRix.DALDTOs.DTOListaAlunosDirectorTurma).Compare
        Dim utilService As New DAL.UtilService
        If UCase(utilService.StripAccents(x.NomeAluno)) = UCase(utilService.StripAccents(y.NomeAluno)) Then
            Return 0
        ElseIf x.NomeAluno = "" Then
            Return -1
        ElseIf y.NomeAluno = "" Then
            Return 1
        ElseIf UCase(utilService.StripAccents(x.NomeAluno)) > UCase(utilService.StripAccents(y.NomeAluno)) Then
            Return 1
        ElseIf UCase(utilService.StripAccents(x.NomeAluno)) < UCase(utilService.StripAccents(y.NomeAluno)) Then
            Return -1
        Else
            Return 0
        End If

    End Function
End Class

Public Class ComparadorDTOAlunosTurmaEmail
    Implements IComparer(Of DALDTOs.DTOAlunoTurmaParaEmail)

    ''' <summary>
    ''' Same ordering as the student-list comparer above, applied to the email DTO's NomeAluno.
    ''' </summary>
    Function Compare(ByVal x As DALDTOs.DTOAlunoTurmaParaEmail, ByVal y As DALDTOs.DTOAlunoTurmaParaEmail) As Integer Implements System.Collections.Generic.IComparer(Of BriteRix.DALDTOs.DTOAlunoTurmaParaEmail).Compare
        Dim utilService As New DAL.UtilService
        If UCase(utilService.StripAccents(x.NomeAluno)) = UCase(utilService.StripAccents(y.NomeAluno)) Then
            Return 0
        ElseIf x.NomeAluno = "" Then
            Return -1
        ElseIf y.NomeAluno = "" Then
            Return 1
        ElseIf UCase(utilService.StripAccents(x.NomeAluno)) > UCase(utilService.StripAccents(y.NomeAluno)) Then
            Return 1
        ElseIf UCase(utilService.StripAccents(x.NomeAluno)) < UCase(utilService.StripAccents(y.NomeAluno)) Then
            Return -1
        Else
            Return 0
        End If

    End Function
End Class

Public Class ComparadorDTOAlunosTurmaOrdem
    Implements IComparer(Of DALDTOs.DTOListaAlunosDirectorTurma)

    ''' <summary>
    ''' Ascending NumOrdem, with 0 forced ahead of every non-zero value. For example, 0 compared
    ''' with -2 returns -1, so 0 sorts first even though it is numerically larger.
    ''' </summary>
    Function Compare(ByVal x As DALDTOs.DTOListaAlunosDirectorTurma, ByVal y As DALDTOs.DTOListaAlunosDirectorTurma) As Integer Implements System.Collections.Generic.IComparer(Of BriteRix.DALDTOs.DTOListaAlunosDirectorTurma).Compare

        If x.NumOrdem = y.NumOrdem Then
            Return 0
        ElseIf x.NumOrdem = 0 Then
            Return -1
        ElseIf y.NumOrdem = 0 Then
            Return 1
        ElseIf x.NumOrdem > y.NumOrdem Then
            Return 1
        ElseIf x.NumOrdem < y.NumOrdem Then
            Return -1
        Else
            Return 0
        End If

    End Function
End Class

Public Class ComparadorDTOAlunosTurmaProcesso
    Implements IComparer(Of DALDTOs.DTOListaAlunosDirectorTurma)

    ''' <summary>
    ''' Ascending Processo with the same rule: a zero process number sorts before any non-zero one,
    ''' including negatives.
    ''' </summary>
    Function Compare(ByVal x As DALDTOs.DTOListaAlunosDirectorTurma, ByVal y As DALDTOs.DTOListaAlunosDirectorTurma) As Integer Implements System.Collections.Generic.IComparer(Of BriteRix.DALDTOs.DTOListaAlunosDirectorTurma).Compare

        If x.Processo = y.Processo Then
            Return 0
        ElseIf x.Processo = 0 Then
            Return -1
        ElseIf y.Processo = 0 Then
            Return 1
        ElseIf x.Processo > y.Processo Then
            Return 1
        ElseIf x.Processo < y.Processo Then
            Return -1
        Else
            Return 0
        End If

    End Function
End Class

Public Class ComparadorDTODisciplinasTurmaMenuSumario
    Implements IComparer(Of DALDTOs.DTODisciplinasProfessorMenuSumariosWeb)

    ''' <summary>
    ''' Ascending Ordem_Disciplina, with a zero order placed first. Within the same order, an entry
    ''' with FK_OfertaTurno 0 goes after one with a shift offer. For example, two entries both at
    ''' order 2, where x has offer 0 and y has offer 7, return 1, so y comes first.
    ''' </summary>
    Function Compare(ByVal x As DALDTOs.DTODisciplinasProfessorMenuSumariosWeb, ByVal y As DALDTOs.DTODisciplinasProfessorMenuSumariosWeb) As Integer Implements System.Collections.Generic.IComparer(Of BriteRix.DALDTOs.DTODisciplinasProfessorMenuSumariosWeb).Compare

        ' This tie-break only runs when the orders match. If both offers are zero, or both are
        ' non-zero, control falls through to the order checks below, which then return 0.
        If x.Ordem_Disciplina = y.Ordem_Disciplina Then
            If x.FK_OfertaTurno = 0 AndAlso y.FK_OfertaTurno <> 0 Then
                Return 1
            ElseIf y.FK_OfertaTurno = 0 AndAlso x.FK_OfertaTurno <> 0 Then
                Return -1
            End If
        End If
        If x.Ordem_Disciplina = 0 AndAlso y.Ordem_Disciplina <> 0 Then
            Return -1
        ElseIf y.Ordem_Disciplina = 0 AndAlso x.Ordem_Disciplina <> 0 Then
            Return 1
        ElseIf x.Ordem_Disciplina > y.Ordem_Disciplina Then
            Return 1
        ElseIf x.Ordem_Disciplina < y.Ordem_Disciplina Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

Namespace DALDTOs
Public Class ComparadorDTOEventoDecrescenteDataTempo
    Implements IComparer(Of DTOEvento)

    ''' <summary>
    ''' Newest Data first. On the same Data, the higher FK_TempoLectivo comes first, so the events
    ''' of 5 March periods 3 and 1 sort as period 3, then period 1, then anything from 4 March.
    ''' </summary>
    Function Compare(ByVal x As DTOEvento, ByVal y As DTOEvento) As Integer Implements System.Collections.Generic.IComparer(Of DTOEvento).Compare

        If x.Data > y.Data Then
            Return -1
        ElseIf x.Data < y.Data Then
            Return 1
        Else
            If x.FK_TempoLectivo > y.FK_TempoLectivo Then
                Return -1
            ElseIf x.FK_TempoLectivo < y.FK_TempoLectivo Then
                Return 1
            Else
                Return 0
            End If
        End If

    End Function
End Class

Public Class ComparadorDTOMedidasCorretivas

    Implements IComparer(Of DTOMedidasCorretivasRecuperacao)

    ''' <summary>
    ''' Newest measure day first. Only the date part of CDateMinha's result is compared, so 09:00
    ''' and 17:00 on the same day tie and fall through to the subject name.
    ''' </summary>
    Function Compare(ByVal x As DTOMedidasCorretivasRecuperacao, ByVal y As DTOMedidasCorretivasRecuperacao) As Integer Implements System.Collections.Generic.IComparer(Of DTOMedidasCorretivasRecuperacao).Compare

        Dim utilService As New DAL.UtilService

        If DAL.UtilService.CDateMinha(x.Data_Medida).Date > DAL.UtilService.CDateMinha(y.Data_Medida).Date Then
            Return -1
        ElseIf DAL.UtilService.CDateMinha(x.Data_Medida).Date < DAL.UtilService.CDateMinha(y.Data_Medida).Date Then
            Return 1
        Else
            ' Same-day measures are ordered ascending by subject name, after StripAccents and
            ' UCase.
            If UCase(utilService.StripAccents(x.Nome_Disciplina)) > UCase(utilService.StripAccents(y.Nome_Disciplina)) Then
                Return 1
            ElseIf UCase(utilService.StripAccents(x.Nome_Disciplina)) < UCase(utilService.StripAccents(y.Nome_Disciplina)) Then
                Return -1
            Else
                Return 0
            End If
        End If

    End Function
End Class

End Namespace
