' Brings a school's databases up to the schema and reference data this program expects, in one
' long pass through FazActualizacoes. The pass first makes a fixed run of table, column and
' curriculum calls that execute on every call. It then works through a series of blocks. Each
' block is guarded by CheckVersaoBDJaExiste for a version string and ends with GravaVersaoWeb for
' the same string. Each call names one of three SubSonic providers (main, identification or
' images), which decides the database it touches. Many steps use tables, columns or modules that
' earlier steps create, so the order of the body matters; one Try around everything reports the
' first failure and skips the rest.
Imports BriteRix.DAL
Imports System.Data
Imports SubSonic
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Collections
Imports GalmelioMais.Core
Imports BriteRix.AnoLectivoCode
Imports System
Imports System.ServiceModel
Imports BriteRix.Actualizacoes_Funcoes
Imports BriteRix.Actualizacoes_Funcoes2
Imports BriteRix.Actualizacoes_Funcoes3
Imports BriteRix.Actualizacoes_Funcoes4
Imports BriteRix.Actualizacoes_Scripts_Modulos
Imports BriteRix.Actualizacoes_Excel

Namespace DAL

    Partial Public Class ActualizacaoService

        ''' <summary>
        ''' IDEscola is used only when recording versions through GravaVersaoWeb. VersaoWeb is
        ''' passed on to many helpers and also chooses how errors are reported. CaminhoSite reaches
        ''' only the MISI verification helpers. The method returns nothing and does not rethrow, so
        ''' callers cannot tell a full run from one that stopped early.
        ''' </summary>
        Public Sub FazActualizacoes(IDEscola As Integer, VersaoPrograma As String, Optional VersaoWeb As Boolean = False, Optional CaminhoSite As String = "")
            ' Every step below sits inside this single Try. The first exception skips every later
            ' step, but the steps that already ran are not undone here, because nothing in this
            ' method wraps them in a transaction. A rerun therefore starts again from the top
            ' against a partly updated database.
            Try

                ' CriaTabela takes a table name, a provider name and the VersaoWeb flag. The
                ' provider string picks the database: "SubSonicProviderIdentificacao" here,
                ' "SubSonicProvider" for most tables, and "SubSonicProviderImagens" for the file
                ' and image tables further down.
                CriaTabela("I_PreInscricaoAluno", "SubSonicProviderIdentificacao", VersaoWeb)
                ' D_Escola is requested before any column is added to it (EscolaPrivada, NISS,
                ' NumCGA, CodigoEscola and ImprimeFreguesiaNosMapas below). Moving these CriaCampo
                ' calls above this line would point them at a table that may not exist yet.
                CriaTabela("D_Escola", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_DRE", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_CAE", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_SAE", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_OrgaoGestao", "SubSonicProvider", VersaoWeb)
                ' P_ProfessorSumario must exist before later steps add FK_DistribuicaoModulo,
                ' HoraInicio, HoraFim, SumarioAulasConjuntas, TipoSumario and FK_Professor_Deleted
                ' to it. All of those calls come after this one in the same pass.
                CriaTabela("P_ProfessorSumario", "SubSonicProvider", VersaoWeb)
                CriaTabela("P_ProfessorSinteses", "SubSonicProvider", VersaoWeb)
                CriaTabela("P_ProfessorSintesesFaltas", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_AvaliacaoQualitativa", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_TipoAvaliacaoQualitativa", "SubSonicProvider", VersaoWeb)
                ' The pedagogical team tables are requested here so that the later CriaCampo calls
                ' for Periodo and ActaBloqueada find them. The same holds for
                ' FK_Presidente_Deleted and FK_Secretario_Deleted in the 2012.265 block.
                CriaTabela("M_EquipaPedagogicaSinteses", "SubSonicProvider", VersaoWeb)
                CriaTabela("M_EquipaPedagogicaSintesesAvaliacao", "SubSonicProvider", VersaoWeb)
                CriaTabela("M_EquipaPedagogicaActas", "SubSonicProvider", VersaoWeb)
                CriaTabela("M_EquipaPedagogicaActasOrdemTrabalhos", "SubSonicProvider", VersaoWeb)
                CriaTabela("M_EquipaPedagogicaActasOutrosElementos", "SubSonicProvider", VersaoWeb)
                ' C_CursoContratoFormacao is created ahead of its AnoLectivoInicio and
                ' AnoLectivoFim columns, which are added further down in this same unguarded
                ' section.
                CriaTabela("C_CursoContratoFormacao", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_Empresas", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_MonitorEmpresa", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_ProtocoloEmpresa", "SubSonicProvider", VersaoWeb)
                CriaTabela("M_MatriculaAlunoFCT", "SubSonicProvider", VersaoWeb)
                CriaTabela("M_ContratoAlunoEmpresa", "SubSonicProvider", VersaoWeb)
                ' M_SumarioOrientadorAluno comes before three later additions to it: TipoSumario,
                ' the HoraInicioSumario/HoraFimSumario pair in 2011.001, and FK_TipoSumario in
                ' 2012.265.
                CriaTabela("M_SumarioOrientadorAluno", "SubSonicProvider", VersaoWeb)
                ' M_ProvaRecuperacao has to exist before the 2012.065 recovery columns
                ' FK_EpocaRecuperacao and FaltouProva are added to it further down.
                CriaTabela("M_ProvaRecuperacao", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_Versao", "SubSonicProvider", VersaoWeb)
                CriaTabela("RM_Perfil", "SubSonicProvider", VersaoWeb)
                CriaTabela("RM_Utilizador", "SubSonicProvider", VersaoWeb)
                CriaTabela("RM_UtilizadorEmPerfil", "SubSonicProvider", VersaoWeb)
                CriaTabela("P_SumarioDTurmaDCurso", "SubSonicProvider", VersaoWeb)
                ' The PAP tables are created here ahead of two later changes: the Nota column in
                ' 2009.022 and DataNota in 2009.024. FK_ProfessorOrientador_Deleted in 2012.265
                ' also relies on them.
                CriaTabela("M_MatriculaAlunoPAP", "SubSonicProvider", VersaoWeb)
                CriaTabela("M_MatriculaAlunoPAPJuri", "SubSonicProvider", VersaoWeb)
                CriaTabela("M_MatriculaTransferida", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_TipologiaEscolaMISI", "SubSonicProvider", VersaoWeb)
                ' Both student status tables are created before
                ' FaltasJustificadasRecupera/FaltasInJustificadasRecupera are added and before
                ' 2012.179 widens their Modalidade and Avaliacao columns.
                CriaTabela("M_EstatutoAlunoMedidasCorrectivas", "SubSonicProvider", VersaoWeb)
                CriaTabela("M_EstatutoAlunoProvasRecuperacao", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_EscolaCaracterizacaoMISI", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_EscolaContratoMISI", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_EscolaAutonomiaMISI", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_EscolaParalelismoMISI", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_EscolaEntidadeElementosMISI", "SubSonicProvider", VersaoWeb)
                ' This run of MISI tables precedes the columns later added to D_MapaApuramentoMISI
                ' and D_AccoesFormacaoMISI. Those additions include NaoTemCantina, the two meal
                ' totals and AccaoRealizada.
                CriaTabela("D_ExportacaoMISI", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_CentroRecursosEducativosMISI", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_AccoesFormacaoMISI", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_ActividadesCurricularesMISI", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_MapaApuramentoMISI", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_TotalTurmasMISI", "SubSonicProvider", VersaoWeb)

                ' M_RegistoDisciplinar is requested only when a table named
                ' M_RegistoDisciplinar_unused is absent. The same guard applies to the two
                ' disciplinary reference tables below. The one-argument VerificaExisteTabela form
                ' is used, so the default provider is checked.
                If VerificaExisteTabela("M_RegistoDisciplinar_unused") = False Then
                    CriaTabela("M_RegistoDisciplinar", "SubSonicProvider", VersaoWeb)
                End If

                If VerificaExisteTabela("D_MotivoDisciplinar_unused") = False Then
                    CriaTabela("D_MotivoDisciplinar", "SubSonicProvider", VersaoWeb)
                End If

                If VerificaExisteTabela("D_PenaDisciplinar_unused") = False Then
                    CriaTabela("D_PenaDisciplinar", "SubSonicProvider", VersaoWeb)
                End If
                ' D_VersaoWeb is created on every run, ahead of the first gated block further down
                ' that calls GravaVersaoWeb.
                CriaTabela("D_VersaoWeb", "SubSonicProvider", VersaoWeb)
                ' These two tables go to the images provider, so they live apart from the main
                ' data even though they relate to professional course summaries and report logos.
                CriaTabela("DocumentosSumariosProfissional", "SubSonicProviderImagens", VersaoWeb)
                CriaTabela("LogotiposRelatoriosProfissional", "SubSonicProviderImagens", VersaoWeb)

                ' The user, licence, regulation and course direction minute tables all go to the
                ' main provider. The minute tables are needed before AnoLectivo is added to
                ' M_ActasDireccaoCurso in 2011.006.
                CriaTabela("RM_UtilizadoresApagados", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_Licenca", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_RegulamentoFCT", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_RegulamentoPAP", "SubSonicProvider", VersaoWeb)
                CriaTabela("M_ActasDireccaoCurso", "SubSonicProvider", VersaoWeb)
                CriaTabela("M_ActasDireccaoCursoOrdemTrabalhos", "SubSonicProvider", VersaoWeb)
                CriaTabela("M_ActasDireccaoCursoOutrosElementos", "SubSonicProvider", VersaoWeb)

                ' CriaCampo takes the field name, the table, a raw SQL column definition and the
                ' provider name. The definition string is the text that describes the column, for
                ' example "VARCHAR(50) NULL" or "INT NULL", so its syntax must suit the database
                ' behind the provider.
                CriaCampo("Telefone", "P_Professor", "VARCHAR(50) NULL", "SubSonicProvider")
                ' D_EncarregadoEducacao receives a numeric NIF and eight nullable FK_ columns. All
                ' of them are declared "INT NULL", so rows that already exist can stay without
                ' values.
                CriaCampo("NIF", "D_EncarregadoEducacao", "INT NULL", "SubSonicProvider")
                CriaCampo("FK_Nacionalidade", "D_EncarregadoEducacao", "INT NULL", "SubSonicProvider")
                CriaCampo("FK_Naturalidade", "D_EncarregadoEducacao", "INT NULL", "SubSonicProvider")
                CriaCampo("FK_Distrito", "D_EncarregadoEducacao", "INT NULL", "SubSonicProvider")
                CriaCampo("FK_Concelho", "D_EncarregadoEducacao", "INT NULL", "SubSonicProvider")
                CriaCampo("FK_Freguesia", "D_EncarregadoEducacao", "INT NULL", "SubSonicProvider")
                CriaCampo("FK_FormacaoProfissional", "D_EncarregadoEducacao", "INT NULL", "SubSonicProvider")
                CriaCampo("FK_Profissao", "D_EncarregadoEducacao", "INT NULL", "SubSonicProvider")
                CriaCampo("FK_SituacaoEmprego", "D_EncarregadoEducacao", "INT NULL", "SubSonicProvider")

                ' M_LinhaMatriculaModulo gains ProvaRecuperacao here. It later gains
                ' NotaPorEquivalencia, FK_SituacaoModulo and DataSituacaoModulo, all as nullable
                ' columns.
                CriaCampo("ProvaRecuperacao", "M_LinhaMatriculaModulo", "BIT NULL", "SubSonicProvider")
                CriaCampo("UsaProgramaDordazo", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                CriaCampo("FK_DistribuicaoModulo", "P_ProfessorSumario", "INT NULL", "SubSonicProvider")
                ' NumBI is added only while P_Professor has no NumeroIdentificacao column. On a
                ' database where the 2011.012 block has not run yet, this adds NumBI on the first
                ' pass. Once 2011.012 has created NumeroIdentificacao, later passes skip the NumBI
                ' call.
                If VerificaExisteCampoTabela("P_Professor", "NumeroIdentificacao") = False Then
                    CriaCampo("NumBI", "P_Professor", "INT NULL", "SubSonicProvider")
                End If

                CriaCampo("UsaProgramaGestRec", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                CriaCampo("UsaProgramaGestRecP", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                CriaCampo("DTDiaSemanaAtende", "M_Turma", "INT NULL", "SubSonicProvider")
                CriaCampo("FK_TempoLectivoDTTempoAtende", "M_Turma", "INT NULL", "SubSonicProvider")

                CriaCampo("TipoSumario", "M_SumarioOrientadorAluno", "VARCHAR(50) NULL", "SubSonicProvider")
                CriaCampo("MarcacaoSumariosDiaria", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                CriaCampo("SumariosObrigatoriosFaltas", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                ' M_MatriculaComportamentoAluno is never created in this method, so every change
                ' to it is wrapped in an existence check. Without the check, a database lacking
                ' the table would raise an error that stops the whole update.
                If VerificaExisteTabela("M_MatriculaComportamentoAluno") = True Then
                    CriaCampo("FK_Disciplina", "M_MatriculaComportamentoAluno", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_Turma", "M_MatriculaComportamentoAluno", "INT NULL", "SubSonicProvider")
                End If

                ' These CriaCampo calls are unguarded and repeat on every run, so the same field
                ' definitions are requested against databases that may already have them.
                CriaCampo("NumMaxFaltInjustificadas", "M_OfertaCurricular", "INT NULL", "SubSonicProvider")
                CriaCampo("AnoLectivoInicio", "C_CursoContratoFormacao", "INT NULL", "SubSonicProvider")
                CriaCampo("AnoLectivoFim", "C_CursoContratoFormacao", "INT NULL", "SubSonicProvider")

                CriaCampo("ActaBloqueada", "M_EquipaPedagogicaActas", "BIT NULL", "SubSonicProvider")
                CriaCampo("Periodo", "M_EquipaPedagogicaSinteses", "INT NULL", "SubSonicProvider")
                CriaCampo("AnoLectivoConclusao", "M_Habilitacao", "VARCHAR(50) NULL", "SubSonicProvider")
                CriaCampo("OrdemNaturalModulos", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                ' M_Matricula gains a long series of nullable columns across the method. This one
                ' and the patronage and cooperation group below are the first of them.
                CriaCampo("DataInicioContrato", "M_Matricula", "DATETIME NULL", "SubSonicProvider")

                ' D_Escola was requested earlier in this pass, so these additions come after the
                ' table itself.
                CriaCampo("EscolaPrivada", "D_Escola", "BIT NULL", "SubSonicProvider")

                CriaCampo("NISS", "D_Escola", "VARCHAR(50) NULL", "SubSonicProvider")
                CriaCampo("NumCGA", "D_Escola", "VARCHAR(50) NULL", "SubSonicProvider")

                CriaCampo("EscalaoEIniciativas", "M_Matricula", "VARCHAR(50) NULL", "SubSonicProvider")
                CriaCampo("IDRegime_Patrocinio", "M_Matricula", "INT NULL", "SubSonicProvider")
                CriaCampo("EscolaEnsinoRegular_Patrocinio", "M_Matricula", "VARCHAR(255) NULL", "SubSonicProvider")
                CriaCampo("Grau_Patrocinio", "M_Matricula", "VARCHAR(50) NULL", "SubSonicProvider")
                CriaCampo("Capitacao_Desenvolvimento", "M_Matricula", "FLOAT NULL", "SubSonicProvider")
                CriaCampo("Encaminhamento_Cooperacao", "M_Matricula", "VARCHAR(50) NULL", "SubSonicProvider")
                CriaCampo("Inicio_Cooperacao", "M_Matricula", "DATETIME NULL", "SubSonicProvider")
                CriaCampo("Validade_Cooperacao", "M_Matricula", "DATETIME NULL", "SubSonicProvider")

                ' D_DisciplinasMISI is requested here so that the 2012.255 block can later add the
                ' new series columns to it.
                CriaTabela("D_DisciplinasMISI", "SubSonicProvider", VersaoWeb)

                '****************************************************** ACTUALIZACOES DB DADOS *********************************************************
                InsereSituacaoMatricula("NF", "Não Frequenta")
                ' The abbreviation and the discipline number are passed straight through. The same
                ' helper is called again in 2009.023 for discipline 634 with another abbreviation.
                InsereAbreviaturaDisciplina("A.S.C.", 45)

                'formação em contexto de trabalho - curso técnico de desenvolvimento de produtos multimédia
                InsereModulo(323, 1, "1", "Formação em contexto de trabalho 1", 0, 1)
                InsereModulo(323, 2, "2", "Formação em contexto de trabalho 2", 0, 1)
                InsereModulo(323, 3, "3", "Formação em contexto de trabalho 3", 0, 1)

                'ferramenta de autor III - curso - Técnico de Desenvolvimento de Produtos Multimédia,  31 Técnico de Programador de Multimédia
                InsereModuloComMatriz(1586, 17, "17", "Ferramenta de Autor III", 36, 1)

                'Linguagem de Programação V - Curso - Técnico de Desenvolvimento de Produtos Multimédia, 31 Técnico de Programador de Multimédia
                InsereModuloComMatriz(1584, 7, "7", "Linguagem de Programação V", 39, 1)

                'curso Técnico superior das industrias alimentares - ciclo de estudos curto
                InsereModuloComMatriz(2209, 16, "16A", "Introdução à Química dos Alimentos", 24, 1)
                InsereModuloComMatriz(2209, 17, "17A", "Qualidade Alimentar", 21, 1)
                InsereModuloComMatriz(2209, 18, "18A", "Transgenia, Biodiversidade e Biossegurança", 18, 1)
                InsereModuloComMatriz(2209, 19, "19A", "Materiais Poliméricos", 21, 1)
                InsereModuloComMatriz(2209, 20, "20A", "Controlo de Qualidade de Materiais Políméricos", 36, 1)
                InsereModuloComMatriz(2209, 21, "21A", "Controlo de Qualidade da Embalagem", 30, 1)

                InsereModuloComMatriz(2209, 22, "16B", "Introdução e Conceitos Fundamentais de Polímeros", 27, 1)
                InsereModuloComMatriz(2209, 23, "17B", "Características Estruturais dos Polímeros", 24, 1)
                InsereModuloComMatriz(2209, 24, "18B", "Polímeros Comuns e de Engenharia", 27, 1)
                InsereModuloComMatriz(2209, 25, "19B", "Propriedades das Poliolefinas", 27, 1)
                InsereModuloComMatriz(2209, 26, "20B", "Estabilização das Poliolefinas", 24, 1)
                InsereModuloComMatriz(2209, 27, "21B", "Processos de Transformação de Polímeros", 21, 1)

                InsereModuloComMatriz(2209, 28, "16C", "Parâmetros físicos in-situ e amostragem de águas", 24, 1)
                InsereModuloComMatriz(2209, 29, "17C", "Parâmetros por volumetria de ácido-base e de precipitação", 24, 1)
                InsereModuloComMatriz(2209, 30, "18C", "Parâmetros por volumetrias de complexação e de oxidação-redução", 36, 1)
                InsereModuloComMatriz(2209, 31, "19C", "Parâmetros por métodos ópticos", 36, 1)
                InsereModuloComMatriz(2209, 32, "20C", "Parâmetros relativos a nutrientes", 30, 1)

                'Técnico de Promoção à Leitura - OP9 - Animação de Bibliotecas
                InsereModuloComMatriz(1076, 18, "OP9", "Animação de Bibliotecas", 21, 1)

                ' This is the three-argument form: new text, a module number and VersaoWeb. Later
                ' blocks mostly use a four-argument form with 0 in second place.
                CorrigeTextoModulo("Organização Laboral", 1148, VersaoWeb)
                CorrigeTextoModulo("Ferramenta de Autor I", 2716, VersaoWeb)
                CorrigeTextoModulo("Laboratório de Audiovisuais", 2703, VersaoWeb)
                CorrigeTextoModulo("Produção e Realização audiovisual", 2704, VersaoWeb)
                CorrigeTextoModulo("Expressão vocal e instrumental", 4102, VersaoWeb)
                CorrigeTextoModulo("O trabalho como factor de desenvolvimento e integração social", 4122, VersaoWeb)
                CorrigeTextoModulo("Descobrindo a Sociologia", 3938, VersaoWeb)
                CorrigeTextoModulo("Communication et globalisation", 102, VersaoWeb)
                CorrigeTextoModulo("Organizações de apoio à comunidade", 4118, VersaoWeb)
                CorrigeTextoModulo("A escola no desenvolvimento pessoal e social", 4120, VersaoWeb)
                CorrigeTextoModulo("Higiene e Segurança", 172, VersaoWeb)
                CorrigeTextoModulo("Estaleiros de Construção Civil", 732, VersaoWeb)
                ' The same text is sent for four module numbers (804, 750, 2033, 2042), one call
                ' each.
                CorrigeTextoModulo("Geometria Descritiva 2: do Plano ao Sólido", 804, VersaoWeb)
                CorrigeTextoModulo("Geometria Descritiva 2: do Plano ao Sólido", 750, VersaoWeb)
                CorrigeTextoModulo("Geometria Descritiva 2: do Plano ao Sólido", 2033, VersaoWeb)
                CorrigeTextoModulo("Geometria Descritiva 2: do Plano ao Sólido", 2042, VersaoWeb)
                CorrigeTextoModulo("Reorçamento em Obra", 841, VersaoWeb)
                CorrigeTextoModulo("Ambientes Virtuais", 4174, VersaoWeb)
                CorrigeTextoModulo("O Mundo Profissional", 620, VersaoWeb)
                CorrigeTextoModulo("O Mundo Profissional", 617, VersaoWeb)
                CorrigeTextoModulo("Projecto-Base", 3907, VersaoWeb)
                CorrigeTextoModulo("Projectos especiais", 3913, VersaoWeb)
                CorrigeTextoModulo("Transformadores", 862, VersaoWeb)
                CorrigeTextoModulo("Sistemas Solares III", 4273, VersaoWeb)

                ' The profile is passed as a number with a name. The 2009.025 block adds number 6
                ' the same way.
                CriaPerfil(5, "Contabilidade")

                VerificaSituacaoSinteses()

                VerificaCursoSemEstrutura(5211, 5160)

                ' With the seventh argument, the code is given but the name is empty. Here the
                ' seventh number is always 4072 plus the order: order 9 gives 4081, and order 15
                ' gives 4087.
                InsereModuloComMatriz(2207, 9, "9", "", 30, 1, 4081)
                InsereModuloComMatriz(2207, 10, "10", "", 25, 1, 4082)
                InsereModuloComMatriz(2207, 11, "11", "", 30, 1, 4083)
                InsereModuloComMatriz(2207, 12, "12", "", 35, 1, 4084)
                InsereModuloComMatriz(2207, 13, "13", "", 30, 1, 4085)
                InsereModuloComMatriz(2207, 14, "14", "", 24, 1, 4086)
                InsereModuloComMatriz(2207, 15, "15", "", 30, 1, 4087)
                InsereModuloComMatriz(2207, 16, "16", "", 22, 1, 4088)
                InsereModuloComMatriz(2207, 17, "17", "", 22, 1, 4089)
                InsereModuloComMatriz(2207, 18, "18", "", 35, 1, 4090)
                InsereModuloComMatriz(2207, 19, "19", "", 30, 1, 4091)
                InsereModuloComMatriz(2207, 20, "20", "", 35, 1, 4092)
                InsereModuloComMatriz(2207, 21, "21", "", 25, 1, 4093)
                InsereModuloComMatriz(2207, 22, "22", "", 25, 1, 4094)

                ' Verifica Disciplina Expressao
                VerificaMudaCargaHorariaAreaExpressoes()

                'verifica se falta muda CH da Formacao Tecnica do curso de Tecnicas Multimedia de 50h para 26h e adiciona os modulos
                VerificaMudaCargaHorariaTecnicasMultimedia(VersaoWeb)

                VerificaMudaCargaHorariaDesignComunicacaoAudioVisuais()

                'verifica se falta muda CH da Formacao Técnica do curso de Sistema de Informação Multimédia de 50h para 26h
                VerificaMudaCargaHorariaSistemadeInformacao()

                'Verifica se falta mudar CH da Formacao Tecnica do curso Animador Socio Cultural
                VerificaMudaCargaHorariaAnimadorSocioCultural()

                ' The first argument names a course, and the next two are 183 and 209 with False.
                ' Further down, the same pair 119 and 120 is sent for three courses, with False
                ' for 5269 and True for 5171 and 5173.
                MudaDisciplinaDeCurso(5245, 183, 209, False)

                'verifica módulos Técnico de Segurança e Salvamento Meio Aquático - 2005-2006
                VerificaModulosTecnicoSegurancaSalvamento()

                'verifica módulos Técnico de Artes do Espetáculo - Interpretação + módulo 1
                VerificaModulosTecnicoArtesEspectaculoInterpretacao()

                'verifica modulos Qualitativos Curso Tecnico de Mediçoes
                VerificaModulosFQCursoTCCMedicoes()

                ' This is the one-argument form. From the 2009 list onward, calls pass True as a
                ' second argument, and later ones get their first argument from
                ' DaIDMatrizPeloCursoDisciplina.
                VerificaModulosFQCursoTCC(948)
                VerificaModulosFQCursoTCC(1005)
                VerificaModulosFQCursoTCC(1024)
                VerificaModulosFQCursoTCC(967)
                VerificaModulosFQCursoTCC(986)
                VerificaModulosFQCursoTCC(108)
                VerificaModulosFQCursoTCC(594)

                'verifica os modulos de iniciaçao de Francês de varios cursos que nao estavam a existir
                VerificaModulosFrancesIniciacao({261, 444, 406}.ToList)

                VerificaModulosNaoExistemDisciplinas(41)
                VerificaModulosNaoExistemDisciplinas(42)

                ' The two calls reuse 140 and 100 in swapped positions: 810 gets (140, 100) and
                ' 241 gets (100, 140).
                MudaTotalHorasDisciplinaDaMatriz(810, 140, 100) '810 = Potencial Criativo
                MudaTotalHorasDisciplinaDaMatriz(241, 100, 140) '241 = Introducao a area da optica

                'Construcao de Equipamentos
                VerificaCursoSemMatrizCurricular(5217)

                'Técnico de Processamento e Controlo de Qualidade Alimentar - cria o curso se não existir e verifica a matriz curricular
                VerificaCursoSemMatrizCurricular(CriaNovoCurso("Técnico de Processamento e Controlo de Qualidade Alimentar (A Partir De 2005/2006)"))

                VerificaModulosFaltamLinguasCursoSecretariado()

                ' For offer 1765, the entries with an empty name (orders 3, 5 and 7) pass a
                ' seventh argument (2779, 2781, 2783). The entries that carry a name leave the
                ' seventh argument out.
                InsereModuloComMatriz(1765, 1, "1", "Nós e o Mundo à Nossa Volta ", 21, 1)
                InsereModuloComMatriz(1765, 2, "2", "As Profissões do Turismo ", 21, 1)
                InsereModuloComMatriz(1765, 3, "3", "", 21, 1, 2779)
                InsereModuloComMatriz(1765, 4, "4", "Gastronomia e Restauração", 21, 1)
                InsereModuloComMatriz(1765, 5, "5", "", 21, 1, 2781)
                InsereModuloComMatriz(1765, 6, "6", "Viagens / Agência de Viagens", 21, 1)
                InsereModuloComMatriz(1765, 7, "7", "", 18, 1, 2783)
                InsereModuloComMatriz(1765, 8, "8", "Comunicação em Turismo ", 18, 1)
                InsereModuloComMatriz(1765, 9, "9", "Promoção Turística ", 18, 1)


                ' These course checks repeat on every call. So whatever they verify is re-examined
                ' at each update, not just once.
                VerificaModulosFaltamCursoTecnicoVendas()
                VerificaModulosFaltamCursoAnimadorSocioCultural()
                VerificaModulosFaltamCursoTecnicoTurismo()
                VerificaModulosFaltamCursoTecnicoMultimedia()
                VerificaModulosFaltamCursoTecnicoContabilidade()
                VerificaModulosFaltamCursoTecnicoComercio()

                VerificaModulosFaltamCursoHigieneSegurancaTrabalho()
                MudaDisciplinaDeCurso(5269, 119, 120, False)
                MudaDisciplinaDeCurso(5173, 119, 120, True)
                MudaDisciplinaDeCurso(5171, 119, 120, True)

                ' AlteraCargaHorariaModulos takes a module number and an hour count. Later, in
                ' 2012.107, the module number comes from DaIDModuloPeloCodigoInterno instead of a
                ' literal.
                AlteraCargaHorariaModulos(3897, 30)
                AlteraCargaHorariaModulos(3899, 24)
                AlteraCargaHorariaModulos(3903, 24)
                AlteraCargaHorariaModulos(3909, 30)
                AlteraCargaHorariaModulos(3913, 36)
                AlteraCargaHorariaModulos(2212, 20)
                AlteraCargaHorariaModulos(2213, 20)
                AlteraCargaHorariaModulos(2214, 20)
                AlteraCargaHorariaModulos(2215, 28)
                AlteraCargaHorariaModulos(2177, 27)
                AlteraCargaHorariaModulos(2182, 30)

                ' In these three calls the code string and the order number carry the same value.
                ' Module 3917 becomes "6" with order 6.
                AlteraCodigoOrdemModulos(3917, "6", 6)
                AlteraCodigoOrdemModulos(3918, "4", 4)
                AlteraCodigoOrdemModulos(3919, "5", 5)

                RectificaSituacaoLinhaMatriculaModulosRepetidos()

                ' AlteraEstruturaCampo has the same argument layout as CriaCampo. These three
                ' calls widen the name columns of I_IdentAluno in the identification database to
                ' VARCHAR(255) NULL.
                AlteraEstruturaCampo("NOME", "I_IdentAluno", "VARCHAR(255) NULL", "SubSonicProviderIdentificacao")
                AlteraEstruturaCampo("PAI", "I_IdentAluno", "VARCHAR(255) NULL", "SubSonicProviderIdentificacao")
                AlteraEstruturaCampo("MAE", "I_IdentAluno", "VARCHAR(255) NULL", "SubSonicProviderIdentificacao")

                CriaTabela("D_TipoContratoMEMISI", "SubSonicProvider", VersaoWeb)
                CriaTabela("D_CursosCEF_EFA_Prof_MEMISI", "SubSonicProvider", VersaoWeb)

                VerificaTabelaEscolasPrivadasMISI("SubSonicProvider", VersaoWeb)

                VerificaMudarModulosFisica(1583)
                ' This form gives the provider, a course number and the full new name. Later calls
                ' (2012.134, 2012.288) pass the old and the new name as two strings instead.
                CorrigeNomeCurso("SubSonicProvider", 5190, "Técnico de Informática de Gestão (A Partir De 2005/2006)")

                ' C_ModuloCurricular gains CodigoInterno before the first
                ' DaIDModuloPeloCodigoInterno call below. Every lookup of that kind in this method
                ' comes after this line.
                CriaCampo("CodigoInterno", "C_ModuloCurricular", "INT NULL", "SubSonicProvider")
                CriaCampo("OrdemTurmaPeloNumeroMatricula", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                CriaCampo("ProfessorPodeApagarSumario", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                CriaCampo("OrdemPautasAlfabetica", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                ' These CriaTabela calls leave out the VersaoWeb argument, so the helper's default
                ' for that parameter applies.
                CriaTabela("D_Protocolos", "SubSonicProvider")
                CriaTabela("M_MatriculaAlunoAssiduidadeFCT", "SubSonicProvider")

                CriaTabela("H_Sala", "SubSonicProvider")
                CriaTabela("P_ProfessorCargaHoraria", "SubSonicProvider")

                CriaTabela("D_ApagouFaltaAluno", "SubSonicProvider")

                '******Técnico de Automação e Instalações Eléctricas 2002-2003
                CorrigeTextoModulo("Circuitos de Iluminação e de Sinalização", DaIDModuloPeloCodigoInterno(1513), VersaoWeb)

                '******Técnico de Frio e Climatização 2002-2003
                CorrigeTextoModulo("Práticas de AVAC (Aquecimento, Ventilação e Ar Condicionado)", DaIDModuloPeloCodigoInterno(1518), VersaoWeb)

                '******Técnico de Informática de Gestão 2002-2003
                CorrigeTextoModulo("Máquinas Térmicas (Máquinas de Combustão)", DaIDModuloPeloCodigoInterno(1493), VersaoWeb)


                '********Técnico de Designe Gráfico 2002-2003
                CorrigeAbreviaturaDisciplina("PG", 635, VersaoWeb)

                CriaCampo("Despacho50_2005", "M_Matricula", "INT NULL", "SubSonicProvider")

                CriaCampo("EnderecoHTTP", "D_Configuracao", "VARCHAR(255) NULL", "SubSonicProvider")
                CriaCampo("MostraEnderecoHTTP", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                CriaCampo("EscalaoAbonoFamilia", "M_Matricula", "INT NULL", "SubSonicProvider")
                CriaCampo("MatriculaActiva", "M_Matricula", "BIT NULL", "SubSonicProvider")

                CriaCampo("NaoTemCantina", "D_MapaApuramentoMISI", "BIT NULL", "SubSonicProvider")
                CriaCampo("TotalRefeicoesEscalaoA", "D_MapaApuramentoMISI", "INT NULL", "SubSonicProvider")
                CriaCampo("TotalRefeicoesEscalaoB", "D_MapaApuramentoMISI", "INT NULL", "SubSonicProvider")
                CriaCampo("MostraLicencaNosRelatorios", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                CriaCampo("CodigoEscola", "D_Escola", "INT NULL", "SubSonicProvider")
                CriaCampo("AccaoRealizada", "D_AccoesFormacaoMISI", "BIT NULL", "SubSonicProvider")
                CriaCampo("NumMinutosUmTempo", "D_Configuracao", "INT NULL", "SubSonicProvider")

                CriaCampo("SumariosPorHoraInicioFim", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                CriaCampo("HoraInicio", "P_ProfessorSumario", "VARCHAR(50) NULL", "SubSonicProvider")
                CriaCampo("HoraFim", "P_ProfessorSumario", "VARCHAR(50) NULL", "SubSonicProvider")
                ' Both vaccination columns go to the identification provider, because I_IdentAluno
                ' lives there and not in the main database.
                CriaCampo("BoletimVacinasActualizado", "I_IdentAluno", "BIT NULL", "SubSonicProviderIdentificacao")
                CriaCampo("DataProximaVacina", "I_IdentAluno", "DATETIME NULL", "SubSonicProviderIdentificacao")
                'campo para indicar que uma linha de matricula é por equivalencia a nota
                CriaCampo("NotaPorEquivalencia", "M_LinhaMatriculaModulo", "BIT NULL", "SubSonicProvider")
                ' P_SumarioDTurmaDCurso was requested in the first table run, so FK_Turma is added
                ' to an existing table.
                CriaCampo("FK_Turma", "P_SumarioDTurmaDCurso", "INT NULL", "SubSonicProvider")
                CriaCampo("FaltasJustificadasRecupera", "M_EstatutoAlunoMedidasCorrectivas", "INT NULL", "SubSonicProvider")
                CriaCampo("FaltasInJustificadasRecupera", "M_EstatutoAlunoMedidasCorrectivas", "INT NULL", "SubSonicProvider")
                CriaCampo("ImprimeFreguesiaNosMapas", "D_Escola", "BIT NULL", "SubSonicProvider")

                ' This check on the main provider runs just before the list of
                ' VerificaModulosFQCursoTCC calls that pass True.
                VerificaScriptCriarTabelaTMP_ModuloCurricularCorreuBem("SubSonicProvider")
                ' Each number here is handed on with True. The list is unguarded, so all
                ' twenty-one calls repeat on every update.
                VerificaModulosFQCursoTCC(394, True)
                VerificaModulosFQCursoTCC(575, True)
                VerificaModulosFQCursoTCC(1444, True)
                VerificaModulosFQCursoTCC(1482, True)
                VerificaModulosFQCursoTCC(727, True)
                VerificaModulosFQCursoTCC(413, True)
                VerificaModulosFQCursoTCC(9, True)
                VerificaModulosFQCursoTCC(47, True)
                VerificaModulosFQCursoTCC(516, True)
                VerificaModulosFQCursoTCC(929, True)
                VerificaModulosFQCursoTCC(891, True)
                VerificaModulosFQCursoTCC(910, True)
                VerificaModulosFQCursoTCC(1622, True)
                VerificaModulosFQCursoTCC(1721, True)
                VerificaModulosFQCursoTCC(478, True)
                VerificaModulosFQCursoTCC(375, True)
                VerificaModulosFQCursoTCC(747, True)
                VerificaModulosFQCursoTCC(1463, True)
                VerificaModulosFQCursoTCC(535, True)
                VerificaModulosFQCursoTCC(554, True)
                VerificaModulosFQCursoTCC(651, True)

                ' - Nome do Curso - PK Disciplina - Inglês (Iniciação)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5169, 279, DaIDModuloPeloCodigoInterno(4325), "Técnico de Gestão", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5171, 298, DaIDModuloPeloCodigoInterno(4325), "Técnico de Comércio", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5211, 2197, DaIDModuloPeloCodigoInterno(4325), "Técnico de Análise Laboratorial", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5175, 940, DaIDModuloPeloCodigoInterno(4325), "Técnico de Construção Civil / Técnico de Obra - Edificios", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5192, 586, DaIDModuloPeloCodigoInterno(4325), "Técnico de Gestão e Programação de Sistemas Informáticos", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5190, 424, DaIDModuloPeloCodigoInterno(4325), "Técnico de Informática de Gestão", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5173, 337, DaIDModuloPeloCodigoInterno(4325), "Técnico de Vendas", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5168, 260, DaIDModuloPeloCodigoInterno(4325), "Técnico de Contabilidade", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5205, 739, DaIDModuloPeloCodigoInterno(4325), "Técnico de Higiene e Segurança do Trabalho", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5191, 443, DaIDModuloPeloCodigoInterno(4325), "Técnico de Gestão de Equipamentos Informáticos", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5202, 681, DaIDModuloPeloCodigoInterno(4325), "Técnico de Manutenção Industrial / Electromecânica", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5204, 719, DaIDModuloPeloCodigoInterno(4325), "Técnico de Gestão do Ambiente", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5180, 1035, DaIDModuloPeloCodigoInterno(4325), "Técnico de Construção Civil / Organização e Preparação de Obra - Medições e Orçamentos", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5154, 100, DaIDModuloPeloCodigoInterno(4325), "Técnico de Quimica Industrial", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5189, 405, DaIDModuloPeloCodigoInterno(4325), "Técnico de Mecatrónica", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5160, 1, DaIDModuloPeloCodigoInterno(4325), "Técnico de Análise Laboratorial (2004/2005)", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5200, 643, DaIDModuloPeloCodigoInterno(4325), "Técnico de Frio e Climatização", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5158, 39, DaIDModuloPeloCodigoInterno(4325), "Técnico de Mecânica / Manutenção Industrial", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5183, 508, DaIDModuloPeloCodigoInterno(4325), "Técnico de Electrónica, Automação e Comando", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5199, 921, DaIDModuloPeloCodigoInterno(4325), "Técnico de Energias Renováveis - Sistemas de Bioenergia", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5198, 902, DaIDModuloPeloCodigoInterno(4325), "Técnico de Energias Renováveis - Sistemas Eólicos", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5197, 883, DaIDModuloPeloCodigoInterno(4325), "Técnico de Energias Renováveis - Sistemas Solares", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5325, 2240, DaIDModuloPeloCodigoInterno(4325), "Técnico de Processamento e Controlo de Qualidade Alimentar", "Inglês (Iniciação)", VersaoWeb)


                ' - Nome do Curso - PK Disciplina - Francês (Iniciação)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5190, 425, DaIDModuloPeloCodigoInterno(4331), "Técnico de Informática de Gestão", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5169, 280, DaIDModuloPeloCodigoInterno(4331), "Técnico de Gestão", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5211, 2198, DaIDModuloPeloCodigoInterno(4331), "Técnico de Análise Laboratorial", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5175, 941, DaIDModuloPeloCodigoInterno(4331), "Técnico de Construção Civil / Técnico de Obra - Edificios", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5173, 338, DaIDModuloPeloCodigoInterno(4331), "Técnico de Vendas", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5205, 740, DaIDModuloPeloCodigoInterno(4331), "Técnico de Higiene e Segurança do Trabalho", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5202, 682, DaIDModuloPeloCodigoInterno(4331), "Técnico de Manutenção Industrial / Electromecânica", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5204, 720, DaIDModuloPeloCodigoInterno(4331), "Técnico de Gestão do Ambiente", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5180, 1036, DaIDModuloPeloCodigoInterno(4331), "Técnico de Construção Civil / Organização e Preparação de Obra - Medições e Orçamentos", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5154, 101, DaIDModuloPeloCodigoInterno(4331), "Técnico de Quimica Industrial", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5200, 644, DaIDModuloPeloCodigoInterno(4331), "Técnico de Frio e Climatização", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5160, 2, DaIDModuloPeloCodigoInterno(4331), "Técnico de Análise Laboratorial (2004/2005)", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5199, 922, DaIDModuloPeloCodigoInterno(4331), "Técnico de Energias Renováveis - Sistemas de Bioenergia", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5198, 903, DaIDModuloPeloCodigoInterno(4331), "Técnico de Energias Renováveis - Sistemas Eólicos", "Francês (Iniciação)", VersaoWeb)

                ' - Nome do Curso - PK Disciplina - Espanhol (Continuação)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5190, 423, DaIDModuloPeloCodigoInterno(5010), "Técnico de Informática de Gestão", "Espanhol (Continuação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5205, 738, DaIDModuloPeloCodigoInterno(5010), "Técnico de Higiene e Segurança do Trabalho", "Espanhol (Continuação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5191, 442, DaIDModuloPeloCodigoInterno(5010), "Técnico de Gestão de Equipamentos Informáticos", "Espanhol (Continuação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5200, 642, DaIDModuloPeloCodigoInterno(5010), "Técnico de Frio e Climatização", "Espanhol (Continuação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5197, 882, DaIDModuloPeloCodigoInterno(5010), "Técnico de Energias Renováveis - Sistemas Solares", "Espanhol (Continuação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5325, 2239, DaIDModuloPeloCodigoInterno(5010), "Técnico Processamento e Controlo de Qualidade Alimentar", "Espanhol (Continuação)", VersaoWeb)

                ' - Verificar se existem Curso Técnico de Analises Laboratoriais, e se nao existirem, cria-los
                VerificaModulosFaltamCursoAnaliseLaboratorial()
                'verificar se existem cursos nao existem, e se nao existir, cria-los
                VerificaModulosFaltamCursoConstrucaoCivilObrasEdificios()
                ' Verifica Existencia Curso Tecnico - Manutencao Industrial - Electromecanica
                VerificaModulosFaltamCursoManutencaoIndustrialElectromecanica()
                'Técnico de Gestão do Ambiente (A Partir De 2005/2006)
                VerificaModulosFaltamCursoGestaoDoAmbiente()
                ' Verifica Existencia do Curso de Construcao Civil - Preparacao Obra - Orcamentacao
                VerificaModulosFaltamCursoConstrucaoCivilPreparacaoObrasMedicoesOrcamentos()
                ' Verifica Existencia Curso Tecnico - Desenho  3D
                VerificaModulosFaltamCursoTecnicoDesenho3D()

                ' Verifica Existencia Curso Tecnico - Design - Design de Equipamento
                VerificaModulosFaltamCursoTecnicoDesignDesignEquipamento()

                ' Verifica Existencia Curso Tecnico de Gestao
                VerificaModulosFaltamCursoTecnicoDeGestao()

                ' Verifica Existencia Curso Tecnico - Gestao e Programacao de Sistemas Informaticos
                VerificaModulosFaltamCursoTecnicoGestaoProgramacaoSistemasInformaticos()

                ' Verifica Existencia Curso Tecnico de Recepcao
                VerificaModulosFaltamCursoTecnicoDeRecepcao()

                ' Verifica Existencia Curso Tecnico de Design Grafico
                VerificaModulosFaltamCursoTecnicoDesignGrafico()

                ' Verifica Existencia Curso Tecnico de Servicos Juridicos
                VerificaModulosFaltamCursoTecnicoServicosJuridicos()

                ' Verifica Existencia Curso Tecnico de Instalacoes Electricas
                VerificaModulosFaltamCursoTecnicoInstalacoesElectricas()

                ' Verifica Existencia Curso Tecnico de Apoio a Infancia
                VerificaModulosFaltamCursoTecnicoApoioInfancia()

                ' Verifica Existencia Curso Tecnico de Restauracao - Restaurante Bar
                VerificaModulosFaltamCursoTecnicoRestauracaoRestauranteBar()

                ' Verifica Existencia Curso Tecnico de Restauracao - Cozinha Pastelaria
                VerificaModulosFaltamCursoTecnicoRestauracaoCozinhaPastelaria()

                ' Verifica Existencia Curso Tecnico de Turismo Ambiental Rural
                VerificaModulosFaltamCursoTecnicoTurismoAmbientalRural()

                ' Verifica Existencia Curso Tecnico Manutencao Industrial - Mecatrónica Automóvel
                VerificaModulosFaltamCursoTecnicoManutencaoIndustrialMecatronicaAutomovel()

                ' Verifica Existencia Curso Tecnico de Protese Dentaria
                VerificaModulosFaltamCursoTecnicoAuxiliarProtesicoProteseDentaria()

                ' Verifica Existencia Curso Tecnico de Apoio Psicossocial
                VerificaModulosFaltamCursoTecnicoApoioPsicossocial()

                '' Verifica Existencia Curso Tecnico de seguranca e Salvamento Meio Aquatico
                VerificaModulosFaltamCursoTecnicoSegurancaSalvamentoMeioAquatico()

                ' Verifica Existencia Curso Tecnico de Informatica de Gestao
                VerificaModulosFaltamCursoTecnicoInformaticaGestao()

                ' Verifica Existencia Curso Tecnico Gestão de Equipamento Informático
                VerificaModulosFaltamCursoTecnicoGestaoEquipamentoInformatico()

                ' Verifica Existencia Curso Tecnico Química Industrial
                VerificaModulosFaltamCursoTecnicoQuimicaIndustrial()

                '' Verifica Existencia Curso Tecnico Analises Laboratoriais
                VerificaModulosFaltamCursoTecnicoAnalisesLaboratorial20042005()

                '' Verifica Existencia Curso Tecnico Mecatrónica
                VerificaModulosFaltamCursoTecnicoMecatronica()

                '' Verifica Existencia Curso Tecnico Manutencao Industrial Eletromecanica
                VerificaModulosFaltamCursoTecnicoManutencaoIndustrialEletromecanica20062007()

                '' Verifica Existencia Curso Tecnico Mecânica/Manutenção Industrial
                VerificaModulosFaltamCursoTecnicoMecanicaManutencaoIndustrial()

                ' Verifica Existencia Curso Tecnico Frio e Climatização
                VerificaModulosFaltamCursoTecnicoFrioClimatizacao()

                ' Verifica Existencia Curso Tecnico Electrónica, Automacao e Comando
                VerificaModulosFaltamCursoTecnicoElectronicaAutomacaoComando()

                '' Verifica Existencia Curso Tecnico Energias Renováveis - Sistemas de Bioenergia
                VerificaModulosFaltamCursoTecnicoEnergiasRenovaveisSistemaBioenergia()

                '' Verifica Existencia Curso Tecnico Energias Renováveis - Sistemas de Eólicos
                VerificaModulosFaltamCursoTecnicoEnergiasRenovaveisSistemaEolico()

                '' Verifica Existencia Curso Tecnico Energias Renováveis - Sistemas de Energias Solares
                VerificaModulosFaltamCursoTecnicoEnergiasRenovaveisSistemaSolares()

                '' Verifica Existencia Curso Tecnico Producao Metalomecanica - Projeccao de Maquinaria
                VerificaModulosFaltamCursoTecnicoProducaoMetalomecanicaProjeccaoMaquinaria()

                ' Verifica Existencia Curso Tecnico Processamento e Controlo de Qualidade Alimentar
                VerificaModulosFaltamCursoTecnicoProcesControloQualidadeAlimentar()


                VerificaModulosFaltamCursoTecnicoElectronicaAutomacaoComputadores()


                VerificaModulosFaltamCursoTecnicoElectronicaAutomacaoInstrumentacao()


                ' Alterar o nome do Órgão Técnico Pedagógico para Director (a) Técnico Pedagógico
                AlteraNomeOrgaoGestao("SubSonicProvider", 2, "Diretor(a)")
                'Verifica cria novo curso -  organização de eventos
                CriaNovoCursoTecnicoOrganizacaoEventos("SubSonicProvider")
                'Verifica cria novo curso - Química Industrial
                CriaNovoCursoTecnicoQuimicaIndustrial("SubSonicProvider")
                'Verifica distribuição Curricular do Curso Tetnico - Organzação Eventos
                VerificaDistribuicaoCurricularCursoTecnicoOrgEventos("SubSonicProvider")
                ' Verifica Existencia Curso Tecnico de Jardinagem e Espacos Verdes
                VerificaModulosFaltamCursoTecnicoJardinagemEspacosVerdes()
                ' Verifica Existencia Curso Tecnico de Organizacao de Eventos
                VerificaModulosFaltamCursoTecnicoOrganizacaoEventos()

                ' Verifica Existencia Curso Tecnico de Ceramista Artistico
                VerificaModulosFaltamCursoTecnicoCeramicaArtistica()

                ' Verifica Existencia Curso Tecnico de Electricista Naval
                VerificaModulosFaltamCursoTecnicoElectricistaNaval()

                ' Eliminar Módulos errados de uma disciplina e Inserir os correctos 
                ' (SubSonicProvide,IDCurso, IDOferta, CodigoInternoCursoPrincipal, CodInternoModuloCorrecto, CursoNome, DisciplinaNome, VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5251, 1483, DaIDModuloPeloCodigoInterno(5124), "Técnico de Manutenção Industrial - Mecatrónica Automóvel", "Tecnologia e Processos", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5251, 1483, DaIDModuloPeloCodigoInterno(2339), "Técnico de Manutenção Industrial - Mecatrónica Automóvel", "Tecnologia e Processos", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5250, 1464, DaIDModuloPeloCodigoInterno(5125), "Técnico de Manutenção Industrial - Mecatrónica", "Tecnologia e Processos", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5198, 911, DaIDModuloPeloCodigoInterno(5127), "Técnico de Energias Renováveis - Sistemas Eólicos", "Tecnologia e Processos", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5199, 930, DaIDModuloPeloCodigoInterno(5127), "Técnico de Energias Renováveis - Sistemas de Bioenergia", "Tecnologia e Processos", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5206, 816, DaIDModuloPeloCodigoInterno(4331), "Técnico de Cerâmica Artística", "Francês (iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5206, 815, DaIDModuloPeloCodigoInterno(4325), "Técnico de Cerâmica Artística", "Inglês (iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5181, 471, DaIDModuloPeloCodigoInterno(4331), "Técnico de Electricidade Naval", "Francês (iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5181, 470, DaIDModuloPeloCodigoInterno(4325), "Técnico de Electricidade Naval", "Inglês (iniciação)", VersaoWeb)
                '20070712
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5184, 528, DaIDModuloPeloCodigoInterno(4331), "Técnico de Electrónica, Automação e Computadores", "Francês (iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5184, 527, DaIDModuloPeloCodigoInterno(4325), "Técnico de Electrónica, Automação e Computadores", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5185, 546, DaIDModuloPeloCodigoInterno(4325), "Técnico de Electrónica, Automação e Instrumentação", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5185, 547, DaIDModuloPeloCodigoInterno(4331), "Técnico de Electrónica, Automação e Instrumentação", "Francês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5204, 732, DaIDModuloPeloCodigoInterno(5149), "Técnico de Gestão do Ambiente", "Projectos em Ambiente", VersaoWeb)

                '20070906 Reforma Curricular 2007/2008
                CriaNovoCursoInstrumentistaSoproPercursao("SubSonicProvider") 'ID Curso = 5225
                CriaNovoCursoInstrumentistaCordasTecla("SubSonicProvider") 'ID Curso = 5226

                ' Verifica Existencia Curso Tecnico Instrumentista de Sopro e de Percussao
                VerificaModulosFaltamCursoInstrumentistaSoproPercursao()

                ' Verifica Existencia Curso Tecnico Instrumentista de Cordas de Tecla
                VerificaModulosFaltamCursoInstrumentistaCordasTeclas()

                ' CorrigeModulosTecnicoEnergiasRenovaveis_SistemasEolicos_PraticasOficinais
                CorrigeModulosTecnicoEnergiasRenovaveis_SistemasEolicos_PraticasOficinais("SubSonicProvider")

                ' CorrigeModulosTecnicoEnergiasRenovaveis_SistemasBioenergias_PraticasOficinais
                CorrigeModulosTecnicoEnergiasRenovaveis_SistemasBioenergias_PraticasOficinais("SubSonicProvider")

                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5200, 652, DaIDModuloPeloCodigoInterno(5198), "Técnico de Frio e Climatização", "Tecnologia e Processos", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5200, 654, DaIDModuloPeloCodigoInterno(5202), "Técnico de Frio e Climatização", "Desenho Técnico", VersaoWeb)

                ' This document-type check runs against the identification provider, where
                ' I_IdentAluno and the other identification tables live.
                VerificaTipoDocIdentAlunos("SubSonicProviderIdentificacao")
                VerificaExistemNovosCursosCEF_EFA_PROF("SubSonicProvider")

                ' D_TipoContratoMEMISI was requested earlier in this pass, so the contract type
                ' with number 7 is inserted into an existing table.
                InsereNovoTipoContratoME("SubSonicProvider", 7, "Programa (DRELVT)")

                ' The two recovery-season tables are created before FK_EpocaRecuperacao is added
                ' to M_ProvaRecuperacao. D_CalendarioEpocaRecuperacao must exist before 2009.017
                ' adds SalaProva to it.
                CriaTabela("D_EpocasRecuperacao", "SubSonicProvider")
                CriaTabela("D_CalendarioEpocaRecuperacao", "SubSonicProvider")
                CriaCampo("FK_EpocaRecuperacao", "M_ProvaRecuperacao", "INT NULL", "SubSonicProvider")
                CriaCampo("FaltouProva", "M_ProvaRecuperacao", "BIT NULL", "SubSonicProvider")

                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5252, 1564, DaIDModuloPeloCodigoInterno(5206), "Técnico de Manutenção Industrial - Aeronaves", "Tecnologia e Processos", VersaoWeb)
                VerificaModulosFQCursoTCC(1563, True)

                VerificaModulosFaltamCursoTecnicoManutencaoIndustrialAeronaves()

                ' From here on, each change set sits in an If on CheckVersaoBDJaExiste for a
                ' version string and ends with GravaVersaoWeb for that same string. Copy that
                ' string exactly when adding a block. The version strings rise through the method,
                ' so a database several versions behind runs the blocks in rising order, and later
                ' blocks can use what earlier ones created.
                If CheckVersaoBDJaExiste(1, "2009.016") = False Then
                    CorrigeTextoModulo("Seguros no transporte", DaIDModuloPeloCodigoInterno(2892), VersaoWeb)

                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5272, 1528, DaIDModuloPeloCodigoInterno(5209), "Técnico de Transportes", "Tecnologia e Gestão de Transportes", VersaoWeb)
                    VerificaModulosFaltamCursoTecnicoTransportes()

                    ' GravaVersaoWeb is the last statement of its block, so it runs only when
                    ' every call above it returned. If one of them throws, control jumps to the
                    ' outer Catch without reaching this call.
                    GravaVersaoWeb(IDEscola, "2009.016")
                End If

                If CheckVersaoBDJaExiste(1, "2009.017") = False Then
                    ' CriaNovaDescricaoSAE gets the provider, a number and a description.
                    CriaNovaDescricaoSAE("SubSonicProvider", 4, "Coordenador(a) Técnico(a)")
                    ' This call passes False explicitly for the VersaoWeb parameter instead of
                    ' forwarding the method's own flag.
                    CriaTabela("D_CursosENES", "SubSonicProvider", False)
                    CriaCampo("SalaProva", "D_CalendarioEpocaRecuperacao", "VARCHAR(255) NULL", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2009.017")
                End If

                If CheckVersaoBDJaExiste(1, "2009.018") = False Then
                    CriaCampo("ParametroDisciplinaMISI", "C_Disciplina", "VARCHAR(255) NULL", "SubSonicProvider")
                    AlteraNomeOrgaoGestao("SubSonicProvider", 4, "Diretor(a) Executivo(a)")
                    AlteraNomeOrgaoGestao("SubSonicProvider", 5, "Diretor(a) Pedagógico(a)")
                    AlteraNomeOrgaoGestao("SubSonicProvider", 10, "Diretor(a) Técnico-Pedagógico(a)")

                    GravaVersaoWeb(IDEscola, "2009.018")
                End If

                If CheckVersaoBDJaExiste(1, "2009.019") = False Then
                    ' CaminhoSite, the method's last parameter, is forwarded here. It reaches only
                    ' this call and the VerificaEscolasMISI and VerificaAgrupamentosMISI calls.
                    VerificaNovasDisciplinasMISI("SubSonicProvider", VersaoWeb, CaminhoSite)

                    ' Each MISI course goes in as a six-digit code string with its name, one call
                    ' per course.
                    InsereNovoCursoMISI("SubSonicProvider", "213401", "Desenvolvimento de Produtos Multimédia")
                    InsereNovoCursoMISI("SubSonicProvider", "225401", "Conservação e Restauro de Obras de Arte em Suporte de Madeira")
                    InsereNovoCursoMISI("SubSonicProvider", "343401", "Banca e Seguros")
                    InsereNovoCursoMISI("SubSonicProvider", "347401", "Técnicas de Auditoria a Sistemas de Gestão")
                    InsereNovoCursoMISI("SubSonicProvider", "347402", "Técnicas de Gestão da Qualidade e do Ambiente")
                    InsereNovoCursoMISI("SubSonicProvider", "481401", "Aplicações Informáticas de Gestão")
                    InsereNovoCursoMISI("SubSonicProvider", "481402", "Gestão de Redes e Sistemas Informáticos")
                    InsereNovoCursoMISI("SubSonicProvider", "481403", "Tecnologias e Programação de Sistemas de informação")
                    InsereNovoCursoMISI("SubSonicProvider", "521204", "Técnico de Relojoaria")
                    InsereNovoCursoMISI("SubSonicProvider", "523401", "Automação, Robótica e Controlo Industrial")
                    InsereNovoCursoMISI("SubSonicProvider", "542401", "Design de Calçado")
                    InsereNovoCursoMISI("SubSonicProvider", "542402", "Design Têxtil para Estamparia")
                    InsereNovoCursoMISI("SubSonicProvider", "542403", "Design Têxtil para Malhas")
                    InsereNovoCursoMISI("SubSonicProvider", "542404", "Design Têxtil para Tecelagem")
                    InsereNovoCursoMISI("SubSonicProvider", "582401", "Planeamento e Coordenação de Obra")
                    InsereNovoCursoMISI("SubSonicProvider", "812401", "Animação em Turismo de Saúde e Bem-Estar")
                    InsereNovoCursoMISI("SubSonicProvider", "812402", "Gestão de Turismo")
                    InsereNovoCursoMISI("SubSonicProvider", "812403", "Técnicas de Turismo Ambiental")
                    InsereNovoCursoMISI("SubSonicProvider", "813201", "Técnico de Gestão Desportiva")
                    InsereNovoCursoMISI("SubSonicProvider", "861202", "Técnico de Protecção Civil")
                    InsereNovoCursoMISI("SubSonicProvider", "990102", "EFA Escolar - Básico")

                    ' The numbers 118 to 122 labelled here as Alemão, Castelhano, Espanhol,
                    ' Francês and Inglês are the discipline numbers later passed to
                    ' ColocaDisciplinaNoCurso and DaIDMatrizPeloCursoDisciplina for the language
                    ' disciplines. The existing comments there confirm the match: 120 is
                    ' "Comunicar em Espanhol" and 121 is "Comunicar em Françês".
                    InsereParametroMISIDisciplina("SubSonicProvider", 118, -1, "Alemão")
                    InsereParametroMISIDisciplina("SubSonicProvider", 119, -1, "Castelhano")
                    InsereParametroMISIDisciplina("SubSonicProvider", 120, -1, "Espanhol")
                    InsereParametroMISIDisciplina("SubSonicProvider", 121, -1, "Francês")
                    InsereParametroMISIDisciplina("SubSonicProvider", 122, -1, "Inglês")

                    GravaVersaoWeb(IDEscola, "2009.019")
                End If

                If CheckVersaoBDJaExiste(1, "2009.020") = False Then
                    CriaCampo("NumeroMaximoDiasParaFazerSumario", "D_Configuracao", "INT NULL", "SubSonicProvider")
                    CriaCampo("FaltasRecupParaLimiteFaltas", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                    ' This is the four-argument form with 0 as the second argument and the module
                    ' number in fourth place.
                    CorrigeTextoModulo("O técnico de restaurante/bar", 0, VersaoWeb, 2547)
                    CorrigeTextoModulo("Serviços de mesa I", 0, VersaoWeb, 2551)
                    CorrigeTextoModulo("Serviços de mesa II", 0, VersaoWeb, 2552)
                    CorrigeTextoModulo("Iguarias I", 0, VersaoWeb, 2553)
                    CorrigeTextoModulo("O bar e seus serviços", 0, VersaoWeb, 2554)
                    CorrigeTextoModulo("Tipos de restaurante", 0, VersaoWeb, 2555)
                    CorrigeTextoModulo("Ementas/listas e promoção de vendas", 0, VersaoWeb, 2557)
                    CorrigeTextoModulo("Iguarias II", 0, VersaoWeb, 2560)
                    CorrigeTextoModulo("Serviços de sala", 0, VersaoWeb, 2569)
                    ' RectificaCodigoOrdemModulo takes the provider, a number, a code string and
                    ' an order.
                    RectificaCodigoOrdemModulo("SubSonicProvider", 1014, "6A", 6)
                    RectificaCodigoOrdemModulo("SubSonicProvider", 1015, "4", 4)
                    RectificaCodigoOrdemModulo("SubSonicProvider", 1016, "5", 5)
                    ' The new module is created with 5212 as its last argument, and the next line
                    ' looks up 5212 through DaIDModuloPeloCodigoInterno. So the creation must come
                    ' before that lookup for the lookup to find the module.
                    CriaNovoModuloCurricular(7, "6A", "Equipamento Industrial", 30, 5212)
                    InsereModuloComMatriz(556, 7, "", "", 30, 1, DaIDModuloPeloCodigoInterno(5212))
                    CriaTabela("D_LicencaWeb", "SubSonicProvider")
                    'Verificar se nao existe modulos repetidos
                    Corrige_Codigo_Nome_Modulo_CriaNovoModulo("SubSonicProvider", 951, 756, 9, "9B", "Desenho de Comunicação à Obra", 39, 5213)
                    Corrige_Codigo_Nome_Modulo_CriaNovoModulo("SubSonicProvider", 950, 745, 8, "8B", "Edifícios I", 39, 5214)
                    Corrige_Codigo_Nome_Modulo_CriaNovoModulo("SubSonicProvider", 950, 747, 10, "10B", "Edifícios II", 39, 5215)
                    CorrigeCodigoDoModulo("SubSonicProvider", 2039, "9E")
                    CorrigeCodigoDoModulo("SubSonicProvider", 2018, "8E")
                    CorrigeCodigoDoModulo("SubSonicProvider", 2020, "10E")
                    Corrige_Codigo_Nome_Modulo_CriaNovoModulo("SubSonicProvider", 970, 756, 9, "9D", "Organização de Projecto", 39, 5216)
                    Corrige_Codigo_Nome_Modulo_CriaNovoModulo("SubSonicProvider", 969, 745, 8, "8D", "Sistemas de Construção Tradicional Ecoambiental", 39, 5217)
                    Corrige_Codigo_Nome_Modulo_CriaNovoModulo("SubSonicProvider", 969, 747, 10, "10D", "Património e Construção Nova", 39, 5218)
                    Corrige_Codigo_Nome_Modulo_CriaNovoModulo("SubSonicProvider", 989, 756, 9, "9C", "Desenho de Infraestruturas Urbanas", 39, 5219)
                    Corrige_Codigo_Nome_Modulo_CriaNovoModulo("SubSonicProvider", 988, 745, 8, "8C", "Introdução às Infraestruturas Urbanas", 39, 5220)
                    Corrige_Codigo_Nome_Modulo_CriaNovoModulo("SubSonicProvider", 988, 747, 10, "10C", "Redes de Infraestruturas Urbanas", 39, 5221)
                    CorrigeCodigoDoModulo("SubSonicProvider", 2048, "9A")
                    CorrigeCodigoDoModulo("SubSonicProvider", 2028, "8B")
                    CorrigeCodigoDoModulo("SubSonicProvider", 2030, "10B")
                    VerificaModulosFaltamCursoConstrucaoCivilTopografia()
                    VerificaModulosFaltamCursoConstrucaoCivilEcoambiental()
                    VerificaModulosFaltamCursoConstrucaoCivilInfraestruturasUrbanas()
                    VerificaModulosFaltamCursoTecnicoVitrinismo()

                    ' These unguarded lookups use module codes 4325 and 4331 again, for the
                    ' construction and display courses, and they sit inside the 2009.020 block.
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5179, 1016, DaIDModuloPeloCodigoInterno(4325), "Técnico de Construção civil - Topografia", "Inglês (Iniciação)", VersaoWeb)
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5179, 1017, DaIDModuloPeloCodigoInterno(4331), "Técnico de Construção civil - Topografia", "Francês (Iniciação)", VersaoWeb)
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5176, 959, DaIDModuloPeloCodigoInterno(4325), "Técnico de Construção civil - Construção Tradicional Ecoambiental", "Inglês (Iniciação)", VersaoWeb)
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5176, 960, DaIDModuloPeloCodigoInterno(4331), "Técnico de Construção civil - Construção Tradicional Ecoambiental", "Francês (Iniciação)", VersaoWeb)
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5177, 978, DaIDModuloPeloCodigoInterno(4325), "Técnico de Construção civil - Infraestruturas Urbanas", "Inglês (Iniciação)", VersaoWeb)
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5177, 979, DaIDModuloPeloCodigoInterno(4331), "Técnico de Construção civil - Infraestruturas Urbanas", "Francês (Iniciação)", VersaoWeb)
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5174, 450, DaIDModuloPeloCodigoInterno(4325), "Técnico de Vitrinismo", "Inglês (Iniciação)", VersaoWeb)
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5174, 451, DaIDModuloPeloCodigoInterno(4331), "Técnico de Vitrinismo", "Francês (Iniciação)", VersaoWeb)

                    ' This creation gets VersaoWeb, unlike most CriaNovoCurso helpers, which take
                    ' only the provider.
                    CriaNovoCursoTecnicoConstrucaoCivilDesenhoConstrucaoCivil("SubSonicProvider", VersaoWeb)

                    GravaVersaoWeb(IDEscola, "2009.020")
                End If

                If CheckVersaoBDJaExiste(1, "2009.022") = False Then
                    ' The definition here is "FLOAT" without NULL, unlike most column definitions
                    ' in this method.
                    CriaCampo("Nota", "M_MatriculaAlunoPAPJuri", "FLOAT", "SubSonicProvider")
                    CriaTabela("M_MatriculaAlunoPAPJuriActa", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2009.022")
                End If

                If CheckVersaoBDJaExiste(1, "2009.023") = False Then
                    CorrigeAbreviaturaDisciplina("P. S.", 634, VersaoWeb)
                    VerificaModulosFQCursoTCC(2109, True)

                    VerificaModulosFaltamCursoTecnicoFotografia()
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5247, 2111, DaIDModuloPeloCodigoInterno(5228), "Técnico de Fotografia", "Fotografia", VersaoWeb)
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5247, 2113, DaIDModuloPeloCodigoInterno(5232), "Técnico de Fotografia", "Técnicas de Comunicação", VersaoWeb)

                    'Corrige-se os nomes dos módulos por causa da portaria 532/2004 de 26 Maio:
                    '"Tecnologia dos Materiais Eléctricos"
                    CorrigeTextoModulo("Tecnologia dos Materiais Eléctricos", 869, VersaoWeb, 869)

                    'Corrige-se os nomes dos módulos por causa da portaria 532/2004 de 26 Maio:
                    '"Tecnologia das Instalações Eléctricas"
                    CorrigeTextoModulo("Tecnologia das Instalações Eléctricas", 870, VersaoWeb, 870)

                    GravaVersaoWeb(IDEscola, "2009.023")
                End If

                If CheckVersaoBDJaExiste(1, "2009.024") = False Then
                    ' DocumentosAlunos goes to the images provider, next to the other document and
                    ' image tables.
                    CriaTabela("DocumentosAlunos", "SubSonicProviderImagens")
                    CorrigeTextoModulo("Desenho de construção e métodos gráficos", 0, VersaoWeb, 3902)
                    CriaCampo("DataNota", "M_MatriculaAlunoPAP", "DATETIME NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2009.024")
                End If

                If CheckVersaoBDJaExiste(1, "2009.025") = False Then
                    CriaPerfil(6, "Coordenador Ensino Profissional")

                    GravaVersaoWeb(IDEscola, "2009.025")
                End If

                If CheckVersaoBDJaExiste(1, "2009.026") = False Then

                    VerificaModulosFaltamCursoTecnicoAudiovisuais()
                    VerificaMudarModulosFisica(2050)
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5229, 2053, DaIDModuloPeloCodigoInterno(5239), "Técnico de Audiovisuais", "Sistemas de Informação e Multimédia", VersaoWeb)
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5229, 2051, DaIDModuloPeloCodigoInterno(5244), "Técnico de Audiovisuais", "Técnicas Audiovisuais", VersaoWeb)

                    VerificaModulosFaltamCursoTecnicoMuseografiaGestaoPatrimonial()
                    VerificaModulosFaltamCursoTecnicoDesignModa()
                    VerificaModulosFaltamCursoTecnicoDesignIndustrial()
                    VerificaModulosFaltamCursoTecnicoDesignInterioresExteriores()

                    GravaVersaoWeb(IDEscola, "2009.026")
                End If

                If CheckVersaoBDJaExiste(1, "2009.030") = False Then
                    ' The existing comments name 448, 709 and 744 as internal codes. The second
                    ' and third numbers are passed as given.
                    MudaTotalHorasDisciplinaDaMatriz(448, 200, 140) 'Código Interno 448 - Projectos em Ambientes Virtuais
                    MudaTotalHorasDisciplinaDaMatriz(709, 455, 140) 'Código Interno 709 - Seguranca de Sistemas
                    MudaTotalHorasDisciplinaDaMatriz(744, 250, 680) 'Código Interno 744 - Sistemas Operativos

                    ' The configuration switch and the D_GamaIPs table are created together, so a
                    ' database that reaches this version gets both in the same run.
                    CriaCampo("UsarGamaIPs", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                    CriaTabela("D_GamaIPs", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2009.030")
                End If

                If CheckVersaoBDJaExiste(1, "2009.032") = False Then
                    ' H_HorarioDatas is created here and gains FK_OfertaCurricular in 2009.035.
                    CriaTabela("H_HorarioDatas", "SubSonicProvider")
                    CriaCampo("SumariosPeloHorario", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                    ' These four audit columns go to I_BoletimVacinas on the identification
                    ' provider. The same four names are later added to I_IdentAluno and
                    ' P_ProfessorAgenda.
                    CriaCampo("CreatedOn", "I_BoletimVacinas", "DATETIME NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("CreatedBy", "I_BoletimVacinas", "VARCHAR(50) NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("ModifiedOn", "I_BoletimVacinas", "DATETIME NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("ModifiedBy", "I_BoletimVacinas", "VARCHAR(50) NULL", "SubSonicProviderIdentificacao")

                    GravaVersaoWeb(IDEscola, "2009.032")
                End If


                If CheckVersaoBDJaExiste(1, "2009.033") = False Then
                    CriaTabela("D_ControloAcessos", "SubSonicProvider")
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5188, 397, DaIDModuloPeloCodigoInterno(5263), "Técnico de Instalações Eléctricas", "Desenho Esquemático", VersaoWeb)
                    ' The helper gets the provider, a course number and a numeric code.
                    ActualizaCodME_TabelaCursos("SubSonicProvider", 5330, 582201)

                    GravaVersaoWeb(IDEscola, "2009.033")
                End If

                If CheckVersaoBDJaExiste(1, "2009.034") = False Then
                    ' VerificaEscolasMISI is called with a different number in 2009.034, 2009.041
                    ' and 2011.008, always with VersaoWeb and CaminhoSite.
                    VerificaEscolasMISI("SubSonicProvider", 992010, VersaoWeb, CaminhoSite)
                    VerificaAgrupamentosMISI("SubSonicProvider", 172431, VersaoWeb, CaminhoSite)

                    GravaVersaoWeb(IDEscola, "2009.034")
                End If

                If CheckVersaoBDJaExiste(1, "2009.035") = False Then
                    CriaCampo("FK_OfertaCurricular", "H_HorarioDatas", "INT NULL", "SubSonicProvider")
                    CorrigeTextoModulo("Diagnóstico automóvel I", 2424, VersaoWeb, 2424)

                    GravaVersaoWeb(IDEscola, "2009.035")
                End If

                If CheckVersaoBDJaExiste(1, "2009.036") = False Then
                    CriaCampo("AlunoComNEE", "M_Matricula", "BIT NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2009.036")
                End If

                If CheckVersaoBDJaExiste(1, "2009.037") = False Then
                    CorrigeTextoModulo("Diagnóstico automóvel II", 0, VersaoWeb, 2425)
                    CriaNovoCursoTecnicoProteccaoCivil("SubSonicProvider")
                    ' CorrigeNomeDisciplina gets an empty first argument, the new name, a
                    ' discipline number and a label text. 2012.226 passes 0 for the number and
                    ' adds a fifth argument.
                    CorrigeNomeDisciplina("", "Serviços de Restaurante-Bar", 671, "ATUALIZACAO 2009.037")

                    GravaVersaoWeb(IDEscola, "2009.037")
                End If

                If CheckVersaoBDJaExiste(1, "2009.039") = False Then
                    CriaCampo("ProfessorPodeApagarFaltas", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2009.039")
                End If

                If CheckVersaoBDJaExiste(1, "2009.040") = False Then
                    CorrigeTextoModulo("Tipos de serviço de Bar", 0, VersaoWeb, 2562)
                    CriaCampo("ProfessorExterno", "P_Professor", "BIT NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2009.040")
                End If

                If CheckVersaoBDJaExiste(1, "2009.041") = False Then
                    CriaCampo("DataMatricula", "M_Matricula", "DATETIME NULL", "SubSonicProvider")

                    VerificaEscolasMISI("SubSonicProvider", 992053, VersaoWeb, CaminhoSite)
                    ' The summary log and deleted-summary tables are created here. They must exist
                    ' before 2012.265 adds FK_Professor_Deleted and FK_ProfessorInicial_Deleted to
                    ' them.
                    CriaTabela("P_ProfessorSumarioLog", "SubSonicProvider")

                    CriaTabela("P_ProfessorSumarioApagado", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2009.041")
                End If

                If CheckVersaoBDJaExiste(1, "2009.042") = False Then
                    CorrigeTextoModulo("Informática aplicada à recepção II", 2614, VersaoWeb, 2614)

                    GravaVersaoWeb(IDEscola, "2009.042")
                End If


                If CheckVersaoBDJaExiste(1, "2009.043") = False Then
                    CriaNovoCursoTecnicoGestao("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2009.043")
                End If

                If CheckVersaoBDJaExiste(1, "2011.001") = False Then
                    CriaCampo("HoraInicioSumario", "M_SumarioOrientadorAluno", "VARCHAR(50) NULL", "SubSonicProvider")
                    CriaCampo("HoraFimSumario", "M_SumarioOrientadorAluno", "VARCHAR(50) NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2011.001")
                End If

                If CheckVersaoBDJaExiste(1, "2011.002") = False Then

                    'Inserir no código de actualização no site os novos cursos:

                    CriaNovoCursoTecnicoAuxiliarSaude("SubSonicProvider")
                    'ID Curso = 5330
                    CriaNovoCursoTecnicoApoioGestaoDesportiva("SubSonicProvider")
                    'ID Curso = 5331
                    '==========================================================================================

                    CriaCampo("ValidadeDocIdent", "I_IdentAluno", "DATETIME NULL", "SubSonicProviderIdentificacao")
                    VerificaCampoNotaEquivalenciaNulo("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2011.002")
                End If

                If CheckVersaoBDJaExiste(1, "2011.003") = False Then
                    ' Both email tables go to the identification provider.
                    CriaTabela("E_EmailEnviado", "SubSonicProviderIdentificacao", VersaoWeb)
                    CriaTabela("E_EmailApagado", "SubSonicProviderIdentificacao", VersaoWeb)
                    ' This overload of VerificaExisteTabela takes a provider. EmailEnviadoAnexos
                    ' is created only when EmailEnviadoAnexosComuns is absent from the images
                    ' database.
                    If VerificaExisteTabela("EmailEnviadoAnexosComuns", "SubSonicProviderImagens") = False Then
                        CriaTabela("EmailEnviadoAnexos", "SubSonicProviderImagens", VersaoWeb)
                    End If

                    ' These SMTP settings are added as D_Configuracao columns.
                    CriaCampo("PortaSMTP", "D_Configuracao", "VARCHAR(50) NULL", "SubSonicProvider")
                    CriaCampo("SMTPEnableSSL", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                    CriaCampo("SMTPUseDefaultCredentials", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                    CriaCampo("MostraConfigSMTP", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                    'Inserir no código de actualização no site os novos cursos:

                    CriaNovoCursoTecnicoBancaSeguros20052006("SubSonicProvider")
                    'ID Curso = 5332
                    '==========================================================================================

                    GravaVersaoWeb(IDEscola, "2011.003")
                End If

                If CheckVersaoBDJaExiste(1, "2011.004") = False Then

                    'ME
                    'alteraçao dos codigos do grupo de profissões.
                    VerificaClasseProfissaoNovosCodigos("SubSonicProvider", "02")
                    'alteraçao dos codigos do grupo de profissões.
                    VerificaProfissoesNovosCodigos("SubSonicProvider", "0112")

                    'disciplinas
                    VerificaNovasDisciplinas("SubSonicProvider", "21901")
                    VerificaNovasDisciplinas("SubSonicProvider", "21902")
                    VerificaNovasDisciplinas("SubSonicProvider", "21903")
                    VerificaNovasDisciplinas("SubSonicProvider", "21904")
                    VerificaNovasDisciplinas("SubSonicProvider", "34224")
                    VerificaNovasDisciplinas("SubSonicProvider", "34532")
                    VerificaNovasDisciplinas("SubSonicProvider", "34608")
                    VerificaNovasDisciplinas("SubSonicProvider", "72009")
                    VerificaNovasDisciplinas("SubSonicProvider", "72010")
                    VerificaNovasDisciplinas("SubSonicProvider", "72011")
                    VerificaNovasDisciplinas("SubSonicProvider", "81327")
                    VerificaNovasDisciplinas("SubSonicProvider", "81328")
                    VerificaNovasDisciplinas("SubSonicProvider", "81329")
                    VerificaNovasDisciplinas("SubSonicProvider", "86210")

                    VerificaNovosCursosMISI("SubSonicProvider", "212212")
                    VerificaNovosCursosMISI("SubSonicProvider", "729202")
                    VerificaNovosCursosMISI("SubSonicProvider", "813202")


                    'Inserir no código de actualização no site os novos cursos:
                    CriaNovoCursoTecnicoTurismoAmbientalRural("SubSonicProvider")
                    'ID Curso = 5333

                    CriaNovoCursoTecnicoComercio("SubSonicProvider")
                    'ID Curso = 5334

                    CriaNovoCursoTecnicoCantariaArtistica("SubSonicProvider")
                    'ID Curso = 5335

                    CriaNovoCursoTecnicoRecepcao("SubSonicProvider")
                    'ID Curso = 5336

                    CriaNovoCursoTecnicoGestaoEquina("SubSonicProvider")
                    'ID Curso = 5337

                    CriaNovoCursoTecnicoAdministracaoNaval("SubSonicProvider")
                    'ID Curso = 5338

                    CriaNovoCursoTecnicoSecretariado("SubSonicProvider")
                    'ID Curso = 5339

                    CriaNovoCursoTecnicoBancaSeguros20112012("SubSonicProvider")
                    'ID Curso = 5340

                    CriaNovoCursoTecnicoMarketing("SubSonicProvider")
                    'ID Curso = 5341

                    CriaNovoCursoTecnicoInformaticaGestao("SubSonicProvider")
                    'ID Curso = 5342

                    CriaNovoCursoTecnicoContabilidade("SubSonicProvider")
                    'ID Curso = 5343

                    'colocar no curso alemao como disciplina obrigatoria

                    ColocaDisciplinaNoCurso("SubSonicProvider", 5263, 118, 90, 20, -1, 14, Nothing)
                    ColocaDisciplinaNoCurso("SubSonicProvider", 5263, 120, 90, 21, -1, 14, Nothing)
                    ColocaDisciplinaNoCurso("SubSonicProvider", 5264, 118, 90, 20, -1, 14, Nothing)
                    ColocaDisciplinaNoCurso("SubSonicProvider", 5264, 120, 90, 21, -1, 14, Nothing)

                    '==========================================================================================

                    CriaTabela("P_NotificacaoProfessor", "SubSonicProviderIdentificacao", VersaoWeb)
                    CriaTabela("P_NotificacaoApagadaProfessorLog", "SubSonicProviderIdentificacao", VersaoWeb)
                    CriaTabela("AnexosNotificacoesProfessores", "SubSonicProviderImagens", VersaoWeb)

                    ' Three configuration columns are added here: two flags and one VARCHAR(255)
                    ' text field.
                    CriaCampo("UsaProgramaSIGE2", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                    CriaCampo("UsaProgramaSIGE3", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                    CriaCampo("WebServiceSIGE3", "D_Configuracao", "VARCHAR(255) NULL", "SubSonicProvider")

                    CriaTabela("D_InteracaoSIGELOG", "SubSonicProvider", VersaoWeb)

                    ' D_CronogramaPAP is created here. It must exist before 2012.138 adds FK_Curso
                    ' to it.
                    CriaTabela("D_CronogramaPAP", "SubSonicProvider", VersaoWeb)

                    'CursoTecnicoRecuperacaoPatrimonio
                    VerificaModulosFaltamCursoTecnicoRecuperacaoPatrimonio()

                    VerificaModulosFaltamCursoTecnicoAnimacao2D3D()

                    VerificaModulosFaltamCursoTecnicoMarketing20052006()

                    GravaVersaoWeb(IDEscola, "2011.004")
                End If

                'verifica módulos Técnico de Marketing (A Partir De 2005/2006) - Inglês e Francês (Iniciação)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5172, 318, DaIDModuloPeloCodigoInterno(4325), "Técnico de Marketing (A Partir De 2005/2006)", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5172, 319, DaIDModuloPeloCodigoInterno(4331), "Técnico de Marketing (A Partir De 2005/2006)", "Françês (Iniciação)", VersaoWeb)

                ' These two course checks are also unguarded and run on every call.
                VerificaModulosFaltamCursoTecnicoCantariaArtistica20062007()

                VerificaModulosFaltamCursoTecnicoAdministracaoNaval20062007()


                If CheckVersaoBDJaExiste(1, "2011.005") = False Then

                    'Física do Som
                    CriaModulosDisciplinaFisicaDoSom()

                    'curso Técnico de Artes do Espectáculo - área do Teatro 2ºd disciplina de Laboratório Teatral
                    CriaModulosFaltamDisciplinaDoCurso("SubSonicProvider", 2193, 5566, "Laboratório Teatral 02", 16, "16", 30)
                    CriaModulosFaltamDisciplinaDoCurso("SubSonicProvider", 2193, 5567, "Laboratório Teatral 03", 17, "17", 30)

                    ' This call passes an empty name, unlike the two calls above.
                    CriaModulosFaltamDisciplinaDoCurso("SubSonicProvider", 2407, 5357, "", 7, "7", 30)


                    GravaVersaoWeb(IDEscola, "2011.005")
                End If

                If CheckVersaoBDJaExiste(1, "2011.006") = False Then
                    ' These corrections use the 0-then-module-number form, for modules 5415 to
                    ' 5418.
                    CorrigeTextoModulo("Técnicas de Vendas no Desporto", 0, VersaoWeb, 5415)
                    CorrigeTextoModulo("Noções de Contabilidade e Gestão Orçamental", 0, VersaoWeb, 5416)
                    CorrigeTextoModulo("Planeamento de Programas e Projectos do Desporto", 0, VersaoWeb, 5417)
                    CorrigeTextoModulo("Execução de Programas e Projectos do Desporto", 0, VersaoWeb, 5418)
                    ' Each module is resolved through DaIDModuloPeloCodigoInterno before its code
                    ' and order change. Module 5419 becomes "10" with order 10, and 5420 to 5426
                    ' become "3" to "9".
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(5419), "10", 10)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(5420), "3", 3)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(5421), "4", 4)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(5422), "5", 5)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(5423), "6", 6)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(5424), "7", 7)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(5425), "8", 8)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(5426), "9", 9)

                    ' Module 5426 is reordered a few lines up and gets its text corrected here, so
                    ' one module is changed by both steps in the same block.
                    CorrigeTextoModulo("Introdução à Gestão da Qualidade", 0, VersaoWeb, 5426)
                    CorrigeTextoModulo("Gestão e Tratamento de Reclamações", 0, VersaoWeb, 5427)

                    'curso Técnico de Manutenção Industrial / Electromecânica (A Partir De 2006/2007) - Diploma Ministerial 782/2009
                    CorrigeTextoModulo("Tecnologia de Montagem de Circuitos Electrónicos", 0, VersaoWeb, 903)

                    ' The same call with the same arguments appears again in the 2011.007 block. A
                    ' database older than 2011.006 therefore makes it twice in one pass.
                    ColocaDisciplinaNaColunaDisciplinasMISI("SubSonicProvider", "Sec_Regular_CursosCH", 99907)

                    ' P_GrupoAulasConjuntas and the SumarioAulasConjuntas column on
                    ' P_ProfessorSumario are added together.
                    CriaTabela("P_GrupoAulasConjuntas", "SubSonicProvider", VersaoWeb)
                    CriaCampo("SumarioAulasConjuntas", "P_ProfessorSumario", "VARCHAR(50) NULL", "SubSonicProvider")
                    CriaCampo("AnoLectivo", "M_ActasDireccaoCurso", "INT NULL", "SubSonicProvider")
                    AlteraNomeOrgaoGestao("SubSonicProvider", 1, "Presidente do Conselho Diretivo")
                    GravaVersaoWeb(IDEscola, "2011.006")
                End If

                If CheckVersaoBDJaExiste(1, "2011.007") = False Then
                    ColocaDisciplinaNaColunaDisciplinasMISI("SubSonicProvider", "Sec_Regular_CursosCH", 99907)
                    ColocaDisciplinaNaColunaDisciplinasMISI("SubSonicProvider", "Sec_Profissional", 72010)
                    ColocaDisciplinaNaColunaDisciplinasMISI("SubSonicProvider", "Sec_Profissional", 52318)

                    ' D_Profissao_MISI_Apagada is created on the main provider.
                    CriaTabela("D_Profissao_MISI_Apagada", "SubSonicProvider", VersaoWeb)

                    GravaVersaoWeb(IDEscola, "2011.007")
                End If

                'curso - Técnico de Comércio (A Partir De 2011/2012) - ID Curso = 5337
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5337, DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5337, 120, 19), 618, "Técnico de Comércio (A Partir De 2011/2012)", "Comunicar em Espanhol", VersaoWeb, True)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5337, DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5337, 121, 18), 615, "Técnico de Comércio (A Partir De 2011/2012)", "Comunicar em Françês", VersaoWeb, True)

                'curso - Técnico de Recepção (A Partir De 2011/2012) - ID Curso = 5339
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5339, DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5339, 121, 16), DaIDModuloPeloCodigoInterno(2597), "Técnico de Recepção (A Partir De 2011/2012)", "Comunicar em Françês", VersaoWeb, True)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5339, DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5339, 120, 17), DaIDModuloPeloCodigoInterno(2597), "Técnico de Recepção (A Partir De 2011/2012)", "Comunicar em Espanhol", VersaoWeb, True)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5339, DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5339, 118, 18), DaIDModuloPeloCodigoInterno(2597), "Técnico de Recepção (A Partir De 2011/2012)", "Comunicar em Alemão", VersaoWeb, True)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5339, DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5339, 122, 19), DaIDModuloPeloCodigoInterno(2597), "Técnico de Recepção (A Partir De 2011/2012)", "Comunicar em Inglês", VersaoWeb, True)

                If CheckVersaoBDJaExiste(1, "2011.008") = False Then
                    'Tabelas para verificação dos escolas que fazem recuperação no início do ano lectivo novo
                    VerificaEscolasMISI("SubSonicProvider", 294718, VersaoWeb, CaminhoSite)
                    'Log das matrículas que foram recuperados, quando se faz "Reposicionar matrículas com recuperação"
                    CriaTabela("D_MatriculasRecuperadasLOG", "SubSonicProvider", VersaoWeb)
                    'Log das matrículas que foram recuperados, quando se faz "Reposicionar matrículas com recuperação"
                    CriaTabela("D_MatriculasRecuperadasLinhaMatricLOG", "SubSonicProvider", VersaoWeb)

                    ' D_ConfiguracaoImpressaoRelatorio is created on the main provider with the
                    ' forwarded VersaoWeb flag.
                    CriaTabela("D_ConfiguracaoImpressaoRelatorio", "SubSonicProvider", VersaoWeb)

                    GravaVersaoWeb(IDEscola, "2011.008")
                End If

                'verifica disciplina do curso - Técnico de Eletrotécnia (A Partir De 2005/2006) - ID Curso = 5187
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5187, DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5187, 333, 7), DaIDModuloPeloCodigoInterno(4331), "Técnico de Eletrotécnia (A Partir De 2005/2006)", "Françês (iniciação)", VersaoWeb, False)

                If CheckVersaoBDJaExiste(1, "2011.009") = False Then

                    ' campo que indica se um Director de Curso pode mexer nos sumários
                    CriaCampo("DCPodeMexerSumarios", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                    'tabela que guarda as primeiras entradas no Apoio ao Estudo
                    CriaTabela("A_FichaAlunoApoio", "SubSonicProvider", VersaoWeb)

                    'sumário de apoio ao estudo
                    CriaTabela("A_SumarioApoioIndividual", "SubSonicProvider", VersaoWeb)

                    'faltas de apoio ao estudo
                    CriaTabela("A_SumarioFaltaApoioIndividual", "SubSonicProvider", VersaoWeb)

                    ' tabela a guardar sumários de apoio ao estudo apagados
                    CriaTabela("A_SumarioApoioApagado", "SubSonicProvider", VersaoWeb)

                    ' Curso ME
                    ' curso : Edição e Pós Impressão
                    ' Modulo: Introdução à edição eletrónica
                    CorrigeTextoModulo("Introdução à edição eletrónica", 0, VersaoWeb, 3256)

                    GravaVersaoWeb(IDEscola, "2011.009")
                End If


                If CheckVersaoBDJaExiste(1, "2011.012") = False Then

                    'corrigir texto modulo
                    CorrigeTextoModulo("Qualidade nos serviços de informação turística", 0, VersaoWeb, 2805)

                    ' The two SIGE3 tables go to the identification provider.
                    CriaTabela("D_EquivEscalaoSIGE3", "SubSonicProviderIdentificacao", VersaoWeb)
                    CriaTabela("D_EquivEscalaoSIGE3Escaloes", "SubSonicProviderIdentificacao", VersaoWeb)

                    'Corrige módulos Qualitativos
                    VerificaModulosFQCursoTCC(DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5228, 316, 14), True)

                    'número de identificação do professor
                    CriaCampo("NumeroIdentificacao", "P_Professor", "VARCHAR(100) NULL", "SubSonicProvider")


                    ' These two dossier tables are requested again in the 2012.273 block.
                    CriaTabela("DossierPAP_AlunoProfissional", "SubSonicProviderImagens", VersaoWeb)
                    CriaTabela("DossierFCT_AlunoProfissional", "SubSonicProviderImagens", VersaoWeb)

                    GravaVersaoWeb(IDEscola, "2011.012")
                End If


                If CheckVersaoBDJaExiste(1, "2011.014") = False Then

                    'Inserir novo curso
                    CriaNovoCursoTecnicoOpticaOcular("SubSonicProvider")
                    'ID Curso = 5346
                    '====================================

                    GravaVersaoWeb(IDEscola, "2011.014")
                End If


                If CheckVersaoBDJaExiste(1, "2011.015") = False Then
                    CriaCampo("DTPodeMarcarFaltas", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2011.015")
                End If

                'disciplina 471
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5262, DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5262, 471, 18), DaIDModuloPeloCodigoInterno(5610), "Técnico de Recuperação do Património Edificado (A Partir De 2006/2007)", "Materiais e Tecnologias de Construção", VersaoWeb, False)


                If CheckVersaoBDJaExiste(1, "2011.017") = False Then

                    'congelar este modulo
                    CorrigeTextoModulo("Amplificadores Operacionais", 0, VersaoWeb, 1181)

                    'mais indexs a tabela
                    CriaIndexTabela_TempoTipoFalta("SubSonicProvider")
                    CriaIndexTabela_LinhaMatriculaModulo("SubSonicProvider")

                    ' The codes and the order numbers do not line up one to one. B1 and B2 get
                    ' orders 2 and 3, then B3 gets 5, and B4 to B9 get 6 to 11, so order 4 is left
                    ' free.
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(3954), "B1", 2)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(3955), "B2", 3)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(3956), "B3", 5)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(3957), "B4", 6)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(3958), "B5", 7)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(3959), "B6", 8)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(3960), "B7", 9)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(3961), "B8", 10)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(3962), "B9", 11)

                    CorrigeTextoModulo("O turismo no mundo actual - Uma industria globalizante", 0, VersaoWeb, 3961)
                    ' CorrigeCargaHorariaModulo puts the hours first, then the module number
                    ' looked up from its code, then VersaoWeb.
                    CorrigeCargaHorariaModulo(33, DaIDModuloPeloCodigoInterno(3954), VersaoWeb)
                    CorrigeCargaHorariaModulo(33, DaIDModuloPeloCodigoInterno(3955), VersaoWeb)
                    CorrigeCargaHorariaModulo(33, DaIDModuloPeloCodigoInterno(3956), VersaoWeb)
                    CorrigeCargaHorariaModulo(24, DaIDModuloPeloCodigoInterno(3957), VersaoWeb)
                    CorrigeCargaHorariaModulo(21, DaIDModuloPeloCodigoInterno(3961), VersaoWeb)
                    CorrigeCargaHorariaModulo(21, DaIDModuloPeloCodigoInterno(3961), VersaoWeb)

                    'Verifica existencia módulos para o curso Análise Laboratoriais
                    VerificaModulosFaltamCursoAnaliseLaboratorial()
                    ' curso Técnico de Sistemas de Informação Geográfica (A Partir De 2005/2006)
                    VerificaModulosFaltamCursoTecnicoSistemasInformacaoGeografica()

                    GravaVersaoWeb(IDEscola, "2011.017")
                End If

                If CheckVersaoBDJaExiste(1, "2011.019") = False Then

                    CriaCampo("NumeroMaximoMinutosParaFazerSumario", "D_Configuracao", "INT NULL", "SubSonicProvider")

                    VerificaModulosFQCursoTCC(1170, True)

                    GravaVersaoWeb(IDEscola, "2011.019")
                End If


                If CheckVersaoBDJaExiste(1, "2012.001") = False Then

                    'ID Curso = 5347
                    VerificaModulosFaltamCursoInterpreteDancaContemporanea()

                    GravaVersaoWeb(IDEscola, "2012.001")
                End If

                If CheckVersaoBDJaExiste(1, "2012.007") = False Then
                    'ver se desdobra o modulos do Curso Técnico de Informática de Gestão - Disciplinas: "Organização de Empresas" em 2 módulos
                    CorrigeModulosTecnicoInformaticaGestao_OrganizacaoEmpresas("SubSonicProvider")


                    'Disciplina com 2 nomes diferentes - INTRODUÇÃO AOS MODELOS DE DEMONSTRAÇÕES FINANCEIRAS  = INTRODUÇÃO AS DEMONSTRAÇÕES FINANCEIRAS
                    CorrigeTextoModulo("Introdução aos Modelos de Demonstrações Financeiras", 0, VersaoWeb, 5462)

                    GravaVersaoWeb(IDEscola, "2012.007")
                End If

                If CheckVersaoBDJaExiste(1, "2012.008") = False Then
                    ' Both M_Habilitacao term columns are changed to VARCHAR(50) NULL.
                    AlteraEstruturaCampo("TermoLivro", "M_Habilitacao", "VARCHAR(50) NULL", "SubSonicProvider")
                    AlteraEstruturaCampo("TermoFolha", "M_Habilitacao", "VARCHAR(50) NULL", "SubSonicProvider")
                    ' D_EscolasAgrupamento is created on the identification provider. 2012.106
                    ' later renames one of its columns.
                    CriaTabela("D_EscolasAgrupamento", "SubSonicProviderIdentificacao", VersaoWeb)
                    ' This adds FK_EscolaAgrupamento to M_Turma on the main provider.
                    CriaCampo("FK_EscolaAgrupamento", "M_Turma", "INT NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.008")
                End If

                If CheckVersaoBDJaExiste(1, "2012.014") = False Then
                    CriaCampo("ExportarTurmaParaMISI", "M_Turma", "BIT NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.014")
                End If

                If CheckVersaoBDJaExiste(1, "2012.016") = False Then
                    VerificaModulosFaltamCursoTecnicoManutencaoIndustrialMecatronica()

                    GravaVersaoWeb(IDEscola, "2012.016")
                End If

                ' This check and the three calls after it sit between version blocks and run on
                ' every update.
                VerificaModulosFaltamCursoTecnicoViticulturaEnologia()
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5167, 240, DaIDModuloPeloCodigoInterno(4325), "Técnico de Viticultura e Enologia (A Partir De 2005/2006)", "Inglês (Iniciação)", VersaoWeb)
                EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5167, 241, DaIDModuloPeloCodigoInterno(4331), "Técnico de Viticultura e Enologia (A Partir De 2005/2006)", "Françês (Iniciação)", VersaoWeb)
                'Corrige módulos Qualitativos do curso de Técnico Viticultura e Enologia
                VerificaModulosFQCursoTCC(249, True)


                'curso - Viticultura e Enologia (A Partir De 2005/2006), corrigir a portaria do curso, pois estava 914/2005, e é 905/2005
                If CheckVersaoBDJaExiste(1, "2012.018") = False Then

                    ' The corrected portaria text is stored for course 5167.
                    CorrigePortariaCurso("SubSonicProvider", 5167, "Portaria nº 905/2005, de 26 de setembro")

                    GravaVersaoWeb(IDEscola, "2012.018")
                End If

                If CheckVersaoBDJaExiste(1, "2012.024") = False Then

                    'ID do Curso = 5347

                    '- Disciplina 316 (Português) - PK Modulo 14 (Módulo 14) - 300 para 200 horas
                    CorrigeCargaHorariaMatriz("SubSonicProvider", 5347, 316, 14, 200)
                    '- Disciplina 81 (Ciências Naturais) - PK Modulo 15 (Módulo 15) - 200 para 100 horas
                    CorrigeCargaHorariaMatriz("SubSonicProvider", 5347, 81, 15, 100)

                    GravaVersaoWeb(IDEscola, "2012.024")
                End If

                If CheckVersaoBDJaExiste(1, "2012.026") = False Then
                    ' Numbers 2692 and 2693 get codes "5" and "4" with matching orders.
                    RectificaCodigoOrdemModulo("SubSonicProvider", 2692, "5", 5)
                    RectificaCodigoOrdemModulo("SubSonicProvider", 2693, "4", 4)
                    GravaVersaoWeb(IDEscola, "2012.026")
                End If

                If CheckVersaoBDJaExiste(1, "2012.027") = False Then

                    VerificaModulosFaltamCursoTecnicoCoordenacaoModa()

                    ' These calls use the seven-argument form of ColocaDisciplinaNoCurso, without
                    ' the trailing Nothing.
                    ColocaDisciplinaNoCurso("SubSonicProvider", 5239, 578, 320, 1, -1, 13)
                    ColocaDisciplinaNoCurso("SubSonicProvider", 5239, 399, 220, 2, 21, 13)

                    CriaNovoCursoTecnicoGestaoDesportiva("SubSonicProvider")
                    'ID Curso = 5348

                    GravaVersaoWeb(IDEscola, "2012.027")
                End If


                If CheckVersaoBDJaExiste(1, "2012.028") = False Then
                    CorrigeTextoModulo("Miologia", 0, VersaoWeb, 5629)
                    ' CorrigeCodigoCursoMISI gets the provider, a course number and a numeric
                    ' code. The 2012.033 and 2012.273 blocks call it again.
                    CorrigeCodigoCursoMISI("SubSonicProvider", 5326, 342203)
                    CorrigeCodigoCursoMISI("SubSonicProvider", 5348, 813201)
                    GravaVersaoWeb(IDEscola, "2012.028")
                End If

                ' This field sits outside any block, so it is requested on every update.
                CriaCampo("NumMinutosTempoLetivo", "D_AnoLectivo", "FLOAT NULL", "SubSonicProvider")


                If CheckVersaoBDJaExiste(1, "2012.033") = False Then
                    CorrigeCodigoCursoMISI("SubSonicProvider", 5347, 725202)
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5182, 490, DaIDModuloPeloCodigoInterno(4331), "Técnico de Electrónica, Áudio, Vídeo e TV (A Partir De 2005/2006)", "Françês (Iniciação)", VersaoWeb, True)
                    ' The existing comment records the course ID this creation is expected to
                    ' produce.
                    CriaNovoCursoInstrumentistaJazz20112012("SubSonicProvider") 'ID Curso = 5352

                    GravaVersaoWeb(IDEscola, "2012.033")
                End If

                If CheckVersaoBDJaExiste(1, "2012.034") = False Then
                    ' CriaNovoOrgaoGestao takes the number as a string. "12" is added here, and
                    ' "13" and "14" in later blocks.
                    CriaNovoOrgaoGestao("SubSonicProvider", "12", "Presidente da Comissão Administrativa Provisória")

                    GravaVersaoWeb(IDEscola, "2012.034")
                End If


                If CheckVersaoBDJaExiste(1, "2012.036") = False Then
                    ' The order numbers 1, 4 and 12 each get a module resolved from codes 5622,
                    ' 5623 and 5624, with 33 hours each.
                    InsereModuloComMatriz(1759, 1, "", "", 33, 1, DaIDModuloPeloCodigoInterno(5622))
                    InsereModuloComMatriz(1759, 4, "", "", 33, 1, DaIDModuloPeloCodigoInterno(5623))
                    InsereModuloComMatriz(1759, 12, "", "", 33, 1, DaIDModuloPeloCodigoInterno(5624))

                    GravaVersaoWeb(IDEscola, "2012.036")
                End If


                If CheckVersaoBDJaExiste(1, "2012.039") = False Then
                    'Curso - Técnico de Multimédia
                    'PK_OfertaCurricular = 2257
                    'PK_Disciplina	= 36	Projecto de Comunicação
                    InsereModuloComMatriz(2257, 3, "", "", 36, 1, DaIDModuloPeloCodigoInterno(4333))

                    'colocar tipo de situação - "Mudou de Turma"
                    CriaNovaSituacaoMatricula("SubSonicProvider", 6, "MT", "Mudou de Turma")

                    'colocar emails a vazio, por causa do aviso de segurança
                    LimpaCamposEmailConfiguracao("SubSonicProvider")

                    'campo representante dos pais
                    CriaCampo("RepresentantePais", "M_Matricula", "BIT NULL", "SubSonicProvider")

                    CriaCampo("DelegadoTurma", "M_Matricula", "BIT NULL", "SubSonicProvider")
                    CriaCampo("SubDelegadoTurma", "M_Matricula", "BIT NULL", "SubSonicProvider")

                    ' The Comportamento column is widened only when the table exists. 2012.267
                    ' makes the same call under the same guard.
                    If VerificaExisteTabela("M_MatriculaComportamentoAluno") = True Then
                        AlteraEstruturaCampo("Comportamento", "M_MatriculaComportamentoAluno", "VARCHAR(5000) NULL", "SubSonicProvider")
                    End If

                    'Curso - Publicidade
                    'OP13 Impressão Digital I  31  
                    'OP14 Impressão Digital II	    31
                    CriaNovoModuloCurricular(24, "OP13", "Impressão Digital I", 31, 5714)
                    CriaNovoModuloCurricular(25, "OP14", "Impressão Digital II", 31, 5715)
                    InsereModuloComMatriz(2033, 24, "", "", 31, 1, DaIDModuloPeloCodigoInterno(5714))
                    InsereModuloComMatriz(2033, 25, "", "", 31, 1, DaIDModuloPeloCodigoInterno(5715))

                    'criar os tempos letivos sem periodos
                    CriaTemposLetivos("SubSonicProvider")

                    VerificaModulosFQCursoTCC(689, True)
                    GravaVersaoWeb(IDEscola, "2012.039")
                End If

                ' This configuration field is unguarded and requested on every run.
                CriaCampo("DCMexeHabilitacoes", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                If CheckVersaoBDJaExiste(1, "2012.043") = False Then
                    ' CriaCodigosPostais gets a four-digit prefix, a three-digit suffix and a
                    ' place name, all as strings.
                    CriaCodigosPostais("SubSonicProvider", "4905", "028", "ALDREU")
                    CriaCodigosPostais("SubSonicProvider", "4905", "087", "FRAGOSO")
                    GravaVersaoWeb(IDEscola, "2012.043")
                End If

                If CheckVersaoBDJaExiste(1, "2012.045") = False Then
                    CriaCodigosPostais("SubSonicProvider", "4905", "086", "FRAGOSO")
                    CriaCodigosPostais("SubSonicProvider", "4905", "628", "SUBPORTELA")

                    CorrigeTextoModulo("Sopas, cremes e aveludados", 0, VersaoWeb, 2578)
                    CorrigeTextoModulo("Entradas e preparações similares I", 0, VersaoWeb, 2581)
                    CorrigeTextoModulo("Entradas e preparações similares II", 0, VersaoWeb, 2582)
                    GravaVersaoWeb(IDEscola, "2012.045")
                End If

                If CheckVersaoBDJaExiste(1, "2012.047") = False Then
                    ' The matrix is resolved for course 5329 and discipline 876, then two modules
                    ' (codes 5191 and 5192) are attached at orders 8 and 9 with 0 hours. The pairs
                    ' for disciplines 884 and 882 follow the same pattern.
                    InsereModuloComMatriz(DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5329, 876, 14), 8, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5191))
                    InsereModuloComMatriz(DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5329, 876, 14), 9, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5192))

                    InsereModuloComMatriz(DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5329, 884, 18), 8, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5191))
                    InsereModuloComMatriz(DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5329, 884, 18), 9, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5192))
                    InsereModuloComMatriz(DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5329, 882, 17), 8, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5191))
                    InsereModuloComMatriz(DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5329, 882, 17), 9, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5192))

                    CriaCampo("LimitarSumariosAosTemposModulos", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.047")
                End If


                If CheckVersaoBDJaExiste(1, "2012.048") = False Then
                    'corrida em todas as bases de dados
                    CriaCampo("LimitarSumariosAosTemposModulos", "D_Configuracao", "BIT NULL", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.048")
                End If

                If CheckVersaoBDJaExiste(1, "2012.052") = False Then
                    'Criar index
                    CriaIndexTabela_LinhaMatriculaFalta("SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.052")
                End If

                If CheckVersaoBDJaExiste(1, "2012.053") = False Then
                    'Criar index
                    CriaIndexTabela_MTempoTipoFalta2("SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.053")
                End If

                If CheckVersaoBDJaExiste(1, "2012.057") = False Then
                    ' LoginDoAluno goes to the identification provider.
                    CriaTabela("LoginDoAluno", "SubSonicProviderIdentificacao", VersaoWeb)
                    GravaVersaoWeb(IDEscola, "2012.057")
                End If

                'inserir mais dois módulos para o curso Técnico de Obstetricia (A Partir De 2011/2012)
                If CheckVersaoBDJaExiste(1, "2012.063") = False Then
                    ' Modules 5716 and 5717 are created before the two lookups on the next lines,
                    ' which find them by those numbers for offer 2329.
                    CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 5716)
                    CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 5717)

                    InsereModuloComMatriz(2329, 8, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5716))
                    InsereModuloComMatriz(2329, 9, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5717))

                    GravaVersaoWeb(IDEscola, "2012.063")
                End If

                'criar tabela que guarda os números internos que estáo a ser usados no SIGE3
                'criar tabela que guarda as recuperações dos alunos 
                If CheckVersaoBDJaExiste(1, "2012.064") = False Then
                    ' Both tables are created on the main provider with the forwarded VersaoWeb
                    ' flag.
                    CriaTabela("C_NumeroInternoENE", "SubSonicProvider", VersaoWeb)
                    CriaTabela("M_EstatutoAlunoSumarioRecupera", "SubSonicProvider", VersaoWeb)
                    GravaVersaoWeb(IDEscola, "2012.064")
                End If

                If CheckVersaoBDJaExiste(1, "2012.065") = False Then

                    ' The inner Try with an empty Catch swallows any failure from this course
                    ' creation. Execution then reaches GravaVersaoWeb instead of the outer
                    ' handler, so a failure here is neither logged nor shown.
                    Try

                        'Curso - Intérpete de Dança Contemporânea (A Partir De 2012/2013)
                        CriaNovoCursoInterpreteDancaContemporanea_TomasPrirerel("SubSonicProvider")
                    Catch

                    End Try

                    GravaVersaoWeb(IDEscola, "2012.065")
                End If

                If CheckVersaoBDJaExiste(1, "2012.067") = False Then

                    ' The module number 2666 appears both as the second and as the fourth
                    ' argument.
                    CorrigeTextoModulo("Metodologia Projectual", 2666, VersaoWeb, 2666)

                    'criar campo "DisponivelParaConsulta" de D_AnoLectivo
                    CriaCampo("DisponivelParaConsulta", "D_AnoLectivo", "BIT NULL", "SubSonicProvider")
                    'adicionam-se estes 3 campos para id o periodo em que pode publicar na consulta do Professor
                    CriaCampo("PublicarNotas1P", "D_AnoLectivo", "BIT NULL", "SubSonicProvider")
                    CriaCampo("PublicarNotas2P", "D_AnoLectivo", "BIT NULL", "SubSonicProvider")
                    CriaCampo("PublicarNotas3P", "D_AnoLectivo", "BIT NULL", "SubSonicProvider")

                    'adicionam-se estes dois campos para guardar a situação do modulo
                    CriaCampo("FK_SituacaoModulo", "M_LinhaMatriculaModulo", "INT NULL", "SubSonicProvider")
                    CriaCampo("DataSituacaoModulo", "M_LinhaMatriculaModulo", "DATETIME NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.067")
                End If

                If CheckVersaoBDJaExiste(1, "2012.071") = False Then
                    'criar o novo tipo de falta Pontualidade - codigo = P
                    CriaTipoFalta("SubSonicProvider", 5, "P", "Pontualidade")

                    GravaVersaoWeb(IDEscola, "2012.071")
                End If

                If CheckVersaoBDJaExiste(1, "2012.073") = False Then
                    'guardar o nome da base de dados com o nome da escola
                    CriaTabela("_NomeBDProfissional", "SubSonicProvider", True)

                    GravaVersaoWeb(IDEscola, "2012.073")
                End If

                If CheckVersaoBDJaExiste(1, "2012.074") = False Then
                    'coloca-se os novos códigos do SIGE3
                    AtualizaCodigosENES("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.074")
                End If

                If CheckVersaoBDJaExiste(1, "2012.077") = False Then
                    ' This block requests the suffixes 028, 086 and 628 again, now with mixed-case
                    ' names, and adds 026. A database older than 2012.043 passes through all three
                    ' sets in order.
                    CriaCodigosPostais("SubSonicProvider", "4905", "026", "Aldreu")
                    CriaCodigosPostais("SubSonicProvider", "4905", "028", "Aldreu")
                    CriaCodigosPostais("SubSonicProvider", "4905", "086", "Fragoso")
                    CriaCodigosPostais("SubSonicProvider", "4905", "628", "SubPortela")

                    GravaVersaoWeb(IDEscola, "2012.077")
                End If

                If CheckVersaoBDJaExiste(1, "2012.079") = False Then
                    'coloca-se o novo orgao de gestao
                    CriaNovoOrgaoGestao("SubSonicProvider", "13", "Presidente da CAP")

                    ' These calls pass literal numbers as the first argument, unlike the 2011.006
                    ' calls, which look modules up first. 4206 to 4208 become A6 to A8 with orders
                    ' 19 to 21, then 4204 becomes A9 and 4205 becomes A10.
                    AlteraCodigoOrdemModulos(4206, "A6", 19)
                    AlteraCodigoOrdemModulos(4207, "A7", 20)
                    AlteraCodigoOrdemModulos(4208, "A8", 21)
                    AlteraCodigoOrdemModulos(4204, "A9", 22)
                    AlteraCodigoOrdemModulos(4205, "A10", 23)

                    GravaVersaoWeb(IDEscola, "2012.079")
                End If

                If CheckVersaoBDJaExiste(1, "2012.093") = False Then
                    'criar tabela de averbamentos e o campo de averbamento para guardar qual foi feito
                    CriaTabela("D_Averbamento", "SubSonicProvider", True)
                    CriaCampo("FK_Averbamento", "M_Matricula", "INT NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.093")
                End If

                If CheckVersaoBDJaExiste(1, "2012.105") = False Then

                    'criar novos cursos
                    'Técnico de Instalações Eléctricas
                    CriaNovoCursoTecnicoInstEletricas_DomingosLansario("SubSonicProvider")
                    'Técnico de Eletrónica, Automação e de Computadores
                    CriaNovoCursoTecnicoEletronicaAutomaComputadores_DomingosLansario("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.105")
                End If

                'mudar o nome do campo da tabela D_EscolasAgrupamento [NumMinutosUmTempoLectivo] para NumMinutosUmTempoLectivo_unused
                If CheckVersaoBDJaExiste(1, "2012.106") = False Then
                    ' AlteraNomeCampoNaTabela takes the table, the current name, the new name and
                    ' the provider. D_EscolasAgrupamento sits on the identification provider,
                    ' where 2012.008 created it.
                    AlteraNomeCampoNaTabela("D_EscolasAgrupamento", "NumMinutosUmTempoLectivo", "NumMinutosUmTempoLectivo_unused", "SubSonicProviderIdentificacao")
                    GravaVersaoWeb(IDEscola, "2012.106")
                End If

                'curso Técnico de Instalações Eléctricas (A Partir de 2012/2013) - ordem e carga horária dos módulos
                If CheckVersaoBDJaExiste(1, "2012.107") = False Then

                    ' Each module is resolved from its code before its code and order change.
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(5751), "2", 2)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(5750), "3", 3)
                    AlteraCodigoOrdemModulos(DaIDModuloPeloCodigoInterno(5755), "6", 6)

                    ' The hour counts differ per module, from 18 to 60.
                    AlteraCargaHorariaModulos(DaIDModuloPeloCodigoInterno(5749), 18)
                    AlteraCargaHorariaModulos(DaIDModuloPeloCodigoInterno(5751), 25)
                    AlteraCargaHorariaModulos(DaIDModuloPeloCodigoInterno(5750), 18)
                    AlteraCargaHorariaModulos(DaIDModuloPeloCodigoInterno(5752), 25)
                    AlteraCargaHorariaModulos(DaIDModuloPeloCodigoInterno(5755), 25)
                    AlteraCargaHorariaModulos(DaIDModuloPeloCodigoInterno(5756), 60)
                    AlteraCargaHorariaModulos(DaIDModuloPeloCodigoInterno(5757), 22)

                    ' The offer comes from course 5351 and discipline 807 through the matrix
                    ' lookup, and the last argument is True.
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5351, DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5351, 807, 16), DaIDModuloPeloCodigoInterno(5818), "Técnico de Instalações Eléctricas - ES Domingos Lansario (A Partir de 2012/2013)", "Tecnologias Aplicadas", VersaoWeb, True)


                    GravaVersaoWeb(IDEscola, "2012.107")
                End If

                If CheckVersaoBDJaExiste(1, "2012.109") = False Then

                    'verificar se falta algum modulo do curso Técnico de Artes do Espectáculo ( A partir de 2012/2013)
                    VerificaModulosFaltamCursoTecnicoArtesEspetaculo("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.109")
                End If

                If CheckVersaoBDJaExiste(1, "2012.112") = False Then

                    'verificar se falta algum modulo do curso Técnico de Eletrotécnia (A Partir de 2012/2013)
                    VerificaModulosFaltamCursoTecnicoEletrotecnia("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.112")
                End If

                If CheckVersaoBDJaExiste(1, "2012.116") = False Then


                    ' disciplina de francês que estava errada
                    EliminaModulosErradosDisciplina_InsereCorrectos("SubSonicProvider", 5337, DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5337, 121, 18), 617, "Técnico de Comércio (A Partir de 2012/2013)", "Comunicar em Francês", VersaoWeb, True)

                    GravaVersaoWeb(IDEscola, "2012.116")
                End If


                If CheckVersaoBDJaExiste(1, "2012.118") = False Then
                    'Criar tabela de Log 
                    CriaTabela("D_Log", "SubSonicProvider", True)
                    GravaVersaoWeb(IDEscola, "2012.118")
                End If

                If CheckVersaoBDJaExiste(1, "2012.119") = False Then
                    'verificar se falta algum modulo do curso Técnico Comunicação e Marketing Turístico ( A partir de 2012/2013)
                    VerificaModulosFaltamCursoTecnicoComunicacaoMarketing("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.119")
                End If

                If CheckVersaoBDJaExiste(1, "2012.120") = False Then
                    'criar tabela com os ficheiros em SQL
                    CriaTabela("FicheiroAtasDTProfissional", "SubSonicProviderImagens", True)
                    CriaTabela("FicheiroAtasDCProfissional", "SubSonicProviderImagens", True)

                    GravaVersaoWeb(IDEscola, "2012.120")
                End If

                If CheckVersaoBDJaExiste(1, "2012.121") = False Then
                    'nome de um modulo de português do curso Técnico de Tradução (A Partir De 2005/2006)
                    CorrigeTextoModulo("Sensibilização Ambiental", 0, VersaoWeb, 3243)

                    'criar novo curso - Técnico de Design Gráfico (A Partir De 2012/2013)
                    CriaNovoCursoTecnicoDesignGrafico_Zaltarix("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.121")
                End If

                If CheckVersaoBDJaExiste(1, "2012.131") = False Then

                    ' Criar/Actualizar as Avaliações qualitativas
                    UpdateAvaliacaoQualitativa(5, "Capacidade de trabalho em equipa e cooperação", "SubSonicProvider")
                    CriaAvaliacaoQualitativa(8, "Capacidade de autonomia", "SubSonicProvider")
                    CriaAvaliacaoQualitativa(9, "Capacidade de criatividade", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.131")
                End If

                If CheckVersaoBDJaExiste(1, "2012.134") = False Then
                    ' criar campos da nova funcionalidade Ficheiros
                    Dim ddicFicheiros As New Dictionary(Of String, String)
                    Dim ddicKeys As String = " ID varchar(50) PRIMARY KEY "
                    ddicFicheiros("Ficheiro") = "image"
                    ddicFicheiros("Nome") = "varchar(200)"
                    ddicFicheiros("Legenda") = "varchar(400)"

                    CriaTabelaComPk("Ficheiros", ddicKeys, ddicFicheiros, "SubSonicProviderImagens")


                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    '' Ligação dos Ficheiros aos Registos Disciplinares **
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If VerificaExisteTabela("M_FicheiroRegistoDisciplinar_unused") = False Then
                        Dim ddic As New Dictionary(Of String, String)
                        ddic("Fk_RegistoDisciplinar") = "int"
                        ' Fk_Ficheiro uses the same varchar(50) type as the ID key of Ficheiros,
                        ' so the two columns can be matched without conversion.
                        ddic("Fk_Ficheiro") = "varchar(50)"  ' Fk varchar por causa de plataforma Windows / Linux

                        CriaTabela("M_FicheiroRegistoDisciplinar", ddic)
                    End If

                    'Criar Campo ObsMedida se a medida tiver sido "Outra". se não, não se utiliza, fica com informação em branco
                    If VerificaExisteTabela("M_RegistoDisciplinar") = True Then CriaCampo("ObsMedida", "M_RegistoDisciplinar", "TEXT NULL", "SubSonicProvider")

                    CriaCampo("Faltou", "M_MatriculaAlunoAssiduidadeFCT", "BIT NULL", "SubSonicProvider")

                    ' This form passes the old and the new course name as strings, so it matches
                    ' on the current name rather than on a number.
                    CorrigeNomeCurso("SubSonicProvider", "Técnico de Eletrónica, Automação e Computadores - ES Domingos Lansario (A Partir de 2012/2013)", "Técnico de Eletrónica, Automação e Computadores (A Partir de 2012/2013)")

                    GravaVersaoWeb(IDEscola, "2012.134")
                End If

                If CheckVersaoBDJaExiste(1, "2012.136") = False Then
                    ' - Correcção de Textos de módulos
                    CorrigeTextoModulo("Fatores e processos de aprendizagem", 0, VersaoWeb, 3967)

                    '- Curso - Técnico de Desporto ( A Partir De 2012/2013)
                    '- Modulo 12 - Execução de Programas e Projectos do Desporto
                    '- Modulo 11 - Planeamento de Programas e Projetos de Desporto
                    CorrigeTextoModulo("Planeamento de Programas e Projetos do Desporto", 0, VersaoWeb, 5417)
                    CorrigeTextoModulo("Execução de Programas e Projetos do Desporto", 0, VersaoWeb, 5418)

                    CorrigeTextoModulo("Atividade Física em Populações Especiais", 0, VersaoWeb, 5383)

                    '- Portaria 1460/2009 - 31 de Dezembro, Técnico de Eletrónica e Telecomunicações (A Partir de 2010/2011)
                    '- Disciplina: Economia e Contabilidade
                    CorrigeTextoModulo("Os agentes económicos e as atividades económicas", 0, VersaoWeb, 37)
                    CorrigeTextoModulo("Mercados de bens e serviços e de fatores produtivos", 0, VersaoWeb, 38)
                    CorrigeTextoModulo("Moeda e financiamento da atividade económica", 0, VersaoWeb, 39)
                    CorrigeTextoModulo("O Estado e a atividade económica", 0, VersaoWeb, 40)
                    CorrigeTextoModulo("A interdependência das economias atuais", 0, VersaoWeb, 41)
                    CorrigeTextoModulo("Crescimento, desenvolvimento e flutuações da atividade económica", 0, VersaoWeb, 42)
                    CorrigeTextoModulo("A economia portuguesa na atualidade", 0, VersaoWeb, 43)

                    '- Disciplina: Técnicas de Programação e Sistemas Digitais
                    '- Modulos: Projeto
                    CorrigeTextoModulo("Projeto", 0, VersaoWeb, 1225)

                    '- Portaria 1460/2009 - 31 de Dezembro,  Técnico de Gestão e Programação de Sistemas Informáticos (A Partir de 2010/2011)
                    '- Disciplina: Programação Orientada por Objetos
                    CorrigeTextoModulo("Introdução à Programação Orientada por Objetos", 0, VersaoWeb, 1226)
                    CorrigeTextoModulo("Introdução à Linguagem de Programação Orientada por Objetos", 0, VersaoWeb, 1227)
                    CorrigeTextoModulo("Fundamentos Avançados de Programação Orientada por Objetos", 0, VersaoWeb, 1228)

                    '- Portaria 1460/2009 - 31 de Dezembro, Técnico de Contabilidade (A Partir de 2010/2011)
                    '- Disciplina: Gestão de Projetos
                    CorrigeTextoModulo("Cálculo Financeiro e Atuarial", 0, VersaoWeb, 5523)

                    'QUALITATIVOS
                    '- Disciplina: TPSD
                    '- Modulos:
                    '           - Módulo 12 - Projeto*
                    CorrigeTextoModulo("Projeto", 0, VersaoWeb, 1252)


                    '- Portaria 250/2008 de 31 de março, Técnico de Artes Gráficas (A Partir de 2006/2007)
                    '- Disciplina: Língua Portuguesa
                    CorrigeTextoModulo("Textos de carácter autobiográfico", 0, VersaoWeb, 1)
                    CorrigeTextoModulo("Textos dos media I", 0, VersaoWeb, 3)
                    CorrigeTextoModulo("Textos dos media II", 0, VersaoWeb, 5)

                    '- Portaria 1340/2010 - 31 de dezembro, Técnico de Publicidade (A Partir De 2009/2010)
                    '- Disciplina: Tecnologias da Informação e Comunicação
                    CorrigeTextoModulo("Os Jovens e o Consumo", 0, VersaoWeb, 95)
                    CorrigeTextoModulo("Aquisição e tratamento de imagem vetorial", 0, VersaoWeb, 2934)

                    '- Portaria 1070/2010 - 12 de Outubro, Técnico de Desporto (A Partir De 2010/2011)
                    '- Disciplina: Jogos Desportivos Coletivos I, II, III,
                    CorrigeTextoModulo("Jogos Desportivos Coletivos I", 0, VersaoWeb, 113)
                    CorrigeTextoModulo("Jogos Desportivos Coletivos II", 0, VersaoWeb, 114)
                    CorrigeTextoModulo("Jogos Desportivos Coletivos III", 0, VersaoWeb, 115)

                    '- Disciplina: Expressões / Motricidade
                    CorrigeTextoModulo("Atividades de Exploração da Natureza", 0, VersaoWeb, 121)

                    '- Portaria 1010/2010 - 16 de setembro, Técnico de Apoio à Gestão Desportiva (A Partir De 2010/2011)
                    CorrigeTextoModulo("Atividades Físicas / Contextos e Saúde I", 0, VersaoWeb, 126)
                    CorrigeTextoModulo("Atividades Físicas / Contextos e Saúde II", 0, VersaoWeb, 127)
                    CorrigeTextoModulo("Atividades Físicas / Contextos e Saúde III", 0, VersaoWeb, 128)

                    ''QUALITATIVOS
                    ''- Disciplina: Matemática
                    CorrigeTextoModulo("Funções Polinomiais", 0, VersaoWeb, 21)
                    CorrigeTextoModulo("Taxa de Variação", 0, VersaoWeb, 25)
                    CorrigeTextoModulo("Otimização", 0, VersaoWeb, 29)



                    GravaVersaoWeb(IDEscola, "2012.136")
                End If

                If CheckVersaoBDJaExiste(1, "2012.137") = False Then

                    'verificar os modulos que faltam do do curso de técnico de turismo ambiental e Rural (A partir de 2011/2012)

                    VerificaModulosFaltamCursoTecnicoTurismoAmbientalRural_2011("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.137")
                End If


                If CheckVersaoBDJaExiste(1, "2012.138") = False Then
                    ' D_CronogramaPAP was requested in 2011.004, so FK_Curso is added to an
                    ' existing table when the blocks run in order.
                    CriaCampo("FK_Curso", "D_CronogramaPAP", "INT NULL", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.138")
                End If

                If CheckVersaoBDJaExiste(1, "2012.139") = False Then
                    'remover os anos lectivos das correspondências dos horários do professor
                    RemoveAnoLetivoCorrespondenciasHorariosProfessor("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.139")
                End If

                If CheckVersaoBDJaExiste(1, "2012.140") = False Then

                    ' Twelve modules are created with orders and codes 1 to 12 and last arguments
                    ' 5827 to 5838. The 2012.152 block looks up 5836 to 5838 from this set, so
                    ' this block has to run first.
                    CriaNovoModuloCurricular(1, "1", "Módulo 1", 0, 5827)
                    CriaNovoModuloCurricular(2, "2", "Módulo 2", 0, 5828)
                    CriaNovoModuloCurricular(3, "3", "Módulo 3", 0, 5829)
                    CriaNovoModuloCurricular(4, "4", "Módulo 4", 0, 5830)
                    CriaNovoModuloCurricular(5, "5", "Módulo 5", 0, 5831)
                    CriaNovoModuloCurricular(6, "6", "Módulo 6", 0, 5832)
                    CriaNovoModuloCurricular(7, "7", "Módulo 7", 0, 5833)
                    CriaNovoModuloCurricular(8, "8", "Módulo 8", 0, 5834)
                    CriaNovoModuloCurricular(9, "9", "Módulo 9", 0, 5835)
                    CriaNovoModuloCurricular(10, "10", "Módulo 10", 0, 5836)
                    CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 5837)
                    CriaNovoModuloCurricular(12, "12", "Módulo 12", 0, 5838)

                    GravaVersaoWeb(IDEscola, "2012.140")
                End If

                If CheckVersaoBDJaExiste(1, "2012.143") = False Then
                    'Corrigir nome de um módulo  de português para o curso Técnico de Design Gráfico (A Partir De 2011/2012) 
                    CorrigeTextoModulo("Técnicas de Reportagem", 0, True, 3598)

                    GravaVersaoWeb(IDEscola, "2012.143")
                End If

                If CheckVersaoBDJaExiste(1, "2012.144") = False Then
                    'criar o campo ExportarFSE na tabela M_Turma
                    CriaCampo("ExportarFSE", "M_Turma", "INT NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.144")
                End If

                'Criar o novo campo ExportarMISI para que Director de Turma possa escolher quais os alunos da turma a exportar
                If CheckVersaoBDJaExiste(1, "2012.145") = False Then
                    CriaCampo("ExportarMISI", "M_Matricula", "BIT NULL", "SubSonicProvider")

                    ' This index helper runs in the same block as the ExportarMISI field.
                    CriaIndexTabela_LinhaMatriculaFaltaData("SubSonicProvider")


                    GravaVersaoWeb(IDEscola, "2012.145")
                End If

                If CheckVersaoBDJaExiste(1, "2012.149") = False Then
                    'módulo de Francês do curso Técnico de Turismo Ambiental e Rural (A Partir De 2011/2012)
                    CorrigeTextoModulo("Parcours professionnels", 0, True, 99)

                    GravaVersaoWeb(IDEscola, "2012.149")
                End If

                If CheckVersaoBDJaExiste(1, "2012.151") = False Then

                    '-	Portaria 1010/2010 - 16 de Setembro, Técnico de Design Gráfico (a partir 2010/2011)
                    CorrigeTextoModulo("Representação tridimensional", 0, VersaoWeb, 3896)
                    CorrigeTextoModulo("Desenho de comunicação", 0, VersaoWeb, 3898)

                    GravaVersaoWeb(IDEscola, "2012.151")
                End If


                ' Actualização para acrescentar novos módulos
                If CheckVersaoBDJaExiste(1, "2012.152") = False Then

                    ' Curso	Técnico de Obstetrícia (A Partir De 2011/2012)
                    InsereModuloComMatriz(2329, 10, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5836))
                    InsereModuloComMatriz(2329, 11, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5837))
                    InsereModuloComMatriz(2329, 12, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5838))

                    InsereModuloComMatriz(2307, 8, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5191))
                    InsereModuloComMatriz(2307, 9, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5192))

                    InsereModuloComMatriz(2309, 8, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5191))
                    InsereModuloComMatriz(2309, 9, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5192))
                    InsereModuloComMatriz(2309, 10, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5836))
                    InsereModuloComMatriz(2309, 11, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5837))
                    InsereModuloComMatriz(2309, 12, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5838))

                    InsereModuloComMatriz(2310, 8, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5191))
                    InsereModuloComMatriz(2310, 9, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5192))


                    GravaVersaoWeb(IDEscola, "2012.152")
                End If


                ' Correção de nome de um módulo
                If CheckVersaoBDJaExiste(1, "2012.156") = False Then

                    ' Module 2540 gets its corrected text.
                    CorrigeTextoModulo("Engenharia da ementa", 0, VersaoWeb, 2540)

                    GravaVersaoWeb(IDEscola, "2012.156")
                End If

                ' Actualização para acrescentar novos módulos
                If CheckVersaoBDJaExiste(1, "2012.157") = False Then

                    ' Offer 2312 gets the same 5191 and 5192 pair at orders 8 and 9.
                    InsereModuloComMatriz(2312, 8, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5191))
                    InsereModuloComMatriz(2312, 9, "", "", 0, 1, DaIDModuloPeloCodigoInterno(5192))

                    GravaVersaoWeb(IDEscola, "2012.157")
                End If



                ' criaçao da Habilitação Profissional
                If CheckVersaoBDJaExiste(1, "2012.158") = False Then

                    ' *BaseDados Identificação
                    '- D_HabProfissional
                    '- D_HabProfissionalDisciplinas
                    '- D_HabProfissionalModulos
                    CriaTabela("D_HabProfissional", "SubSonicProviderIdentificacao")
                    CriaTabela("D_HabProfissionalDisciplinas", "SubSonicProviderIdentificacao")
                    CriaTabela("D_HabProfissionalModulos", "SubSonicProviderIdentificacao")

                    GravaVersaoWeb(IDEscola, "2012.158")
                End If

                'criar novo curso de Joalhador - Cravador de pedras
                If CheckVersaoBDJaExiste(1, "2012.160") = False Then

                    ' The course creation takes only the provider.
                    CriaNovoCursoTecnicoJoalhariaCravador("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.160")
                End If

                'correções dos nomes de modulos do curso - Técnico de Museologia e Gestão do Património
                ' + Verificação de modulos que faltam ao curso - Técnico de Museologia e Gestão do Património (A Partir De 2011/2012)
                If CheckVersaoBDJaExiste(1, "2012.161") = False Then
                    ' Modules 3661 to 3663 and 3243 get their texts, and then the course check
                    ' runs.
                    CorrigeTextoModulo("Atendimento em museus", 0, VersaoWeb, 3661)
                    CorrigeTextoModulo("Acolhimento em turismo cultural", 0, VersaoWeb, 3662)
                    CorrigeTextoModulo("Divulgação do património regional", 0, VersaoWeb, 3663)
                    CorrigeTextoModulo("Sensibilização Orçamental", 0, VersaoWeb, 3243)

                    VerificaModulosFaltamCursoTecnicoMuseologiaGestaoPetrimonio("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.161")
                End If


                'correcção de nomes de módulos
                If CheckVersaoBDJaExiste(1, "2012.163") = False Then
                    ' Module 3243 gets "Sensibilização Ambiental" here, after 2012.161 set another
                    ' text, so this call decides the final value.
                    CorrigeTextoModulo("Suportes e Tintas", 0, VersaoWeb, 3234)
                    CorrigeTextoModulo("Planeamento e Orçamentação", 0, VersaoWeb, 3240)
                    CorrigeTextoModulo("Sensibilização Ambiental", 0, VersaoWeb, 3243)


                    GravaVersaoWeb(IDEscola, "2012.163")
                End If


                ' criar tabela Nacionalidade FSE
                If CheckVersaoBDJaExiste(1, "2012.167") = False Then
                    ' D_NacionalidadeFSE is created with True as the third argument.
                    CriaTabela("D_NacionalidadeFSE", "SubSonicProvider", True)

                    GravaVersaoWeb(IDEscola, "2012.167")
                End If


                'criar index M_LinhaMatriculaModulo_Distribuicao
                If CheckVersaoBDJaExiste(1, "2012.168") = False Then
                    ' This index helper is the single step of this block.
                    CriaIndexTabela_LinhaMatriculaModulo_Distribuicao("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.168")
                End If

                'tipo de sumário
                If CheckVersaoBDJaExiste(1, "2012.169") = False Then

                    'Criar Tabela de Tipo de Sumário
                    '-- Contexto de Sala de Aula
                    '-- Contexto Laboratorial
                    '-- Contexto Oficinal
                    '-- Contexto Empresarial
                    CriaTabela("D_TipoSumario", "SubSonicProvider", True)

                    'Criar campo Configurar Tipo Sumário
                    'D_Configuracao
                    CriaCampo("ConfigurarTipoSumario", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                    'Criar campo Tipo de Sumário
                    'P_ProfessorSumario
                    CriaCampo("TipoSumario", "P_ProfessorSumario", "INT NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.169")
                End If

                'criar campo D_Configuracao - DTPodeApagarFaltas
                If CheckVersaoBDJaExiste(1, "2012.177") = False Then

                    'Criar campo DTPodeApagarFaltas
                    'D_Configuracao
                    CriaCampo("DTPodeApagarFaltas", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.177")
                End If

                ' Alterar o tamanho dos campos Modalidade e Avaliacao das tabelas M_EstatutoAlunoMedidasCorrectivas e M_EstatutoAlunoProvasRecuperacao
                If CheckVersaoBDJaExiste(1, "2012.179") = False Then

                    ' The two M_EstatutoAluno tables get the same two columns widened to
                    ' VARCHAR(600) NULL.
                    AlteraEstruturaCampo("Modalidade", "M_EstatutoAlunoMedidasCorrectivas", "VARCHAR(600) NULL", "SubSonicProvider")
                    AlteraEstruturaCampo("Avaliacao", "M_EstatutoAlunoMedidasCorrectivas", "VARCHAR(600) NULL", "SubSonicProvider")

                    AlteraEstruturaCampo("Modalidade", "M_EstatutoAlunoProvasRecuperacao", "VARCHAR(600) NULL", "SubSonicProvider")
                    AlteraEstruturaCampo("Avaliacao", "M_EstatutoAlunoProvasRecuperacao", "VARCHAR(600) NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.179")
                End If

                If CheckVersaoBDJaExiste(1, "2012.180") = False Then
                    'criação de tabelas relacionadas com "Professores" - D_Professor e D_LigacaoUtilizadorProfessor

                    ' PARA IDENTIFICAÇÃO
                    CriaTabela("D_Professor", "SubSonicProviderIdentificacao", True)
                    CriaTabela("D_LigacaoUtilizadorProfessor", "SubSonicProviderIdentificacao", True)

                    ' PARA PRINCIPAL
                    CriaTabela("D_EstatutoAlunoMesesBloqueados", "SubSonicProvider", True)

                    'novo curso de Técnico de Museologia e Gestão do Património (A Partir De 2012/2013)
                    CriaNovoCursoTecnicoMuseologiaGestaoPatrimonio("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.180")
                End If

                If CheckVersaoBDJaExiste(1, "2012.183") = False Then

                    '( adicionar os campos EntidadeEmpregadora do Pai e da Mãe na BD Identificação _ I_IdentAluno)
                    CriaCampo("EntidadeEmpregadoraPai", "I_IdentAluno", "VARCHAR(255) NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("EntidadeEmpregadoraMae", "I_IdentAluno", "VARCHAR(255) NULL", "SubSonicProviderIdentificacao")
                    'para BD principal criar o campo para ver quem pode mudar o módulo
                    ' D_Configuracao - ProfessorPodeMudarModuloSumario 
                    CriaCampo("ProfessorPodeMudarModuloSumario", "D_Configuracao", "BIT NULL", "SubSonicProvider")


                    GravaVersaoWeb(IDEscola, "2012.183")
                End If


                If CheckVersaoBDJaExiste(1, "2012.190") = False Then

                    ' Verificar se existe o campo BloquearNotasPelaAssiduidade na BD Principal e na tabela D_AnoLectivo, se não criar
                    CriaCampo("BloquearNotasPelaAssiduidade", "D_AnoLectivo", "BIT NULL", "SubSonicProvider")

                    'verificar se existe o campo ValorMinimoAssiduidadeParaNotas na Principal
                    CriaCampo("ValorMinimoAssiduidadeParaNotas", "D_AnoLectivo", "FLOAT NULL", "SubSonicProvider")


                    GravaVersaoWeb(IDEscola, "2012.190")
                End If


                If CheckVersaoBDJaExiste(1, "2012.200") = False Then

                    'Criar campo Carga Horária real em Tempos nas Distribuições
                    CriaCampo("CargaHorariaTempos", "M_DistribuicaoModulo", "FLOAT NULL", "SubSonicProvider")


                    GravaVersaoWeb(IDEscola, "2012.200")

                End If


                If CheckVersaoBDJaExiste(1, "2012.210") = False Then

                    ' Na base de dados principal, criar 2 Index para tabelas "M_LinhaMatricula" e "M_OfertaCurricular"
                    CriaIndexTabela_LinhaMatriculaOfertaTurno("SubSonicProvider")

                    CriaIndexTabela_OfertaCurricularTurma("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.210")

                End If


                If CheckVersaoBDJaExiste(1, "2012.216") = False Then

                    'Verifica existencia módulos para o Curso de Telecomunicações
                    VerificaModulosFaltamCursoTecnicoElectronicaTelecomunicacoes("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.216")
                End If

                If CheckVersaoBDJaExiste(1, "2012.218") = False Then

                    'Criar campos IBAN e Swift Bic na Ficha Aluno - na tabela I_IdentAluno
                    '- campo =  IBAN -> varchar(50) BaseDados Identificação
                    '- campo = SWIFT_BIC -> varchar(50) 
                    Dim strLigacaoBDIdentificacao As String = DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString
                    If VerificaExisteCampoTabela("i_identaluno", "IBAN", "SubSonicProviderIdentificacao") = False Then
                        CriaCampo("IBAN", "i_identaluno", "varchar(50)", "SubSonicProviderIdentificacao")
                        'meter os dados se faz sentido;
                        AtualizaIban(strLigacaoBDIdentificacao)
                    End If
                    If VerificaExisteCampoTabela("i_identaluno", "SWIFT_BIC", "SubSonicProviderIdentificacao") = False Then
                        CriaCampo("SWIFT_BIC", "i_identaluno", "varchar(50)", "SubSonicProviderIdentificacao")
                        'meter os dados se faz sentido;
                        AtualizaSwift(strLigacaoBDIdentificacao)
                    End If

                    GravaVersaoWeb(IDEscola, "2012.218")
                End If

                ' Retirar constraints de M_LinhaMatriculaRegistoAvaliacao, M_ProfessorTurno e M_MatriculaComportamentoAluno
                If CheckVersaoBDJaExiste(1, "2012.219") = False Then
                    'M_LinhaMatriculaRegistoAvaliacao	FK_M_LinhaMatriculaRegistoAvaliacao_P_Professor
                    RetiraConstraints("M_LinhaMatriculaRegistoAvaliacao", "FK_M_LinhaMatriculaRegistoAvaliacao_P_Professor")

                    'M_ProfessorTurno	FK_M_ProfessorTurno_P_Professor
                    RetiraConstraints("M_ProfessorTurno", "FK_M_ProfessorTurno_P_Professor")

                    'M_MatriculaComportamentoAluno	FK_M_MatriculaComportamentoAluno_P_Professor
                    If VerificaExisteTabela("M_MatriculaComportamentoAluno") = True Then RetiraConstraints("M_MatriculaComportamentoAluno", "FK_M_MatriculaComportamentoAluno_P_Professor")

                    GravaVersaoWeb(IDEscola, "2012.219")
                End If

                If CheckVersaoBDJaExiste(1, "2012.224") = False Then
                    'Criar campo Extra varchar(8000) para guardar html com parametrizações extra para cada matrícula
                    CriaCampo("Extra", "M_Matricula", "VARCHAR(8000)", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.224")
                End If

                If CheckVersaoBDJaExiste(1, "2012.226") = False Then
                    ' corrigir o nome da disciplina - Tecnologias da Informação e Comunicação
                    CorrigeNomeDisciplina("", "Tecnologias da Informação e Comunicação", 0, "ATUALIZACAO 2012.226", 48002)

                    GravaVersaoWeb(IDEscola, "2012.226")
                End If

                If CheckVersaoBDJaExiste(1, "2012.232") = False Then
                    ' This block only records its version, so a database reaching it changes
                    ' nothing except the stored version.
                    GravaVersaoWeb(IDEscola, "2012.232")
                End If
                ' Criar novo campo na tabela M_Matricula "ExportarParaFSE"
                If CheckVersaoBDJaExiste(1, "2012.235") = False Then
                    ' ExportarParaFSE is added to M_Matricula as a nullable flag.
                    CriaCampo("ExportarParaFSE", "M_Matricula", "BIT NULL", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.235")
                End If

                If CheckVersaoBDJaExiste(1, "2012.239") = False Then
                    ' The matrix is resolved for course 5196 and discipline 316 before the check.
                    ' The course check after it takes the provider.
                    VerificaModulosFQCursoTCC(DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5196, 316, 14), True)
                    ' IDCurso    = 5195
                    VerificaModulosFaltamCursoTecnicoDesenhoConstrMecanicas("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.239")
                End If

                If CheckVersaoBDJaExiste(1, "2012.245") = False Then
                    'verificar os modulos qualitativos do curso Desenho de Construções Mecânicas - Moldes
                    ' Curso    = 5195
                    VerificaModulosFQCursoTCC(DaIDMatrizPeloCursoDisciplina("SubSonicProvider", 5195, 316, 14), True)

                    GravaVersaoWeb(IDEscola, "2012.245")
                End If


                If CheckVersaoBDJaExiste(1, "2012.247") = False Then
                    'Tabela M_Turma
                    'alterar field [ExportarFSE] para bit null
                    AlteraEstruturaCampo("ExportarFSE", "M_Turma", "BIT NULL", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.247")
                End If

                If CheckVersaoBDJaExiste(1, "2012.249") = False Then
                    'Criar na BD Principal 2 campos:
                    'M_Turma	FK_ProfessorDirectorCurso_Deleted -  campo tipo int, guarda o código do professor que era DCurso de uma turma apagado 
                    'M_Turma	FK_ProfessorDirectorTurma_Deleted - campo tipo int, guarda o código do professor que era DTurma de uma turma apagado 
                    CriaCampo("FK_ProfessorDirectorCurso_Deleted", "M_Turma", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_ProfessorDirectorTurma_Deleted", "M_Turma", "INT NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.249")
                End If


                'tabela  D_OrgaoGestao (dados principal)
                If CheckVersaoBDJaExiste(1, "2012.251") = False Then
                    ' The number is passed as the string "14".
                    CriaNovoOrgaoGestao("SubSonicProvider", "14", "Subdiretor(a)")
                    GravaVersaoWeb(IDEscola, "2012.251")
                End If

                'alunos com Necessidades Educativas Especiais
                'BD Principal
                'Tabela: M_Matricula
                'Campo: CodigoMISI_NEE -> Tipo int
                If CheckVersaoBDJaExiste(1, "2012.252") = False Then
                    ' CodigoMISI_NEE is INT NULL on M_Matricula.
                    CriaCampo("CodigoMISI_NEE", "M_Matricula", "INT NULL", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.252")
                End If

                'Guardar o CEI ao aluno
                'Tabela: M_Matricula
                'Campo: "AlunoCEI" -> Tipo Boolean
                If CheckVersaoBDJaExiste(1, "2012.253") = False Then
                    ' AlunoCEI is a nullable flag on M_Matricula.
                    CriaCampo("AlunoCEI", "M_Matricula", "BIT NULL", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.253")
                End If

                If CheckVersaoBDJaExiste(1, "2012.254") = False Then

                    ' Criar na Base de Dados Identificação, tabela I_IdentAluno, o código da freguesia de residência antiga
                    CriaCampo("ID_Freguesia_Residencia_Antiga", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")

                    'gravar os códigos ME das novas freguesias
                    CheckNovasFreguesiasMISI("SubSonicProvider", "010121")

                    'campo Observações para guardar as observações com as antigas freguesias
                    CriaCampo("Observacoes", "D_FreguesiasMISI", "varchar(255) NULL", "SubSonicProvider")

                    ' The object is created with New and saved at once. Its Save therefore runs
                    ' after the Observacoes column exists.
                    Dim uniao As New UniaoFreguesiasMisi
                    uniao.Save()

                    GravaVersaoWeb(IDEscola, "2012.254")
                End If


                If CheckVersaoBDJaExiste(1, "2012.255") = False Then
                    'Congelar modulo Aplicações com Amplificadores Operacionais com o PK_Modulo = 1006
                    CorrigeTextoModulo("Aplicações com Amplificadores Operacionais", 1006, VersaoWeb, 1006)

                    'Corrigir - Módulo 6 - Linguagem de Programação Visual Basic
                    CorrigeCodigoDoModulo("SubSonicProvider", 5212, "6B")
                    CorrigeTextoModulo("Linguagem de Programação Visual Basic", 1034, VersaoWeb, 1034)

                    'codigo de concelho nos agrupamentos
                    CriaCampo("CodConcelho", "D_AgrupamentosMISI", "varchar(50) NULL", "SubSonicProvider")
                    Call New EscolasMisiUpdate().Save()

                    'Criação nova série
                    CriaCampo("BasVocacional", "D_DisciplinasMISI", "varchar(50)", "SubSonicProvider")
                    CriaCampo("Sec_Artistico_ArtesVisuaisEAudioVisuais", "D_DisciplinasMISI", "varchar(50)", "SubSonicProvider")
                    CriaCampo("Sec_Artistico_Musica", "D_DisciplinasMISI", "varchar(50)", "SubSonicProvider")
                    CriaCampo("Sec_Artistico_Danca", "D_DisciplinasMISI", "varchar(50)", "SubSonicProvider")
                    CriaCampo("Sec_Recorrente_ArtesVisuaisEAudioVisuais", "D_DisciplinasMISI", "varchar(50)", "SubSonicProvider")
                    CriaCampo("Sec_Vocacional", "D_DisciplinasMISI", "varchar(50)", "SubSonicProvider")
                    Call New DisciplinasMisiUpdate().Save()
                    GravaVersaoWeb(IDEscola, "2012.255")
                End If

                If CheckVersaoBDJaExiste(1, "2012.256") = False Then

                    'novas freguesias
                    CheckNovasFreguesiasMISI_V256("SubSonicProvider", "180122")

                    GravaVersaoWeb(IDEscola, "2012.256")
                End If

                If CheckVersaoBDJaExiste(1, "2012.261") = False Then
                    'novo curso - Técnico de Desenho de Calçado e Marroquinaria
                    CriaNovoCursoTecnicoDesenhoCalcadoMarroquinaria("SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.261")
                End If

                If CheckVersaoBDJaExiste(1, "2012.262") = False Then
                    'adicionar novos campos à BD Identificação:

                    CriaCampo("FK_Provincia", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("FK_Municipio", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("FK_Comuna", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("FK_ProvinciaResidencia", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("FK_MunicipioResidencia", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("FK_ComunaResidencia", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("NomeAbreviado", "I_IdentAluno", "VARCHAR(1000)", "SubSonicProviderIdentificacao")
                    CriaCampo("NumIDAngola", "I_IdentAluno", "VARCHAR(250)", "SubSonicProviderIdentificacao")
                    CriaCampo("Residencia2", "I_IdentAluno", "VARCHAR(250)", "SubSonicProviderIdentificacao")
                    CriaCampo("NumIDAngolaPai", "I_IdentAluno", "VARCHAR(250)", "SubSonicProviderIdentificacao")
                    CriaCampo("NumIDAngolaMae", "I_IdentAluno", "VARCHAR(250)", "SubSonicProviderIdentificacao")
                    CriaCampo("CreatedOn", "I_IdentAluno", "DATETIME NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("CreatedBy", "I_IdentAluno", "VARCHAR(255) NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("ModifiedOn", "I_IdentAluno", "DATETIME NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("ModifiedBy", "I_IdentAluno", "VARCHAR(255) NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("DeletedOn", "I_IdentAluno", "DATETIME NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("DeletedBy", "I_IdentAluno", "VARCHAR(255) NULL", "SubSonicProviderIdentificacao")
                    ' Observ on I_IdentAluno is changed to VARCHAR(8000).
                    AlteraEstruturaCampo("Observ", "I_IdentAluno", "VARCHAR(8000)", "SubSonicProviderIdentificacao")

                    GravaVersaoWeb(IDEscola, "2012.262")
                End If

                If CheckVersaoBDJaExiste(1, "2012.263") = False Then

                    ' Descricao, HoraInicio and HoraTermo are created on P_ProfessorAgenda before
                    ' the UPDATE below writes to them.
                    CriaCampo("Descricao", "P_ProfessorAgenda", "varchar(255)", "SubSonicProvider")

                    CriaCampo("HoraInicio", "P_ProfessorAgenda", "varchar(50)", "SubSonicProvider")
                    CriaCampo("HoraTermo", "P_ProfessorAgenda", "varchar(50)", "SubSonicProvider")
                    ' This UPDATE ... FROM ... INNER JOIN copies HoraInicio and HoraTermo from
                    ' D_AnoLectivoTempoLectivo into every agenda row whose
                    ' fk_AnoLectivoTempoLectivo matches. Rows without a match keep the values they
                    ' had.
                    SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, "UPDATE P_ProfessorAgenda SET " & _
                                                                        "HoraInicio = atl.HoraInicio " & _
                                                                        ", HoraTermo = atl.HoraTermo " & _
                                                                    " from P_ProfessorAgenda  " & _
                                                                        " INNER JOIN D_AnoLectivoTempoLectivo atl " & _
                                                                " ON pk_AnoLectivoTempoLectivo  = fk_AnoLectivoTempoLectivo ", SQL.EmptyParam)
                    ' The four audit columns are added here, just before the UPDATE that fills
                    ' CreatedOn.
                    CriaCampo("CreatedOn", "P_ProfessorAgenda", "DATETIME NULL", "SubSonicProvider")
                    CriaCampo("CreatedBy", "P_ProfessorAgenda", "VARCHAR(50) NULL", "SubSonicProvider")
                    CriaCampo("ModifiedOn", "P_ProfessorAgenda", "DATETIME NULL", "SubSonicProvider")
                    CriaCampo("ModifiedBy", "P_ProfessorAgenda", "VARCHAR(50) NULL", "SubSonicProvider")
                    ' Only rows where CreatedOn is null get GETDATE(), so rows that already carry
                    ' a creation time keep it.
                    SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, "UPDATE P_ProfessorAgenda SET " & _
                                                                        "CreatedOn = GETDATE() " & _
                                                                    " where CreatedOn is null ", SQL.EmptyParam)

                    ' This query selects the agenda rows whose Descricao is still null, with the
                    ' discipline and professor keys needed to build a description.
                    Dim dt As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, "SELECT PK_ProfessorAgenda " & _
                                                                                                               ",FK_Turma " & _
                                                                                                               ",FK_Professor " & _
                                                                                                               ",FK_Disciplina " & _
                                                                                                               " FROM P_ProfessorAgenda " & _
                                                                                                               "WHERE Descricao IS null ", SQL.EmptyParam)

                    ' The guard skips the lookups when no row needs a description. An empty key
                    ' list would produce "IN ()", which is not valid SQL.
                    If dt.Rows.Count > 0 Then
                        ' The distinct FK_Disciplina values are joined with commas into an IN
                        ' list, so one query fetches all the discipline names from C_Disciplina.
                        Dim DTDisciplinas As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, "SELECT PK_Disciplina      " & _
                                                                                                                                  ",NomeExtenso " & _
                                                                                                                                  " FROM C_Disciplina " & _
                                                                                                                                  "WHERE PK_Disciplina IN (" & String.Join(",", dt.Distinct("FK_Disciplina")) & ")", SQL.EmptyParam)

                        ' dicD maps each PK_Disciplina to its NomeExtenso, so each agenda row
                        ' below can find its discipline name without another query.
                        Dim dicD As New Dictionary(Of Integer, String)

                        For Each dr As DataRow In DTDisciplinas.Rows
                            dicD(dr.Try("PK_Disciplina", 0)) = dr.Try("NomeExtenso")
                        Next

                        ' Professor names are read from D_Professor through the identification
                        ' provider's connection string, because that table was created there in
                        ' 2012.180.
                        Dim DTProfessores As DataTable = SQL.Q(DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, "SELECT PK_Professor " & _
                                                                                                                                             ",Nome" & _
                                                                                                                                             " FROM D_Professor " & _
                                                                                                                                             "WHERE PK_Professor in(" & String.Join(",", dt.Distinct("FK_Professor")) & ")", SQL.EmptyParam)
                        Dim dicP As New Dictionary(Of Integer, String)
                        For Each dr As DataRow In DTProfessores.Rows
                            dicP(dr.Try("PK_Professor", 0)) = dr.Try("Nome")
                        Next

                        ' For each agenda row, both names are taken from the two dictionaries
                        ' through the Try extension, and the description is built from them.
                        For Each dr As DataRow In dt.Rows
                            Dim FK_Disciplina As String = dr.Try("FK_Disciplina")
                            Dim FK_Professor As String = dr.Try("FK_Professor")
                            Dim NomeProfessor As String = dicP.Try(FK_Professor)
                            Dim NomeDisciplina As String = dicD.Try(FK_Disciplina)
                            Dim PK As Integer = dr.Try("PK_ProfessorAgenda", 0)

                            ' The description has the form "Teste de " + discipline + ", " +
                            ' professor. For the discipline "Física" and a professor named N, that
                            ' gives "Teste de Física, N".
                            Dim descricao As String = "Teste de " & NomeDisciplina & ", " & NomeProfessor
                            ' Single quotes are stripped because the description is put inside a
                            ' quoted SQL literal, where a quote would end the string early. Each
                            ' row is updated by its own PK.
                            SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, " update P_ProfessorAgenda " & _
                                                                                                  "set Descricao = '" & Replace(descricao, "'", "") & "' " & _
                                                                                                  "where PK_ProfessorAgenda = " & PK, SQL.EmptyParam)

                        Next
                    End If


                    GravaVersaoWeb(IDEscola, "2012.263")
                End If

                If CheckVersaoBDJaExiste(1, "2012.265") = False Then
                    'guardar o código dos professores apagados
                    CriaCampo("FK_ProfessorApoio_Deleted", "A_FichaAlunoApoio", "INT NULL", "SubSonicProvider") ' guarda o código do professor do Apoio que foi apagado
                    CriaCampo("FK_Professor_Deleted", "A_SumarioApoioApagado", "INT NULL", "SubSonicProvider") ' guarda o código do professor que foi apagado
                    CriaCampo("FK_Professor_Deleted", "A_SumarioApoioIndividual", "INT NULL", "SubSonicProvider") ' guarda o código do professor que foi apagado
                    CriaCampo("FK_Professor_Deleted", "D_CalendarioEpocaRecuperacao", "INT NULL", "SubSonicProvider") ' guarda o código do professor de recuperaçao que foi apagado
                    CriaCampo("FK_Presidente_Deleted", "M_ActasDireccaoCurso", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_Secretario_Deleted", "M_ActasDireccaoCurso", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_Presidente_Deleted", "M_EquipaPedagogicaActas", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_Secretario_Deleted", "M_EquipaPedagogicaActas", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_Professor_Deleted", "M_LinhaMatriculaRegistoAvaliacao", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_ProfessorOrientador_Deleted", "M_MatriculaAlunoFCT", "INT NULL", "SubSonicProvider") ' guarda o código do professor orientador que foi apagado
                    CriaCampo("FK_ProfessorOrientador_Deleted", "M_MatriculaAlunoPAP", "INT NULL", "SubSonicProvider") ' guarda o código do professor orientador que foi apagado
                    CriaCampo("FK_Professor_Deleted", "M_ProfessorTurno", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_ProfessorSubstitui_Deleted", "M_ProfessorTurno", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_ProfessorDirectorCurso_Deleted", "M_Turma", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_ProfessorDirectorTurma_Deleted", "M_Turma", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_Professor_Deleted", "P_ProfessorAgenda", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_Professor_Deleted", "P_ProfessorCargaHoraria", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_Professor_Deleted", "P_ProfessorSinteses", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_ProfessorSintese_Deleted", "P_ProfessorSintesesFaltas", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_Professor_Deleted", "P_ProfessorSumario", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_Professor_Deleted", "P_ProfessorSumarioApagado", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_Professor_Deleted", "P_ProfessorSumarioLog", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_ProfessorInicial_Deleted", "P_ProfessorSumarioLog", "INT NULL", "SubSonicProvider") ' guarda o código do professor inicial que foi apagado
                    CriaCampo("FK_Professor_Deleted", "P_SumarioDTurmaDCurso", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_TipoSumario", "M_SumarioOrientadorAluno", "INT NULL", "SubSonicProvider")
                    ' CriaRegistoTipoSumario writes type 3 into D_TipoSumario, which 2012.169
                    ' created.
                    CriaRegistoTipoSumario(3, "Contexto Empresarial", "Actualização 2012.265", "SubSonicProvider")

                    If VerificaExisteTabela("M_MatriculaComportamentoAluno") = True Then CriaCampo("FK_Professor_Deleted", "M_MatriculaComportamentoAluno", "INT NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.265")
                End If

                If CheckVersaoBDJaExiste(1, "2012.266") = False Then
                    'base dados Principal
                    'tabela M_MatriculaComportamentoAluno

                    If VerificaExisteTabela("M_MatriculaComportamentoAluno") = True Then
                        ' Both columns are added only when the behaviour table exists.
                        CriaCampo("DisponivelParaConsulta", "M_MatriculaComportamentoAluno", "bit", "SubSonicProvider")
                        CriaCampo("EmailsEnviados", "M_MatriculaComportamentoAluno", "Text", "SubSonicProvider")
                    End If


                    GravaVersaoWeb(IDEscola, "2012.266")
                End If

                If CheckVersaoBDJaExiste(1, "2012.267") = False Then
                    'base dados Principal
                    'tabela M_MatriculaComportamentoAluno


                    If VerificaExisteTabela("M_MatriculaComportamentoAluno") = True Then
                        ' Under the same guard, the Comportamento column is widened again and four
                        ' audit columns are added.
                        AlteraEstruturaCampo("Comportamento", "M_MatriculaComportamentoAluno", "VARCHAR(5000) NULL", "SubSonicProvider")
                        CriaCampo("CreatedOn", "M_MatriculaComportamentoAluno", "DATETIME NULL", "SubSonicProvider")
                        CriaCampo("CreatedBy", "M_MatriculaComportamentoAluno", "VARCHAR(100) NULL", "SubSonicProvider")
                        CriaCampo("ModifiedOn", "M_MatriculaComportamentoAluno", "DATETIME NULL", "SubSonicProvider")
                        CriaCampo("ModifiedBy", "M_MatriculaComportamentoAluno", "VARCHAR(100) NULL", "SubSonicProvider")
                    End If

                    ' Criar campos para médias de acesso ao ensino superior segundo o Dec. Lei 139
                    'M_Habilitacao
                    '    MCD_DecLei139    FLOAT NULL
                    '    MediaCurso_DecLei139    FLOAT NULL
                    '    MediaAcessoES_DecLei139    FLOAT NULL

                    CriaCampo("MCD_DecLei139", "M_Habilitacao", "FLOAT NULL", "SubSonicProvider")
                    CriaCampo("MediaCurso_DecLei139", "M_Habilitacao", "FLOAT NULL", "SubSonicProvider")
                    CriaCampo("MediaAcessoES_DecLei139", "M_Habilitacao", "FLOAT NULL", "SubSonicProvider")

                    CalculaMediasHabilitacoesSemEducacaoFisica("SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.267")
                End If

                If CheckVersaoBDJaExiste(1, "2012.270") = False Then
                    ' This adds the situation "F" through the same helper used for "NF" near the
                    ' top.
                    InsereSituacaoMatricula("F", "Falecido")
                    GravaVersaoWeb(IDEscola, "2012.270")
                End If

                If CheckVersaoBDJaExiste(1, "2012.273") = False Then
                    ' These dossier tables were requested in 2011.012. They are requested again
                    ' before FK_MatriculaAlunoFCTEstagio is added to DossierFCT_AlunoProfissional
                    ' below.
                    CriaTabela("DossierPAP_AlunoProfissional", "SubSonicProviderImagens", VersaoWeb)
                    CriaTabela("DossierFCT_AlunoProfissional", "SubSonicProviderImagens", VersaoWeb)

                    ' The new stage table and its three FK_MatriculaAlunoFCTEstagio columns are
                    ' created before the old FCT link columns are renamed, so the new link exists
                    ' before the old names are retired.
                    CriaTabela("M_MatriculaAlunoFCTEstagio", "SubSonicProvider", True)
                    CriaCampo("FK_MatriculaAlunoFCTEstagio", "M_ContratoAlunoEmpresa", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_MatriculaAlunoFCTEstagio", "M_MatriculaAlunoAssiduidadeFCT", "INT NULL", "SubSonicProvider")
                    CriaCampo("FK_MatriculaAlunoFCTEstagio", "DossierFCT_AlunoProfissional", "INT NULL", "SubSonicProviderImagens")

                    ' Each rename appends a suffix to the old column name.
                    ' DossierFCT_AlunoProfissional is renamed on the images provider, like its
                    ' creation.
                    AlteraNomeCampoNaTabela("M_MatriculaAlunoFCT", "FK_Empresa", "FK_Empresa_Unused", "SubSonicProvider")
                    AlteraNomeCampoNaTabela("M_MatriculaAlunoFCT", "FK_Monitor", "FK_Monitor_Unused", "SubSonicProvider")
                    AlteraNomeCampoNaTabela("M_MatriculaAlunoFCT", "FK_ProfessorOrientador", "FK_ProfessorOrientador_Unused", "SubSonicProvider")
                    AlteraNomeCampoNaTabela("M_ContratoAlunoEmpresa", "FK_MatriculaAlunoFCT", "FK_MatriculaAlunoFCT_Unused", "SubSonicProvider")
                    AlteraNomeCampoNaTabela("M_MatriculaAlunoAssiduidadeFCT", "FK_MatriculaAlunoFCT", "FK_MatriculaAlunoFCT_Unused", "SubSonicProvider")
                    AlteraNomeCampoNaTabela("DossierFCT_AlunoProfissional", "FK_MatriculaAlunoFCT", "FK_MatriculaAlunoFCT_Unused", "SubSonicProviderImagens")

                    'alterar o codigo ME do curso
                    CorrigeCodigoCursoMISI("SubSonicProvider", 5228, 213202)

                    GravaVersaoWeb(IDEscola, "2012.273")
                End If

                If CheckVersaoBDJaExiste(1, "2012.274") = False Then

                    'congelar o módulo
                    CorrigeTextoModulo("Lamas II", 1904, True, 1904)
                    GravaVersaoWeb(IDEscola, "2012.274")
                End If

                If CheckVersaoBDJaExiste(1, "2012.277") = False Then
                    ' Three permission flags are added to M_Matricula.
                    CriaCampo("AutorizaSairAcompanhado", "M_Matricula", "BIT NULL", "SubSonicProvider")
                    CriaCampo("AutorizaSairFuros", "M_Matricula", "BIT NULL", "SubSonicProvider")
                    CriaCampo("AutorizaSairIntervalo", "M_Matricula", "BIT NULL", "SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.277")
                End If

                If CheckVersaoBDJaExiste(1, "2012.278") = False Then

                    ' D_Configuracao
                    ' Acrescentar campo AnoCurricular123 - BIT NULL
                    CriaCampo("AnoCurricular123", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                    ' These repeat the 2012.262 requests with "NULL" added to the VARCHAR
                    ' definitions, and add ApelidoDoAluno.
                    CriaCampo("FK_Provincia", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("FK_Municipio", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("FK_Comuna", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("FK_ProvinciaResidencia", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("FK_MunicipioResidencia", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("FK_ComunaResidencia", "I_IdentAluno", "INT NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("NomeAbreviado", "I_IdentAluno", "VARCHAR(1000) NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("NumIDAngola", "I_IdentAluno", "VARCHAR(250) NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("Residencia2", "I_IdentAluno", "VARCHAR(250) NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("NumIDAngolaPai", "I_IdentAluno", "VARCHAR(250) NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("NumIDAngolaMae", "I_IdentAluno", "VARCHAR(250) NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("CreatedOn", "I_IdentAluno", "DATETIME NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("CreatedBy", "I_IdentAluno", "VARCHAR(250) NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("ModifiedOn", "I_IdentAluno", "DATETIME NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("ModifiedBy", "I_IdentAluno", "VARCHAR(250) NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("DeletedOn", "I_IdentAluno", "DATETIME NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("DeletedBy", "I_IdentAluno", "VARCHAR(250) NULL", "SubSonicProviderIdentificacao")
                    CriaCampo("ApelidoDoAluno", "I_IdentAluno", "VARCHAR(250) NULL", "SubSonicProviderIdentificacao")


                    GravaVersaoWeb(IDEscola, "2012.278")
                End If

                'tabelas D_Dominios e M_AvaliacaoAlunoDominio
                If CheckVersaoBDJaExiste(1, "2012.279") = False Then

                    ' D_Dominios and M_AvaliacaoAlunoDominio are created with the
                    ' UsaCriteriosAvaliacao configuration flag.
                    CriaTabela("D_Dominios", "SubSonicProvider", True)
                    CriaTabela("M_AvaliacaoAlunoDominio", "SubSonicProvider", True)
                    CriaCampo("UsaCriteriosAvaliacao", "D_Configuracao", "BIT NULL", "SubSonicProvider")

                    GravaVersaoWeb(IDEscola, "2012.279")
                End If

                ' Criar a tabela para guardar os blocos de recuperação fora de época 
                If CheckVersaoBDJaExiste(1, "2012.284") = False Then

                    ' BlocosEpocaRecuperacaoProfissional goes to the images provider.
                    CriaTabela("BlocosEpocaRecuperacaoProfissional", "SubSonicProviderImagens", True)


                    ' Correcção de nomes de módulos
                    '---------------------------------------------
                    CorrigeTextoModulo("Representação Diédrica I - Ponto e Recta", 0, VersaoWeb, 1930)
                    CorrigeTextoModulo("Representação Diédrica II - Figuras Planas e Plano", 0, VersaoWeb, 1931)
                    CorrigeTextoModulo("Representação Diédrica III - Intersecções e Sólidos", 0, VersaoWeb, 1932)
                    CorrigeTextoModulo("Representação Diédrica IV - Métodos Geométricos Auxiliares", 0, VersaoWeb, 1933)
                    CorrigeTextoModulo("Representação Diédrica V - Sólidos e Secções", 0, VersaoWeb, 1934)

                    GravaVersaoWeb(IDEscola, "2012.284")
                End If


                If CheckVersaoBDJaExiste(1, "2012.286") = False Then
                    'Curso Básico em Instrumento
                    CriaNovoCursoCursoBasicoInstrumento("SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.286")
                End If

                If CheckVersaoBDJaExiste(1, "2012.288") = False Then
                    ' The course is matched by its current name and renamed.
                    CorrigeNomeCurso("SubSonicProvider", "Instrumentista de Sopro e de Percursão (A Partir de 2006/2007)", "Instrumentista de Sopro e de Percussão (A Partir de 2006/2007)")

                    GravaVersaoWeb(IDEscola, "2012.288")
                End If


                If CheckVersaoBDJaExiste(1, "2012.289") = False Then
                    'Técnico de Logística (A Partir De 2012/2013)

                    CriaNovoCursoTecnicoLogistica("SubSonicProvider")

                    'tabela C_Curso - campos AreaFormacaoUFCD e CodigoReferenciaUFCD
                    CriaCampo("AreaFormacaoUFCD", "C_Curso", "VARCHAR(50) NULL", "SubSonicProvider")
                    CriaCampo("CodigoReferenciaUFCD", "C_Curso", "VARCHAR(50) NULL", "SubSonicProvider")
                    CriaCampo("CursoOficial", "C_Curso", "BIT NULL", "SubSonicProvider")
                    CriaCampo("CodigoInternoCurso", "C_Curso", "INT NULL", "SubSonicProvider")


                    'Início das Disciplinas

                    'disciplinas de uma area técnica de cursos novos
                    CriaNovaDisciplina("SubSonicProvider", "Disciplina Formação Técnica 1", "D.F.T. 1", -999991, 0, "Atualização 2012.089")
                    CriaNovaDisciplina("SubSonicProvider", "Disciplina Formação Técnica 2", "D.F.T. 2", -999992, 0, "Atualização 2012.089")
                    CriaNovaDisciplina("SubSonicProvider", "Disciplina Formação Técnica 3", "D.F.T. 3", -999993, 0, "Atualização 2012.089")
                    CriaNovaDisciplina("SubSonicProvider", "Disciplina Formação Técnica 4", "D.F.T. 4", -999994, 0, "Atualização 2012.089")

                    'Fim das Disciplinas

                    'Tabela que guarda os novos códigos UFCD
                    CriaTabela("C_Cursos_UFCD_Profissional", "SubSonicProvider", True)


                    ' The placeholder disciplines are found by the codes used at creation, and
                    ' three modules by codes 4871 to 4873. These seven values go unchanged into
                    ' every CopiaCursoParaDecLei91_2013 call.
                    Dim PK_ME_UFCD1 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999991)
                    Dim PK_ME_UFCD2 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999992)
                    Dim PK_ME_UFCD3 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999993)
                    Dim PK_ME_UFCD4 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999994)

                    Dim PK_MODULO_UFCD1 As Integer = DaIDModuloPeloCodigoInterno(4871)
                    Dim PK_MODULO_UFCD2 As Integer = DaIDModuloPeloCodigoInterno(4872)
                    Dim PK_MODULO_UFCD3 As Integer = DaIDModuloPeloCodigoInterno(4873)

                    'copiar os cursos para as novas disciplinas
                    ' ID_Curso	codigoME	Nome Curso	areaformacaoUFCD	codigoReferenciaUFCD

                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5173, 90005, "Técnico de Vendas (A Partir De 2015/2016)", 341, 341025, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5344, 90006, "Técnico de Marketing (A Partir De 2015/2016)", 341, 341027, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5174, 90007, "Técnico de Vitrinismo (A Partir De 2015/2016)", 341, 341028, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5358, 90029, "Técnico de Logística (A Partir De 2015/2016)", 341, 341029, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5342, 90011, "Técnico de Secretariado (A Partir De 2015/2016)", 346, 346036, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5211, 90022, "Técnico de Análise Laboratorial (A Partir De 2015/2016)", 524, 524082, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5327, 90023, "Técnico de Química Industrial (A Partir De 2015/2016)", 524, 524210, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5263, 90035, "Técnico de Restauração - Cozinha - Pastelaria (A Partir De 2015/2016)", 811, 811183, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5264, 90036, "Técnico de Restauração - Restaurante - Bar (A Partir De 2015/2016)", 811, 811184, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)

                    GravaVersaoWeb(IDEscola, "2012.289")
                End If


                If CheckVersaoBDJaExiste(1, "2012.290") = False Then
                    'copiar os restantes cursos para as novas disciplinas
                    Dim PK_ME_UFCD1 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999991)
                    Dim PK_ME_UFCD2 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999992)
                    Dim PK_ME_UFCD3 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999993)
                    Dim PK_ME_UFCD4 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999994)

                    Dim PK_MODULO_UFCD1 As Integer = DaIDModuloPeloCodigoInterno(4871)
                    Dim PK_MODULO_UFCD2 As Integer = DaIDModuloPeloCodigoInterno(4872)
                    Dim PK_MODULO_UFCD3 As Integer = DaIDModuloPeloCodigoInterno(4873)

                    ' The remaining courses are copied with the same seven shared values,
                    ' following the same area and reference rule.
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5254, 90001, "Técnico de Multimédia (A Partir De 2015/2016)", 213, 213006, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5207, 90002, "Técnico de Vidro Artístico (A Partir De 2015/2016)", 215, 215019, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5355, 90003, "Técnico de Museografia e Gestão do Património (A Partir De 2015/2016)", 225, 225020, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5213, 90004, "Assistente de Arqueólogo (A Partir De 2015/2016)", 225, 225021, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5326, 90008, "Técnico de Organização de Eventos (A Partir De 2015/2016)", 342, 342030, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5343, 90009, "Técnico de Banca e Seguros (A Partir De 2015/2016)", 343, 343303, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5346, 90010, "Técnico de Contabilidade (A Partir De 2015/2016)", 344, 344032, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5195, 90012, "Técnico de Desenho de Construções Mecânicas - Moldes (A Partir De 2015/2016)", 521, 521054, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5201, 90013, "Técnico de Gás (A Partir De 2015/2016)", 522, 522067, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5187, 90014, "Técnico de Electrotecnia (A Partir De 2015/2016)", 522, 522237, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5188, 90015, "Técnico de Instalações Eléctricas (A Partir De 2015/2016)", 522, 522238, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5186, 90016, "Técnico de Electrónica e Telecomunicações (A Partir De 2015/2016)", 523, 523077, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5182, 90017, "Técnico de Electrónica, Áudio, Vídeo e TV (A Partir De 2015/2016)", 523, 523079, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5352, 90018, "Técnico de Eletrónica, Automação e Computadores (A Partir De 2015/2016)", 523, 523080, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5189, 90019, "Técnico de Mecatrónica (A Partir De 2015/2016)", 523, 523267, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5183, 90020, "Técnico de Eletrónica, Automação e Comando (A Partir De 2015/2016)", 523, 523268, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5185, 90021, "Técnico de Eletrónica, Automação e Instrumentação (A Partir De 2015/2016)", 523, 523269, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5194, 90024, "Técnico de Construção Naval / Embarcações de Recreio (A Partir De 2015/2016)", 525, 525094, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5246, 90025, "Técnico de Design de Moda (A Partir De 2015/2016)", 542, 542107, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5219, 90026, "Modelista de Vestuário (A Partir De 2015/2016)", 542, 542115, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5340, 90027, "Técnico de Gestão Equina (A Partir De 2015/2016)", 621, 621330, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5151, 90028, "Técnico de Jardinagem e Espaços Verdes (A Partir De 2015/2016)", 622, 622163, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5166, 90030, "Técnico de Recursos Florestais e Ambientais (A Partir De 2015/2016)", 623, 623166, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5347, 90031, "Técnico de Ótica Ocular (A Partir De 2015/2016)", 725, 725209, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5333, 90032, "Técnico Auxiliar de Saúde (A Partir De 2015/2016)", 729, 729281, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5210, 90033, "Técnico de Termalismo (A Partir De 2015/2016)", 729, 729173, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5212, 90034, "Animador Sociocultural (A Partir De 2015/2016)", 762, 762176, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5336, 90037, "Técnico de Turismo Ambiental e Rural (A Partir De 2015/2016)", 812, 812188, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5334, 90038, "Técnico de Apoio à Gestão Desportiva (A Partir De 2015/2016)", 813, 813189, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5272, 90039, "Técnico de Transportes (A Partir De 2015/2016)", 840, 840252, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5331, 90040, "Técnico de Protecção Civil (A Partir De 2015/2016)", 861, 861264, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    CopiaCursoParaDecLei91_2013("SubSonicProvider", 5205, 90041, "Técnico de Higiene e Segurança do Trabalho (A Partir De 2015/2016)", 862, 862208, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)

                    GravaVersaoWeb(IDEscola, "2012.290")
                End If

                'novo curso - Técnico Instalador de Sistemas Solares
                If CheckVersaoBDJaExiste(1, "2012.293") = False Then
                    ' The same lookups are repeated for this block's single course creation.
                    Dim PK_ME_UFCD1 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999991)
                    Dim PK_ME_UFCD2 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999992)
                    Dim PK_ME_UFCD3 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999993)
                    Dim PK_ME_UFCD4 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999994)

                    Dim PK_MODULO_UFCD1 As Integer = DaIDModuloPeloCodigoInterno(4871)
                    Dim PK_MODULO_UFCD2 As Integer = DaIDModuloPeloCodigoInterno(4872)
                    Dim PK_MODULO_UFCD3 As Integer = DaIDModuloPeloCodigoInterno(4873)

                    ' This creation takes the next number, 90042, with area 522 and reference
                    ' 522212.
                    CriaNovoCursoTecnicoInstaladorSistemasSolares("SubSonicProvider", 90042, 522, 522212, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)

                    GravaVersaoWeb(IDEscola, "2012.293")
                End If

                'criar novo curso - Técnico de Modelista de Vestuário (A Partir De 2009/2010)
                If CheckVersaoBDJaExiste(1, "2012.294") = False Then
                    ' This course creation takes only the provider.
                    CriaNovoCursoModelistaVestuarioAPartir2009("SubSonicProvider")
                    GravaVersaoWeb(IDEscola, "2012.294")
                End If

                'novo curso
                'Disciplina UFCD FJXT1	Desenho de mobiliário
                'Disciplina UFCD FJXT3	Desenho de mobiliário
                If CheckVersaoBDJaExiste(1, "2012.296") = False Then

                    ' The lookups are repeated once more for the furniture design course.
                    Dim PK_ME_UFCD1 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999991)
                    Dim PK_ME_UFCD2 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999992)
                    Dim PK_ME_UFCD3 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999993)
                    Dim PK_ME_UFCD4 As Integer = GetPKDisciplinaPeloCodigoME("SubSonicProvider", -999994)

                    Dim PK_MODULO_UFCD1 As Integer = DaIDModuloPeloCodigoInterno(4871)
                    Dim PK_MODULO_UFCD2 As Integer = DaIDModuloPeloCodigoInterno(4872)
                    Dim PK_MODULO_UFCD3 As Integer = DaIDModuloPeloCodigoInterno(4873)
                    'Curso - Desenhador (Design) de Mobiliário em Construções de Madeira Maciça (A Partir de 2013/2014) 
                    CriaNovoCursoTecnicoDesenhoMobiliarioConstrMadeira("SubSonicProvider", 90043, 543, 543128, PK_ME_UFCD1, PK_ME_UFCD2, PK_ME_UFCD3, PK_ME_UFCD4, PK_MODULO_UFCD1, PK_MODULO_UFCD2, PK_MODULO_UFCD3)
                    GravaVersaoWeb(IDEscola, "2012.296")
                End If

            Catch ex As Exception

                ' On the web path, the full exception text, including the stack trace, goes to
                ' EscreveLogErro. Otherwise only the message is shown in a MsgBox. In both cases
                ' the method returns normally.
                If VersaoWeb = True Then
                    EscreveLogErro("Actualização Geral", ex.ToString)
                Else
                    MsgBox(ex.Message)
                End If

            End Try
        End Sub


    End Class

End Namespace
