' Keeps, under one integer key, the hours, mark and mark date for two separate activities. The
' constructor fills all seven values.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DALConstLogTypes
Imports InovarDAL

Namespace DALDTOs
    Public Class DTOFCTPraticaSimuladaEstagio

        ''' <summary>
        ''' Every member here is a public auto-property whose name starts with an underscore, and
        ''' that underscore name is the public name callers use.
        ''' </summary>
        Property _PKFctPraticaSimuladaEstagio As Integer

        Property _HorasPraticaSimulada As Double
        Property _NotaPraticaSimulada As Double
        ''' <summary>
        ''' Both mark dates are plain strings, stored without parsing or format checks.
        ''' </summary>
        Property _DataNotaPraticaSimulada As String

        Property _HorasEstagio As Double
        Property _NotaEstagio As Double
        Property _DataNotaEstagio As String

        ''' <summary>
        ''' Hours, mark and date come first for the simulated practice, then for the placement.
        ''' Swapping two Double arguments still compiles.
        ''' </summary>
        Public Sub New(ByVal PKFctPraticaSimuladaEstagio As Integer, _
                       ByVal HorasPraticaSimulada As Double, _
                       ByVal NotaPraticaSimulada As Double, _
                       ByVal DataNotaPraticaSimulada As String, _
                       ByVal HorasEstagio As Double, _
                       ByVal NotaEstagio As Double, _
                       ByVal DataNotaEstagio As String)
            _PKFctPraticaSimuladaEstagio = PKFctPraticaSimuladaEstagio
            _HorasPraticaSimulada = HorasPraticaSimulada
            _NotaPraticaSimulada = NotaPraticaSimulada
            _DataNotaPraticaSimulada = DataNotaPraticaSimulada
            _HorasEstagio = HorasEstagio
            _NotaEstagio = NotaEstagio
            _DataNotaEstagio = DataNotaEstagio
        End Sub

    End Class
End Namespace
