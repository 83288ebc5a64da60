' Carries one student's data for an FCT assessment, split into three parallel per-year groups
' (suffixes 1Ano, 2Ano, 3Ano) plus a single final grade. The constructor takes every value
' positionally and copies each into a private backing field or a public auto-property. Nothing is
' computed or validated, so the object is only as consistent as the caller makes it. Every member
' stays writable after construction.
Namespace DALDTOs
    Public Class DTOAlunoParaAvaliacaoFCT
        ''' <summary>
        ''' Private backing fields for the explicit properties further down. The years are kept as
        ''' separate members rather than arrays, so supporting another year means adding a member to
        ''' each group and a matching constructor parameter.
        ''' </summary>
        Private _FK_Aluno As Integer
        Private _Nome_Aluno As String
        Private _Numero_Processo As Integer
        Private _Numero_Ordem As Integer
        ''' <summary>
        ''' The yearly grades are stored exactly as passed. There is no range check and no rounding.
        ''' </summary>
        Private _Nota_1Ano As Double
        Private _Nota_2Ano As Double
        Private _Nota_3Ano As Double
        ''' <summary>
        ''' The dates are held as text, not Date, so no format is enforced here. Whatever string the
        ''' caller supplies is returned unchanged, including Nothing.
        ''' </summary>
        Private _Data_1Ano As String
        Private _Data_2Ano As String
        Private _Data_3Ano As String
        ''' <summary>
        ''' An enrolment line, class and school year are kept for each year. A year with no data has
        ''' whatever value the caller passed, typically 0, because the constructor assigns every
        ''' field.
        ''' </summary>
        Private _IDLinhaMatricula_1Ano As Integer
        Private _IDLinhaMatricula_2Ano As Integer
        Private _IDLinhaMatricula_3Ano As Integer
        Private _FKTurma_1Ano As Integer
        Private _FKTurma_2Ano As Integer
        Private _FKTurma_3Ano As Integer
        Private _AnoLectivo_1Ano As Integer
        Private _AnoLectivo_2Ano As Integer
        Private _AnoLectivo_3Ano As Integer
        ''' <summary>
        ''' The final grade is independent of the three yearly grades. Changing Nota_1Ano to
        ''' Nota_3Ano later does not recalculate it.
        ''' </summary>
        Private _Nota_Final As Double

        ''' <summary>
        ''' The members from here on are public auto-properties whose names start with an
        ''' underscore. Callers reach them by these names, unlike the private fields above, which
        ''' are exposed through the properties without the underscore.
        ''' </summary>
        Public Property _TemCargaHorariaIndividual_1Ano As Boolean

        Public Property _ValorCargaHorariaIndividual_1Ano As Double

        Public Property _TemCargaHorariaIndividual_2Ano As Boolean

        Public Property _ValorCargaHorariaIndividual_2Ano As Double

        Public Property _TemCargaHorariaIndividual_3Ano As Boolean

        Public Property _ValorCargaHorariaIndividual_3Ano As Double

        ''' <summary>
        ''' The per-year practice and internship details are stored as given, and the constructor
        ''' makes no check on them.
        ''' </summary>
        Public Property _DtoFCTPSEst_1Ano As DTOFCTPraticaSimuladaEstagio

        Public Property _DtoFCTPSEst_2Ano As DTOFCTPraticaSimuladaEstagio

        Public Property _DtoFCTPSEst_3Ano As DTOFCTPraticaSimuladaEstagio

        ''' <summary>
        ''' The enrolment-situation id for each year is an integer key, kept alongside the matching
        ''' IDLinhaMatricula and FKTurma of the same year.
        ''' </summary>
        Public Property _FKSituacaoMatricula_1Ano As Integer

        Public Property _FKSituacaoMatricula_2Ano As Integer

        Public Property _FKSituacaoMatricula_3Ano As Integer

        ''' <summary>
        ''' Each explicit property below only passes through to its backing field, with no
        ''' validation or side effects.
        ''' </summary>
        Public Property FK_Aluno() As Integer
            Get
                Return _FK_Aluno
            End Get
            Set(value As Integer)
                _FK_Aluno = value
            End Set
        End Property

        Public Property Nome_Aluno() As String
            Get
                Return _Nome_Aluno
            End Get
            Set(value As String)
                _Nome_Aluno = value
            End Set
        End Property

        Public Property Numero_Processo() As Integer
            Get
                Return _Numero_Processo
            End Get
            Set(value As Integer)
                _Numero_Processo = value
            End Set
        End Property

        Public Property Numero_Ordem() As Integer
            Get
                Return _Numero_Ordem
            End Get
            Set(value As Integer)
                _Numero_Ordem = value
            End Set
        End Property

        Public Property Nota_1Ano() As Double
            Get
                Return _Nota_1Ano
            End Get
            Set(value As Double)
                _Nota_1Ano = value
            End Set
        End Property

        Public Property Nota_2Ano() As Double
            Get
                Return _Nota_2Ano
            End Get
            Set(value As Double)
                _Nota_2Ano = value
            End Set
        End Property

        Public Property Nota_3Ano() As Double
            Get
                Return _Nota_3Ano
            End Get
            Set(value As Double)
                _Nota_3Ano = value
            End Set
        End Property

        Public Property Data_1Ano() As String
            Get
                Return _Data_1Ano
            End Get
            Set(value As String)
                _Data_1Ano = value
            End Set
        End Property

        Public Property Data_2Ano() As String
            Get
                Return _Data_2Ano
            End Get
            Set(value As String)
                _Data_2Ano = value
            End Set
        End Property

        Public Property Data_3Ano() As String
            Get
                Return _Data_3Ano
            End Get
            Set(value As String)
                _Data_3Ano = value
            End Set
        End Property

        Public Property IDLinhaMatricula_1Ano() As Integer
            Get
                Return _IDLinhaMatricula_1Ano
            End Get
            Set(value As Integer)
                _IDLinhaMatricula_1Ano = value
            End Set
        End Property

        Public Property IDLinhaMatricula_2Ano() As Integer
            Get
                Return _IDLinhaMatricula_2Ano
            End Get
            Set(value As Integer)
                _IDLinhaMatricula_2Ano = value
            End Set
        End Property

        Public Property IDLinhaMatricula_3Ano() As Integer
            Get
                Return _IDLinhaMatricula_3Ano
            End Get
            Set(value As Integer)
                _IDLinhaMatricula_3Ano = value
            End Set
        End Property

        Public Property FKTurma_1Ano() As Integer
            Get
                Return _FKTurma_1Ano
            End Get
            Set(value As Integer)
                _FKTurma_1Ano = value
            End Set
        End Property

        Public Property FKTurma_2Ano() As Integer
            Get
                Return _FKTurma_2Ano
            End Get
            Set(value As Integer)
                _FKTurma_2Ano = value
            End Set
        End Property

        Public Property FKTurma_3Ano() As Integer
            Get
                Return _FKTurma_3Ano
            End Get
            Set(value As Integer)
                _FKTurma_3Ano = value
            End Set
        End Property

        Public Property AnoLectivo_1Ano() As Integer
            Get
                Return _AnoLectivo_1Ano
            End Get
            Set(value As Integer)
                _AnoLectivo_1Ano = value
            End Set
        End Property

        Public Property AnoLectivo_2Ano() As Integer
            Get
                Return _AnoLectivo_2Ano
            End Get
            Set(value As Integer)
                _AnoLectivo_2Ano = value
            End Set
        End Property

        Public Property AnoLectivo_3Ano() As Integer
            Get
                Return _AnoLectivo_3Ano
            End Get
            Set(value As Integer)
                _AnoLectivo_3Ano = value
            End Set
        End Property

        ''' <summary>
        ''' Nota_Final is read and written as an independent value, so keeping it consistent with
        ''' the yearly grades is the caller's job.
        ''' </summary>
        Public Property Nota_Final() As Double
            Get
                Return _Nota_Final
            End Get
            Set(value As Double)
                _Nota_Final = value
            End Set
        End Property

        ''' <summary>
        ''' Construtor
        ''' </summary>
        Public Sub New(FKAluno As Integer, NomeAluno As String, NumeroProcesso As Integer, NumeroOrdem As Integer, Nota1Ano As Double, Nota2Ano As Double, Nota3Ano As Double, _
                       Data1Ano As String, Data2Ano As String, Data3Ano As String, IDLinhaMatricula1Ano As Integer, IDLinhaMatricula2Ano As Integer, IDLinhaMatricula3Ano As Integer, _
                       FKTurma1Ano As Integer, FKTurma2Ano As Integer, FKTurma3Ano As Integer, AnoLectivo1Ano As Integer, AnoLectivo2Ano As Integer, AnoLectivo3Ano As Integer, _
                       NotaFinal As Double, TemCargaHorariaIndividual_1Ano As Boolean, ValorCargaHorariaIndividual_1Ano As Double, TemCargaHorariaIndividual_2Ano As Boolean, _
                       ValorCargaHorariaIndividual_2Ano As Double, TemCargaHorariaIndividual_3Ano As Boolean, ValorCargaHorariaIndividual_3Ano As Double,
                       DtoFCTPSEst_1Ano As DTOFCTPraticaSimuladaEstagio, DtoFCTPSEst_2Ano As DTOFCTPraticaSimuladaEstagio, DtoFCTPSEst_3Ano As DTOFCTPraticaSimuladaEstagio,
                       FKSituacaoMatricula_1Ano As Integer, FKSituacaoMatricula_2Ano As Integer, FKSituacaoMatricula_3Ano As Integer)

            ' The constructor writes the backing fields directly rather than the properties. Any
            ' logic later added to a property setter would therefore not run for values set here.
            _FK_Aluno = FKAluno
            _Nome_Aluno = NomeAluno
            _Numero_Processo = NumeroProcesso
            _Numero_Ordem = NumeroOrdem
            ' The parameters are grouped by kind rather than by year (all grades, then all dates,
            ' then all line ids, and so on). Many neighbours share a type, so swapped arguments
            ' compile without error.
            _Nota_1Ano = Nota1Ano
            _Nota_2Ano = Nota2Ano
            _Nota_3Ano = Nota3Ano
            _Data_1Ano = Data1Ano
            _Data_2Ano = Data2Ano
            _Data_3Ano = Data3Ano
            _IDLinhaMatricula_1Ano = IDLinhaMatricula1Ano
            _IDLinhaMatricula_2Ano = IDLinhaMatricula2Ano
            _IDLinhaMatricula_3Ano = IDLinhaMatricula3Ano
            _FKTurma_1Ano = FKTurma1Ano
            _FKTurma_2Ano = FKTurma2Ano
            _FKTurma_3Ano = FKTurma3Ano
            _AnoLectivo_1Ano = AnoLectivo1Ano
            _AnoLectivo_2Ano = AnoLectivo2Ano
            _AnoLectivo_3Ano = AnoLectivo3Ano
            _Nota_Final = NotaFinal

            ' These assignments go through the auto-properties. The parameters have no leading
            ' underscore, so there is no name clash.
            _TemCargaHorariaIndividual_1Ano = TemCargaHorariaIndividual_1Ano
            _ValorCargaHorariaIndividual_1Ano = ValorCargaHorariaIndividual_1Ano
            _TemCargaHorariaIndividual_2Ano = TemCargaHorariaIndividual_2Ano
            _ValorCargaHorariaIndividual_2Ano = ValorCargaHorariaIndividual_2Ano
            _TemCargaHorariaIndividual_3Ano = TemCargaHorariaIndividual_3Ano
            _ValorCargaHorariaIndividual_3Ano = ValorCargaHorariaIndividual_3Ano

            ' The DTO arguments are assigned as received, and a Nothing year stays Nothing.
            _DtoFCTPSEst_1Ano = DtoFCTPSEst_1Ano
            _DtoFCTPSEst_2Ano = DtoFCTPSEst_2Ano
            _DtoFCTPSEst_3Ano = DtoFCTPSEst_3Ano

            ' This is the last group. It must follow the three DTO arguments in the call, because
            ' every parameter is positional.
            _FKSituacaoMatricula_1Ano = FKSituacaoMatricula_1Ano
            _FKSituacaoMatricula_2Ano = FKSituacaoMatricula_2Ano
            _FKSituacaoMatricula_3Ano = FKSituacaoMatricula_3Ano
        End Sub

    End Class
End Namespace
