''' <summary>
''' Adds one official vocational course, with its ordered areas and their modules, then creates two
''' UFCD areas, all through the "SubSonicProvider" connection. ChildRun creates the course first and
''' then calls the two area creators, passing "2012.388", the same string that Version returns. The
''' course builder first looks the course up and stops if it exists. Otherwise it encodes each area
''' as a "#"-separated string and maps the same area key to its module IDs, hands both to
''' CriaNovoCurso, and finally stamps UFCD codes on the new course row. Run passes its school key
''' straight to the inherited MotherRun.
''' </summary>
Friend Class Prof_2012388
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' pkEscola is not used here. The course is created before the two UFCD areas, and the areas
    ''' are still created when the course already exists.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' Here 90087 becomes CodigoInternoCurso, 213 becomes AreaFormacaoUFCD and 213356 becomes
        ' CodigoReferenciaUFCD in the final UPDATE of the course row.
        CriaNovoCursoTecnicoAnimacao2D3D("SubSonicProvider", 90087, 213, 213356)

        UpdatesProfissional.AREA_UFCD_213_V3.CriaAreaUFCD_213_V3("SubSonicProvider", "2012.388")
        UpdatesProfissional.AREA_UFCD_812_V3.CriaAreaUFCD_812_V3("SubSonicProvider", "2012.388")

    End Sub

    ''' <summary>
    ''' Builds the course and its structure in memory and writes nothing until every lookup has
    ''' passed. The existence check and any of the four zero checks can end it early without
    ''' touching the database.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAnimacao2D3D(NomeProvider As String, CodigoInternoNovoCurso As Integer,
                                                 AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        ' Holds one "#"-separated string per area; its second field runs 1 to 20 in the order the
        ' areas are added.
        Dim AreasExternas As New List(Of String)
        Dim ListaModulos As New List(Of Integer)
        Dim ModulosDisciplinasAssociadas As New Dictionary(Of Integer, List(Of Integer))
        Dim i As Integer = 0
        Dim NomeNovoCurso As String = "Técnico de Animação 2D e 3D (A Partir De 2015/2016)"
        Dim AnoInicialNovoCurso As Integer = 10
        Dim DuracaoNovoCurso As Integer = 3
        Dim SistemaEnsinoNovoCurso As Integer = 2
        Dim NivelEnsinoNovoCurso As Integer = 5

        ' Looks up four disciplines by negative codes; a result of 0 is treated as "not found" by
        ' the checks further down.
        Dim CriaUFCDFakeEstagio As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim CriaUFCDFakeMAC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim CriaUFCDFakeLER As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim CriaUFCDFakeELICE As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' These three module IDs become the whole module list of area 323 at the end.
        Dim rowMacFake As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871) ' ParaMACFake
        Dim rowLerFake As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872) ' ParaLERFake
        Dim rowEliceFake As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873) ' ParaELICEFake

        'Se já existe o curso, sai
        Dim sql As String = ""
        ' Finds an existing course by name, start year 10, duration 3, system 2 and level 5; the
        ' values are concatenated into the text, so the query runs with an empty parameter set.
        sql = "SELECT PK_Curso "
        sql = sql & "FROM C_Curso "
        sql = sql & "WHERE (Nome = '" & NomeNovoCurso & "') AND (AnoInicial = " & AnoInicialNovoCurso & ") AND (Duracao = " & DuracaoNovoCurso & ") AND (FK_SistemaEnsino = " & SistemaEnsinoNovoCurso & ") AND (FK_NivelEnsino = " & NivelEnsinoNovoCurso & ") "
        sql = sql & "GROUP BY PK_Curso"
        Dim tabela As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, _
                                                        sql, _
                                                        GalmelioMais.Core.SQL.EmptyParam)
        ' Any matching row ends the method, so running it again does not create a second course.
        If tabela.Rows.Count <> 0 Then
            Exit Sub
        End If

        '------------------------------------------------------area,duracao,cursorefa,cursofic,areatotal,
        AreasExternas.Add("578#1#320##13")
        With ListaModulos
            ' These module IDs are resolved at run time from internal codes 6086–6094, unlike the
            ' literal IDs used for areas such as 399.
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
        ModulosDisciplinasAssociadas.Add(578, ListaModulos)

        ' Entries 399 through 20 carry 220 and 21 in the third and fourth fields; the entries for
        ' 578, 63, 810, 241 and the later areas leave the fourth field empty.
        AreasExternas.Add("399#2#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            ' These are literal module IDs added as they are, without the lookup by internal code.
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
        ModulosDisciplinasAssociadas.Add(399, ListaModulos)

        AreasExternas.Add("331#3#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ModulosDisciplinasAssociadas.Add(331, ListaModulos)

        AreasExternas.Add("274#4#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ModulosDisciplinasAssociadas.Add(274, ListaModulos)

        AreasExternas.Add("17#5#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ModulosDisciplinasAssociadas.Add(17, ListaModulos)

        ' Areas 401, 333, 275 and 20 get six modules each, resolved from internal codes 4325–4348;
        ' 275 takes 4343–4348 and 20 takes 4337–4342.
        AreasExternas.Add("401#6#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        ModulosDisciplinasAssociadas.Add(401, ListaModulos)

        AreasExternas.Add("333#7#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        End With
        ModulosDisciplinasAssociadas.Add(333, ListaModulos)

        AreasExternas.Add("275#8#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        ModulosDisciplinasAssociadas.Add(275, ListaModulos)

        AreasExternas.Add("20#9#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        End With
        ModulosDisciplinasAssociadas.Add(20, ListaModulos)

        AreasExternas.Add("63#10#220##13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ModulosDisciplinasAssociadas.Add(63, ListaModulos)

        AreasExternas.Add("810#11#100##13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        End With
        ModulosDisciplinasAssociadas.Add(810, ListaModulos)

        AreasExternas.Add("241#12#140##13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
            ' Modules 126–128 come before 125 here, and the list is passed on in this order.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        ModulosDisciplinasAssociadas.Add(241, ListaModulos)

        ' From here the last field is 6 (areas 354, 376 and 461) instead of 13; the four lookup
        ' areas and area 323 use 14.
        AreasExternas.Add("354#13#200##6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1934))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1935))
        End With
        ModulosDisciplinasAssociadas.Add(354, ListaModulos)

        AreasExternas.Add("376#14#200##6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
            ' This list mixes codes from the 5142–5148 range with 1939 and 1944, so the resolved
            ' IDs are not contiguous.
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
        ModulosDisciplinasAssociadas.Add(376, ListaModulos)

        AreasExternas.Add("461#15#100##6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ModulosDisciplinasAssociadas.Add(461, ListaModulos)

        ' If a lookup returned 0, the method leaves before CriaNovoCurso, so no course is written
        ' at all. For example, if MAC returns 0, the Estagio entry already added is dropped with
        ' the local lists and no course row exists.
        If CriaUFCDFakeEstagio = 0 Then
            Exit Sub
        End If
        ' Each lookup area is added with a duration field of 0, a last field of 14 and an empty
        ' module list.
        AreasExternas.Add(CriaUFCDFakeEstagio & "#16#0##14")
        ModulosDisciplinasAssociadas.Add(CriaUFCDFakeEstagio, New List(Of Integer))

        If CriaUFCDFakeMAC = 0 Then
            Exit Sub
        End If
        AreasExternas.Add(CriaUFCDFakeMAC & "#17#0##14")
        ModulosDisciplinasAssociadas.Add(CriaUFCDFakeMAC, New List(Of Integer))

        If CriaUFCDFakeLER = 0 Then
            Exit Sub
        End If
        AreasExternas.Add(CriaUFCDFakeLER & "#18#0##14")
        ModulosDisciplinasAssociadas.Add(CriaUFCDFakeLER, New List(Of Integer))

        If CriaUFCDFakeELICE = 0 Then
            Exit Sub
        End If
        AreasExternas.Add(CriaUFCDFakeELICE & "#19#0##14")
        ModulosDisciplinasAssociadas.Add(CriaUFCDFakeELICE, New List(Of Integer))

        AreasExternas.Add("323#20#600##14")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(rowMacFake)
            .Add(rowLerFake)
            .Add(rowEliceFake)
        End With
        ModulosDisciplinasAssociadas.Add(323, ListaModulos)

        ' Receives the literal 213356 rather than the CodigoReferenciaUFCD parameter; the two
        ' agree only for the call in ChildRun. The returned value is the new course's key and is
        ' used in the WHERE clause below.
        Dim novaFK_Curso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeNovoCurso,
                                                                          AnoInicialNovoCurso, DuracaoNovoCurso, SistemaEnsinoNovoCurso,
                                                                          NivelEnsinoNovoCurso, AreasExternas, ModulosDisciplinasAssociadas,
                                                                          213356, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012388")

        ' For the ChildRun call this sets AreaFormacaoUFCD = '213' and CodigoReferenciaUFCD =
        ' '213356' as quoted text, marks the course official, and sets CodigoInternoCurso = 90087,
        ' only on the row just created.
        sql = "UPDATE C_Curso " _
                            & "SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', " _
                            & "CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " " _
                            & "WHERE (PK_Curso = " & novaFK_Curso & ")"
        ' X runs the UPDATE as a command with no result set, using the same empty parameter set as
        ' the lookup.
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, _
                                sql, _
                                GalmelioMais.Core.SQL.EmptyParam)

    End Sub
    ''' <summary>
    ''' Matches the version string passed to both area creators in ChildRun; changing one without
    ''' the other makes them disagree.
    ''' </summary>
    Public Overrides Function Version() As String
        Version = "2012.388"
    End Function
    ''' <summary>
    ''' Returns a constant built from fixed values, so it does not depend on when the update runs.
    ''' </summary>
    ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2017, 8, 2, 14, 10, 0)
        End Get
    End Property
    ''' <summary>
    ''' Hands the school key to the inherited MotherRun; this step's own work is in the ChildRun
    ''' override above.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
