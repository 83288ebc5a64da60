' Groups one period number of a class group's week into six DTOHorarioDatas slots, Segunda through
' Sabado. The slots are set after the empty constructor, and a day that is never assigned stays
' Nothing.
Namespace DALDTOs
    Public Class DTOHorarioSemanal
        Public Sub New()

        End Sub
        Public Property Tempo As Integer
        Public Property Segunda As DTOHorarioDatas
        Public Property Terca As DTOHorarioDatas
        Public Property Quarta As DTOHorarioDatas
        Public Property Quinta As DTOHorarioDatas
        Public Property Sexta As DTOHorarioDatas
        Public Property Sabado As DTOHorarioDatas
        Public Property FK_Turma As Integer

    End Class
End Namespace
