' Holds the database table names used by the DALIDENT layer as shared string fields, so code
' refers to a table through a field such as Tables.Escola instead of typing the name. Each field
' belongs to the type, not to an instance, so every caller in the process reads the same value.
' The names are grouped by their prefix, D_, E_, I_ and P_, plus one name with no prefix. The
' fields hold plain data with no behaviour, and no member depends on another.
Namespace DALIDENT
    ''' <summary>
    ''' Estrutura para conter o nome das tabelas
    ''' </summary>
    Public Structure Tables
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, and every other
        ''' member here is Shared, so this unused field is what lets the type compile; removing it
        ''' breaks the build.
        ''' </summary>
        Dim x As Integer
        ''' <summary>
        ''' The fields are Public Shared but neither Const nor ReadOnly, so any assignment anywhere
        ''' changes the name for every later caller in the process. Because they are not constants,
        ''' they also cannot be used where a constant expression is required, such as an attribute
        ''' argument.
        ''' </summary>
        Public Shared AnoLectivo As String = "D_AnoLectivo"
        Public Shared AnoLectivoGrelha As String = "D_AnoLectivoGrelha"
        Public Shared AnoLectivoTempoLectivo As String = "D_AnoLectivoTempoLectivo"
        ''' <summary>
        ''' The field name ends in Semestre, but the stored table name ends in Semestres; search by
        ''' the string value, not the field name, when tracing where a table is used.
        ''' </summary>
        Public Shared AnosCriteriosAvaliacaoSemestre As String = "D_AnosCriteriosAvaliacaoSemestres"
        Public Shared AtasOutras_Estrutura As String = "D_AtasOutras_Estrutura"
        Public Shared AvaliacaoQualitativa As String = "D_AvaliacaoQualitativa"
        Public Shared Cae As String = "D_CAE"
        Public Shared ComentariosPlanoTurma As String = "D_ComentariosPlanoTurma"
        Public Shared Configuracao As String = "D_Configuracao"
        Public Shared ConfiguradorPlanoTurma As String = "D_ConfiguradorPlanoTurma"
        Public Shared CoordenadorEscolaAgrupamento As String = "D_CoordenadorEscolaAgrupamento"
        ''' <summary>
        ''' The field is singular (CoordenadorEscola) while the table name is plural
        ''' (D_CoordenadorEscolas), and the entry just above it is named differently again; keep
        ''' each field paired with its own string when editing.
        ''' </summary>
        Public Shared CoordenadorEscola As String = "D_CoordenadorEscolas"
        Public Shared CriteriosAvalV2 As String = "D_CriteriosAvalV2"
        Public Shared CriteriosAvalV2AnoLetivo As String = "D_CriteriosAvalV2AnoLetivo"
        Public Shared CriteriosAvalV2Avaliacao As String = "D_CriteriosAvalV2Avaliacao"
        Public Shared CriteriosAvalV2Instrumento As String = "D_CriteriosAvalV2Instrumentos"
        Public Shared Departamento As String = "D_Departamento"
        Public Shared DepartamentoGrupo As String = "D_DepartamentoGrupo"
        Public Shared DominiosParaCriteriosProfissional As String = "D_DominiosParaCriteriosProfissional"
        Public Shared Dre As String = "D_DRE"
        Public Shared EncarregadoEducacao As String = "D_EncarregadoEducacao"
        Public Shared EquivEscalaoSIGE3 As String = "D_EquivEscalaoSIGE3"
        ''' <summary>
        ''' The field ends in Escalo, while the table name ends in Escaloes; the mismatch is only in
        ''' the identifier, and the string is what reaches the database.
        ''' </summary>
        Public Shared EquivEscalaoSIGE3Escalo As String = "D_EquivEscalaoSIGE3Escaloes"
        Public Shared EscalaoAseExtra As String = "D_EscalaoAseExtra"
        Public Shared Escola As String = "D_Escola"
        Public Shared EscolasAgrupamento As String = "D_EscolasAgrupamento"
        Public Shared EscolasAgrupamentoConfiguracoesAnoLectivo_Unused As String = "D_EscolasAgrupamentoConfiguracoesAnoLectivo_unused"
        Public Shared EscolasAgrupamentoNivelEnsino As String = "D_EscolasAgrupamentoNivelEnsino"
        Public Shared Fct As String = "D_FCT"
        Public Shared FeriadosAnoLetivo As String = "D_FeriadosAnoLetivo"
        Public Shared GamaIP As String = "D_GamaIPs"
        Public Shared Habilitacao1CicloSecundario As String = "D_Habilitacao1CicloSecundario"
        Public Shared Habilitacao1CicloSecundarioDisciplina As String = "D_Habilitacao1CicloSecundarioDisciplinas"
        Public Shared Habilitacao2CicloSecundario As String = "D_Habilitacao2CicloSecundario"
        Public Shared Habilitacao2CicloSecundarioDisciplina As String = "D_Habilitacao2CicloSecundarioDisciplinas"
        Public Shared HabilitacaoLicenciatura As String = "D_HabilitacaoLicenciatura"
        Public Shared HabilitacaoLicenciaturaDisciplina As String = "D_HabilitacaoLicenciaturaDisciplina"
        Public Shared HabilitacaoPrimario As String = "D_HabilitacaoPrimario"
        Public Shared HabilitacaoPrimarioDisciplina As String = "D_HabilitacaoPrimarioDisciplinas"
        Public Shared HabilitacaoRetep As String = "D_HabilitacaoRetep"
        Public Shared HabilitacaoRetepDisciplina As String = "D_HabilitacaoRetepDisciplinas"
        Public Shared HabilitacaoVocacional As String = "D_HabilitacaoVocacional"
        Public Shared HabilitacaoVocacionalDisciplina As String = "D_HabilitacaoVocacionalDisciplina"
        Public Shared HabilitacaoVocacionalModulo As String = "D_HabilitacaoVocacionalModulo"
        ''' <summary>
        ''' Habilitaco maps to D_Habilitacoes; the identifier is kept as it stands, so renaming it
        ''' means updating every caller, while the string can be changed on its own.
        ''' </summary>
        Public Shared Habilitaco As String = "D_Habilitacoes"
        Public Shared Habilitacoes1Ciclo As String = "D_Habilitacoes1Ciclo"
        Public Shared Habilitacoes1CicloNota As String = "D_Habilitacoes1CicloNotas"
        Public Shared Habilitacoes2Ciclo As String = "D_Habilitacoes2Ciclo"
        Public Shared Habilitacoes2CicloCEF As String = "D_Habilitacoes2CicloCEF"
        Public Shared Habilitacoes2CicloNota As String = "D_Habilitacoes2CicloNotas"
        Public Shared Habilitacoes2CicloNotasCEF As String = "D_Habilitacoes2CicloNotasCEF"
        Public Shared Habilitacoes3Ciclo As String = "D_Habilitacoes3Ciclo"
        Public Shared Habilitacoes3CicloCEF As String = "D_Habilitacoes3CicloCEF"
        Public Shared Habilitacoes3CicloNota As String = "D_Habilitacoes3CicloNotas"
        ''' <summary>
        ''' This is the only value written wholly in lower case, and its field name keeps the prefix
        ''' d_ in the identifier itself; whether lower case matches the stored table depends on the
        ''' database's collation rules.
        ''' </summary>
        Public Shared D_Habilitacoes3ciclonotas_Tmp_Apagada As String = "d_habilitacoes3ciclonotas_tmp_apagadas"
        Public Shared Habilitacoes3CicloNotasCEF As String = "D_Habilitacoes3CicloNotasCEF"
        Public Shared Habilitacoes3CicloNotasRegistosAlteradosFQ As String = "D_Habilitacoes3CicloNotasRegistosAlteradosFQ"
        Public Shared HabilitacoesArtistico As String = "D_HabilitacoesArtistico"
        Public Shared HabilitacoesCEFTipo4eCFC As String = "D_HabilitacoesCEFTipo4eCFC"
        Public Shared HabilitacoesCEFTipo4eCFCNota As String = "D_HabilitacoesCEFTipo4eCFCNotas"
        Public Shared HabilitacoesCEFTipo5e6 As String = "D_HabilitacoesCEFTipo5e6"
        Public Shared HabilitacoesCEFTipo5e6Nota As String = "D_HabilitacoesCEFTipo5e6Notas"
        Public Shared HabilitacoesDisciplinasNotasArt As String = "D_HabilitacoesDisciplinasNotasArt"
        Public Shared HabilitacoesNota As String = "D_HabilitacoesNotas"
        Public Shared HabilitacoesSecundario As String = "D_HabilitacoesSecundario"
        Public Shared HabilitacoesSecundario_Copy As String = "D_HabilitacoesSecundario_copy"
        Public Shared HabilitacoesSecundario_Log As String = "D_HabilitacoesSecundario_Log"
        Public Shared HabilitacoesSecundarioNota As String = "D_HabilitacoesSecundarioNotas"
        Public Shared HabilitacoesSecundarioNotas_Copy As String = "D_HabilitacoesSecundarioNotas_copy"
        Public Shared HabSecundarioDistribuicacao As String = "D_HabSecundarioDistribuicacao"
        Public Shared InstrumentosAvaliacao As String = "D_InstrumentosAvaliacao"
        Public Shared LigacaoUtilizadorProfessor As String = "D_LigacaoUtilizadorProfessor"
        Public Shared LogSIGAUnicard As String = "D_LogSIGAUnicard"
        Public Shared LogUpdateEscalaoPeloSIGA As String = "D_LogUpdateEscalaoPeloSIGA"
        ''' <summary>
        ''' Mensagen maps to D_Mensagens and MensagensChat to D_MensagensChat, so the two fields
        ''' differ by more than a suffix in their identifiers.
        ''' </summary>
        Public Shared Mensagen As String = "D_Mensagens"
        Public Shared MensagensChat As String = "D_MensagensChat"
        Public Shared MotivoDisciplinar As String = "D_MotivoDisciplinar"
        ''' <summary>
        ''' MotivoJustificacaoFaltum maps to D_MotivoJustificacaoFalta; the same identifier pattern
        ''' appears for Consultum and ProfessorFaltum further down.
        ''' </summary>
        Public Shared MotivoJustificacaoFaltum As String = "D_MotivoJustificacaoFalta"
        Public Shared MotivosSumarioNaoNumerado As String = "D_MotivosSumarioNaoNumerado"
        Public Shared NomeAnoEscolar As String = "D_NomeAnoEscolar"
        Public Shared Organizacao As String = "D_Organizacao"
        Public Shared OrganizacaoPeriodo As String = "D_OrganizacaoPeriodo"
        Public Shared OrgaoGestao As String = "D_OrgaoGestao"
        Public Shared PenaDisciplinar As String = "D_PenaDisciplinar"
        Public Shared PercursoEscolarAluno As String = "D_PercursoEscolarAluno"
        Public Shared PercursoPosEscola As String = "D_PercursoPosEscola"
        Public Shared PlanificacaoConteudo As String = "D_PlanificacaoConteudos"
        Public Shared PreMatricula As String = "D_PreMatricula"
        Public Shared Professor As String = "D_Professor"
        Public Shared ProfessorGrupo As String = "D_ProfessorGrupo"
        Public Shared Rascunho As String = "D_Rascunhos"
        Public Shared RegistoDeEntradaConsultum As String = "D_RegistoDeEntradaConsulta"
        Public Shared RegistoFalhaEntradaConsultum As String = "D_RegistoFalhaEntradaConsulta"
        Public Shared RegistosDeManutencao As String = "D_RegistosDeManutencao"
        Public Shared RenovacaoMatriculaVocPro As String = "D_RenovacaoMatriculaVocPro"
        Public Shared Sae As String = "D_SAE"
        Public Shared SubDominio As String = "D_SubDominios"
        Public Shared SumarioPlanificacao As String = "D_SumarioPlanificacao"
        Public Shared TemplatePlanoTurma As String = "D_TemplatePlanoTurma"
        Public Shared TipoFiltro As String = "D_TipoFiltro"
        Public Shared TipoFiltroValore As String = "D_TipoFiltroValores"
        Public Shared TipoVacina As String = "D_TipoVacina"
        Public Shared TipoVacinaCorrespondeDordazo As String = "D_TipoVacinaCorrespondeDordazo"
        Public Shared TransferenciaAluno As String = "D_TransferenciaAluno"
        ''' <summary>
        ''' Last of the D_ prefixed names; the following block switches to names beginning with E_.
        ''' </summary>
        Public Shared Versao As String = "D_Versao"
        ''' <summary>
        ''' Start of the E_ prefixed names; each value keeps its prefix in the string, so moving a
        ''' field between groups here does not change which table it names.
        ''' </summary>
        Public Shared EmailApagado As String = "E_EmailApagado"
        Public Shared EmailAssinatura As String = "E_EmailAssinatura"
        Public Shared EmailEnviado As String = "E_EmailEnviado"
        Public Shared EmailLog As String = "E_EmailLog"
        Public Shared EmailLogProvasRecuperacao As String = "E_EmailLogProvasRecuperacao"
        Public Shared EmailValidacao As String = "E_EmailValidacao"
        ''' <summary>
        ''' Start of the I_ prefixed names; BoletimVacina maps to a plural table name,
        ''' I_BoletimVacinas.
        ''' </summary>
        Public Shared BoletimVacina As String = "I_BoletimVacinas"
        Public Shared ContactosUrgentesAluno As String = "I_ContactosUrgentesAluno"
        Public Shared FamiliaAluno As String = "I_FamiliaAluno"
        Public Shared IdentAluno As String = "I_IdentAluno"
        Public Shared IdentAlunoLog As String = "I_IdentAlunoLog"
        Public Shared PreInscricaoAluno As String = "I_PreInscricaoAluno"
        Public Shared PreRegistoAluno As String = "I_PreRegistoAluno"
        Public Shared PreRegistoAlunoSecundario As String = "I_PreRegistoAlunoSecundario"
        ''' <summary>
        ''' This value has no prefix at all, unlike every other entry, so code that filters or
        ''' builds names by prefix will not match it.
        ''' </summary>
        Public Shared LoginDoAluno As String = "LoginDoAluno"
        ''' <summary>
        ''' Start of the P_ prefixed names, which run to the end of the structure.
        ''' </summary>
        Public Shared CalendarioEquipaPedagogicaActa As String = "P_CalendarioEquipaPedagogicaActas"
        Public Shared CalendarioReunioesOrdemTrabalhoProfissional As String = "P_CalendarioReunioesOrdemTrabalhoProfissional"
        Public Shared CalendarioReunioesProfissional As String = "P_CalendarioReunioesProfissional"
        Public Shared NotificacaoApagadaProfessorLog As String = "P_NotificacaoApagadaProfessorLog"
        Public Shared NotificacaoProfessor As String = "P_NotificacaoProfessor"
        Public Shared PessoalNaoExportaSIGA As String = "P_PessoalNaoExportaSIGA"
        ''' <summary>
        ''' Last entry; a new table name is added as another Public Shared String field in the same
        ''' form, and no list elsewhere in this structure has to be updated.
        ''' </summary>
        Public Shared ProfessorFaltum As String = "P_ProfessorFalta"
    End Structure
End Namespace
