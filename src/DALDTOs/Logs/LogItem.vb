' Defines a base log entry with client IP, payload object, author and creation time. It also
' defines a schedule entry that adds class, subject, teacher, date range and application fields.
Imports GalmelioMais.Core.Shared

Namespace DALDTOs.Logs

    Public Class LogItem

        Public Property IP As String
        Public Property Obj As [Object]
        Public Property CreatedBy As String
        Public Property CreatedOn As DateTime

        ''' <summary>
        ''' The empty constructor leaves every property at its default, so CreatedOn stays
        ''' DateTime.MinValue until it is set.
        ''' </summary>
        Public Sub New()
        End Sub

    End Class

    Public Class LogHorarioItem
        Inherits LogItem

        Public Property Description As String
        Public Property AnoTurma As String
        Public Property Turma As String
        Public Property Disciplina As String
        Public Property Professor As String
        ''' <summary>
        ''' Both dates are nullable, so an entry can leave out either end of the range.
        ''' </summary>
        Public Property DataInicio As DateTime?
        Public Property DataTermo As DateTime?

        Public Property Aplicacao As AppItem

        Public Sub New()
        End Sub

    End Class

End Namespace
