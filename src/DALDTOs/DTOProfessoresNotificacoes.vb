' Holds two Integer keys, a name and a NIF string for one teacher. The constructor stores its four
' arguments, and each property is a plain get/set over its own field.
Namespace DALDTOs
Public Class DTOProfessoresNotificacoes
    ''' <summary>
    ''' idProfProfissional comes first among the parameters but fills Pk_ProfessorProfissional,
    ''' which is declared after Pk_ProfessorAlunos. Both are Integer, so passing them in the wrong
    ''' order compiles and swaps the two keys.
    ''' </summary>
    Public Sub New(idProfProfissional As Integer, idProfAlunos As Integer, nome As String, nif As String)
        _Pk_ProfessorProfissional = idProfProfissional
        _Pk_ProfessorAlunos = idProfAlunos
        _NomeProfessor = nome
        _NIFProfessor = nif
    End Sub


    Private _Pk_ProfessorAlunos As Integer
    Public Property Pk_ProfessorAlunos() As Integer
        Get
            Return _Pk_ProfessorAlunos
        End Get
        Set(ByVal value As Integer)
            _Pk_ProfessorAlunos = value
        End Set
    End Property

    Private _Pk_ProfessorProfissional As Integer
    Public Property Pk_ProfessorProfissional() As Integer
        Get
            Return _Pk_ProfessorProfissional
        End Get
        Set(ByVal value As Integer)
            _Pk_ProfessorProfissional = value
        End Set
    End Property

    Private _NomeProfessor As String
    Public Property NomeProfessor() As String
        Get
            Return _NomeProfessor
        End Get
        Set(ByVal value As String)
            _NomeProfessor = value
        End Set
    End Property

    Private _NIFProfessor As String
    Public Property NIFProfessor() As String
        Get
            Return _NIFProfessor
        End Get
        Set(ByVal value As String)
            _NIFProfessor = value
        End Set
    End Property

End Class
End Namespace
