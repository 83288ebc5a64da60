' Carries one row joining a corrective recovery measure to a lesson summary, its module and an
' absence, filled by a single constructor that copies each of its 18 arguments into the matching
' settable property. The read-only properties expose some of those values under other names and
' compute them on every read, so assigning a settable property later also changes the aliases that
' read it. Two of them turn a stored 0 into Nothing, and the rest pass values through unchanged.
Namespace DALDTOs
Public Class DTOMedidasCorretRecupSumariosFaltas

#Region "Propriedades"
    Public Property PK_MedidaCorretSumarioFaltas As Integer
    Public Property FK_MedidaCorretivaRecuperacao As Integer
    Public Property FK_Sumario As Integer
    Public Property FK_DistribuicaoModulo As Integer
    Public Property PK_Modulo As Integer
    Public Property Codigo_Modulo As String
    Public Property Descricao_Modulo As String
    Public Property Data_Sumario As String
    Public Property Descricao_Sumario As String
    Public Property FK_LinhaMatriculaFalta As Integer
    Public Property FK_TempoTipoFalta As Integer
    Public Property FK_Falta As Integer
    Public Property Tipo_Falta As String
    Public Property Recupera_Falta As Boolean
    Public Property _DataInicioSumario As String
    Public Property _DataFimSumario As String
    ''' <summary>
    ''' Kept beside the string Data_Sumario and the string start and end values, and nothing here
    ''' checks that they describe the same day.
    ''' </summary>
    Public Property _DataSumarioDate As Date
    Public Property _Turno As Integer

    ' The names that FaltasService.AssiduidadeAluno and .AssiduidadeTurno read, over the values the constructor keeps (the
    ' second argument is the student in EstatutoAlunoService.FaltasSumariosRecuperou); 0 stands for no line or shift.
    Public ReadOnly Property FK_Aluno As Integer
        Get
            Return FK_MedidaCorretivaRecuperacao
        End Get
    End Property
    Public ReadOnly Property FK_ModuloCurricular As Integer?
        Get
            ' Widening PK_Modulo into Integer? never yields Nothing, even for 0, unlike
            ' pkLinhafaltaRecuperou and FK_OfertaTurno.
            Return PK_Modulo
        End Get
    End Property
    Public ReadOnly Property Fk_DisciplinaFalta As Integer
        Get
            ' Reads the same source as FK_ModuloCurricular, so the two always agree.
            Return PK_Modulo
        End Get
    End Property
    Public ReadOnly Property pkLinhafaltaRecuperou As Integer?
        Get
            ' The CType gives both If branches a nullable type; without it, If(cond, Nothing,
            ' Integer) infers Integer and Nothing would come back as 0. For example, a stored 0
            ' yields Nothing and 17 yields 17.
            Return If(FK_LinhaMatriculaFalta = 0, Nothing, CType(FK_LinhaMatriculaFalta, Integer?))
        End Get
    End Property
    Public ReadOnly Property FK_OfertaTurno As Integer?
        Get
            ' Follows the same pattern as pkLinhafaltaRecuperou: a _Turno of 3 yields 3, and a
            ' _Turno of 0 yields Nothing.
            Return If(_Turno = 0, Nothing, CType(_Turno, Integer?))
        End Get
    End Property
    Public ReadOnly Property FK_TipoFalta As Integer
        Get
            Return FK_Falta
        End Get
    End Property
    Public ReadOnly Property Tempo_Lectivo As String
        Get
            Return Tipo_Falta
        End Get
    End Property
    Public ReadOnly Property HoraInicioFalta As String
        Get
            ' Returns the start string unparsed, which is the same value
            ' DataInicioSumarioFaltaRecup exposes.
            Return _DataInicioSumario
        End Get
    End Property
    Public ReadOnly Property HoraFimFalta As String
        Get
            Return _DataFimSumario
        End Get
    End Property
    Public ReadOnly Property DataInicioSumarioFaltaRecup As String
        Get
            Return _DataInicioSumario
        End Get
    End Property
#End Region

#Region "Construtores..."
    Public Sub New(PKMedidaCorretRecupSumarioFaltas As Integer, FKMedidaCorretivaRecuperacao As Integer, FKSumario As Integer, FKDistribuicaoModulo As Integer, PKModulo As Integer, CodigoModulo As String, DescricaoModulo As String,
                   DataSumario As String, DescricaoSumario As String, FKLinhaMatriculaFalta As Integer, FKTempoTipoFalta As Integer, FKFalta As Integer, TipoFalta As String, RecuperaFalta As Boolean,
                   DataInicioSumario As String, DataFimSumario As String, DataSumarioDate As Date, Turno As Integer)
        PK_MedidaCorretSumarioFaltas = PKMedidaCorretRecupSumarioFaltas
        FK_MedidaCorretivaRecuperacao = FKMedidaCorretivaRecuperacao
        FK_Sumario = FKSumario
        FK_DistribuicaoModulo = FKDistribuicaoModulo
        PK_Modulo = PKModulo
        Codigo_Modulo = CodigoModulo
        Descricao_Modulo = DescricaoModulo
        Data_Sumario = DataSumario
        Descricao_Sumario = DescricaoSumario
        FK_LinhaMatriculaFalta = FKLinhaMatriculaFalta
        FK_TempoTipoFalta = FKTempoTipoFalta
        FK_Falta = FKFalta
        Tipo_Falta = TipoFalta
        Recupera_Falta = RecuperaFalta
        _DataInicioSumario = DataInicioSumario
        _DataFimSumario = DataFimSumario
        _DataSumarioDate = DataSumarioDate
        _Turno = Turno
    End Sub
#End Region

End Class
End Namespace
