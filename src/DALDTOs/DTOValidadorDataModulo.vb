' Holds one enrolment-module row: the student, class, subject and module, and the date of the
' grade. All eight values are set by the single positional constructor.
Namespace DALDTOs
''' <summary>
''' Struct usado por materias.vb para validar se as datas dos andamentos subsequentes são maiores que as notas apresentadas
''' </summary>
''' <remarks></remarks>
Public Class DTOValidadorDataModulo

    Public Property _PKLinhaMatriculaModulo As Integer
    ''' <summary>
    ''' This process number is an Integer here, while DTODadosCalendarioProvas stores it as a
    ''' String.
    ''' </summary>
    Public Property _NumeroProcesso As Integer
    Public Property _NomeAluno As String
    Public Property _NomeTurma As String
    Public Property _NomeDisciplina As String
    Public Property _CodigoModulo As String
    Public Property _NomeModulo As String
    ''' <summary>
    ''' The grade date is a string, so any ordering against other dates needs parsing first, since
    ''' raw text compares character by character.
    ''' </summary>
    Public Property _DataNota As String


    Public Sub New(ByVal PKLinhaMatriculaModulo As Integer, ByVal NumeroProcesso As Integer, ByVal NomeAluno As String, ByVal NomeTurma As String, ByVal NomeDisciplina As String, ByVal CodigoModulo As String, ByVal NomeModulo As String, ByVal DataNota As String)
        _PKLinhaMatriculaModulo = PKLinhaMatriculaModulo
        _NumeroProcesso = NumeroProcesso
        _NomeAluno = NomeAluno
        _NomeTurma = NomeTurma
        _NomeDisciplina = NomeDisciplina
        _CodigoModulo = CodigoModulo
        _NomeModulo = NomeModulo
        _DataNota = DataNota
    End Sub

End Class
End Namespace
