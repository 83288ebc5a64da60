' Adds one database update step that creates a professional course, with its disciplines and
' module lists, unless a matching course already exists. Run passes control to the inherited
' MotherRun, and the ChildRun override holds this step's own work. ChildRun requests a new column
' and then calls CriaNovoCursoTecnicoRedesEletricas with the provider name and the course's codes.
' That method checks C_Curso for a course with the same name, starting year, duration, teaching
' system and level, and leaves the database unchanged if it finds one. Otherwise it builds the
' discipline entries and the module map, creates the course through
' Actualizacoes_Funcoes.CriaNovoCurso, and stamps the new row with its reference codes.
Imports System.Math
Imports System.Web

Imports SubSonic
Imports SubSonic.Utilities
Imports System.Text.RegularExpressions
Imports GalmelioMais.Core
Imports GalmelioDal

''' <summary>
''' Update step identified by Version and CreatedOn, with its work in ChildRun; it gets its shared
''' behaviour from AtualizacaoHelper and is exposed through IUpdateBD.
''' </summary>
Class Prof_2012335
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Runs two independent steps in order: the column request, then the course creation, which
    ''' checks for an existing course before it changes anything.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Passes RegistoManual, C_Cursos_UFCD_Profissional and the "BIT NULL" definition to the
        ' inherited CriaCampo, with Nothing as the last argument.
        CriaCampo("SubsonicProvider", "RegistoManual", "C_Cursos_UFCD_Profissional", "BIT NULL", Nothing)

        'Criar o Curso Tênico de Redes Elétricas
        CriaNovoCursoTecnicoRedesEletricas("SubSonicProvider", 90062, 522, 522309)

    End Sub

    ''' <summary>
    ''' Builds the course in memory and creates it only when no course with the same five
    ''' identifying attributes exists. The last three parameters are written to the new row only
    ''' after creation; with the values from ChildRun they are 90062, 522 and 522309.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoRedesEletricas(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        'Cria um Novo Curso caso ele no exista
        Dim SQLComm As String = ""
        ' One '#'-separated entry per discipline, in the order given to CriaNovoCurso. The first
        ' field of each entry is the same number used as that discipline's key in Dic_Modulos, so
        ' the two must be changed together.
        Dim List_Disciplinas As New List(Of String)
        Dim List_Modulos As New List(Of Integer)
        ' Maps each discipline key to its list of module IDs; an empty list is allowed.
        ' Dictionary.Add throws ArgumentException on a repeated key, and that would stop the
        ' method before anything is created.
        Dim Dic_Modulos As New Dictionary(Of Integer, List(Of Integer))
        Dim pkDisciplina As Integer = 0
        ' The same literal is used in the existence query and in CriaNovoCurso. If the two ever
        ' differed, a later run would not find the course and would create a second one.
        Dim NomeCurso As String = "Técnico de Redes Elétricas (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2 'Profissional
        Dim NivelEnsino As Integer = 5 'Profissional
        ' These four discipline keys are resolved before the existence check, so the lookups run
        ' even when the course already exists. If any of them returns 0, the method exits before
        ' CriaNovoCurso, so no course is created and no UPDATE runs. A later run will try again,
        ' because the check will still find no row.
        Dim PKDisciplinaUFCD522309 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PKDisciplinaUFCD522308 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKDisciplinaUFCD522314 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKDisciplinaUFCD522310 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)
        ' Module IDs resolved from internal codes. They become the module list of the last
        ' discipline, keyed 323.
        Dim ID_UFCD522309 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim ID_UFCD522308 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim ID_UFCD522314 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)
        Dim SQL As String = ""
        SQL = "SELECT PK_Curso "
        SQL &= "FROM C_Curso "
        ' A row counts as a match only if all five values agree. For example, a course with this
        ' name and AnoInicial 10 but Duracao 2 does not match, and a new course is still created.
        SQL &= "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") "
        ' Grouping by PK_Curso returns each course key once. Only whether the row count is zero is
        ' used afterwards.
        SQL &= "GROUP BY PK_Curso"
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
        ' Any matching row skips the whole build, so the course is created at most once per
        ' database.
        If dt.Rows.Count = 0 Then
            'MÓDULO 1
            List_Disciplinas.Add("578#1#320##13")
            ' The IDs in this block are literal values used directly, while several later blocks
            ' translate internal codes at run time.
            List_Modulos.Add(1)
            List_Modulos.Add(2)
            List_Modulos.Add(3)
            List_Modulos.Add(4)
            List_Modulos.Add(5)
            List_Modulos.Add(6)
            List_Modulos.Add(7)
            List_Modulos.Add(8)
            List_Modulos.Add(9)
            List_Modulos.Add(10)
            List_Modulos.Add(11)
            List_Modulos.Add(12)
            ' Stores the list instance created with its declaration. Every later block assigns a
            ' fresh list before adding to it.
            Dic_Modulos.Add(578, List_Modulos)

            'MÓDULO 2
            List_Disciplinas.Add("399#2#220#21#13")
            ' The dictionary keeps a reference to the list, not a copy. Adding to the previous
            ' instance would also change module 1's entry, so a new list is needed here.
            List_Modulos = New List(Of Integer)
            List_Modulos.Add(89)
            List_Modulos.Add(90)
            List_Modulos.Add(91)
            List_Modulos.Add(92)
            List_Modulos.Add(93)
            List_Modulos.Add(94)
            List_Modulos.Add(95)
            List_Modulos.Add(96)
            List_Modulos.Add(97)
            Dic_Modulos.Add(399, List_Modulos)

            'MÓDULO 3
            List_Disciplinas.Add("331#3#220#21#13")
            List_Modulos = New List(Of Integer)
            List_Modulos.Add(98)
            List_Modulos.Add(99)
            List_Modulos.Add(100)
            List_Modulos.Add(101)
            List_Modulos.Add(102)
            List_Modulos.Add(103)
            List_Modulos.Add(104)
            List_Modulos.Add(105)
            List_Modulos.Add(106)
            Dic_Modulos.Add(331, List_Modulos)

            'MÓDULO 4
            List_Disciplinas.Add("274#4#220#21#13")
            List_Modulos = New List(Of Integer)
            ' Each internal code is translated separately, and the results keep this order in the
            ' list passed to CriaNovoCurso.
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
            Dic_Modulos.Add(274, List_Modulos)

            'MÓDULO 5
            List_Disciplinas.Add("17#5#220#21#13")
            List_Modulos = New List(Of Integer)
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
            Dic_Modulos.Add(17, List_Modulos)

            'MÓDULO 6
            List_Disciplinas.Add("401#6#220#21#13")
            List_Modulos = New List(Of Integer)
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
            Dic_Modulos.Add(401, List_Modulos)

            'MÓDULO 7
            List_Disciplinas.Add("333#7#220#21#13")
            List_Modulos = New List(Of Integer)
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
            Dic_Modulos.Add(333, List_Modulos)

            'MÓDULO 8
            List_Disciplinas.Add("275#8#220#21#13")
            List_Modulos = New List(Of Integer)
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
            Dic_Modulos.Add(275, List_Modulos)

            'MÓDULO 9
            List_Disciplinas.Add("20#9#220#21#13")
            List_Modulos = New List(Of Integer)
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
            Dic_Modulos.Add(20, List_Modulos)


            'MÓDULO 10
            List_Disciplinas.Add("63#10#220##13")
            List_Modulos = New List(Of Integer)
            ' Literal IDs again, like the first three blocks.
            List_Modulos.Add(107)
            List_Modulos.Add(108)
            List_Modulos.Add(109)
            List_Modulos.Add(110)
            List_Modulos.Add(111)
            List_Modulos.Add(112)
            Dic_Modulos.Add(63, List_Modulos)

            'MÓDULO 11
            List_Disciplinas.Add("810#11#100##13")
            List_Modulos = New List(Of Integer)
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
            Dic_Modulos.Add(810, List_Modulos)

            'MÓDULO 12
            List_Disciplinas.Add("241#12#140##13")
            List_Modulos = New List(Of Integer)
            List_Modulos.Add(113)
            List_Modulos.Add(114)
            List_Modulos.Add(115)
            List_Modulos.Add(116)
            List_Modulos.Add(117)
            List_Modulos.Add(118)
            List_Modulos.Add(119)
            List_Modulos.Add(120)
            List_Modulos.Add(121)
            List_Modulos.Add(122)
            List_Modulos.Add(123)
            List_Modulos.Add(124)
            List_Modulos.Add(126)
            List_Modulos.Add(127)
            List_Modulos.Add(128)
            ' List keeps insertion order, so 125 is stored after 128 and not in numeric order.
            List_Modulos.Add(125)
            Dic_Modulos.Add(241, List_Modulos)

            'MÓDULO 13
            List_Disciplinas.Add("316#13#200##6")
            ' Mixes three codes from one range (2904–2906) with 24 consecutive codes (4875–4898),
            ' giving 27 module IDs for key 316.
            List_Modulos = New List(Of Integer)
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897))
            List_Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898))
            Dic_Modulos.Add(316, List_Modulos)

            'MÓDULO 14
            List_Disciplinas.Add("461#14#300##6")
            List_Modulos = New List(Of Integer)
            ' Sixteen literal IDs, 20 through 35.
            List_Modulos.Add(20)
            List_Modulos.Add(21)
            List_Modulos.Add(22)
            List_Modulos.Add(23)
            List_Modulos.Add(24)
            List_Modulos.Add(25)
            List_Modulos.Add(26)
            List_Modulos.Add(27)
            List_Modulos.Add(28)
            List_Modulos.Add(29)
            List_Modulos.Add(30)
            List_Modulos.Add(31)
            List_Modulos.Add(32)
            List_Modulos.Add(33)
            List_Modulos.Add(34)
            List_Modulos.Add(35)
            ' After this block the fixed disciplines are complete. The next four entries depend on
            ' the discipline lookups done at the start, and each one is preceded by a zero check
            ' that exits the method.
            Dic_Modulos.Add(461, List_Modulos)

            'MÓDULO COMPONENTE TÉCNICA
            If PKDisciplinaUFCD522309 = 0 Then Exit Sub
            ' The entry text is built from the looked-up key. For example, a key of 700 would give
            ' "700#16#0##14".
            List_Disciplinas.Add(PKDisciplinaUFCD522309 & "#16#0##14")
            ' The discipline gets an empty module list. If the looked-up key equals a key already
            ' added, such as 578, Add throws ArgumentException.
            Dic_Modulos.Add(PKDisciplinaUFCD522309, New List(Of Integer))

            'MÓDULO CONTRAITAÇÃO
            If PKDisciplinaUFCD522308 = 0 Then Exit Sub
            List_Disciplinas.Add(PKDisciplinaUFCD522308 & "#17#0##14")
            Dic_Modulos.Add(PKDisciplinaUFCD522308, New List(Of Integer))

            'MÓDULO INTRODUZIR
            If PKDisciplinaUFCD522314 = 0 Then Exit Sub
            List_Disciplinas.Add(PKDisciplinaUFCD522314 & "#18#0##14")
            Dic_Modulos.Add(PKDisciplinaUFCD522314, New List(Of Integer))

            'MÓDULO SALVAGUARDA DO AMBIENTE
            If PKDisciplinaUFCD522310 = 0 Then Exit Sub
            List_Disciplinas.Add(PKDisciplinaUFCD522310 & "#19#0##14")
            Dic_Modulos.Add(PKDisciplinaUFCD522310, New List(Of Integer))

            'MÓDULO 17
            List_Disciplinas.Add("323#20#600##14")
            ' This last discipline receives the three module IDs resolved at the start. No ID is
            ' resolved for the fourth looked-up discipline.
            List_Modulos = New List(Of Integer)
            List_Modulos.Add(ID_UFCD522309)
            List_Modulos.Add(ID_UFCD522308)
            List_Modulos.Add(ID_UFCD522314)
            Dic_Modulos.Add(323, List_Modulos)


            'CRIA NOVO CURSO(Instituição Mãe)
            Dim PKCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, SistemaEnsino, NivelEnsino, List_Disciplinas, Dic_Modulos, CInt("522309"), "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012335")


            'ATUALIZA REFERÊNCIA DAS UFCD E DOS CÓDIGOS DE AREA DE FORMAÇÃO
            SQLComm = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
            ' PKCurso is the value returned by CriaNovoCurso, so the UPDATE targets only the newly
            ' created row. With the values from ChildRun, it writes AreaFormacaoUFCD '522',
            ' CodigoReferenciaUFCD '522309', CursoOficial 1 and CodigoInternoCurso 90062. The text
            ' is handed to SQL.X with the same provider's default connection string.
            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLComm, GalmelioMais.Core.SQL.EmptyParam)
        End If
    End Sub

    ''' <summary>
    ''' Returns the same digits, with a dot, that appear in the last argument passed to
    ''' CriaNovoCurso.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.335"
    End Function

    ''' <summary>
    ''' Each read builds a new DateTime with the same fixed value, so the result is constant.
    ''' </summary>
    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2016, 8, 22, 12, 40, 0)
        End Get
    End Property

    ''' <summary>
    ''' The IUpdateBD entry point passes pkEscola to the inherited MotherRun.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

End Class
