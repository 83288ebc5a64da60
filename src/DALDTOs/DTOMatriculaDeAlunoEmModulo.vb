' Describes one module line of an enrolment: code, name, grade, grade date, order, workload,
' situation and two Boolean flags. Most values sit in private fields behind get/set properties,
' but _DataNota_Date and NotaObs are auto-implemented public properties. The grade date therefore
' exists twice, as the DataNota string and as a nullable DateTime, and nothing keeps the two in
' step. The constructor takes all thirteen values and sets each once; no getter or setter converts
' or validates anything.
Namespace DALDTOs
Public Class DTOMatriculaDeAlunoEmModulo

    Private _Pk_LinhaMatriculaModulo As Integer
    Private _Codigo As String
    Private _Nota As Double
    ''' <summary>
    ''' DataNota and Data_SituacaoModulo are plain strings with no parsing, so their format is
    ''' whatever the caller supplied.
    ''' </summary>
    Private _DataNota As String
    Private _Ordem As Integer
    Private _ProvaRecuperacao As Boolean
    Private _Nota_PorEquivalencia As Boolean
    Private _Nome_Modulo As String
    Private _CargaHoraria_Modulo As Double
    Private _FK_SituacaoModulo As Integer
    Private _Data_SituacaoModulo As String
    ''' <summary>
    ''' Although public, its name starts with an underscore, so binding or calling code must use
    ''' _DataNota_Date; Nothing means no date is set.
    ''' </summary>
    Public Property _DataNota_Date As Nullable(Of DateTime)
    Public Property NotaObs As String

    Public Property Pk_LinhaMatriculaModulo() As Integer
        Get
            Return _Pk_LinhaMatriculaModulo
        End Get
        Set(ByVal value As Integer)
            _Pk_LinhaMatriculaModulo = value
        End Set
    End Property
    Public Property Codigo As String
        Get
            Return _Codigo
        End Get
        Set(ByVal value As String)
            _Codigo = value
        End Set
    End Property

    Public Property Nota As Double
        Get
            Return _Nota
        End Get
        Set(ByVal value As Double)
            _Nota = value
        End Set
    End Property

    Public Property DataNota As String
        Get
            Return _DataNota
        End Get
        Set(ByVal value As String)
            _DataNota = value
        End Set
    End Property

    Public Property Ordem As Integer
        Get
            Return _Ordem
        End Get
        Set(ByVal value As Integer)
            _Ordem = value
        End Set
    End Property

    Public Property ProvaRecuperacao As Boolean
        Get
            Return _ProvaRecuperacao
        End Get
        Set(ByVal value As Boolean)
            _ProvaRecuperacao = value
        End Set
    End Property

    Public Property Nota_PorEquivalencia As Boolean
        Get
            Return _Nota_PorEquivalencia
        End Get
        Set(ByVal value As Boolean)
            _Nota_PorEquivalencia = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the field _Nome_Modulo under a different name, so searches for the field name will
    ''' not find the property.
    ''' </summary>
    Public Property NomeModulo As String
        Get
            Return _Nome_Modulo
        End Get
        Set(ByVal value As String)
            _Nome_Modulo = value
        End Set
    End Property

    Public Property CargaHoraria_Modulo As Double
        Get
            Return _CargaHoraria_Modulo
        End Get
        Set(ByVal value As Double)
            _CargaHoraria_Modulo = value
        End Set
    End Property

    Public Property FK_SituacaoModulo As Integer
        Get
            Return _FK_SituacaoModulo
        End Get
        Set(ByVal value As Integer)
            _FK_SituacaoModulo = value
        End Set
    End Property

    Public Property Data_SituacaoModulo As String
        Get
            Return _Data_SituacaoModulo
        End Get
        Set(ByVal value As String)
            _Data_SituacaoModulo = value
        End Set
    End Property

    ''' <summary>
    ''' DataNota_Date is stored as given, Nothing included; no value is derived from the
    ''' DataNotaModulo string.
    ''' </summary>
    Public Sub New(ByVal PK As Integer, ByVal CodigoModulo As String, ByVal NotaModulo As Double, ByVal DataNotaModulo As String, _
                   ByVal OrdemModulo As Integer, ByVal ProvadeRecuperacao As Boolean, ByVal NotaPorEquivalencia As Boolean, ByVal NomeModulo As String, _
                   ByVal CargaHorariaModulo As Double, ByVal FKSituacaoModulo As Integer, ByVal DataSituacaoModulo As String, ByVal DataNota_Date As Nullable(Of DateTime), notaObs As String)
        _Pk_LinhaMatriculaModulo = PK
        _Codigo = CodigoModulo
        _Nota = NotaModulo
        _DataNota = DataNotaModulo
        _Ordem = OrdemModulo
        _ProvaRecuperacao = ProvadeRecuperacao
        _Nota_PorEquivalencia = NotaPorEquivalencia
        ' Inside New the name NomeModulo means the parameter, not the property, so the value
        ' reaches the property only through this field assignment.
        _Nome_Modulo = NomeModulo
        _CargaHoraria_Modulo = CargaHorariaModulo
        _FK_SituacaoModulo = FKSituacaoModulo
        _Data_SituacaoModulo = DataSituacaoModulo
        _DataNota_Date = DataNota_Date
        ' The parameter notaObs differs from the property NotaObs only by case, and Visual Basic
        ' names are case-insensitive, so Me. is needed to reach the property instead of assigning
        ' the parameter to itself.
        Me.NotaObs = notaObs
    End Sub

End Class
End Namespace
