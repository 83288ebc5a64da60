' Holds one discipline line of a student's enrolment. The constructor copies its twelve arguments
' one-to-one into auto-implemented properties, with no checks or conversion, so a reader gets back
' exactly what the caller passed in.
Namespace DALDTOs
Public Class DTODisciplinaTurmaAluno

    ''' <summary>
    ''' The parameter order matters because every argument is an Integer or String with no named
    ''' pairing at the call site; swapping two Integer arguments such as FKMatricula and
    ''' FKLinhaMatricula compiles silently.
    ''' </summary>
    Public Sub New(FKMatricula As Integer, FKLinhaMatricula As Integer, PKDisciplina As Integer, NomeDisciplina As String, OrdemDisciplina As Integer, TurnoDisciplina As Integer,
                   PKOfertaCurricular As Integer, IDComponenteFormacao As Integer, SituacaoMatricula As String, DataSituacao As String, PKOfertaTurno As Integer, FKGrupoOpcaoDisciplinar As Integer)
        Me.FK_Matricula = FKMatricula
        Me.FK_LinhaMatricula = FKLinhaMatricula
        Me.Pk_Disciplina = PKDisciplina
        Me.NomeExtenso = NomeDisciplina
        Me.Ordem = OrdemDisciplina
        ' Turno is an Integer here, while DTODisciplinasTurma stores Turno as a String, so the
        ' value cannot move between the two types without a conversion.
        Me.Turno = TurnoDisciplina
        Me.Pk_OfertaCurricular = PKOfertaCurricular
        Me.ID_ComponenteFormacao = IDComponenteFormacao
        Me.Situacao_Matricula = SituacaoMatricula
        ' The situation date stays as the caller's string; nothing here parses it, so an empty or
        ' Nothing value passes through unchanged.
        Me.Data_Situacao = DataSituacao
        Me.PK_OfertaTurno = PKOfertaTurno
        Me.FK_GrupoOpcaoDisciplinar = FKGrupoOpcaoDisciplinar

    End Sub

    Public Property FK_Matricula() As Integer

    Public Property FK_LinhaMatricula() As Integer

    Public Property Pk_Disciplina() As Integer

    Public Property NomeExtenso() As String

    Public Property Ordem() As Integer

    Public Property Turno() As Integer

    Public Property Pk_OfertaCurricular() As Integer

    Public Property ID_ComponenteFormacao() As Integer

    Public Property Situacao_Matricula() As String

    Public Property Data_Situacao() As String

    Public Property PK_OfertaTurno() As Integer

    Public Property FK_GrupoOpcaoDisciplinar() As Integer

End Class
End Namespace
