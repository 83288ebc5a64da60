' Holds one flat row that joins an exam-calendar entry with its subject, its module and one
' student. Every value arrives through the single constructor, and every property stays publicly
' writable afterwards.
Imports System

Namespace DALDTOs
Public Class DTODadosCalendarioProvas

    ''' <summary>
    ''' The property names themselves start with an underscore, so callers read them as _NomeAluno
    ''' and so on. The constructor can assign them unqualified because its parameter names lack the
    ''' underscore.
    ''' </summary>
    Public Property _PKCalendarioProva As Integer
    Public Property _PKDisciplina As Integer
    Public Property _NomeDisciplina As String
    Public Property _SiglaDisciplina As String
    Public Property _PKModulo As Integer
    Public Property _NomeModulo As String
    Public Property _CodigoModulo As String

    ''' <summary>
    ''' _FKAluno is an integer key, while _NumeroProcesso is kept as a string, unlike the integer
    ''' process number in the other validator records.
    ''' </summary>
    Public Property _FKAluno As Integer
    Public Property _NumeroProcesso As String
    Public Property _NomeAluno As String

    Public Sub New(ByVal PKCalendarioProva As Integer,
                   ByVal PKDisciplina As Integer,
                   ByVal NomeDisciplina As String,
                   ByVal SiglaDisciplina As String,
                   ByVal PKModulo As Integer,
                   ByVal NomeModulo As String,
                   ByVal CodigoModulo As String,
                   ByVal FKAluno As Integer,
                   ByVal NumeroProcesso As String,
                   ByVal NomeAluno As String)
        _PKCalendarioProva = PKCalendarioProva
        _PKDisciplina = PKDisciplina
        _NomeDisciplina = NomeDisciplina
        _SiglaDisciplina = SiglaDisciplina
        _PKModulo = PKModulo
        _NomeModulo = NomeModulo
        _CodigoModulo = CodigoModulo

        _FKAluno = FKAluno
        _NumeroProcesso = NumeroProcesso
        _NomeAluno = NomeAluno

    End Sub

End Class
End Namespace
