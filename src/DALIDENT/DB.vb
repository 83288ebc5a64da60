' Gives the rest of the program table schemas and query builders for the data source registered
' under the provider name "SubSonicProviderIdentificacao". Schema turns a property name into a
' table schema by passing a hard-coded table name and that provider name to DataService.GetSchema.
' DB hands out Select, Update, Insert, Delete and InlineQuery builders through one shared
' repository, which callers may replace before issuing queries. BoletimVacinaCollection narrows an
' already loaded list in memory, dropping every item whose property values fail the equality
' conditions held in its inherited wheres.
Imports SubSonic
Imports System.Reflection

Namespace DALIDENT
''' <summary>
''' Every property here is read-only and shared, and it calls DataService.GetSchema on each access.
''' The property keeps no reference of its own, so any reuse of the result depends on SubSonic. The
''' first argument is the exact table name and the second is the provider key. Only the string
''' literal decides which table is read. A property can therefore be renamed freely, but changing
''' the literal points it at another table.
''' </summary>
Public Class Schema

''' <summary>
''' Schemas in this block carry the "D_" prefix in their table names, while the property names drop
''' it. This holds for every entry up to the "E_" group, except one that keeps the prefix in its
''' name.
''' </summary>
Public Shared ReadOnly Property AnoLectivo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_AnoLectivo", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property AnoLectivoGrelha() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_AnoLectivoGrelha", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property AnoLectivoTempoLectivo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_AnoLectivoTempoLectivo", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' The property name is singular but the table name is plural ("Semestres"). Callers use the
''' property name, and the lookup uses only the literal.
''' </summary>
Public Shared ReadOnly Property AnosCriteriosAvaliacaoSemestre() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_AnosCriteriosAvaliacaoSemestres", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property AtasOutras_Estrutura() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_AtasOutras_Estrutura", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property AvaliacaoQualitativa() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_AvaliacaoQualitativa", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Cae() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_CAE", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property ComentariosPlanoTurma() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_ComentariosPlanoTurma", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Configuracao() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Configuracao", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property ConfiguradorPlanoTurma() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_ConfiguradorPlanoTurma", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property CoordenadorEscolaAgrupamento() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_CoordenadorEscolaAgrupamento", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' "CoordenadorEscola" reads the plural table "D_CoordenadorEscolas". Do not confuse it with
''' CoordenadorEscolaAgrupamento just above, which reads a separate table.
''' </summary>
Public Shared ReadOnly Property CoordenadorEscola() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_CoordenadorEscolas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property CriteriosAvalV2() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_CriteriosAvalV2", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property CriteriosAvalV2AnoLetivo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_CriteriosAvalV2AnoLetivo", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property CriteriosAvalV2Avaliacao() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_CriteriosAvalV2Avaliacao", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property CriteriosAvalV2Instrumento() As SubSonic.TableSchema.Table
Get
' The property ends in "Instrumento" and the table in "Instrumentos". Searching the code by table
' name will not find this property by its name.
Return DataService.GetSchema("D_CriteriosAvalV2Instrumentos", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Departamento() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Departamento", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property DepartamentoGrupo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_DepartamentoGrupo", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property DominiosParaCriteriosProfissional() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_DominiosParaCriteriosProfissional", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Dre() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_DRE", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property EncarregadoEducacao() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_EncarregadoEducacao", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property EquivEscalaoSIGE3() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_EquivEscalaoSIGE3", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' The property name is a shortened, singularised form of the table suffix "Escaloes". The literal
''' is the only reliable link to the database table.
''' </summary>
Public Shared ReadOnly Property EquivEscalaoSIGE3Escalo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_EquivEscalaoSIGE3Escaloes", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property EscalaoAseExtra() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_EscalaoAseExtra", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Escola() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Escola", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property EscolasAgrupamento() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_EscolasAgrupamento", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property EscolasAgrupamentoConfiguracoesAnoLectivo_Unused() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_EscolasAgrupamentoConfiguracoesAnoLectivo_unused", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property EscolasAgrupamentoNivelEnsino() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_EscolasAgrupamentoNivelEnsino", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Fct() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_FCT", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property FeriadosAnoLetivo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_FeriadosAnoLetivo", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' The singular property "GamaIP" maps to the plural table "D_GamaIPs".
''' </summary>
Public Shared ReadOnly Property GamaIP() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_GamaIPs", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacao1CicloSecundario() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacao1CicloSecundario", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacao1CicloSecundarioDisciplina() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacao1CicloSecundarioDisciplinas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacao2CicloSecundario() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacao2CicloSecundario", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacao2CicloSecundarioDisciplina() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacao2CicloSecundarioDisciplinas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacaoLicenciatura() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacaoLicenciatura", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacaoLicenciaturaDisciplina() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacaoLicenciaturaDisciplina", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacaoPrimario() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacaoPrimario", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacaoPrimarioDisciplina() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacaoPrimarioDisciplinas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacaoRetep() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacaoRetep", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacaoRetepDisciplina() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacaoRetepDisciplinas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacaoVocacional() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacaoVocacional", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacaoVocacionalDisciplina() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacaoVocacionalDisciplina", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacaoVocacionalModulo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacaoVocacionalModulo", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' "Habilitaco" is the property for the table "D_Habilitacoes", and is spelled that way in the
''' code. Many tables in the "D_Habilitac..." family sit nearby, so match on the literal rather than
''' on the property name when changing this mapping.
''' </summary>
Public Shared ReadOnly Property Habilitaco() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacoes", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacoes1Ciclo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacoes1Ciclo", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' Across the Habilitacoes tables, names ending in "Notas" usually lose the trailing "s" in the
''' property name, as here. Some keep it, such as Habilitacoes2CicloNotasCEF.
''' </summary>
Public Shared ReadOnly Property Habilitacoes1CicloNota() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacoes1CicloNotas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacoes2Ciclo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacoes2Ciclo", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacoes2CicloCEF() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacoes2CicloCEF", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacoes2CicloNota() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacoes2CicloNotas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacoes2CicloNotasCEF() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacoes2CicloNotasCEF", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacoes3Ciclo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacoes3Ciclo", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacoes3CicloCEF() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacoes3CicloCEF", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacoes3CicloNota() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacoes3CicloNotas", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' Unlike its neighbours, this property keeps the "D_" prefix in its name. Its literal is lower
''' case throughout, so it does not follow the capitalisation of the other table names.
''' </summary>
Public Shared ReadOnly Property D_Habilitacoes3ciclonotas_Tmp_Apagada() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("d_habilitacoes3ciclonotas_tmp_apagadas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacoes3CicloNotasCEF() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacoes3CicloNotasCEF", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Habilitacoes3CicloNotasRegistosAlteradosFQ() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Habilitacoes3CicloNotasRegistosAlteradosFQ", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacoesArtistico() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacoesArtistico", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacoesCEFTipo4eCFC() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacoesCEFTipo4eCFC", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacoesCEFTipo4eCFCNota() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacoesCEFTipo4eCFCNotas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacoesCEFTipo5e6() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacoesCEFTipo5e6", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacoesCEFTipo5e6Nota() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacoesCEFTipo5e6Notas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacoesDisciplinasNotasArt() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacoesDisciplinasNotasArt", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacoesNota() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacoesNotas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacoesSecundario() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacoesSecundario", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' The property ends in "_Copy" while the literal ends in lower-case "_copy". The literal is what
''' reaches GetSchema.
''' </summary>
Public Shared ReadOnly Property HabilitacoesSecundario_Copy() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacoesSecundario_copy", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' This schema reads the "_Log" table next to D_HabilitacoesSecundario. It is a separate table, so
''' code that writes the main table does not use this schema.
''' </summary>
Public Shared ReadOnly Property HabilitacoesSecundario_Log() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacoesSecundario_Log", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacoesSecundarioNota() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacoesSecundarioNotas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabilitacoesSecundarioNotas_Copy() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabilitacoesSecundarioNotas_copy", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property HabSecundarioDistribuicacao() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_HabSecundarioDistribuicacao", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property InstrumentosAvaliacao() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_InstrumentosAvaliacao", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property LigacaoUtilizadorProfessor() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_LigacaoUtilizadorProfessor", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property LogSIGAUnicard() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_LogSIGAUnicard", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property LogUpdateEscalaoPeloSIGA() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_LogUpdateEscalaoPeloSIGA", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' The property is "Mensagen" while the table is "D_Mensagens". MensagensChat just below keeps the
''' plural in its name.
''' </summary>
Public Shared ReadOnly Property Mensagen() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Mensagens", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property MensagensChat() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_MensagensChat", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property MotivoDisciplinar() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_MotivoDisciplinar", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' The property ends in "Faltum" while the table ends in "Falta". ProfessorFaltum follows the same
''' pattern for "P_ProfessorFalta".
''' </summary>
Public Shared ReadOnly Property MotivoJustificacaoFaltum() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_MotivoJustificacaoFalta", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property MotivosSumarioNaoNumerado() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_MotivosSumarioNaoNumerado", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property NomeAnoEscolar() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_NomeAnoEscolar", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Organizacao() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Organizacao", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property OrganizacaoPeriodo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_OrganizacaoPeriodo", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property OrgaoGestao() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_OrgaoGestao", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property PenaDisciplinar() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_PenaDisciplinar", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property PercursoEscolarAluno() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_PercursoEscolarAluno", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property PercursoPosEscola() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_PercursoPosEscola", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property PlanificacaoConteudo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_PlanificacaoConteudos", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property PreMatricula() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_PreMatricula", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Professor() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Professor", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property ProfessorGrupo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_ProfessorGrupo", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Rascunho() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Rascunhos", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' The property ends in "Consultum" and the table in "Consulta". RegistoFalhaEntradaConsultum below
''' uses the same form.
''' </summary>
Public Shared ReadOnly Property RegistoDeEntradaConsultum() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_RegistoDeEntradaConsulta", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property RegistoFalhaEntradaConsultum() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_RegistoFalhaEntradaConsulta", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property RegistosDeManutencao() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_RegistosDeManutencao", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property RenovacaoMatriculaVocPro() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_RenovacaoMatriculaVocPro", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Sae() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_SAE", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property SubDominio() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_SubDominios", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property SumarioPlanificacao() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_SumarioPlanificacao", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property TemplatePlanoTurma() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_TemplatePlanoTurma", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property TipoFiltro() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_TipoFiltro", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' "TipoFiltroValore" maps to "D_TipoFiltroValores", next to the TipoFiltro schema above.
''' </summary>
Public Shared ReadOnly Property TipoFiltroValore() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_TipoFiltroValores", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property TipoVacina() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_TipoVacina", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property TipoVacinaCorrespondeDordazo() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_TipoVacinaCorrespondeDordazo", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property TransferenciaAluno() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_TransferenciaAluno", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property Versao() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("D_Versao", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' From here on, table names carry the "E_" prefix instead of "D_". The provider argument is
''' unchanged, so they come from the same data source.
''' </summary>
Public Shared ReadOnly Property EmailApagado() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("E_EmailApagado", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property EmailAssinatura() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("E_EmailAssinatura", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property EmailEnviado() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("E_EmailEnviado", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property EmailLog() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("E_EmailLog", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property EmailLogProvasRecuperacao() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("E_EmailLogProvasRecuperacao", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property EmailValidacao() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("E_EmailValidacao", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' The "I_" group starts here, again through the same provider. The table is "I_BoletimVacinas",
''' which shares its singular name with BoletimVacinaCollection below.
''' </summary>
Public Shared ReadOnly Property BoletimVacina() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("I_BoletimVacinas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property ContactosUrgentesAluno() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("I_ContactosUrgentesAluno", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property FamiliaAluno() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("I_FamiliaAluno", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property IdentAluno() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("I_IdentAluno", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property IdentAlunoLog() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("I_IdentAlunoLog", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property PreInscricaoAluno() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("I_PreInscricaoAluno", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property PreRegistoAluno() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("I_PreRegistoAluno", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property PreRegistoAlunoSecundario() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("I_PreRegistoAlunoSecundario", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' This is the only table name here with no letter prefix. The literal is passed exactly as
''' written.
''' </summary>
Public Shared ReadOnly Property LoginDoAluno() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("LoginDoAluno", "SubSonicProviderIdentificacao")
End Get
End Property

''' <summary>
''' The "P_" group starts here. The property drops the trailing "s" of "Actas".
''' </summary>
Public Shared ReadOnly Property CalendarioEquipaPedagogicaActa() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("P_CalendarioEquipaPedagogicaActas", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property CalendarioReunioesOrdemTrabalhoProfissional() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("P_CalendarioReunioesOrdemTrabalhoProfissional", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property CalendarioReunioesProfissional() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("P_CalendarioReunioesProfissional", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property NotificacaoApagadaProfessorLog() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("P_NotificacaoApagadaProfessorLog", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property NotificacaoProfessor() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("P_NotificacaoProfessor", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property PessoalNaoExportaSIGA() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("P_PessoalNaoExportaSIGA", "SubSonicProviderIdentificacao")
End Get
End Property

Public Shared ReadOnly Property ProfessorFaltum() As SubSonic.TableSchema.Table
Get
Return DataService.GetSchema("P_ProfessorFalta", "SubSonicProviderIdentificacao")
End Get
End Property

End Class

''' <summary>
''' Shared entry point for building queries. Every builder method forwards to the Repository
''' property, so replacing the repository redirects all of them at once.
''' </summary>
Public Class DB

    ''' <summary>
    ''' Stays Nothing until a caller assigns Repository. While it is Nothing, the Repository getter
    ''' creates its default repository on each call.
    ''' </summary>
    Private Shared _repository As ISubSonicRepository
    ''' <summary>
    ''' The provider is resolved when the type is initialised, from DataService.Providers by the
    ''' same key that Schema uses. The field is public and writable. Repositories built after it
    ''' changes use the new value, but an assigned _repository does not.
    ''' </summary>
    Public Shared _provider As DataProvider = DataService.Providers("SubSonicProviderIdentificacao")

    ''' <summary>
    ''' The private constructor blocks instances, so the class is used only through its shared
    ''' members.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Assigning a repository makes every later DB call use it. Assigning Nothing goes back to
    ''' building a fresh SubSonicRepository over _provider on each read.
    ''' </summary>
    Public Shared Property Repository() As ISubSonicRepository
        Get
            If _repository Is Nothing Then
                ' The new repository is returned without being stored in _repository. Two reads in
                ' a row, for example Repository.Select() then Repository.Insert(), get two
                ' separate repository objects.
                Return New SubSonicRepository(_provider)
            Else
                Return _repository
            End If
        End Get
        Set(ByVal value As ISubSonicRepository)
            _repository = value
        End Set
    End Property

    ''' <summary>
    ''' T must have a parameterless constructor and derive from RecordBase(Of T). This lets the
    ''' repository take the table and its full column list from the record type.
    ''' </summary>
    Public Shared Function SelectAllColumnsFrom(Of T As {New, RecordBase(Of T)})() As [Select]
        Return Repository.SelectAllColumnsFrom(Of T)()
    End Function

    ''' <summary>
    ''' A call to DB.Select() with no arguments binds to this overload. Visual Basic prefers a
    ''' parameterless method over expanding either ParamArray overload below.
    ''' </summary>
    Public Shared Function [Select]() As [Select]
        Return Repository.Select()
    End Function

    ''' <summary>
    ''' String arguments choose this overload, so a call such as DB.Select("A", "B") names the
    ''' columns to select.
    ''' </summary>
    Public Shared Function [Select](ByVal ParamArray columns As String()) As [Select]
        Return Repository.Select(columns)
    End Function

    ''' <summary>
    ''' Aggregate arguments choose this overload instead of the column list.
    ''' </summary>
    Public Shared Function [Select](ByVal ParamArray aggregates As Aggregate()) As [Select]
        Return Repository.[Select](aggregates)
    End Function
    ''' <summary>
    ''' Like SelectAllColumnsFrom, the record type T tells the repository which table the update
    ''' targets.
    ''' </summary>
    Public Shared Function Update(Of T As {New, RecordBase(Of T)})() As Update
        Return Repository.Update(Of T)()
    End Function

    ''' <summary>
    ''' Each call gets its builder from Repository at call time, so an assigned repository applies
    ''' even to a builder that is started later.
    ''' </summary>
    Public Shared Function Insert() As Insert
        Return Repository.Insert()
    End Function

    ''' <summary>
    ''' Forwards to the current repository in the same way as Insert.
    ''' </summary>
    Public Shared Function Delete() As Delete
        Return Repository.Delete()
    End Function

    ''' <summary>
    ''' Returns the repository's InlineQuery, again taken from the current Repository value.
    ''' </summary>
    Public Shared Function Query() As InlineQuery
        Return Repository.Query()
    End Function

End Class

''' <summary>
''' The list of BoletimVacina records is marked Serializable. The wheres read by Filter come from
''' the ActiveList base type.
''' </summary>
<Serializable()> _
Public Class BoletimVacinaCollection

    Inherits ActiveList(Of BoletimVacina, BoletimVacinaCollection)
    ''' <summary>
    ''' The constructor is empty and public, which the New constraint on collection types needs.
    ''' Items and conditions are added after construction.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters the list in place and returns the same instance, so calls can be chained. It walks
    ''' from the last index to 0 so that removing the current item shifts only items already
    ''' visited. With three items, removing index 2 leaves indices 0 and 1 untouched for the next
    ''' steps.
    ''' </summary>
    Public Function Filter() As BoletimVacinaCollection
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As BoletimVacina = Me(i)

            ' An item is kept only if it passes every condition. The first failing condition
            ' removes it and ends the check for that item, so conditions combine as AND.
            For Each where As [Where] In wheres
                ' The flag is reset for each condition, so a failure by one item never carries
                ' over to the next condition or item.
                Dim shouldRemove As Boolean = False
                ' The column name is matched against public instance properties without regard to
                ' case. A where on "datavacina" would therefore find a property declared with any
                ' capitalisation of that name.
                Dim propInfo As PropertyInfo = item.GetType().GetProperty(where.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)

                ' A property that cannot be read leaves shouldRemove False, so that condition
                ' never removes the item.
                If propInfo.CanRead Then
                    Dim val As Object = propInfo.GetValue(item, Nothing)
                    ' Only Comparison.Equals is acted on. Any other comparison falls through the
                    ' Select Case with shouldRemove still False, so it keeps every item.
                    Select Case where.Comparison
                        Case Comparison.Equals
                            ' Object.Equals compares the boxed values by type as well as value. A
                            ' property holding Integer 5 fails against a ParameterValue of Long 5
                            ' and the item is removed. Two Nothing values count as equal and the
                            ' item is kept.
                            If Not Object.Equals(val, where.ParameterValue) Then
                                shouldRemove = True
                            End If
                    End Select
                End If

                If shouldRemove Then
                    ' Items are removed by reference to the element, not by index. This works with
                    ' the backward loop because only positions at or after i move.
                    Me.Remove(item)
                    ' Leaving the inner loop stops any further conditions from being checked
                    ' against an item that has already been removed.
                    Exit For
                End If
            Next
        Next
        ' The caller gets back the same mutated collection, not a copy. The removed items are gone
        ' from the original list as well.
        Return Me
    End Function
End Class

End Namespace
