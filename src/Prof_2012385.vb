''' <summary>
''' Adds two vocational courses to the course tables when they are not already there, attaches their
''' UFCD areas and renames one hotel reception course, all through the "SubSonicProvider"
''' connection. ChildRun drives the work in a fixed order: each course builder runs, then the area
''' call for its own area code, then a single direct rename UPDATE, and finally a second area call
''' for 811. Both builders follow the same recipe. They look up four disciplines by negative code
''' and three modules by internal code, then query C_Curso for a matching course. Only when no match
''' exists do they fill a list of '#'-joined discipline descriptors and a dictionary of module lists
''' keyed by discipline id, pass both to CriaNovoCurso, and stamp the returned row with area,
''' reference and internal code. Version, CreatedOn and Run expose this update to the IUpdateBD
''' caller, and Run hands off to the inherited MotherRun.
''' </summary>
Friend Class Prof_2012385
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Every step here uses the provider named "SubSonicProvider" and the literal version text
    ''' "2012.385". That text must stay equal to what Version returns if either one changes. Each
    ''' course builder is followed by the area call for the area code it was given (811, then 341),
    ''' so the course has been created or found by the time that area call runs.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        'Cursos Técnicos
        'Novos a partir de 15/16: CET 944
        Call CriaNovoCursoTecnicoPastelariaPadaria("SubSonicProvider", 90085, 811, 811347)
        ' The V3 area for code 811 is created right after the Pastelaria course that carries area
        ' 811. A V4 call for the same area comes at the end of this method, so both calls run on
        ' every execution.
        Call UpdatesProfissional.AREA_UFCD_811_V3.CriaAreaUFCD_811_V3("SubSonicProvider", "2012.385")
        ' The second course uses internal code 90086, area 341 and reference 3411002. Like the
        ' first course, it is skipped entirely when a course with the same name and shape already
        ' exists.
        Call CriaNovoCursoTecnicoVendasMarketing("SubSonicProvider", 90086, 341, 3411002)
        Call UpdatesProfissional.AREA_UFCD_341_V4.CriaAreaUFCD_341_V4("SubSonicProvider", "2012.385")
        ' Renames only rows that still have the old 'Hotelaria' wording and whose internal code is
        ' 90082 or -90082, and also stamps ModifiedOn and ModifiedBy. Once a row is renamed the
        ' WHERE clause no longer matches it, so running this update again changes nothing further.
        Dim sql As String = "UPDATE C_Curso SET Nome = 'Técnico de Receção Hoteleira (A Partir De 2015/2016)', ModifiedOn = GETDATE(), ModifiedBy = 'Atualizacao 2012.385' WHERE (Nome = 'Técnico de Receção Hotelaria (A Partir De 2015/2016)') AND (CodigoInternoCurso IN (-90082, 90082)) "
        ' The statement text goes to X with EmptyParam and the same provider's default connection
        ' string that the course builders use.
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)

        ' Runs last, after the rename and after the V3 call for area 811 earlier in this method.
        Call UpdatesProfissional.AREA_UFCD_811_V4.CriaAreaUFCD_811_V4("SubSonicProvider", "2012.385")

    End Sub

    ' Cria Curso Técnico de Pastelaria/Padaria (A Partir De 2015/2016) Codigo Interno: 90085
    Private Sub CriaNovoCursoTecnicoPastelariaPadaria(NomeProvider As String, CodigoInternoNovoCurso As Integer,
                                       AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        ' Holds one '#'-joined descriptor per discipline. Its first field is the discipline id,
        ' and it must equal the key used for that discipline in ListaDisciplinasModulos.
        Dim ListaDisciplinas As New List(Of String)
        ' The first discipline block reuses this list without creating a new one. Every later
        ' block assigns a fresh list before filling it, because the dictionary keeps a reference
        ' to each list it is given, and refilling the same object would change an earlier entry.
        Dim ListaModulos As New List(Of Integer)
        ' Maps each discipline id to its ordered module ids. Dictionary.Add throws on a repeated
        ' key, so every discipline id in this course, including the four looked up below, must be
        ' distinct.
        Dim ListaDisciplinasModulos As New Dictionary(Of Integer, List(Of Integer))
        ' Stays 0 unless CriaNovoCurso runs. It is read only by the final UPDATE.
        Dim PKCurso As Integer = 0

        'CURSO
        Dim Nome As String = "Técnico de Pastelaria/Padaria (A Partir De 2015/2016)"
        ' These four values plus Nome form the identity used by the existence query below, and
        ' they are passed unchanged to CriaNovoCurso. Changing any of them makes the query miss a
        ' course that an earlier run created.
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5

        'aquisição de formação
        Dim PKDisciplinaMatematica As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        ' These lookups, together with the Matemática lookup just above, are resolved before the
        ' existence check. A result of 0 is later treated as absent and stops the method before
        ' anything is written.
        Dim PKDisciplinaPortugues As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKDisciplinaCienciasSociaisEEmpresariais As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKDisciplinaTic As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)


        ' The three module ids are resolved up front but used only in the final Aquisição de
        ' Formação block. They are added exactly as returned, with no zero check, unlike the four
        ' discipline lookups.
        Dim ModuloAquisicaoFormacao1 As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim ModuloAquisicaoFormacao2 As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim ModuloAquisicaoFormacao3 As Integer = DaIDModuloPeloCodigoInterno(4873)

        'verifica se Curso já existe
        Dim sqlCurso As String = ""
        ' Builds the existence check by inlining the five identity values. Only the row count of
        ' the result is used, so GROUP BY PK_Curso simply collapses repeated ids.
        sqlCurso = "SELECT PK_Curso "
        sqlCurso += "FROM C_Curso "
        sqlCurso += "WHERE (Nome = '" & Nome & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") "
        sqlCurso += "GROUP BY PK_Curso"

        ' Runs on the named provider's default connection string. The DataTable it yields decides
        ' whether the course gets built.
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString,
                                                        sqlCurso, GalmelioMais.Core.SQL.EmptyParam)

        ' Nothing is added unless no matching course exists. Otherwise the method ends without
        ' writing anything, which lets this update run again without creating a second copy of the
        ' course.
        If dt.Rows.Count = 0 Then
            ' verifica Disciplinas

            '**********************************************************************************************************
            'Organização e Controlo de Inventários
            ListaDisciplinas.Add("578" & "#1#" & "320#" & "#13")
            ' The descriptor just added, "578" & "#1#" & "320#" & "#13", gives "578#1#320##13":
            ' five fields with an empty fourth one. Blocks written with "220#21#13" fill that
            ' fourth field, for example "399#2#220#21#13". The second field counts 1, 2, 3 and so
            ' on through the blocks in order.
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(6086))
                .Add(DaIDModuloPeloCodigoInterno(6087))
                .Add(DaIDModuloPeloCodigoInterno(6088))
                .Add(DaIDModuloPeloCodigoInterno(6089))
                .Add(DaIDModuloPeloCodigoInterno(6090))
                .Add(DaIDModuloPeloCodigoInterno(6091))
                .Add(DaIDModuloPeloCodigoInterno(6092))
                .Add(DaIDModuloPeloCodigoInterno(6093))
                .Add(DaIDModuloPeloCodigoInterno(6094))

            End With
            ' Key 578 matches the descriptor's first field. This first entry holds the list
            ' declared at the top of the method.
            ListaDisciplinasModulos.Add(578, ListaModulos)

            '**********************************************************************************************************
            'Comunicação e Marketing
            ListaDisciplinas.Add("399" & "#2#" & "220#21#13")
            ' A new list is required here. Without it, these modules would be appended to the list
            ' already stored under key 578.
            ListaModulos = New List(Of Integer)
            With ListaModulos
                ' This block adds module ids as plain integers, while blocks such as 578 and 274
                ' pass internal codes through DaIDModuloPeloCodigoInterno. Keep the two kinds of
                ' value apart when editing.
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
            ListaDisciplinasModulos.Add(399, ListaModulos)

            '**********************************************************************************************************
            'Matemática Aplicada
            ListaDisciplinas.Add("331" & "#3#" & "220#21#13")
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
            ListaDisciplinasModulos.Add(331, ListaModulos)

            '**********************************************************************************************************
            'Aprovisionamento de Materiais
            ListaDisciplinas.Add("274" & "#4#" & "220#21#13")
            ListaModulos = New List(Of Integer)
            With ListaModulos
                ' Consecutive internal codes 5010 to 5018 give nine modules. Armazenagem below
                ' uses the adjacent range 5001 to 5009.
                .Add(DaIDModuloPeloCodigoInterno(5010))
                .Add(DaIDModuloPeloCodigoInterno(5011))
                .Add(DaIDModuloPeloCodigoInterno(5012))
                .Add(DaIDModuloPeloCodigoInterno(5013))
                .Add(DaIDModuloPeloCodigoInterno(5014))
                .Add(DaIDModuloPeloCodigoInterno(5015))
                .Add(DaIDModuloPeloCodigoInterno(5016))
                .Add(DaIDModuloPeloCodigoInterno(5017))
                .Add(DaIDModuloPeloCodigoInterno(5018))
            End With
            ListaDisciplinasModulos.Add(274, ListaModulos)

            '**********************************************************************************************************
            'Armazenagem
            ListaDisciplinas.Add("17" & "#5#" & "220#21#13")
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(5001))
                .Add(DaIDModuloPeloCodigoInterno(5002))
                .Add(DaIDModuloPeloCodigoInterno(5003))
                .Add(DaIDModuloPeloCodigoInterno(5004))
                .Add(DaIDModuloPeloCodigoInterno(5005))
                .Add(DaIDModuloPeloCodigoInterno(5006))
                .Add(DaIDModuloPeloCodigoInterno(5007))
                .Add(DaIDModuloPeloCodigoInterno(5008))
                .Add(DaIDModuloPeloCodigoInterno(5009))
            End With
            ' Key 17 agrees with the descriptor's first field, as every block here requires.
            ListaDisciplinasModulos.Add(17, ListaModulos)

            '**********************************************************************************************************
            'Segurança e Higiene no Trabalho
            ListaDisciplinas.Add("401" & "#6#" & "220#21#13")
            ListaModulos = New List(Of Integer)
            With ListaModulos
                ' Six modules for this discipline, from internal codes 4325 to 4330.
                .Add(DaIDModuloPeloCodigoInterno(4325))
                .Add(DaIDModuloPeloCodigoInterno(4326))
                .Add(DaIDModuloPeloCodigoInterno(4327))
                .Add(DaIDModuloPeloCodigoInterno(4328))
                .Add(DaIDModuloPeloCodigoInterno(4329))
                .Add(DaIDModuloPeloCodigoInterno(4330))
            End With
            ListaDisciplinasModulos.Add(401, ListaModulos)

            '**********************************************************************************************************
            'Técnicas Culinárias
            ListaDisciplinas.Add("333" & "#7#" & "220#21#13")
            ListaModulos = New List(Of Integer)
            With ListaModulos
                ' Internal codes 4331 to 4336 go under discipline 333. The Vendas builder uses the
                ' same id and codes under a different heading, so both courses end up with
                ' identical module sets for it.
                .Add(DaIDModuloPeloCodigoInterno(4331))
                .Add(DaIDModuloPeloCodigoInterno(4332))
                .Add(DaIDModuloPeloCodigoInterno(4333))
                .Add(DaIDModuloPeloCodigoInterno(4334))
                .Add(DaIDModuloPeloCodigoInterno(4335))
                .Add(DaIDModuloPeloCodigoInterno(4336))
            End With
            ListaDisciplinasModulos.Add(333, ListaModulos)

            '**********************************************************************************************************
            'Técnicas de Confeção
            ListaDisciplinas.Add("275" & "#8#" & "220#21#13")
            ListaModulos = New List(Of Integer)
            With ListaModulos
                ' Codes 4343 to 4348 sit under discipline 275 here, while 4337 to 4342 follow
                ' under discipline 20. Each list is tied only to its own key.
                .Add(DaIDModuloPeloCodigoInterno(4343))
                .Add(DaIDModuloPeloCodigoInterno(4344))
                .Add(DaIDModuloPeloCodigoInterno(4345))
                .Add(DaIDModuloPeloCodigoInterno(4346))
                .Add(DaIDModuloPeloCodigoInterno(4347))
                .Add(DaIDModuloPeloCodigoInterno(4348))
            End With
            ListaDisciplinasModulos.Add(275, ListaModulos)

            '**********************************************************************************************************
            'Técnicas de Pastelaria e Padaria
            ListaDisciplinas.Add("20" & "#9#" & "220#21#13")
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(4337))
                .Add(DaIDModuloPeloCodigoInterno(4338))
                .Add(DaIDModuloPeloCodigoInterno(4339))
                .Add(DaIDModuloPeloCodigoInterno(4340))
                .Add(DaIDModuloPeloCodigoInterno(4341))
                .Add(DaIDModuloPeloCodigoInterno(4342))
            End With
            ' Discipline id 20 has the same number as one of the plain module ids 20 to 35 added
            ' later. Keys and module ids are held in separate places, so the two do not clash.
            ListaDisciplinasModulos.Add(20, ListaModulos)

            '**********************************************************************************************************
            'Informática - Aplicações Informáticas
            ListaDisciplinas.Add("63" & "#10#" & "220#" & "#13")
            ' The descriptor "63#10#220##13" leaves the fourth field empty, like 578 and every
            ' block after this one.
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(107)
                .Add(108)
                .Add(109)
                .Add(110)
                .Add(111)
                .Add(112)
            End With
            ListaDisciplinasModulos.Add(63, ListaModulos)

            '**********************************************************************************************************
            'TIC - Tecnologias da Informação e da Comunicação aplicadas à Pastelaria e Padaria
            ListaDisciplinas.Add("810" & "#11#" & "100#" & "#13")
            ' Discipline 810's descriptor uses 100 in the third field instead of 220. Its modules
            ' come from internal codes 2929 to 2934.
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(2929))
                .Add(DaIDModuloPeloCodigoInterno(2930))
                .Add(DaIDModuloPeloCodigoInterno(2931))
                .Add(DaIDModuloPeloCodigoInterno(2932))
                .Add(DaIDModuloPeloCodigoInterno(2933))
                .Add(DaIDModuloPeloCodigoInterno(2934))
            End With
            ListaDisciplinasModulos.Add(810, ListaModulos)

            '**********************************************************************************************************
            'Prática Simulada
            ListaDisciplinas.Add("241" & "#12#" & "140#" & "#13")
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
                ' Sixteen modules in total. 125 is added after 128, and List keeps insertion
                ' order, so 125 reaches CriaNovoCurso last.
                .Add(126)
                .Add(127)
                .Add(128)
                .Add(125)
            End With
            ListaDisciplinasModulos.Add(241, ListaModulos)

            '**********************************************************************************************************
            'Desenvolvimento Pessoal e Social
            ListaDisciplinas.Add("234" & "#13#" & "200#" & "#6")
            ' From this block on, the last field changes from 13 to 6. The looked-up disciplines
            ' and Aquisição de Formação below use 14.
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(36)
                .Add(37)
                .Add(38)
                .Add(39)
                .Add(40)
                .Add(41)
                .Add(42)
                .Add(43)
            End With
            ListaDisciplinasModulos.Add(234, ListaModulos)

            '**********************************************************************************************************
            'Prática em posto de trabalho
            ListaDisciplinas.Add("461" & "#14#" & "200#" & "#6")
            ' Sixteen plain module ids, 20 to 35. The Vendas course uses the same list but puts
            ' 300 instead of 200 in the descriptor's third field.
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
            ListaDisciplinasModulos.Add(461, ListaModulos)

            '**********************************************************************************************************
            ListaDisciplinas.Add("631" & "#15#" & "100#" & "#6")
            ' Discipline 631 has no heading and appears only in this course. The Vendas builder
            ' has no counterpart, so its later sequence numbers start one lower.
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(3963))
                .Add(DaIDModuloPeloCodigoInterno(3964))
                .Add(DaIDModuloPeloCodigoInterno(3965))
                .Add(DaIDModuloPeloCodigoInterno(3966))
                .Add(DaIDModuloPeloCodigoInterno(3967))
                .Add(DaIDModuloPeloCodigoInterno(3968))
                .Add(DaIDModuloPeloCodigoInterno(3969))
            End With
            ListaDisciplinasModulos.Add(631, ListaModulos)

            '**********************************************************************************************************
            'Matemática
            If PKDisciplinaMatematica = 0 Then
                Exit Sub
            End If
            ' A looked-up discipline gets the descriptor shape "<id>#16#0##14": third field 0 and
            ' fourth field empty.
            ListaDisciplinas.Add(PKDisciplinaMatematica & "#16#" & "0#" & "#14")
            ListaModulos = New List(Of Integer)
            ' An empty module list is stored so that the dictionary still has an entry for every
            ' descriptor added to ListaDisciplinas.
            ListaDisciplinasModulos.Add(PKDisciplinaMatematica, ListaModulos)

            '**********************************************************************************************************
            'Portugues
            If PKDisciplinaPortugues = 0 Then
                ' Same rule as for Matemática: any single failed lookup cancels the whole course.
                Exit Sub
            End If
            ListaDisciplinas.Add(PKDisciplinaPortugues & "#17#" & "0#" & "#14")
            ListaModulos = New List(Of Integer)
            ListaDisciplinasModulos.Add(PKDisciplinaPortugues, ListaModulos)

            '**********************************************************************************************************
            'Ciências Sociais e Empresariais
            If PKDisciplinaCienciasSociaisEEmpresariais = 0 Then
                Exit Sub
            End If
            ListaDisciplinas.Add(PKDisciplinaCienciasSociaisEEmpresariais & "#18#" & "0#" & "#14")
            ListaModulos = New List(Of Integer)
            ListaDisciplinasModulos.Add(PKDisciplinaCienciasSociaisEEmpresariais, ListaModulos)

            '**********************************************************************************************************
            'TIC
            If PKDisciplinaTic = 0 Then
                Exit Sub
            End If
            ListaDisciplinas.Add(PKDisciplinaTic & "#19#" & "0#" & "#14")
            ListaModulos = New List(Of Integer)
            ListaDisciplinasModulos.Add(PKDisciplinaTic, ListaModulos)

            '**********************************************************************************************************
            'Aquisição de Formação
            ListaDisciplinas.Add("323" & "#20#" & "600#" & "#14")
            ' Aquisição de Formação, discipline 323, gets the three modules resolved at the top of
            ' the method. Its descriptor has 600 in the third field and 20 as its sequence number,
            ' the last one in this course.
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(ModuloAquisicaoFormacao1)
                .Add(ModuloAquisicaoFormacao2)
                .Add(ModuloAquisicaoFormacao3)
            End With
            ListaDisciplinasModulos.Add(323, ListaModulos)

            ' CriaNovoCurso receives the descriptor list, the module dictionary, the literal
            ' reference 811347, a legal reference text and the tag "V_2012385". It returns the new
            ' course key used below. Because the reference is a literal here, while the
            ' CodigoReferenciaUFCD parameter only feeds the following UPDATE, the two must be
            ' changed together.
            PKCurso = CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, SistemaEnsino, NivelEnsino,
                                                        ListaDisciplinas, ListaDisciplinasModulos, 811347, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012385")

            ' Stamps the new row with the area, reference and internal code from the parameters,
            ' and sets CursoOficial to 1. Area and reference are written as quoted text, but the
            ' internal code is a bare number. With ChildRun's arguments this gives
            ' AreaFormacaoUFCD = '811', CodigoReferenciaUFCD = '811347' and CodigoInternoCurso =
            ' 90085.
            sqlCurso = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
            ' The statement filters on PK_Curso alone, so it touches only the course key that
            ' CriaNovoCurso returned.
            GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString,
                                                            sqlCurso, GalmelioMais.Core.SQL.EmptyParam)
        End If
    End Sub

    ' Cria Curso Técnico de Vendas e Marketing (A Partir De 2015/2016) Codigo Interno: 90086
    Private Sub CriaNovoCursoTecnicoVendasMarketing(NomeProvider As String, CodigoInternoNovoCurso As Integer,
                                       AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        ' Mirrors the Pastelaria builder step for step. The differences are the course name, 300
        ' instead of 200 for discipline 461, the absence of discipline 631, and sequence numbers
        ' 15 to 19 for the tail entries.
        Dim ListaDisciplinas As New List(Of String)
        Dim ListaModulos As New List(Of Integer)
        Dim ListaDisciplinasModulos As New Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer = 0

        'CURSO
        Dim Nome As String = "Técnico de Vendas e Marketing (A Partir De 2015/2016)"
        ' These identity values match the Pastelaria course, so only Nome keeps the two existence
        ' checks apart.
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5

        'aquisição de formação
        Dim PKDisciplinaMatematica As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        ' The same four negative codes as in the Pastelaria builder are looked up again here,
        ' because each builder resolves its own values.
        Dim PKDisciplinaPortugues As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKDisciplinaCienciasSociaisEEmpresariais As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKDisciplinaTic As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)


        Dim ModuloAquisicaoFormacao1 As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim ModuloAquisicaoFormacao2 As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim ModuloAquisicaoFormacao3 As Integer = DaIDModuloPeloCodigoInterno(4873)

        'verifica se Curso já existe
        Dim sqlCurso As String = ""
        sqlCurso = "SELECT PK_Curso "
        sqlCurso += "FROM C_Curso "
        ' Only a course with exactly this name and the same four values counts as existing.
        sqlCurso += "WHERE (Nome = '" & Nome & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") "
        sqlCurso += "GROUP BY PK_Curso"

        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString,
                                                        sqlCurso, GalmelioMais.Core.SQL.EmptyParam)

        ' When the course already exists nothing below runs, so a rerun leaves it unchanged.
        If dt.Rows.Count = 0 Then
            ' verifica Disciplinas

            '**********************************************************************************************************
            'Organização e Controlo de Inventários
            ListaDisciplinas.Add("578" & "#1#" & "320#" & "#13")
            ' The first entry reuses the list declared above, with descriptor "578#1#320##13" and
            ' internal codes 6086 to 6094, exactly as in the Pastelaria course.
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(6086))
                .Add(DaIDModuloPeloCodigoInterno(6087))
                .Add(DaIDModuloPeloCodigoInterno(6088))
                .Add(DaIDModuloPeloCodigoInterno(6089))
                .Add(DaIDModuloPeloCodigoInterno(6090))
                .Add(DaIDModuloPeloCodigoInterno(6091))
                .Add(DaIDModuloPeloCodigoInterno(6092))
                .Add(DaIDModuloPeloCodigoInterno(6093))
                .Add(DaIDModuloPeloCodigoInterno(6094))

            End With
            ListaDisciplinasModulos.Add(578, ListaModulos)

            '**********************************************************************************************************
            'Comunicação e Marketing
            ListaDisciplinas.Add("399" & "#2#" & "220#21#13")
            ' A fresh list is needed from here on, for the same reason as in the other builder.
            ListaModulos = New List(Of Integer)
            With ListaModulos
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
            ListaDisciplinasModulos.Add(399, ListaModulos)

            '**********************************************************************************************************
            'Matemática Aplicada
            ListaDisciplinas.Add("331" & "#3#" & "220#21#13")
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
            ListaDisciplinasModulos.Add(331, ListaModulos)

            '**********************************************************************************************************
            'Aprovisionamento de Materiais
            ListaDisciplinas.Add("274" & "#4#" & "220#21#13")
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(5010))
                .Add(DaIDModuloPeloCodigoInterno(5011))
                .Add(DaIDModuloPeloCodigoInterno(5012))
                .Add(DaIDModuloPeloCodigoInterno(5013))
                .Add(DaIDModuloPeloCodigoInterno(5014))
                .Add(DaIDModuloPeloCodigoInterno(5015))
                .Add(DaIDModuloPeloCodigoInterno(5016))
                .Add(DaIDModuloPeloCodigoInterno(5017))
                .Add(DaIDModuloPeloCodigoInterno(5018))
            End With
            ListaDisciplinasModulos.Add(274, ListaModulos)

            '**********************************************************************************************************
            'Armazenagem
            ListaDisciplinas.Add("17" & "#5#" & "220#21#13")
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(5001))
                .Add(DaIDModuloPeloCodigoInterno(5002))
                .Add(DaIDModuloPeloCodigoInterno(5003))
                .Add(DaIDModuloPeloCodigoInterno(5004))
                .Add(DaIDModuloPeloCodigoInterno(5005))
                .Add(DaIDModuloPeloCodigoInterno(5006))
                .Add(DaIDModuloPeloCodigoInterno(5007))
                .Add(DaIDModuloPeloCodigoInterno(5008))
                .Add(DaIDModuloPeloCodigoInterno(5009))
            End With
            ListaDisciplinasModulos.Add(17, ListaModulos)

            '**********************************************************************************************************
            'Segurança e Higiene no Trabalho
            ListaDisciplinas.Add("401" & "#6#" & "220#21#13")
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(4325))
                .Add(DaIDModuloPeloCodigoInterno(4326))
                .Add(DaIDModuloPeloCodigoInterno(4327))
                .Add(DaIDModuloPeloCodigoInterno(4328))
                .Add(DaIDModuloPeloCodigoInterno(4329))
                .Add(DaIDModuloPeloCodigoInterno(4330))
            End With
            ListaDisciplinasModulos.Add(401, ListaModulos)

            '**********************************************************************************************************
            'Técnicas de Comercialização
            ListaDisciplinas.Add("333" & "#7#" & "220#21#13")
            ' The heading differs from the Pastelaria course, but the id 333 and internal codes
            ' 4331 to 4336 are the same, so both courses link the same discipline and modules.
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(4331))
                .Add(DaIDModuloPeloCodigoInterno(4332))
                .Add(DaIDModuloPeloCodigoInterno(4333))
                .Add(DaIDModuloPeloCodigoInterno(4334))
                .Add(DaIDModuloPeloCodigoInterno(4335))
                .Add(DaIDModuloPeloCodigoInterno(4336))
            End With
            ListaDisciplinasModulos.Add(333, ListaModulos)

            '**********************************************************************************************************
            'Técnicas de Animação e Merchandising
            ListaDisciplinas.Add("275" & "#8#" & "220#21#13")
            ' Discipline 275 with codes 4343 to 4348, shared with the Pastelaria course under a
            ' different heading.
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(4343))
                .Add(DaIDModuloPeloCodigoInterno(4344))
                .Add(DaIDModuloPeloCodigoInterno(4345))
                .Add(DaIDModuloPeloCodigoInterno(4346))
                .Add(DaIDModuloPeloCodigoInterno(4347))
                .Add(DaIDModuloPeloCodigoInterno(4348))
            End With
            ListaDisciplinasModulos.Add(275, ListaModulos)

            '**********************************************************************************************************
            'Técnicas de Vendas e Atendimento
            ListaDisciplinas.Add("20" & "#9#" & "220#21#13")
            ' Discipline 20 with codes 4337 to 4342, which is also shared with the Pastelaria
            ' course.
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(4337))
                .Add(DaIDModuloPeloCodigoInterno(4338))
                .Add(DaIDModuloPeloCodigoInterno(4339))
                .Add(DaIDModuloPeloCodigoInterno(4340))
                .Add(DaIDModuloPeloCodigoInterno(4341))
                .Add(DaIDModuloPeloCodigoInterno(4342))
            End With
            ListaDisciplinasModulos.Add(20, ListaModulos)

            '**********************************************************************************************************
            'Informática - Aplicações Informáticas
            ListaDisciplinas.Add("63" & "#10#" & "220#" & "#13")
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(107)
                .Add(108)
                .Add(109)
                .Add(110)
                .Add(111)
                .Add(112)
            End With
            ListaDisciplinasModulos.Add(63, ListaModulos)

            '**********************************************************************************************************
            'TIC - Tecnologias da Informação e da Comunicação aplicadas ao Comércio e Marketing
            ListaDisciplinas.Add("810" & "#11#" & "100#" & "#13")
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(DaIDModuloPeloCodigoInterno(2929))
                .Add(DaIDModuloPeloCodigoInterno(2930))
                .Add(DaIDModuloPeloCodigoInterno(2931))
                .Add(DaIDModuloPeloCodigoInterno(2932))
                .Add(DaIDModuloPeloCodigoInterno(2933))
                .Add(DaIDModuloPeloCodigoInterno(2934))
            End With
            ListaDisciplinasModulos.Add(810, ListaModulos)

            '**********************************************************************************************************
            'Prática Simulada
            ListaDisciplinas.Add("241" & "#12#" & "140#" & "#13")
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
                ' The same sixteen modules as in the Pastelaria course, with 125 added last.
                .Add(126)
                .Add(127)
                .Add(128)
                .Add(125)
            End With
            ListaDisciplinasModulos.Add(241, ListaModulos)

            '**********************************************************************************************************
            'Desenvolvimento Pessoal e Social
            ListaDisciplinas.Add("234" & "#13#" & "200#" & "#6")
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(36)
                .Add(37)
                .Add(38)
                .Add(39)
                .Add(40)
                .Add(41)
                .Add(42)
                .Add(43)
            End With
            ListaDisciplinasModulos.Add(234, ListaModulos)

            '**********************************************************************************************************
            'Prática em posto de trabalho
            ListaDisciplinas.Add("461" & "#14#" & "300#" & "#6")
            ' The third field is 300 here but 200 in the Pastelaria course. The modules, 20 to 35,
            ' are the same.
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
            ListaDisciplinasModulos.Add(461, ListaModulos)

            '**********************************************************************************************************

            '**********************************************************************************************************
            'Matemática
            If PKDisciplinaMatematica = 0 Then
                ' As in the other builder, a zero lookup ends the method with nothing created or
                ' updated.
                Exit Sub
            End If
            ' Sequence numbers run from 15 to 18 for the looked-up disciplines, one lower than in
            ' the Pastelaria course, because this course has no discipline 631 entry.
            ListaDisciplinas.Add(PKDisciplinaMatematica & "#15#" & "0#" & "#14")
            ListaModulos = New List(Of Integer)
            ListaDisciplinasModulos.Add(PKDisciplinaMatematica, ListaModulos)

            '**********************************************************************************************************
            'Portugues
            If PKDisciplinaPortugues = 0 Then
                Exit Sub
            End If
            ListaDisciplinas.Add(PKDisciplinaPortugues & "#16#" & "0#" & "#14")
            ListaModulos = New List(Of Integer)
            ListaDisciplinasModulos.Add(PKDisciplinaPortugues, ListaModulos)

            '**********************************************************************************************************
            'Ciências Sociais e Empresariais
            If PKDisciplinaCienciasSociaisEEmpresariais = 0 Then
                Exit Sub
            End If
            ListaDisciplinas.Add(PKDisciplinaCienciasSociaisEEmpresariais & "#17#" & "0#" & "#14")
            ListaModulos = New List(Of Integer)
            ListaDisciplinasModulos.Add(PKDisciplinaCienciasSociaisEEmpresariais, ListaModulos)

            '**********************************************************************************************************
            'TIC
            If PKDisciplinaTic = 0 Then
                Exit Sub
            End If
            ListaDisciplinas.Add(PKDisciplinaTic & "#18#" & "0#" & "#14")
            ListaModulos = New List(Of Integer)
            ListaDisciplinasModulos.Add(PKDisciplinaTic, ListaModulos)

            '**********************************************************************************************************
            'Aquisição de Formação
            ListaDisciplinas.Add("323" & "#19#" & "600#" & "#14")
            ' Discipline 323 gets the three modules resolved at the top of the method, with
            ' sequence number 19, the last in this course.
            ListaModulos = New List(Of Integer)
            With ListaModulos
                .Add(ModuloAquisicaoFormacao1)
                .Add(ModuloAquisicaoFormacao2)
                .Add(ModuloAquisicaoFormacao3)
            End With
            ListaDisciplinasModulos.Add(323, ListaModulos)

            ' Reference 3411002 is a literal here and must agree with the CodigoReferenciaUFCD
            ' that ChildRun passes to this method.
            PKCurso = CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, SistemaEnsino, NivelEnsino,
                                                        ListaDisciplinas, ListaDisciplinasModulos, 3411002, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012385")

            ' With ChildRun's arguments this sets AreaFormacaoUFCD = '341', CodigoReferenciaUFCD =
            ' '3411002' and CodigoInternoCurso = 90086 on the new row.
            sqlCurso = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
            GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString,
                                                            sqlCurso, GalmelioMais.Core.SQL.EmptyParam)
        End If
    End Sub

    ''' <summary>
    ''' Returns the same version text that ChildRun passes to each area call and writes into
    ''' ModifiedBy. Changing one without the others leaves them out of step.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.385"
    End Function

    ''' <summary>
    ''' A fixed timestamp exposed through IUpdateBD. It does not depend on when the update actually
    ''' runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2017, 7, 31, 17, 10, 0)
        End Get
    End Property

    ''' <summary>
    ''' Entry point for IUpdateBD. It passes pkEscola straight to the inherited MotherRun and does
    ''' no work of its own.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

End Class
