Namespace DALDTOs
''' <summary>
''' CLASSE DTO para ir buscar as disciplinas de um professor para INSERIR AULAS
''' </summary>
''' <remarks></remarks>
Public Class DTODisciplinasProfessorMenuSumariosWeb

    ''' <summary>
    ''' PK da turma da tabela INO_Turmas
    ''' </summary>
    ''' <remarks></remarks>
    Private _FK_Turma As Integer

    Public Property FK_Turma As Integer
        Get
            Return _FK_Turma
        End Get
        Set(value As Integer)
            _FK_Turma = value
        End Set
    End Property

    ''' <summary>
    ''' PK da disciplina na tabela INO_OfertaTurnos
    ''' </summary>
    ''' <remarks></remarks>
    Private _PK_Disciplina As Integer

    Public Property PK_Disciplina As Integer
        Get
            Return _PK_Disciplina
        End Get
        Set(value As Integer)
            _PK_Disciplina = value
        End Set
    End Property


    ''' <summary>
    ''' Nome da disciplina
    ''' </summary>
    ''' <remarks></remarks>
    Private _Nome_Disciplina As String

    Public Property Nome_Disciplina As String
        Get
            Return _Nome_Disciplina
        End Get
        Set(value As String)
            _Nome_Disciplina = value
        End Set
    End Property

    ''' <summary>
    ''' PK da Oferta Turno da Disciplina na oferta (normalmente são POS);
    ''' </summary>
    ''' <remarks></remarks>
    Private _FK_OfertaTurno As Integer

    Public Property FK_OfertaTurno As Integer
        Get
            Return _FK_OfertaTurno
        End Get
        Set(value As Integer)
            _FK_OfertaTurno = value
        End Set
    End Property

    ''' <summary>
    ''' Cria uma chave onde concatena a FKDisciplina sublinhado FKOAfertaTurno
    ''' </summary>
    ''' <remarks></remarks>
    Private _FKDisciplina_FKOfertaTurno As String

    ''' <summary>
    ''' The constructor takes this key ready-made, and nothing here builds it or checks it against
    ''' PK_Disciplina and FK_OfertaTurno. Following the summary above, discipline 12 with oferta
    ''' turno 7 gives 12_7. Changing either key later leaves the old text in place.
    ''' </summary>
    Public Property FKDisciplina_FKOfertaTurno As String
        Get
            Return _FKDisciplina_FKOfertaTurno
        End Get
        Set(value As String)
            _FKDisciplina_FKOfertaTurno = value
        End Set
    End Property
    Private _Ordem_Disciplina As Integer

    ''' <summary>
    ''' Ordem_Disciplina is stored as given. This class does no sorting.
    ''' </summary>
    Public Property Ordem_Disciplina As Integer
        Get
            Return _Ordem_Disciplina
        End Get
        Set(value As Integer)
            _Ordem_Disciplina = value
        End Set
    End Property

    ''' <summary>
    ''' Incia a Class DTODisciplinasProfessorMenuSumariosWeb com os valores recebidos
    ''' </summary>
    ''' <param name="PKDisciplina"></param>
    ''' <param name="NomeDisciplina"></param>
    ''' <param name="FKOfertaTurno"></param>
    ''' <param name="FKDisciplinaFKOfertaTurno"></param>
    ''' <remarks></remarks>
    Sub New(PKDisciplina As Integer, NomeDisciplina As String, FKOfertaTurno As Integer,
            FKDisciplinaFKOfertaTurno As String, FKTurma As Integer, OrdemDisciplina As Integer)

        ' The argument order differs from the declaration order: FKTurma comes fifth, after the
        ' composite key, and OrdemDisciplina comes last. Integer arguments swapped by mistake
        ' still compile.
        _PK_Disciplina = PKDisciplina
        _Nome_Disciplina = NomeDisciplina
        _FK_OfertaTurno = FKOfertaTurno
        _FKDisciplina_FKOfertaTurno = FKDisciplinaFKOfertaTurno
        _FK_Turma = FKTurma
        _Ordem_Disciplina = OrdemDisciplina
    End Sub

End Class
End Namespace
