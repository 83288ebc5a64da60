' Holds plain data-transfer classes that carry values between the data access layer and its
' callers, with no storage or query logic of their own. Most classes take every value through one
' constructor and also expose each value as a read/write property, so an object can be built in a
' single call and changed afterwards. Some classes nest: the student records hold lists of
' DTOFSEAccoesCaracterizacao or DTODisciplinasHabilitacoes, and each DTOHorario row holds six
' DTOHorarioCelula, each with its own list of DTOHorarioDisciplinaSala. The only computed member
' is DTOHorarioDatas.naoHaAulas, which asks FeriadosService on every read.
Imports BriteRix.DAL

Namespace DALDTOs

    ''' <summary>
    ''' Pairs an integer key with a string value. Because a constructor with parameters is declared,
    ''' VB generates no parameterless one, so any code that creates this type must supply both
    ''' values.
    ''' </summary>
    Public Class DTOGenericoPK_Valor

        Public Property PK_Registo As Integer
        Public Property Valor_Registo As String

        ''' <summary>
        ''' Both values are stored as given, so a Nothing string stays Nothing.
        ''' </summary>
        Public Sub New(ByVal PKRegisto As Integer, ByVal ValorRegisto As String)
            Me.PK_Registo = PKRegisto
            Me.Valor_Registo = ValorRegisto
        End Sub

    End Class

    ''' <summary>
    ''' Carries one FK_Professor with hour counts per period and two totals. Every value is filled
    ''' in by the constructor; none is computed here.
    ''' </summary>
    Public Class DTOFSEAccoesFormadores

        Private _FK_Professor As Integer
        Private _Nome_Professor As String
        Private _HorasSala_SetDez As Double
        Private _HorasFCT_SetDez As Double
        Private _HorasSala_JanJul As Double
        Private _HorasFCT_JanJul As Double
        ''' <summary>
        ''' The totals are stored values, not sums kept in step with the period fields. For example,
        ''' if the constructor gets HorasSalaSetDez 30, HorasSalaJanJul 45 and TotalHorasSala 75,
        ''' and HorasSala_JanJul is later set to 50, TotalHoras_Sala still reads 75 until it is set
        ''' as well.
        ''' </summary>
        Private _TotalHoras_Sala As Double
        Private _TotalHoras_FCT As Double


        Public Property FK_Professor() As Integer
            Get
                Return _FK_Professor
            End Get
            Set(ByVal value As Integer)
                _FK_Professor = value
            End Set
        End Property

        Public Property Nome_Professor() As String
            Get
                Return _Nome_Professor
            End Get
            Set(ByVal value As String)
                _Nome_Professor = value
            End Set
        End Property

        Public Property HorasSala_SetDez() As Double
            Get
                Return Me._HorasSala_SetDez
            End Get
            Set(ByVal value As Double)
                _HorasSala_SetDez = value
            End Set
        End Property

        Public Property HorasFCT_SetDez() As Double
            Get
                Return Me._HorasFCT_SetDez
            End Get
            Set(ByVal value As Double)
                _HorasFCT_SetDez = value
            End Set
        End Property

        Public Property HorasSala_JanJul() As Double
            Get
                Return Me._HorasSala_JanJul
            End Get
            Set(ByVal value As Double)
                _HorasSala_JanJul = value
            End Set
        End Property

        Public Property HorasFCT_JanJul() As Double
            Get
                Return Me._HorasFCT_JanJul
            End Get
            Set(ByVal value As Double)
                _HorasFCT_JanJul = value
            End Set
        End Property

        Public Property TotalHoras_Sala() As Double
            Get
                Return Me._TotalHoras_Sala
            End Get
            Set(ByVal value As Double)
                _TotalHoras_Sala = value
            End Set
        End Property

        Public Property TotalHoras_FCT() As Double
            Get
                Return Me._TotalHoras_FCT
            End Get
            Set(ByVal value As Double)
                _TotalHoras_FCT = value
            End Set
        End Property


        ''' <summary>
        ''' Assigns the backing fields directly rather than going through the property setters. The
        ''' setters here only store the value, so the outcome is the same. Parameter order matters
        ''' because all six hour values are Double: swapping two arguments compiles without error
        ''' and silently puts hours in the wrong field.
        ''' </summary>
        Public Sub New(FKProfessor As Integer,
                       NomeProfessor As String,
                       HorasSalaSetDez As Double,
                       HorasFCTSetDez As Double,
                       HorasSalaJanJul As Double,
                       HorasFCTJanJul As Double,
                       TotalHorasSala As Double,
                       TotalHorasFCT As Double)

            Me._FK_Professor = FKProfessor
            Me._Nome_Professor = NomeProfessor
            Me._HorasSala_SetDez = HorasSalaSetDez
            Me._HorasFCT_SetDez = HorasFCTSetDez
            Me._HorasSala_JanJul = HorasSalaJanJul
            Me._HorasFCT_JanJul = HorasFCTJanJul
            Me._TotalHoras_Sala = TotalHorasSala
            Me._TotalHoras_FCT = TotalHorasFCT
        End Sub

    End Class

    ''' <summary>
    ''' Carries one FK_Aluno with hour and day counts per period, the two totals, and two lists of
    ''' DTOFSEAccoesCaracterizacao. As with the formadores class, the totals are stored exactly as
    ''' passed and are not derived from the period fields.
    ''' </summary>
    Public Class DTOFSEAccoesFormandos

        Private _FK_Aluno As Integer
        Private _Nome_Aluno As String
        Private _Situacao_Aluno As String
        Private _HorasSala_SetDez As Double
        Private _HorasFCT_SetDez As Double
        Private _DiasSala_SetDez As Double
        Private _DiasFCT_SetDez As Double

        Private _HorasSala_JanJul As Double
        Private _HorasFCT_JanJul As Double
        Private _DiasSala_JanJul As Double
        Private _DiasFCT_JanJul As Double

        Private _Total_Horas As Double
        Private _Total_Dias As Double

        ''' <summary>
        ''' These list fields are never initialised here, so they are Nothing unless the constructor
        ''' receives a list or a setter assigns one. Callers must check before iterating.
        ''' </summary>
        Private _Disciplinas_SetDez As List(Of DTOFSEAccoesCaracterizacao)
        Private _Disciplinas_JanJul As List(Of DTOFSEAccoesCaracterizacao)


        Public Property FK_Aluno() As Integer
            Get
                Return _FK_Aluno
            End Get
            Set(ByVal value As Integer)
                _FK_Aluno = value
            End Set
        End Property

        Public Property Nome_Aluno() As String
            Get
                Return _Nome_Aluno
            End Get
            Set(ByVal value As String)
                _Nome_Aluno = value
            End Set
        End Property

        Public Property Situacao_Aluno() As String
            Get
                Return _Situacao_Aluno
            End Get
            Set(ByVal value As String)
                _Situacao_Aluno = value
            End Set
        End Property

        Public Property HorasSala_SetDez() As Double
            Get
                Return _HorasSala_SetDez
            End Get
            Set(ByVal value As Double)
                _HorasSala_SetDez = value
            End Set
        End Property

        Public Property HorasFCT_SetDez() As Double
            Get
                Return _HorasFCT_SetDez
            End Get
            Set(ByVal value As Double)
                _HorasFCT_SetDez = value
            End Set
        End Property

        Public Property DiasSala_SetDez() As Double
            Get
                Return _DiasSala_SetDez
            End Get
            Set(ByVal value As Double)
                _DiasSala_SetDez = value
            End Set
        End Property

        Public Property DiasFCT_SetDez() As Double
            Get
                Return _DiasFCT_SetDez
            End Get
            Set(ByVal value As Double)
                _DiasFCT_SetDez = value
            End Set
        End Property

        Public Property HorasSala_JanJul() As Double
            Get
                Return _HorasSala_JanJul
            End Get
            Set(ByVal value As Double)
                _HorasSala_JanJul = value
            End Set
        End Property

        Public Property HorasFCT_JanJul() As Double
            Get
                Return _HorasFCT_JanJul
            End Get
            Set(ByVal value As Double)
                _HorasFCT_JanJul = value
            End Set
        End Property

        Public Property DiasSala_JanJul() As Double
            Get
                Return _DiasSala_JanJul
            End Get
            Set(ByVal value As Double)
                _DiasSala_JanJul = value
            End Set
        End Property

        Public Property DiasFCT_JanJul() As Double
            Get
                Return _DiasFCT_JanJul
            End Get
            Set(ByVal value As Double)
                _DiasFCT_JanJul = value
            End Set
        End Property

        Public Property Total_Horas() As Double
            Get
                Return _Total_Horas
            End Get
            Set(ByVal value As Double)
                _Total_Horas = value
            End Set
        End Property

        Public Property Total_Dias() As Double
            Get
                Return _Total_Dias
            End Get
            Set(ByVal value As Double)
                _Total_Dias = value
            End Set
        End Property

        Public Property Disciplinas_SetDez() As List(Of DTOFSEAccoesCaracterizacao)
            Get
                Return _Disciplinas_SetDez
            End Get
            Set(ByVal value As List(Of DTOFSEAccoesCaracterizacao))
                _Disciplinas_SetDez = value
            End Set
        End Property

        ''' <summary>
        ''' The property name is singular while its backing field is _Disciplinas_JanJul. Code that
        ''' binds by name must use Disciplina_JanJul, not Disciplinas_JanJul.
        ''' </summary>
        Public Property Disciplina_JanJul() As List(Of DTOFSEAccoesCaracterizacao)
            Get
                Return _Disciplinas_JanJul
            End Get
            Set(ByVal value As List(Of DTOFSEAccoesCaracterizacao))
                _Disciplinas_JanJul = value
            End Set
        End Property


        ''' <summary>
        ''' Fifteen positional parameters, eleven of them Double, so swapped arguments compile
        ''' silently. The ordering is hours then days, first for SetDez and then for JanJul,
        ''' followed by the totals and the two lists.
        ''' </summary>
        Public Sub New(FKAluno As Integer,
                       NomeAluno As String,
                       SituacaoAluno As String,
                       HorasSalaSetDez As Double,
                       HorasFCTSetDez As Double,
                       DiasSalaSetDez As Double,
                       DiasFCTSetDez As Double,
                       HorasSalaJanJul As Double,
                       HorasFCTJanJul As Double,
                       DiasSalaJanJul As Double,
                       DiasFCTJanJul As Double,
                       TotalHoras As Double,
                       TotalDias As Double,
                       DisciplinasSetDez As List(Of DTOFSEAccoesCaracterizacao),
                       DisciplinasJanJul As List(Of DTOFSEAccoesCaracterizacao))

            Me._FK_Aluno = FKAluno
            Me._Nome_Aluno = NomeAluno
            Me._Situacao_Aluno = SituacaoAluno
            Me._HorasSala_SetDez = HorasSalaSetDez
            Me._HorasFCT_SetDez = HorasFCTSetDez
            Me._DiasSala_SetDez = DiasSalaSetDez
            Me._DiasFCT_SetDez = DiasFCTSetDez

            Me._HorasSala_JanJul = HorasSalaJanJul
            Me._HorasFCT_JanJul = HorasFCTJanJul
            Me._DiasSala_JanJul = DiasSalaJanJul
            Me._DiasFCT_JanJul = DiasFCTJanJul

            Me._Total_Horas = TotalHoras
            Me._Total_Dias = TotalDias

            ' Only the list references are stored, so the caller and this object share the same
            ' List instances. Adding to or removing from the caller's list afterwards changes what
            ' Disciplinas_SetDez and Disciplina_JanJul return.
            Me._Disciplinas_SetDez = DisciplinasSetDez
            Me._Disciplinas_JanJul = DisciplinasJanJul

        End Sub

    End Class

    ''' <summary>
    ''' Groups a PK_GamaIP, a string part, two integer bounds and an IP_Fixo flag, all set by the
    ''' constructor.
    ''' </summary>
    Public Class DTOGamaIP

        Private _PK_GamaIP As Integer
        Private _Endereco_ParteI_II_III As String
        ''' <summary>
        ''' The bounds are plain Integers stored exactly as passed. Nothing here relates them to
        ''' each other or to the string part, so checking their order and range falls to the code
        ''' that builds or reads this object.
        ''' </summary>
        Private _Endereco_De As Integer
        Private _Endereco_Ate As Integer
        Private _IP_Fixo As Boolean


        Public Property PK_GamaIP() As Integer
            Get
                Return _PK_GamaIP
            End Get
            Set(ByVal value As Integer)
                _PK_GamaIP = value
            End Set
        End Property

        Public Property Endereco_ParteI_II_III() As String
            Get
                Return _Endereco_ParteI_II_III
            End Get
            Set(ByVal value As String)
                _Endereco_ParteI_II_III = value
            End Set
        End Property

        Public Property Endereco_De() As Integer
            Get
                Return _Endereco_De
            End Get
            Set(ByVal value As Integer)
                _Endereco_De = value
            End Set
        End Property

        Public Property Endereco_Ate() As Integer
            Get
                Return _Endereco_Ate
            End Get
            Set(ByVal value As Integer)
                _Endereco_Ate = value
            End Set
        End Property
        Public Property IP_Fixo() As Boolean
            Get
                Return _IP_Fixo
            End Get
            Set(ByVal value As Boolean)
                _IP_Fixo = value
            End Set
        End Property


        ''' <summary>
        ''' The parameter names EnderecoIPDe and EnderecoIPAte differ from the property names
        ''' Endereco_De and Endereco_Ate. Named-argument calls must use the parameter names.
        ''' </summary>
        Public Sub New(PKGamaIP As Integer,
                       EnderecoParteI_II_III As String,
                       EnderecoIPDe As Integer,
                       EnderecoIPAte As Integer,
                       IPFixo As Boolean)

            Me._PK_GamaIP = PKGamaIP
            Me._Endereco_ParteI_II_III = EnderecoParteI_II_III
            Me._Endereco_De = EnderecoIPDe
            Me._Endereco_Ate = EnderecoIPAte
            Me._IP_Fixo = IPFixo
        End Sub

    End Class

    ''' <summary>
    ''' Flattens a joined row into one object: a group record with its turma, oferta curricular,
    ''' disciplina, year and turno keys, all in auto-implemented properties.
    ''' </summary>
    Public Class DTOGrupoAulasConjuntas

        Public Property PK_GrupoAulasConjuntas As Integer
        Public Property FK_OfertaProfessor As Integer
        Public Property Grupo As Integer
        Public Property PK_Turma As Integer
        Public Property Designacao As String
        Public Property PK_OfertaCurricular As Integer
        Public Property NomeExtenso As String
        Public Property Fk_Ano As Integer
        Public Property FK_OfertaTurno As Integer
        Public Property FK_Disciplina As Integer

        ''' <summary>
        ''' DesignacaoTurma fills Designacao and NomeExtensoDisciplina fills NomeExtenso. Code
        ''' matching constructor parameters to property names has to account for these two renames.
        ''' </summary>
        Public Sub New(PKGrupoAulasConjuntas As Integer, FKOfertaProfessor As Integer, Grupo As Integer, PKTurma As Integer, DesignacaoTurma As String, PKOfertaCurricular As Integer, NomeExtensoDisciplina As String, FKAno As Integer, FKOfertaTurno As Integer, FKDisciplina As Integer)
            Me.PK_GrupoAulasConjuntas = PKGrupoAulasConjuntas
            Me.FK_OfertaProfessor = FKOfertaProfessor
            ' The parameter Grupo hides the property of the same name inside this constructor, so
            ' the Me. qualifier is what targets the property. Without it the line would assign the
            ' parameter to itself and leave the property at 0.
            Me.Grupo = Grupo
            Me.PK_Turma = PKTurma
            Me.Designacao = DesignacaoTurma
            Me.PK_OfertaCurricular = PKOfertaCurricular
            Me.NomeExtenso = NomeExtensoDisciplina
            Me.Fk_Ano = FKAno
            Me.FK_OfertaTurno = FKOfertaTurno
            Me.FK_Disciplina = FKDisciplina
        End Sub

    End Class

    ''' <summary>
    ''' Carries one student's record for a habilitacao: identifiers, grades and averages as Double,
    ''' completion details as String, and a list of DTODisciplinasHabilitacoes. The constructor sets
    ''' every member.
    ''' </summary>
    Public Class DTOHabilitacoesAluno

        Private _FK_Aluno As Integer
        Private _Numero_Processo As Integer
        Private _Numero_Ordem As Integer
        Private _Nome_Aluno As String
        Private _FK_Habilitacao As Integer
        Private _FK_Matricula As Integer
        Private _Disciplinas_Concluidas As String
        Private _Nota_MCD As Double
        Private _Nota_FCT As Double
        Private _Nota_PAP As Double
        Private _Media_Curso As Double
        Private _Media_EnsinoSuperior As Double

        ''' <summary>
        ''' These are public auto-properties whose names begin with an underscore, unlike the
        ''' private fields above, and they are read and written directly under these names.
        ''' AnoConclusao and DataCartaCurso are kept as text, so no date or number parsing or
        ''' validation happens here.
        ''' </summary>
        Public Property _AnoConclusao As String
        Public Property _DataCartaCurso As String
        Public Property _FolhaTermos As String
        Public Property _LivroTermos As String

        Private _Disciplinas_Habilitacao As List(Of DTODisciplinasHabilitacoes)

        ''' <summary>
        ''' These three Double values are stored independently of Nota_MCD, Media_Curso and
        ''' Media_EnsinoSuperior. Nothing here converts one set into the other or keeps them equal.
        ''' </summary>
        Public Property _MCDDecLei139 As Double
        Public Property _MediaCursoDecLei139 As Double
        Public Property _MediaESDecLei139 As Double


        Public Property FK_Aluno() As Integer
            Get
                Return _FK_Aluno
            End Get
            Set(ByVal value As Integer)
                _FK_Aluno = value
            End Set
        End Property

        Public Property Numero_Processo() As Integer
            Get
                Return _Numero_Processo
            End Get
            Set(ByVal value As Integer)
                _Numero_Processo = value
            End Set
        End Property

        Public Property Numero_Ordem() As Integer
            Get
                Return _Numero_Ordem
            End Get
            Set(ByVal value As Integer)
                _Numero_Ordem = value
            End Set
        End Property

        Public Property Nome_Aluno() As String
            Get
                Return _Nome_Aluno
            End Get
            Set(ByVal value As String)
                _Nome_Aluno = value
            End Set
        End Property

        Public Property FK_Habilitacao() As Integer
            Get
                Return _FK_Habilitacao
            End Get
            Set(ByVal value As Integer)
                _FK_Habilitacao = value
            End Set
        End Property

        Public Property FK_Matricula() As Integer
            Get
                Return _FK_Matricula
            End Get
            Set(ByVal value As Integer)
                _FK_Matricula = value
            End Set
        End Property

        Public Property Disciplinas_Concluidas() As String
            Get
                Return _Disciplinas_Concluidas
            End Get
            Set(ByVal value As String)
                _Disciplinas_Concluidas = value
            End Set
        End Property

        Public Property Nota_MCD() As Double
            Get
                Return _Nota_MCD
            End Get
            Set(ByVal value As Double)
                _Nota_MCD = value
            End Set
        End Property

        Public Property Nota_FCT() As Double
            Get
                Return _Nota_FCT
            End Get
            Set(ByVal value As Double)
                _Nota_FCT = value
            End Set
        End Property

        Public Property Nota_PAP() As Double
            Get
                Return _Nota_PAP
            End Get
            Set(ByVal value As Double)
                _Nota_PAP = value
            End Set
        End Property

        Public Property Media_Curso() As Double
            Get
                Return _Media_Curso
            End Get
            Set(ByVal value As Double)
                _Media_Curso = value
            End Set
        End Property

        Public Property Media_EnsinoSuperior() As Double
            Get
                Return _Media_EnsinoSuperior
            End Get
            Set(ByVal value As Double)
                _Media_EnsinoSuperior = value
            End Set
        End Property


        Public Property Disciplinas_Habilitacao() As List(Of DTODisciplinasHabilitacoes)
            Get
                Return _Disciplinas_Habilitacao
            End Get
            Set(ByVal value As List(Of DTODisciplinasHabilitacoes))
                _Disciplinas_Habilitacao = value
            End Set
        End Property

        ''' <summary>
        ''' Twenty positional parameters. The constructor's order mixes the private-field values,
        ''' the underscore auto-properties, the list and the DecLei139 values, so it does not match
        ''' the order of the members declared above. Calls should be checked against this signature,
        ''' not against the declarations.
        ''' </summary>
        Public Sub New(FKAluno As Integer,
                       NumeroProcesso As Integer,
                       NumeroOrdem As Integer,
                       NomeAluno As String,
                       FKHabilitacao As Integer,
                       FKMatricula As Integer,
                       DisciplinasConcluidas As String,
                       NotaMCD As Double,
                       NotaFCT As Double,
                       NotaPAP As Double,
                       MediaCurso As Double,
                       MediaEnsinoSuperior As Double,
                       AnoConclusao As String,
                       DataCartaCurso As String,
                       FolhaTermos As String,
                       LivroTermos As String,
                       DisciplinasHabilitacao As List(Of DTODisciplinasHabilitacoes),
                       MCDDecLei139 As Double,
                       MediaCursoDecLei139 As Double,
                       MediaESDecLei139 As Double)

            Me._FK_Aluno = FKAluno
            Me._Numero_Processo = NumeroProcesso
            Me._Numero_Ordem = NumeroOrdem
            Me._Nome_Aluno = NomeAluno
            Me._FK_Habilitacao = FKHabilitacao
            Me._FK_Matricula = FKMatricula
            Me._Disciplinas_Concluidas = DisciplinasConcluidas
            Me._Nota_MCD = NotaMCD
            Me._Nota_FCT = NotaFCT
            Me._Nota_PAP = NotaPAP
            Me._Media_Curso = MediaCurso
            Me._Media_EnsinoSuperior = MediaEnsinoSuperior
            ' Assigns to the public auto-properties by their underscored names; VB gives each of
            ' them its own hidden backing field.
            Me._AnoConclusao = AnoConclusao
            Me._DataCartaCurso = DataCartaCurso
            Me._FolhaTermos = FolhaTermos
            Me._LivroTermos = LivroTermos
            Me._Disciplinas_Habilitacao = DisciplinasHabilitacao
            Me._MCDDecLei139 = MCDDecLei139
            Me._MediaCursoDecLei139 = MediaCursoDecLei139
            Me._MediaESDecLei139 = MediaESDecLei139
        End Sub

    End Class

    ''' <summary>
    ''' Bundles four values set by the constructor: three Decimal and one Double.
    ''' </summary>
    Public Class DTOHabilitacoesAluno_FSC_FC_FT_CFC

        Public Property _FSC As Decimal
        Public Property _FC As Decimal
        Public Property _FT As Decimal
        ''' <summary>
        ''' _CFC is Double while the other three are Decimal. In VB, an expression mixing them
        ''' widens the Decimal operand to Double, so any arithmetic that combines _CFC with _FSC,
        ''' _FC or _FT produces a Double and loses Decimal's exact base-10 digits.
        ''' </summary>
        Public Property _CFC As Double

        Public Sub New(FSC As Decimal,
                       FC As Decimal,
                       FT As Decimal,
                       CFC As Double)

            Me._FSC = FSC
            Me._FC = FC
            Me._FT = FT
            Me._CFC = CFC
        End Sub

    End Class

    ''' <summary>
    ''' One timetable row: a start and end time as text, plus one cell for each of six days from
    ''' Segunda to Sabado. It has no constructor; callers fill the properties.
    ''' </summary>
    Public Class DTOHorario

        Private _HoraInicio As String
        Private _HoraTermo As String
        ''' <summary>
        ''' Each day cell is created up front, so callers can add to Segunda.Disciplinas and the
        ''' other days without checking for Nothing. That holds only until a setter assigns Nothing
        ''' to a day.
        ''' </summary>
        Private _Segunda As DTOHorarioCelula = New DTOHorarioCelula
        Private _Terca As DTOHorarioCelula = New DTOHorarioCelula
        Private _Quarta As DTOHorarioCelula = New DTOHorarioCelula
        Private _Quinta As DTOHorarioCelula = New DTOHorarioCelula
        Private _Sexta As DTOHorarioCelula = New DTOHorarioCelula
        Private _Sabado As DTOHorarioCelula = New DTOHorarioCelula

        ''' <summary>
        ''' HoraInicio and HoraTermo are free text with no parsing. Sorting or comparing rows by
        ''' these values is a string comparison, so a value such as "9:00" sorts after "10:00".
        ''' </summary>
        Public Property HoraInicio() As String
            Get
                Return _HoraInicio
            End Get
            Set(ByVal value As String)
                _HoraInicio = value
            End Set
        End Property

        Public Property HoraTermo() As String
            Get
                Return _HoraTermo
            End Get
            Set(ByVal value As String)
                _HoraTermo = value
            End Set
        End Property

        Public Property Segunda() As DTOHorarioCelula
            Get
                Return _Segunda
            End Get
            Set(ByVal value As DTOHorarioCelula)
                _Segunda = value
            End Set
        End Property

        Public Property Terca() As DTOHorarioCelula
            Get
                Return _Terca
            End Get
            Set(ByVal value As DTOHorarioCelula)
                _Terca = value
            End Set
        End Property

        Public Property Quarta() As DTOHorarioCelula
            Get
                Return _Quarta
            End Get
            Set(ByVal value As DTOHorarioCelula)
                _Quarta = value
            End Set
        End Property

        Public Property Quinta() As DTOHorarioCelula
            Get
                Return _Quinta
            End Get
            Set(ByVal value As DTOHorarioCelula)
                _Quinta = value
            End Set
        End Property

        Public Property Sexta() As DTOHorarioCelula
            Get
                Return _Sexta
            End Get
            Set(ByVal value As DTOHorarioCelula)
                _Sexta = value
            End Set
        End Property

        Public Property Sabado() As DTOHorarioCelula
            Get
                Return _Sabado
            End Get
            Set(ByVal value As DTOHorarioCelula)
                _Sabado = value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' One day slot in a timetable row, holding the slot's PK_Horario and the disciplinas placed in
    ''' it.
    ''' </summary>
    Public Class DTOHorarioCelula

        Private _PK_Horario As Integer
        ''' <summary>
        ''' The list is created with the object, so a fresh cell always has an empty, usable list.
        ''' PK_Horario stays 0 until it is set, and code reading cells must treat 0 as "no slot
        ''' assigned" only if the rest of the program never uses 0 as a real key.
        ''' </summary>
        Private _Disciplinas As New List(Of DTOHorarioDisciplinaSala)

        Public Property PK_Horario() As Integer
            Get
                Return _PK_Horario
            End Get
            Set(ByVal value As Integer)
                _PK_Horario = value
            End Set
        End Property

        Public Property Disciplinas() As List(Of DTOHorarioDisciplinaSala)
            Get
                Return _Disciplinas
            End Get
            Set(ByVal value As List(Of DTOHorarioDisciplinaSala))
                _Disciplinas = value
            End Set
        End Property

    End Class


    ''' <summary>
    ''' Pairs a calendar date with its list of DTOHorarioDatasDetalhes and reports whether that date
    ''' is a holiday.
    ''' </summary>
    Public Class DTOHorarioDatas

        ''' <summary>
        ''' If Data is never set it keeps Date's default of 1 January of year 1, and naoHaAulas is
        ''' then evaluated for that day.
        ''' </summary>
        Private _Data As Date
        Private _DetalhesHorario As New List(Of DTOHorarioDatasDetalhes)

        Public Property Data() As Date
            Get
                Return _Data
            End Get
            Set(ByVal value As Date)
                _Data = value
            End Set
        End Property

        ''' <summary>
        ''' Computed on every read with no caching, so each access calls FeriadosService again, and
        ''' the result follows whatever that service reports at the moment of the call.
        ''' </summary>
        Public ReadOnly Property naoHaAulas() As Boolean

            Get
                ' Passing _Data.Date drops the time part, so 10:30 and midnight on the same day
                ' give the same answer.
                Return FeriadosService.EFeriado(_Data.Date)
            End Get

        End Property

        ''' <summary>
        ''' Starts as an empty list, like the list in DTOHorarioCelula. Replacing it through the
        ''' setter shares the caller's list instead of copying it.
        ''' </summary>
        Public Property DetalhesHorario() As List(Of DTOHorarioDatasDetalhes)
            Get
                Return _DetalhesHorario
            End Get
            Set(ByVal value As List(Of DTOHorarioDatasDetalhes))
                _DetalhesHorario = value
            End Set
        End Property


    End Class

End Namespace
