' Carries four values as auto-properties: an Integer key, an Integer month value, its name text
' and a Boolean flag; the single constructor takes them in that order, so no parameterless
' instance exists.
Namespace DALDTOs
  Public Class DTOEstatutoAlunoMesBloqueado

#Region "Propriedades"
    Public Property _PKEstatutoAlunoMesBloqueado As Integer
    Public Property _Mes As Integer
    Public Property _NomeMes As String
    Public Property _MesBloqueado As Boolean
#End Region

#Region "Construtor"
    Sub New(PKEstatutoAlunoMesBloqueado As Integer, Mes As Integer, NomeMes As String, MesBloqueado As Boolean)
      _PKEstatutoAlunoMesBloqueado = PKEstatutoAlunoMesBloqueado
      _Mes = Mes
      _NomeMes = NomeMes
      _MesBloqueado = MesBloqueado
    End Sub
#End Region
  End Class
End Namespace
