' Holds one row of thirty-nine values: a name and a status string, twelve Integer slot values each
' paired with a key of the same number, nine counters, three Integer identifiers and a group
' string. The single constructor takes all thirty-nine values by position and copies each one
' unchanged to its auto-property.
Namespace DALDTOs
Public Class DTOFaltasAlunoDirectorTurma

#Region "Propriedades"

  Public Property Disciplina As String
  Public Property SitDisciplina As String
  ''' <summary>
  ''' The slot count is fixed at twelve, and Tempo N pairs with PK_Tempo N, so adding a slot means a
  ''' new pair of properties, two constructor parameters and two assignments.
  ''' </summary>
  Public Property Tempo1 As Integer
  Public Property Tempo2 As Integer
  Public Property Tempo3 As Integer
  Public Property Tempo4 As Integer
  Public Property Tempo5 As Integer
  Public Property Tempo6 As Integer
  Public Property Tempo7 As Integer
  Public Property Tempo8 As Integer
  Public Property Tempo9 As Integer
  Public Property Tempo10 As Integer
  Public Property Tempo11 As Integer
  Public Property Tempo12 As Integer
  ''' <summary>
  ''' All counters here are Double except FaltaMx, which is Integer, so code that treats them alike
  ''' must convert that one.
  ''' </summary>
  Public Property FaltaI As Double
  Public Property FaltaJ As Double
  Public Property FaltaD As Double
  Public Property FaltaM As Double
  Public Property Falta_Pontualidade As Double
  Public Property FaltaMi As Double
  Public Property FaltaMx As Integer
  Public Property Faltas_RecuperaI As Double
  Public Property Faltas_RecuperaJ As Double
  Public Property PK_Tempo1 As Integer
  Public Property PK_Tempo2 As Integer
  Public Property PK_Tempo3 As Integer
  Public Property PK_Tempo4 As Integer
  Public Property PK_Tempo5 As Integer
  Public Property PK_Tempo6 As Integer
  Public Property PK_Tempo7 As Integer
  Public Property PK_Tempo8 As Integer
  Public Property PK_Tempo9 As Integer
  Public Property PK_Tempo10 As Integer
  Public Property PK_Tempo11 As Integer
  Public Property PK_Tempo12 As Integer
  Public Property IDDisciplina As Integer
  Public Property IDLinhaMatricula As Integer
  Public Property ID_ComponenteFormacao As Integer
  Public Property _GrupoFaltaApoio As String

#End Region

#Region "Construtor"

  Public Sub New(
      NomeDisciplina As String,
      SituacaoMatricula As String,
      T1 As Integer,
      T2 As Integer,
      T3 As Integer,
      T4 As Integer,
      T5 As Integer,
      T6 As Integer,
      T7 As Integer,
      T8 As Integer,
      T9 As Integer,
      T10 As Integer,
      T11 As Integer,
      T12 As Integer,
      FaltaI As Double,
      FaltaJ As Double,
      FaltaD As Double,
      FaltaM As Double,
      FaltaPontualidade As Double,
      TipoFaltaMi As Double,
      TipoFaltaMx As Integer,
      FaltasRecuperaI As Double,
      FaltasRecuperaJ As Double,
      PKT1 As Integer,
      PKT2 As Integer,
      PKT3 As Integer,
      PKT4 As Integer,
      PKT5 As Integer,
      PKT6 As Integer,
      PKT7 As Integer,
      PKT8 As Integer,
      PKT9 As Integer,
      PKT10 As Integer,
      PKT11 As Integer,
      PKT12 As Integer,
      PKDisciplina As Integer,
      PKLinhaMatricula As Integer,
      IDComponenteFormacao As Integer,
      GrupoFaltaApoio As String)

    ' Several parameter names differ from their properties (NomeDisciplina to Disciplina,
    ' SituacaoMatricula to SitDisciplina, PKDisciplina to IDDisciplina, PKLinhaMatricula to
    ' IDLinhaMatricula), so match arguments by position, not by name.
    Disciplina = NomeDisciplina
    SitDisciplina = SituacaoMatricula
    Tempo1 = T1
    Tempo2 = T2
    Tempo3 = T3
    Tempo4 = T4
    Tempo5 = T5
    Tempo6 = T6
    Tempo7 = T7
    Tempo8 = T8
    Tempo9 = T9
    Tempo10 = T10
    Tempo11 = T11
    Tempo12 = T12

    ' Me. is required here because the parameters FaltaI to FaltaM share the properties' names;
    ' without it each line would assign the parameter to itself and leave the property at zero.
    Me.FaltaI = FaltaI
    Me.FaltaJ = FaltaJ
    Me.FaltaD = FaltaD
    Me.FaltaM = FaltaM
    Falta_Pontualidade = FaltaPontualidade
    ' Me. is optional on these two lines because the parameters are named TipoFaltaMi and
    ' TipoFaltaMx.
    Me.FaltaMi = TipoFaltaMi
    Me.FaltaMx = TipoFaltaMx
    Faltas_RecuperaI = FaltasRecuperaI
    Faltas_RecuperaJ = FaltasRecuperaJ

    PK_Tempo1 = PKT1
    PK_Tempo2 = PKT2
    PK_Tempo3 = PKT3
    PK_Tempo4 = PKT4
    PK_Tempo5 = PKT5
    PK_Tempo6 = PKT6
    PK_Tempo7 = PKT7
    PK_Tempo8 = PKT8
    PK_Tempo9 = PKT9
    PK_Tempo10 = PKT10
    PK_Tempo11 = PKT11
    PK_Tempo12 = PKT12
    IDDisciplina = PKDisciplina
    IDLinhaMatricula = PKLinhaMatricula
    ID_ComponenteFormacao = IDComponenteFormacao
    _GrupoFaltaApoio = GrupoFaltaApoio
  End Sub

#End Region

End Class
End Namespace
