' Holds one earlier summary entry of a professor: key, professor key, a dates string, summary
' text, a joint-lessons text and a modules-number string. The single constructor stores every
' value as given, with no parsing.
Namespace DALDTOs
Public Class DTOSumariosAnteriores
    Private _Pk_ProfessorSumario As Integer
    Property Pk_ProfessorSumario() As Integer
        Get
            Return _Pk_ProfessorSumario
        End Get
        Set(ByVal value As Integer)
            _Pk_ProfessorSumario = value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for FK_Professor, whose property is declared further down, after Sumario.
    ''' </summary>
    Private _FK_Professor As Integer

    ''' <summary>
    ''' Receives the constructor's DataSumarioEGravacao argument as one string, so any dates arrive
    ''' already formatted and are never parsed here.
    ''' </summary>
    Private _Datas As String
    Property Datas() As String
        Get
            Return _Datas
        End Get
        Set(ByVal value As String)
            _Datas = value
        End Set
    End Property

    Private _Sumario As String
    Property Sumario() As String
        Get
            Return _Sumario
        End Get
        Set(ByVal value As String)
            _Sumario = value
        End Set
    End Property

    Property FK_Professor() As Integer
        Get
            Return _FK_Professor
        End Get
        Set(ByVal value As Integer)
            _FK_Professor = value
        End Set
    End Property

    Private _Sumario_AulasConjuntas As String
    Property Sumario_AulasConjuntas() As String
        Get
            Return _Sumario_AulasConjuntas
        End Get
        Set(ByVal value As String)
            _Sumario_AulasConjuntas = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a String rather than a number, so it holds whatever text the caller formats.
    ''' </summary>
    Public Property _NumeroSumariosModulos As String

    Public Sub New(PKProfessorSumario As Integer, FKProfessor As Integer, DataSumarioEGravacao As String, DescricaoSumario As String, SumarioAulasConjuntas As String, NumeroSumariosModulos As String)
        _Pk_ProfessorSumario = PKProfessorSumario
	    _FK_Professor = FKProfessor
	    _Datas = DataSumarioEGravacao
	    _Sumario = DescricaoSumario
	    _Sumario_AulasConjuntas = SumarioAulasConjuntas
        _NumeroSumariosModulos = NumeroSumariosModulos
    End Sub
End Class
End Namespace
