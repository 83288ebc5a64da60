' Totals one absence type for an interim synthesis, identified by its type key and short code.
Namespace DALDTOs
    Public Class DTOSinteseIntercalarFalta

        Public Property _PKSinteseIntercalarFalta As Integer
        Public Property _FKTipoFalta As Integer
        Public Property _SiglaFalta As String
        ''' <summary>
        ''' Days and hours are Double, so fractional totals such as 1.5 days can be stored. The two
        ''' totals are held independently; neither is derived from the other.
        ''' </summary>
        Public Property _TotalDias As Double
        Public Property _TotalHoras As Double

        Public Sub New(PKSinteseIntercalarFalta As Integer, _
                       FKTipoFalta As Integer, _
                       SiglaFalta As String, _
                       TotalDias As Double, _
                       TotalHoras As Double)

            Me._PKSinteseIntercalarFalta = PKSinteseIntercalarFalta
            Me._FKTipoFalta = FKTipoFalta
            Me._SiglaFalta = SiglaFalta
            Me._TotalDias = TotalDias
            Me._TotalHoras = TotalHoras
        End Sub
    End Class
End Namespace
