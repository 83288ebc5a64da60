Namespace DALDTOs
''' <summary>
''' Para a class DALApoioIndividual - ao preencher a grelha com as disciplinas não
''' temos como ter as informações necessárias para apresentar, ou seja, para depois
''' fazermos a ordem das disciplinas temos de as inserir com uma ordem primeiro e mais logo
''' depois fazemos o order by da lista a apresentar - O objecto tem de ficar relacionado com
''' uma lista no dal e com uma lista na parte da web. Assim utilizou-se a abordagem através
''' de um DTO para transportar as informações relacionadas com a disciplina junto com uma 
''' lista do tipo concreto para se conseguir preencher o código todo o objecto todo
''' </summary>
''' <remarks></remarks>
Public Class DTODisciplinaAnoApoioIndividual
    Private _idDisciplina As Integer
    Private _disciplina As String
    Private _grupo As String
    Private _idCurso As Integer

    Public Property idDisciplina As Integer
        Get
            Return _idDisciplina
        End Get
        Set(value As Integer)
            _idDisciplina = value
        End Set
    End Property

    Public Property disciplina As String
        Get
            Return _disciplina
        End Get
        Set(value As String)
            _disciplina = value
        End Set
    End Property

    Public Property grupo As String
        Get
            Return _grupo
        End Get
        Set(value As String)
            _grupo = value
        End Set
    End Property

    Public Property idCurso As Integer
        Get
            Return _idCurso
        End Get
        Set(value As Integer)
            _idCurso = value
        End Set
    End Property

    ''' <summary>
    ''' The parameters share names with the properties, and VB names are case-insensitive, so inside
    ''' this constructor the bare names refer to the parameters. That is why the assignments target
    ''' the backing fields: writing idDisciplina = idDisciplina would assign the parameter to itself
    ''' and leave the property at 0.
    ''' </summary>
    Public Sub New(idDisciplina As Integer, disciplina As String, grupo As String, idCurso As Integer)
        _idDisciplina = idDisciplina
        _disciplina = disciplina
        _grupo = grupo
        _idCurso = idCurso
    End Sub
End Class
End Namespace
