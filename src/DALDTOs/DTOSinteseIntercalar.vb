' Holds the interim synthesis for one enrolment line, keyed by _FKLinhaMatricula. It stores
' difficulty, strategy and observation texts, the DTOSinteseIntercalarFalta absence records, and
' the last-save value as a String. The constructor copies each argument as passed, so the list is
' shared with the caller rather than duplicated.
Imports System.Collections.Generic

Namespace DALDTOs
    Public Class DTOSinteseIntercalar

        Public Property _PKSinteseIntercalar As Integer
        Public Property _FKLinhaMatricula As Integer
        Public Property _Dificuldade As String
        Public Property _Estrategia As String
        Public Property _Observacoes As String
        ''' <summary>
        ''' May be empty or Nothing, and the constructor replaces neither.
        ''' </summary>
        Public Property _RegistoFaltas As List(Of DTOSinteseIntercalarFalta)
        Public Property _UltimaGravacao As String

        Public Sub New(PKSinteseIntercalar As Integer, _
                       FKLinhaMatricula As Integer, _
                       Dificuldade As String, _
                       Estrategia As String, _
                       Observacoes As String, _
                       RegistoFaltas As List(Of DTOSinteseIntercalarFalta), _
                       UltimaGravacao As String)

            Me._PKSinteseIntercalar = PKSinteseIntercalar
            Me._FKLinhaMatricula = FKLinhaMatricula
            Me._Dificuldade = Dificuldade
            Me._Estrategia = Estrategia
            Me._Observacoes = Observacoes
            Me._RegistoFaltas = RegistoFaltas
            Me._UltimaGravacao = UltimaGravacao
        End Sub
    End Class
End Namespace
