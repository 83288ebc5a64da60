' Adds one course to the database, but only if no course with the same name, starting year,
' duration, teaching system and level already exists. ChildRun passes fixed provider, internal
' code and UFCD values to the private builder. The builder looks up discipline and module IDs and
' assembles two structures: a list of hash-delimited area strings, and a dictionary that maps each
' area's first field to its module IDs. Both go to CriaNovoCurso, and the ID it returns drives a
' follow-up UPDATE that stamps the UFCD fields, the official flag and the internal code. Run
' forwards to the inherited MotherRun, while Version and CreatedOn identify this update.
Imports GalmelioMais.Core
Imports SubSonic

Friend Class Prof_2012383
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' pkEscola is not used here, and every query goes through the named provider's default
    ''' connection string. With these arguments, the final UPDATE writes AreaFormacaoUFCD = '761',
    ''' CodigoReferenciaUFCD = '761175' and CodigoInternoCurso = 90084.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        CriaNovoCursoTecnicoTransfPolimeros("SubSonicProvider", 90084, 761, 761175)
    End Sub

    ''' <summary>
    ''' Works in three phases: a duplicate check that ends the method when a match exists, then
    ''' assembly of the areas and their module lists, then creation followed by an UPDATE of the new
    ''' row. lstAreas and dicModulos are filled in step. The text before the first '#' in each area
    ''' string is the key of its module list, and the second field counts from 1 to 20.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoTransfPolimeros(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        Dim lstAreas As New List(Of String)
        Dim lstModulos As New List(Of Integer)
        Dim dicModulos As New Dictionary(Of Integer, List(Of Integer))
        Dim CargaHoraria As Integer = 0
        ' The name, year, duration, system and level serve both as the duplicate-check criteria
        ' and as arguments to CriaNovoCurso, so changing one also changes which existing course
        ' counts as already present.
        Dim NomeCurso As String = "Técnico de Ação Educativa (A Partir De 2015/2016)"
        Dim AnoCurso As Integer = 10
        Dim DuracaoCurso As Integer = 3
        Dim SistemaEnsinoCurso As Integer = 2
        Dim NivelEnsinoCurso As Integer = 5

        ' Each of these discipline PKs feeds one of the areas numbered 16 to 19. A result of 0 for
        ' any of them ends the method before CriaNovoCurso runs, so no course is written.
        Dim FCT_PAP_Disc_ID As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim FCT_Est_Disc_ID As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PAP_Disc_ID As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim OUC_Disc_ID As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' These module IDs are resolved from internal codes 4871 to 4873 and are used only in the
        ' last area, keyed 323.
        Dim BA_Transformacao_Polimeros As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim Seleccao_Utilizacao_Equipamentos As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim Exec_Operacoes_Basicas_Prod_Polimeros As Integer = DaIDModuloPeloCodigoInterno(4873)

        Dim stSQLCurso As String = ""

        stSQLCurso = "SELECT PK_Curso "
        stSQLCurso += "FROM C_Curso "
        stSQLCurso &= "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoCurso & ") AND (Duracao = " & DuracaoCurso & ") AND (FK_SistemaEnsino = " & SistemaEnsinoCurso & ") AND (FK_NivelEnsino = " & NivelEnsinoCurso & ") "
        ' GROUP BY returns each matching PK_Curso once; only whether any row comes back matters.
        stSQLCurso += "GROUP BY PK_Curso"

        Dim dtCurso As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, stSQLCurso, SQL.EmptyParam)

        ' Any match stops the run here, so running this update again after it has succeeded
        ' creates no second course.
        If dtCurso.Rows.Count <> 0 Then Exit Sub

        'COMUM' 
        lstAreas.Add("578#1#320##13")
        ' In this area and the later ones, module IDs come either from DaIDModuloPeloCodigoInterno
        ' lookups or from literal values added directly. Each list is passed on in the order
        ' given, which is why 125 follows 128 in area 241.
        With lstModulos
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
        ' Dictionary.Add throws on a repeated key, so each area's first field must differ from all
        ' the others, including the discipline PKs added further down.
        dicModulos.Add(578, lstModulos)

        'Técnica' 
        lstAreas.Add("399#2#220#21#13")
        ' Each area needs a fresh list; reusing the previous instance would make two dictionary
        ' entries share, and keep extending, the same list.
        lstModulos = New List(Of Integer)
        With lstModulos
            ' These values are added as module IDs with no lookup, unlike the codes resolved for
            ' the first area.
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
        dicModulos.Add(399, lstModulos)

        'Práctica Simulada' 
        lstAreas.Add("331#3#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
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
        dicModulos.Add(331, lstModulos)

        'Testes Escalonados' 
        lstAreas.Add("274#4#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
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
        dicModulos.Add(274, lstModulos)

        'Testes Especificos' 
        lstAreas.Add("17#5#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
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
        dicModulos.Add(17, lstModulos)

        'Biologia' 
        lstAreas.Add("401#6#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(4325))
            .Add(DaIDModuloPeloCodigoInterno(4326))
            .Add(DaIDModuloPeloCodigoInterno(4327))
            .Add(DaIDModuloPeloCodigoInterno(4328))
            .Add(DaIDModuloPeloCodigoInterno(4329))
            .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        dicModulos.Add(401, lstModulos)

        'Física e Quimica' 
        lstAreas.Add("333#7#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(4331))
            .Add(DaIDModuloPeloCodigoInterno(4332))
            .Add(DaIDModuloPeloCodigoInterno(4333))
            .Add(DaIDModuloPeloCodigoInterno(4334))
            .Add(DaIDModuloPeloCodigoInterno(4335))
            .Add(DaIDModuloPeloCodigoInterno(4336))
        End With
        dicModulos.Add(333, lstModulos)

        'Matemática' 
        lstAreas.Add("275#8#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(4343))
            .Add(DaIDModuloPeloCodigoInterno(4344))
            .Add(DaIDModuloPeloCodigoInterno(4345))
            .Add(DaIDModuloPeloCodigoInterno(4346))
            .Add(DaIDModuloPeloCodigoInterno(4347))
            .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        dicModulos.Add(275, lstModulos)

        'Física Generica' 
        lstAreas.Add("20#9#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(4337))
            .Add(DaIDModuloPeloCodigoInterno(4338))
            .Add(DaIDModuloPeloCodigoInterno(4339))
            .Add(DaIDModuloPeloCodigoInterno(4340))
            .Add(DaIDModuloPeloCodigoInterno(4341))
            .Add(DaIDModuloPeloCodigoInterno(4342))
        End With
        dicModulos.Add(20, lstModulos)

        'Geologia' 
        lstAreas.Add("63#10#220##13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        dicModulos.Add(63, lstModulos)

        'Química' 
        lstAreas.Add("810#11#100##13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(2929))
            .Add(DaIDModuloPeloCodigoInterno(2930))
            .Add(DaIDModuloPeloCodigoInterno(2931))
            .Add(DaIDModuloPeloCodigoInterno(2932))
            .Add(DaIDModuloPeloCodigoInterno(2933))
            .Add(DaIDModuloPeloCodigoInterno(2934))
        End With
        dicModulos.Add(810, lstModulos)
        'ÁREAS CIENTÍFICAS TECNOLÓGICAS 
        lstAreas.Add("241#12#140##13")
        lstModulos = New List(Of Integer)
        With lstModulos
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
        dicModulos.Add(241, lstModulos)

        '2ª LINGUA ESTRANGEIRA
        lstAreas.Add("461#13#100##6")
        lstModulos = New List(Of Integer)
        With lstModulos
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
        dicModulos.Add(461, lstModulos)

        'TIC (Tecnologias de Informação e Comunicação)' 
        lstAreas.Add("631#14#200##6")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(3963))
            .Add(DaIDModuloPeloCodigoInterno(3964))
            .Add(DaIDModuloPeloCodigoInterno(3965))
            .Add(DaIDModuloPeloCodigoInterno(3966))
            .Add(DaIDModuloPeloCodigoInterno(3967))
            .Add(DaIDModuloPeloCodigoInterno(3968))
            .Add(DaIDModuloPeloCodigoInterno(3969))
        End With
        dicModulos.Add(631, lstModulos)

        ' Area 693 follows the same layout as 631 with sequence number 15, and its modules come
        ' from internal codes 3938 to 3944.
        lstAreas.Add("693#15#200##6")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(3938))
            .Add(DaIDModuloPeloCodigoInterno(3939))
            .Add(DaIDModuloPeloCodigoInterno(3940))
            .Add(DaIDModuloPeloCodigoInterno(3941))
            .Add(DaIDModuloPeloCodigoInterno(3942))
            .Add(DaIDModuloPeloCodigoInterno(3943))
            .Add(DaIDModuloPeloCodigoInterno(3944))
        End With
        dicModulos.Add(693, lstModulos)
        'Formação em Contexto de Trabalho - Práticas (PCM)' 
        If FCT_PAP_Disc_ID = 0 Then Exit Sub
        ' The work-context areas carry empty module lists. Their keys are the PKs looked up at the
        ' start, so each string is built by concatenation rather than written as a literal.
        lstAreas.Add(FCT_PAP_Disc_ID & "#16#0##14")
        dicModulos.Add(FCT_PAP_Disc_ID, New List(Of Integer))

        'Formação em Contexto de Trabalho - Estágio (PCE)' 
        If FCT_Est_Disc_ID = 0 Then Exit Sub
        ' Each guard exits before CriaNovoCurso, so a missing second, third or fourth discipline
        ' also discards the areas already collected.
        lstAreas.Add(FCT_Est_Disc_ID & "#17#0##14")
        dicModulos.Add(FCT_Est_Disc_ID, New List(Of Integer))

        'Prática em Ambiente de Trabalho - PAP' 
        If PAP_Disc_ID = 0 Then Exit Sub
        lstAreas.Add(PAP_Disc_ID & "#18#0##14")
        dicModulos.Add(PAP_Disc_ID, New List(Of Integer))

        'Oficina em contexto de Trabalho' 
        If OUC_Disc_ID = 0 Then Exit Sub
        lstAreas.Add(OUC_Disc_ID & "#19#0##14")
        dicModulos.Add(OUC_Disc_ID, New List(Of Integer))

        'Disciplinas Específicas da Qualificação' 

        lstAreas.Add("323#20#600##14")
        lstModulos = New List(Of Integer)
        With lstModulos
            ' Last area, sequence 20, groups the three modules resolved at the start of the
            ' method.
            .Add(BA_Transformacao_Polimeros)
            .Add(Seleccao_Utilizacao_Equipamentos)
            .Add(Exec_Operacoes_Basicas_Prod_Polimeros)
        End With
        dicModulos.Add(323, lstModulos)

        ' CriaNovoCurso receives the collected area strings and the module dictionary and returns
        ' the new PK_Curso. 761175 is passed here as a literal, while CodigoReferenciaUFCD carries
        ' the same value in from ChildRun.
        Dim CursoID As Integer = CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoCurso, DuracaoCurso, SistemaEnsinoCurso, NivelEnsinoCurso, lstAreas, dicModulos, 761175, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012383")

        ' The two UFCD fields are written as quoted text, while CursoOficial and
        ' CodigoInternoCurso are numeric. The WHERE on CursoID limits the change to the row just
        ' created.
        stSQLCurso = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso &
            " WHERE (PK_Curso = " & CursoID & ")"

        ' Runs the UPDATE through the same provider connection string that the duplicate check
        ' used.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, stSQLCurso, SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Update identifier, made of the same digits as the class name.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.383"
    End Function

    ''' <summary>
    ''' Fixed creation timestamp exposed through IUpdateBD.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 7, 26, 15, 10, 0)
        End Get
    End Property

    ''' <summary>
    ''' IUpdateBD entry point; passes pkEscola unchanged to the inherited MotherRun.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

End Class
