' Carries one measure row linked through FK_Matricula, FK_Turma, FK_MatrizCurricular and
' FK_Disciplina, with its descriptive text and two pairs of RecupFaltas values, one pair as
' Integer counts and one as TimeSpan durations. The shorter constructor forwards to the longer
' one, so every assignment happens in a single place through the property setters.
Namespace DALDTOs
Public Class DTOMedidasCorretivasRecuperacao
    Public Property PK_MedidasCorrectivaRecuperacao As Integer
    Public Property FK_Matricula As Integer
    Public Property FK_Turma As Integer
    Public Property Medida_Corretiva As Boolean
    Public Property Tipo_Medida As String
    Public Property Nome_Medida As String
    Public Property Data_Medida As String
    Public Property FK_MatrizCurricular As Integer
    Public Property FK_Disciplina As Integer
    Public Property Nome_Disciplina As String
    Public Property Descricao_Modalidade As String
    Public Property Descricao_Avaliacao As String
    Public Property RecupFaltas_Justificadas As Integer
    Public Property RecupFaltas_Injust As Integer
    ''' <summary>
    ''' TimeSpan is a value type, so these two properties are never Nothing; without a supplied
    ''' duration they hold TimeSpan.Zero.
    ''' </summary>
    Public Property RecupFaltas_JustificadasHoras As TimeSpan
    Public Property RecupFaltas_InjustHoras As TimeSpan

    Public Sub New(ByVal PKMedidasCorrectivaRecuperacao As Integer, _
                   ByVal FKMatricula As Integer, _
                   ByVal FKTurma As Integer, _
                   ByVal MedidaCorretiva As Boolean, _
                   ByVal TipoMedida As String, _
                   ByVal NomeMedida As String, _
                   ByVal DataMedida As String, _
                   ByVal FKMatrizCurricular As Integer, _
                   ByVal FKDisciplina As Integer, _
                   ByVal NomeDisciplina As String, _
                   ByVal DescricaoModalidade As String, _
                   ByVal DescricaoAvaliacao As String, _
                   ByVal RecupFaltasJustificadas As Integer, _
                   ByVal RecupFaltasInjust As Integer)
        ' Nothing passed for the two TimeSpan parameters becomes their default, TimeSpan.Zero, so
        ' rows built through this overload report zero hours even when the counts are not zero;
        ' counts of 3 and 1, for example, still come with durations of 00:00:00.
        Me.New(PKMedidasCorrectivaRecuperacao, FKMatricula, FKTurma, MedidaCorretiva, TipoMedida, NomeMedida, DataMedida, FKMatrizCurricular,
               FKDisciplina, NomeDisciplina, DescricaoModalidade, DescricaoAvaliacao, RecupFaltasJustificadas, RecupFaltasInjust, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The last two parameter names match the property names; the Me. prefix makes the left side
    ''' the property, and without it each parameter would be assigned to itself.
    ''' </summary>
    Public Sub New(PKMedidasCorrectivaRecuperacao As Integer, FKMatricula As Integer, FKTurma As Integer, MedidaCorretiva As Boolean, TipoMedida As String, NomeMedida As String, DataMedida As String, FKMatrizCurricular As Integer, FKDisciplina As Integer, NomeDisciplina As String, DescricaoModalidade As String, DescricaoAvaliacao As String, RecupFaltasJustificadas As Integer, RecupFaltasInjust As Integer, RecupFaltas_JustificadasHoras As TimeSpan, RecupFaltas_InjustHoras As TimeSpan)
        Me.PK_MedidasCorrectivaRecuperacao = PKMedidasCorrectivaRecuperacao
        Me.FK_Matricula = FKMatricula
        Me.FK_Turma = FKTurma
        Me.Medida_Corretiva = MedidaCorretiva
        Me.Tipo_Medida = TipoMedida
        Me.Nome_Medida = NomeMedida
        Me.Data_Medida = DataMedida
        Me.FK_MatrizCurricular = FKMatrizCurricular
        Me.FK_Disciplina = FKDisciplina
        Me.Nome_Disciplina = NomeDisciplina
        Me.Descricao_Modalidade = DescricaoModalidade
        Me.Descricao_Avaliacao = DescricaoAvaliacao
        Me.RecupFaltas_Justificadas = RecupFaltasJustificadas
        Me.RecupFaltas_Injust = RecupFaltasInjust
        Me.RecupFaltas_JustificadasHoras = RecupFaltas_JustificadasHoras
        Me.RecupFaltas_InjustHoras = RecupFaltas_InjustHoras
    End Sub
End Class
End Namespace
