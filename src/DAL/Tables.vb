' Maps each database table to its name as a string, so data-access code can write a Shared field
' such as Tables.Turma instead of repeating the literal "M_Turma". Every table name is a Shared
' String field on one Structure and is read without creating an instance; the only instance member
' is an integer. Entries are grouped by the prefix before the first underscore. Each field name
' follows its table name but does not always spell it exactly, so the string, not the identifier,
' is what reaches the database.
Namespace DAL
	''' <summary>
	''' Every table entry is Shared, so Tables.Curso needs no instance, and copying a Tables value
	''' copies only x.
	''' </summary>
	Public Structure Tables
		''' <summary>
		''' The fields are neither Const nor ReadOnly. An assignment anywhere, e.g.
		''' Tables.FichaAlunoApoio = "X", changes the name that every later caller in the same
		''' application domain sees, so leave them unchanged at run time unless that redirection is
		''' wanted.
		''' </summary>
		Public Shared FichaAlunoApoio As String = "A_FichaAlunoApoio"
		''' <summary>
		''' Visual Basic requires a Structure to declare at least one non-Shared member variable,
		''' and x is the only one here. Removing it without adding another instance member stops the
		''' structure from compiling.
		''' </summary>
		Public x As Integer
		Public Shared SumarioApoioApagado As String = "A_SumarioApoioApagado"
		Public Shared SumarioApoioIndividual As String = "A_SumarioApoioIndividual"
		Public Shared SumarioApoioIndividualMotivoNaoNumerado As String = "A_SumarioApoioIndividualMotivoNaoNumerado"
		Public Shared SumarioFaltaApoioIndividual As String = "A_SumarioFaltaApoioIndividual"
		''' <summary>
		''' C_ entries start here. The prefix is part of the literal name, so a field for a new
		''' table must carry in its string the same prefix the table has in the schema.
		''' </summary>
		Public Shared AreaFormacao As String = "C_AreaFormacao"
		Public Shared AreaFormacaoMISI As String = "C_AreaFormacaoMISI"
		Public Shared ComponenteFormacao As String = "C_ComponenteFormacao"
		Public Shared ComponenteFormacaoDordaZo As String = "C_ComponenteFormacaoDordaZo"
		Public Shared Curso As String = "C_Curso"
		Public Shared CursoContratoFormacao As String = "C_CursoContratoFormacao"
		''' <summary>
		''' Spelling and case can differ between field and table: Cursos_Ufcd_Profissional maps to
		''' "C_Cursos_UFCD_Profissional". Search for a table by its string value rather than by
		''' guessing the field name.
		''' </summary>
		Public Shared Cursos_Ufcd_Profissional As String = "C_Cursos_UFCD_Profissional"
		Public Shared CursoDordaZo As String = "C_CursoDordaZo"
		Public Shared Disciplina As String = "C_Disciplina"
		Public Shared DisciplinaDordaZo As String = "C_DisciplinaDordaZo"
		Public Shared DistribuicaoCurricular As String = "C_DistribuicaoCurricular"
		Public Shared GrupoOpcaoDisciplinar As String = "C_GrupoOpcaoDisciplinar"
		Public Shared GrupoOpcaoDisciplinarDordaZo As String = "C_GrupoOpcaoDisciplinarDordaZo"
		Public Shared MatrizCurricular As String = "C_MatrizCurricular"
		Public Shared ModuloCurricular As String = "C_ModuloCurricular"
		Public Shared ModuloCurricularExtensao As String = "C_ModuloCurricularExtensao"
		Public Shared ModuloCurricularDordaZo As String = "C_ModuloCurricularDordaZo"
		Public Shared ModuloDisciplina As String = "C_ModuloDisciplina"
		Public Shared NivelEnsino As String = "C_NivelEnsino"
		Public Shared NumeroInternoENE As String = "C_NumeroInternoENE"
		Public Shared SistemaEnsino As String = "C_SistemaEnsino"
		Public Shared TipoAvaliacao As String = "C_TipoAvaliacao"
		Public Shared TipologiaCurso As String = "C_TipologiaCurso"
		''' <summary>
		''' D_ entries start here and form the largest group. Several field names are singular while
		''' the table is plural, e.g. ControloAcesso gives "D_ControloAcessos" and Empresa gives
		''' "D_Empresas".
		''' </summary>
		Public Shared AccoesFormacaoMISI As String = "D_AccoesFormacaoMISI"
		Public Shared ActividadesCurricularesMISI As String = "D_ActividadesCurricularesMISI"
		Public Shared AgrupamentosMISI As String = "D_AgrupamentosMISI"
		Public Shared AnoLectivo As String = "D_AnoLectivo"
		Public Shared AnoLectivoTempoLectivoTurma As String = "D_AnoLectivoTempoLectivoTurma"
		Public Shared ApagouFaltaAluno As String = "D_ApagouFaltaAluno"
		Public Shared ArquivoIdentificacao As String = "D_ArquivoIdentificacao"
		Public Shared AvaliacaoQualitativa As String = "D_AvaliacaoQualitativa"
		Public Shared Averbamento As String = "D_Averbamento"
		''' <summary>
		''' Upper-case acronyms appear only in the string: Cae, Dre and Sae map to "D_CAE", "D_DRE"
		''' and "D_SAE".
		''' </summary>
		Public Shared Cae As String = "D_CAE"
		Public Shared CalendarioEpocaRecuperacao As String = "D_CalendarioEpocaRecuperacao"
		Public Shared CentroRecursosEducativosMISI As String = "D_CentroRecursosEducativosMISI"
		Public Shared ClasseProfissaoMISI As String = "D_ClasseProfissaoMISI"
		Public Shared ConcelhosMISI As String = "D_ConcelhosMISI"
		Public Shared Configuracao As String = "D_Configuracao"
		Public Shared ConfiguracaoImpressaoRelatorio As String = "D_ConfiguracaoImpressaoRelatorio"
		Public Shared ControloAcesso As String = "D_ControloAcessos"
		Public Shared CronogramaPAP As String = "D_CronogramaPAP"
		Public Shared CursosCEF_Efa_Prof_Memisi As String = "D_CursosCEF_EFA_Prof_MEMISI"
		''' <summary>
		''' CursosENE maps to "D_CursosENES", one letter longer than the field name. Renaming the
		''' field leaves the table name unchanged.
		''' </summary>
		Public Shared CursosENE As String = "D_CursosENES"
		Public Shared DisciplinasMISI As String = "D_DisciplinasMISI"
		Public Shared DisciplinaTurmaMISIAluno As String = "D_DisciplinaTurmaMISIAlunos"
		Public Shared DistritosMISI As String = "D_DistritosMISI"
		Public Shared Dominio As String = "D_Dominios"
		Public Shared Dre As String = "D_DRE"
		Public Shared Empresa As String = "D_Empresas"
		Public Shared EncarregadoEducacao As String = "D_EncarregadoEducacao"
		Public Shared EpocasRecuperacao As String = "D_EpocasRecuperacao"
		Public Shared Escola As String = "D_Escola"
		Public Shared EscolaAutonomiaMISI As String = "D_EscolaAutonomiaMISI"
		Public Shared EscolaCaracterizacaoMISI As String = "D_EscolaCaracterizacaoMISI"
		Public Shared EscolaContratoMISI As String = "D_EscolaContratoMISI"
		Public Shared EscolaEntidadeElementosMISI As String = "D_EscolaEntidadeElementosMISI"
		Public Shared EscolaParalelismoMISI As String = "D_EscolaParalelismoMISI"
		Public Shared EscolasMISI As String = "D_EscolasMISI"
		Public Shared EscolasPrivadoMISI As String = "D_EscolasPrivadoMISI"
		Public Shared EstatutoAlunoMesesBloqueado As String = "D_EstatutoAlunoMesesBloqueados"
		Public Shared ExportacaoMISI As String = "D_ExportacaoMISI"
		Public Shared FormacaoAcademicaMISI As String = "D_FormacaoAcademicaMISI"
		Public Shared FreguesiasMISI As String = "D_FreguesiasMISI"
		''' <summary>
		''' The suffix is part of the table name string and keeps that table's case. It is lower
		''' case here in "D_GamaIPs_unused" but capitalised in "H_Sala_Unused" for Sala_Unused, so
		''' copy the string exactly when adding or matching such entries.
		''' </summary>
		Public Shared GamaIPs_Unused As String = "D_GamaIPs_unused"
		Public Shared InteracaoSIGELOG As String = "D_InteracaoSIGELOG"
		Public Shared Licenca As String = "D_Licenca"
		Public Shared LicencaWeb As String = "D_LicencaWeb"
		Public Shared Log As String = "D_Log"
		Public Shared LogAlteracaoModulo As String = "D_LogAlteracaoModulos"
		Public Shared LogVersao As String = "D_LogVersao"
		Public Shared MapaApuramentoMISI As String = "D_MapaApuramentoMISI"
		Public Shared MatriculasRecuperadasLinhaMatricLOG As String = "D_MatriculasRecuperadasLinhaMatricLOG"
		Public Shared MatriculasRecuperadasLOG As String = "D_MatriculasRecuperadasLOG"
		Public Shared MonitorEmpresa As String = "D_MonitorEmpresa"
		Public Shared MotivoDisciplinar_Unused As String = "D_MotivoDisciplinar_unused"
		Public Shared NacionalidadeFSE As String = "D_NacionalidadeFSE"
		Public Shared NacionalidadeMISI As String = "D_NacionalidadeMISI"
		Public Shared NomeAnoEscolar As String = "D_NomeAnoEscolar"
		Public Shared OrgaoGestao As String = "D_OrgaoGestao"
		Public Shared ParentescoMISI As String = "D_ParentescoMISI"
		Public Shared PenaDisciplinar_Unused As String = "D_PenaDisciplinar_unused"
		Public Shared Profissao_Misi_Apagada As String = "D_Profissao_MISI_Apagada"
		Public Shared ProfissaoMISI As String = "D_ProfissaoMISI"
		Public Shared ProfissoesExemplosMISI As String = "D_ProfissoesExemplosMISI"
		Public Shared ProtocoloEmpresa As String = "D_ProtocoloEmpresa"
		Public Shared Protocolo As String = "D_Protocolos"
		Public Shared RegulamentoFCT As String = "D_RegulamentoFCT"
		Public Shared RegulamentoPAP As String = "D_RegulamentoPAP"
		Public Shared Sae As String = "D_SAE"
		Public Shared SinteseIntercalarMomento_Ununsed As String = "D_SinteseIntercalarMomento_Ununsed"
		Public Shared SistemaSaude As String = "D_SistemaSaude"
		Public Shared SituacaoEmpregoMISI As String = "D_SituacaoEmpregoMISI"
		Public Shared SituacaoMatricula As String = "D_SituacaoMatricula"
		Public Shared SituacaoMatriculaNivelEnsino As String = "D_SituacaoMatriculaNivelEnsino"
		''' <summary>
		''' Some field names replace the final a of the table name with um, e.g. TipoAbonoFamilium
		''' for "D_TipoAbonoFamilia" and TipoFaltum for "D_TipoFalta". The same pattern recurs in
		''' LinhaMatriculaFaltum, TempoTipoFaltum, ImportacaoPropostum, MatriculaAlunoPAPJuriActum
		''' and ProfessorCargaHorarium.
		''' </summary>
		Public Shared TipoAbonoFamilium As String = "D_TipoAbonoFamilia"
		Public Shared TipoAvaliacaoQualitativa As String = "D_TipoAvaliacaoQualitativa"
		Public Shared TipoContratoMEMISI As String = "D_TipoContratoMEMISI"
		Public Shared TipoFaltum As String = "D_TipoFalta"
		Public Shared TipologiaEscolaMISI As String = "D_TipologiaEscolaMISI"
		Public Shared TipoSumario As String = "D_TipoSumario"
		Public Shared TipoTransporte As String = "D_TipoTransporte"
		Public Shared TipoVacina As String = "D_TipoVacina"
		Public Shared TotalTurmasMISI As String = "D_TotalTurmasMISI"
		Public Shared Versao As String = "D_Versao"
		Public Shared VersaoWeb As String = "D_VersaoWeb"
		''' <summary>
		''' H_ entries start here. HorarioData and HorarioProfessore map to the plural tables
		''' "H_HorarioDatas" and "H_HorarioProfessores".
		''' </summary>
		Public Shared CorrespondenciasHorariosProfissional As String = "H_CorrespondenciasHorariosProfissional"
		Public Shared HorarioData As String = "H_HorarioDatas"
		Public Shared HorarioProfessore As String = "H_HorarioProfessores"
		Public Shared Sala As String = "H_Sala"
		Public Shared Sala_Unused As String = "H_Sala_Unused"
		''' <summary>
		''' M_ entries start here, with the same singular-field, plural-table pattern, e.g.
		''' ActasDireccaoCursoOrdemTrabalho for "M_ActasDireccaoCursoOrdemTrabalhos".
		''' </summary>
		Public Shared ActasDireccaoCurso As String = "M_ActasDireccaoCurso"
		Public Shared ActasDireccaoCursoOrdemTrabalho As String = "M_ActasDireccaoCursoOrdemTrabalhos"
		Public Shared ActasDireccaoCursoOutrosElemento As String = "M_ActasDireccaoCursoOutrosElementos"
		Public Shared AvaliacaoAlunoDominio As String = "M_AvaliacaoAlunoDominio"
		Public Shared ContratoAlunoEmpresa As String = "M_ContratoAlunoEmpresa"
		Public Shared DistribuicaoModulo As String = "M_DistribuicaoModulo"
		Public Shared EquipaPedagogicaActa As String = "M_EquipaPedagogicaActas"
		Public Shared EquipaPedagogicaActasOrdemTrabalho As String = "M_EquipaPedagogicaActasOrdemTrabalhos"
		Public Shared EquipaPedagogicaActasOutrosElemento As String = "M_EquipaPedagogicaActasOutrosElementos"
		Public Shared EquipaPedagogicaActasTurma As String = "M_EquipaPedagogicaActasTurmas"
		Public Shared EquipaPedagogicaSintese As String = "M_EquipaPedagogicaSinteses"
		Public Shared EquipaPedagogicaSintesesAvaliacao As String = "M_EquipaPedagogicaSintesesAvaliacao"
		Public Shared EquipaPedagSinteseAvalIntercalar As String = "M_EquipaPedagSinteseAvalIntercalar"
		Public Shared EquipaPedagSinteseIntercalar As String = "M_EquipaPedagSinteseIntercalar"
		Public Shared EstatutoAlunoMedidasCorrectiva As String = "M_EstatutoAlunoMedidasCorrectivas"
		Public Shared EstatutoAlunoProvasRecuperacao As String = "M_EstatutoAlunoProvasRecuperacao"
		Public Shared EstatutoAlunoSumarioRecupera As String = "M_EstatutoAlunoSumarioRecupera"
		Public Shared FCTPraticaSimuladaEstagio As String = "M_FCTPraticaSimuladaEstagio"
		Public Shared FicheiroRegistoDisciplinar_Unused As String = "M_FicheiroRegistoDisciplinar_unused"
		Public Shared Habilitacao As String = "M_Habilitacao"
		Public Shared HabilitacaoDisciplina As String = "M_HabilitacaoDisciplina"
		Public Shared HabilitacaoModulo As String = "M_HabilitacaoModulo"
		Public Shared ImportacaoPropostum As String = "M_ImportacaoProposta"
		Public Shared ImportacaoPropostaAlteracao As String = "M_ImportacaoPropostaAlteracao"
		Public Shared LinhaMatricModuloHistorico As String = "M_LinhaMatricModuloHistorico"
		Public Shared LinhaMatricula As String = "M_LinhaMatricula"
		Public Shared LinhaMatriculaFaltum As String = "M_LinhaMatriculaFalta"
		Public Shared LinhaMatriculaModulo As String = "M_LinhaMatriculaModulo"
		Public Shared LinhaMatriculaRegistoAvaliacao As String = "M_LinhaMatriculaRegistoAvaliacao"
		Public Shared Matricula As String = "M_Matricula"
		Public Shared MatriculaAlunoAssiduidadeFCT As String = "M_MatriculaAlunoAssiduidadeFCT"
		Public Shared MatriculaAlunoFCT As String = "M_MatriculaAlunoFCT"
		Public Shared MatriculaAlunoFCTEstagio As String = "M_MatriculaAlunoFCTEstagio"
		Public Shared MatriculaAlunoPAP As String = "M_MatriculaAlunoPAP"
		Public Shared MatriculaAlunoPAPJuri As String = "M_MatriculaAlunoPAPJuri"
		Public Shared MatriculaAlunoPAPJuriActum As String = "M_MatriculaAlunoPAPJuriActa"
		Public Shared MatriculaComportamentoAluno_Unused As String = "M_MatriculaComportamentoAluno_unused"
		Public Shared MatriculaTransferida As String = "M_MatriculaTransferida"
		Public Shared ModuloConcluido As String = "M_ModuloConcluido"
		Public Shared ModulosFCTPeso As String = "M_ModulosFCTPeso"
		Public Shared OfertaCurricular As String = "M_OfertaCurricular"
		Public Shared OfertaCurricularDordaZo As String = "M_OfertaCurricularDordaZo"
		Public Shared OfertaTurno As String = "M_OfertaTurno"
		Public Shared PeriodosFCT As String = "M_PeriodosFCT"
		Public Shared PlanificacaoCurso As String = "M_PlanificacaoCurso"
		Public Shared PlanificacaoCursoHora As String = "M_PlanificacaoCursoHoras"
		Public Shared ProfessorTurno As String = "M_ProfessorTurno"
		Public Shared ProvaRecuperacao As String = "M_ProvaRecuperacao"
		Public Shared RegistoDisciplinar_Unused As String = "M_RegistoDisciplinar_unused"
		Public Shared SumarioOrientadorAluno As String = "M_SumarioOrientadorAluno"
		Public Shared TempoTipoFaltum As String = "M_TempoTipoFalta"
		Public Shared Turma As String = "M_Turma"
		''' <summary>
		''' P_ entries start here. GrupoAulasConjunta maps to "P_GrupoAulasConjuntas" and
		''' ProfessorSintese to "P_ProfessorSinteses".
		''' </summary>
		Public Shared GrupoAulasConjunta As String = "P_GrupoAulasConjuntas"
		Public Shared Professor As String = "P_Professor"
		Public Shared ProfessorAgenda As String = "P_ProfessorAgenda"
		Public Shared ProfessorAntigo As String = "P_ProfessorAntigo"
		Public Shared ProfessorCargaHorarium As String = "P_ProfessorCargaHoraria"
		Public Shared ProfessorSinteseFaltaIntercalar As String = "P_ProfessorSinteseFaltaIntercalar"
		Public Shared ProfessorSinteseIntercalar As String = "P_ProfessorSinteseIntercalar"
		Public Shared ProfessorSintese As String = "P_ProfessorSinteses"
		Public Shared ProfessorSintesesFalta As String = "P_ProfessorSintesesFaltas"
		Public Shared ProfessorSumario As String = "P_ProfessorSumario"
		Public Shared ProfessorSumarioApagado As String = "P_ProfessorSumarioApagado"
		Public Shared ProfessorSumarioLog As String = "P_ProfessorSumarioLog"
		Public Shared SumarioDTurmaDCurso As String = "P_SumarioDTurmaDCurso"
		''' <summary>
		''' RM_ is the only two-letter prefix and has four entries. UtilizadoresApagado maps to
		''' "RM_UtilizadoresApagados".
		''' </summary>
		Public Shared Perfil As String = "RM_Perfil"
		Public Shared Utilizador As String = "RM_Utilizador"
		Public Shared UtilizadorEmPerfil As String = "RM_UtilizadorEmPerfil"
		Public Shared UtilizadoresApagado As String = "RM_UtilizadoresApagados"
		''' <summary>
		''' The last entry is the only all-upper-case table name: T_Codigos_Postai maps to
		''' "T_CODIGOS_POSTAIS", with the field in mixed case and missing the final s.
		''' </summary>
		Public Shared T_Codigos_Postai As String = "T_CODIGOS_POSTAIS"
	End Structure
End Namespace
