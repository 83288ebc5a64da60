' Pairs an absence type's integer key and text with an integer total. All three are set by the
' constructor and can be read or changed through properties.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DALConstLogTypes
Imports InovarDAL

Namespace DALDTOs


    Public Class DTOFaltasAlunoDisciplinaTotal

        Private _IDTipoFalta As Integer
        Private _TipoFalta As String
        ''' <summary>
        ''' Nothing here rejects a negative total or checks it against any other count.
        ''' </summary>
        Private _TotalFaltas As Integer

        Property IDTipoFalta() As Integer
            Get
                Return _IDTipoFalta
            End Get
            Set(ByVal Value As Integer)
                _IDTipoFalta = Value
            End Set
        End Property
        Property TipoFalta() As String
            Get
                Return _TipoFalta
            End Get
            Set(ByVal Value As String)
                _TipoFalta = Value
            End Set
        End Property
        Property TotalFaltas() As Integer
            Get
                Return _TotalFaltas
            End Get
            Set(ByVal Value As Integer)
                _TotalFaltas = Value
            End Set
        End Property

        ''' <summary>
        ''' Parameter names differ from the properties: PKTipoFalta goes to IDTipoFalta,
        ''' DescricaoFalta to TipoFalta, and Total to TotalFaltas.
        ''' </summary>
        Public Sub New(ByVal PKTipoFalta As Integer, _
                       ByVal DescricaoFalta As String, _
                       ByVal Total As Integer)
            Me._IDTipoFalta = PKTipoFalta
            Me._TipoFalta = DescricaoFalta
            Me._TotalFaltas = Total
        End Sub


    End Class
End Namespace
