' Bundles the global interim synthesis: its key, free-text observations, the list of
' DTOAvaliacaoQualitativaIntercalar evaluation lines, and the last-save value, kept as a String
' rather than a Date. The constructor assigns each argument unchanged.
Imports System.Collections.Generic

Namespace DALDTOs
    Public Class DTOSinteseGlobalIntercalar

        Public Property _PKSinteseIntercalarGlobal As Integer
        Public Property _Observacoes As String
        Public Property _RegistoAvaliacao As List(Of DTOAvaliacaoQualitativaIntercalar)
        Public Property _UltimaGravacao As String

        Public Sub New(PKSinteseIntercalarGlobal As Integer, _
                       Observacoes As String, _
                       RegistoAvaliacao As List(Of DTOAvaliacaoQualitativaIntercalar), _
                       UltimaGravacao As String)

            Me._PKSinteseIntercalarGlobal = PKSinteseIntercalarGlobal
            Me._Observacoes = Observacoes
            Me._RegistoAvaliacao = RegistoAvaliacao
            Me._UltimaGravacao = UltimaGravacao
        End Sub
    End Class
End Namespace
