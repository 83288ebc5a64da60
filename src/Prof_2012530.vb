' Adds one professional course, with its disciplines and modules, to the database, then runs the
' area routine for UFCD 213. Run passes pkEscola to the inherited MotherRun. The overridden
' ChildRun does the work on the "SubSonicProvider" connection and tags its changes with
' _LogVersao. The course builder first checks C_Curso and returns early if a matching course
' already exists, so a repeat run adds no second copy. Otherwise it builds an ordered list of
' '#'-separated discipline strings and a dictionary of module IDs keyed by each string's first
' field, passes both to Actualizacoes_Funcoes.CriaNovoCurso, and then sets the UFCD and
' internal-code columns on the new row.
Imports GalmelioMais.Core
Imports SubSonic

Friend Class Prof_2012530
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Log tag passed to both CriaNovoCurso and CriaAreaUFCD_213_V5, so every change this step
    ''' makes carries the same label; its number matches the string that Version returns.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.530"

    ''' <summary>
    ''' Version string of this update step, kept equal to the number inside _LogVersao.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.530"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            ' Fixed constant timestamp for the IUpdateBD contract; it does not depend on when the
            ' step runs.
            Return New DateTime(2019, 10, 31, 16, 50, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' The base class receives the school key; ChildRun below never uses pkEscola, so it writes
        ' the same data on every call.
        MotherRun(pkEscola)
    End Sub


    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Creates the course first and the area second; the course call can return early without
        ' error, and the area call still runs afterwards.
        CriaNovoCursoTecnicoDesenhoGrafico("SubSonicProvider", 90117, 213, 213375)


        'Criação da Área UFCD 213

        Call UpdatesProfissional.AREA_UFCD_213_V5.CriaAreaUFCD_213_V5("SubSonicProvider", _LogVersao)

    End Sub


    ''' <summary>
    ''' Returns without writing anything when the course already exists, or when any of the four
    ''' generic discipline lookups returns 0; otherwise it creates exactly one course and then
    ''' updates that row.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDesenhoGrafico(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        'Apenas cria se não existir
        Dim listaDisciplinas As New List(Of String)
        ' Each entry in listaDisciplinas is a '#'-separated string whose first field is also its
        ' key in modulosPorDisciplina, and whose second field is a running position from 1 to 20
        ' in the order the entries are added.
        Dim listaModulos As New List(Of Integer)
        ' Dictionary.Add throws ArgumentException on a repeated key, so every discipline key added
        ' below must be distinct, including the keys returned by the four lookups.
        Dim modulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim i = 0

        Dim nomeNovoCurso As String = "Técnico de Desenho Gráfico 3D (A Partir De 2017/2018)"
        Dim anoInicial As Integer = 10
        Dim duracao As Integer = 3
        Dim pkSistemaEnsino As Integer = 2
        ' These four values form both the existence check and the CriaNovoCurso arguments, so
        ' changing one here changes both together.
        Dim pkNivelEnsino As Integer = 5        'Profissional

        'Versoes 
        Dim FK_DisciplinaFormacao As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)       'Disciplina de Formação
        ' A result of 0 from any of these four lookups later stops the method before
        ' CriaNovoCurso, leaving the course uncreated until a later run finds all four.
        Dim FK_DisciplinaFormacao0910 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim FK_DisciplinaFormacao1113 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim FK_FormacaoTecnicaEspecifica As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)       'Formação Técnica Específica

        ' These three module IDs are used only in the last discipline (key 323), which is added
        ' after the four lookup checks.
        Dim FK_ModLivre24 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim FK_ModLivre25 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim FK_ModLivre26 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)


        'So cria se o  curso nao existir
        Dim query As String = ""

        ' The WHERE clause matches on name, starting year, duration, system and level together, so
        ' a course with the same name but a different duration would not count as existing.
        query = "SELECT PK_Curso " &
              "FROM C_Curso " &
              "WHERE (Nome = '" & nomeNovoCurso & "') AND (AnoInicial = " & anoInicial & ") AND (Duracao = " & duracao & ") AND (FK_SistemaEnsino = " & pkSistemaEnsino & ") AND (FK_NivelEnsino = " & pkNivelEnsino & ") " &
              "GROUP BY PK_Curso"

        ' SQL.Q returns a DataTable; with GROUP BY PK_Curso, each matching course gives exactly
        ' one row.
        Dim dtCurso As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, query, SQL.EmptyParam)

        ' Rows.Count is converted to Boolean, so 0 continues and any non-zero value (for example
        ' 1) exits before anything is built.
        If dtCurso.Rows.Count Then Exit Sub       'Se já está criado


        'Disciplinas
        listaDisciplinas.Add("578#1#320##13")
        Dim pkNovoCurso As Integer
        With listaModulos
            ' Modules for discipline 578 are looked up by internal code and added in the order the
            ' codes are written.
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
        ' The key 578 must equal the first field of the string added just before, so CriaNovoCurso
        ' can pair the discipline with these modules.
        modulosPorDisciplina.Add(578, listaModulos)

        listaDisciplinas.Add("399#2#220#21#13")
        ' A new list is created for each discipline because modulosPorDisciplina keeps a reference to the
        ' previous one, so clearing and reusing it would empty the modules already stored.
        listaModulos = New List(Of Integer)
        With listaModulos
            ' These IDs are added directly, with no DaIDModuloPeloCodigoInterno lookup, so they
            ' must already be module keys in the target database.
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
        modulosPorDisciplina.Add(399, listaModulos)


        listaDisciplinas.Add("331#3#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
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
        modulosPorDisciplina.Add(331, listaModulos)


        listaDisciplinas.Add("274#4#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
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
        modulosPorDisciplina.Add(274, listaModulos)


        listaDisciplinas.Add("17#5#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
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
        modulosPorDisciplina.Add(17, listaModulos)

        listaDisciplinas.Add("401#6#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        modulosPorDisciplina.Add(401, listaModulos)

        listaDisciplinas.Add("333#7#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        End With
        modulosPorDisciplina.Add(333, listaModulos)

        listaDisciplinas.Add("275#8#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        modulosPorDisciplina.Add(275, listaModulos)

        listaDisciplinas.Add("20#9#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        End With
        modulosPorDisciplina.Add(20, listaModulos)


        listaDisciplinas.Add("63#10#220##13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        modulosPorDisciplina.Add(63, listaModulos)


        listaDisciplinas.Add("810#11#100##13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        End With
        modulosPorDisciplina.Add(810, listaModulos)


        listaDisciplinas.Add("241#12#140##13")
        listaModulos = New List(Of Integer)
        With listaModulos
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
            ' The list keeps exactly the written order, with 125 placed after 128, because List(Of
            ' Integer) preserves insertion order.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        modulosPorDisciplina.Add(241, listaModulos)


        ' From position 13 the last field changes from 13 to 6; it changes again to 14 at position
        ' 16.
        listaDisciplinas.Add("354#13#200##6")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1934))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1935))
        End With
        modulosPorDisciplina.Add(354, listaModulos)


        listaDisciplinas.Add("376#14#200##6")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
            ' Internal codes from two ranges (51xx and 19xx) are mixed in this list and kept in
            ' the written sequence.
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
        modulosPorDisciplina.Add(376, listaModulos)


        listaDisciplinas.Add("461#15#100##6")
        listaModulos = New List(Of Integer)
        With listaModulos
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
        modulosPorDisciplina.Add(461, listaModulos)


        ' The four generic disciplines take positions 16 to 19 and each gets an empty module list;
        ' if a lookup returned 0, the method ends here, and the entries already added are simply
        ' discarded with the local lists.
        If FK_DisciplinaFormacao = 0 Then Exit Sub
        listaDisciplinas.Add(FK_DisciplinaFormacao & "#16#0##14")
        modulosPorDisciplina.Add(FK_DisciplinaFormacao, New List(Of Integer))

        If FK_DisciplinaFormacao0910 = 0 Then Exit Sub
        listaDisciplinas.Add(FK_DisciplinaFormacao0910 & "#17#0##14")
        modulosPorDisciplina.Add(FK_DisciplinaFormacao0910, New List(Of Integer))

        If FK_DisciplinaFormacao1113 = 0 Then Exit Sub
        listaDisciplinas.Add(FK_DisciplinaFormacao1113 & "#18#0##14")
        modulosPorDisciplina.Add(FK_DisciplinaFormacao1113, New List(Of Integer))

        If FK_FormacaoTecnicaEspecifica = 0 Then Exit Sub
        listaDisciplinas.Add(FK_FormacaoTecnicaEspecifica & "#19#0##14")
        modulosPorDisciplina.Add(FK_FormacaoTecnicaEspecifica, New List(Of Integer))


        ' Position 20 holds the three modules looked up at the top of the method, so those lookups
        ' must succeed before this point.
        listaDisciplinas.Add("323#20#600##14")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(FK_ModLivre24)
            .Add(FK_ModLivre25)
            .Add(FK_ModLivre26)
        End With
        modulosPorDisciplina.Add(323, listaModulos)


        ' CriaNovoCurso receives both collections and the UFCD reference code, and it returns the
        ' new course key that the UPDATE below targets.
        pkNovoCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, nomeNovoCurso, anoInicial, duracao, pkSistemaEnsino, pkNivelEnsino, listaDisciplinas, modulosPorDisciplina, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", _LogVersao)

        ' With ChildRun's arguments this sets AreaFormacaoUFCD to '213', CodigoReferenciaUFCD to
        ' '213375' (both as quoted strings) and CodigoInternoCurso to 90117 on the row just
        ' created.
        query = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkNovoCurso & ")"
        ' SQL.X runs the UPDATE on the same provider connection string that the existence query
        ' used.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, query, SQL.EmptyParam)

    End Sub

End Class
