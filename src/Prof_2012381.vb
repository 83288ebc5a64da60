Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' Database update 2012.381. Both of its steps check for existing rows first, so running it
''' again adds nothing already present.
''' </summary>
Friend Class Prof_2012381
   Inherits AtualizacaoHelper
   Implements IUpdateBD

   Overrides Sub ChildRun(ByVal pkEscola As Integer)

      'Cria o curso: TÉCNICO DE RECEÇÃO HOTELARIA
      CriaNovoCursoTecnicoRececaoHotelaria("SubSonicProvider", 90082, 811, 8111006)
      ' Runs after the course step even when that step exited early.
      CriaUFCDDefault("SubSonicProvider")

   End Sub


   ''' <summary>
   ''' Builds the discipline list and the discipline-to-modules map, then creates the course and
   ''' marks it official with its UFCD area, reference and internal code. Each list entry is a
   ''' '#'-separated string. Its first field is the discipline key also used in the map, and its
   ''' second is a running position from 1 to 20. Empty fields are written as "##".
   ''' </summary>
   Private Sub CriaNovoCursoTecnicoRececaoHotelaria(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)

      Dim ls_ListaDisciplinas As New List(Of String)
      Dim l_ListaCompetencias As New List(Of Integer)
      ' Dictionary.Add throws on a repeated key. Each discipline code, including the four
      ' looked-up keys and 323, may appear only once in this method.
      Dim CompetenciasPorDisciplina As New Dictionary(Of Integer, List(Of Integer)) 'Guarda o codigo da disciplina e os PK das competencias

      Dim CodigoGrupoRecorrencia As Integer = 0

      ' These five values are used both in the existence query and in CriaNovoCurso. If any one
      ' of them changes, a rerun will not find a course created earlier and will add a second
      ' one.
      Dim NomeCurso As String = "Técnico de Receção Hotelaria (A Partir De 2015/2016)"
      Dim AnoInicial As Integer = 10
      Dim Duracao As Integer = 3 'cursos de 3 anos letivos
      Dim SistemaEnsino As Integer = 2
      Dim NivelEnsino As Integer = 5

      ' These lookups run before the existence check. Their results are only used after the
      ' course-specific disciplines are listed, where 0 is treated as missing.
      Dim PK_ExP As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
      Dim PK_OPortugues As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
      Dim PK_OLinguaeLiteraturas As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
      Dim PK_Matematica As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

      ' The three placement modules are resolved here and attached together under discipline
      ' 323 further down.
      Dim ModuloPK_Estagio1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871) 'ESTÁGIO
      Dim ModuloPK_Estagio2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872) 'ESTÁGIO
      Dim ModuloPK_Estagio3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873) 'ESTÁGIO

      'a gente vai verificar se já existe
      Dim strSQL As String = ""
      strSQL = "SELECT PK_Curso "
      strSQL += "FROM C_Curso "
      ' The name is placed inside a quoted SQL literal. It contains no apostrophe, and adding
      ' one would break the statement.
      strSQL += "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND "
      strSQL += "(FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") "
      ' GROUP BY collapses repeated keys. Only whether any row comes back matters.
      strSQL += "GROUP BY PK_Curso"

      Dim tblCurso As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL, SQL.EmptyParam)
      ' Any matching row means the course was already created, so the whole method is skipped
      ' and nothing is duplicated.
      If tblCurso.Rows.Count <> 0 Then
         Exit Sub 'Já existe
      End If

      '`````Primeiro Ano (10)
      ' --> disciplina: Cultura, Língua e Comunicação
      ls_ListaDisciplinas.Add("578#1#320##13") '
      'Saber Ser/Estar - Pessoal e Social
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))
      'Cultura, literacia digital e media
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))
      'Língua Estrangeira I
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))
      'Geografia - Economia dos países
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))
      'Atividades com crianças (em contexto do setor de atividade)
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))
      'Preparação e inicialização de atividades de mini-cozinha
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))
      'Produção de produtos de doçaria e pastelaria
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))
      'EM CONTEXTO DE TRABALHO
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))
      'AEC'S: OBRIGATORIA
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))
      ' The dictionary keeps a reference to this list, not a copy, so every later discipline
      ' must start with a New List. Otherwise its modules would be appended to this
      ' discipline's entry as well.
      CompetenciasPorDisciplina.Add(578, l_ListaCompetencias)
      '--------------->FIM DA DISCIPLINA

      '  --> disciplina: Cidadania Pessoa, Direitos e Deveres Humanos
      ls_ListaDisciplinas.Add("399#2#220#21#13") '
      l_ListaCompetencias = New List(Of Integer)
      ' These modules are given as stored keys directly rather than looked up by internal code,
      ' so they depend on those rows already holding these keys.
      l_ListaCompetencias.Add(89)
      l_ListaCompetencias.Add(90)
      l_ListaCompetencias.Add(91)
      l_ListaCompetencias.Add(92)
      l_ListaCompetencias.Add(93)
      l_ListaCompetencias.Add(94)
      l_ListaCompetencias.Add(95)
      l_ListaCompetencias.Add(96)
      l_ListaCompetencias.Add(97)
      CompetenciasPorDisciplina.Add(399, l_ListaCompetencias)
      'AEC'S: OFERTA COMPLEMENTAR
      ls_ListaDisciplinas.Add("331#3#220#21#13")
      l_ListaCompetencias = New List(Of Integer)
      l_ListaCompetencias.Add(98)
      l_ListaCompetencias.Add(99)
      l_ListaCompetencias.Add(100)
      l_ListaCompetencias.Add(101)
      l_ListaCompetencias.Add(102)
      l_ListaCompetencias.Add(103)
      l_ListaCompetencias.Add(104)
      l_ListaCompetencias.Add(105)
      l_ListaCompetencias.Add(106)
      CompetenciasPorDisciplina.Add(331, l_ListaCompetencias)
      '  --> disciplina: Língua Inglesa
      ls_ListaDisciplinas.Add("274#4#220#21#13") '
      l_ListaCompetencias = New List(Of Integer)
      'Funções Comunicativas Gerais
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
      'Atendimento em Refeitórios - Métodos de self-service
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
      'Atendimento em Refeitórios - Métodos de Tabela
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
      'Serviços à Mesa em Restaurantes Tradicionais - Almoços EConvívios de Negócios
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
      'Serviços à Mesa em Restaurantes Tradicionais - Serviços Tipo Buffet
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
      'Organização de Eventos com Coffe-Breaks
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
      'Serviço de Take-Away
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
      'Serviço de Bar
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
      'EM CONTEXTO DE TRABALHO
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
      CompetenciasPorDisciplina.Add(274, l_ListaCompetencias)

      '  --> disciplina: FRANCÊS
      ls_ListaDisciplinas.Add("17#5#220#21#13") '
      l_ListaCompetencias = New List(Of Integer)
      'FRANCÊS LE01 - Funções Comunicativas Gerais
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
      'FRANCÊS LE02 - Atendimento em Refeitórios - Métodos de self-service
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
      'FRANCÊS LE03 - Atendimento em Refeitórios - Métodos de Tabela
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
      'FRANCÊS OBR 04 - Serviços à Mesa em Restaurantes Tradicionais - Almoços e Convívios de Negócios
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
      'FRANCÊS OBR 05 - FRENCHSERVIÇOS À MESA EM RESTAURANTES TRADICIONAIS - SERVIÇOS TIPO BUFFET
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
      'FRANCÊS OBR 06 - Organização de Eventos com Coffe-Breaks
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
      'FRANCÊS OBR 07 - Serviço de Take-Away
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
      'FRANCÊS OBR 08 - Serviço de Bar
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
      'FRANCÊS OBR 09 - FRENCH EM CONTEXTO DE TRABALHO
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
      CompetenciasPorDisciplina.Add(17, l_ListaCompetencias)

      '  --> disciplina: (10.º ANO) SABER SER/SABER ESTAR
      ls_ListaDisciplinas.Add("401#6#220#21#13") '
      l_ListaCompetencias = New List(Of Integer)
      '  Crises Há Muitas... - Reagir ao Stress
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
      '  Cara a Cara - Comunicar Com Sucesso
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
      '  Preciso Trabalhar! - Procurar, Preparar e Gerir Estágios
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
      '  Qualidade em Serviço - Cativar e Encantar o Cliente
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
      '  Segredos Guardados a Sete Chaves - Sigilo Profissional
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
      '  É Só Preciso Controlar a Raiva - Equilíbrio Emocional
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
      CompetenciasPorDisciplina.Add(401, l_ListaCompetencias)

      '  --> disciplina: (11.º ANO) SABER SER/SABER ESTAR
      ls_ListaDisciplinas.Add("333#7#220#21#13") '
      l_ListaCompetencias = New List(Of Integer)
      '  Pedir Mais É Que Tu És Único - Gerir Emoções
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
      '  E Se o Cliente Fosse o Teu Melhor Amigo? - Gerir o Cliente
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
      '  É Preciso Ensinar! - Criar um Ambiente de Ensino e Aprendizagem
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
      '  Trabalho de Clube - Promover Comportamentos de Igualdade De Género
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
      '  Atenção Aos Erros! - Lidar com a Competitividade
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
      '  Vem Ajudar-me com Isto - Lidar com Conflitos na Organização
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
      CompetenciasPorDisciplina.Add(333, l_ListaCompetencias)

      '  --> disciplina: (12.º ANO) SABER SER/SABER ESTAR
      ls_ListaDisciplinas.Add("275#8#220#21#13") '
      l_ListaCompetencias = New List(Of Integer)
      '  Ser e Parecer Dono - Liderar e Inspirar
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
      '  Mais Valia Naquilo que Faço - Valorizar Contributos
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
      '  É Comigo! - Ser Assertivo e Estimular a Iniciativa Pessoal
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
      '  Um Por Todos e Todos Por Um - Promover a Inclusão Social/Trabalhar em Equipa
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
      '  Vender Gelo aos Esquimós - Gerir Conflitos com Clientes
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
      '  Partilhar Conhecimentos é Crescer - Transmitir Competências
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
      CompetenciasPorDisciplina.Add(275, l_ListaCompetencias)

      '  --> disciplina: (10.º ANO) TIC - TECNOLOGIAS DE INFORMAÇAO E COMUNICAÇÃO
      ls_ListaDisciplinas.Add("20#9#220#21#13") '
      l_ListaCompetencias = New List(Of Integer)
      '  ISEP-CIDADANIA DIGITAL
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
      '  Tecnologia e Sociedade
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
      '  Ferramentas Colaborativas
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
      '  Introdução à Perceção e Tratamento da Informação
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
      '  Pesquisa e Apresentação da Informação
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
      '  Iniciação ao Cálculo
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
      CompetenciasPorDisciplina.Add(20, l_ListaCompetencias)

      '  --> disciplina: MATEMÁTICA PARA CIENCIAS SOCIAIS
      ls_ListaDisciplinas.Add("63#10#220##13") '
      l_ListaCompetencias = New List(Of Integer)
      'Modelação com funçoes elementares
      l_ListaCompetencias.Add(107)
      'Aritmética e Sequências
      l_ListaCompetencias.Add(108)
      'Estatística
      l_ListaCompetencias.Add(109)
      'Cálculo Diferencial     
      l_ListaCompetencias.Add(110)
      'Funcões exponenciais e logarítmicas
      l_ListaCompetencias.Add(111)
      'Problemas de otimização  
      l_ListaCompetencias.Add(112)
      CompetenciasPorDisciplina.Add(63, l_ListaCompetencias)

      '  --> disciplina: (11.º ANO) PARA SEMPRE DE BICICLETA
      ls_ListaDisciplinas.Add("810#11#100##13") '
      l_ListaCompetencias = New List(Of Integer)
      '  Bicicleta - Cultura da Prática Ciclável
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
      '  Bicicleta - Dimensão do Risco e Higiene Urbana
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
      '  Bicicleta - Mobilidade Motorizada Versus Ativa
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
      '  Bicicleta - Manutenção Básica e Central
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
      '  Bicicleta - Meio Ambiente
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
      '  Bicicleta - Lazer, Recreação e Desporto
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
      CompetenciasPorDisciplina.Add(810, l_ListaCompetencias)

      '  --> disciplina: Introdução à Economia
      ls_ListaDisciplinas.Add("241#12#140##13") '
      l_ListaCompetencias = New List(Of Integer)
      l_ListaCompetencias.Add(113)
      l_ListaCompetencias.Add(114)
      l_ListaCompetencias.Add(115)
      l_ListaCompetencias.Add(116)
      l_ListaCompetencias.Add(117)
      l_ListaCompetencias.Add(118)
      l_ListaCompetencias.Add(119)
      l_ListaCompetencias.Add(120)
      l_ListaCompetencias.Add(121)
      l_ListaCompetencias.Add(122)
      l_ListaCompetencias.Add(123)
      l_ListaCompetencias.Add(124)
      l_ListaCompetencias.Add(126)
      l_ListaCompetencias.Add(127)
      l_ListaCompetencias.Add(128)
      ' Entries stay in the order added, so 125 comes after 128 in this discipline's list.
      l_ListaCompetencias.Add(125)
      CompetenciasPorDisciplina.Add(241, l_ListaCompetencias)

      ' --> disciplina: Atividades Física e Desportivas
      ls_ListaDisciplinas.Add("234#13#200##6")
      l_ListaCompetencias = New List(Of Integer)
      '  Badmínton
      l_ListaCompetencias.Add(36)
      '  Ténis
      l_ListaCompetencias.Add(37)
      '  Andebol
      l_ListaCompetencias.Add(38)
      '  Basquetebol
      l_ListaCompetencias.Add(39)
      '  Futebol
      l_ListaCompetencias.Add(40)
      '  Voleibol
      l_ListaCompetencias.Add(41)
      '  Corrida
      l_ListaCompetencias.Add(42)
      '  Dança
      l_ListaCompetencias.Add(43)
      CompetenciasPorDisciplina.Add(234, l_ListaCompetencias)

      ' --> disciplina: Metodologia para Projeto
      ls_ListaDisciplinas.Add("634#14#200##6")
      l_ListaCompetencias = New List(Of Integer)
      '  Conceção, desenvolvimento e estruturação
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1946))
      '  Recolha, tratamento e análise de informação
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1947))
      '  Metodologia de planeamento
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1948))
      '  Gestão de equipas: Dimensão humana e contextos
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1949))
      '  Gestão de orçamentos, recursos logísticos e físicos
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1950))
      '  Monitorização do projeto e controlo financeiro
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1951))
      '  A fase conclusiva do projeto
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1952))
      '  Sustentação e sistematização do trabalho desenvolvido
      l_ListaCompetencias.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1953))
      CompetenciasPorDisciplina.Add(634, l_ListaCompetencias)


      ' --> disciplina: SER PARA SER - PORTUGUES
      ls_ListaDisciplinas.Add("461#15#100##6")
      l_ListaCompetencias = New List(Of Integer)
      ' Identidade - LITERATURA
      l_ListaCompetencias.Add(20)
      ' Inquietude - LITERATURA
      l_ListaCompetencias.Add(21)
      ' Progresso - LITERATURA
      l_ListaCompetencias.Add(22)
      ' Revolução - LITERATURA
      l_ListaCompetencias.Add(23)
      ' Identidade - GRAMATICA e translinguistica
      l_ListaCompetencias.Add(24)
      ' Inguietude - GRAMATICA e translinguistica
      l_ListaCompetencias.Add(25)
      ' Progresso - GRAMATICA e translinguistica
      l_ListaCompetencias.Add(26)
      ' Revolução - GRAMATICA e translinguistica
      l_ListaCompetencias.Add(27)
      ' Identidade - Leitura e Escrita
      l_ListaCompetencias.Add(28)
      ' Inguietude - Leitura e Escrita
      l_ListaCompetencias.Add(29)
      ' Progresso - Leitura e Escrita
      l_ListaCompetencias.Add(30)
      ' Revolução - Leitura e Escrita
      l_ListaCompetencias.Add(31)
      ' Extensõe do texto 1
      l_ListaCompetencias.Add(32)
      ' Extensões do texto 2
      l_ListaCompetencias.Add(33)
      ' Extensões do texto 3 (perfil a)
      l_ListaCompetencias.Add(34)
      ' Extensões do texto 3(perfil b)
      l_ListaCompetencias.Add(35)

      CompetenciasPorDisciplina.Add(461, l_ListaCompetencias)


      '   ---------------------------------- ESTÁGIO 1 -------------------------------------------------
      If PK_ExP = 0 Then
         Exit Sub
      End If
      ' The key found by the lookup becomes the first field. The hours field is 0 and no
      ' modules are attached, as the empty list below shows.
      ls_ListaDisciplinas.Add(PK_ExP & "#16#0##14") '  
      l_ListaCompetencias = New List(Of Integer)
      ' An empty list is still added so the discipline has an entry in the map like every other
      ' one.
      CompetenciasPorDisciplina.Add(PK_ExP, l_ListaCompetencias)

      If PK_OPortugues = 0 Then
         Exit Sub
      End If
      ls_ListaDisciplinas.Add(PK_OPortugues & "#17#0##14") '  
      l_ListaCompetencias = New List(Of Integer)
      CompetenciasPorDisciplina.Add(PK_OPortugues, l_ListaCompetencias)


      If PK_OLinguaeLiteraturas = 0 Then
         Exit Sub
      End If
      ls_ListaDisciplinas.Add(PK_OLinguaeLiteraturas & "#18#0##14") '  
      l_ListaCompetencias = New List(Of Integer)
      CompetenciasPorDisciplina.Add(PK_OLinguaeLiteraturas, l_ListaCompetencias)

      If PK_Matematica = 0 Then
         Exit Sub
      End If
      ls_ListaDisciplinas.Add(PK_Matematica & "#19#0##14") '  
      l_ListaCompetencias = New List(Of Integer)
      CompetenciasPorDisciplina.Add(PK_Matematica, l_ListaCompetencias)


      ' --------------------------------------------------------------------------------------------------


      '   ---------------------------------- ESTÁGIO 2 -------------------------------------------------
      ls_ListaDisciplinas.Add("323#20#600##14") '
      l_ListaCompetencias = New List(Of Integer)
      ' If any of the three lookups found no module, its value is added here exactly as
      ' returned.
      l_ListaCompetencias.Add(ModuloPK_Estagio1)
      l_ListaCompetencias.Add(ModuloPK_Estagio2)
      l_ListaCompetencias.Add(ModuloPK_Estagio3)
      CompetenciasPorDisciplina.Add(323, l_ListaCompetencias)
      '----------------------------------------------------------------------------------------------------

      Dim NovoCursoPK As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, SistemaEnsino, NivelEnsino, ls_ListaDisciplinas, CompetenciasPorDisciplina, 8111006, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012381")

      'Atualiza as UFCDS do cursos
      strSQL = "UPDATE C_Curso SET " &
             "AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', " &
             "CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', " &
             "CursoOficial = 1, " &
             "CodigoInternoCurso = " & CodigoInternoNovoCurso & " " &
             "WHERE (PK_Curso = " & NovoCursoPK & ")"

      ' NovoCursoPK comes from CriaNovoCurso, and the update only touches that row. The
      ' reference passed to CriaNovoCurso is the literal 8111006, which equals the
      ' CodigoReferenciaUFCD that ChildRun passes, so the two must be changed together.
      SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL, SQL.EmptyParam)

   End Sub

   ''' <summary>
   ''' Adds UFCD 0704 for area 811 and reference 8111006. This runs whether or not the course
   ''' step created anything.
   ''' </summary>
   Private Sub CriaUFCDDefault(ByVal NomeProvider As String)
      'cria a UFCD (0704	Atendimento - técnicas de comunicação)
      Dim strsql As String = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '811') GROUP BY PK_Curso_UFCD_Profissional"
      Dim Tbl = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strsql, SQL.EmptyParam)
      ' If area 811 has no UFCD rows at all, nothing is inserted.
      If Tbl.Rows.Count = 0 Then
         Exit Sub
      End If

      'verifica se a UFCD já existe
      strsql = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '811') AND (CodigoUFCD = '0704') AND (CodigoReferencia = '8111006')  GROUP BY PK_Curso_UFCD_Profissional"
      Tbl = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strsql, SQL.EmptyParam)
      ' Area, code and reference together identify the row, so a rerun does not insert it
      ' twice.
      If Tbl.Rows.Count <> 0 Then
         Exit Sub
      End If

      '0704 - Atendimento - técnicas de comunicação
      strsql = "INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy, RegistoManual) " &
         "VALUES ('0704', 'Atendimento - técnicas de comunicação', '25', '8111006', '811', 'Hotelaria e Restauração', 'Rececionista de Hotel', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), 'ATUALIZAÇÃO 2012.381', GETDATE(), 'ATUALIZAÇÃO 2012.381', 0)"
      ' The audit fields take the database server's clock through GETDATE(), and RegistoManual
      ' 0 marks the row as not entered by hand.
      SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strsql, SQL.EmptyParam)

   End Sub


   ''' <summary>
   ''' The same number appears in the class name, in the "V_2012381" tag passed to CriaNovoCurso
   ''' and in the CreatedBy text of the UFCD insert. Keep them in step.
   ''' </summary>
   Overrides Function Version() As String
      Return "2012.381"
   End Function

   Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
      Get
         Return New Date(2017, 7, 25, 9, 25, 0)
      End Get
   End Property

   ''' <summary>
   ''' IUpdateBD entry point. It passes the school key on to the base class MotherRun.
   ''' </summary>
   Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
      MotherRun(pkEscola)
   End Sub
End Class
