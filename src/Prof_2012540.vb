''' <summary>
''' Adds the Intérprete/Ator/Atriz vocational course to the course tables through the named SubSonic
''' provider, then runs a separate area update, as one step of a versioned database upgrade. Run
''' passes the school key to the inherited MotherRun, and ChildRun is the overridden step that does
''' this class's work. ChildRun builds the course first and then calls CriaAreaUFCD_212_V4 with the
''' same provider and log label. The course builder stops early when a matching course already
''' exists, so running the step again does not add a second copy. _LogVersao is the label given to
''' both the course builder and the area update.
''' </summary>
Class Prof_2012540
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Label passed as the last argument to CriaNovoCurso and CriaAreaUFCD_212_V4; its number is
    ''' the same string that Version returns.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.540"

    Public Overrides Function Version() As String
        Return "2012.540"
    End Function

    ''' <summary>
    ''' Fixed creation timestamp required by IUpdateBD; it is a constant, not the time at which the
    ''' update runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 6, 25, 12, 50, 0)
        End Get
    End Property

    ''' <summary>
    ''' Entry point through IUpdateBD; all work is handed to the inherited MotherRun with the school
    ''' key unchanged.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' pkEscola is not read here, so the course and the area are created through the provider
    ''' whatever school key is passed.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' Worked mapping: 90119 becomes CodigoInternoNovoCurso, 212 becomes AreaFormacaoUFCD and
        ' 212376 becomes CodigoReferenciaUFCD; all three are written by the final UPDATE on
        ' C_Curso.
        CriaNovoCursoInterprete_Ator_Atriz("SubSonicProvider", 90119, 212, 212376)

        ' Runs after the course step even when that step returned early, either because the course
        ' existed or because a placeholder discipline was not found.
        UpdatesProfissional.AREA_UFCD_212_V4.CriaAreaUFCD_212_V4("SubSonicProvider", _LogVersao)
    End Sub

    'Interprete/Ator/Atriz (A Partir De 2019/2020) - UFCDs de Teatro
    Private Sub CriaNovoCursoInterprete_Ator_Atriz(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        'Declaração de Variaveis
        Dim ComponentesCursos As New List(Of String)
        ' Reused for each discipline; a fresh list is assigned before each block, so every
        ' dictionary entry holds its own list.
        Dim lModulos As List(Of Integer)
        ' Maps a discipline key (the first '#' field of the matching ComponentesCursos entry) to
        ' its module IDs. Dictionary.Add throws ArgumentException on a repeated key, so every
        ' discipline key must be distinct, including the looked-up placeholder keys.
        Dim Modulos As New Dictionary(Of Integer, List(Of Integer))
        Dim pkCurso As Integer = 0
        ' These five values identify the course in the existence check and are passed unchanged to
        ' CriaNovoCurso, so changing one makes the check look for a different course.
        Dim NomeCurso As String = "Intérprete/Ator/Atriz (A Partir De 2019/2020)"
        Dim AnoCurso As Integer = 10
        Dim Duracao As Integer = 3
        Dim Sistema As Integer = 2
        Dim NivelEnsino As Integer = 5
        Dim Disciplina_UFCD_Modulos_Inactivos As Integer
        Dim Disciplina_UFCD_Cursos_Inactivos As Integer
        Dim Disciplina_Equivalencia_Modulos_Inactivos As Integer
        Dim Disciplina_Equivalencia_Cursos_Inactivos As Integer
        Dim Modulo_491 As Integer
        Dim Modulo_492 As Integer
        Dim Modulo_493 As Integer
        Dim SQL As String = ""

        ' Looks up the four placeholder disciplines by their negative codes; a result of 0 is
        ' treated further down as not found.
        Disciplina_UFCD_Modulos_Inactivos = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Disciplina_UFCD_Cursos_Inactivos = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Disciplina_Equivalencia_Modulos_Inactivos = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Disciplina_Equivalencia_Cursos_Inactivos = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' Resolved before the existence check, but used only by the last component (key 323).
        Modulo_491 = DaIDModuloPeloCodigoInterno(4871)
        Modulo_492 = DaIDModuloPeloCodigoInterno(4872)
        Modulo_493 = DaIDModuloPeloCodigoInterno(4873)

        'Verificação se o curso ja existe
        SQL = ""
        ' Matches on name, initial year, duration, system and level; GROUP BY gives one row per
        ' matching course key.
        SQL = "SELECT PK_Curso "
        SQL += "FROM C_Curso "
        SQL += "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoCurso & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & Sistema & ") AND (FK_NivelEnsino = " & NivelEnsino & ") "
        SQL += "GROUP BY PK_Curso"
        Dim DT As DataTable
        ' Q runs the SELECT on the provider's default connection with no parameters and returns
        ' the rows as a DataTable.
        DT = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)

        ' Any matching row means the course already exists, so nothing is created.
        If DT.Rows.Count <> 0 Then Exit Sub

        'Criação das disciplinas UFCD's
        'Expresão Dramatica (Teatro)
        ComponentesCursos.Add("578#1#320##13")
        ' Module IDs in this block are resolved from internal codes through
        ' DaIDModuloPeloCodigoInterno, whereas the blocks for 399, 331, 63 and 241 list module IDs
        ' directly with no lookup.
        lModulos = New List(Of Integer)
        With lModulos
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
        ' Key 578 equals the first '#' field of the string added above. The second field is the
        ' running position: 1 here, rising by one per component up to 20.
        Modulos.Add(578, lModulos)

        'Encenar peças de Teatro (Teatro)
        ComponentesCursos.Add("399#2#220#21#13")
        ' Literal module IDs, used as given with no internal-code lookup.
        lModulos = New List(Of Integer)
        With lModulos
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
        Modulos.Add(399, lModulos)

        'Ensaiar e Interpretar Textos dramáticos (Português)
        ComponentesCursos.Add("331#3#220#21#13")
        lModulos = New List(Of Integer)
        With lModulos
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
        Modulos.Add(331, lModulos)

        'Intrepretar Personagens (Oficina de Teatro 13º Ano)
        ComponentesCursos.Add("274#4#220#21#13")
        lModulos = New List(Of Integer)
        With lModulos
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
        Modulos.Add(274, lModulos)

        'Construção de uma peça de Teatro (Oficinas de Teatro 11º Ano)
        ComponentesCursos.Add("17#5#220#21#13")
        lModulos = New List(Of Integer)
        With lModulos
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
        Modulos.Add(17, lModulos)

        'Produzir textos para teatro (Português)
        ComponentesCursos.Add("401#6#220#21#13")
        lModulos = New List(Of Integer)
        With lModulos
            .Add(DaIDModuloPeloCodigoInterno(4325))
            .Add(DaIDModuloPeloCodigoInterno(4326))
            .Add(DaIDModuloPeloCodigoInterno(4327))
            .Add(DaIDModuloPeloCodigoInterno(4328))
            .Add(DaIDModuloPeloCodigoInterno(4329))
            .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        Modulos.Add(401, lModulos)

        'Projetar de guarda roupa para teatro (educação Visual 10º e 11º ano)
        ComponentesCursos.Add("333#7#220#21#13")
        lModulos = New List(Of Integer)
        With lModulos
            .Add(DaIDModuloPeloCodigoInterno(4331))
            .Add(DaIDModuloPeloCodigoInterno(4332))
            .Add(DaIDModuloPeloCodigoInterno(4333))
            .Add(DaIDModuloPeloCodigoInterno(4334))
            .Add(DaIDModuloPeloCodigoInterno(4335))
            .Add(DaIDModuloPeloCodigoInterno(4336))
        End With
        Modulos.Add(333, lModulos)

        'Analisar textos dramaticos (Português 12º Ano)
        ComponentesCursos.Add("275#8#220#21#13")
        lModulos = New List(Of Integer)
        With lModulos
            .Add(DaIDModuloPeloCodigoInterno(4343))
            .Add(DaIDModuloPeloCodigoInterno(4344))
            .Add(DaIDModuloPeloCodigoInterno(4345))
            .Add(DaIDModuloPeloCodigoInterno(4346))
            .Add(DaIDModuloPeloCodigoInterno(4347))
            .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        Modulos.Add(275, lModulos)

        ' Realizar encenação de teatro (Teatro 12º Ano)
        ComponentesCursos.Add("20#9#220#21#13")
        lModulos = New List(Of Integer)
        With lModulos
            .Add(DaIDModuloPeloCodigoInterno(4337))
            .Add(DaIDModuloPeloCodigoInterno(4338))
            .Add(DaIDModuloPeloCodigoInterno(4339))
            .Add(DaIDModuloPeloCodigoInterno(4340))
            .Add(DaIDModuloPeloCodigoInterno(4341))
            .Add(DaIDModuloPeloCodigoInterno(4342))
        End With
        Modulos.Add(20, lModulos)

        'Iluminação do espectáculo
        ComponentesCursos.Add("63#10#220##13")
        lModulos = New List(Of Integer)
        With lModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        Modulos.Add(63, lModulos)

        'Artes/Teatro(LBTeatro)
        ComponentesCursos.Add("810#11#100##13")
        lModulos = New List(Of Integer)
        With lModulos
            .Add(DaIDModuloPeloCodigoInterno(2929))
            .Add(DaIDModuloPeloCodigoInterno(2930))
            .Add(DaIDModuloPeloCodigoInterno(2931))
            .Add(DaIDModuloPeloCodigoInterno(2932))
            .Add(DaIDModuloPeloCodigoInterno(2933))
            .Add(DaIDModuloPeloCodigoInterno(2934))
        End With
        Modulos.Add(810, lModulos)

        'Dança dos Séculos XX e XXI
        ComponentesCursos.Add("241#12#140##13")
        lModulos = New List(Of Integer)
        With lModulos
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
            ' List order is kept as written, so 125 ends up after 128 in this entry.
            .Add(125)
        End With
        Modulos.Add(241, lModulos)

        'História do Teatro e da Dança PE
        ComponentesCursos.Add("228#13#100##6")
        ' Components from here on have 6 as their last '#' field instead of 13; the placeholder
        ' components and key 323 use 14.
        lModulos = New List(Of Integer)
        With lModulos
            .Add(DaIDModuloPeloCodigoInterno(6392))
            .Add(DaIDModuloPeloCodigoInterno(6393))
            .Add(DaIDModuloPeloCodigoInterno(6394))
            .Add(DaIDModuloPeloCodigoInterno(6395))
        End With
        Modulos.Add(228, lModulos)

        'Teatro - CE
        ComponentesCursos.Add("376#14#200##6")
        lModulos = New List(Of Integer)
        With lModulos
            .Add(DaIDModuloPeloCodigoInterno(5019))
            ' These internal codes are not consecutive (1939 and 1944 sit among the 514x codes),
            ' and the module order follows the list as written.
            .Add(DaIDModuloPeloCodigoInterno(5142))
            .Add(DaIDModuloPeloCodigoInterno(5143))
            .Add(DaIDModuloPeloCodigoInterno(1939))
            .Add(DaIDModuloPeloCodigoInterno(5144))
            .Add(DaIDModuloPeloCodigoInterno(5145))
            .Add(DaIDModuloPeloCodigoInterno(5146))
            .Add(DaIDModuloPeloCodigoInterno(5147))
            .Add(DaIDModuloPeloCodigoInterno(1944))
            .Add(DaIDModuloPeloCodigoInterno(5148))
        End With
        Modulos.Add(376, lModulos)

        'Práticas teatrais - CE
        ComponentesCursos.Add("631#15#200##6")
        lModulos = New List(Of Integer)
        With lModulos
            .Add(DaIDModuloPeloCodigoInterno(3963))
            .Add(DaIDModuloPeloCodigoInterno(3964))
            .Add(DaIDModuloPeloCodigoInterno(3965))
            .Add(DaIDModuloPeloCodigoInterno(3966))
            .Add(DaIDModuloPeloCodigoInterno(3967))
            .Add(DaIDModuloPeloCodigoInterno(3968))
            .Add(DaIDModuloPeloCodigoInterno(3969))
        End With
        Modulos.Add(631, lModulos)


        ' Each placeholder discipline is added only when its lookup found it. If any lookup
        ' returned 0, the method returns here, so no course is created and the components gathered
        ' so far are dropped. The checks run in order, so a missing earlier placeholder stops the
        ' method before the later ones are checked.
        If Disciplina_UFCD_Modulos_Inactivos = 0 Then Exit Sub
        ComponentesCursos.Add(Disciplina_UFCD_Modulos_Inactivos & "#16#0##14")
        ' Placeholder components get an empty module list rather than no entry, so every component
        ' string has a matching dictionary key.
        Modulos.Add(Disciplina_UFCD_Modulos_Inactivos, New List(Of Integer))

        If Disciplina_UFCD_Cursos_Inactivos = 0 Then Exit Sub
        ComponentesCursos.Add(Disciplina_UFCD_Cursos_Inactivos & "#17#0##14")
        Modulos.Add(Disciplina_UFCD_Cursos_Inactivos, New List(Of Integer))

        If Disciplina_Equivalencia_Modulos_Inactivos = 0 Then Exit Sub
        ComponentesCursos.Add(Disciplina_Equivalencia_Modulos_Inactivos & "#18#0##14")
        Modulos.Add(Disciplina_Equivalencia_Modulos_Inactivos, New List(Of Integer))

        If Disciplina_Equivalencia_Cursos_Inactivos = 0 Then Exit Sub
        ComponentesCursos.Add(Disciplina_Equivalencia_Cursos_Inactivos & "#19#0##14")
        Modulos.Add(Disciplina_Equivalencia_Cursos_Inactivos, New List(Of Integer))

        ' Component 20 uses key 323 with the three modules resolved at the start of the method.
        ComponentesCursos.Add("323#20#600##14")
        lModulos = New List(Of Integer)
        With lModulos
            .Add(Modulo_491)
            .Add(Modulo_492)
            .Add(Modulo_493)
        End With
        Modulos.Add(323, lModulos)
        'Criação e preenchimento do curso
        pkCurso = CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoCurso, Duracao, Sistema, NivelEnsino, ComponentesCursos, Modulos, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", _LogVersao)
        ' CriaNovoCurso received CodigoReferenciaUFCD but neither AreaFormacaoUFCD nor
        ' CodigoInternoNovoCurso, so this update is what stores those two values and sets
        ' CursoOficial to 1.
        SQL = ""
        ' pkCurso is the key returned by CriaNovoCurso. The area and reference codes are written as
        ' quoted text, while the internal code is written as a number.
        SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkCurso & ")"
        ' X runs the UPDATE without reading rows back; the WHERE clause on pkCurso limits it to
        ' the row of the course just created.
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
    End Sub

End Class 'Prof_2012540
