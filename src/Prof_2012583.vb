Imports GalmelioMais.Core.Extensions.Data

''' <summary>
''' Update step 2012.583. Adds the jazz instrumentalist course with its disciplines and modules
''' unless a matching course is already present. Run passes the school key on to MotherRun of
''' AtualizacaoHelper.
''' </summary>
Friend Class Prof_2012583
    Inherits AtualizacaoHelper
    Implements IUpdateBD

#Region "departamentos/disciplinas/modulos"
    ''' <summary>
    ''' Log tag passed to CriaNovoCurso and to the modules created for disciplines 876 and 877. Keep
    ''' its number in step with Version.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.583"

#End Region

#Region "IUpdate"
    Public Overrides Function Version() As String
        Return "2012.583"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' A fixed moment, so every call returns the same value.
            Return New Date(2021, 6, 23, 11, 10, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' The only work this step does: one course with internal code 6003 and both UFCD values set to
    ''' 0, built through the SubSonicProvider connection.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        'Criação de novo de 2021/2022
        CriaNovoCursoInstrumentistaJazz("SubSonicProvider", 6003, 0, 0)

    End Sub

#End Region

#Region "Criar cursos"
    'Cria um novo Curso de Instrumentista de Jazz
    Private Sub CriaNovoCursoInstrumentistaJazz(NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        ' One '#'-separated entry per discipline, with five fields each. The first field is always
        ' the discipline ID that also keys _disciplinaIDs, and the second runs from 1 to 20 in the
        ' order the entries are added. Both collections go to CriaNovoCurso together.
        Dim Disciplinas As New List(Of String)
        Dim listaModulos As New List(Of Int32)
        ' Keyed by discipline ID. Add throws ArgumentException on a repeated key, so no discipline
        ' may appear twice in one course. That includes the IDs returned further down by
        ' GetFKDisciplina or CriaNovaDisciplina.
        Dim _disciplinaIDs As New Dictionary(Of Integer, List(Of Integer))
        ' Reused for the four disciplines found by name. Each value is written into its entry
        ' string and dictionary key before the next lookup overwrites it.
        Dim fkdisciplinaAHF As Integer = 0

        'Curso
        Dim _NomeNovoCurso As String = "Instrumentista de Jazz (A Partir De 2015/2016)"
        Dim _AnoCurso As Integer = 10
        Dim _duracao As Integer = 3
        Dim _SistemaEnsino As Integer = 2
        Dim _NivelEnsino As Integer = 5
        ' Resolved before the existence check, so these three lookups run even when the step exits
        ' early.
        Dim FKAreaCurricularDisciplinaGeral As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim FKAreaCurricularFinsAoEstudo As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim FKAreaCurricularDisciplinaSLE As Integer = DaIDModuloPeloCodigoInterno(4873)

        'Verificar existe
        Dim strSql As String = ""
        ' The course counts as existing only when name, starting year, duration, teaching system
        ' and level all match. If any of the five values above changes, a later run will not see
        ' this course and will create another. GROUP BY PK_Curso gives one row per matching
        ' course. _NomeNovoCurso sits inside quotes in the SQL text, so it must not contain an
        ' apostrophe.
        strSql = "SELECT PK_Curso "
        strSql &= "FROM C_Curso "
        strSql &= "WHERE (Nome = '" & _NomeNovoCurso & "') AND (AnoInicial = " & _AnoCurso & ") AND (Duracao = " & _duracao & ") AND (FK_SistemaEnsino = " & _SistemaEnsino & ") AND (FK_NivelEnsino = " & _NivelEnsino & ") "
        strSql &= "GROUP BY PK_Curso"

        ' Values are spliced into the SQL text, so no parameters are passed.
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, GalmelioMais.Core.SQL.EmptyParam)
        ' Any match ends the step before anything is created, so the step can run again without
        ' duplicating the course. By then only the three lookups above have run.
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        'ANO Letivo - Añte-Pre-Escolar (578) 
        '*disciplina Básica (1292**) -> 578 (48 mod) - 300 horas
        Disciplinas.Add("578#1#320##13") '2021
        ' These are module IDs added directly, with no lookup by internal code, so modules with
        ' exactly these IDs must already exist.
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(1) 'Módulo de formação base 1
            .Add(2) 'Módulo de formação base 2
            .Add(3) 'Módulo de formação base 3
            .Add(4) 'Módulo de formação base 4
            .Add(5) 'Módulo de formação base 5
            .Add(6) 'Módulo de formação base 6
            .Add(7) 'Módulo de formação base 7
            .Add(8) 'Módulo de formação base 8
            .Add(9) 'Módulo de formação base 9
            .Add(10) 'Módulo de formação base 10
            .Add(11) 'Módulo de formação base 11
            .Add(12) 'Módulo de formação base 12
        End With
        ' The key must equal the first field of the entry just added, here 578.
        _disciplinaIDs.Add(578, listaModulos)

        ' 1ºano -> Disciplinas Gerais: Técnicas de Ouvido Básico (1377**) (100 périodos * 1,20 = 120,0 aulas de 50 minutos * 168 horas)
        Disciplinas.Add("401#2#220#21#13") '2021
        ' A fresh list is needed for each discipline because the dictionary keeps a reference to
        ' the list object. Clearing and refilling the same list would also change every entry
        ' already added.
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(DaIDModuloPeloCodigoInterno(4325)) 'Módulo de formação base 1
            .Add(DaIDModuloPeloCodigoInterno(4326)) 'Módulo de formação base 2
            .Add(DaIDModuloPeloCodigoInterno(4327)) 'Módulo de formação base 3
            .Add(DaIDModuloPeloCodigoInterno(4328)) 'Módulo de formação base 4
            .Add(DaIDModuloPeloCodigoInterno(4329)) 'Módulo de formação base 5
            .Add(DaIDModuloPeloCodigoInterno(4330)) 'Módulo de formação base 6
        End With
        _disciplinaIDs.Add(401, listaModulos)
        'Disciplinas Gerais: Técnicas de Leitura à Primeira Vista (1375**) (33 periodos *1,20 = 100 aulas de 50 minutos)
        Disciplinas.Add("333#3#220#21#13")   '2021
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(DaIDModuloPeloCodigoInterno(4331)) 'Módulo de formação base 7
            .Add(DaIDModuloPeloCodigoInterno(4332)) 'Módulo de formação base 8
            .Add(DaIDModuloPeloCodigoInterno(4333)) 'Módulo de formação base 9
            .Add(DaIDModuloPeloCodigoInterno(4334)) 'Módulo de formação base 10
            .Add(DaIDModuloPeloCodigoInterno(4335)) 'Módulo de formação base 11
            .Add(DaIDModuloPeloCodigoInterno(4336)) 'Módulo de formação base 12
        End With
        _disciplinaIDs.Add(333, listaModulos)
        'Disciplinas Gerais: Miniétodo de Treino Tonal de Ouvido (1374**) (100 périodos * 1.20 = 120 aulas de 50 minutos * 200 horas)
        Disciplinas.Add("275#4#220#21#13") '2021
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(DaIDModuloPeloCodigoInterno(4343)) 'Módulo de formação base 13
            .Add(DaIDModuloPeloCodigoInterno(4344)) 'Módulo de formação base 14
            .Add(DaIDModuloPeloCodigoInterno(4345)) 'Módulo de formação base 15
            .Add(DaIDModuloPeloCodigoInterno(4346)) 'Módulo de formação base 16
            .Add(DaIDModuloPeloCodigoInterno(4347)) 'Módulo de formação base 17
            .Add(DaIDModuloPeloCodigoInterno(4348)) 'Módulo de formação base 18
        End With
        _disciplinaIDs.Add(275, listaModulos)
        'Disciplinas Gerais: Miniétodo de Treino Modal de Ouvido (1373**) (100 périodos * 1.20 = 120 aulas de 50 minutos * 200 horas)
        Disciplinas.Add("20#5#220#21#13") '2021
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(DaIDModuloPeloCodigoInterno(4337)) 'Módulo de formação base 19
            .Add(DaIDModuloPeloCodigoInterno(4338)) 'Módulo de formação base 20
            .Add(DaIDModuloPeloCodigoInterno(4339)) 'Módulo de formação base 21
            .Add(DaIDModuloPeloCodigoInterno(4340)) 'Módulo de formação base 22
            .Add(DaIDModuloPeloCodigoInterno(4341)) 'Módulo de formação base 23
            .Add(DaIDModuloPeloCodigoInterno(4342)) 'Módulo de formação base 24
        End With
        _disciplinaIDs.Add(20, listaModulos)

        '2ºano-> Disciplinas Gerais: Técnicas de Ouvido Intermédia (1378**) (100 périodos * 1,20 = 120,0 aulas de 50 minutos * 168 horas)
        Disciplinas.Add("399#6#220#21#13")  '2021
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(89) 'Módulo de formação Intermédia 1
            .Add(90) 'Módulo de formação Intermédia 2
            .Add(91) 'Módulo de formação Intermédia 3
            .Add(92) 'Módulo de formação Intermédia 4
            .Add(93) 'Módulo de formação Intermédia 5
            .Add(94) 'Módulo de formação Intermédia 6
            .Add(95) 'Módulo de formação Intermédia 7
            .Add(96) 'Módulo de formação Intermédia 8
            .Add(97) 'Módulo de formação Intermédia 9
        End With
        _disciplinaIDs.Add(399, listaModulos)
        'Disciplinas Gerais: Técnicas de Leitura à Primeira Vista Intermédia (1376**) (33 periodos *1,20 = 100 aulas de 50 minutos)
        Disciplinas.Add("331#7#220#21#13")    '2021
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS

            .Add(98) 'Módulo de formação Intermédia 10
            .Add(99) 'Módulo de formação Intermédia 11
            .Add(100) 'Módulo de formação Intermédia 12
            .Add(101) 'Módulo de formação Intermédia 13
            .Add(102) 'Módulo de formação Intermédia 14
            .Add(103) 'Módulo de formação Intermédia 15
            .Add(104) 'Módulo de formação Intermédia 16
            .Add(105) 'Módulo de formação Intermédia 17
            .Add(106) 'Módulo de formação Intermédia 18
        End With
        _disciplinaIDs.Add(331, listaModulos)
        'Disciplinas Gerais: Miniétodo de Treino Tonal de Ouvido Intermédio (1374**) (100 périodos * 1.20 = 120 aulas de 50 minutos * 200 horas)
        Disciplinas.Add("274#8#220#21#13") '2021
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS

            .Add(DaIDModuloPeloCodigoInterno(5010)) 'Módulo de formação Intermédia 19
            .Add(DaIDModuloPeloCodigoInterno(5011)) 'Módulo de formação Intermédia 20
            .Add(DaIDModuloPeloCodigoInterno(5012)) 'Módulo de formação Intermédia 21
            .Add(DaIDModuloPeloCodigoInterno(5013)) 'Módulo de formação Intermédia 22
            .Add(DaIDModuloPeloCodigoInterno(5014)) 'Módulo de formação Intermédia 23
            .Add(DaIDModuloPeloCodigoInterno(5015)) 'Módulo de formação Intermédia 24

            .Add(DaIDModuloPeloCodigoInterno(5016)) 'Módulo de formação Intermédia 25
            .Add(DaIDModuloPeloCodigoInterno(5017)) 'Módulo de formação Intermédia 26
            .Add(DaIDModuloPeloCodigoInterno(5018)) 'Módulo de formação Intermédia 27

        End With
        _disciplinaIDs.Add(274, listaModulos)
        'Disciplinas Gerais: Miniétodo de Treino Modal de Ouvido Intermédio (1373**) (100 périodos * 1.20 = 120 aulas de 50 minutos * 200 horas)
        Disciplinas.Add("17#9#220#21#13") '2021
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS

            .Add(DaIDModuloPeloCodigoInterno(5001)) 'Módulo de formação Intermédia 28
            .Add(DaIDModuloPeloCodigoInterno(5002)) 'Módulo de formação Intermédia 29
            .Add(DaIDModuloPeloCodigoInterno(5003)) 'Módulo de formação Intermédia 30
            .Add(DaIDModuloPeloCodigoInterno(5004)) 'Módulo de formação Intermédia 31
            .Add(DaIDModuloPeloCodigoInterno(5005)) 'Módulo de formação Intermédia 32
            .Add(DaIDModuloPeloCodigoInterno(5006)) 'Módulo de formação Intermédia 33
            .Add(DaIDModuloPeloCodigoInterno(5007)) 'Módulo de formação Intermédia 34
            .Add(DaIDModuloPeloCodigoInterno(5008)) 'Módulo de formação Intermédia 35
            .Add(DaIDModuloPeloCodigoInterno(5009)) 'Módulo de formação Intermédia 36
        End With
        _disciplinaIDs.Add(17, listaModulos)

        '3ºano-> Disciplinas SLE: CODA BÁSICO ouvido 1ºano (1922**) (50,00 * 126 hr )
        Disciplinas.Add("63#10#220##13") '2021
        listaModulos = New List(Of Integer)
        With listaModulos

            .Add(107) 'Módulo de formação Intermédia 37
            .Add(108) 'Módulo de formação Intermédia 38
            .Add(109) 'Módulo de formação Intermédia 39
            .Add(110) 'Módulo de formação Intermédia 40
            .Add(111) 'Módulo de formação Intermédia 41
            .Add(112) 'Módulo de formação Intermédia 42
        End With
        _disciplinaIDs.Add(63, listaModulos)
        'Disciplinas SLE: Prática Analítica I  (2061) (116,00 * 92,40 hr) Actualiza descriçao
        Disciplinas.Add("241#11#140##13") '2021
        listaModulos = New List(Of Integer)
        With listaModulos

            .Add(113) 'Módulo de formação Intermédia 43
            .Add(114) 'Módulo de formação Intermédia 44
            .Add(115) 'Módulo de formação Intermédia 45
            .Add(116) 'Módulo de formação Intermédia 46
            .Add(117) 'Módulo de formação Intermédia 47
            .Add(118) 'Módulo de formação Intermédia 48
            .Add(119) 'Módulo de formação Intermédia 49
            .Add(120) 'Módulo de formação Intermédia 50
            .Add(121) 'Módulo de formação Intermédia 51
            .Add(122) 'Módulo de formação Intermédia 52
            .Add(123) 'Módulo de formação Intermédia 53
            .Add(124) 'Módulo de formação Intermédia 54
            .Add(126) 'Módulo de formação Intermédia 55
            .Add(127) 'Módulo de formação Intermédia 56
            .Add(128) 'Módulo de formação Intermédia 57
            .Add(125) 'Módulo de formação Intermédia 58
        End With
        _disciplinaIDs.Add(241, listaModulos)
        'Formação para o Trabalho: 1ª Fase FAT para Menores do ensino especialidade (6003**) ( 1 semana a tempo inteiro )
        Disciplinas.Add("810#12#100##13") '2021
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(DaIDModuloPeloCodigoInterno(2929)) 'Módulo de formação base 1
            .Add(DaIDModuloPeloCodigoInterno(2930)) 'Módulo de formação base 2
            .Add(DaIDModuloPeloCodigoInterno(2931)) 'Módulo de formação base 3
            .Add(DaIDModuloPeloCodigoInterno(2932)) 'Módulo de formação base 4
            .Add(DaIDModuloPeloCodigoInterno(2933)) 'Módulo de formação base 5
            .Add(DaIDModuloPeloCodigoInterno(2934)) 'Módulo de formação base 6

        End With
        _disciplinaIDs.Add(810, listaModulos)

        '3ºano->Disciplinas SLE: Prática Analítica Prática Combinada I (2062) (116,00 * 27,30 hr ) - ACTUALIZA DESCRIÇAO
        Disciplinas.Add("376#13#200##6") '2021
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(DaIDModuloPeloCodigoInterno(5019)) 'básico - Prática Analítica
            .Add(DaIDModuloPeloCodigoInterno(5142)) 'básico módulo de formação 1
            .Add(DaIDModuloPeloCodigoInterno(5143)) 'básico módulo de formação 2
            .Add(DaIDModuloPeloCodigoInterno(1939)) 'intermédio - Prática Analítica
            .Add(DaIDModuloPeloCodigoInterno(5144)) 'intermédio módulo de formação 3
            .Add(DaIDModuloPeloCodigoInterno(5145)) 'intermédio módulo de formação 4
            .Add(DaIDModuloPeloCodigoInterno(5146)) 'intermédio módulo de formação 5
            .Add(DaIDModuloPeloCodigoInterno(5147)) 'intermédio módulo de formação 6
            .Add(DaIDModuloPeloCodigoInterno(1944)) 'avançado 
            .Add(DaIDModuloPeloCodigoInterno(5148)) 'avançado módulo de formação 7
        End With
        _disciplinaIDs.Add(376, listaModulos)

        '3ºano->Disciplinas SLE: HISTÓRIA DA MÚSICA ATÉ AO BARROCO (928*)  (50,00 * 37,80 hr)
        Disciplinas.Add("876#14#150##6") '2021
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Elementos estruturais da música - Princípios teóricos", 0, 6811, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Elementos estruturais da música - Os fundamentos da harmonia tonal", 0, 6812, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Elementos estruturais da música - Melodia e a escrita a quatro vozes", 0, 6813, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Processos Cromáticos - A periferia do centro tonal", 0, 6814, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Modelos formais - O barroco musical", 0, 6815, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Modelos formais - O classicismo", 0, 6816, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Processos cromáticos - Afastamento do centro tonal", 0, 6817, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Prática analítica - Em torno da diversidade tonal", 0, 6818, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Materiais e processos não-tonais - Diversidades e individualismos no séc. XX e na atualidade", 0, 6819, Me._LogVersao))
        End With
        _disciplinaIDs.Add(876, listaModulos)

        '3ºano->Disciplinas SLE: ACUSTICA MUSICAL (930*)  (50,00 * 100 hr)
        Disciplinas.Add("877#15#150##14") '2021


        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Grandezas físicas necessárias para o estudo do som", 0, 6820, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "O fenómeno físico do som - Comportamento e propriedades", 0, 6812, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Acústica organológica - Fontes sonoras e vibrações", 0, 6813, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "A qualidade do som - Escalas e temperamentos", 0, 6814, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "A receçao e a perceção sonora - comportamento do ouvido humano", 0, 6815, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "A receçao e a perceção sonora - Acústica de salas e geometria do espaço", 0, 6816, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Áudio - Conceitos fundamentos e tecnologia", 0, 6817, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Instrumentos eletrónicos e síntese sonora", 0, 6818, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Reprodução e edição musical", 0, 6819, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Perceção analítica do fenómeno sonoro", 0, 6820, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "A audição estruturada", 0, 6821, Me._LogVersao))
            .Add(Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Organizar auditivamente o discurso musical", 0, 6822, Me._LogVersao))

        End With
        _disciplinaIDs.Add(877, listaModulos)

        'DISCIPLINAS DE Classe De Conjunto(Jazz)
        fkdisciplinaAHF = GetFKDisciplina("Instrumento - Jazz")
        ' A zero ID means no discipline has this name, so one is created with its short name. The
        ' returned value becomes the ID in the entry string and the dictionary key.
        If fkdisciplinaAHF = 0 Then
            fkdisciplinaAHF = Actualizacoes_Funcoes.CriaNovaDisciplina("Instrumento - Jazz", "Inst. Jz", "")
        End If
        ' The ID is built into the entry text so that the first field matches the key added below.
        Disciplinas.Add(fkdisciplinaAHF & "#16#300##14") '2021
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(DaIDModuloPeloCodigoInterno(5672)) 'módulo de formação 1
            .Add(DaIDModuloPeloCodigoInterno(5673)) 'módulo de formação 2
            .Add(DaIDModuloPeloCodigoInterno(5674)) 'módulo de formação 3
            .Add(DaIDModuloPeloCodigoInterno(5675)) 'módulo de formação 4
            .Add(DaIDModuloPeloCodigoInterno(5676)) 'módulo de formação 5
            .Add(DaIDModuloPeloCodigoInterno(5677)) 'módulo de formação 6
            .Add(DaIDModuloPeloCodigoInterno(5678)) 'módulo de formação 7
        End With
        _disciplinaIDs.Add(fkdisciplinaAHF, listaModulos)

        ' Same find-or-create pattern as above. If the resulting ID equals one already used in
        ' this course, the Add below throws.
        fkdisciplinaAHF = GetFKDisciplina("Combo")
        If fkdisciplinaAHF = 0 Then
            fkdisciplinaAHF = Actualizacoes_Funcoes.CriaNovaDisciplina("Combo", "Combo", "")
        End If
        Disciplinas.Add(fkdisciplinaAHF & "#17#230##14") '2021
        listaModulos = New List(Of Integer)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(DaIDModuloPeloCodigoInterno(5679)) 'módulo de formação 1
            .Add(DaIDModuloPeloCodigoInterno(5680)) 'módulo de formação 2
            .Add(DaIDModuloPeloCodigoInterno(5681)) 'módulo de formação 3
            .Add(DaIDModuloPeloCodigoInterno(5682)) 'módulo de formação 4
            .Add(DaIDModuloPeloCodigoInterno(5683)) 'módulo de formação 5
            .Add(DaIDModuloPeloCodigoInterno(5684)) 'módulo de formação 6
            .Add(DaIDModuloPeloCodigoInterno(5685)) 'módulo de formação 7
            .Add(DaIDModuloPeloCodigoInterno(5686)) 'módulo de formação 8
            .Add(DaIDModuloPeloCodigoInterno(5687)) 'módulo de formação 9
        End With
        _disciplinaIDs.Add(fkdisciplinaAHF, listaModulos)

        fkdisciplinaAHF = GetFKDisciplina("Orquestra de Jazz e Naipe")
        If fkdisciplinaAHF = 0 Then
            fkdisciplinaAHF = Actualizacoes_Funcoes.CriaNovaDisciplina("Orquestra de Jazz e Naipe", "O.J.N.", "")
        End If
        Disciplinas.Add(fkdisciplinaAHF & "#18#350##14") '2021

        listaModulos = New List(Of Integer)

        ' Each module is created only when its internal code does not resolve yet, meaning the
        ' lookup returns 0. The value returned by CriaNovoModuloCurricular is dropped and the ID
        ' comes from the second lookup below, so the two blocks must stay in this order. These
        ' calls pass an empty log tag rather than _LogVersao.
        If DaIDModuloPeloCodigoInterno(5688) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Swing (Orquestra de Jazz) - Básico", 25.0, 5688, "")
        End If
        If DaIDModuloPeloCodigoInterno(5689) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Jazz-Fusão (Orquestra de Jazz) - Básico", 25.0, 5689, "")
        End If
        If DaIDModuloPeloCodigoInterno(5690) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Jazz Contemporâneo (Orquestra de Jazz) - Básico", 25.0, 5690, "")
        End If
        If DaIDModuloPeloCodigoInterno(5691) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Swing (Orquestra de Jazz) - Intermédio", 25.0, 5691, "")
        End If
        If DaIDModuloPeloCodigoInterno(5692) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Jazz-Fusão (Orquestra de Jazz) - Intermédio", 25.0, 5692, "")
        End If
        If DaIDModuloPeloCodigoInterno(5693) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Jazz Contemporâneo (Orquestra de Jazz) - Intermédio", 25.0, 5693, "")
        End If
        If DaIDModuloPeloCodigoInterno(5694) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Swing (Orquestra de Jazz) - Avançado", 25.0, 5694, "")
        End If
        If DaIDModuloPeloCodigoInterno(5695) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Jazz-Fusão (Orquestra de Jazz) - Avançado", 25.0, 5695, "")
        End If
        If DaIDModuloPeloCodigoInterno(5696) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "JAzz Contemporâneo (Orquestra de Jazz) - Avançado", 25.0, 5696, "")
        End If
        If DaIDModuloPeloCodigoInterno(5697) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Swing/Jazz-Fusão (Naipe) - Básico", 25.0, 5697, "")
        End If
        If DaIDModuloPeloCodigoInterno(5698) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Jazz-Fusão/Jazz Contemporâneo (Naipe) - Básico", 25.0, 5698, "")
        End If
        If DaIDModuloPeloCodigoInterno(5699) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Swing/Jazz-Fusão (Naipe) - Intermédio", 25.0, 5699, "")
        End If
        If DaIDModuloPeloCodigoInterno(5700) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(13, "13", "Jazz-Fusão/Jazz Contemporâneo (Naipe) - Intermédio", 25.0, 5700, "")
        End If
        If DaIDModuloPeloCodigoInterno(5701) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(14, "14", "Swing/Jazz-Fusão/Jazz Contemporâneo (Naipe) - Avançado", 25.0, 5701, "")
        End If

        ' Runs after the creation block, so each code now resolves, whether the module was already
        ' there or has just been made.
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(DaIDModuloPeloCodigoInterno(5688)) 'módulo de formação 1
            .Add(DaIDModuloPeloCodigoInterno(5689)) 'módulo de formação 2
            .Add(DaIDModuloPeloCodigoInterno(5690)) 'módulo de formação 3
            .Add(DaIDModuloPeloCodigoInterno(5691)) 'módulo de formação 4
            .Add(DaIDModuloPeloCodigoInterno(5692)) 'módulo de formação 5
            .Add(DaIDModuloPeloCodigoInterno(5693)) 'módulo de formação 6
            .Add(DaIDModuloPeloCodigoInterno(5694)) 'módulo de formação 7
            .Add(DaIDModuloPeloCodigoInterno(5695)) 'módulo de formação 8
            .Add(DaIDModuloPeloCodigoInterno(5696)) 'módulo de formação 9
            .Add(DaIDModuloPeloCodigoInterno(5697)) 'módulo de formação 10
            .Add(DaIDModuloPeloCodigoInterno(5698)) 'módulo de formação 11
            .Add(DaIDModuloPeloCodigoInterno(5699)) 'módulo de formação 12
            .Add(DaIDModuloPeloCodigoInterno(5700)) 'módulo de formação 13
            .Add(DaIDModuloPeloCodigoInterno(5701)) 'módulo de formação 14

        End With
        _disciplinaIDs.Add(fkdisciplinaAHF, listaModulos)

        fkdisciplinaAHF = GetFKDisciplina("Técnicas de Improvisação")
        If fkdisciplinaAHF = 0 Then
            fkdisciplinaAHF = Actualizacoes_Funcoes.CriaNovaDisciplina("Técnicas de Improvisação", "T. Imp.", "")
        End If
        Disciplinas.Add(fkdisciplinaAHF & "#19#300##14") '2021

        listaModulos = New List(Of Integer)

        If DaIDModuloPeloCodigoInterno(5702) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Improvisação Estilística - Blues e Dixieland", 25.0, 5702, "")
        End If
        If DaIDModuloPeloCodigoInterno(5703) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Treino Auditivo - Básico", 25.0, 5703, "")
        End If
        If DaIDModuloPeloCodigoInterno(5704) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Improvisação Estilística - Bebop Básico", 25.0, 5704, "")
        End If
        If DaIDModuloPeloCodigoInterno(5705) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Harmonia Jazz - Básico", 25.0, 5705, "")
        End If
        If DaIDModuloPeloCodigoInterno(5706) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Improvisação Estilística - Bebop Avançado", 25.0, 5706, "")
        End If
        If DaIDModuloPeloCodigoInterno(5707) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Treino Auditivo - Intermédio", 25.0, 5707, "")
        End If
        If DaIDModuloPeloCodigoInterno(5708) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Improvisação Estilística - Hard Bop", 25.0, 5708, "")
        End If
        If DaIDModuloPeloCodigoInterno(5709) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Harmonia Jazz - Intermédio", 25.0, 5709, "")
        End If
        If DaIDModuloPeloCodigoInterno(5710) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Improvisação Estilística - Jazz-Fusão e Free Jazz", 25.0, 5710, "")
        End If
        If DaIDModuloPeloCodigoInterno(5711) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Treino Auditivo - Avançado", 25.0, 5711, "")
        End If
        If DaIDModuloPeloCodigoInterno(5712) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Improvisação Estilística - Jazz Contemporâneo", 25.0, 5712, "")
        End If
        If DaIDModuloPeloCodigoInterno(5713) = 0 Then
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Harmonia Jazz - Avançado", 25.0, 5713, "")
        End If

        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(DaIDModuloPeloCodigoInterno(5702)) 'módulo de formação 1
            .Add(DaIDModuloPeloCodigoInterno(5703)) 'módulo de formação 2
            .Add(DaIDModuloPeloCodigoInterno(5704)) 'módulo de formação 3
            .Add(DaIDModuloPeloCodigoInterno(5705)) 'módulo de formação 4
            .Add(DaIDModuloPeloCodigoInterno(5706)) 'módulo de formação 5
            .Add(DaIDModuloPeloCodigoInterno(5707)) 'módulo de formação 6
            .Add(DaIDModuloPeloCodigoInterno(5708)) 'módulo de formação 7
            .Add(DaIDModuloPeloCodigoInterno(5709)) 'módulo de formação 8
            .Add(DaIDModuloPeloCodigoInterno(5710)) 'módulo de formação 9
            .Add(DaIDModuloPeloCodigoInterno(5711)) 'módulo de formação 10
            .Add(DaIDModuloPeloCodigoInterno(5712)) 'módulo de formação 11
            .Add(DaIDModuloPeloCodigoInterno(5713)) 'módulo de formação 12

        End With
        _disciplinaIDs.Add(fkdisciplinaAHF, listaModulos)

        '3ºano-> Disciplinas Gerais: Projecto Instrumental (1384) (2020)
        Disciplinas.Add("323#20#420##14") ' 2021
        listaModulos = New List(Of Int32)
        With listaModulos
            'ADD OS CÓDIGOS DOS MÓDULOS CURRICULARES ESCOLHIDOS
            .Add(FKAreaCurricularDisciplinaGeral) 'Módulo de Projeto de Instrumento 
            .Add(FKAreaCurricularFinsAoEstudo) 'Módulo de Projeto de Classe de Conjunto até 2017
            .Add(FKAreaCurricularDisciplinaSLE) 'Módulo de Projeto de Classe de Conjunto a partir de 2018

        End With
        _disciplinaIDs.Add(323, listaModulos)

        ' Receives both the entry strings and the module lists. CodigoReferenciaUFCD is passed
        ' here and is also written by the UPDATE that follows.
        Dim NewCursoID As Integer = CriaNovoCurso(NomeProvider, 1, _NomeNovoCurso, _AnoCurso, _duracao, _SistemaEnsino, _NivelEnsino, Disciplinas, _disciplinaIDs, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", Me._LogVersao)

        ' The two UFCD values are written as quoted text, while the internal code and the key are
        ' bare numbers. With the call in ChildRun, this sets AreaFormacaoUFCD = '0',
        ' CodigoReferenciaUFCD = '0', CursoOficial = 1 and CodigoInternoCurso = 6003 on the row
        ' just created.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & NewCursoID & ")"
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, GalmelioMais.Core.SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Looks up a discipline by exact NomeExtenso and returns the first PK_Disciplina found, or 0
    ''' when there is none. Callers take 0 to mean the discipline must be created. The name sits
    ''' inside quotes, so it must not contain an apostrophe. This query goes through
    ''' BdItem.UpdatesProfissional, not the provider connection used for the course.
    ''' </summary>
    Private Function GetFKDisciplina(NomeDisciplina As String) As Integer
        Dim strSql = "SELECT PK_Disciplina FROM C_Disciplina WHERE (NomeExtenso = '" & NomeDisciplina & "') GROUP BY PK_Disciplina"
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(GalmelioMais.Core.[Shared].BdItem.UpdatesProfissional, strSql, GalmelioMais.Core.SQL.EmptyParam)
        If dt.Rows.Count > 0 Then
            ' 0 is the fallback given to Try, which callers also read as not found.
            Return dt.Rows(0).Try("PK_Disciplina", 0)
        End If
        Return 0
    End Function
#End Region

End Class
