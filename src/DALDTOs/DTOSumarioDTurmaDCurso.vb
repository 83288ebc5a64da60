' Holds one summary a professor writes for a class, as a flat record of keys, summary type, school
' year, date and text. Every property is a plain get/set over its own private field with no
' checks, so any value, Nothing strings included, is accepted.
Namespace DALDTOs
Public Class DTOSumarioDTurmaDCurso
    Private _PK_SumarioDTurmaDCurso As Integer
    Property PK_SumarioDTurmaDCurso() As Integer
        Get
            Return _PK_SumarioDTurmaDCurso
        End Get
        Set(ByVal value As Integer)
            _PK_SumarioDTurmaDCurso = value
        End Set
    End Property

    Private _FK_Professor As Integer
    Property FK_Professor() As Integer
        Get
            Return _FK_Professor
        End Get
        Set(ByVal value As Integer)
            _FK_Professor = value
        End Set
    End Property

    Private _FK_Turma As Integer
    Property FK_Turma() As Integer
        Get
            Return _FK_Turma
        End Get
        Set(ByVal value As Integer)
            _FK_Turma = value
        End Set
    End Property

    Private _TipoSumario As String
    Property TipoSumario() As String
        Get
            Return _TipoSumario
        End Get
        Set(ByVal value As String)
            _TipoSumario = value
        End Set
    End Property

    Private _AnoLectivo As Integer
    Property AnoLectivo() As Integer
        Get
            Return _AnoLectivo
        End Get
        Set(ByVal value As Integer)
            _AnoLectivo = value
        End Set
    End Property

    Private _DataSumario As Date
    Property DataSumario() As Date
        Get
            Return _DataSumario
        End Get
        Set(ByVal value As Date)
            _DataSumario = value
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

    ''' <summary>
    ''' This is the only constructor, so no parameterless one exists and every instance is built
    ''' with all seven values. Argument order differs from property order: date and text come second
    ''' and third, before the professor and class keys, so positional callers must follow this
    ''' order.
    ''' </summary>
    Public Sub New(PKSumarioDTurmaDCurso As Integer, Data As Date, Texto As String, FKProfessor As Integer, FKTurma As Integer, TipoDeSumario As String, AnoLect As Integer)
        _PK_SumarioDTurmaDCurso = PKSumarioDTurmaDCurso
        _FK_Professor = FKProfessor
        _FK_Turma = FKTurma
	    _TipoSumario = TipoDeSumario
	    _AnoLectivo = AnoLect
	    _DataSumario = Data
	    _Sumario = Texto
    End Sub
End Class
End Namespace
