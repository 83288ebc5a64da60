' Describes a room by key, name, abbreviation and active flag, with a shared factory that copies
' another instance while blanking its name.
Namespace DALDTOs
    Public Class DTOHorarioSala

        Public Property PK_Sala As Integer
        Public Property Sala As String
        Public Property Abreviatura As String
        Public Property Activa As Boolean

        Public Sub New(ByVal PKSala As Integer, ByVal Sala As String, ByVal Abreviatura As String, ByVal Activa As Boolean)
            _PK_Sala = PKSala
            _Sala = Sala
            _Abreviatura = Abreviatura
            Me.Activa = Activa
        End Sub

        ''' <summary>
        ''' Returns Nothing for a Nothing argument. Otherwise it returns a new object with the same
        ''' key, abbreviation and flag, but with Sala set to an empty string.
        ''' </summary>
        Public Shared Function FromGalmelioServicesDTOHorarioSala(ByVal dto As DTOHorarioSala) As DTOHorarioSala
            If IsNothing(dto) Then Return Nothing
            Return New DTOHorarioSala(dto.Pk_Sala, "", dto.Abreviatura, dto.Activa)
        End Function

    End Class
End Namespace
