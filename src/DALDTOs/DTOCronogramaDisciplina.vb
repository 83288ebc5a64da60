' Holds one subject's schedule summary: keys, the subject name, a single professor key plus a text
' of the class's professors, three time counts, start and end dates as text, and a list of
' DTOCronogramaModulo rows. The constructor sets every value at once. Each value sits in a private
' backing field behind a public read/write property with no checks. The counts are taken as given
' and never derived from one another.
Namespace DALDTOs
Public Class DTOCronogramaDisciplina

#Region "Construtor"

    Public Sub New(PKDisciplina As Integer, FKOfertaCurricular As Integer, NomeDisciplina As String, FKProfessor As Integer, ProfessoresTurma As String, TemposCurriculares As Double, TemposDados As Double, TemposFaltam As Double, DataInicio As String, DataFim As String, ListaModulos As List(Of DTOCronogramaModulo))

        ' Arguments map to fields by position, so the four Integer keys and the three Double
        ' counts must be passed in the order declared.
        _PK_Disciplina = PKDisciplina
        _FK_OfertaCurricular = FKOfertaCurricular
        _Nome_Disciplina = NomeDisciplina
        _FK_Professor = FKProfessor
        _Professores_Turma = ProfessoresTurma
        _Tempos_Curriculares = TemposCurriculares
        _Tempos_Dados = TemposDados
        ' Tempos_Faltam is stored as passed, not worked out here. With 30 curricular and 12 given,
        ' nothing forces it to be 18.
        _Tempos_Faltam = TemposFaltam
        _Data_Inicio = DataInicio
        _Data_Fim = DataFim
        ' Only the reference to the module list is kept, so the caller and this object share one
        ' list.
        _Lista_Modulos = ListaModulos

    End Sub

#End Region

#Region "Propriedades"

    Private _PK_Disciplina As Integer
    ''' <summary>
    ''' The public name is spelled PK_Disiciplina while its field is _PK_Disciplina. Callers or
    ''' bindings that look the property up by name must use this exact spelling.
    ''' </summary>
    Public Property PK_Disiciplina() As Integer
        Get
            Return _PK_Disciplina
        End Get
        Set(ByVal value As Integer)
            _PK_Disciplina = value
        End Set
    End Property

    Private _FK_OfertaCurricular As Integer
    Public Property FK_OfertaCurricular() As Integer
        Get
            Return _FK_OfertaCurricular
        End Get
        Set(ByVal value As Integer)
            _FK_OfertaCurricular = value
        End Set
    End Property

    Private _Nome_Disciplina As String
    Public Property Nome_Disciplina() As String
        Get
            Return _Nome_Disciplina
        End Get
        Set(ByVal value As String)
            _Nome_Disciplina = value
        End Set
    End Property

    Private _FK_Professor As Integer
    Public Property FK_Professor() As Integer
        Get
            Return _FK_Professor
        End Get
        Set(ByVal value As Integer)
            _FK_Professor = value
        End Set
    End Property

    ''' <summary>
    ''' This single string sits beside the one FK_Professor key. It is not split or linked to that
    ''' key in any way.
    ''' </summary>
    Private _Professores_Turma As String
    Public Property Professores_Turma() As String
        Get
            Return _Professores_Turma
        End Get
        Set(ByVal value As String)
            _Professores_Turma = value
        End Set
    End Property

    Private _Tempos_Curriculares As Double
    Public Property Tempos_Curriculares() As Double
        Get
            Return _Tempos_Curriculares
        End Get
        Set(ByVal value As Double)
            _Tempos_Curriculares = value
        End Set
    End Property

    Private _Tempos_Dados As Double
    Public Property Tempos_Dados() As Double
        Get
            Return _Tempos_Dados
        End Get
        Set(ByVal value As Double)
            _Tempos_Dados = value
        End Set
    End Property

    Private _Tempos_Faltam As Double
    Public Property Tempos_Faltam() As Double
        Get
            Return _Tempos_Faltam
        End Get
        Set(ByVal value As Double)
            _Tempos_Faltam = value
        End Set
    End Property

    ''' <summary>
    ''' Start and end dates are strings with no format check, so ordering them needs parsing
    ''' elsewhere.
    ''' </summary>
    Private _Data_Inicio As String
    Public Property Data_Inicio() As String
        Get
            Return _Data_Inicio
        End Get
        Set(ByVal value As String)
            _Data_Inicio = value
        End Set
    End Property

    Private _Data_Fim As String
    Public Property Data_Fim() As String
        Get
            Return _Data_Fim
        End Get
        Set(ByVal value As String)
            _Data_Fim = value
        End Set
    End Property

    Private _Lista_Modulos As List(Of DTOCronogramaModulo)
    Public Property Lista_Modulos() As List(Of DTOCronogramaModulo)
        Get
            Return _Lista_Modulos
        End Get
        Set(ByVal value As List(Of DTOCronogramaModulo))
            _Lista_Modulos = value
        End Set
    End Property

#End Region

End Class
End Namespace
