' Holds three database update steps, each a class that inherits AtualizacaoHelper, implements
' IUpdateBD and is identified by a Version string and a fixed CreatedOn value. In each class, Run
' passes pkEscola to the inherited MotherRun, and the step's own work is in its ChildRun override.
' None of the three ChildRun bodies reads pkEscola. Step 2012.492 adds a column and builds a
' complete course with its disciplines and modules, but only if the course is not already there.
' Step 2012.493 backfills training-component data on habilitation-discipline rows, and step
' 2012.494 creates six nonclustered indexes, skipping any whose name already exists.
Imports System.Data
Imports System.Data.SqlClient
Imports SubSonic
Imports UpdatesProfissional
Imports InovarDotNet
Imports GalmelioMais.Core

''' <summary>
''' Update step 2012.492. It adds a BIT column and then creates the multimedia course through the
''' shared course-creation helper, both through the SubSonicProvider connection.
''' </summary>
Friend Class Prof_2012492
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Set in the constructor to the version text prefixed with "Atualizacao"; it carries the same
    ''' number that Version returns.
    ''' </summary>
    Private _LogVersao As String

    ''' <summary>
    ''' Identifier of this step; it matches the numeric suffix of the class name and the text in
    ''' _LogVersao.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.492"
    End Function
    Sub New()
        _LogVersao = "Atualizacao 2012.492"
    End Sub

    ''' <summary>
    ''' Constant timestamp exposed through IUpdateBD; it is built from literals, so it is the same
    ''' on every call and never depends on when the update runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2019, 1, 21, 18, 34, 0)
        End Get
    End Property
    ''' <summary>
    ''' IUpdateBD entry point; it only forwards pkEscola to the inherited MotherRun.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
    ''' <summary>
    ''' Adds the column first and then creates the course; the two calls are independent, and
    ''' pkEscola is not used by either.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        ' Asks the inherited CriaCampo for column UltimaPlanificacaoAplicada of type BIT NULL on
        ' M_PlanificacaoCurso, through the SubSonicProvider connection.
        CriaCampo("SubSonicProvider", "UltimaPlanificacaoAplicada", "M_PlanificacaoCurso", "BIT NULL", Nothing)

        ' The three numbers reach the final UPDATE of the new course: 90100 becomes
        ' CodigoInternoCurso, 213 becomes AreaFormacaoUFCD and 213006 becomes
        ' CodigoReferenciaUFCD, which is also passed to CriaNovoCurso.
        CriaNovoCursoTecnicoMultimedia("SubSonicProvider", 90100, 213, 213006)

    End Sub
    ''' <summary>
    ''' Builds two parallel structures and hands them to Actualizacoes_Funcoes.CriaNovoCurso.
    ''' DisciplinasParaCriar holds one "#"-separated descriptor per discipline, where the second
    ''' field is the running discipline number 1 to 20. Dicionario maps the first field of each
    ''' descriptor to that discipline's module IDs. After creation, a direct UPDATE stamps the
    ''' official-course fields. If the course already exists, or any of the four code lookups
    ''' returns 0, the method returns before anything is written.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoMultimedia(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)

        ' Each descriptor's first field must also be added as a key in Dicionario. Dictionary.Add
        ' throws on a repeated key, so every discipline code used in this method must be distinct.
        Dim DisciplinasParaCriar As New List(Of String)
        ' Reassigned to a new list before each discipline after the first, so each dictionary
        ' entry keeps its own list object.
        Dim ModulosParaCriar As New List(Of Integer)
        Dim Dicionario As New Dictionary(Of Integer, List(Of Integer))

        ' Receives the primary key returned by CriaNovoCurso; the closing UPDATE targets only that
        ' row.
        Dim pkCurso As Integer

        ' These five values identify the course both in the existence query and in the
        ' CriaNovoCurso call; changing one without the other would let a rerun create a second
        ' course.
        Dim NovoNomeCurso As String = "Técnico de Multimédia (A Partir De 2016/2017)"
        Dim NovoAnoLectivoInicial As Integer = 10
        Dim NovaDuracao As Integer = 3
        Dim NovoFK_SistemaEnsino As Integer = 2
        Dim NovoFK_NivelEnsino As Integer = 5

        ' Discipline keys for disciplines 16 to 19, looked up by these four codes before any other
        ' work. A result of 0 is treated further down as not found and ends the method without
        ' creating the course.
        Dim InovarCodigoME_5 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim InovarCodigoME_21 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim InovarCodigoME_130 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim InovarCodigoME_170 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' Module IDs for internal codes 4871 to 4873, fetched once up front and used only as the
        ' three modules of the last discipline.
        Dim FK_ModuloCurricular_FCT1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim FK_ModuloCurricular_FCT2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim FK_ModuloCurricular_FCT3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        Dim SQL As String = ""

        ' Existence check. It matches a course on name, starting year, duration, teaching system
        ' and teaching level, and GROUP BY PK_Curso yields one row per matching course.
        SQL = "SELECT PK_Curso "
        SQL &= "FROM C_Curso "
        SQL &= "WHERE (Nome = '" & NovoNomeCurso & "') AND (AnoInicial = " & NovoAnoLectivoInicial & ")"
        SQL &= " AND (Duracao = " & NovaDuracao & ") AND (FK_SistemaEnsino = " & NovoFK_SistemaEnsino & ") AND (FK_NivelEnsino = " & NovoFK_NivelEnsino & ") "
        SQL &= "GROUP BY PK_Curso"
        ' Values are inlined in the text, so no parameters are sent. Any returned row makes the
        ' method exit, which lets the step run again without duplicating the course.
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)

        'Se o Curso Já Existe Não Cria
        If dt.Rows.Count <> 0 Then : Exit Sub : End If

        ''----------------------------1º ANO----------------------------
        ''''''''''''''''''''''''''''''''''''''''''''''' 1ª DISCIPLINA
        ''578#1#320##13
        DisciplinasParaCriar.Add("578#1#320##13")

        'ModulosParaCriar Disciplina 1
        With ModulosParaCriar
            ' Discipline 1's modules, translated from internal codes 6086 to 6094 into module IDs.
            ' This first list object is the one created at the top of the method.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))
        End With
        'Adiciona ModulosParaCriar Disciplina 1
        Dicionario.Add(578, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''' 2ª DISCIPLINA
        'Ref. Disciplina 2 (Português)
        '399#2#220#21#13
        DisciplinasParaCriar.Add("399#2#220#21#13")

        'ModulosParaCriar Disciplina 2
        ModulosParaCriar = New List(Of Integer)
        ' A fresh list was assigned just above. Without it, the IDs below would be appended to the
        ' list already stored under key 578, and both disciplines would share one list.
        With ModulosParaCriar
            ' Discipline 2 uses literal module IDs 89 to 97 directly, with no translation from
            ' internal codes, so these numbers are stored exactly as written.
            .Add(89)
            .Add(90)
            .Add(91)
            .Add(92)
            .Add(93)
            .Add(94)
            .Add(95)
            .Add(96)
            .Add(97)
        End With
        'Adiciona ModulosParaCriar Disciplina 2
        Dicionario.Add(399, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''' 3ª DISCIPLINA
        'Ref. Disciplina 3 (Inglês)
        '331#3#220#21#13
        DisciplinasParaCriar.Add("331#3#220#21#13")

        'ModulosParaCriar Disciplina 3
        ModulosParaCriar = New List(Of Integer)
        ' Literal module IDs 98 to 106, passed on as they stand, as with discipline 2.
        With ModulosParaCriar
            .Add(98)
            .Add(99)
            .Add(100)
            .Add(101)
            .Add(102)
            .Add(103)
            .Add(104)
            .Add(105)
            .Add(106)
        End With
        'Adiciona ModulosParaCriar Disciplina 3
        Dicionario.Add(331, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''' 4ª DISCIPLINA
        'Ref. Disciplina 4 (Filosofia)
        '274#4#220#21#13
        DisciplinasParaCriar.Add("274#4#220#21#13")

        'ModulosParaCriar Disciplina 4
        ModulosParaCriar = New List(Of Integer)
        ' Discipline 4's modules, translated from internal codes 5010 to 5018.
        With ModulosParaCriar
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
        End With
        'Adiciona ModulosParaCriar Disciplina 4
        Dicionario.Add(274, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 5ª DISCIPLINA
        'Ref. Disciplina 5 (Projeto Tecnológico I) 
        '17#5#220#21#13
        DisciplinasParaCriar.Add("17#5#220#21#13")

        'ModulosParaCriar Disciplina 5
        ModulosParaCriar = New List(Of Integer)
        ' Discipline 5's modules, translated from internal codes 5001 to 5009; this block sits
        ' just below discipline 4's.
        With ModulosParaCriar
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
        End With
        'Adiciona ModulosParaCriar Disciplina 5
        Dicionario.Add(17, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''  6ª DISCIPLINA
        'Ref. Disciplina 6 (Som e Imagem)
        '401#6#220#21#13
        DisciplinasParaCriar.Add("401#6#220#21#13")

        'ModulosParaCriar Disciplina 6
        ModulosParaCriar = New List(Of Integer)
        ' Six modules from internal codes 4325 to 4330.
        With ModulosParaCriar
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        'Adiciona ModulosParaCriar Disciplina 6
        Dicionario.Add(401, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''  7ª DISCIPLINA
        'Ref. Disciplina 7 (Design)
        '333#7#220#21#13
        DisciplinasParaCriar.Add("333#7#220#21#13")

        'ModulosParaCriar Disciplina 7
        ModulosParaCriar = New List(Of Integer)
        ' Six modules from internal codes 4331 to 4336, following on directly from discipline 6's
        ' range.
        With ModulosParaCriar
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        End With
        'Adiciona ModulosParaCriar Disciplina 7
        Dicionario.Add(333, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''  8ª DISCIPLINA
        'Ref. Disciplina 8 (Conteúdos Multimédia)
        '275#8#220#21#13
        DisciplinasParaCriar.Add("275#8#220#21#13")

        'ModulosParaCriar Disciplina 8
        ModulosParaCriar = New List(Of Integer)
        ' Internal codes 4343 to 4348; discipline 9 below takes 4337 to 4342, the block between
        ' disciplines 7 and 8.
        With ModulosParaCriar
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        'Adiciona ModulosParaCriar Disciplina 8
        Dicionario.Add(275, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''  9ª DISCIPLINA
        'Ref. Disciplina 9 (Projeto Tecnológico II)
        '20#9#220#21#13
        DisciplinasParaCriar.Add("20#9#220#21#13")

        'ModulosParaCriar Disciplina 9
        ModulosParaCriar = New List(Of Integer)
        ' Internal codes 4337 to 4342.
        With ModulosParaCriar
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        End With
        'Adiciona ModulosParaCriar Disciplina 9
        Dicionario.Add(20, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''  10ª DISCIPLINA
        'Ref. Disciplina 10 (Educação Física)
        '63#10#220##13
        DisciplinasParaCriar.Add("63#10#220##13")

        'ModulosParaCriar Disciplina 10
        ModulosParaCriar = New List(Of Integer)

        ' Literal module IDs 107 to 112, used without translation.
        With ModulosParaCriar
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        'Adiciona ModulosParaCriar Disciplina 10
        Dicionario.Add(63, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''  11ª DISCIPLINA
        'Ref. Disciplina 11 (FCT 1)
        '810#11#100##13
        DisciplinasParaCriar.Add("810#11#100##13")

        'ModulosParaCriar Disciplina 11
        ModulosParaCriar = New List(Of Integer)

        ' Discipline 11's modules, translated from internal codes 2929 to 2934.
        With ModulosParaCriar
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        End With
        'Adiciona ModulosParaCriar Disciplina 11
        Dicionario.Add(810, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''  12ª DISCIPLINA
        'Ref. Disciplina 12 (FCT 2)
        '241#12#140##13
        DisciplinasParaCriar.Add("241#12#140##13")

        'ModulosParaCriar Disciplina 12
        ModulosParaCriar = New List(Of Integer)

        ' Sixteen literal IDs from 113 to 128. List order is insertion order, so 125 reaches
        ' CriaNovoCurso last, after 128.
        With ModulosParaCriar
            .Add(113)
            .Add(114)
            .Add(115)
            .Add(116)
            .Add(117)
            .Add(118)
            .Add(119)
            .Add(120)
            .Add(121)
            .Add(122)
            .Add(123)
            .Add(124)
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        'Adiciona ModulosParaCriar Disciplina 12
        Dicionario.Add(241, ModulosParaCriar)

        ''----------------------------2º ANO----------------------------
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''  13ª
        'Ref. Disciplina 13 (Projeto Tecnológico III)
        '376#13#200##6
        DisciplinasParaCriar.Add("376#13#200##6")

        'ModulosParaCriar Disciplina 13
        ModulosParaCriar = New List(Of Integer)

        ' Ten modules from mixed internal codes, 5019, 5142, 5143, 1939, 5144 to 5147, 1944 and
        ' 5148, kept in exactly this order.
        With ModulosParaCriar
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148))
        End With
        'Adiciona ModulosParaCriar Disciplina 13
        Dicionario.Add(376, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''  14ª
        'Ref. Disciplina 14 (Design e Programação)
        '461#14#200##6
        DisciplinasParaCriar.Add("461#14#200##6")

        'ModulosParaCriar Disciplina 14
        ModulosParaCriar = New List(Of Integer)

        ' Sixteen literal module IDs, 20 to 35, with no translation.
        With ModulosParaCriar
            .Add(20)
            .Add(21)
            .Add(22)
            .Add(23)
            .Add(24)
            .Add(25)
            .Add(26)
            .Add(27)
            .Add(28)
            .Add(29)
            .Add(30)
            .Add(31)
            .Add(32)
            .Add(33)
            .Add(34)
            .Add(35)
        End With
        'Adiciona ModulosParaCriar Disciplina 14
        Dicionario.Add(461, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''   15ª
        'Ref. Disciplina 15 (Expressão e Comunicação )
        '314#15#100##6
        DisciplinasParaCriar.Add("314#15#100##6")

        'ModulosParaCriar Disciplina 15
        ModulosParaCriar = New List(Of Integer)

        ' Thirteen modules: internal codes 2904 to 2906 followed by 4875 to 4884.
        With ModulosParaCriar
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))

            ' Second part of discipline 15's module list; it joins the same list as the three
            ' codes above.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))
        End With
        'Adiciona ModulosParaCriar Disciplina 15
        Dicionario.Add(314, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''   16ª
        If InovarCodigoME_5 = 0 Then Exit Sub
        'Adiciona Disciplina 16
        DisciplinasParaCriar.Add(InovarCodigoME_5 & "#16#0##14")

        'Adiciona ModulosParaCriar Disciplina 16
        Dicionario.Add(InovarCodigoME_5, New List(Of Integer))

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''   17ª
        If InovarCodigoME_21 = 0 Then Exit Sub
        'Adiciona Disciplina 17
        DisciplinasParaCriar.Add(InovarCodigoME_21 & "#17#0##14")

        'Adiciona ModulosParaCriar Disciplina 17
        Dicionario.Add(InovarCodigoME_21, New List(Of Integer))

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''   18ª
        If InovarCodigoME_130 = 0 Then Exit Sub
        'Adiciona Disciplina 18
        DisciplinasParaCriar.Add(InovarCodigoME_130 & "#18#0##14")

        'Adiciona ModulosParaCriar Disciplina 18
        Dicionario.Add(InovarCodigoME_130, New List(Of Integer))

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''   19ª
        If InovarCodigoME_170 = 0 Then Exit Sub
        'Adiciona Disciplina 19
        DisciplinasParaCriar.Add(InovarCodigoME_170 & "#19#0##14")

        'Adiciona ModulosParaCriar Disciplina 19
        Dicionario.Add(InovarCodigoME_170, New List(Of Integer))

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''  20ª//LAST DISCIPLINA
        'Ref. Disciplina 20 (FCT 3)
        '323#20#600##14
        DisciplinasParaCriar.Add("323#20#600##14")

        'ModulosParaCriar Disciplina 20
        ModulosParaCriar = New List(Of Integer)

        ' Disciplines 16 to 19 were added above with empty module lists, and only while each
        ' lookup was nonzero. For example, if the third lookup returns 0, descriptors 16 and 17
        ' are built in memory and the method returns, discarding them. No course is created, so a
        ' later run retries from the start.
        ModulosParaCriar.Add(FK_ModuloCurricular_FCT1)
        ModulosParaCriar.Add(FK_ModuloCurricular_FCT2)
        ModulosParaCriar.Add(FK_ModuloCurricular_FCT3)

        'Adiciona ModulosParaCriar Disciplina 20
        Dicionario.Add(323, ModulosParaCriar)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        pkCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NovoNomeCurso, NovoAnoLectivoInicial, NovaDuracao, NovoFK_SistemaEnsino, NovoFK_NivelEnsino, DisciplinasParaCriar, Dicionario, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012492")

        ' Stamps the new course with the area code and reference code, both written as quoted
        ' text, sets CursoOficial to 1 and sets CodigoInternoCurso to a number. With the values
        ' from ChildRun this writes '213', '213006' and 90100 on the row PK_Curso = pkCurso.
        SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso
        SQL &= " WHERE (PK_Curso = " & pkCurso & ")"

        ' Runs the UPDATE as a non-query on the same SubSonicProvider connection used for the
        ' existence check.
        GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)

    End Sub
End Class

''' <summary>
''' Update step 2012.493. It fills in training-component data on habilitation-discipline rows from
''' the curricular matrix of the same course and discipline.
''' </summary>
Friend Class Prof_2012493
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Holds "Atualizacao 2012.493", mirroring the value that Version returns.
    ''' </summary>
    Private _LogVersao As String

    ''' <summary>
    ''' Identifier of this step, matching the class name suffix.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.493"
    End Function
    Sub New()
        _LogVersao = "Atualizacao 2012.493"
    End Sub

    ''' <summary>
    ''' Constant timestamp built from literals, independent of the moment the step runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2019, 2, 8, 11, 0, 0)
        End Get
    End Property
    ''' <summary>
    ''' Forwards pkEscola to the inherited MotherRun.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
    ''' <summary>
    ''' Only runs the correction; pkEscola is not passed on.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        CorrigeColunasHistoricoHabilitacao()

    End Sub
    ''' <summary>
    ''' Two updates, and their order matters. The first copies the matrix's Fk_ComponenteFormacao
    ''' into rows that still hold 0. The second joins on equal Fk_ComponenteFormacao, so it only
    ''' matches rows the first has already filled or that were already correct. Both touch only
    ''' habilitations whose Fk_Matricula is NULL.
    ''' </summary>
    Private Sub CorrigeColunasHistoricoHabilitacao()
        Dim SQL As String = ""

        ' Table and column names come from the DAL constants rather than literals, so the SQL
        ' follows any renaming in that layer.
        SQL = "UPDATE HD SET HD." & DAL.HabilitacaoDisciplina.Columns.Fk_ComponenteFormacao & " = MC." & DAL.MatrizCurricular.Columns.Fk_ComponenteFormacao & " "
        SQL &= "FROM " & DAL.Tables.Habilitacao & " AS H INNER JOIN " & DAL.Tables.HabilitacaoDisciplina & " AS HD "
        SQL &= "ON HD." & DAL.HabilitacaoDisciplina.Columns.Fk_Habilitacao & " = H." & DAL.Habilitacao.Columns.Pk_Habilitacao & " INNER JOIN " & DAL.Tables.MatrizCurricular & " AS MC "
        SQL &= "ON MC." & DAL.MatrizCurricular.Columns.Fk_Curso & " = H." & DAL.Habilitacao.Columns.Fk_Curso & " "
        SQL &= "AND MC." & DAL.MatrizCurricular.Columns.Fk_Disciplina & " = HD." & DAL.HabilitacaoDisciplina.Columns.Fk_Disciplina & " "
        ' Only rows with Fk_ComponenteFormacao = 0 change. For example, a row at 0 whose course
        ' and discipline match a matrix row with component 14 becomes 14, while a row already at
        ' 14 is left as it is.
        SQL &= "WHERE H." & DAL.Habilitacao.Columns.Fk_Matricula & " IS NULL AND HD." & DAL.HabilitacaoDisciplina.Columns.Fk_ComponenteFormacao & " = 0"

        ' Runs on BdItem.Principal rather than the SubSonicProvider connection string used by the other
        ' steps in this file.
        GalmelioMais.Core.SQL.X(GalmelioMais.Core.[Shared].BdItem.Principal, SQL, GalmelioMais.Core.SQL.EmptyParam)

        ' Second pass: it sets the text Componente to 'F. Técnica' where Componente is NULL or
        ' empty, the matching matrix row has Fk_ComponenteFormacao 14 and that row has no option
        ' group.
        SQL = "UPDATE HD SET HD." & DAL.HabilitacaoDisciplina.Columns.Componente & " = 'F. Técnica' "
        SQL &= "FROM " & DAL.Tables.Habilitacao & " AS H INNER JOIN " & DAL.Tables.HabilitacaoDisciplina & " AS HD "
        SQL &= "ON HD." & DAL.HabilitacaoDisciplina.Columns.Fk_Habilitacao & " = H." & DAL.Habilitacao.Columns.Pk_Habilitacao & " INNER JOIN " & DAL.Tables.MatrizCurricular & " AS MC "
        SQL &= "ON MC." & DAL.MatrizCurricular.Columns.Fk_Curso & " = H." & DAL.Habilitacao.Columns.Fk_Curso & " "
        SQL &= "AND MC." & DAL.MatrizCurricular.Columns.Fk_Disciplina & " = HD." & DAL.HabilitacaoDisciplina.Columns.Fk_Disciplina & " "
        SQL &= "AND MC." & DAL.MatrizCurricular.Columns.Fk_ComponenteFormacao & " = HD." & DAL.HabilitacaoDisciplina.Columns.Fk_ComponenteFormacao & " "
        SQL &= "WHERE H." & DAL.Habilitacao.Columns.Fk_Matricula & " IS NULL AND ISNULL(HD." & DAL.HabilitacaoDisciplina.Columns.Componente & ", '') = ''"
        ' Rows whose matrix entry has an option group are excluded, so they keep an empty
        ' Componente after this step.
        SQL &= "AND MC." & DAL.MatrizCurricular.Columns.Fk_ComponenteFormacao & " = 14 AND MC." & DAL.MatrizCurricular.Columns.Fk_GrupoOpcaoDisciplinar & " IS NULL "

        ' Uses the same BdItem.Principal connection as the first update, so both passes act on the
        ' same database.
        GalmelioMais.Core.SQL.X(GalmelioMais.Core.[Shared].BdItem.Principal, SQL, GalmelioMais.Core.SQL.EmptyParam)

    End Sub

End Class

''' <summary>
''' Update step 2012.494. It adds nonclustered indexes on P_ProfessorSumario, M_DistribuicaoModulo
''' and M_TempoTipoFalta.
''' </summary>
Friend Class Prof_2012494
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Holds "Atualizacao 2012.494", mirroring Version.
    ''' </summary>
    Private _LogVersao As String

    ''' <summary>
    ''' Identifier of this step, matching the class name suffix.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.494"
    End Function
    Sub New()
        _LogVersao = "Atualizacao 2012.494"
    End Sub

    ''' <summary>
    ''' Constant timestamp from literals, the same on every call.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2019, 2, 12, 9, 30, 0)
        End Get
    End Property
    ''' <summary>
    ''' Forwards pkEscola to the inherited MotherRun.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
    ''' <summary>
    ''' Six independent Try blocks, each creating one index. Exceptions are caught and discarded, so
    ''' a failure on one index does not stop the others, and the step finishes even if none is
    ''' created.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        Dim sSQL As String = ""

        Try

            ' The guard checks sysindexes by index name only. An existing index with this name on
            ' any table, with any columns, makes the CREATE skip.
            sSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
            sSQL &= "WHERE name = 'Indx_fkT_fkdM_HI_HF') "
            sSQL &= "CREATE NONCLUSTERED INDEX [Indx_fkT_fkdM_HI_HF] "
            ' Keyed on discipline, summary date and shift offering; it includes class, module
            ' distribution and start/end times, so queries reading those columns need no lookup
            ' into the table.
            sSQL &= "ON [dbo].[P_ProfessorSumario] ([FK_Disciplina],[DataSumario],[FK_OfertaTurno]) "
            sSQL &= "INCLUDE ([FK_Turma],[FK_DistribuicaoModulo],[HoraInicio],[HoraFim])"
            ' Uses the SubSonicProvider connection string for every index in this step.
            GalmelioMais.Core.SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam)

        Catch ex As Exception

        End Try

        Try

            ' Second index, on M_DistribuicaoModulo keyed only on CargaHoraria, with the offering,
            ' module and time-unit load columns included.
            sSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
            sSQL &= "WHERE name = 'Indx_fkOft_fkMod_chT') "
            sSQL &= "CREATE NONCLUSTERED INDEX [Indx_fkOft_fkMod_chT] "
            sSQL &= "ON [dbo].[M_DistribuicaoModulo] ([CargaHoraria]) "
            sSQL &= "INCLUDE ([FK_OfertaCurricular],[FK_ModuloCurricular],[CargaHorariaTempos])"
            GalmelioMais.Core.SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam)

        Catch ex As Exception

        End Try

        Try

            ' Third index, on M_DistribuicaoModulo with both FK_OfertaCurricular and CargaHoraria
            ' as keys and no included columns.
            sSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
            sSQL &= "WHERE name = 'Indx_fkot_ch') "
            sSQL &= "CREATE NONCLUSTERED INDEX [Indx_fkot_ch] "
            sSQL &= "ON [dbo].[M_DistribuicaoModulo] ([FK_OfertaCurricular],[CargaHoraria])"
            GalmelioMais.Core.SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam)

        Catch ex As Exception

        End Try

        Try

            ' Fourth index, on M_TempoTipoFalta keyed on FK_LinhaMatriculaFalta, carrying the
            ' absence type, time, justification, summary and start/end hours.
            sSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
            sSQL &= "WHERE name = 'Indx_fktf_temp_fkmjf_fkps') "
            sSQL &= "CREATE NONCLUSTERED INDEX [Indx_fktf_temp_fkmjf_fkps] "
            sSQL &= "ON [dbo].[M_TempoTipoFalta] ([FK_LinhaMatriculaFalta]) "
            sSQL &= "INCLUDE ([Fk_TipoFalta],[Tempo],[FK_MotivoJustificacaoFalta],[FK_ProfessorSumario],[HoraInicio],[HoraTermo])"
            GalmelioMais.Core.SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam)

        Catch ex As Exception

        End Try

        Try

            ' Fifth index, on P_ProfessorSumario. It shares the first two keys with the first
            ' index but has FK_Turma as its third key, with time slot, shift offering and module
            ' distribution included.
            sSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
            sSQL &= "WHERE name = 'Indx_fktl_fkotu_fkdm') "
            sSQL &= "CREATE NONCLUSTERED INDEX [Indx_fktl_fkotu_fkdm] "
            sSQL &= "ON [dbo].[P_ProfessorSumario] ([FK_Disciplina],[DataSumario],[FK_Turma]) "
            sSQL &= "INCLUDE ([FK_TempoLectivo],[FK_OfertaTurno],[FK_DistribuicaoModulo])"
            GalmelioMais.Core.SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam)

        Catch ex As Exception

        End Try

        Try

            ' Sixth index, on P_ProfessorSumario with FK_Turma as the leading key, followed by
            ' discipline, date and shift offering, with the module distribution and start/end
            ' times included.
            sSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
            sSQL &= "WHERE name = 'Indx_fkdmod_hinic_hfim') "
            sSQL &= "CREATE NONCLUSTERED INDEX [Indx_fkdmod_hinic_hfim] "
            sSQL &= "ON [dbo].[P_ProfessorSumario] ([FK_Turma],[FK_Disciplina],[DataSumario],[FK_OfertaTurno]) "
            sSQL &= "INCLUDE ([FK_DistribuicaoModulo],[HoraInicio],[HoraFim])"
            GalmelioMais.Core.SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sSQL, GalmelioMais.Core.SQL.EmptyParam)

        Catch ex As Exception

        End Try

    End Sub

End Class
