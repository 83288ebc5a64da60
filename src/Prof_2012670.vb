' Adds three course definitions to C_Curso as one step of a database update built on
' AtualizacaoHelper; Run passes the school key to the inherited MotherRun, and ChildRun calls one
' builder per course. Each builder stops if a course with the same name, start year, duration,
' system and level already exists, so a rerun adds nothing. Otherwise it fills a list of
' '#'-separated discipline strings and a dictionary from each string's leading integer to its
' module IDs. It passes both to Actualizacoes_Funcoes.CriaNovoCurso, then stamps the new row with
' the UFCD and internal codes. The last two builders share one curriculum that differs from the
' first in a few entries.
Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' Registered as an IUpdateBD step; the shared logic comes from AtualizacaoHelper through MotherRun
''' and the ChildRun override, and the course-specific work is done by the three private builders.
''' </summary>
Friend Class Prof_2012670
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Label passed as the last argument to every CriaNovoCurso call in this class; its numeric
    ''' part repeats the string returned by Version, so the two literals must be edited together to
    ''' stay in agreement.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.670"

    ''' <summary>
    ''' Overrides the base class version string with a fixed literal, not a value read from the
    ''' database; it matches _LogVersao only as long as both literals are kept equal.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.670"
    End Function

    ''' <summary>
    ''' Returns a fixed timestamp built anew on each read, so its value never depends on when the
    ''' update actually runs; none of the builders below reads it.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2025, 8, 25, 14, 35, 0)
        End Get
    End Property

    ''' <summary>
    ''' IUpdateBD entry point: forwards the school key unchanged to the inherited MotherRun and does
    ''' nothing else itself.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Runs the three builders one after another with the provider name "SubSonicProvider". The
    ''' other three arguments are, in order, the value written to CodigoInternoCurso, the value
    ''' written to AreaFormacaoUFCD and the value written to CodigoReferenciaUFCD, e.g. 90143, 521
    ''' and 521262 for the first call. Each builder does its own existence check, so one course
    ''' already being present does not stop the others. Nothing here catches exceptions, so one
    ''' thrown by an earlier builder leaves the later ones unrun.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        'Tecnico/a de Producao Aeronautica - Maquinacao CNC
        Me.CriaNovoCursoTecnicoProdAeroNautMaqCNC("SubSonicProvider", 90143, 521, 521262)

        'Tecnico/a de Producao Aeronautica - Montagem de Estruturas
        Me.CriaNovoCursoTecnicoProdAeroNautMontEstrut("SubSonicProvider", 90144, 525, 525260)

        'Tecnico/a de Mecatronica de Motociclos
        Me.CriaNovoCursoTecnicoMecatronicaMotociclos("SubSonicProvider", 90145, 525, 525383)

    End Sub

    ''' <summary>
    ''' Builds the first course if it is absent. The order is fixed: resolve the four IDs looked up
    ''' by negative code and the three final-entry modules, check for an existing course, fill
    ''' Disciplinas and ModulosPorDisciplina entry by entry, and only then create and update the
    ''' course. Every early Exit Sub returns before CriaNovoCurso or the UPDATE is reached.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoProdAeroNautMaqCNC(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        ' Each entry is a '#'-separated string whose first field is an integer that also appears
        ' as a key in ModulosPorDisciplina; entries are appended in curriculum order and their
        ' second field counts up from 1.
        Dim Disciplinas As New List(Of String)
        ' Working list reused by name for every entry: it is replaced with a New List before each
        ' entry after the first, so each dictionary value is its own list object.
        Dim ModulosEstruturaCurricular As New List(Of Integer)
        ' An entry with no modules still gets a key here, mapped to an empty list, as the four
        ' negative-code entries below show.
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim Existe As Integer = 0

        'variaveis que identificam o curso
        Dim NCurso As String = "Técnico/a de Produção Aeronáutica - Maquinação CNC (A Partir De 2024/2025)"
        ' These four numbers plus NCurso form the identity the existence query matches on, and the
        ' same values are passed to CriaNovoCurso, so changing one here changes both what is
        ' checked and what is created.
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim Sistema As Integer = 2
        Dim Nivel As Integer = 5

        ' Looks up four IDs by the negative codes -999991 to -999994. These calls run before the
        ' existence check, so they happen even when the course is already present. A result of 0
        ' from any of them later ends the method before the course is created.
        Dim PKDisciplinaFicticiaLocal As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PKDisciplinaFicticiaEstagio As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKDisciplinaFicticiaLocalEspecifico As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKDisciplinaFicticiaInscricao As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        'Modulos ANO 2
        Dim FCTT As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim PAP As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        ' Resolved before the existence check but only used in the final entry keyed 323, which is
        ' reached only after the four negative-code lookups have all returned non-zero.
        Dim IHSFS As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        'verificar se o curso ja existe 
        Dim SQL As String = ""
        ' Builds a SELECT against C_Curso that must match all five identifying values exactly; the
        ' name is compared as a quoted string literal, the other four as unquoted numbers.
        SQL = "SELECT PK_Curso "
        SQL += "FROM C_Curso "
        ' With this method's values the clause reads Nome = '<NCurso>' AND AnoInicial = 10 AND
        ' Duracao = 3 AND FK_SistemaEnsino = 2 AND FK_NivelEnsino = 5, so a course with the same
        ' name but a different duration would not match and a second course would be created.
        SQL += "WHERE (Nome = '" & NCurso & "') " &
            "AND (AnoInicial = " & AnoInicial & ") " &
            "AND (Duracao = " & Duracao & ") " &
            "AND (FK_SistemaEnsino = " & Sistema & ") " &
            "AND (FK_NivelEnsino = " & Nivel & ") "
        ' Grouping by the key returns one row per matching course; only whether the row count is
        ' zero is used below.
        SQL += "GROUP BY PK_Curso"

        ' Runs the query on the default connection string of the named SubSonic provider through
        ' the project's SQL helper, with no parameters.
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
        ' Any match at all, one row or several, ends the method; this is what keeps a rerun of
        ' ChildRun from adding a second copy of this course. A course found here is also not given
        ' the UFCD or internal codes, because the UPDATE at the end is reached only after
        ' creation.
        If (dt.Rows.Count <> 0) Then
            Exit Sub
        End If

        'MODULOS
        'ano 1
        Disciplinas.Add("578" & "#1" & "#320" & "##13")
        ' The first entry fills the list created at declaration; every later entry assigns a new
        ' list before adding to it.
        With ModulosEstruturaCurricular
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
        ' Key 578 matches the leading field of the string added just above; the dictionary holds a
        ' reference to this list object, not a copy.
        ModulosPorDisciplina.Add(578, ModulosEstruturaCurricular)

        ' Unlike the first entry, this string fills all five fields, "399#2#220#21#13", where the
        ' first left the fourth field empty, as in "578#1#320##13".
        Disciplinas.Add("399" & "#2" & "#220" & "#21" & "#13")
        ' Without this New the following Adds would append to the list already stored under key
        ' 578, and both keys would share one list of 18 IDs.
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            ' IDs 89 to 97 are written as literal module IDs and added as they are, unlike the
            ' entries that call DaIDModuloPeloCodigoInterno to turn an internal code into an ID.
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
        ModulosPorDisciplina.Add(399, ModulosEstruturaCurricular)

        Disciplinas.Add("331" & "#3" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(98)
            .Add(99)
            .Add(100)
            .Add(101)
            .Add(102)
            .Add(103)
            .Add(104)
            .Add(105)
            .Add(106)
            ' Here the list mixes both forms: nine literal IDs 98 to 106 followed by seven IDs
            ' looked up from internal codes 6411 to 6417, giving 16 modules under key 331.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6411))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6412))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6413))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6414))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6415))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6416))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6417))
        End With
        ModulosPorDisciplina.Add(331, ModulosEstruturaCurricular)

        Disciplinas.Add("274" & "#4" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            ' All nine IDs under key 274 come from lookups of internal codes 5010 to 5018; none is
            ' written as a literal.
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
        ModulosPorDisciplina.Add(274, ModulosEstruturaCurricular)

        ' The leading field can be any integer that is also a key; here it is 17, so the string
        ' starts "17#5" and the dictionary key below must be 17 as well.
        Disciplinas.Add("17" & "#5" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
            ' Two lookups from a later code range, 6396 and 6397, follow codes 5001 to 5009,
            ' giving 11 modules for key 17.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6396))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6397))
        End With
        ModulosPorDisciplina.Add(17, ModulosEstruturaCurricular)

        Disciplinas.Add("401" & "#6" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        ModulosPorDisciplina.Add(401, ModulosEstruturaCurricular)

        Disciplinas.Add("333" & "#7" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
            ' Codes 4331 to 4336 are followed by 6418 to 6423, giving 12 modules under key 333.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6418))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6419))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6420))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6421))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6422))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6423))
        End With
        ModulosPorDisciplina.Add(333, ModulosEstruturaCurricular)

        Disciplinas.Add("275" & "#8" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        ModulosPorDisciplina.Add(275, ModulosEstruturaCurricular)

        Disciplinas.Add("20" & "#9" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
            ' Same pattern as key 333: codes 4337 to 4342 then 6398 to 6403, 12 modules under key
            ' 20.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6398))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6399))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6400))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6401))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6402))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6403))
        End With
        ModulosPorDisciplina.Add(20, ModulosEstruturaCurricular)

        ' From here on every string leaves the fourth field blank between its third and fourth
        ' '#'; keys 399 through 20 above are the only ones that fill it.
        Disciplinas.Add("63" & "#10" & "#220" & "##13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ModulosPorDisciplina.Add(63, ModulosEstruturaCurricular)

        Disciplinas.Add("241" & "#11" & "#140" & "##13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            ' Sixteen literal IDs 113 to 128 followed by four lookups of codes 6405 to 6408, 20
            ' modules in all.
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
            ' The list keeps the order written, so 126, 127 and 128 come before 125 in the stored
            ' sequence.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6405))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6406))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6407))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6408))
        End With
        ModulosPorDisciplina.Add(241, ModulosEstruturaCurricular)

        ' Third field 100 here, against 220 for most entries above; the fifth field is still 13.
        Disciplinas.Add("810" & "#12" & "#100" & "##13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            ' Codes 2929 to 2934 then 6437 to 6444, giving 14 modules under key 810.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6437))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6438))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6439))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6440))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6441))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6442))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6443))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6444))
        End With
        ModulosPorDisciplina.Add(810, ModulosEstruturaCurricular)

        ' The fifth field switches from 13 to 6 with this entry and stays 6 through key 314. Key
        ' 354 appears only in this builder; the other two builders use key 316 at position 13.
        Disciplinas.Add("354" & "#13" & "#200" & "##6")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            ' Seven lookups, codes 1929 to 1935.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1934))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1935))
        End With
        ModulosPorDisciplina.Add(354, ModulosEstruturaCurricular)

        Disciplinas.Add("461" & "#14" & "#200" & "##6")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            ' Literal module IDs 20 to 35, sixteen values; these are module IDs and have no tie to
            ' the dictionary key 20 used for an earlier entry.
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
            ' After the literals come lookups of codes 6955 to 6965 and then 6967 to 6979.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6955))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6956))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6957))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6958))

            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6959))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6960))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6961))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6962))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6963))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6964))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6965))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6967))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6968))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6969))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6970))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6971))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6972))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6973))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6974))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6975))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6976))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6977))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6978))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6979))
        End With
        ' Key 461 ends with 40 modules: 16 literal IDs plus 24 looked-up ones. The other two
        ' builders use the same list but with 300 instead of 200 in the third field.
        ModulosPorDisciplina.Add(461, ModulosEstruturaCurricular)

        ' Position 15 exists only in this builder; the other two go straight from 14 to the
        ' negative-code entries at 16. Its 13 modules are the first 13 of the 27 that those
        ' builders place under key 316.
        Disciplinas.Add("314" & "#15" & "#100" & "##6")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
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
        ModulosPorDisciplina.Add(314, ModulosEstruturaCurricular)

        'local de estagio
        If PKDisciplinaFicticiaLocal = 0 Then
            Exit Sub
        End If
        ' The looked-up integer becomes the leading field by string concatenation, e.g. a result
        ' of 57 gives "57#16#0##14"; the third field is 0 and the fifth is 14 for all four of
        ' these entries.
        Disciplinas.Add(PKDisciplinaFicticiaLocal & "#16" & "#0" & "##14")
        ' No modules belong to this entry, but it still needs a key, mapped to an empty list. If
        ' the looked-up value equalled a key already used above, such as 578, this Add would throw
        ' and the course would not be created.
        ModulosPorDisciplina.Add(PKDisciplinaFicticiaLocal, New List(Of Integer))

        'estagio
        If PKDisciplinaFicticiaEstagio = 0 Then
            Exit Sub
        End If
        ' Position 17, built from the second negative-code lookup in the same way as position 16.
        Disciplinas.Add(PKDisciplinaFicticiaEstagio & "#17" & "#0" & "##14")
        ModulosPorDisciplina.Add(PKDisciplinaFicticiaEstagio, New List(Of Integer))

        'local especifico de estagio
        If PKDisciplinaFicticiaLocalEspecifico = 0 Then
            Exit Sub
        End If
        ' Position 18, from the third negative-code lookup.
        Disciplinas.Add(PKDisciplinaFicticiaLocalEspecifico & "#18" & "#0" & "##14")
        ModulosPorDisciplina.Add(PKDisciplinaFicticiaLocalEspecifico, New List(Of Integer))

        'inscricao
        If PKDisciplinaFicticiaInscricao = 0 Then
            Exit Sub
        End If
        ' Position 19; the method gets past this point only when all four lookups returned
        ' non-zero values.
        Disciplinas.Add(PKDisciplinaFicticiaInscricao & "#19" & "#0" & "##14")
        ModulosPorDisciplina.Add(PKDisciplinaFicticiaInscricao, New List(Of Integer))

        'Prova de Avaliacao Final
        Disciplinas.Add("323" & "#20" & "#600" & "##14")
        ' Final entry at position 20 with third field 600, holding the three IDs resolved before
        ' the existence check.
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(FCTT)
            .Add(PAP)
            .Add(IHSFS)
        End With
        ' The next call hands both collections, the identifying values, CodigoReferenciaUFCD and
        ' _LogVersao to CriaNovoCurso and keeps the integer it returns as the key of the new
        ' course for the UPDATE.
        ModulosPorDisciplina.Add(323, ModulosEstruturaCurricular)

        'var para identificar o Pk do curso criado
        Dim MyNovo_PK_Curso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NCurso, AnoInicial, Duracao, Sistema, Nivel, Disciplinas, ModulosPorDisciplina, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        'actualizar o novo curso com o Código Interno + Código UFCD
        SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', " &
              "CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', " &
              "CursoOficial = 1, " &
              "CodigoInternoCurso = " & CodigoInternoNovoCurso & " " &
              "WHERE (PK_Curso = " & MyNovo_PK_Curso & ")"
        ' Writes the UFCD values and the internal code onto the row just created and sets
        ' CursoOficial to 1. For the first ChildRun call it sets AreaFormacaoUFCD = '521',
        ' CodigoReferenciaUFCD = '521262' and CodigoInternoCurso = 90143, with the two UFCD values
        ' quoted and the internal code unquoted. It runs as a separate statement after creation,
        ' so a failure here leaves the course created without these values.
        GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Same steps as CriaNovoCursoTecnicoProdAeroNautMaqCNC, with its own course name and a
    ''' curriculum that differs only at positions 13 to 15: key 316 with 27 modules at 13, key 461
    ''' with third field 300 at 14, and no position 15. The second ChildRun call passes 90144, 525
    ''' and 525260.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoProdAeroNautMontEstrut(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim Disciplinas As New List(Of String)
        Dim ModulosEstruturaCurricular As New List(Of Integer)
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim Existe As Integer = 0

        'variaveis que identificam o curso
        Dim NCurso As String = "Técnico/a de Produção Aeronáutica - Montagem de Estruturas (A Partir De 2024/2025)"
        ' The identity numbers equal those of the first builder, so only NCurso tells the two
        ' courses apart in the existence query; if the names were made equal, this builder would
        ' find the first course and stop.
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim Sistema As Integer = 2
        Dim Nivel As Integer = 5

        ' Same four negative-code lookups as the first builder, repeated here rather than shared,
        ' so each builder queries them again.
        Dim PKDisciplinaFicticiaLocal As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PKDisciplinaFicticiaEstagio As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKDisciplinaFicticiaLocalEspecifico As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKDisciplinaFicticiaInscricao As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)


        'Modulos ANO 2
        Dim FCTT As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim PAP As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim IHSFS As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        'verificar se o curso ja existe 
        Dim SQL As String = ""
        SQL = "SELECT PK_Curso "
        SQL += "FROM C_Curso "
        SQL += "WHERE (Nome = '" & NCurso & "') " &
            "AND (AnoInicial = " & AnoInicial & ") " &
            "AND (Duracao = " & Duracao & ") " &
            "AND (FK_SistemaEnsino = " & Sistema & ") " &
            "AND (FK_NivelEnsino = " & Nivel & ") "
        SQL += "GROUP BY PK_Curso"

        ' Same existence query as the first builder, matching this method's name with 10, 3, 2 and
        ' 5.
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
        ' When this course already exists the method ends here, whether the first course was found
        ' or created.
        If (dt.Rows.Count <> 0) Then
            Exit Sub
        End If

        'MODULOS
        'ano 1
        Disciplinas.Add("578" & "#1" & "#320" & "##13")
        ' Entries from key 578 through key 810 match the first builder in key, fields and module
        ' list.
        With ModulosEstruturaCurricular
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
        ' Every leading number in Disciplinas must be added as a key exactly once, or
        ' Dictionary.Add throws.
        ModulosPorDisciplina.Add(578, ModulosEstruturaCurricular)

        ' Five-field strings again run from key 399 to key 20, as in the first builder.
        Disciplinas.Add("399" & "#2" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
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
        ModulosPorDisciplina.Add(399, ModulosEstruturaCurricular)

        Disciplinas.Add("331" & "#3" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(98)
            .Add(99)
            .Add(100)
            .Add(101)
            .Add(102)
            .Add(103)
            .Add(104)
            .Add(105)
            .Add(106)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6411))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6412))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6413))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6414))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6415))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6416))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6417))
        End With
        ModulosPorDisciplina.Add(331, ModulosEstruturaCurricular)

        Disciplinas.Add("274" & "#4" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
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
        ModulosPorDisciplina.Add(274, ModulosEstruturaCurricular)

        Disciplinas.Add("17" & "#5" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6396))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6397))
        End With
        ModulosPorDisciplina.Add(17, ModulosEstruturaCurricular)

        Disciplinas.Add("401" & "#6" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        ModulosPorDisciplina.Add(401, ModulosEstruturaCurricular)

        Disciplinas.Add("333" & "#7" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6418))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6419))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6420))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6421))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6422))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6423))
        End With
        ModulosPorDisciplina.Add(333, ModulosEstruturaCurricular)

        Disciplinas.Add("275" & "#8" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        ModulosPorDisciplina.Add(275, ModulosEstruturaCurricular)

        Disciplinas.Add("20" & "#9" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6398))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6399))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6400))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6401))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6402))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6403))
        End With
        ModulosPorDisciplina.Add(20, ModulosEstruturaCurricular)

        Disciplinas.Add("63" & "#10" & "#220" & "##13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ModulosPorDisciplina.Add(63, ModulosEstruturaCurricular)

        Disciplinas.Add("241" & "#11" & "#140" & "##13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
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
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6405))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6406))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6407))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6408))
        End With
        ModulosPorDisciplina.Add(241, ModulosEstruturaCurricular)

        Disciplinas.Add("810" & "#12" & "#100" & "##13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6437))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6438))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6439))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6440))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6441))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6442))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6443))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6444))
        End With
        ModulosPorDisciplina.Add(810, ModulosEstruturaCurricular)

        ' Position 13 uses key 316 here instead of 354: the same 13 modules as key 314 in the
        ' first builder, extended with lookups of codes 4885 to 4898 for 27 in all.
        Disciplinas.Add("316" & "#13" & "#200" & "##6")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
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
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898))
        End With
        ' Key 316 stands in place of both 354 and 314 of the first builder, so neither of those
        ' keys is added here.
        ModulosPorDisciplina.Add(316, ModulosEstruturaCurricular)

        ' Same key and module list as the first builder's position 14, but the third field is 300
        ' rather than 200.
        Disciplinas.Add("461" & "#14" & "#300" & "##6")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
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
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6955))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6956))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6957))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6958))

            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6959))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6960))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6961))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6962))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6963))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6964))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6965))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6967))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6968))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6969))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6970))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6971))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6972))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6973))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6974))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6975))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6976))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6977))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6978))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6979))
        End With
        ModulosPorDisciplina.Add(461, ModulosEstruturaCurricular)

        'local de estagio
        If PKDisciplinaFicticiaLocal = 0 Then
            Exit Sub
        End If
        Disciplinas.Add(PKDisciplinaFicticiaLocal & "#16" & "#0" & "##14")
        ModulosPorDisciplina.Add(PKDisciplinaFicticiaLocal, New List(Of Integer))

        'estagio
        If PKDisciplinaFicticiaEstagio = 0 Then
            Exit Sub
        End If
        Disciplinas.Add(PKDisciplinaFicticiaEstagio & "#17" & "#0" & "##14")
        ModulosPorDisciplina.Add(PKDisciplinaFicticiaEstagio, New List(Of Integer))

        'local especifico de estagio
        If PKDisciplinaFicticiaLocalEspecifico = 0 Then
            Exit Sub
        End If
        Disciplinas.Add(PKDisciplinaFicticiaLocalEspecifico & "#18" & "#0" & "##14")
        ModulosPorDisciplina.Add(PKDisciplinaFicticiaLocalEspecifico, New List(Of Integer))

        'inscricao
        If PKDisciplinaFicticiaInscricao = 0 Then
            Exit Sub
        End If
        Disciplinas.Add(PKDisciplinaFicticiaInscricao & "#19" & "#0" & "##14")
        ModulosPorDisciplina.Add(PKDisciplinaFicticiaInscricao, New List(Of Integer))

        'Prova de Avaliacao Final
        Disciplinas.Add("323" & "#20" & "#600" & "##14")
        ' Final entry keyed 323, with the same three modules and fields as in the first builder.
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(FCTT)
            .Add(PAP)
            .Add(IHSFS)
        End With
        ModulosPorDisciplina.Add(323, ModulosEstruturaCurricular)

        'var para identificar o Pk do curso criado
        Dim MyNovo_PK_Curso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NCurso, AnoInicial, Duracao, Sistema, Nivel, Disciplinas, ModulosPorDisciplina, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        'actualizar o novo curso com o Código Interno + Código UFCD
        SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', " &
              "CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', " &
              "CursoOficial = 1, " &
              "CodigoInternoCurso = " & CodigoInternoNovoCurso & " " &
              "WHERE (PK_Curso = " & MyNovo_PK_Curso & ")"
        ' Same UPDATE as in the first builder; for the second ChildRun call it writes '525',
        ' '525260' and 90144 onto the new row.
        GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Same curriculum as CriaNovoCursoTecnicoProdAeroNautMontEstrut entry for entry, including key
    ''' 316 at position 13 and third field 300 for key 461; only the course name and the arguments
    ''' differ. The third ChildRun call passes 90145, 525 and 525383, so it shares its UFCD area
    ''' with the second course.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoMecatronicaMotociclos(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim Disciplinas As New List(Of String)
        Dim ModulosEstruturaCurricular As New List(Of Integer)
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim Existe As Integer = 0

        'variaveis que identificam o curso
        Dim NCurso As String = "Técnico/a de Mecatrónica de Motociclos (A Partir De 2024/2025)"
        ' Same identity numbers as the other two builders; the name alone keeps this course from
        ' matching them in the existence check.
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim Sistema As Integer = 2
        Dim Nivel As Integer = 5

        ' Looked up again even though the earlier builders already fetched them; a 0 from any of
        ' these ends this method before creation, just as in the others.
        Dim PKDisciplinaFicticiaLocal As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PKDisciplinaFicticiaEstagio As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKDisciplinaFicticiaLocalEspecifico As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKDisciplinaFicticiaInscricao As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)


        'Modulos ANO 2
        Dim FCTT As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim PAP As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim IHSFS As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        'verificar se o curso ja existe 
        Dim SQL As String = ""
        SQL = "SELECT PK_Curso "
        SQL += "FROM C_Curso "
        SQL += "WHERE (Nome = '" & NCurso & "') " &
            "AND (AnoInicial = " & AnoInicial & ") " &
            "AND (Duracao = " & Duracao & ") " &
            "AND (FK_SistemaEnsino = " & Sistema & ") " &
            "AND (FK_NivelEnsino = " & Nivel & ") "
        SQL += "GROUP BY PK_Curso"

        ' Existence query for this course's name; rows for the other two courses do not match
        ' because Nome differs.
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
        If (dt.Rows.Count <> 0) Then
            Exit Sub
        End If

        'MODULOS
        'ano 1
        Disciplinas.Add("578" & "#1" & "#320" & "##13")
        ' The first list again comes from the declaration; each later entry gets a new list.
        With ModulosEstruturaCurricular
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
        ModulosPorDisciplina.Add(578, ModulosEstruturaCurricular)

        Disciplinas.Add("399" & "#2" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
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
        ModulosPorDisciplina.Add(399, ModulosEstruturaCurricular)

        Disciplinas.Add("331" & "#3" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(98)
            .Add(99)
            .Add(100)
            .Add(101)
            .Add(102)
            .Add(103)
            .Add(104)
            .Add(105)
            .Add(106)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6411))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6412))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6413))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6414))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6415))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6416))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6417))
        End With
        ModulosPorDisciplina.Add(331, ModulosEstruturaCurricular)

        Disciplinas.Add("274" & "#4" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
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
        ModulosPorDisciplina.Add(274, ModulosEstruturaCurricular)

        Disciplinas.Add("17" & "#5" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6396))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6397))
        End With
        ModulosPorDisciplina.Add(17, ModulosEstruturaCurricular)

        Disciplinas.Add("401" & "#6" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        ModulosPorDisciplina.Add(401, ModulosEstruturaCurricular)

        Disciplinas.Add("333" & "#7" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6418))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6419))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6420))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6421))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6422))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6423))
        End With
        ModulosPorDisciplina.Add(333, ModulosEstruturaCurricular)

        Disciplinas.Add("275" & "#8" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        ModulosPorDisciplina.Add(275, ModulosEstruturaCurricular)

        Disciplinas.Add("20" & "#9" & "#220" & "#21" & "#13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6398))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6399))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6400))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6401))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6402))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6403))
        End With
        ModulosPorDisciplina.Add(20, ModulosEstruturaCurricular)

        Disciplinas.Add("63" & "#10" & "#220" & "##13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ModulosPorDisciplina.Add(63, ModulosEstruturaCurricular)

        Disciplinas.Add("241" & "#11" & "#140" & "##13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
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
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6405))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6406))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6407))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6408))
        End With
        ModulosPorDisciplina.Add(241, ModulosEstruturaCurricular)

        Disciplinas.Add("810" & "#12" & "#100" & "##13")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6437))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6438))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6439))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6440))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6441))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6442))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6443))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6444))
        End With
        ModulosPorDisciplina.Add(810, ModulosEstruturaCurricular)

        ' Position 13 is key 316 with 27 modules, matching the second builder.
        Disciplinas.Add("316" & "#13" & "#200" & "##6")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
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
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898))
        End With
        ModulosPorDisciplina.Add(316, ModulosEstruturaCurricular)

        ' Third field 300, as in the second builder.
        Disciplinas.Add("461" & "#14" & "#300" & "##6")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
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
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6955))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6956))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6957))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6958))

            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6959))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6960))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6961))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6962))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6963))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6964))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6965))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6967))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6968))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6969))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6970))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6971))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6972))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6973))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6974))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6975))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6976))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6977))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6978))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6979))
        End With
        ModulosPorDisciplina.Add(461, ModulosEstruturaCurricular)

        'local de estagio
        If PKDisciplinaFicticiaLocal = 0 Then
            ' Exits without creating the course when the first negative-code lookup returned 0; a
            ' later run retries, since nothing was inserted.
            Exit Sub
        End If
        Disciplinas.Add(PKDisciplinaFicticiaLocal & "#16" & "#0" & "##14")
        ModulosPorDisciplina.Add(PKDisciplinaFicticiaLocal, New List(Of Integer))

        'estagio
        If PKDisciplinaFicticiaEstagio = 0 Then
            Exit Sub
        End If
        Disciplinas.Add(PKDisciplinaFicticiaEstagio & "#17" & "#0" & "##14")
        ModulosPorDisciplina.Add(PKDisciplinaFicticiaEstagio, New List(Of Integer))

        'local especifico de estagio
        If PKDisciplinaFicticiaLocalEspecifico = 0 Then
            Exit Sub
        End If
        Disciplinas.Add(PKDisciplinaFicticiaLocalEspecifico & "#18" & "#0" & "##14")
        ModulosPorDisciplina.Add(PKDisciplinaFicticiaLocalEspecifico, New List(Of Integer))

        'inscricao
        If PKDisciplinaFicticiaInscricao = 0 Then
            Exit Sub
        End If
        ' Last of the four zero-guarded entries; reaching this line means all four lookups
        ' returned non-zero.
        Disciplinas.Add(PKDisciplinaFicticiaInscricao & "#19" & "#0" & "##14")
        ModulosPorDisciplina.Add(PKDisciplinaFicticiaInscricao, New List(Of Integer))

        'Prova de Avaliacao Final
        Disciplinas.Add("323" & "#20" & "#600" & "##14")
        ModulosEstruturaCurricular = New List(Of Integer)
        With ModulosEstruturaCurricular
            .Add(FCTT)
            .Add(PAP)
            .Add(IHSFS)
        End With
        ' Final entry keyed 323; the call that follows creates the course from this builder's
        ' collections.
        ModulosPorDisciplina.Add(323, ModulosEstruturaCurricular)

        'var para identificar o Pk do curso criado
        Dim MyNovo_PK_Curso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NCurso, AnoInicial, Duracao, Sistema, Nivel, Disciplinas, ModulosPorDisciplina, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        'actualizar o novo curso com o Código Interno + Código UFCD
        SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', " &
              "CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', " &
              "CursoOficial = 1, " &
              "CodigoInternoCurso = " & CodigoInternoNovoCurso & " " &
              "WHERE (PK_Curso = " & MyNovo_PK_Curso & ")"
        ' Stamps the third course's row with '525', '525383' and 90145; as in the other builders,
        ' a course that already existed never reaches this UPDATE.
        GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
    End Sub

End Class
