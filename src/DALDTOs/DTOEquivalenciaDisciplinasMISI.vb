' Links a local discipline, with its key and name, to a code and a parameter string, plus a
' Boolean flag. The constructor sets all five values; four use private fields with explicit
' properties and the flag is a public auto-property.
Namespace DALDTOs
Public Class DTOEquivalenciaDisciplinasMISI

    ''' <summary>
    ''' Cod_ME and ParametroDisciplinaMISI are both Strings, so swapping them at the call site
    ''' compiles without error.
    ''' </summary>
    Public Sub New(PKDisciplina As Integer, NomeDisciplina As String, CodME As String, ParametroDisciplinaMISI As String, PassouAPoderMexer As Boolean)
        _PK_Disciplina = PKDisciplina
        _Nome_Disciplina = NomeDisciplina
        _Cod_ME = CodME
        _Parametro_DisciplinaMISI = ParametroDisciplinaMISI
        _PassouAPoderMexer = PassouAPoderMexer
    End Sub

    Private _PK_Disciplina As Integer
    Public Property PK_Disciplina() As Integer
        Get
            Return _PK_Disciplina
        End Get
        Set(value As Integer)
            _PK_Disciplina = value
        End Set
    End Property

    Private _Nome_Disciplina As String
    Public Property Nome_Disciplina() As String
        Get
            Return _Nome_Disciplina
        End Get
        Set(value As String)
            _Nome_Disciplina = value
        End Set
    End Property

    Private _Cod_ME As String
    Public Property Cod_ME() As String
        Get
            Return _Cod_ME
        End Get
        Set(value As String)
            _Cod_ME = value
        End Set
    End Property

    ''' <summary>
    ''' The parameter is stored verbatim; no parsing or format check is done on it.
    ''' </summary>
    Private _Parametro_DisciplinaMISI As String
    Public Property Parametro_DisciplinaMISI() As String
        Get
            Return _Parametro_DisciplinaMISI
        End Get
        Set(value As String)
            _Parametro_DisciplinaMISI = value
        End Set
    End Property

    ''' <summary>
    ''' This public auto-property's name starts with an underscore, so the constructor's assignment
    ''' to _PassouAPoderMexer writes through the property itself.
    ''' </summary>
    Public Property _PassouAPoderMexer As Boolean

End Class
End Namespace
