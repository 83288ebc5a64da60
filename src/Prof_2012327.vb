' Adds one professional course, with its subject areas and per-area module lists, unless a course
' with the same name, start year, duration, system and level already exists. ChildRun passes the
' provider name and codes to the private builder. The builder queries C_Curso, then fills an
' ordered list of '#'-delimited area descriptors and a dictionary from each descriptor's first
' field to that area's module IDs. It hands both to the inherited CriaNovoCurso and finally stamps
' the returned course row with extra codes. Four area keys come from runtime lookups, and a 0 from
' any of them ends the method before anything is written.
Imports GalmelioMais.Core.SQL

Class Prof_2012327
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' The pkEscola argument is ignored here. The provider name feeds every query, while 90052,
        ' 762 and 762319 only reach the closing UPDATE.
        CriaNovoCursoTecnicoApoioFamiliarApoioComunidade("SubSonicProvider", 90052, 762, 762319)
    End Sub

    ''' <summary>
    '''Cria novo Curso "Técnico de Apoio Familiar e de Apoio à Comunidade (A Partir De 2015/2016)"
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoApoioFamiliarApoioComunidade(ByVal NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        ' The list holds one descriptor per area in the order they are built. The dictionary maps
        ' each descriptor's first field to the module IDs for that area, so every descriptor added
        ' must be followed by a dictionary entry under that same key.
        Dim ListaAreasDisciplinaresDesseCurso As New List(Of String)
        Dim ListaDeDisciplinasDestaAreadisciplinar As New List(Of Integer)
        Dim ListaAreasDisciplinaresDestaDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim Codigo_Areas_Curso_Preparacao_Em As Integer
        Dim Codigo_Areas_Curso_Prova_Aptidao_Prof As Integer
        Dim CV1 As Integer
        Dim CV2 As Integer

        ' These five values both identify an existing course in the check below and are passed to
        ' CriaNovoCurso. Changing one in only one of those places would make the check miss the
        ' row that gets created.
        Dim nomeCurso As String = "Técnico de Apoio Familiar e de Apoio à Comunidade (A Partir De 2015/2016)"
        Dim anoInicialCurso As Integer = 10
        Dim Duracao_Curso As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim nivelEnsino As Integer = 5

        ' These lookups run before the existence check, but their results are only tested after
        ' the fixed areas are built. A 0 for any of them stops the method at that point.
        Codigo_Areas_Curso_Preparacao_Em = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Codigo_Areas_Curso_Prova_Aptidao_Prof = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        CV1 = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        CV2 = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' These three IDs are resolved once here and used only as the module list of the last
        ' area, keyed 323.
        Dim cod_ModuloCV1Ano1 As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim cod_ModuloCV1Ano2 As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim cod_ModuloCV1Ano3 As Integer = DaIDModuloPeloCodigoInterno(4873)

        Dim sql As String = ""
        sql = "SELECT PK_Curso "
        sql += "FROM C_Curso "
        sql += "WHERE (Nome = '" & nomeCurso & "') AND (AnoInicial = " & anoInicialCurso & ") AND (Duracao = " & Duracao_Curso & ") AND (FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & nivelEnsino & ") "
        sql += "GROUP BY PK_Curso"
        ' Only the row count of the result is used. GROUP BY PK_Curso yields one row per matching
        ' course.
        Dim dt As DataTable = Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, EmptyParam)

        ' Any matching row ends the method, so rerunning the update adds no second course. Because
        ' all five fields take part, for example a Duracao of 4 instead of 3 would not match and a
        ' new course would be inserted.
        If dt.Rows.Count <> 0 Then Exit Sub

        '************Criar ListaAreasDisciplinares deste curso Para cada area disciplinar
        '************criar ListaDisciplinasDestaAreadisciplinar Para cada area disciplinar

        'Portugues
        ListaAreasDisciplinaresDesseCurso.Add("578#1#320##13")
        'Cria ListaDisciplinas . ListaAreasDisciplinares


        With ListaDeDisciplinasDestaAreadisciplinar
            ' The descriptor just added, "578#1#320##13", splits on '#' into "578", "1", "320", ""
            ' and "13". The first field is the key 578 under which this list is stored below. The
            ' second is the running position, which rises by one per area up to 20.
            .Add(1)
            .Add(2)
            .Add(3)
            .Add(4)
            .Add(5)
            .Add(6)
            .Add(7)
            .Add(8)
            .Add(9)
            .Add(10)
            .Add(11)
            .Add(12)
        End With
        ' Dictionary.Add throws if the key is already present, so each area key must be distinct
        ' across the whole method.
        ListaAreasDisciplinaresDestaDisciplina.Add(578, ListaDeDisciplinasDestaAreadisciplinar)

        'Matematica
        ListaAreasDisciplinaresDesseCurso.Add("399#2#220#21#13")
        ' A fresh list is needed for each area because the dictionary stores the list reference.
        ' Reusing and clearing the previous list would also empty the entry already stored under
        ' 399.
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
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
        ListaAreasDisciplinaresDestaDisciplina.Add(399, ListaDeDisciplinasDestaAreadisciplinar)

        'CIENCIAS NATURAIS
        ListaAreasDisciplinaresDesseCurso.Add("331#3#220#21#13")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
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
        ListaAreasDisciplinaresDestaDisciplina.Add(331, ListaDeDisciplinasDestaAreadisciplinar)

        'CIENCIAS SOCIAIS
        ListaAreasDisciplinaresDesseCurso.Add("274#4#220#21#13")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
            ' From this area on, most module lists hold values returned by
            ' DaIDModuloPeloCodigoInterno rather than literal integers. Each call runs only when
            ' the existence check has found no course.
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
        ListaAreasDisciplinaresDestaDisciplina.Add(274, ListaDeDisciplinasDestaAreadisciplinar)

        'TIC
        ListaAreasDisciplinaresDesseCurso.Add("17#5#220#21#13")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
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
        ListaAreasDisciplinaresDestaDisciplina.Add(17, ListaDeDisciplinasDestaAreadisciplinar)

        'QVP
        ListaAreasDisciplinaresDesseCurso.Add("401#6#220#21#13")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
            .Add(DaIDModuloPeloCodigoInterno(4325))
            .Add(DaIDModuloPeloCodigoInterno(4326))
            .Add(DaIDModuloPeloCodigoInterno(4327))
            .Add(DaIDModuloPeloCodigoInterno(4328))
            .Add(DaIDModuloPeloCodigoInterno(4329))
            .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        ListaAreasDisciplinaresDestaDisciplina.Add(401, ListaDeDisciplinasDestaAreadisciplinar)

        'CIDADANIA E EMPREGABILIDADE
        ListaAreasDisciplinaresDesseCurso.Add("333#7#220#21#13")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
            .Add(DaIDModuloPeloCodigoInterno(4331))
            .Add(DaIDModuloPeloCodigoInterno(4332))
            .Add(DaIDModuloPeloCodigoInterno(4333))
            .Add(DaIDModuloPeloCodigoInterno(4334))
            .Add(DaIDModuloPeloCodigoInterno(4335))
            .Add(DaIDModuloPeloCodigoInterno(4336))
        End With
        ListaAreasDisciplinaresDestaDisciplina.Add(333, ListaDeDisciplinasDestaAreadisciplinar)

        'FISICO-QUIMICA
        ListaAreasDisciplinaresDesseCurso.Add("275#8#220#21#13")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
            .Add(DaIDModuloPeloCodigoInterno(4343))
            .Add(DaIDModuloPeloCodigoInterno(4344))
            .Add(DaIDModuloPeloCodigoInterno(4345))
            .Add(DaIDModuloPeloCodigoInterno(4346))
            .Add(DaIDModuloPeloCodigoInterno(4347))
            .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        ListaAreasDisciplinaresDestaDisciplina.Add(275, ListaDeDisciplinasDestaAreadisciplinar)

        'BIOLOGIA E GEOLOGIa
        ListaAreasDisciplinaresDesseCurso.Add("20#9#220#21#13")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
            .Add(DaIDModuloPeloCodigoInterno(4337))
            .Add(DaIDModuloPeloCodigoInterno(4338))
            .Add(DaIDModuloPeloCodigoInterno(4339))
            .Add(DaIDModuloPeloCodigoInterno(4340))
            .Add(DaIDModuloPeloCodigoInterno(4341))
            .Add(DaIDModuloPeloCodigoInterno(4342))
        End With
        ListaAreasDisciplinaresDestaDisciplina.Add(20, ListaDeDisciplinasDestaAreadisciplinar)

        'INGLES
        ListaAreasDisciplinaresDesseCurso.Add("63#10#220##13")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ListaAreasDisciplinaresDestaDisciplina.Add(63, ListaDeDisciplinasDestaAreadisciplinar)

        '***NOVO
        'CULTURA, ARTE E DESPORTO
        ListaAreasDisciplinaresDesseCurso.Add("810#11#100##13")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
            .Add(DaIDModuloPeloCodigoInterno(2929))
            .Add(DaIDModuloPeloCodigoInterno(2930))
            .Add(DaIDModuloPeloCodigoInterno(2931))
            .Add(DaIDModuloPeloCodigoInterno(2932))
            .Add(DaIDModuloPeloCodigoInterno(2933))
            .Add(DaIDModuloPeloCodigoInterno(2934))
        End With
        ListaAreasDisciplinaresDestaDisciplina.Add(810, ListaDeDisciplinasDestaAreadisciplinar)

        'TIC/ESTÁGIO
        ListaAreasDisciplinaresDesseCurso.Add("241#12#140##13")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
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
            ' List(Of Integer) keeps insertion order, so 125 is stored after 128 in this area's
            ' list.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        ListaAreasDisciplinaresDestaDisciplina.Add(241, ListaDeDisciplinasDestaAreadisciplinar)

        'FORMAÇÃO COMPLEMENTAR 
        ListaAreasDisciplinaresDesseCurso.Add("461#13#100##6")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
            ' For this area and the next two, the last descriptor field is 6, where the earlier
            ' areas used 13. The runtime-keyed areas and the last area use 14.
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
        ListaAreasDisciplinaresDestaDisciplina.Add(461, ListaDeDisciplinasDestaAreadisciplinar)

        'ÁREAS DE COMPETÊNCIA -> CV-1
        ListaAreasDisciplinaresDesseCurso.Add("631#14#200##6")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
            .Add(DaIDModuloPeloCodigoInterno(3963))
            .Add(DaIDModuloPeloCodigoInterno(3964))
            .Add(DaIDModuloPeloCodigoInterno(3965))
            .Add(DaIDModuloPeloCodigoInterno(3966))
            .Add(DaIDModuloPeloCodigoInterno(3967))
            .Add(DaIDModuloPeloCodigoInterno(3968))
            .Add(DaIDModuloPeloCodigoInterno(3969))
        End With
        ListaAreasDisciplinaresDestaDisciplina.Add(631, ListaDeDisciplinasDestaAreadisciplinar)

        'ÁREAS DE COMPETÊNCIA -> CV-2
        ListaAreasDisciplinaresDesseCurso.Add("693#15#200##6")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
            .Add(DaIDModuloPeloCodigoInterno(3938))
            .Add(DaIDModuloPeloCodigoInterno(3939))
            .Add(DaIDModuloPeloCodigoInterno(3940))
            .Add(DaIDModuloPeloCodigoInterno(3941))
            .Add(DaIDModuloPeloCodigoInterno(3942))
            .Add(DaIDModuloPeloCodigoInterno(3943))
            .Add(DaIDModuloPeloCodigoInterno(3944))
        End With
        ListaAreasDisciplinaresDestaDisciplina.Add(693, ListaDeDisciplinasDestaAreadisciplinar)

        'CV-1 Preparação em
        If Codigo_Areas_Curso_Preparacao_Em = 0 Then Exit Sub

        ' Nothing has been written to the database before CriaNovoCurso, so the zero check above
        ' leaves it unchanged. If the lookup returned 45, this would add the descriptor
        ' "45#16#0##14" and an empty module list under key 45. A looked-up key equal to a literal
        ' key such as 578 would make Dictionary.Add throw.
        ListaAreasDisciplinaresDesseCurso.Add(Codigo_Areas_Curso_Preparacao_Em & "#16#0##14")
        ListaAreasDisciplinaresDestaDisciplina.Add(Codigo_Areas_Curso_Preparacao_Em, New List(Of Integer))

        'Prova Aptidão Profissional
        If Codigo_Areas_Curso_Prova_Aptidao_Prof = 0 Then Exit Sub
        ' This follows the same pattern at position 17. A 0 from the second lookup returns before
        ' this line, also with nothing written.
        ListaAreasDisciplinaresDesseCurso.Add(Codigo_Areas_Curso_Prova_Aptidao_Prof & "#17#0##14")
        ListaAreasDisciplinaresDestaDisciplina.Add(Codigo_Areas_Curso_Prova_Aptidao_Prof, New List(Of Integer))

        'CV1 - Prova_ Profissional
        If CV1 = 0 Then Exit Sub
        ' This is position 18. It is reached only when the first two runtime keys were non-zero.
        ListaAreasDisciplinaresDesseCurso.Add(CV1 & "#18#0##14")
        ListaAreasDisciplinaresDestaDisciplina.Add(CV1, New List(Of Integer))

        'CV2 - Prova_Profissional
        If CV2 = 0 Then Exit Sub
        ' This is position 19. When it is reached, all four runtime keys were non-zero.
        ListaAreasDisciplinaresDesseCurso.Add(CV2 & "#19#0##14")
        ListaAreasDisciplinaresDestaDisciplina.Add(CV2, New List(Of Integer))

        'FCT
        ListaAreasDisciplinaresDesseCurso.Add("323#20#600##14")
        ListaDeDisciplinasDestaAreadisciplinar = New List(Of Integer)
        'Cria ListaDisciplinas . ListaAreasDisciplinares
        With ListaDeDisciplinasDestaAreadisciplinar
            ' The FCT area's modules are the three IDs resolved at the top. They are stored in
            ' year order 1, 2, 3.
            .Add(cod_ModuloCV1Ano1)
            .Add(cod_ModuloCV1Ano2)
            .Add(cod_ModuloCV1Ano3)
        End With
        ListaAreasDisciplinaresDestaDisciplina.Add(323, ListaDeDisciplinasDestaAreadisciplinar)

        ' CriaNovoCurso receives the ordered descriptor list and the key-to-modules dictionary.
        ' The integer it returns is used as PK_Curso in the UPDATE below.
        Dim Novo_FK_Curso As Integer = CriaNovoCurso(NomeProvider, 1, nomeCurso, anoInicialCurso, Duracao_Curso, SistemaEnsino, nivelEnsino, ListaAreasDisciplinaresDesseCurso, ListaAreasDisciplinaresDestaDisciplina, CInt("762319"), "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012327")

        ' With ChildRun's arguments, the statement reads: SET AreaFormacaoUFCD = '762',
        ' CodigoReferenciaUFCD = '762319', CursoOficial = 1, CodigoInternoCurso = 90052 WHERE
        ' (PK_Curso = n). The two UFCD values are written as quoted literals, while the internal
        ' code is not quoted.
        sql = "UPDATE C_Curso SET "
        sql += "AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', "
        sql += "CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', "
        sql += "CursoOficial = 1, "
        sql += "CodigoInternoCurso = " & CodigoInternoNovoCurso & " "
        sql += "WHERE (PK_Curso = " & Novo_FK_Curso & ")"
        ' This runs only after CriaNovoCurso has returned, on the same provider connection as the
        ' existence query.
        X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, EmptyParam)
    End Sub

    ''' <summary>
    ''' The version string carries the same digits as the "V_2012327" tag passed to CriaNovoCurso.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.327"
    End Function

    ''' <summary>
    ''' The timestamp is a fixed constant, so every call returns the same value rather than the
    ''' current time.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2016, 7, 21, 18, 35, 0)
        End Get
    End Property

    ''' <summary>
    ''' The IUpdateBD entry point hands pkEscola to the inherited MotherRun rather than calling
    ''' ChildRun itself.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
