' Describes the disciplines of a class (turma) and groups them per class. DTODisciplinasTurma
' holds one discipline with hours, time slots, shift and teacher, set once through its constructor
' and then exposed through explicit field-backed properties. DTODisciplinasTurmasAlunoMISI wraps a
' class identifier, a contract code and a list of those discipline objects, so a caller builds the
' discipline list first and then hands it to the wrapper.
Namespace DALDTOs
Public Class DTODisciplinasTurma

    ''' <summary>
    ''' All eleven values are required at construction; there is no parameterless constructor, so
    ''' serializers or binders that need one cannot create this type directly.
    ''' </summary>
    Public Sub New(PKDisciplina As Integer, NomeDisciplina As String, HorasDisciplina As Double, TemposDisciplina As Double, OrdemDisciplina As Integer,
                   TurnoDisciplina As String, AbreProfessor As String, PKOfertaCurricular As Integer, TurnosIniciaisDisciplina As Integer, NomeAbrevDisciplina As String,
                   IDComponenteFormacao As Integer)
        _Pk_Disciplina = PKDisciplina
        _NomeExtenso = NomeDisciplina
        ' Horas and Tempos are Double, so fractional amounts such as 1.5 are kept exactly as
        ' given, with no rounding or range check.
        _Horas = HorasDisciplina
        _Tempos = TemposDisciplina
        _Ordem = OrdemDisciplina
        ' Turno is a String here, unlike the Integer Turno of DTODisciplinaTurmaAluno, so a
        ' numeric shift value must be converted before being passed in.
        _Turno = TurnoDisciplina
        ' The AbreProfessor argument lands in the Professor property; the value name and the
        ' property name differ, and no lookup or formatting happens in between.
        _Professor = AbreProfessor
        _Pk_OfertaCurricular = PKOfertaCurricular
        ' TurnosIniciais is kept as a plain Integer next to the String Turno; the two are stored
        ' separately and nothing here keeps them consistent.
        _TurnosIniciais = TurnosIniciaisDisciplina
        _NomeAbreviado = NomeAbrevDisciplina
        _ID_ComponenteFormacao = IDComponenteFormacao
    End Sub

    Private _Pk_Disciplina As Integer
    Public Property Pk_Disciplina() As Integer
        Get
            Return _Pk_Disciplina
        End Get
        Set(ByVal value As Integer)
            _Pk_Disciplina = value
        End Set
    End Property

    Private _NomeExtenso As String
    Public Property NomeExtenso() As String
        Get
            Return _NomeExtenso
        End Get
        Set(ByVal value As String)
            _NomeExtenso = value
        End Set
    End Property

    Private _Horas As Double
    Public Property Horas() As Double
        Get
            Return _Horas
        End Get
        Set(ByVal value As Double)
            _Horas = value
        End Set
    End Property

    Private _Tempos As Double
    Public Property Tempos() As Double
        Get
            Return _Tempos
        End Get
        Set(ByVal value As Double)
            _Tempos = value
        End Set
    End Property

    Private _Turno As String
    Public Property Turno() As String
        Get
            Return _Turno
        End Get
        Set(ByVal value As String)
            _Turno = value
        End Set
    End Property

    Private _Ordem As Integer
    Public Property Ordem() As Integer
        Get
            Return _Ordem
        End Get
        Set(ByVal value As Integer)
            _Ordem = value
        End Set
    End Property

    Private _Professor As String
    Public Property Professor() As String
        Get
            Return _Professor
        End Get
        Set(ByVal value As String)
            _Professor = value
        End Set
    End Property

    Private _Pk_OfertaCurricular As Integer
    Public Property Pk_OfertaCurricular() As Integer
        Get
            Return _Pk_OfertaCurricular
        End Get
        Set(ByVal value As Integer)
            _Pk_OfertaCurricular = value
        End Set
    End Property

    Private _TurnosIniciais As Integer
    Public Property TurnosIniciais() As Integer
        Get
            Return _TurnosIniciais
        End Get
        Set(ByVal value As Integer)
            _TurnosIniciais = value
        End Set
    End Property

    Private _NomeAbreviado As String
    Public Property NomeAbreviado() As String
        Get
            Return _NomeAbreviado
        End Get
        Set(value As String)
            _NomeAbreviado = value
        End Set
    End Property

    Private _ID_ComponenteFormacao As Integer
    Public Property ID_ComponenteFormacao() As Integer
        Get
            Return _ID_ComponenteFormacao
        End Get
        Set(value As Integer)
            _ID_ComponenteFormacao = value
        End Set
    End Property

End Class

''' <summary>
''' Groups one class's identity with the disciplines taught in it, so the class-level fields appear
''' once rather than on every discipline row.
''' </summary>
Public Class DTODisciplinasTurmasAlunoMISI

    ''' <summary>
    ''' ListaDisciplinas may be Nothing or empty; the constructor stores whatever it is given, so
    ''' consumers must guard before iterating Lista_Disciplinas.
    ''' </summary>
    Public Sub New(PKTurma As Integer, TurmaID As String, ContratoME As Integer, ListaDisciplinas As List(Of DTODisciplinasTurma))
        _PK_Turma = PKTurma
        _Turma_ID = TurmaID
        _Contrato_ME = ContratoME
        ' The list is stored by reference, so items the caller later adds to or removes from the
        ' same list object show up through Lista_Disciplinas.
        _Lista_Disciplinas = ListaDisciplinas
    End Sub

    Private _PK_Turma As Integer
    Public Property PK_Turma() As Integer
        Get
            Return _PK_Turma
        End Get
        Set(ByVal value As Integer)
            _PK_Turma = value
        End Set
    End Property

    Private _Turma_ID As String
    Public Property Turma_ID() As String
        Get
            Return _Turma_ID
        End Get
        Set(ByVal value As String)
            _Turma_ID = value
        End Set
    End Property

    Private _Contrato_ME As Integer
    Public Property Contrato_ME() As Integer
        Get
            Return _Contrato_ME
        End Get
        Set(ByVal value As Integer)
            _Contrato_ME = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the whole list reference rather than merging items into the existing
    ''' one.
    ''' </summary>
    Private _Lista_Disciplinas As List(Of DTODisciplinasTurma)
    Public Property Lista_Disciplinas() As List(Of DTODisciplinasTurma)
        Get
            Return _Lista_Disciplinas
        End Get
        Set(ByVal value As List(Of DTODisciplinasTurma))
            _Lista_Disciplinas = value
        End Set
    End Property

End Class
End Namespace
