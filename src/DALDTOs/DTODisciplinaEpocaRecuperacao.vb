Namespace DALDTOs
''' <summary>
''' CLASSE DTO para ser usado nos dal que tem relação com métodos das classes DTODisciplina, DTODeciplinaEpocasOferecidas,
''' DTODisciplinaEpocaRecuperação
''' </summary>
''' <remarks></remarks>
Public Class DTODisciplinaEpocaRecuperacao

    ''' <summary>
    ''' Lista com as pks da disciplina recurso nas várias ofertas onde está inserida
    ''' </summary>
    ''' <remarks></remarks>
    Public Property _LPKsDisciplina As List(Of Integer)

    ''' <summary>
    ''' Nome da disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Public Property _NomeDisciplina As String

    Public Sub New(LPKsDisciplina As List(Of Integer), NomeDisciplina As String)
        ' List is a reference type, so this keeps the caller's own list. Later changes to it show
        ' here, and Nothing is stored as Nothing.
        _LPKsDisciplina = LPKsDisciplina
        _NomeDisciplina = NomeDisciplina
    End Sub
End Class
End Namespace
