' Holds one parallelism record of a school: its key, a description, a teaching level code and a
' date kept as text. Values are set in the constructor and then read or replaced through
' field-backed properties.
Namespace DALDTOs
Public Class DTOEscolaParalelismoMISI

    Public Sub New(PKEscolaParalelismo As Integer, ParalelismoPedagogico As String, NivelEnsino As Integer, DataParalelismo As String)
        ' Assigning through the property rather than the field has the same effect here, since the
        ' setter only stores the value.
        Me.PK_EscolaParalelismo = PKEscolaParalelismo
        _Paralelismo_Pedagogico = ParalelismoPedagogico
        _Nivel_Ensino = NivelEnsino
        _Data_Paralelismo = DataParalelismo
    End Sub

    Private _PK_EscolaParalelismo As Integer
    Public Property PK_EscolaParalelismo() As Integer
        Get
            Return _PK_EscolaParalelismo
        End Get
        Set(ByVal value As Integer)
            _PK_EscolaParalelismo = value
        End Set
    End Property

    Private _Paralelismo_Pedagogico As String
    Public Property Paralelismo_Pedagogico() As String
        Get
            Return _Paralelismo_Pedagogico
        End Get
        Set(ByVal value As String)
            _Paralelismo_Pedagogico = value
        End Set
    End Property

    Private _Nivel_Ensino As Integer
    Public Property Nivel_Ensino() As Integer
        Get
            Return _Nivel_Ensino
        End Get
        Set(ByVal value As Integer)
            _Nivel_Ensino = value
        End Set
    End Property

    ''' <summary>
    ''' The date is kept as text, so comparing two records by Data_Paralelismo compares strings, not
    ''' dates.
    ''' </summary>
    Private _Data_Paralelismo As String
    Public Property Data_Paralelismo() As String
        Get
            Return _Data_Paralelismo
        End Get
        Set(ByVal value As String)
            _Data_Paralelismo = value
        End Set
    End Property

End Class
End Namespace
