' Holds one attendance entry: its own integer key, the key of the record it belongs to, the day as
' text, the hours recorded and an absence flag. The only constructor takes all five values, so
' each instance starts fully set. After that, callers read or change them through the properties.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DALConstLogTypes
Imports InovarDAL

Namespace DALDTOs
    Public Class DTOFCTAssiduidade

        Private _PK_MatriculaAlunoAssiduidadeFCT As Integer
        Private _FK_MatriculaAlunoFCTEstagio As Integer

        ''' <summary>
        ''' The day is kept as the exact text the caller passes. Nothing parses or checks its
        ''' format, so comparing or sorting on it is textual.
        ''' </summary>
        Private _Dia_Marcacao As String
        ''' <summary>
        ''' A Double, so fractional hours such as 1.5 are kept as given; nothing rejects zero or
        ''' negative values.
        ''' </summary>
        Private _Horas_Marcacao As Double
        ''' <summary>
        ''' Unlike its private neighbours, this is a public auto-property with a leading underscore.
        ''' There is no plain Faltou property, so callers reach the absence flag through this name.
        ''' </summary>
        Property _Faltou As Boolean
        Property PK_MatriculaAlunoAssiduidadeFCT() As Integer
            Get
                Return _PK_MatriculaAlunoAssiduidadeFCT
            End Get
            Set(ByVal Value As Integer)
                _PK_MatriculaAlunoAssiduidadeFCT = Value
            End Set
        End Property
        Property FK_MatriculaAlunoFCTEstagio() As Integer
            Get
                Return _FK_MatriculaAlunoFCTEstagio
            End Get
            Set(ByVal Value As Integer)
                _FK_MatriculaAlunoFCTEstagio = Value
            End Set
        End Property
        Property Dia_Marcacao() As String
            Get
                Return _Dia_Marcacao
            End Get
            Set(ByVal Value As String)
                _Dia_Marcacao = Value
            End Set
        End Property
        Property Horas_Marcacao() As Double
            Get
                Return _Horas_Marcacao
            End Get
            Set(ByVal Value As Double)
                _Horas_Marcacao = Value
            End Set
        End Property
        ''' <summary>
        ''' There is no parameterless constructor, so callers must supply all five values; a Nothing
        ''' day is stored as Nothing.
        ''' </summary>
        Public Sub New(ByVal PKMatriculaAlunoAssiduidadeFCT As Integer, _
                    ByVal FKMatriculaAlunoFCTEstagio As Integer, _
                    ByVal DiaMarcacao As String, _
                    ByVal HorasMarcacao As Double, _
                    ByVal Faltou As Boolean)
            _PK_MatriculaAlunoAssiduidadeFCT = PKMatriculaAlunoAssiduidadeFCT
            _FK_MatriculaAlunoFCTEstagio = FKMatriculaAlunoFCTEstagio
            _Dia_Marcacao = DiaMarcacao
            _Horas_Marcacao = HorasMarcacao
            _Faltou = Faltou
        End Sub


    End Class
End Namespace
