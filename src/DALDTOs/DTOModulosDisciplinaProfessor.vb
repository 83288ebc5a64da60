' Holds one module row: Pk_LinhaMatriculaModulo, Codigo, a Double Nota, a text DataNota, an Ordem
' and two Boolean markers. All are set together through the constructor and can be changed
' afterwards through wrapper properties over private fields, with no checks on any value.
Namespace DALDTOs
Public Class DTOModulosDisciplinaProfessor
    Private _Pk_LinhaMatriculaModulo As Integer
    Private _Codigo As String
    ''' <summary>
    ''' Nota is a Double with no range check, so negatives or fractions such as 13.5 are stored as
    ''' given.
    ''' </summary>
    Private _Nota As Double
    ''' <summary>
    ''' DataNota is text, not a date. Nothing parses it, so comparing or sorting it later follows
    ''' string rules rather than date order.
    ''' </summary>
    Private _DataNota As String
    Private _Ordem As Integer
    ''' <summary>
    ''' The two flags are independent and may both be True at once.
    ''' </summary>
    Private _ProvaRecuperacao As Boolean
    Private _Nota_PorEquivalencia As Boolean

    Public Property Pk_LinhaMatriculaModulo() As Integer
        Get
            Return _Pk_LinhaMatriculaModulo
        End Get
        Set(ByVal value As Integer)
            _Pk_LinhaMatriculaModulo = value
        End Set
    End Property

    Public Property Codigo() As String
        Get
            Return _Codigo
        End Get
        Set(ByVal value As String)
            _Codigo = value
        End Set
    End Property

    Public Property Nota() As Double
        Get
            Return _Nota
        End Get
        Set(ByVal value As Double)
            _Nota = value
        End Set
    End Property

    Public Property DataNota() As String
        Get
            Return _DataNota
        End Get
        Set(ByVal value As String)
            _DataNota = value
        End Set
    End Property

    Public Property Ordem() As Integer
        Get
            Return _Ordem
        End Get
        Set(ByVal value As Integer)
            _Ordem = value
        End Set
    End Property

    Public Property ProvaRecuperacao() As Boolean
        Get
            Return _ProvaRecuperacao
        End Get
        Set(ByVal value As Boolean)
            _ProvaRecuperacao = value
        End Set
    End Property

    Public Property Nota_PorEquivalencia() As Boolean
        Get
            Return _Nota_PorEquivalencia
        End Get
        Set(ByVal value As Boolean)
            _Nota_PorEquivalencia = value
        End Set
    End Property

    ''' <summary>
    ''' The seven arguments map in order to the seven fields. Declaring this constructor removes the
    ''' implicit parameterless one, so an instance cannot be created without supplying every value.
    ''' </summary>
    Public Sub New(PKLinhaMatriculaModulo As Integer, _
                    CodigoModulo As String, _
                    NotaModulo As Double, _
                    DataNotaModulo As String, _
                    OrdemModulo As Integer, _
                    ProvaDeRecuperacao As Boolean, _
                    NotaPorEquivalencia As Boolean)
        Me._Pk_LinhaMatriculaModulo = PKLinhaMatriculaModulo
        Me._Codigo = CodigoModulo
        Me._Nota = NotaModulo
        Me._DataNota = DataNotaModulo
        Me._Ordem = OrdemModulo
        Me._ProvaRecuperacao = ProvaDeRecuperacao
        Me._Nota_PorEquivalencia = NotaPorEquivalencia
    End Sub
End Class
End Namespace
