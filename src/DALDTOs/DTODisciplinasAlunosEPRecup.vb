Namespace DALDTOs
''' <summary>
''' Classe DTO para a visualização de Disciplinas para MEP e RECUP
''' de INSERIR AULAS sumário via web
''' </summary>
''' <remarks></remarks>
Public Class DTODisciplinasAlunosEPRecup

    ''' <summary>
    ''' PK da disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Private _FK_Disciplina As Integer
    ''' <summary>
    ''' The property is spelt FK_Discipina, while its field and constructor parameter use
    ''' FK_Disciplina. Callers must use the property name as written.
    ''' </summary>
    Public Property FK_Discipina As Integer
        Get
            Return _FK_Disciplina
        End Get
        Set(value As Integer)
            _FK_Disciplina = value
        End Set
    End Property

    ''' <summary>
    ''' Nome da Disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Private _Nome_Disciplina As String
    Public Property Nome_Disciplina As String
        Get
            Return _Nome_Disciplina
        End Get
        Set(value As String)
            _Nome_Disciplina = value
        End Set
    End Property

    ''' <summary>
    ''' PK da Turmas
    ''' </summary>
    ''' <remarks></remarks>
    Private _FK_Turma As Integer
    Public Property FK_Turma As Integer
        Get
            Return _FK_Turma
        End Get
        Set(value As Integer)
            _FK_Turma = value
        End Set
    End Property

    ''' <summary>
    ''' Lista com todos os módulos, PK e tipo (MEP ou REC)
    ''' em que o professor é avaliado na disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Private _Lista_Modulos As List(Of DTOModulosAlunosEPRecup)
    Public Property Lista_Modulos As List(Of DTOModulosAlunosEPRecup)
        Get
            Return _Lista_Modulos
        End Get
        Set(value As List(Of DTOModulosAlunosEPRecup))
            _Lista_Modulos = value
        End Set
    End Property

    Sub New(FKDisciplina As Integer, NomeDisciplina As String, FKTurma As Integer, ListaModulos As List(Of DTOModulosAlunosEPRecup))
        _FK_Disciplina = FKDisciplina
        _Nome_Disciplina = NomeDisciplina
        _FK_Turma = FKTurma
        ' The caller's list is kept by reference. Nothing is stored as Nothing, so check
        ' Lista_Modulos before iterating.
        _Lista_Modulos = ListaModulos
    End Sub

End Class
End Namespace
