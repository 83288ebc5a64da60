' Groups one subject's values with a list of DTOLinhaUFCD rows. Everything is set once by the
' constructor and exposed as public auto-properties whose names begin with an underscore.
Namespace DALDTOs
Public Class DTOConfigCursoDisciplinaUFCD

#Region "Construtor"

    Public Sub New(FKMatrizCurricular As Integer, FKDisciplina As Integer, NomeDisciplina As String, NomeNovaDisciplina As String, AbreviaturaNovaDisciplina As String, CargaHoraria As Double, ListaUFCDS As List(Of DTOLinhaUFCD))
        _FKMatrizCurricular = FKMatrizCurricular
        _FKDisciplina = FKDisciplina
        _NomeDisciplina = NomeDisciplina
        _NomeNovaDisciplina = NomeNovaDisciplina
        _AbreviaturaNovaDisciplina = AbreviaturaNovaDisciplina
        _CargaHoraria = CargaHoraria
        ' Only the list reference is stored, so later changes the caller makes to that list show
        ' through _ListaUFCDS. A Nothing list is accepted as is.
        _ListaUFCDS = ListaUFCDS
    End Sub

#End Region

#Region "Propriedades"
    Public Property _FKMatrizCurricular As Integer
    Public Property _FKDisciplina As Integer
    Public Property _NomeDisciplina As String
    Public Property _NomeNovaDisciplina As String
    Public Property _AbreviaturaNovaDisciplina As String
    Public Property _CargaHoraria As Double
    Public Property _ListaUFCDS As List(Of DTOLinhaUFCD)
#End Region

End Class
End Namespace
