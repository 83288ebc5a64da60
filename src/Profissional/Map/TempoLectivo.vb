' Read-only two-way lookup between a lesson period number and its PK for one school year, loaded
' once by the constructor.
Imports GalmelioMais.Core.Extensions.Data.DataRows
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core

Namespace Profissional.Map
Public Class TempoLectivo

    Const qTempos As String = "select distinct Tempo, PK_AnoLectivoTempoLectivo " &
                    "from D_AnoLectivo " &
                    "join D_AnoLectivoTempoLectivoTurma on  PK_AnoLectivo = FK_AnoLectivo " &
                    "where Ano = @anoLectivo"


    Dim tempos As New Dictionary(Of String, Integer)

    Public Sub New(anoLectivo As Integer)
        Dim dt = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, qTempos, SQL.Parameter("anoLectivo", anoLectivo))

        For Each dr As DataRow In dt.Rows
            Dim tempo = dr.Try(Of String)("Tempo")
            Dim pk = dr.Try(Of Integer)("PK_AnoLectivoTempoLectivo", 0)
            ' Keys are the Tempo text as returned, and a later row with the same Tempo overwrites
            ' the earlier pk.
            tempos(tempo) = pk
        Next

    End Sub

    Public Function GetPkFor(tempo As Integer) As Integer
        ' The Integer is converted to text for the lookup, so 3 finds "3" but not "03"; a missing
        ' key gives 0.
        If Not tempos.ContainsKey(tempo) Then Return 0
        Return tempos(tempo)
    End Function

    Public Function GetTempoFor(pk As Integer) As Integer
        For Each kvp In tempos
            ' Linear scan that returns the first key with this pk, converted to Integer; no match
            ' gives 0.
            If kvp.Value = pk Then Return kvp.Key
        Next
        Return 0
    End Function

End Class
End Namespace
