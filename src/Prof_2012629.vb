Imports System.Data.SqlClient

Imports SubSonic
Imports GalmelioMais.Core


''' <summary>
''' Adds three vocational courses. Each is built from mostly the same template subjects, with a few
''' differences per course. A course is skipped when one with the same name, year, duration, system
''' and level already exists.
''' </summary>
Friend Class Prof_2012629
    Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Passed as the last argument of every CriaNovoCurso call in this class.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.629"
    Public Overrides Function Version() As String
        ' Matches the number inside _LogVersao, so the version reported here and the label passed
        ' to CriaNovoCurso stay the same.
        Return "2012.629"
    End Function
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' A fixed value, so every run reports the same creation time whenever it actually
            ' executes.
            Return New Date(2023, 7, 31, 16, 10, 00)
        End Get
    End Property
    ''' <summary>
    ''' Shadows hides the base Run. Calls made through IUpdateBD reach this method, which passes the
    ''' same school key on to MotherRun.
    ''' </summary>
    Public Shadows Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
    ''' <summary>
    ''' Each call passes internal code, UFCD training area and UFCD reference code, in that order,
    ''' which is the parameter order of the three methods.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Def NomeProvider como SubSonicProvider , para funcionar tem de ser definido na conf
        Const NomeProvider = "SubSonicProvider"
        ' The three courses are created one after another, each on its own. An Exit Sub in one
        ' method does not stop the next one. An exception from any of them does, because nothing
        ' in ChildRun catches it.
        CriaNovoCursoTecnicoCadCam(NomeProvider, 90135, 521, 521221)
        ' Both hotel courses share UFCD training area 811. Each course has its own reference code
        ' and its own internal code.
        CriaNovoCursoTecnicoAlojamHotel(NomeProvider, 90136, 811, 811002)
        CriaNovoCursoTecnicoManutencaoHotel(NomeProvider, 90137, 811, 811378)
    End Sub
    ''' <summary>
    ''' Creates the CAD/CAM course. It resolves subject and module IDs, returns if the course
    ''' exists, pairs each template entry with its module list, returns if a required subject is
    ''' missing, creates the course, and then writes the UFCD codes and internal code onto it.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoCadCam(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        Dim StrSQL As String = ""
        ' Filled in the same order as the dictionary, one entry per subject key.
        Dim Lista_Modulos_Molde As New List(Of String)
        Dim Lista_IDs_Modulos As New List(Of Integer)
        ' Maps each subject key to its module IDs. Add throws on a repeated key, so every key may
        ' appear only once per method.
        Dim Dic_Modulos_Molde As New Dictionary(Of Integer, List(Of Integer))
        Dim igual As Integer = 0

        ' This text is both the match key for the existence check and the name given to the new
        ' course.
        Dim NomeDoNovoCurso As String = "Técnico de CAD/CAM (A Partir De 2022/2023)"
        ' Also compared as AnoInicial in the existence check. A different value here makes courses
        ' created by earlier runs stop matching.
        Dim AnoDeEscolaridade As Integer = 10 ' Vamos sempre imaginar que existe como um curso para o 10 Ano de Collegiate do Amadores
        ' Also compared as Duracao in the existence check and passed to CriaNovoCurso. Both uses
        ' must change together, and they do, because they read this one variable.
        Dim Duracao As Integer = 3 ' vamos sempre imaginar que existe uma duração de 3 Módulos para qualquer Curso de Amadores que seja Vocacional
        ' Compared as FK_SistemaEnsino in the existence check and passed to CriaNovoCurso.
        Dim PKSistemaEnsino As Integer = 2 ' 3ºCiclo
        ' Compared as FK_NivelEnsino in the existence check and passed to CriaNovoCurso.
        Dim PKNivelEnsino As Integer = 5 ' Vocacional

        ' ver se Já existe um Curso com o nome do Vocacional que Quero inserir
        ' se já existir um ano no 10 ano e que tenha a duração de 3 anos, então não insiro nada, pois já existe

        ' criar métodos com os ids dos Moludos de cada Disciplina
        '   Disciplinas Obrigatorias
        ' L&C 
        Dim IDDisciplinaLC As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        '   Disciplinas A
        ' IEFA
        Dim IDDisciplinaIEFA As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        ' LinguaInglesaA
        Dim IDDisciplinaInglesA As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        '   Disciplinas B
        ' Social e Globalizacao
        Dim IDDisciplinaSEG As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' não sei o id dos módulos, não encontro os códigos iguais, não consigo inserilos no Set de módulos genéricos, talvez dê para inserir na verdade

        '' Existem no LC (Mas existem no LC e precisamente os iguais também para os outros cursos)
        Dim Social As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871) '?
        ' These three module lookups, together with the four subject lookups before them, run
        ' before the existence check. They therefore run on every pass, even when the course
        ' exists and the method returns without using them. The three values are used only for
        ' subject 323 at the end.
        Dim IniciacaoCiencia As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872) '?
        Dim PerformingArts As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873) '?
        '' Inglês A Existe no Inglês Até 2021/2022

        '' Social e globalização 
        '' Como Não existe no Word, então na nova Atualização, foram criados com códigos à parte aparentemente


        ' Lista de Métodos de cada Módulo
        ' Obter o ID do Curso que o Novo Curso trata com equivalente
        StrSQL = "SELECT PK_Curso "
        StrSQL += "FROM C_Curso "
        ' The same variable feeds CriaNovoCurso, so editing the name changes both the lookup and
        ' the created course. A course created earlier under the old name is then no longer found,
        ' and a second one is made. The name sits between single quotes in the SQL text, so it
        ' must contain no apostrophe.
        StrSQL += "WHERE (Nome = '" & NomeDoNovoCurso & "') AND (AnoInicial = " & AnoDeEscolaridade & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & PKSistemaEnsino & ") AND (FK_NivelEnsino = " & PKNivelEnsino & ") "
        ' GROUP BY PK_Curso gives one row per matching course. Below, only whether the row count
        ' is zero is used.
        StrSQL += "GROUP BY PK_Curso"

        ' SQL.Q is called with SQL.EmptyParam, so the query carries no parameters and every value
        ' is already part of StrSQL.
        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, _
                                           StrSQL, _
                                           SQL.EmptyParam)

        ' Any row here means a course with this exact name, start year, duration, system and level
        ' already exists, and the method returns before building or writing anything. That is what
        ' lets this update run a second time without duplicating the course. The match needs all
        ' five values, so changing any of the constants above hides a course created by an earlier
        ' run from this check, and a rerun would then create a second one.
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' Each template entry is a string split by '#', and its first field is a subject key.
        ' Every entry is followed by a Dic_Modulos_Molde.Add with that same key, for example
        ' "578#1#320##13" pairs with Add(578, ...). The second field counts 1 to 20 through this
        ' method's entries in the order they are added.
        Lista_Modulos_Molde.Add("578#1#320##13") ' 9 , Monstra Módulos do 10, 11 lodo o ano = 0 , 13 = Todos M
        '10º
        Dim IDCursoMolde As Integer

        ' The first subject does not create a New list. It reuses the one from the declarations,
        ' so nothing may be added to Lista_IDs_Modulos between its declaration and here, or those
        ' entries would also end up under key 578.
        Dim listadisc = Lista_IDs_Modulos
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086)) ' 1 Identidade, diversidade e interculturalidade > 9 Comunicação e cidadania > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087)) ' 2 Identidade, territórios e diversidade cultural > 10 Património > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088)) ' 3 Estatuto do aluno > 11 LC 

        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089)) ' 1 Identidade, diversidade e interculturalidade > 9 Comunicação e cidadania > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090)) ' 2 Identidade, territórios e diversidade cultural > 10 Património > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091)) ' 3 Estatuto do aluno > 11 LC 

        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092)) ' 1 Identidade, diversidade e interculturalidade > 9 Comunicação e cidadania > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093)) ' 2 Identidade, territórios e diversidade cultural > 10 Património > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094)) ' 3 Estatuto do aluno > 11 LC 
        ' Setting the alias to Nothing only drops this local name. The list it pointed to is the
        ' one stored in Dic_Modulos_Molde under 578 just below, and it keeps all nine entries.
        listadisc = Nothing

        ' The key must equal the first field of the "578#..." entry added for this subject.
        Dic_Modulos_Molde.Add(578, Lista_IDs_Modulos)

        ' ANO 1 ##10


        ' L&C------------------------------------------------------
        Lista_Modulos_Molde.Add("399#2#220#21#13") 'Lingua e Cultura Portuguesa 10 9,9
        ' A fresh list is made before every subject. The dictionary holds a reference to the list,
        ' not a copy. Reusing the previous list here would give the previous key and this one a
        ' single shared list, and both would grow with every Add that follows.
        Lista_IDs_Modulos = New List(Of Integer)

        Dim listadisc2 = Lista_IDs_Modulos
        ' Numbers added without DaIDModuloPeloCodigoInterno are taken as module IDs as they stand.
        ' This block therefore depends on those exact IDs existing in the target database, unlike
        ' the blocks that look modules up by internal code.
        listadisc2.Add(89)	' 1 Comunicação > '10.º Ano'	 9 Comunicação e cidadania > '10.º Ano'
        listadisc2.Add(90)	' 10 Leitura > '10.º Ano'	 10 Leitura e Escrita > 'Cursos Profissionais'
        listadisc2.Add(91)	' 11 Funções Sintáticas > '10.º Ano'	 11 Funções Sintáticas > '10.º Ano'
        listadisc2.Add(92)	' 12 Processos de Formação de Palavras > '10.º Ano'	 12 Processos de Formação de Palavras > '10.º Ano'
        listadisc2.Add(93)	' 2 Memória > '10.º Ano'	 10 Património > '10.º Ano'
        listadisc2.Add(94)	' 3 Representações sobre os Portugueses > '10.º Ano'	 2 Identidade, Territórios e Diversidade Cultural > 10 Património > '10.º Ano'
        listadisc2.Add(95)	' 4 Identidades e Diversidades Culturais > '10.º Ano'	 '
        listadisc2.Add(96)	' 5 Padrões discursivos da exposição > '10.º Ano'	 '
        listadisc2.Add(97)	' 7 Dispositivos coesivos > '10.º Ano'	 9 Ética e Deontologia profissional > 'Cursos Profissionais' < 12 Dispositivos coesivos > '10.º Ano'
        listadisc2 = Nothing
        ' The key 399 matches the first field of "399#2#220#21#13".
        Dic_Modulos_Molde.Add(399, Lista_IDs_Modulos)

        ' Inglês------------------------------------------------------
        Lista_Modulos_Molde.Add("331#3#220#21#13") 'Curso Profissional coloca no 11 e no 12 Não e a Ano que é pedido
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(98) ' 1 How are you? What are you like? > Mandatory > New CEF
        listadisc2.Add(99) '2  Your daily routines are by websites > Mandatory > New CEF
        listadisc2.Add(100) ' 3  Men, the media and the environment > Mandatory > New CEF
        listadisc2.Add(101) ' 4  Our extraordinary world > Mandatory > New CEF
        listadisc2.Add(102) ' 5  Puzzle for all generations > Mandatory > New CEF
        listadisc2.Add(103) '6  Hitting the big screen (Part I) > Mandatory > New CEF
        listadisc2.Add(104) ' 7  Hitting the big screen (Part II) > Mandatory > New CEF
        listadisc2.Add(105) ' 8  A dream destination is on show > Mandatory > New CEF
        listadisc2.Add(106) ' 9  Enjoy our show! > Mandatory > New CEF

        ' Literal IDs 98 to 106 and looked-up IDs share this list. The literal ones come first.
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6411)) '   1 Mandatory Modules - Headway 11 2017
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6412)) ' 2 Optional Modules - Flyers

        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6413)) ' 3 Optional Modules - Weathering the storm
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6414)) ' 4 Optional Modules - Peaceful protest
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6415)) ' 5 Optional Modules - CEF 11 Optional Module - Incubation of ideas
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6416)) ' 6 Optional Modules - CEF 11 Optional Module - Rite of passage
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6417)) ' 7 Optional Modules - Detective work
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(331, Lista_IDs_Modulos)

        ' IEFA---------------------------------------------------
        Lista_Modulos_Molde.Add("274#4#220#21#13") ' IEFA CM  Mandatory - New CEF > IEFA CM
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010)) ' 1 The World is a True Global Village > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011)) ' 2 The Silent Cry of the Rain Forest and the Desert > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012)) ' 3 The Different Facets of Portugal > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013)) ' 4 The World of Work > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014)) ' 5 Citizens Give Warning Cries > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015)) ' 6 The Voice of the People > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016)) ' 7 Popular Portuguese Literary Examples > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017)) ' 8 The World is Much Too Small > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018)) ' 9 Summary revision module > Mandatory > New CEF
        ' Só Manuais, não existe novas fichas
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(274, Lista_IDs_Modulos)

        ' L&C 10------------------------------------------------------
        ' L&C
        Lista_Modulos_Molde.Add("17#5#220#21#13") ' 10 > 9
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))   '1 IDT - Bom Dia, Londres... > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))   '2 IDT - Mulher Cabo Verdiana > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))   '3 IDT - Cinco Figuras de mulher elegantes e com piada > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))   '4 IDT - A Formação do Território > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))   '5 IDT - Os seniores europeus, açorianos e de Cabo Verde > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))   '6 IDT - Um Português eclético: Tomás da Fonseca > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))   '7 IDT - Chibanga > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))   '8 IDT - Futebol no Asfalto > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))   '9 IDT - Das colónias ao Mundo > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6396))   ' 10 IDT - Exposição 1 IDT - Desporto e Cultura Profissionais: Que empregos? > '10.º Ano'	 9 Comunicação e cidadania > '10.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6397))   ' 11 IDT - Exposição 6 Quartel-General do Norte de Cabo Verde > '10.º Ano'	 '
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(17, Lista_IDs_Modulos) ' Disciplina da LC

        '------------------------------------------------------
        '40
        '------------------------------------------------------
        Lista_Modulos_Molde.Add("401#6#220#21#13") '	Cultura Científica e Tecnológica CM 9,9
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325)) ' 1 Consciência Ecológica e Desenvolvimento Sustentável > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326)) ' 2 Relações entre Descritores em Textos Científicos > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327)) ' 3 A Utopia Farmacêutica > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328)) ' 4 Personagens Masculinas Camorristas > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329)) ' 5 Exposição de Ideias: A Imaginação > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)) ' 6 Textos de Solidariedade e Intervenção Social > Mandatory > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(401, Lista_IDs_Modulos)

        ' módulo 7
        Lista_Modulos_Molde.Add("333#7#220#21#13") ' Cultura Científica e Tecnológica > 12
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331)) ' 1 Crise Ecológica > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332)) ' 2 A Degradação Humana > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333)) ' 3 Desenvolvimento Sustentável > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334)) ' 4 Concepções da Natureza na História da Filosofia > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335)) ' 5 O Mecanicismo > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336)) ' 6 O Darwinismo > Mandatory > New CEF

        'S ÃO NOVOS MÓDULOs PARA O L&C
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6418)) '	7 Cultura Científica e Tecnológica CM 12 12 Módulo 7 - Vida é Luz! (2) about 5 hours ago Página da disciplina
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6419)) '	8 Cultura Científica e Tecnológica CM 12 12 Módulo 8 - Biotecnologia...Ao serviço do país! (3) about 8 hours ago Página da disciplina
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6420)) '	9 Cultura Científica e Tecnológica CM 12 12 Módulo 9 - Computadores! Oh Yeah (4) about 5 hours ago Página da disciplina

        'S ÃO NOVO E NÃO TEM À OUTROS LASTRATIVOS
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6421)) ' 10 Cultura Científica e Tecnológica CM 12 12 Módulo 10 - Uma Economia Global (5) about 22 hours ago Página da disciplina
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6422)) '	11 Cultura Científica e Tecnológica CM 12 12 Módulo 11 - Pobreza Partilhada (6) 1 day ago Página da disciplina
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6423)) '	12 Cultura Científica e Tecnológica CM 12 12 Módulo 12 - A ciência e a Tecnologia Desbravam... (7) 1 day ago Página da disciplina

        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(333, Lista_IDs_Modulos)

        ' 8 Módulo
        Lista_Modulos_Molde.Add("275#8#220#21#13") '	Cultura Científica e Tecnológica CM 11 11  > 11 
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343)) ' 1 Aves do Planeta Terra > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344)) ' 2 O Endogamismo > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345)) ' 3 O Nosso Corpo - Uma Máquina > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346)) ' 4 O Gene e o Ambiente > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347)) ' 5 O Corpo no Recinto Escolar-Espaço Exposição > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)) ' 6 Festa num Sítio Informal > Mandatory > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(275, Lista_IDs_Modulos)

        ' 9 Módulo
        Lista_Modulos_Molde.Add("20#9#220#21#13") '	Cultura Científica e Tecnológica CM 10 10 > na verdade é 11   g > 11 Recursos Minerais não renováveis > '11.º Ano'	 '
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337)) ' 1 Cladodiagrama das Aves > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338)) ' 2 Organização Piramidal da Sociedade Biológica > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339)) ' 3 Nos mecanismos do nosso corpo, exercício de funções vitais > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340)) ' 4 O Computador como fonte de conhecimentos e de informação > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341)) ' 5 Energia Interior e Energia Ambiental > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)) ' 6 Recursos Energéticos Não Renováveis > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6398)) ' 7 Processos Geológicos Internos e Externos > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6399)) ' 8 Movimentos da Crusta > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6400)) ' 9 O ciclo do carbono > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6401)) ' 10 O Sistema Solar > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6402)) ' 11 Ondas sísmicas e tsunamis > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6403)) ' 12 Sobre a origem do Universo > Optional > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(20, Lista_IDs_Modulos)

        ' Ano Bissexto não existe no molde
        ' 10 Módulo
        Lista_Modulos_Molde.Add("63#10#220##13") ' Ano Bissexto > Optional > New CEF
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(107) ' 1 The Heatwave > Mandatory > New CEF
        listadisc2.Add(108) ' 2 Race Against Time > Mandatory > New CEF
        listadisc2.Add(109) ' 3 The Train Not Taken > Mandatory > New CEF
        listadisc2.Add(110) ' 4 A Deep Trench > Mandatory > New CEF
        listadisc2.Add(111) ' 5 The Cyclops Program > Mandatory > New CEF
        listadisc2.Add(112) ' 6 Way Farther > Mandatory > New CEF
        'do ano da Ilha - Estas
        ' 1 IDT - A Segunda Vida de Hitler na Ilha > Optional > New CEF
        ' 2 IDT - Monsieur Napoleão na Ilha > Optional > New CEF
        ' 3 IDT - A Ilha de Pedra > Optional > New CEF
        ' 4 IDT - Ror e Aorgh em S. Nicolau > Optional > New CEF
        ' 5 IDT - Caras com A na Ilha Branca > Optional > New CEF
        ' 6 IDT - A Ilha Coitada > Optional > New CEF
        'do ano das Ilhas finais 
        ' 1 IDT - Ilha de Coisas > Optional > New CEF
        ' 2 IDT - Ilha Toda Verde-Amarela > Optional > New CEF
        ' 3 IDT - Ilha de Demónios > Optional > New CEF
        ' 4 IDT - Ilha dos Dragões > Optional > New CEF
        ' 5 IDT - A Menina da Ilha > Optional > New CEF
        ' 6 IDT - Ilha de Bárbaros > Optional > New CEF
        ' 7 IDT - Ilha das Lembranças > Optional > New CEF
        ' 8 IDT - Boa Viagem, Ilha > Optional > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(63, Lista_IDs_Modulos)

        ' Novas Leituras 11
        Lista_Modulos_Molde.Add("241#11#140##13") '	Novas Leituras CM 10 10 > qualque ano

        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(113)
        listadisc2.Add(114)
        listadisc2.Add(115)
        listadisc2.Add(116)
        listadisc2.Add(117)
        listadisc2.Add(118)
        listadisc2.Add(119)
        listadisc2.Add(120)
        listadisc2.Add(121)
        listadisc2.Add(122)
        listadisc2.Add(123)
        listadisc2.Add(124)
        listadisc2.Add(126)
        listadisc2.Add(127)
        listadisc2.Add(128)
        ' List keeps insertion order, so 125 ends up after 128 rather than in numeric order.
        listadisc2.Add(125)
        ' 2110 e os 8 novos módulos do Curso de América só
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6405))   '1 Módulo Segredo
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6406))   '2 Módulo Sobrevivência
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6407))   '3 Módulo América
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6408))   '4 Módulo Inland
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(241, Lista_IDs_Modulos)

        ' TICs10
        Lista_Modulos_Molde.Add("810#12#100##13") '	TIC CM 10 10  Em 201/2018 é o 9 > 9
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))   '  1 Parte A Computador > '8.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))   '  2 Parte B WORD > '8.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))   '3 Parte C EXCEL > '8.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))   ' 4 Parte  D Internet > '9.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))   ' 5 Parte E Power Point > '9.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))   ' 6 Parte F  Base de Dados > '9.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6437))  ' 1 TIC - CEF - 11 Pesquisa da Informação 9 Internet: Pesquisa 9 > '9.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6438))  ' 2  Correio Eletrónico 10 Correio Eletrónico > '10.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6439))  ' 3 Serviços de Internet 10 Serviços da Internet > '10.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6440))  ' 4 Outros Formatos 12 Outros Formatos > '12.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6441))  ' 5 Trabalhar com numa rede informática 11 Como implementar uma rede informática > '11.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6442))  ' 6 Segurança e proteção 11.º Ano	 '
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6443))  ' 7 O Computador 8 Computador > '8.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6444))  ' 8 Internet 9 Internet > '9.º Ano'
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(810, Lista_IDs_Modulos)

        ' COM 10
        Lista_Modulos_Molde.Add("354#13#200##6") '	Comunicar CM 10 10 > 9
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1929))   ' 1 Movimento the 2 E: ecologia e ecoturismo. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1930))   ' 2 Movimento the 3 S: saúde e desenvolvimento humano. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1931))   '3 Movimento the 4 P: património e turismo. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1932))   '4 Movimento the 5: A economia da cooperação. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1933))   ' 5 Movimento the 6: o empreendedorismo e a gestão. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1934))   ' 6 Movimento the 7: O Marketing - a promoção dos produtos locais. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1935))   ' 7 Técnicas auxiliares de comunicação: Os diferentes tipos de documentos alfandegários e seus objetivos. > Optional > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(354, Lista_IDs_Modulos)


        ' The CAD/CAM course's 461 entry is at position 14, with module IDs 20 to 35 added
        ' directly.
        Lista_Modulos_Molde.Add("461#14#200##6") '	Área de Integração CM 10 10 > 
        ' 12  Trabalho De Projecto I
        ' 13  Trabalho De Projecto II
        ' 14  Oferta Complementar
        ' 15  Visita De Estudo Teatro
        ' 16  Jogos Tradicionais/Expr.Corporais
        ' 17  Expressão Corporal
        ' 18  Robótica I
        ' 19  Robótica II
        ' 20  Desporto Escolar
        ' 21  Orientação Vocacional / OV
        ' 22  Orientação Vocacional / Productboard
        ' 23  Orientação Vocacional / Productoffice
        ' 24  Orientação Vocacional / Elementos Art .
        ' 25  Orientação Vocacional / DN-DL-J.Notícias
        ' 26  Orientação Vocacional / ArtDesign Carnábica
        ' 27  Orientação Vocacional / Clubes - Clube de Sustentabilidade
        ' 28  Orientação Vocacional / Clubes - Clube de Foto-Vídeo
        ' 29  Orientação Vocacional / BD
        '---------------------------------------
        ' 31  Oferta Complementar III
        ' 32  EMRC
        ' 33  Deputado por 1 Dia
        ' 34  Clube de Artes
        ' 35 Clubes: Patrulha Ecológica/AMCV
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos

        listadisc2.Add(20) '	Desporto Escolar
        listadisc2.Add(21) '	Orientação Vocacional / OV
        listadisc2.Add(22) '	Orientação Vocacional / Productboard
        listadisc2.Add(23) '	Orientação Vocacional / Productoffice
        listadisc2.Add(24) '	Orientação Vocacional / Elementos Art .
        listadisc2.Add(25) '	Orientação Vocacional / DN-DL-J.Notícias
        listadisc2.Add(26) '	Orientação Vocacional / ArtDesign Carnábica
        listadisc2.Add(27) '	Orientação Vocacional / Clubes - Clube de Sustentabilidade
        listadisc2.Add(28) '	Orientação Vocacional / Clubes - Clube de Foto-Vídeo
        listadisc2.Add(29) '	Orientação Vocacional / BD
        listadisc2.Add(30) '	Oferta Complementar III
        listadisc2.Add(31) '	EMRC
        listadisc2.Add(32) '	Deputado por 1 Dia
        listadisc2.Add(33) '	Clube de Artes
        listadisc2.Add(34) '	Clubes: Patrulha Ecológica/AMCV
        listadisc2.Add(35) '	Orientação Vocacional / Clubes - Clube de Sustentabilidade

        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(461, Lista_IDs_Modulos)

        ' Inglês Moldes
        Lista_Modulos_Molde.Add("314#15#100##6") '	Inglês CM 10 10  > 10 Anuais

        ' ver qual o Modulo que fica mais bem como o mais indicado 
        ' ver se existem mais dessa disciplina 

        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        ' Dupla
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904)) '	Cooperação e Sucesso Pessoal
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905)) '	Conhecer os meus direitos Colaboração Gestão de Conflitos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906)) '	User Manual
        ' Anuais
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875)) '1 Information
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876)) '2 Communication
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877)) '3 Migrations
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878)) '4 Money
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879)) '5 Work
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880)) '6 Pleasure
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881)) '7 Construction
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882)) '8 Transportation
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883)) '9 Self Management
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884)) '10 Consumption
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(314, Lista_IDs_Modulos)

        ' Disciplinas Obrigatórias
        If IDDisciplinaLC = 0 Then
            ' A lookup result of 0 ends the method quietly. Nothing has been written yet, because
            ' the only database call so far is the SELECT. The course is simply absent, and the
            ' next run finds no match and builds it again from the start.
            Exit Sub
        End If

        ' The four subjects looked up by negative code are registered with an empty module list,
        ' and their entries end in "#0##14".
        Lista_Modulos_Molde.Add(IDDisciplinaLC.ToString & "#16#0##14")
        ' Dictionary.Add throws ArgumentException when the key is already present. So the subject
        ' ID looked up for L&C must differ from every literal key added above (578, 399, 331, 274,
        ' 17, 401, 333, 275, 20, 63, 241, 810, 354, 461, 314) and from 323 below. For example, a
        ' lookup that returned 399 would throw here, and the course would not be created.
        Dic_Modulos_Molde.Add(IDDisciplinaLC, New List(Of Integer))


        If IDDisciplinaIEFA = 0 Then
            ' The same rule applies to the IEFA subject. The L&C entry already added is discarded
            ' together with the rest of the local lists, because nothing has been passed to
            ' CriaNovoCurso yet.
            Exit Sub
        End If

        Lista_Modulos_Molde.Add(IDDisciplinaIEFA.ToString & "#17#0##14")
        Dic_Modulos_Molde.Add(IDDisciplinaIEFA, New List(Of Integer))


        If IDDisciplinaInglesA = 0 Then
            ' A missing English A subject stops the method at this point as well. This happens
            ' after both earlier subjects were found, and still before any write.
            Exit Sub
        End If

        Lista_Modulos_Molde.Add(IDDisciplinaInglesA.ToString & "#18#0##14")
        Dic_Modulos_Molde.Add(IDDisciplinaInglesA, New List(Of Integer))


        If IDDisciplinaSEG = 0 Then ' IDDisciplinaEP
            ' The last of the four required subjects. Only when all four lookups return a value
            ' other than 0 does the method reach CriaNovoCurso.
            Exit Sub
        End If

        Lista_Modulos_Molde.Add(IDDisciplinaSEG.ToString & "#19#0##14")
        Dic_Modulos_Molde.Add(IDDisciplinaSEG, New List(Of Integer))

        ' 323 is added after the four looked-up subjects, so none of them may equal 323 either.
        Lista_Modulos_Molde.Add("323#20#600##14") ' L&C
        ' Topicos 
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Social) ' 1 IDT - Bom Dia, Londres... > Mandatory > New CEF
        listadisc2.Add(IniciacaoCiencia) '   2   IDT - Mulher Cabo Verdiana > Mandatory > New CEF
        listadisc2.Add(PerformingArts) '  3   IDT - Mulher Cabo Verdiana > Mandatory > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(323, Lista_IDs_Modulos)

        ' Lista_Modulos_Molde gives the entries in the order they were added. The keys of
        ' Dic_Modulos_Molde are exactly the first fields of those entries. The key returned for
        ' the new course is the one the UPDATE below targets. CodigoReferenciaUFCD is passed here
        ' and is also written again by the UPDATE.
        IDCursoMolde = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeDoNovoCurso, AnoDeEscolaridade, Duracao, PKSistemaEnsino, PKNivelEnsino, Lista_Modulos_Molde, Dic_Modulos_Molde, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)
        ' With the CAD/CAM arguments from ChildRun (90135, 521, 521221) this becomes UPDATE
        ' C_Curso SET AreaFormacaoUFCD = '521', CodigoReferenciaUFCD = '521221', CursoOficial = 1,
        ' CodigoInternoCurso = 90135 WHERE (PK_Curso = IDCursoMolde). The two UFCD values go in as
        ' quoted text, and the internal code as a bare number.
        StrSQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & IDCursoMolde & ")"

        ' SQL.X runs the UPDATE on the same DefaultConnectionString the SELECT used. Its result is
        ' not read.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, _
            StrSQL, _
            SQL.EmptyParam)

    End Sub

    ''' <summary>
    ''' Creates the hotel accommodation course with the same steps as the CAD/CAM method. Positions
    ''' 13 to 15 use subjects 461, 234 and 631 instead of 354, 461 and 314.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAlojamHotel(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        Dim StrSQL As String = ""
        Dim Lista_Modulos_Molde As New List(Of String)
        Dim Lista_IDs_Modulos As New List(Of Integer)
        Dim Dic_Modulos_Molde As New Dictionary(Of Integer, List(Of Integer))
        Dim igual As Integer = 0

        ' It must differ from the other two course names, or the existence check would treat this
        ' course as already created.
        Dim NomeDoNovoCurso As String = "Técnico de Alojamento Hoteleiro (A Partir De 2022/2023)"
        Dim AnoDeEscolaridade As Integer = 10 ' Vamos sempre imaginar que existe como um curso para o 10 Ano de Collegiate do Amadores
        Dim Duracao As Integer = 3 ' vamos sempre imaginar que existe uma duração de 3 Módulos para qualquer Curso de Amadores que seja Vocacional
        Dim PKSistemaEnsino As Integer = 2 ' 3ºCiclo
        Dim PKNivelEnsino As Integer = 5 ' Vocacional

        ' ver se Já existe um Curso com o nome do Vocacional que Quero inserir
        ' se já existir um ano no 10 ano e que tenha a duração de 3 anos, então não insiro nada, pois já existe

        ' criar métodos com os ids dos Moludos de cada Disciplina
        '   Disciplinas Obrigatorias
        ' L&C 
        Dim IDDisciplinaLC As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        '   Disciplinas A
        ' IEFA
        Dim IDDisciplinaIEFA As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        ' LinguaInglesaA
        Dim IDDisciplinaInglesA As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        '   Disciplinas B
        ' Social e Globalizacao
        Dim IDDisciplinaSEG As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' não sei o id dos módulos, não encontro os códigos iguais, não consigo inserilos no Set de módulos genéricos, talvez dê para inserir na verdade

        '' Existem no LC (Mas existem no LC e precisamente os iguais também para os outros cursos)
        Dim Social As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871) '?
        Dim IniciacaoCiencia As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872) '?
        Dim PerformingArts As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873) '?
        '' Inglês A Existe no Inglês Até 2021/2022

        '' Social e globalização 
        '' Como Não existe no Word, então na nova Atualização, foram criados com códigos à parte aparentemente


        ' Lista de Métodos de cada Módulo
        ' Obter o ID do Curso que o Novo Curso trata com equivalente
        StrSQL = "SELECT PK_Curso "
        StrSQL += "FROM C_Curso "
        ' Apart from Nome, this WHERE clause is the same as in the other two methods. AnoInicial,
        ' Duracao and both foreign keys come from the constants at the top of this method.
        StrSQL += "WHERE (Nome = '" & NomeDoNovoCurso & "') AND (AnoInicial = " & AnoDeEscolaridade & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & PKSistemaEnsino & ") AND (FK_NivelEnsino = " & PKNivelEnsino & ") "
        StrSQL += "GROUP BY PK_Curso"

        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, _
                                           StrSQL, _
                                           SQL.EmptyParam)

        ' Same guard as in the CAD/CAM method. A matching course stops the method before any
        ' write. CriaNovoCurso and the UPDATE below run as two separate statements. If an earlier
        ' run created the course but never reached the UPDATE, this check still finds the course
        ' and returns, so a rerun does not go back and set the UFCD codes.
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' Each entry's first field must equal the dictionary key added for it; here that is 578.
        ' In this method the second field again counts 1 to 20.
        Lista_Modulos_Molde.Add("578#1#320##13") ' 9 , Monstra Módulos do 10, 11 lodo o ano = 0 , 13 = Todos M
        '10º
        Dim IDCursoMolde As Integer

        ' As in the CAD/CAM method, the 578 block fills the list created in the declarations.
        ' Every later block replaces Lista_IDs_Modulos with a new list before adding to it.
        Dim listadisc = Lista_IDs_Modulos
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086)) ' 1 Identidade, diversidade e interculturalidade > 9 Comunicação e cidadania > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087)) ' 2 Identidade, territórios e diversidade cultural > 10 Património > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088)) ' 3 Estatuto do aluno > 11 LC 

        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089)) ' 1 Identidade, diversidade e interculturalidade > 9 Comunicação e cidadania > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090)) ' 2 Identidade, territórios e diversidade cultural > 10 Património > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091)) ' 3 Estatuto do aluno > 11 LC 

        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092)) ' 1 Identidade, diversidade e interculturalidade > 9 Comunicação e cidadania > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093)) ' 2 Identidade, territórios e diversidade cultural > 10 Património > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094)) ' 3 Estatuto do aluno > 11 LC 
        ' Clearing listadisc leaves the list itself intact. The dictionary entry that follows
        ' still receives the nine IDs through Lista_IDs_Modulos.
        listadisc = Nothing

        ' This stores the list that was filled through listadisc under 578. Clearing the alias
        ' just before does not empty it.
        Dic_Modulos_Molde.Add(578, Lista_IDs_Modulos)

        ' ANO 1 ##10


        ' L&C------------------------------------------------------
        Lista_Modulos_Molde.Add("399#2#220#21#13") 'Lingua e Cultura Portuguesa 10 9,9
        ' A new list for each subject keeps the module sets apart. Each dictionary entry points at
        ' the list object itself, so a shared list would put every later module under every
        ' earlier key as well.
        Lista_IDs_Modulos = New List(Of Integer)

        Dim listadisc2 = Lista_IDs_Modulos
        ' Literal module IDs 89 to 97 are used directly. The same IDs appear in all three methods.
        listadisc2.Add(89)	' 1 Comunicação > '10.º Ano'	 9 Comunicação e cidadania > '10.º Ano'
        listadisc2.Add(90)	' 10 Leitura > '10.º Ano'	 10 Leitura e Escrita > 'Cursos Profissionais'
        listadisc2.Add(91)	' 11 Funções Sintáticas > '10.º Ano'	 11 Funções Sintáticas > '10.º Ano'
        listadisc2.Add(92)	' 12 Processos de Formação de Palavras > '10.º Ano'	 12 Processos de Formação de Palavras > '10.º Ano'
        listadisc2.Add(93)	' 2 Memória > '10.º Ano'	 10 Património > '10.º Ano'
        listadisc2.Add(94)	' 3 Representações sobre os Portugueses > '10.º Ano'	 2 Identidade, Territórios e Diversidade Cultural > 10 Património > '10.º Ano'
        listadisc2.Add(95)	' 4 Identidades e Diversidades Culturais > '10.º Ano'	 '
        listadisc2.Add(96)	' 5 Padrões discursivos da exposição > '10.º Ano'	 '
        listadisc2.Add(97)	' 7 Dispositivos coesivos > '10.º Ano'	 9 Ética e Deontologia profissional > 'Cursos Profissionais' < 12 Dispositivos coesivos > '10.º Ano'
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(399, Lista_IDs_Modulos)

        ' Inglês------------------------------------------------------
        Lista_Modulos_Molde.Add("331#3#220#21#13") 'Curso Profissional coloca no 11 e no 12 Não e a Ano que é pedido
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(98) ' 1 How are you? What are you like? > Mandatory > New CEF
        listadisc2.Add(99) '2  Your daily routines are by websites > Mandatory > New CEF
        listadisc2.Add(100) ' 3  Men, the media and the environment > Mandatory > New CEF
        listadisc2.Add(101) ' 4  Our extraordinary world > Mandatory > New CEF
        listadisc2.Add(102) ' 5  Puzzle for all generations > Mandatory > New CEF
        listadisc2.Add(103) '6  Hitting the big screen (Part I) > Mandatory > New CEF
        listadisc2.Add(104) ' 7  Hitting the big screen (Part II) > Mandatory > New CEF
        listadisc2.Add(105) ' 8  A dream destination is on show > Mandatory > New CEF
        listadisc2.Add(106) ' 9  Enjoy our show! > Mandatory > New CEF

        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6411)) '   1 Mandatory Modules - Headway 11 2017
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6412)) ' 2 Optional Modules - Flyers

        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6413)) ' 3 Optional Modules - Weathering the storm
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6414)) ' 4 Optional Modules - Peaceful protest
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6415)) ' 5 Optional Modules - CEF 11 Optional Module - Incubation of ideas
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6416)) ' 6 Optional Modules - CEF 11 Optional Module - Rite of passage
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6417)) ' 7 Optional Modules - Detective work
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(331, Lista_IDs_Modulos)

        ' IEFA---------------------------------------------------
        Lista_Modulos_Molde.Add("274#4#220#21#13") ' IEFA CM  Mandatory - New CEF > IEFA CM
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010)) ' 1 The World is a True Global Village > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011)) ' 2 The Silent Cry of the Rain Forest and the Desert > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012)) ' 3 The Different Facets of Portugal > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013)) ' 4 The World of Work > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014)) ' 5 Citizens Give Warning Cries > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015)) ' 6 The Voice of the People > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016)) ' 7 Popular Portuguese Literary Examples > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017)) ' 8 The World is Much Too Small > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018)) ' 9 Summary revision module > Mandatory > New CEF
        ' Só Manuais, não existe novas fichas
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(274, Lista_IDs_Modulos)

        ' L&C 10------------------------------------------------------
        ' L&C
        Lista_Modulos_Molde.Add("17#5#220#21#13") ' 10 > 9
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))   '1 IDT - Bom Dia, Londres... > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))   '2 IDT - Mulher Cabo Verdiana > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))   '3 IDT - Cinco Figuras de mulher elegantes e com piada > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))   '4 IDT - A Formação do Território > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))   '5 IDT - Os seniores europeus, açorianos e de Cabo Verde > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))   '6 IDT - Um Português eclético: Tomás da Fonseca > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))   '7 IDT - Chibanga > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))   '8 IDT - Futebol no Asfalto > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))   '9 IDT - Das colónias ao Mundo > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6396))   ' 10 IDT - Exposição 1 IDT - Desporto e Cultura Profissionais: Que empregos? > '10.º Ano'	 9 Comunicação e cidadania > '10.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6397))   ' 11 IDT - Exposição 6 Quartel-General do Norte de Cabo Verde > '10.º Ano'	 '
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(17, Lista_IDs_Modulos) ' Disciplina da LC

        '------------------------------------------------------
        '40
        '------------------------------------------------------
        Lista_Modulos_Molde.Add("401#6#220#21#13") '	Cultura Científica e Tecnológica CM 9,9
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325)) ' 1 Consciência Ecológica e Desenvolvimento Sustentável > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326)) ' 2 Relações entre Descritores em Textos Científicos > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327)) ' 3 A Utopia Farmacêutica > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328)) ' 4 Personagens Masculinas Camorristas > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329)) ' 5 Exposição de Ideias: A Imaginação > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)) ' 6 Textos de Solidariedade e Intervenção Social > Mandatory > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(401, Lista_IDs_Modulos)

        ' módulo 7
        Lista_Modulos_Molde.Add("333#7#220#21#13") ' Cultura Científica e Tecnológica > 12
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331)) ' 1 Crise Ecológica > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332)) ' 2 A Degradação Humana > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333)) ' 3 Desenvolvimento Sustentável > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334)) ' 4 Concepções da Natureza na História da Filosofia > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335)) ' 5 O Mecanicismo > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336)) ' 6 O Darwinismo > Mandatory > New CEF

        'S ÃO NOVOS MÓDULOs PARA O L&C
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6418)) '	7 Cultura Científica e Tecnológica CM 12 12 Módulo 7 - Vida é Luz! (2) about 5 hours ago Página da disciplina
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6419)) '	8 Cultura Científica e Tecnológica CM 12 12 Módulo 8 - Biotecnologia...Ao serviço do país! (3) about 8 hours ago Página da disciplina
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6420)) '	9 Cultura Científica e Tecnológica CM 12 12 Módulo 9 - Computadores! Oh Yeah (4) about 5 hours ago Página da disciplina

        'S ÃO NOVO E NÃO TEM À OUTROS LASTRATIVOS
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6421)) ' 10 Cultura Científica e Tecnológica CM 12 12 Módulo 10 - Uma Economia Global (5) about 22 hours ago Página da disciplina
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6422)) '	11 Cultura Científica e Tecnológica CM 12 12 Módulo 11 - Pobreza Partilhada (6) 1 day ago Página da disciplina
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6423)) '	12 Cultura Científica e Tecnológica CM 12 12 Módulo 12 - A ciência e a Tecnologia Desbravam... (7) 1 day ago Página da disciplina

        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(333, Lista_IDs_Modulos)

        ' 8 Módulo
        Lista_Modulos_Molde.Add("275#8#220#21#13") '	Cultura Científica e Tecnológica CM 11 11  > 11 
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343)) ' 1 Aves do Planeta Terra > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344)) ' 2 O Endogamismo > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345)) ' 3 O Nosso Corpo - Uma Máquina > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346)) ' 4 O Gene e o Ambiente > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347)) ' 5 O Corpo no Recinto Escolar-Espaço Exposição > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)) ' 6 Festa num Sítio Informal > Mandatory > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(275, Lista_IDs_Modulos)

        ' 9 Módulo
        Lista_Modulos_Molde.Add("20#9#220#21#13") '	Cultura Científica e Tecnológica CM 10 10 > na verdade é 11   g > 11 Recursos Minerais não renováveis > '11.º Ano'	 '
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337)) ' 1 Cladodiagrama das Aves > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338)) ' 2 Organização Piramidal da Sociedade Biológica > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339)) ' 3 Nos mecanismos do nosso corpo, exercício de funções vitais > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340)) ' 4 O Computador como fonte de conhecimentos e de informação > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341)) ' 5 Energia Interior e Energia Ambiental > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)) ' 6 Recursos Energéticos Não Renováveis > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6398)) ' 7 Processos Geológicos Internos e Externos > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6399)) ' 8 Movimentos da Crusta > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6400)) ' 9 O ciclo do carbono > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6401)) ' 10 O Sistema Solar > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6402)) ' 11 Ondas sísmicas e tsunamis > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6403)) ' 12 Sobre a origem do Universo > Optional > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(20, Lista_IDs_Modulos)

        ' Ano Bissexto não existe no molde
        ' 10 Módulo
        Lista_Modulos_Molde.Add("63#10#220##13") ' Ano Bissexto > Optional > New CEF
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(107) ' 1 The Heatwave > Mandatory > New CEF
        listadisc2.Add(108) ' 2 Race Against Time > Mandatory > New CEF
        listadisc2.Add(109) ' 3 The Train Not Taken > Mandatory > New CEF
        listadisc2.Add(110) ' 4 A Deep Trench > Mandatory > New CEF
        listadisc2.Add(111) ' 5 The Cyclops Program > Mandatory > New CEF
        listadisc2.Add(112) ' 6 Way Farther > Mandatory > New CEF
        'do ano da Ilha - Estas
        ' 1 IDT - A Segunda Vida de Hitler na Ilha > Optional > New CEF
        ' 2 IDT - Monsieur Napoleão na Ilha > Optional > New CEF
        ' 3 IDT - A Ilha de Pedra > Optional > New CEF
        ' 4 IDT - Ror e Aorgh em S. Nicolau > Optional > New CEF
        ' 5 IDT - Caras com A na Ilha Branca > Optional > New CEF
        ' 6 IDT - A Ilha Coitada > Optional > New CEF
        'do ano das Ilhas finais 
        ' 1 IDT - Ilha de Coisas > Optional > New CEF
        ' 2 IDT - Ilha Toda Verde-Amarela > Optional > New CEF
        ' 3 IDT - Ilha de Demónios > Optional > New CEF
        ' 4 IDT - Ilha dos Dragões > Optional > New CEF
        ' 5 IDT - A Menina da Ilha > Optional > New CEF
        ' 6 IDT - Ilha de Bárbaros > Optional > New CEF
        ' 7 IDT - Ilha das Lembranças > Optional > New CEF
        ' 8 IDT - Boa Viagem, Ilha > Optional > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(63, Lista_IDs_Modulos)

        ' Novas Leituras 11
        Lista_Modulos_Molde.Add("241#11#140##13") '	Novas Leituras CM 10 10 > qualque ano

        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(113)
        listadisc2.Add(114)
        listadisc2.Add(115)
        listadisc2.Add(116)
        listadisc2.Add(117)
        listadisc2.Add(118)
        listadisc2.Add(119)
        listadisc2.Add(120)
        listadisc2.Add(121)
        listadisc2.Add(122)
        listadisc2.Add(123)
        listadisc2.Add(124)
        listadisc2.Add(126)
        listadisc2.Add(127)
        listadisc2.Add(128)
        ' The order here matches the CAD/CAM method: 113 to 124, then 126 to 128, then 125.
        listadisc2.Add(125)
        ' 2110 e os 8 novos módulos do Curso de América só
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6405))   '1 Módulo Segredo
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6406))   '2 Módulo Sobrevivência
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6407))   '3 Módulo América
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6408))   '4 Módulo Inland
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(241, Lista_IDs_Modulos)

        ' TICs10
        Lista_Modulos_Molde.Add("810#12#100##13") '	TIC CM 10 10  Em 201/2018 é o 9 > 9
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))   '  1 Parte A Computador > '8.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))   '  2 Parte B WORD > '8.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))   '3 Parte C EXCEL > '8.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))   ' 4 Parte  D Internet > '9.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))   ' 5 Parte E Power Point > '9.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))   ' 6 Parte F  Base de Dados > '9.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6437))  ' 1 TIC - CEF - 11 Pesquisa da Informação 9 Internet: Pesquisa 9 > '9.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6438))  ' 2  Correio Eletrónico 10 Correio Eletrónico > '10.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6439))  ' 3 Serviços de Internet 10 Serviços da Internet > '10.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6440))  ' 4 Outros Formatos 12 Outros Formatos > '12.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6441))  ' 5 Trabalhar com numa rede informática 11 Como implementar uma rede informática > '11.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6442))  ' 6 Segurança e proteção 11.º Ano	 '
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6443))  ' 7 O Computador 8 Computador > '8.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6444))  ' 8 Internet 9 Internet > '9.º Ano'
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(810, Lista_IDs_Modulos)

        ' COM 10
        Lista_Modulos_Molde.Add("461#13#200##6") '	Comunicar CM 10 10 > 9
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(20)
        listadisc2.Add(21)
        listadisc2.Add(22)
        listadisc2.Add(23)
        listadisc2.Add(24)
        listadisc2.Add(25)
        listadisc2.Add(26)
        listadisc2.Add(27)
        listadisc2.Add(28)
        listadisc2.Add(29)
        listadisc2.Add(30)
        listadisc2.Add(31)
        listadisc2.Add(32)
        listadisc2.Add(33)
        listadisc2.Add(34)
        listadisc2.Add(35)
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(461, Lista_IDs_Modulos)

        ' 234 appears only in this course. Its module IDs 36 to 43 are used directly, without
        ' lookup.
        Lista_Modulos_Molde.Add("234#14#200##6") '	Área de Integração CM 10 10 > 
        ' ver se existem almterantiuvos 
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(36)
        listadisc2.Add(37)
        listadisc2.Add(38)
        listadisc2.Add(39)
        listadisc2.Add(40)
        listadisc2.Add(41)
        listadisc2.Add(42)
        listadisc2.Add(43)
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(234, Lista_IDs_Modulos)


        ' Inglês Moldes
        Lista_Modulos_Molde.Add("631#15#100##6") '	Inglês CM 10 10  > 10 Anuais

        ' ver qual o Modulo que fica mais bem como o mais indicado 
        ' ver se existem mais dessa disciplina 

        Lista_IDs_Modulos = New List(Of Integer)
        ' The 631 list uses internal codes 3963 to 3969 and 6891 to 6892. Neither of the other two
        ' courses includes subject 631.
        listadisc2 = Lista_IDs_Modulos
        ' Dupla
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3963)) '	Módulo 1 - It's rock ‘n’ roll
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3964)) '2	Módulo 2 - Teen spirit
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3965)) '3	Módulo 3 - More than friends
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3966)) '4	Módulo 4 - Get your cash together
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3967)) '5	Módulo 5 - They moved away
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3968)) '6	Módulo 6 - The masks of life
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3969)) '7	Módulo 7 – A little social conscience
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6891)) '8	Teen Spirit (Part II)
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6892)) '9	It´s Rock ‘n´ roll (Part II)

        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(631, Lista_IDs_Modulos)

        ' Disciplinas Obrigatórias
        If IDDisciplinaLC = 0 Then
            ' Returning here leaves the database unchanged for this course. The lists built so far
            ' are local and are dropped, and ChildRun carries on with the hotel maintenance
            ' course.
            Exit Sub
        End If

        ' As in the CAD/CAM method, the looked-up L&C subject gets an empty module list under its
        ' own ID.
        Lista_Modulos_Molde.Add(IDDisciplinaLC.ToString & "#16#0##14")
        ' The same duplicate-key rule applies to the keys of this method: 578, 399, 331, 274, 17,
        ' 401, 333, 275, 20, 63, 241, 810, 461, 234 and 631, and 323 after these four. A looked-up
        ' ID equal to any of them makes Add throw before CriaNovoCurso is reached.
        Dic_Modulos_Molde.Add(IDDisciplinaLC, New List(Of Integer))


        If IDDisciplinaIEFA = 0 Then
            Exit Sub
        End If

        Lista_Modulos_Molde.Add(IDDisciplinaIEFA.ToString & "#17#0##14")
        Dic_Modulos_Molde.Add(IDDisciplinaIEFA, New List(Of Integer))


        If IDDisciplinaInglesA = 0 Then
            Exit Sub
        End If

        Lista_Modulos_Molde.Add(IDDisciplinaInglesA.ToString & "#18#0##14")
        Dic_Modulos_Molde.Add(IDDisciplinaInglesA, New List(Of Integer))


        If IDDisciplinaSEG = 0 Then ' IDDisciplinaEP
            Exit Sub
        End If

        Lista_Modulos_Molde.Add(IDDisciplinaSEG.ToString & "#19#0##14")
        Dic_Modulos_Molde.Add(IDDisciplinaSEG, New List(Of Integer))

        ' The 323 entry is the last one and uses the three modules resolved before the existence
        ' check.
        Lista_Modulos_Molde.Add("323#20#600##14") ' L&C
        ' Topicos 
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Social) ' 1 IDT - Bom Dia, Londres... > Mandatory > New CEF
        listadisc2.Add(IniciacaoCiencia) '   2   IDT - Mulher Cabo Verdiana > Mandatory > New CEF
        listadisc2.Add(PerformingArts) '  3   IDT - Mulher Cabo Verdiana > Mandatory > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(323, Lista_IDs_Modulos)

        ' Same call as in the CAD/CAM method, with this method's name and lists. The returned key
        ' becomes the WHERE value of the UPDATE that follows.
        IDCursoMolde = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeDoNovoCurso, AnoDeEscolaridade, Duracao, PKSistemaEnsino, PKNivelEnsino, Lista_Modulos_Molde, Dic_Modulos_Molde, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)
        ' With the accommodation arguments (90136, 811, 811002) the SET part reads
        ' AreaFormacaoUFCD = '811', CodigoReferenciaUFCD = '811002', CursoOficial = 1,
        ' CodigoInternoCurso = 90136. It applies only to the row whose key CriaNovoCurso just
        ' returned.
        StrSQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & IDCursoMolde & ")"

        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, _
            StrSQL, _
            SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Creates the hotel maintenance course with the same steps. Positions 13 and 14 use subjects
    ''' 316 and 461, and there is no entry at position 15.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoManutencaoHotel(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        Dim StrSQL As String = ""
        Dim Lista_Modulos_Molde As New List(Of String)
        Dim Lista_IDs_Modulos As New List(Of Integer)
        Dim Dic_Modulos_Molde As New Dictionary(Of Integer, List(Of Integer))
        Dim igual As Integer = 0

        ' Of the values the existence check compares, only this name sets this course apart from
        ' the other two.
        Dim NomeDoNovoCurso As String = "Técnico de Manutenção - Hotelaria (A Partir De 2022/2023)"
        Dim AnoDeEscolaridade As Integer = 10 ' Vamos sempre imaginar que existe como um curso para o 10 Ano de Collegiate do Amadores
        Dim Duracao As Integer = 3 ' vamos sempre imaginar que existe uma duração de 3 Módulos para qualquer Curso de Amadores que seja Vocacional
        Dim PKSistemaEnsino As Integer = 2 ' 3ºCiclo
        Dim PKNivelEnsino As Integer = 5 ' Vocacional

        ' ver se Já existe um Curso com o nome do Vocacional que Quero inserir
        ' se já existir um ano no 10 ano e que tenha a duração de 3 anos, então não insiro nada, pois já existe

        ' criar métodos com os ids dos Moludos de cada Disciplina
        '   Disciplinas Obrigatorias
        ' L&C 
        Dim IDDisciplinaLC As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        '   Disciplinas A
        ' IEFA
        Dim IDDisciplinaIEFA As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        ' LinguaInglesaA
        Dim IDDisciplinaInglesA As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        '   Disciplinas B
        ' Social e Globalizacao
        Dim IDDisciplinaSEG As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' não sei o id dos módulos, não encontro os códigos iguais, não consigo inserilos no Set de módulos genéricos, talvez dê para inserir na verdade

        '' Existem no LC (Mas existem no LC e precisamente os iguais também para os outros cursos)
        Dim Social As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871) '?
        Dim IniciacaoCiencia As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872) '?
        Dim PerformingArts As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873) '?
        '' Inglês A Existe no Inglês Até 2021/2022

        '' Social e globalização 
        '' Como Não existe no Word, então na nova Atualização, foram criados com códigos à parte aparentemente


        ' Lista de Métodos de cada Módulo
        ' Obter o ID do Curso que o Novo Curso trata com equivalente
        StrSQL = "SELECT PK_Curso "
        StrSQL += "FROM C_Curso "
        ' The maintenance name contains a hyphen and a slash, which are plain text inside the
        ' quoted literal. An apostrophe would end the literal early.
        StrSQL += "WHERE (Nome = '" & NomeDoNovoCurso & "') AND (AnoInicial = " & AnoDeEscolaridade & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & PKSistemaEnsino & ") AND (FK_NivelEnsino = " & PKNivelEnsino & ") "
        StrSQL += "GROUP BY PK_Curso"

        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, _
                                           StrSQL, _
                                           SQL.EmptyParam)

        ' Of the five values checked, only the name differs between the three methods. The other
        ' four are the same 10, 3, 2 and 5 in all of them. So the hotel maintenance course never
        ' matches the CAD/CAM or accommodation course, and each of the three is guarded on its
        ' own.
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' The first field pairs with the dictionary key 578 added after the list. In this method
        ' the second field runs 1 to 14 and then 16 to 20.
        Lista_Modulos_Molde.Add("578#1#320##13") ' 9 , Monstra Módulos do 10, 11 lodo o ano = 0 , 13 = Todos M
        '10º
        Dim IDCursoMolde As Integer

        Dim listadisc = Lista_IDs_Modulos
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086)) ' 1 Identidade, diversidade e interculturalidade > 9 Comunicação e cidadania > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087)) ' 2 Identidade, territórios e diversidade cultural > 10 Património > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088)) ' 3 Estatuto do aluno > 11 LC 

        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089)) ' 1 Identidade, diversidade e interculturalidade > 9 Comunicação e cidadania > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090)) ' 2 Identidade, territórios e diversidade cultural > 10 Património > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091)) ' 3 Estatuto do aluno > 11 LC 

        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092)) ' 1 Identidade, diversidade e interculturalidade > 9 Comunicação e cidadania > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093)) ' 2 Identidade, territórios e diversidade cultural > 10 Património > '10.º Ano'
        listadisc.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094)) ' 3 Estatuto do aluno > 11 LC 
        listadisc = Nothing

        ' The list stored under 578 is the one filled through listadisc. Later blocks never add to
        ' it again.
        Dic_Modulos_Molde.Add(578, Lista_IDs_Modulos)

        ' ANO 1 ##10


        ' L&C------------------------------------------------------
        Lista_Modulos_Molde.Add("399#2#220#21#13") 'Lingua e Cultura Portuguesa 10 9,9
        ' A new list starts here, for the same reason as in the other two methods. The list object
        ' stored under 578 must not be touched again once it has been added to the dictionary.
        Lista_IDs_Modulos = New List(Of Integer)

        Dim listadisc2 = Lista_IDs_Modulos
        ' Module IDs 89 to 97 are added unchanged, in the same order as in the other two courses.
        listadisc2.Add(89)	' 1 Comunicação > '10.º Ano'	 9 Comunicação e cidadania > '10.º Ano'
        listadisc2.Add(90)	' 10 Leitura > '10.º Ano'	 10 Leitura e Escrita > 'Cursos Profissionais'
        listadisc2.Add(91)	' 11 Funções Sintáticas > '10.º Ano'	 11 Funções Sintáticas > '10.º Ano'
        listadisc2.Add(92)	' 12 Processos de Formação de Palavras > '10.º Ano'	 12 Processos de Formação de Palavras > '10.º Ano'
        listadisc2.Add(93)	' 2 Memória > '10.º Ano'	 10 Património > '10.º Ano'
        listadisc2.Add(94)	' 3 Representações sobre os Portugueses > '10.º Ano'	 2 Identidade, Territórios e Diversidade Cultural > 10 Património > '10.º Ano'
        listadisc2.Add(95)	' 4 Identidades e Diversidades Culturais > '10.º Ano'	 '
        listadisc2.Add(96)	' 5 Padrões discursivos da exposição > '10.º Ano'	 '
        listadisc2.Add(97)	' 7 Dispositivos coesivos > '10.º Ano'	 9 Ética e Deontologia profissional > 'Cursos Profissionais' < 12 Dispositivos coesivos > '10.º Ano'
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(399, Lista_IDs_Modulos)

        ' Inglês------------------------------------------------------
        Lista_Modulos_Molde.Add("331#3#220#21#13") 'Curso Profissional coloca no 11 e no 12 Não e a Ano que é pedido
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(98) ' 1 How are you? What are you like? > Mandatory > New CEF
        listadisc2.Add(99) '2  Your daily routines are by websites > Mandatory > New CEF
        listadisc2.Add(100) ' 3  Men, the media and the environment > Mandatory > New CEF
        listadisc2.Add(101) ' 4  Our extraordinary world > Mandatory > New CEF
        listadisc2.Add(102) ' 5  Puzzle for all generations > Mandatory > New CEF
        listadisc2.Add(103) '6  Hitting the big screen (Part I) > Mandatory > New CEF
        listadisc2.Add(104) ' 7  Hitting the big screen (Part II) > Mandatory > New CEF
        listadisc2.Add(105) ' 8  A dream destination is on show > Mandatory > New CEF
        listadisc2.Add(106) ' 9  Enjoy our show! > Mandatory > New CEF

        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6411)) '   1 Mandatory Modules - Headway 11 2017
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6412)) ' 2 Optional Modules - Flyers

        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6413)) ' 3 Optional Modules - Weathering the storm
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6414)) ' 4 Optional Modules - Peaceful protest
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6415)) ' 5 Optional Modules - CEF 11 Optional Module - Incubation of ideas
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6416)) ' 6 Optional Modules - CEF 11 Optional Module - Rite of passage
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6417)) ' 7 Optional Modules - Detective work
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(331, Lista_IDs_Modulos)

        ' IEFA---------------------------------------------------
        Lista_Modulos_Molde.Add("274#4#220#21#13") ' IEFA CM  Mandatory - New CEF > IEFA CM
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010)) ' 1 The World is a True Global Village > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011)) ' 2 The Silent Cry of the Rain Forest and the Desert > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012)) ' 3 The Different Facets of Portugal > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013)) ' 4 The World of Work > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014)) ' 5 Citizens Give Warning Cries > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015)) ' 6 The Voice of the People > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016)) ' 7 Popular Portuguese Literary Examples > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017)) ' 8 The World is Much Too Small > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018)) ' 9 Summary revision module > Mandatory > New CEF
        ' Só Manuais, não existe novas fichas
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(274, Lista_IDs_Modulos)

        ' L&C 10------------------------------------------------------
        ' L&C
        Lista_Modulos_Molde.Add("17#5#220#21#13") ' 10 > 9
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))   '1 IDT - Bom Dia, Londres... > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))   '2 IDT - Mulher Cabo Verdiana > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))   '3 IDT - Cinco Figuras de mulher elegantes e com piada > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))   '4 IDT - A Formação do Território > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))   '5 IDT - Os seniores europeus, açorianos e de Cabo Verde > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))   '6 IDT - Um Português eclético: Tomás da Fonseca > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))   '7 IDT - Chibanga > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))   '8 IDT - Futebol no Asfalto > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))   '9 IDT - Das colónias ao Mundo > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6396))   ' 10 IDT - Exposição 1 IDT - Desporto e Cultura Profissionais: Que empregos? > '10.º Ano'	 9 Comunicação e cidadania > '10.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6397))   ' 11 IDT - Exposição 6 Quartel-General do Norte de Cabo Verde > '10.º Ano'	 '
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(17, Lista_IDs_Modulos) ' Disciplina da LC

        '------------------------------------------------------
        '40
        '------------------------------------------------------
        Lista_Modulos_Molde.Add("401#6#220#21#13") '	Cultura Científica e Tecnológica CM 9,9
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325)) ' 1 Consciência Ecológica e Desenvolvimento Sustentável > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326)) ' 2 Relações entre Descritores em Textos Científicos > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327)) ' 3 A Utopia Farmacêutica > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328)) ' 4 Personagens Masculinas Camorristas > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329)) ' 5 Exposição de Ideias: A Imaginação > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)) ' 6 Textos de Solidariedade e Intervenção Social > Mandatory > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(401, Lista_IDs_Modulos)

        ' módulo 7
        Lista_Modulos_Molde.Add("333#7#220#21#13") ' Cultura Científica e Tecnológica > 12
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331)) ' 1 Crise Ecológica > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332)) ' 2 A Degradação Humana > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333)) ' 3 Desenvolvimento Sustentável > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334)) ' 4 Concepções da Natureza na História da Filosofia > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335)) ' 5 O Mecanicismo > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336)) ' 6 O Darwinismo > Mandatory > New CEF

        'S ÃO NOVOS MÓDULOs PARA O L&C
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6418)) '	7 Cultura Científica e Tecnológica CM 12 12 Módulo 7 - Vida é Luz! (2) about 5 hours ago Página da disciplina
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6419)) '	8 Cultura Científica e Tecnológica CM 12 12 Módulo 8 - Biotecnologia...Ao serviço do país! (3) about 8 hours ago Página da disciplina
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6420)) '	9 Cultura Científica e Tecnológica CM 12 12 Módulo 9 - Computadores! Oh Yeah (4) about 5 hours ago Página da disciplina

        'S ÃO NOVO E NÃO TEM À OUTROS LASTRATIVOS
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6421)) ' 10 Cultura Científica e Tecnológica CM 12 12 Módulo 10 - Uma Economia Global (5) about 22 hours ago Página da disciplina
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6422)) '	11 Cultura Científica e Tecnológica CM 12 12 Módulo 11 - Pobreza Partilhada (6) 1 day ago Página da disciplina
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6423)) '	12 Cultura Científica e Tecnológica CM 12 12 Módulo 12 - A ciência e a Tecnologia Desbravam... (7) 1 day ago Página da disciplina

        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(333, Lista_IDs_Modulos)

        ' 8 Módulo
        Lista_Modulos_Molde.Add("275#8#220#21#13") '	Cultura Científica e Tecnológica CM 11 11  > 11 
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343)) ' 1 Aves do Planeta Terra > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344)) ' 2 O Endogamismo > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345)) ' 3 O Nosso Corpo - Uma Máquina > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346)) ' 4 O Gene e o Ambiente > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347)) ' 5 O Corpo no Recinto Escolar-Espaço Exposição > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)) ' 6 Festa num Sítio Informal > Mandatory > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(275, Lista_IDs_Modulos)

        ' 9 Módulo
        Lista_Modulos_Molde.Add("20#9#220#21#13") '	Cultura Científica e Tecnológica CM 10 10 > na verdade é 11   g > 11 Recursos Minerais não renováveis > '11.º Ano'	 '
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337)) ' 1 Cladodiagrama das Aves > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338)) ' 2 Organização Piramidal da Sociedade Biológica > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339)) ' 3 Nos mecanismos do nosso corpo, exercício de funções vitais > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340)) ' 4 O Computador como fonte de conhecimentos e de informação > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341)) ' 5 Energia Interior e Energia Ambiental > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)) ' 6 Recursos Energéticos Não Renováveis > Mandatory > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6398)) ' 7 Processos Geológicos Internos e Externos > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6399)) ' 8 Movimentos da Crusta > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6400)) ' 9 O ciclo do carbono > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6401)) ' 10 O Sistema Solar > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6402)) ' 11 Ondas sísmicas e tsunamis > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6403)) ' 12 Sobre a origem do Universo > Optional > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(20, Lista_IDs_Modulos)

        ' Ano Bissexto não existe no molde
        ' 10 Módulo
        Lista_Modulos_Molde.Add("63#10#220##13") ' Ano Bissexto > Optional > New CEF
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(107) ' 1 The Heatwave > Mandatory > New CEF
        listadisc2.Add(108) ' 2 Race Against Time > Mandatory > New CEF
        listadisc2.Add(109) ' 3 The Train Not Taken > Mandatory > New CEF
        listadisc2.Add(110) ' 4 A Deep Trench > Mandatory > New CEF
        listadisc2.Add(111) ' 5 The Cyclops Program > Mandatory > New CEF
        listadisc2.Add(112) ' 6 Way Farther > Mandatory > New CEF
        'do ano da Ilha - Estas
        ' 1 IDT - A Segunda Vida de Hitler na Ilha > Optional > New CEF
        ' 2 IDT - Monsieur Napoleão na Ilha > Optional > New CEF
        ' 3 IDT - A Ilha de Pedra > Optional > New CEF
        ' 4 IDT - Ror e Aorgh em S. Nicolau > Optional > New CEF
        ' 5 IDT - Caras com A na Ilha Branca > Optional > New CEF
        ' 6 IDT - A Ilha Coitada > Optional > New CEF
        'do ano das Ilhas finais 
        ' 1 IDT - Ilha de Coisas > Optional > New CEF
        ' 2 IDT - Ilha Toda Verde-Amarela > Optional > New CEF
        ' 3 IDT - Ilha de Demónios > Optional > New CEF
        ' 4 IDT - Ilha dos Dragões > Optional > New CEF
        ' 5 IDT - A Menina da Ilha > Optional > New CEF
        ' 6 IDT - Ilha de Bárbaros > Optional > New CEF
        ' 7 IDT - Ilha das Lembranças > Optional > New CEF
        ' 8 IDT - Boa Viagem, Ilha > Optional > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(63, Lista_IDs_Modulos)

        ' Novas Leituras 11
        Lista_Modulos_Molde.Add("241#11#140##13") '	Novas Leituras CM 10 10 > qualque ano

        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(113)
        listadisc2.Add(114)
        listadisc2.Add(115)
        listadisc2.Add(116)
        listadisc2.Add(117)
        listadisc2.Add(118)
        listadisc2.Add(119)
        listadisc2.Add(120)
        listadisc2.Add(121)
        listadisc2.Add(122)
        listadisc2.Add(123)
        listadisc2.Add(124)
        listadisc2.Add(126)
        listadisc2.Add(127)
        listadisc2.Add(128)
        ' The order matches the other two methods, with 125 placed after 128.
        listadisc2.Add(125)
        ' 2110 e os 8 novos módulos do Curso de América só
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6405))   '1 Módulo Segredo
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6406))   '2 Módulo Sobrevivência
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6407))   '3 Módulo América
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6408))   '4 Módulo Inland
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(241, Lista_IDs_Modulos)

        ' TICs10
        Lista_Modulos_Molde.Add("810#12#100##13") '	TIC CM 10 10  Em 201/2018 é o 9 > 9
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))   '  1 Parte A Computador > '8.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))   '  2 Parte B WORD > '8.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))   '3 Parte C EXCEL > '8.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))   ' 4 Parte  D Internet > '9.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))   ' 5 Parte E Power Point > '9.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))   ' 6 Parte F  Base de Dados > '9.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6437))  ' 1 TIC - CEF - 11 Pesquisa da Informação 9 Internet: Pesquisa 9 > '9.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6438))  ' 2  Correio Eletrónico 10 Correio Eletrónico > '10.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6439))  ' 3 Serviços de Internet 10 Serviços da Internet > '10.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6440))  ' 4 Outros Formatos 12 Outros Formatos > '12.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6441))  ' 5 Trabalhar com numa rede informática 11 Como implementar uma rede informática > '11.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6442))  ' 6 Segurança e proteção 11.º Ano	 '
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6443))  ' 7 O Computador 8 Computador > '8.º Ano'
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6444))  ' 8 Internet 9 Internet > '9.º Ano'
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(810, Lista_IDs_Modulos)

        ' COM 10
        Lista_Modulos_Molde.Add("316#13#200##6") '	Comunicar CM 10 10 > 9
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))   ' 1 Movimento the 2 E: ecologia e ecoturismo. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))   ' 2 Movimento the 3 S: saúde e desenvolvimento humano. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))   '3 Movimento the 4 P: património e turismo. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))   '4 Movimento the 5: A economia da cooperação. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))   ' 5 Movimento the 6: o empreendedorismo e a gestão. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))   ' 6 Movimento the 7: O Marketing - a promoção dos produtos locais. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))   ' 7 Técnicas auxiliares de comunicação: Os diferentes tipos de documentos alfandegários e seus objetivos. > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))   ' 1 Das Oficinas de Circo Aos Palcos do Mundo > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))   ' 2 O Arremesso de Peso de Oceânia a Mickey Mouse > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))   '3 Da corte de Luís XIV ao Cabaret Moderno > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))   ' 4 (De) Volta a Viena > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))   ' 5 A arbitragem num Mundial de futebol > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))   ' 6 Leica. A fotografia como obsessão > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885))   ' 7 Behind the Scene Part 1 > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886))   ' 8 Behind the Scene Part 2 > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887))   ' 9 Behind the Scene Part 3 > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888))   ' 10 Hotel dos Antigos Combatentes – No rescaldo do trauma da Guerra > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889))   ' 11 Infantaria Bicicletas > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890))   ' 12 Um discreto Encanto Americano > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891))   ' 13 À deriva numa Academia policial > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892))   ' 1 World Explorer > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893))   ' 2 Science of Life > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894))   ' 4 The Power of Art > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895))   ' 5 Road Ahead > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896))   ' 6 Into the Unknown > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897))   ' 7 Get through the difficult times > Optional > New CEF
        listadisc2.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898))   ' 8 All people are in one single boat of life > Optional > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(316, Lista_IDs_Modulos)

        ' 461 here has 300 in its third field, where the accommodation course's 461 entry has 200.
        ' The module IDs 20 to 35 are the same in both.
        Lista_Modulos_Molde.Add("461#14#300##6") '	Área de Integração CM 10 10 > 
        ' ver se existem almterantiuvos
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(20)
        listadisc2.Add(21)
        listadisc2.Add(22)
        listadisc2.Add(23)
        listadisc2.Add(24)
        listadisc2.Add(25)
        listadisc2.Add(26)
        listadisc2.Add(27)
        listadisc2.Add(28)
        listadisc2.Add(29)
        listadisc2.Add(30)
        listadisc2.Add(31)
        listadisc2.Add(32)
        listadisc2.Add(33)
        listadisc2.Add(34)
        listadisc2.Add(35)
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(461, Lista_IDs_Modulos)

        ' Disciplinas Obrigatórias
        If IDDisciplinaLC = 0 Then
            ' A missing L&C subject means no maintenance course is created. The other two courses
            ' are not affected, because each method decides this for itself.
            Exit Sub
        End If

        ' The looked-up subjects take positions 16 to 19 here too, each with an empty list.
        Lista_Modulos_Molde.Add(IDDisciplinaLC.ToString & "#16#0##14")
        ' The duplicate-key rule covers this method's keys too: 578, 399, 331, 274, 17, 401, 333,
        ' 275, 20, 63, 241, 810, 316 and 461, and 323 added last. If a looked-up subject ID equals
        ' one of them, Add throws and no course is created.
        Dic_Modulos_Molde.Add(IDDisciplinaLC, New List(Of Integer))


        If IDDisciplinaIEFA = 0 Then
            Exit Sub
        End If

        Lista_Modulos_Molde.Add(IDDisciplinaIEFA.ToString & "#17#0##14")
        Dic_Modulos_Molde.Add(IDDisciplinaIEFA, New List(Of Integer))


        If IDDisciplinaInglesA = 0 Then
            Exit Sub
        End If

        Lista_Modulos_Molde.Add(IDDisciplinaInglesA.ToString & "#18#0##14")
        Dic_Modulos_Molde.Add(IDDisciplinaInglesA, New List(Of Integer))


        If IDDisciplinaSEG = 0 Then ' IDDisciplinaEP
            Exit Sub
        End If

        Lista_Modulos_Molde.Add(IDDisciplinaSEG.ToString & "#19#0##14")
        Dic_Modulos_Molde.Add(IDDisciplinaSEG, New List(Of Integer))

        ' As in the other methods, 323 closes the template list, and its modules are Social,
        ' IniciacaoCiencia and PerformingArts.
        Lista_Modulos_Molde.Add("323#20#600##14") ' L&C
        ' Topicos 
        Lista_IDs_Modulos = New List(Of Integer)
        listadisc2 = Lista_IDs_Modulos
        listadisc2.Add(Social) ' 1 IDT - Bom Dia, Londres... > Mandatory > New CEF
        listadisc2.Add(IniciacaoCiencia) '   2   IDT - Mulher Cabo Verdiana > Mandatory > New CEF
        listadisc2.Add(PerformingArts) '  3   IDT - Mulher Cabo Verdiana > Mandatory > New CEF
        listadisc2 = Nothing
        Dic_Modulos_Molde.Add(323, Lista_IDs_Modulos)

        ' The course is created from the maintenance lists. Its returned key is what the following
        ' UPDATE writes the UFCD codes and internal code onto.
        IDCursoMolde = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeDoNovoCurso, AnoDeEscolaridade, Duracao, PKSistemaEnsino, PKNivelEnsino, Lista_Modulos_Molde, Dic_Modulos_Molde, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)
        ' With the maintenance arguments (90137, 811, 811378) the SET part reads AreaFormacaoUFCD
        ' = '811', CodigoReferenciaUFCD = '811378', CursoOficial = 1, CodigoInternoCurso = 90137.
        ' The training area is the same as the accommodation course; only the reference code and
        ' internal code differ.
        StrSQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & IDCursoMolde & ")"

        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, _
            StrSQL, _
            SQL.EmptyParam)

    End Sub
End Class
