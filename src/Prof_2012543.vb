Imports GalmelioMais.Core
Imports SubSonic
Imports UpdatesProfissional

''' <summary>
''' Update step 2012.543. It creates the Técnico de Ação Educativa course with its disciplines and
''' modules, then adds UFCD area 761 through AREA_UFCD_761_V2.
''' </summary>
Friend Class Prof_2012543
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' This text is passed both to CriaNovoCurso and to CriaAreaUFCD_761_V2, so keep it in step
    ''' with the value returned by Version.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.543"

#Region "Version"

    Public Overrides Function Version() As String
        Return "2012.543"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2020, 7, 15, 14, 35, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Int32) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        'Criar novo curso Técnico Ação Educativa
        CriaNovoCursoTecnicoAcaoEducativa("SubSonicProvider", 90122, 761, 761175)


        ' This runs even when the course step returned early, either because the course already
        ' exists or because a structural discipline lookup returned 0.
        AREA_UFCD_761_V2.CriaAreaUFCD_761_V2("SubSonicProvider", _LogVersao)

    End Sub

#End Region

#Region "Cria Novo Curso Técnico Ação Educativa"
    ''' <summary>
    ''' Builds the discipline and module lists and creates the course in one CriaNovoCurso call.
    ''' Every early exit comes before that call, so an exit leaves no part of the course written.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAcaoEducativa(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        Dim ListaDisciplinas As New List(Of String)
        Dim ListaModulos As New List(Of Integer)
        Dim ListaRelacao As New Dictionary(Of Integer, List(Of Integer))

        Dim pkCursoEscola As Integer = 0
        Dim StrSql As String = ""
        Dim Nome As String = "Técnico de Ação Educativa (A Partir De 2020/2021)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim pkSistemaEnsino As Integer = 2 'CursosProfissionais
        Dim pkNivelEnsino As Integer = 5 'Secundario PCA

        'Percurso Formativo
        Dim DisciplinaDisciplinasFormacao As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991) '-999991 - Disciplinas de Formação
        Dim DisciplinaFormacaoComplementar As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992) '-999992 - Formação Complementar
        Dim DisciplinaFormacaoPRA As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993) '-999993 - Prova de Aptidão Profissional
        Dim DisciplinaFormacaoSST As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994) '-999994 - Saúde e Segurança no Trabalho

        'Disciplina Formção Complementar
        Dim ModuloPRA As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871) '4871 - Prova de Aptidão Profissional
        Dim ModuloSST As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872) '4872 - Saúde e Segurança no Trabalho
        Dim ModuloTecnicasComunicacao As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873) '4873 - Técnicas de Comunicação

        '############################################################################################################################

        'Verifica se já existe este Curso

        StrSql = ""
        StrSql = "SELECT PK_Curso "
        StrSql += "FROM C_Curso "
        ' Nome is placed between single quotes as is. It contains no apostrophe, and a name with
        ' one would break the statement.
        StrSql += "WHERE (Nome = '" & Nome & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & pkSistemaEnsino & ") AND (FK_NivelEnsino = " & pkNivelEnsino & ") "
        ' The GROUP BY folds repeated PK_Curso rows into one. Only whether any row comes back is
        ' used.
        StrSql += "GROUP BY PK_Curso"

        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSql, SQL.EmptyParam)

        ' A course with the same name, initial year, duration, teaching system and level counts as
        ' already created. This keeps reruns of the update from adding a second copy.
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        'Disciplinas de Formação
        ListaDisciplinas.Add("578#1#320##13") 'Áreas de Competências-Chaves
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086)) '6086 - Intervenção Junto de Indivíduos ou Grupos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087)) '6087 - Atendimento Individualizado
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088)) '6088 - Técnicas de Animação Com Grupos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089)) '6089 - Conceção de Atividades de Tempos Livres
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090)) '6090 - Desenvolvimento Pessoal
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091)) '6091 - Relação Entre Culturas e Meio Social
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092)) '6092 - Acompanhamento e Apoio Familiar
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093)) '6093 - Caracterização de Públicos-Alvo, Materiais E Espaços
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094)) '6094 - Crescimento e desenvolvimento humano
        End With
        ' This first block fills the list created at its declaration. Every later block needs its
        ' own New List, because sharing one list would attach the same modules to several
        ' disciplines.
        ListaRelacao.Add(578, ListaModulos)

        ListaDisciplinas.Add("399#2#220#21#13") 'Matemática Aplicada às Ciências Sociais
        ' Modules 89 to 97 are stored as ids directly, not looked up by internal code as in the
        ' blocks that use DaIDModuloPeloCodigoInterno.
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(89) 'Análise de Dados, Modelos de Decisão E Previsão
            .Add(90) 'Modelos de Regressão
            .Add(91) 'Probabilidades E Estatística
            .Add(92) 'Amostragem
            .Add(93) 'Modelos E Funções Matemáticas
            .Add(94) 'Cálculo Diferencial
            .Add(95) 'Integral Indefinido E Integral Definido
            .Add(96) 'Equações Diferenciais Ordinárias Com Aplicações
            .Add(97) 'Modelação Matemática
        End With
        ListaRelacao.Add(399, ListaModulos)

        ListaDisciplinas.Add("331#3#220#21#13") 'Relações Interpessoais
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(98)  'Condições de Aprendizagem E Socialização
            .Add(99)  'Tipologias de Famílias
            .Add(100) 'Relações Interpessoais E Dinâmicas Familiares
            .Add(101) 'Comunicação Eficaz
            .Add(102) 'Resolução Positiva de Conflitos
            .Add(103) 'Metodologias Colaborativas
            .Add(104) 'Designação de Papéis
            .Add(105) 'Estratégias de Motivação
            .Add(106) 'Formas de Monitorização E Apreciação do Impacto Das Ações

        End With
        ListaRelacao.Add(331, ListaModulos)

        ListaDisciplinas.Add("274#4#220#21#13") 'Tecnologias da Informação e Comunicação Aplicadas
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010)) 'Organização E Gestão de Informação
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011)) 'Produção de Folhas de Cálculo
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012)) 'Produção de Bases de Dados
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013)) 'Criação de Apresentações Multimédia
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014)) 'Criação de Documentos de Texto
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015)) 'Internet, Correio Eletrónico E Ferramentas de Comunicação
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016)) 'Interação com Dispositivos Móveis
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017)) 'Utilização Segura Da Informação
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018)) 'Aplicações Informáticas
        End With
        ListaRelacao.Add(274, ListaModulos)

        ListaDisciplinas.Add("17#5#220#21#13") 'Legislação Aplicada
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001)) 'Legislação Laboral
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002)) 'Serviços Reguladores do Mercado Laboral
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003)) 'Istituições do Mercado Laboral
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004)) 'Segurança Social
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005)) 'Deontologia Profissional
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006)) 'Ética Profissional
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007)) 'Lei do Direito de Autor e Lei das Redes Sociais
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008)) 'Lei de Proteção de Dados
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009)) 'Segurança de dados
        End With
        ListaRelacao.Add(17, ListaModulos)

        ListaDisciplinas.Add("401#6#220#21#13") 'Comportamentos de Risco
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325)) 'Consumos de Substâncias E Comportamentos Aditivos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326)) 'Adição de Substâncias Psicoativas E Não Psicoativas
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327)) 'Consequências do Consumo de Substâncias Psicoativas
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328)) 'Fatores Protetores de Comportamentos de Risco Com Impacto Na Saúde
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329)) 'Fundamentos da Educação Para Saúde
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)) 'Promoção Das Competências Pessoais E Sociais em Saúde
        End With
        ListaRelacao.Add(401, ListaModulos)

        ListaDisciplinas.Add("333#7#220#21#13") 'Inclusão Social e Criação de Redes (Saúde
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331)) 'Umbrella-Term e Modelo Social Da Deficiência
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332)) 'As Discriminações Sociais e o Seu Impacto Na Participação
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333)) 'Os Apoios E as Barreiras À Inclusão
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334)) 'Conceito de Saúde Mental
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335)) 'Doenças Mentais Mais Frequentes
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336)) 'A Importância da Inclusão Social Na Saúde Mental
        End With
        ListaRelacao.Add(333, ListaModulos)

        ListaDisciplinas.Add("275#8#220#21#13") 'Estratégia Intersetoriais Para a Promoção Do Bem-Estar
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343)) 'A Influência Dos Determinantes Sociais da Saúde Nas Oportunidades de Vida
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344)) 'Desigualdades em Saúde: Tipos E Causas
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345)) 'Determinantes Intermédios E Distais Em Saúde
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346)) 'Protocolos de Colaboração Intersetorial
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347)) 'Programas de Saúde Municipais E Outros
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)) 'Responsabilidade Social E Compromisso Ético
        End With
        ListaRelacao.Add(275, ListaModulos)

        ListaDisciplinas.Add("20#9#220#21#13") 'Planeamento, Marketing E Avaliação de Projetos E Programas Ao Nível Da Saúde
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337)) 'Redes Estruturais e Interfaces de Intervenção Nos Diferentes Contextos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338)) 'Análise e Diagnóstico da Realidade
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339)) 'Tipos E Critérios de Planeamento
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340)) 'Técnicas de Árvore de Problemas E Árvore de Objetivos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341)) 'Análise Custo-Benefício E o Retorno Social Do Investimento
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)) 'Técnicas de Elaboração E Avaliação de Projetos/Programas de Saúde
        End With
        ListaRelacao.Add(20, ListaModulos)

        ' Unlike the blocks before it, this entry has an empty fourth field, as do the entries for
        ' 578, 810, 241 and every later one.
        ListaDisciplinas.Add("63#10#220##13") 'Técnicas de Intervenção Psicológica
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(107) 'Conceitos-Chave Dos Principais Paradigmas e Escolas Clássicas
            .Add(108) 'Contributos Teóricos de Jung, Fromm E Frankl
            .Add(109) 'A Entrevista Psicológica Individualizada e As Suas Principais Fases
            .Add(110) 'Estilos e Técnicas de Intervenção Utilizados da Relação de Ajuda
            .Add(111) 'Comportamentos, Competências Observáveis E Não Observáveis
            .Add(112) 'Dinâmica e Eficácia da Atuação do Educador/Técnico de Ação
        End With
        ListaRelacao.Add(63, ListaModulos)

        ListaDisciplinas.Add("810#11#100##13") 'Processos Fisiológicos
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929)) 'Conceitos Básicos de Anatomia, Fisiologia E Patologia, Taxa Metabólica, Variabilidade Duodecimal E Determinação Do Rítmo Cardíaco
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930)) 'Cinemática, Dinâmica E Dinâmica Rotacional e Medições Erradas
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931)) 'Teoria Dos Erros
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932)) 'Influência Dos Medicamentos Nos Valores Absolutos Ou Relativos Dos Sinais de Saúde, Relacionados Com Fatores Físicos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933)) 'Valores Padrão Obtidos Na Avaliação E Recomendações Sobre a Capacitação Física Adaptada
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934)) 'Caracterização, Fatores E Alterações Fisiológicas
        End With
        ListaRelacao.Add(810, ListaModulos)

        ListaDisciplinas.Add("241#12#140##13") 'Atividades de Animação
        ListaModulos = New List(Of Integer)
        With ListaModulos
            ' Ids 113 to 128 are stored in the order written, with 125 added after 128.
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
        ListaRelacao.Add(241, ListaModulos)

        'Formação Complementar
        ListaDisciplinas.Add("461#13#100##6") 'Desenvolvimento Pessoal
        ListaModulos = New List(Of Integer)
        With ListaModulos
            ' Modules 20 to 35 are stored as ids directly.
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
        ListaRelacao.Add(461, ListaModulos)


        ListaDisciplinas.Add("631#14#200##6") 'Inclusão Social
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3963))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3964))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3965))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3966))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3967))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3968))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3969))
        End With
        ListaRelacao.Add(631, ListaModulos)

        ListaDisciplinas.Add("693#15#200##6") 'Dança e Movimento
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3938))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3939))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3940))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3941))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3942))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3943))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3944))
        End With
        ListaRelacao.Add(693, ListaModulos)


        'Criar os Dados
        'Disciplinas de Formação
        If DisciplinaDisciplinasFormacao = 0 Then
            Exit Sub
        End If

        ListaDisciplinas.Add(DisciplinaDisciplinasFormacao & "#16#0##14") 'Disciplinas de Formação
        ListaRelacao.Add(DisciplinaDisciplinasFormacao, New List(Of Integer))            'Criar a lista de modulos para as disciplinas novas, mas não recolher do modelo nada. Ja esta inserido.

        'Formação Complementar
        If DisciplinaFormacaoComplementar = 0 Then
            Exit Sub
        End If

        ListaDisciplinas.Add(DisciplinaFormacaoComplementar & "#17#0##14") 'Formação Complementar
        ListaRelacao.Add(DisciplinaFormacaoComplementar, New List(Of Integer))            'Criar a lista de modulos para as disciplinas novas, mas não recolher do modelo nada. Ja esta inserido.

        'Prova de Aptidão Profissional
        If DisciplinaFormacaoPRA = 0 Then
            Exit Sub
        End If

        ListaDisciplinas.Add(DisciplinaFormacaoPRA & "#18#0##14") 'Prova de Aptidão Profissional
        ' An empty module list is added here as well. The modules for this discipline and for
        ' Saúde e Segurança no Trabalho are attached to discipline 323 below.
        ListaRelacao.Add(DisciplinaFormacaoPRA, New List(Of Integer))

        'Saúde e Segurança no Trabalho
        If DisciplinaFormacaoSST = 0 Then
            Exit Sub
        End If
        ListaDisciplinas.Add(DisciplinaFormacaoSST & "#19#0##14") 'Saúde e Segurança no Trabalho
        ListaRelacao.Add(DisciplinaFormacaoSST, New List(Of Integer))

        ' Discipline 323 carries the PRA, SST and Técnicas de Comunicação modules resolved at the
        ' top of the method. It is added only after all four structural lookups succeed.
        ListaDisciplinas.Add("323#20#600##14") 'Técnicas de Comunicação
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(ModuloPRA)
            .Add(ModuloSST)
            .Add(ModuloTecnicasComunicacao)
        End With
        ListaRelacao.Add(323, ListaModulos)

        'Cria Curso
        pkCursoEscola = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, pkSistemaEnsino, pkNivelEnsino, ListaDisciplinas,
                                      ListaRelacao, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        ' AreaFormacaoUFCD and CodigoReferenciaUFCD are written as quoted text, while
        ' CodigoInternoCurso is written as a number. From ChildRun this gives AreaFormacaoUFCD
        ' '761', CodigoReferenciaUFCD '761175' and CodigoInternoCurso 90122, along with
        ' CursoOficial = 1 on the new course.
        StrSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkCursoEscola & ")"
        ' This UPDATE runs only when CriaNovoCurso was reached, so a course that already existed
        ' keeps its current values for these columns.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSql, SQL.EmptyParam)

    End Sub
#End Region

End Class
