' Carries one absence line: student, enrolment, date, absence type, time slot, subject, module,
' times, description, an optional justification reason and a teacher key, mostly as
' auto-properties. Two constructors build it. The shorter one forwards to the longer one with 0 as
' the enrolment key. Three read-only properties return existing values under other names, so
' setting PK_Aluno or PK_Modulo also changes what they report.
Namespace DALDTOs
    ''' <summary>
    ''' DTO Usado para construir o grid
    ''' </summary>
    Public Class DTOFaltasAlunoDisciplinaDiscriminado
        ''' <summary>
        ''' Only the longer constructor fills this from an argument. Rows built with the shorter one
        ''' hold 0 here.
        ''' </summary>
        Property PK_Matricula As Integer
        Property PK_Aluno As Integer
        Property PK_LinhaMatriculaFalta As Integer
        Property Data_Falta As Date
        Property FK_TipoFalta As Integer
        Property Abreviatura_Falta As String
        Property ID_TempoLectivo As Integer
        Property Tempo_Lectivo As String
        Property FK_Disciplina As Integer
        Property PK_Modulo As Integer
        Property Codigo_Modulo As String
        Property Nome_Disciplina As String
        Property Descricao_Modulo As String
        ''' <summary>
        ''' Start and end times are text. Nothing parses them or checks that the end comes after the
        ''' start.
        ''' </summary>
        Property HoraInicio As String
        Property HoraFim As String
        Property DescricaoFalta As String
        ''' <summary>
        ''' Nullable, so a line can carry no reason at all. Nothing means none was given, which is
        ''' distinct from any key value, including 0.
        ''' </summary>
        Property FK_MotivoJustificacaoFalta As Integer?
        Property FK_ProfessorSumario As Integer
        ' The names that FaltasService.AssiduidadeAluno and .AssiduidadeTurno read: the student and the lesson's module.
        ReadOnly Property FK_Aluno As Integer
            Get
                Return PK_Aluno
            End Get
        End Property
        ReadOnly Property PK_ModuloCurricular As Integer
            Get
                Return PK_Modulo
            End Get
        End Property
        ''' <summary>
        ''' Returns the same PK_Modulo as PK_ModuloCurricular, so both properties always agree.
        ''' </summary>
        ReadOnly Property FK_ModuloCurricularAtraso As Integer
            Get
                Return PK_Modulo
            End Get
        End Property

        ''' <summary>
        ''' Passes 0 in the idMatricula position, just before FKProfessorSumario. For example, a
        ''' call ending (..., Nothing, 42) gives PK_Matricula = 0 and FK_ProfessorSumario = 42.
        ''' </summary>
        Public Sub New(ByVal PKAluno As Integer, ByVal PKLinhaMatriculaFalta As Integer, ByVal DataFalta As Date, ByVal FKTipoFalta As Integer, ByVal AbreviaturaFalta As String, ByVal IDTempoLectivo As Integer, ByVal TempoLectivo As String, ByVal FKDisciplina As Integer, ByVal NomeDisciplina As String, ByVal PKModulo As Integer, ByVal CodigoModulo As String, ByVal DescricaoModulo As String, ByVal HoraInicio As String, ByVal HoraFim As String, ByVal DescricaoFalta As String, ByVal FK_MotivoJustificacaoFalta As Integer?, ByVal FKProfessorSumario As Integer)
            MyClass.New(PKAluno, PKLinhaMatriculaFalta, DataFalta, FKTipoFalta, AbreviaturaFalta, IDTempoLectivo, TempoLectivo, FKDisciplina, NomeDisciplina, PKModulo, CodigoModulo, DescricaoModulo, HoraInicio, HoraFim, DescricaoFalta, FK_MotivoJustificacaoFalta, 0, FKProfessorSumario)
        End Sub

        ''' <summary>
        ''' Parameter order differs from assignment order: NomeDisciplina comes before PKModulo
        ''' here. Each value lands in its property by name, not by position.
        ''' </summary>
        Public Sub New(ByVal PKAluno As Integer, ByVal PKLinhaMatriculaFalta As Integer, ByVal DataFalta As Date, ByVal FKTipoFalta As Integer, ByVal AbreviaturaFalta As String, ByVal IDTempoLectivo As Integer, ByVal TempoLectivo As String, ByVal FKDisciplina As Integer, ByVal NomeDisciplina As String, ByVal PKModulo As Integer, ByVal CodigoModulo As String, ByVal DescricaoModulo As String, ByVal HoraInicio As String, ByVal HoraFim As String, ByVal DescricaoFalta As String, ByVal FK_MotivoJustificacaoFalta As Integer?, ByVal idMatricula As Integer, ByVal FKProfessorSumario As Integer)
            Me.PK_Aluno = PKAluno
            Me.PK_LinhaMatriculaFalta = PKLinhaMatriculaFalta
            Me.Data_Falta = DataFalta
            Me.FK_TipoFalta = FKTipoFalta
            Me.Abreviatura_Falta = AbreviaturaFalta
            Me.ID_TempoLectivo = IDTempoLectivo
            Me.Tempo_Lectivo = TempoLectivo
            Me.FK_Disciplina = FKDisciplina
            Me.PK_Modulo = PKModulo
            Me.Codigo_Modulo = CodigoModulo
            Me.Nome_Disciplina = NomeDisciplina
            Me.Descricao_Modulo = DescricaoModulo
            ' Me is needed because HoraInicio, HoraFim, DescricaoFalta and
            ' FK_MotivoJustificacaoFalta are also parameter names. Without it, the parameter would
            ' be assigned to itself and the property left unset.
            Me.HoraInicio = HoraInicio
            Me.HoraFim = HoraFim
            Me.DescricaoFalta = DescricaoFalta
            Me.FK_MotivoJustificacaoFalta = FK_MotivoJustificacaoFalta
            Me.PK_Matricula = idMatricula
            Me.FK_ProfessorSumario = FKProfessorSumario
        End Sub

    End Class
End Namespace
