Imports GalmelioMais.Core
''' <summary>
''' Update step 2012.516. It creates the official firefighter course, unless a matching course
''' already exists, and then creates training area 861 v2.
''' </summary>
Class Prof_2012516
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' This tag is passed to CriaNovoCurso and to the area creation as the log label for this step.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.516"

    Public Overrides Function Version() As String
        Return "2012.516"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' This is a fixed value that does not depend on when the step runs.
            Return New Date(2019, 7, 19, 16, 20, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' 90106 becomes CodigoInternoCurso, 861 becomes AreaFormacaoUFCD and 861363 becomes
        ' CodigoReferenciaUFCD on the new course. The area is created after the course, whether or
        ' not the course already existed.
        CriaNovoCursoTecnicoBombeiro("SubSonicProvider", 90106, 861, 861363)

        UpdatesProfissional.AREA_UFCD_861_V2.CriaAreaUFCD_861_V2("SubSonicProvider", _LogVersao)
    End Sub

    Private Sub CriaNovoCursoTecnicoBombeiro(NomeProvider As String,
                                             CodigoInternoNovoCurso As Integer,
                                             AreaFormacaoUFCD As Integer,
                                             CodigoReferenciaUFCD As Integer)

        Dim ListaDisciplinas As New List(Of String)
        Dim ListaModulos As New List(Of Integer)
        Dim ListaDisciplinas_Modulos As New Dictionary(Of Integer, List(Of Integer))
        Dim FluxoID As Integer = 0
        Dim NomeNovoCurso As String = "Bombeiro (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2 'Profissional
        Dim NivelEnsino As Integer = 5 'Profissional

        ' The four subjects are found by fixed negative codes. Each result is checked for zero
        ' further down, before any write.
        Dim PKDisciplina_MFR As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PKDisciplina_TG As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKDisciplina_CTP As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKDisciplina_EPC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)
        Dim PKModuloMedicoEmergenciaPre_Hospitalar As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim PKModuloLuzIncendio As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim PKModuloCodigoEstradas As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        Dim strSQL As String = ""

        strSQL = "SELECT PK_Curso "
        strSQL = strSQL & "FROM C_Curso "
        ' The course counts as existing only when all five values match: name, start year,
        ' duration, teaching system and teaching level.
        strSQL = strSQL & "WHERE (Nome = '" & NomeNovoCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") "
        strSQL = strSQL & "GROUP BY PK_Curso"

        ' The existence check reads through the SubSonic provider's default connection, the same
        ' one the final UPDATE uses.
        Dim dt As DataTable = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL, SQL.EmptyParam)
        ' Any matching row ends the step with nothing changed, including the UPDATE at the end.
        ' That makes a rerun harmless. Changing any of the five values above drops this protection
        ' for courses already created.
        If dt.Rows.Count <> 0 Then Exit Sub

        ' -- Disciplinas

        ListaDisciplinas.Add("578#1#320##13") ' Módulos Transversais
        With ListaModulos
            .add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086)) 'Biossegurança (10ano)
            .add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087)) 'Princípios De Socorrismo (10ano)
            .add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088)) 'Noções Teóricas De Anatomia E Fisiologia Humanas (10ano)
            .add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089)) 'Proteção Individual E Sistema De Comando De Incidentes (10ano)
            .add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090)) 'Fogo Em Diferentes Ambientes (10ano)
            .add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091)) 'Segurança E Actuação Em Contextos De Incêndio E Intervenção (10ano)
            .add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092)) 'Registo De Ocorrências (10ano)
            .add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093)) 'Avaliação Da Personalidade E Necessidades Individuais (10ano)
            .add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094)) 'Trabalho Em Equipa (10ano)
        End With
        ListaDisciplinas_Modulos.Add(578, ListaModulos)

        ' -- Medicina de Emergência Pré-Hospitalar (861)
        ListaDisciplinas.Add("399#2#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            ' These are stored module keys used as they stand. They are not internal codes
            ' resolved through DaIDModuloPeloCodigoInterno like the other lists.
            .Add(89) ' Módulo 1 – Iniciação 1 (150h)
            .Add(90) '  Módulo 2 – Iniciação 2 (90h)
            .Add(91) '  Módulo 3 – Anatomia Funcional I (30h)
            .Add(92) '  Módulo 4 – Anatomia Funcional II (30h)
            .Add(93) '  Módulo 5 – Fisiologia (30h)
            .Add(94) '  Módulo 6 – Trauma (60h)
            .Add(95) '  Módulo 7 – Doença Médica (90h)
            .Add(96) '  Módulo 8 – Estágio (120h)
            .Add(97) '  Módulo 9 – Formação Transversal (60h)
        End With
        ListaDisciplinas_Modulos.Add(399, ListaModulos)

        ' -- Técnicas De Luta Contra Incêndios (861)
        ListaDisciplinas.Add("331#3#220#21#13")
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
        ListaDisciplinas_Modulos.Add(331, ListaModulos)

        ' -- Código De Estradas (861) 
        ListaDisciplinas.Add("274#4#220#21#13")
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
        ListaDisciplinas_Modulos.Add(274, ListaModulos)


        ' -- Matemática (861)
        ListaDisciplinas.Add("17#5#220#21#13")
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
        ListaDisciplinas_Modulos.Add(17, ListaModulos)

        ' -- Luz Incêndio (861)
        ListaDisciplinas.Add("401#6#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325)) ' Módulo 1
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326)) ' Módulo 2
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327)) ' Módulo 3
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328)) ' Módulo 4
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329)) ' Módulo 5
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)) ' Módulo 6
        End With
        ListaDisciplinas_Modulos.Add(401, ListaModulos)

        ' -- Condução Defensiva (131)
        ListaDisciplinas.Add("333#7#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        End With
        ListaDisciplinas_Modulos.Add(333, ListaModulos)

        ' -- Socorrismo (131)
        ListaDisciplinas.Add("275#8#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        ListaDisciplinas_Modulos.Add(275, ListaModulos)

        ' -- Biologia (131)
        ListaDisciplinas.Add("20#9#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337)) ' Módulo 1
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338)) ' Módulo 2
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339)) ' Módulo 3
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340)) ' Módulo 4
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341)) ' Módulo 5
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)) ' Módulo 6
        End With
        ListaDisciplinas_Modulos.Add(20, ListaModulos)

        ' --  Exploração Florestal (A Partir De 2015/2016) (851)
        ListaDisciplinas.Add("63#10#220##13")
        ListaModulos = New List(Of Integer)
        ' These are also stored module keys used as they stand, as are 113 to 128 below.
        With ListaModulos
            .Add(107) '  Módulo 1 – Homem E Floresta (60h)
            .Add(108) '  Módulo 2 – Reconhecimento De Árvores (60h)
            .Add(109) '  Módulo 3 – Operação Com Motosserra (80h)
            .Add(110) '  Módulo 4 – Dimensionamentos E Cubicagens Florestais (120h)
            .Add(111) '  Módulo 5 – Trabalhos Em Altura (50h)
            .Add(112) '  Módulo 6 – Estágio Final (125h)
        End With
        ListaDisciplinas_Modulos.Add(63, ListaModulos)

        ' --  Supervisão De Grupos (862)
        ListaDisciplinas.Add("810#11#100##13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929)) '  Módulo 1 – Trabalho De Equipa (60h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930)) '  Módulo 2 – Recrutamento E Selecção (60h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931)) '  Módulo 3 – Gestão De Conflitos (60h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932)) '  Módulo 4 – Liderança E Gestão De Equipas (60h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933)) '  Módulo 5 – Planeamento E Gestão Do Tempo (60h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934)) '  Módulo 6 – Tomada De Decisão (60h)
        End With
        ListaDisciplinas_Modulos.Add(810, ListaModulos)

        '-- Carpintaria (811)
        ListaDisciplinas.Add("241#12#140##13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(113) '  Módulo 1 – Segurança No Trabalho (50h)
            .Add(114) '  Módulo 2 – Construção Em Madeira (100h)
            .Add(115) '  Módulo 3 – Introdução À Perspectiva (25h)
            .Add(116) '  Módulo 4 – Segurança E Utilização De Materiais Elétricos Portáteis (25h)
            .Add(117) '  Módulo 5 – Máquinas De Arranque Direto (25h)
            .Add(118) '  Módulo 6 – Máquinas De Bancada De Velocidade Variável (50h)
            .Add(119) '  Módulo 7 – Reconhecimento DAs Madeiras (50h)
            .Add(120) '  Módulo 8 – Desenho E Planos (50h)
            .Add(121) '  Módulo 9 – Processamento De Madeiras (50h)
            .Add(122) '  Módulo 10 – Selecção Da Madeira (25h)
            .Add(123) '  Módulo 11 – Estragos Na Madeira (50h)
            .Add(124) '  Módulo 12 – Aplicação De Conservantes De Madeira (30h)
            ' Key 125 is skipped here and appended last. Only list order is passed on, not the
            ' module numbers shown in these comments.
            .Add(126) '  Módulo 14 – Utilização De Equipamentos (25h)
            .Add(127) '  Módulo 15 – Projecto Específico DA Área De Habilitação (75h)
            .Add(128) '  Módulo 16 – Qualidade E Ambiente Na Indústria De Madeiras (75h)
            .Add(125) '  Módulo 13 – Pintura De Peças Em Madeira (35h)
        End With
        ListaDisciplinas_Modulos.Add(241, ListaModulos)

        '-- Técnicas De Projecto (521)
        ListaDisciplinas.Add("83#13#150##6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1921)) 'Módulo 1 – Introdução Ao Curso (40h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1922)) 'Módulo 2 – Leitura E Interpretação De Projectos Técnicos (15h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1923)) 'Módulo 3 – Normalização (10h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1924)) 'Módulo 4 – Sistema Internacional Das Medidas (10h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1925)) 'Módulo 5 – Geometria Descritiva (30h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1926)) 'Módulo 6 – Desenho Técnico (35h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1927)) 'Módulo 7 – Corte Defesa (15h))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1928)) 'Módulo 8 – Cotagens (25h))
        End With
        ListaDisciplinas_Modulos.Add(83, ListaModulos)

        '-- Montagem De Mobiliário Em Madeiras (811)
        ListaDisciplinas.Add("316#14#150##6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904)) 'Módulo 1 – Segurança No Trabalho (50h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905)) 'Módulo 2 – Desenho Técnico (40h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906)) 'Módulo 3 – Reconhecimento De Madeiras (15h)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875)) 'MODULO 4 – ENCOSTO AZUL
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876)) 'MÓDULO 6 – ASSENTO BEGE
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877)) 'MODULO 8 – ENCOSTO BEGE
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878)) 'MÓDULO 10 – ASSENTO BEGE MACIO
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879)) 'MÓDULO 12 – ENCOSTO BEGE FANTASIA
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880)) 'MÓDULO 14 - + ASSENTO BEGE MACIO EXTRAQUIVEL
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881)) 'MÓDULO 16 - + ASSENTO BEGE EXTRAQUIVEL
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882)) 'MÓDULO 18 - + ENCOSTO BEGE MACIO
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883)) 'MÓDULO 20 - + ENCOSTO BEGE FANTASIA, SOFA, MADEIRA E ASSENTO
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884)) 'MÓDULO 22 ASSENTO BEGE EXTRAQUIVEL, ECONOMICO
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885)) 'MÓDULO 24 - + ENCOSTO BEGE MACIO, ECONOMICO
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886)) 'MÓDULO 26 ENCOSTO BEGE FANTASIA, ECONOMICO
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887)) 'MÓDULO 28 ENCOSTO MADEIRA, ASSENTO BEGE MACIO, ECONOMICO
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888)) 'MÓDULO 30 SOFA, ECONOMICO
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889)) 'MÓDULO 32 ASSENTO BEGE MACIO, CROMADA, CLEAN
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890)) 'MÓDULO 34 - + ENCOSTO BEGE FANTASIA, SOFA, MADEIRA E ASSENTO CLEAN
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891)) 'MÓDULO 36 ASSENTO BEGE EXTRAQUIVEL, CROMADA, CLEAN
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892)) 'MÓDULO 38 - + ENCOSTO BEGE MACIO, CROMADA, CLEAN
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893)) 'MÓDULO 40 - + ENCOSTO BEGE FANTASIA, CROMADA, CLEAN
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894)) 'MÓDULO 42 ENCOSTO DE MADEIRA, ASSENTO BEGE MACIO, CROMADA, CLEAN
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895)) 'MÓDULO 44 ASSENTO BEGE MACIO, CLEAN
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896)) 'MÓDULO 46 - + ENCOSTO BEGE FANTASIA, CLEAN
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897)) 'MÓDULO 48 - IDêNTICO 46
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898)) 'MÓDULO 49 - IDêNTICO 34
        End With
        ListaDisciplinas_Modulos.Add(316, ListaModulos)

        ' Subject 461 has no heading but follows the same format, as entry 15.
        ListaDisciplinas.Add("461#15#200##6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(20) ' MÓDULO 1 - REUNIAO DO CLIENTE 
            .Add(21) ' MÓDULO 2 - UTILIZAÇAO DE SISTEMAS DIGITALIZADOS DO CLIENTE 
            .Add(22) ' MÓDULO 3 - UTILIZAÇAO DE SISTEMAS DIGITALIZADOS DO CLIENTE 
            .Add(23) ' MÓDULO 4 - UTILIZAÇAO DE SISTEMAS DIGITALIZADOS DO CLIENTE 
            .Add(24) ' MÓDULO 5 - AVALIAÇAO DAS NECESSIDADES DO CLIENTE 
            .Add(25) ' MÓDULO 6 - AVALIAÇAO DAS NECESSIDADES DO CLIENTE 
            .Add(26) ' MÓDULO 7 - AVALIAÇAO DAS NECESSIDADES DO CLIENTE 
            .Add(27) ' MÓDULO 8 - PLANTA DO MOVEL EXISTENTE
            .Add(28) ' MÓDULO 9 - PLANTA DO MOVEL EXISTENTE
            .Add(29) ' MÓDULO 10 - PLANTA DO MOVEL EXISTENTE
            .Add(30) ' MÓDULO 11 - CARACTERIZAÇAO DE MOVEL EXISTENTE
            .Add(31) ' MÓDULO 12 - CADERNO DE ENCARGOS DE MOVEL PARA FABRICO
            .Add(32) ' MÓDULO 13 - EXECUÇAO MOVEL (NORMAS COZA DE MOVEL)
            .Add(33) ' MÓDULO 14 - EXECUÇAO MOVEL (NORMAS COZA DE MOVEL)
            .Add(34) ' MÓDULO 15 - FASE FINAL MOVEL
            .Add(35) ' MÓDULO 16 LUCROS
        End With
        ListaDisciplinas_Modulos.Add(461, ListaModulos)


        ' A zero result means the subject lookup found nothing. Leaving here happens before
        ' CriaNovoCurso, so nothing is written. A later run retries, because the check above still
        ' finds no course. The same holds for the three checks that follow.
        If PKDisciplina_MFR = 0 Then Exit Sub
        ListaDisciplinas.Add(PKDisciplina_MFR & "#16#0##14") 'Módulos Transversais
        'O nome das disciplinas e dos módulos não é dado, dado que se a disciplinas já existir, não estamos a criar um modulo novo, o nome mantém-se 
        ListaDisciplinas_Modulos.Add(PKDisciplina_MFR, New List(Of Integer))

        If PKDisciplina_TG = 0 Then Exit Sub
        ListaDisciplinas.Add(PKDisciplina_TG & "#17#0##14") 'Módulos Transversais
        'O nome das disciplinas e dos módulos não é dado, dado que se a disciplinas já existir, não estamos a criar um modulo novo, o nome mantém-se 
        ListaDisciplinas_Modulos.Add(PKDisciplina_TG, New List(Of Integer))

        If PKDisciplina_CTP = 0 Then Exit Sub
        ListaDisciplinas.Add(PKDisciplina_CTP & "#18#0##14") 'Módulos Transversais
        'O nome das disciplinas e dos módulos não é dado, dado que se a disciplinas já existir, não estamos a criar um modulo novo, o nome mantém-se 
        ListaDisciplinas_Modulos.Add(PKDisciplina_CTP, New List(Of Integer))

        If PKDisciplina_EPC = 0 Then Exit Sub
        ListaDisciplinas.Add(PKDisciplina_EPC & "#19#0##14") 'Módulos Transversais
        'O nome das disciplinas e dos módulos não é dado, dado que se a disciplinas já existir, não estamos a criar um modulo novo, o nome mantém-se 
        ListaDisciplinas_Modulos.Add(PKDisciplina_EPC, New List(Of Integer))

        ' The workplace-training subject takes the three modules looked up by internal codes 4871,
        ' 4872 and 4873 at the start.
        ListaDisciplinas.Add("323#20#600##14") 'Formação em Contexto de Trabalho
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(PKModuloMedicoEmergenciaPre_Hospitalar)
            .Add(PKModuloLuzIncendio)
            .Add(PKModuloCodigoEstradas)
        End With
        ListaDisciplinas_Modulos.Add(323, ListaModulos)


        ' The returned value is the new course's key, not a subject key. It is used as PK_Curso in
        ' the UPDATE below.
        Dim PKCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider,
                                                    1,
                                                    NomeNovoCurso,
                                                    AnoInicial,
                                                    Duracao,
                                                    SistemaEnsino,
                                                    NivelEnsino,
                                                    ListaDisciplinas,
                                                    ListaDisciplinas_Modulos,
                                                    CodigoReferenciaUFCD,
                                                    "Portaria nº 74-A/2013 de 15 de Agosto",
                                                    _LogVersao)

        ' The flags are set after creation, using the arguments passed from ChildRun. This gives
        ' AreaFormacaoUFCD = '861', CodigoReferenciaUFCD = '861363', CursoOficial = 1 and
        ' CodigoInternoCurso = 90106. The first two are written as quoted text; the internal code
        ' is written as a number.
        strSQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL, SQL.EmptyParam)

    End Sub
End Class
