Imports SubSonic

Namespace DAL

''' <summary>
''' Holds only Shared read-only properties, one per database table, each returning the SubSonic
''' table schema for that table. Nothing is stored between reads, so every read of a property calls
''' DataService.GetSchema again. The property name is only the .NET handle. The quoted string in
''' each getter is the name the database has to recognise. Renaming a property leaves the queried
''' table as it was, while editing a string points every query built from that property at another
''' table.
''' </summary>
Public Class Schema


    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: A_FichaAlunoApoio
    '/// </summary>
    Public Shared ReadOnly Property FichaAlunoApoio() As TableSchema.Table
        Get
            ' Every getter here passes the provider name "SubSonicProvider" as the second argument
            ' and the table name as the first. The provider name has to match a provider SubSonic
            ' knows at run time. Changing it in one getter alone would send that one table's
            ' queries through a different provider from all the others.
            Return DataService.GetSchema("A_FichaAlunoApoio", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: A_SumarioApoioApagado
    '/// </summary>
    Public Shared ReadOnly Property SumarioApoioApagado() As TableSchema.Table
        Get
            ' A_SumarioApoioApagado is a separate table from A_SumarioApoioIndividual. A query on
            ' one does not see rows in the other.
            Return DataService.GetSchema("A_SumarioApoioApagado", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: A_SumarioApoioIndividual
    '/// </summary>
    Public Shared ReadOnly Property SumarioApoioIndividual() As TableSchema.Table
        Get
            Return DataService.GetSchema("A_SumarioApoioIndividual", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: A_SumarioApoioIndividualMotivoNaoNumerado
    '/// </summary>
    Public Shared ReadOnly Property SumarioApoioIndividualMotivoNaoNumerado() As TableSchema.Table
        Get
            ' This is the longest table name in the class. It is a separate table from
            ' A_SumarioApoioIndividual, which is read by SumarioApoioIndividual.
            Return DataService.GetSchema("A_SumarioApoioIndividualMotivoNaoNumerado", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: A_SumarioFaltaApoioIndividual
    '/// </summary>
    Public Shared ReadOnly Property SumarioFaltaApoioIndividual() As TableSchema.Table
        Get
            Return DataService.GetSchema("A_SumarioFaltaApoioIndividual", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_AreaFormacao
    '/// </summary>
    Public Shared ReadOnly Property AreaFormacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_AreaFormacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_AreaFormacaoMISI
    '/// </summary>
    Public Shared ReadOnly Property AreaFormacaoMISI() As TableSchema.Table
        Get
            ' C_AreaFormacaoMISI is a separate table from C_AreaFormacao. The two schemas need not
            ' share columns.
            Return DataService.GetSchema("C_AreaFormacaoMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_ComponenteFormacao
    '/// </summary>
    Public Shared ReadOnly Property ComponenteFormacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_ComponenteFormacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_ComponenteFormacaoDordaZo
    '/// </summary>
    Public Shared ReadOnly Property ComponenteFormacaoDordaZo() As TableSchema.Table
        Get
            ' C_ComponenteFormacaoDordaZo is a separate table from C_ComponenteFormacao. Queries
            ' built on one schema do not read rows of the other.
            Return DataService.GetSchema("C_ComponenteFormacaoDordaZo", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_Curso
    '/// </summary>
    Public Shared ReadOnly Property Curso() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_Curso", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_CursoContratoFormacao
    '/// </summary>
    Public Shared ReadOnly Property CursoContratoFormacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_CursoContratoFormacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_Cursos_UFCD_Profissional
    '/// </summary>
    Public Shared ReadOnly Property Cursos_Ufcd_Profissional() As TableSchema.Table
        Get
            ' Property and table differ only in letter case: Cursos_Ufcd_Profissional against
            ' C_Cursos_UFCD_Profissional. The string is what reaches the provider, so keep its
            ' casing exactly as it is.
            Return DataService.GetSchema("C_Cursos_UFCD_Profissional", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_CursoDordaZo
    '/// </summary>
    Public Shared ReadOnly Property CursoDordaZo() As TableSchema.Table
        Get
            ' C_CursoDordaZo is a separate table from C_Curso, with its own schema. Switching
            ' between the two properties changes which table is queried.
            Return DataService.GetSchema("C_CursoDordaZo", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_Disciplina
    '/// </summary>
    Public Shared ReadOnly Property Disciplina() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_Disciplina", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_DisciplinaDordaZo
    '/// </summary>
    Public Shared ReadOnly Property DisciplinaDordaZo() As TableSchema.Table
        Get
            ' C_DisciplinaDordaZo is distinct from C_Disciplina and from D_DisciplinasMISI. Each of
            ' the three properties reads only its own table.
            Return DataService.GetSchema("C_DisciplinaDordaZo", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_DistribuicaoCurricular
    '/// </summary>
    Public Shared ReadOnly Property DistribuicaoCurricular() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_DistribuicaoCurricular", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_GrupoOpcaoDisciplinar
    '/// </summary>
    Public Shared ReadOnly Property GrupoOpcaoDisciplinar() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_GrupoOpcaoDisciplinar", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_GrupoOpcaoDisciplinarDordaZo
    '/// </summary>
    Public Shared ReadOnly Property GrupoOpcaoDisciplinarDordaZo() As TableSchema.Table
        Get
            ' C_GrupoOpcaoDisciplinarDordaZo is distinct from C_GrupoOpcaoDisciplinar.
            Return DataService.GetSchema("C_GrupoOpcaoDisciplinarDordaZo", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_MatrizCurricular
    '/// </summary>
    Public Shared ReadOnly Property MatrizCurricular() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_MatrizCurricular", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_ModuloCurricular
    '/// </summary>
    Public Shared ReadOnly Property ModuloCurricular() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_ModuloCurricular", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_ModuloCurricularExtensao
    '/// </summary>
    Public Shared ReadOnly Property ModuloCurricularExtensao() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_ModuloCurricularExtensao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_ModuloCurricularDordaZo
    '/// </summary>
    Public Shared ReadOnly Property ModuloCurricularDordaZo() As TableSchema.Table
        Get
            ' C_ModuloCurricularDordaZo is distinct from C_ModuloCurricular and from
            ' C_ModuloCurricularExtensao.
            Return DataService.GetSchema("C_ModuloCurricularDordaZo", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_ModuloDisciplina
    '/// </summary>
    Public Shared ReadOnly Property ModuloDisciplina() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_ModuloDisciplina", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_NivelEnsino
    '/// </summary>
    Public Shared ReadOnly Property NivelEnsino() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_NivelEnsino", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_NumeroInternoENE
    '/// </summary>
    Public Shared ReadOnly Property NumeroInternoENE() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_NumeroInternoENE", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_SistemaEnsino
    '/// </summary>
    Public Shared ReadOnly Property SistemaEnsino() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_SistemaEnsino", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_TipoAvaliacao
    '/// </summary>
    Public Shared ReadOnly Property TipoAvaliacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_TipoAvaliacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: C_TipologiaCurso
    '/// </summary>
    Public Shared ReadOnly Property TipologiaCurso() As TableSchema.Table
        Get
            Return DataService.GetSchema("C_TipologiaCurso", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_AccoesFormacaoMISI
    '/// </summary>
    Public Shared ReadOnly Property AccoesFormacaoMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_AccoesFormacaoMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_ActividadesCurricularesMISI
    '/// </summary>
    Public Shared ReadOnly Property ActividadesCurricularesMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_ActividadesCurricularesMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_AgrupamentosMISI
    '/// </summary>
    Public Shared ReadOnly Property AgrupamentosMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_AgrupamentosMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_AnoLectivo
    '/// </summary>
    Public Shared ReadOnly Property AnoLectivo() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_AnoLectivo", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_AnoLectivoTempoLectivoTurma
    '/// </summary>
    Public Shared ReadOnly Property AnoLectivoTempoLectivoTurma() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_AnoLectivoTempoLectivoTurma", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_ApagouFaltaAluno
    '/// </summary>
    Public Shared ReadOnly Property ApagouFaltaAluno() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_ApagouFaltaAluno", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_ArquivoIdentificacao
    '/// </summary>
    Public Shared ReadOnly Property ArquivoIdentificacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_ArquivoIdentificacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_AvaliacaoQualitativa
    '/// </summary>
    Public Shared ReadOnly Property AvaliacaoQualitativa() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_AvaliacaoQualitativa", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_Averbamento
    '/// </summary>
    Public Shared ReadOnly Property Averbamento() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_Averbamento", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_CAE
    '/// </summary>
    Public Shared ReadOnly Property Cae() As TableSchema.Table
        Get
            ' The property is Cae, the table D_CAE in upper case. Only the string reaches the
            ' provider.
            Return DataService.GetSchema("D_CAE", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_CalendarioEpocaRecuperacao
    '/// </summary>
    Public Shared ReadOnly Property CalendarioEpocaRecuperacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_CalendarioEpocaRecuperacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_CentroRecursosEducativosMISI
    '/// </summary>
    Public Shared ReadOnly Property CentroRecursosEducativosMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_CentroRecursosEducativosMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_ClasseProfissaoMISI
    '/// </summary>
    Public Shared ReadOnly Property ClasseProfissaoMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_ClasseProfissaoMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_ConcelhosMISI
    '/// </summary>
    Public Shared ReadOnly Property ConcelhosMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_ConcelhosMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_Configuracao
    '/// </summary>
    Public Shared ReadOnly Property Configuracao() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_Configuracao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_ConfiguracaoImpressaoRelatorio
    '/// </summary>
    Public Shared ReadOnly Property ConfiguracaoImpressaoRelatorio() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_ConfiguracaoImpressaoRelatorio", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_ControloAcessos
    '/// </summary>
    Public Shared ReadOnly Property ControloAcesso() As TableSchema.Table
        Get
            ' The property is ControloAcesso, singular, but the table is D_ControloAcessos with a
            ' trailing "s". Code that builds a table name from the property name would miss that
            ' letter.
            Return DataService.GetSchema("D_ControloAcessos", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_CronogramaPAP
    '/// </summary>
    Public Shared ReadOnly Property CronogramaPAP() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_CronogramaPAP", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_CursosCEF_EFA_Prof_MEMISI
    '/// </summary>
    Public Shared ReadOnly Property CursosCEF_Efa_Prof_Memisi() As TableSchema.Table
        Get
            ' The property is CursosCEF_Efa_Prof_Memisi, but the table keeps upper-case segments:
            ' D_CursosCEF_EFA_Prof_MEMISI. Copy the string, not the property name, into any
            ' hand-written SQL.
            Return DataService.GetSchema("D_CursosCEF_EFA_Prof_MEMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_CursosENES
    '/// </summary>
    Public Shared ReadOnly Property CursosENE() As TableSchema.Table
        Get
            ' The property is CursosENE; the table is D_CursosENES, one letter longer. It is a
            ' separate table from C_NumeroInternoENE, which is read by NumeroInternoENE.
            Return DataService.GetSchema("D_CursosENES", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_DisciplinasMISI
    '/// </summary>
    Public Shared ReadOnly Property DisciplinasMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_DisciplinasMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_DisciplinaTurmaMISIAlunos
    '/// </summary>
    Public Shared ReadOnly Property DisciplinaTurmaMISIAluno() As TableSchema.Table
        Get
            ' The property ends in "Aluno" but the table is D_DisciplinaTurmaMISIAlunos, plural.
            ' Only the string decides which table is read.
            Return DataService.GetSchema("D_DisciplinaTurmaMISIAlunos", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_DistritosMISI
    '/// </summary>
    Public Shared ReadOnly Property DistritosMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_DistritosMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_Dominios
    '/// </summary>
    Public Shared ReadOnly Property Dominio() As TableSchema.Table
        Get
            ' The property is Dominio, singular; the table is D_Dominios, plural.
            Return DataService.GetSchema("D_Dominios", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_DRE
    '/// </summary>
    Public Shared ReadOnly Property Dre() As TableSchema.Table
        Get
            ' The property is Dre, the table D_DRE in upper case. Use the string when writing SQL
            ' by hand.
            Return DataService.GetSchema("D_DRE", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_Empresas
    '/// </summary>
    Public Shared ReadOnly Property Empresa() As TableSchema.Table
        Get
            ' The property is Empresa, singular; the table is D_Empresas. D_MonitorEmpresa and
            ' D_ProtocoloEmpresa are separate tables with their own properties.
            Return DataService.GetSchema("D_Empresas", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_EncarregadoEducacao
    '/// </summary>
    Public Shared ReadOnly Property EncarregadoEducacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_EncarregadoEducacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_EpocasRecuperacao
    '/// </summary>
    Public Shared ReadOnly Property EpocasRecuperacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_EpocasRecuperacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_Escola
    '/// </summary>
    Public Shared ReadOnly Property Escola() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_Escola", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_EscolaAutonomiaMISI
    '/// </summary>
    Public Shared ReadOnly Property EscolaAutonomiaMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_EscolaAutonomiaMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_EscolaCaracterizacaoMISI
    '/// </summary>
    Public Shared ReadOnly Property EscolaCaracterizacaoMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_EscolaCaracterizacaoMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_EscolaContratoMISI
    '/// </summary>
    Public Shared ReadOnly Property EscolaContratoMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_EscolaContratoMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_EscolaEntidadeElementosMISI
    '/// </summary>
    Public Shared ReadOnly Property EscolaEntidadeElementosMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_EscolaEntidadeElementosMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_EscolaParalelismoMISI
    '/// </summary>
    Public Shared ReadOnly Property EscolaParalelismoMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_EscolaParalelismoMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_EscolasMISI
    '/// </summary>
    Public Shared ReadOnly Property EscolasMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_EscolasMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_EscolasPrivadoMISI
    '/// </summary>
    Public Shared ReadOnly Property EscolasPrivadoMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_EscolasPrivadoMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_EstatutoAlunoMesesBloqueados
    '/// </summary>
    Public Shared ReadOnly Property EstatutoAlunoMesesBloqueado() As TableSchema.Table
        Get
            ' The property drops the final "s" of the table D_EstatutoAlunoMesesBloqueados.
            Return DataService.GetSchema("D_EstatutoAlunoMesesBloqueados", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_ExportacaoMISI
    '/// </summary>
    Public Shared ReadOnly Property ExportacaoMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_ExportacaoMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_FormacaoAcademicaMISI
    '/// </summary>
    Public Shared ReadOnly Property FormacaoAcademicaMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_FormacaoAcademicaMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_FreguesiasMISI
    '/// </summary>
    Public Shared ReadOnly Property FreguesiasMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_FreguesiasMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_GamaIPs_unused
    '/// </summary>
    Public Shared ReadOnly Property GamaIPs_Unused() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_GamaIPs_unused", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_InteracaoSIGELOG
    '/// </summary>
    Public Shared ReadOnly Property InteracaoSIGELOG() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_InteracaoSIGELOG", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_Licenca
    '/// </summary>
    Public Shared ReadOnly Property Licenca() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_Licenca", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_LicencaWeb
    '/// </summary>
    Public Shared ReadOnly Property LicencaWeb() As TableSchema.Table
        Get
            ' D_LicencaWeb is a separate table from D_Licenca, read by Licenca.
            Return DataService.GetSchema("D_LicencaWeb", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_Log
    '/// </summary>
    Public Shared ReadOnly Property Log() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_Log", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_LogAlteracaoModulos
    '/// </summary>
    Public Shared ReadOnly Property LogAlteracaoModulo() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_LogAlteracaoModulos", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_LogVersao
    '/// </summary>
    Public Shared ReadOnly Property LogVersao() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_LogVersao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_MapaApuramentoMISI
    '/// </summary>
    Public Shared ReadOnly Property MapaApuramentoMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_MapaApuramentoMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_MatriculasRecuperadasLinhaMatricLOG
    '/// </summary>
    Public Shared ReadOnly Property MatriculasRecuperadasLinhaMatricLOG() As TableSchema.Table
        Get
            ' D_MatriculasRecuperadasLinhaMatricLOG and D_MatriculasRecuperadasLOG are separate
            ' tables. Each property returns only the schema of its own string.
            Return DataService.GetSchema("D_MatriculasRecuperadasLinhaMatricLOG", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_MatriculasRecuperadasLOG
    '/// </summary>
    Public Shared ReadOnly Property MatriculasRecuperadasLOG() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_MatriculasRecuperadasLOG", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_MonitorEmpresa
    '/// </summary>
    Public Shared ReadOnly Property MonitorEmpresa() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_MonitorEmpresa", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_MotivoDisciplinar_unused
    '/// </summary>
    Public Shared ReadOnly Property MotivoDisciplinar_Unused() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_MotivoDisciplinar_unused", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_NacionalidadeFSE
    '/// </summary>
    Public Shared ReadOnly Property NacionalidadeFSE() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_NacionalidadeFSE", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_NacionalidadeMISI
    '/// </summary>
    Public Shared ReadOnly Property NacionalidadeMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_NacionalidadeMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_NomeAnoEscolar
    '/// </summary>
    Public Shared ReadOnly Property NomeAnoEscolar() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_NomeAnoEscolar", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_OrgaoGestao
    '/// </summary>
    Public Shared ReadOnly Property OrgaoGestao() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_OrgaoGestao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_ParentescoMISI
    '/// </summary>
    Public Shared ReadOnly Property ParentescoMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_ParentescoMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_PenaDisciplinar_unused
    '/// </summary>
    Public Shared ReadOnly Property PenaDisciplinar_Unused() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_PenaDisciplinar_unused", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_Profissao_MISI_Apagada
    '/// </summary>
    Public Shared ReadOnly Property Profissao_Misi_Apagada() As TableSchema.Table
        Get
            ' The property uses "Misi" while the table uses "MISI": D_Profissao_MISI_Apagada. It
            ' is a separate table from D_ProfissaoMISI, which is read by ProfissaoMISI and has no
            ' underscore.
            Return DataService.GetSchema("D_Profissao_MISI_Apagada", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_ProfissaoMISI
    '/// </summary>
    Public Shared ReadOnly Property ProfissaoMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_ProfissaoMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_ProfissoesExemplosMISI
    '/// </summary>
    Public Shared ReadOnly Property ProfissoesExemplosMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_ProfissoesExemplosMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_ProtocoloEmpresa
    '/// </summary>
    Public Shared ReadOnly Property ProtocoloEmpresa() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_ProtocoloEmpresa", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_Protocolos
    '/// </summary>
    Public Shared ReadOnly Property Protocolo() As TableSchema.Table
        Get
            ' The property is Protocolo, while the table is D_Protocolos, plural. It is a separate
            ' table from D_ProtocoloEmpresa, which is read by ProtocoloEmpresa.
            Return DataService.GetSchema("D_Protocolos", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_RegulamentoFCT
    '/// </summary>
    Public Shared ReadOnly Property RegulamentoFCT() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_RegulamentoFCT", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_RegulamentoPAP
    '/// </summary>
    Public Shared ReadOnly Property RegulamentoPAP() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_RegulamentoPAP", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_SAE
    '/// </summary>
    Public Shared ReadOnly Property Sae() As TableSchema.Table
        Get
            ' The property is Sae, the table D_SAE in upper case. The property name alone does not
            ' reveal the table's casing.
            Return DataService.GetSchema("D_SAE", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_SinteseIntercalarMomento_Ununsed
    '/// </summary>
    Public Shared ReadOnly Property SinteseIntercalarMomento_Ununsed() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_SinteseIntercalarMomento_Ununsed", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_SistemaSaude
    '/// </summary>
    Public Shared ReadOnly Property SistemaSaude() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_SistemaSaude", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_SituacaoEmpregoMISI
    '/// </summary>
    Public Shared ReadOnly Property SituacaoEmpregoMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_SituacaoEmpregoMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_SituacaoMatricula
    '/// </summary>
    Public Shared ReadOnly Property SituacaoMatricula() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_SituacaoMatricula", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_SituacaoMatriculaNivelEnsino
    '/// </summary>
    Public Shared ReadOnly Property SituacaoMatriculaNivelEnsino() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_SituacaoMatriculaNivelEnsino", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_TipoAbonoFamilia
    '/// </summary>
    Public Shared ReadOnly Property TipoAbonoFamilium() As TableSchema.Table
        Get
            ' The property ends in "Familium" but the table is D_TipoAbonoFamilia. Only the string
            ' decides which table the returned schema describes.
            Return DataService.GetSchema("D_TipoAbonoFamilia", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_TipoAvaliacaoQualitativa
    '/// </summary>
    Public Shared ReadOnly Property TipoAvaliacaoQualitativa() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_TipoAvaliacaoQualitativa", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_TipoContratoMEMISI
    '/// </summary>
    Public Shared ReadOnly Property TipoContratoMEMISI() As TableSchema.Table
        Get
            ' The "MEMISI" suffix here matches the table string exactly. The property keeps that
            ' casing as it is, unlike CursosCEF_Efa_Prof_Memisi.
            Return DataService.GetSchema("D_TipoContratoMEMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_TipoFalta
    '/// </summary>
    Public Shared ReadOnly Property TipoFaltum() As TableSchema.Table
        Get
            ' The property is TipoFaltum but the table is D_TipoFalta. Searching SQL or the
            ' database for "Faltum" finds nothing. The string in this call is the only place the
            ' real table name appears.
            Return DataService.GetSchema("D_TipoFalta", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_TipologiaEscolaMISI
    '/// </summary>
    Public Shared ReadOnly Property TipologiaEscolaMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_TipologiaEscolaMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_TipoSumario
    '/// </summary>
    Public Shared ReadOnly Property TipoSumario() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_TipoSumario", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_TipoTransporte
    '/// </summary>
    Public Shared ReadOnly Property TipoTransporte() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_TipoTransporte", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_TipoVacina
    '/// </summary>
    Public Shared ReadOnly Property TipoVacina() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_TipoVacina", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_TotalTurmasMISI
    '/// </summary>
    Public Shared ReadOnly Property TotalTurmasMISI() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_TotalTurmasMISI", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_Versao
    '/// </summary>
    Public Shared ReadOnly Property Versao() As TableSchema.Table
        Get
            Return DataService.GetSchema("D_Versao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: D_VersaoWeb
    '/// </summary>
    Public Shared ReadOnly Property VersaoWeb() As TableSchema.Table
        Get
            ' D_VersaoWeb is a separate table from D_Versao, and both are separate from
            ' D_LogVersao.
            Return DataService.GetSchema("D_VersaoWeb", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: H_CorrespondenciasHorariosProfissional
    '/// </summary>
    Public Shared ReadOnly Property CorrespondenciasHorariosProfissional() As TableSchema.Table
        Get
            Return DataService.GetSchema("H_CorrespondenciasHorariosProfissional", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: H_HorarioDatas
    '/// </summary>
    Public Shared ReadOnly Property HorarioData() As TableSchema.Table
        Get
            ' The property is HorarioData, while the table is H_HorarioDatas. Searching for
            ' "HorarioData" still matches the table name, but not as a whole word.
            Return DataService.GetSchema("H_HorarioDatas", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: H_HorarioProfessores
    '/// </summary>
    Public Shared ReadOnly Property HorarioProfessore() As TableSchema.Table
        Get
            ' The property is HorarioProfessore, while the table is H_HorarioProfessores. The
            ' missing final "s" is the only difference.
            Return DataService.GetSchema("H_HorarioProfessores", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: H_Sala
    '/// </summary>
    Public Shared ReadOnly Property Sala() As TableSchema.Table
        Get
            Return DataService.GetSchema("H_Sala", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: H_Sala_Unused
    '/// </summary>
    Public Shared ReadOnly Property Sala_Unused() As TableSchema.Table
        Get
            Return DataService.GetSchema("H_Sala_Unused", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_ActasDireccaoCurso
    '/// </summary>
    Public Shared ReadOnly Property ActasDireccaoCurso() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_ActasDireccaoCurso", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_ActasDireccaoCursoOrdemTrabalhos
    '/// </summary>
    Public Shared ReadOnly Property ActasDireccaoCursoOrdemTrabalho() As TableSchema.Table
        Get
            ' The property ends in "Trabalho"; the table is M_ActasDireccaoCursoOrdemTrabalhos.
            Return DataService.GetSchema("M_ActasDireccaoCursoOrdemTrabalhos", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_ActasDireccaoCursoOutrosElementos
    '/// </summary>
    Public Shared ReadOnly Property ActasDireccaoCursoOutrosElemento() As TableSchema.Table
        Get
            ' The property ends in "Elemento"; the table is M_ActasDireccaoCursoOutrosElementos.
            Return DataService.GetSchema("M_ActasDireccaoCursoOutrosElementos", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_AvaliacaoAlunoDominio
    '/// </summary>
    Public Shared ReadOnly Property AvaliacaoAlunoDominio() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_AvaliacaoAlunoDominio", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_ContratoAlunoEmpresa
    '/// </summary>
    Public Shared ReadOnly Property ContratoAlunoEmpresa() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_ContratoAlunoEmpresa", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_DistribuicaoModulo
    '/// </summary>
    Public Shared ReadOnly Property DistribuicaoModulo() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_DistribuicaoModulo", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_EquipaPedagogicaActas
    '/// </summary>
    Public Shared ReadOnly Property EquipaPedagogicaActa() As TableSchema.Table
        Get
            ' The property is EquipaPedagogicaActa, singular. The table is
            ' M_EquipaPedagogicaActas, and three further tables extend that plural stem.
            Return DataService.GetSchema("M_EquipaPedagogicaActas", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_EquipaPedagogicaActasOrdemTrabalhos
    '/// </summary>
    Public Shared ReadOnly Property EquipaPedagogicaActasOrdemTrabalho() As TableSchema.Table
        Get
            ' The property ends in "Trabalho"; the table is M_EquipaPedagogicaActasOrdemTrabalhos.
            Return DataService.GetSchema("M_EquipaPedagogicaActasOrdemTrabalhos", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_EquipaPedagogicaActasOutrosElementos
    '/// </summary>
    Public Shared ReadOnly Property EquipaPedagogicaActasOutrosElemento() As TableSchema.Table
        Get
            ' The property ends in "Elemento"; the table is
            ' M_EquipaPedagogicaActasOutrosElementos.
            Return DataService.GetSchema("M_EquipaPedagogicaActasOutrosElementos", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_EquipaPedagogicaActasTurmas
    '/// </summary>
    Public Shared ReadOnly Property EquipaPedagogicaActasTurma() As TableSchema.Table
        Get
            ' The property ends in "Turma"; the table is M_EquipaPedagogicaActasTurmas. It is a
            ' separate table from M_Turma, which Turma returns.
            Return DataService.GetSchema("M_EquipaPedagogicaActasTurmas", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_EquipaPedagogicaSinteses
    '/// </summary>
    Public Shared ReadOnly Property EquipaPedagogicaSintese() As TableSchema.Table
        Get
            ' The property is EquipaPedagogicaSintese; the table is M_EquipaPedagogicaSinteses. It
            ' is a separate table from M_EquipaPedagogicaSintesesAvaliacao.
            Return DataService.GetSchema("M_EquipaPedagogicaSinteses", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_EquipaPedagogicaSintesesAvaliacao
    '/// </summary>
    Public Shared ReadOnly Property EquipaPedagogicaSintesesAvaliacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_EquipaPedagogicaSintesesAvaliacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_EquipaPedagSinteseAvalIntercalar
    '/// </summary>
    Public Shared ReadOnly Property EquipaPedagSinteseAvalIntercalar() As TableSchema.Table
        Get
            ' This table uses the shortened stem "EquipaPedag" and "Aval".
            ' M_EquipaPedagogicaSintesesAvaliacao, read by EquipaPedagogicaSintesesAvaliacao, is a
            ' different table, so match the full string when choosing between them.
            Return DataService.GetSchema("M_EquipaPedagSinteseAvalIntercalar", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_EquipaPedagSinteseIntercalar
    '/// </summary>
    Public Shared ReadOnly Property EquipaPedagSinteseIntercalar() As TableSchema.Table
        Get
            ' M_EquipaPedagSinteseIntercalar uses the shortened "EquipaPedag" stem and has
            ' "Sintese" in the singular. Both differ from the M_EquipaPedagogicaSinteses table.
            Return DataService.GetSchema("M_EquipaPedagSinteseIntercalar", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_EstatutoAlunoMedidasCorrectivas
    '/// </summary>
    Public Shared ReadOnly Property EstatutoAlunoMedidasCorrectiva() As TableSchema.Table
        Get
            ' The property ends in "Correctiva"; the table is M_EstatutoAlunoMedidasCorrectivas.
            Return DataService.GetSchema("M_EstatutoAlunoMedidasCorrectivas", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_EstatutoAlunoProvasRecuperacao
    '/// </summary>
    Public Shared ReadOnly Property EstatutoAlunoProvasRecuperacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_EstatutoAlunoProvasRecuperacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_EstatutoAlunoSumarioRecupera
    '/// </summary>
    Public Shared ReadOnly Property EstatutoAlunoSumarioRecupera() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_EstatutoAlunoSumarioRecupera", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_FCTPraticaSimuladaEstagio
    '/// </summary>
    Public Shared ReadOnly Property FCTPraticaSimuladaEstagio() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_FCTPraticaSimuladaEstagio", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_FicheiroRegistoDisciplinar_unused
    '/// </summary>
    Public Shared ReadOnly Property FicheiroRegistoDisciplinar_Unused() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_FicheiroRegistoDisciplinar_unused", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_Habilitacao
    '/// </summary>
    Public Shared ReadOnly Property Habilitacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_Habilitacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_HabilitacaoDisciplina
    '/// </summary>
    Public Shared ReadOnly Property HabilitacaoDisciplina() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_HabilitacaoDisciplina", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_HabilitacaoModulo
    '/// </summary>
    Public Shared ReadOnly Property HabilitacaoModulo() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_HabilitacaoModulo", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_ImportacaoProposta
    '/// </summary>
    Public Shared ReadOnly Property ImportacaoPropostum() As TableSchema.Table
        Get
            ' The property is ImportacaoPropostum; the table is M_ImportacaoProposta. The sibling
            ' table M_ImportacaoPropostaAlteracao keeps "Proposta" in both its property and its
            ' table name, so the two do not differ by the same suffix.
            Return DataService.GetSchema("M_ImportacaoProposta", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_ImportacaoPropostaAlteracao
    '/// </summary>
    Public Shared ReadOnly Property ImportacaoPropostaAlteracao() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_ImportacaoPropostaAlteracao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_LinhaMatricModuloHistorico
    '/// </summary>
    Public Shared ReadOnly Property LinhaMatricModuloHistorico() As TableSchema.Table
        Get
            ' This table uses "LinhaMatric", while M_LinhaMatriculaModulo uses "LinhaMatricula".
            ' They are two tables, and only this one is read by LinhaMatricModuloHistorico.
            Return DataService.GetSchema("M_LinhaMatricModuloHistorico", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_LinhaMatricula
    '/// </summary>
    Public Shared ReadOnly Property LinhaMatricula() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_LinhaMatricula", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_LinhaMatriculaFalta
    '/// </summary>
    Public Shared ReadOnly Property LinhaMatriculaFaltum() As TableSchema.Table
        Get
            ' The property ends in "Faltum" while the table is M_LinhaMatriculaFalta. Keep the
            ' table string as it is if the property is ever renamed to match.
            Return DataService.GetSchema("M_LinhaMatriculaFalta", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_LinhaMatriculaModulo
    '/// </summary>
    Public Shared ReadOnly Property LinhaMatriculaModulo() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_LinhaMatriculaModulo", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_LinhaMatriculaRegistoAvaliacao
    '/// </summary>
    Public Shared ReadOnly Property LinhaMatriculaRegistoAvaliacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_LinhaMatriculaRegistoAvaliacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_Matricula
    '/// </summary>
    Public Shared ReadOnly Property Matricula() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_Matricula", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_MatriculaAlunoAssiduidadeFCT
    '/// </summary>
    Public Shared ReadOnly Property MatriculaAlunoAssiduidadeFCT() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_MatriculaAlunoAssiduidadeFCT", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_MatriculaAlunoFCT
    '/// </summary>
    Public Shared ReadOnly Property MatriculaAlunoFCT() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_MatriculaAlunoFCT", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_MatriculaAlunoFCTEstagio
    '/// </summary>
    Public Shared ReadOnly Property MatriculaAlunoFCTEstagio() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_MatriculaAlunoFCTEstagio", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_MatriculaAlunoPAP
    '/// </summary>
    Public Shared ReadOnly Property MatriculaAlunoPAP() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_MatriculaAlunoPAP", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_MatriculaAlunoPAPJuri
    '/// </summary>
    Public Shared ReadOnly Property MatriculaAlunoPAPJuri() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_MatriculaAlunoPAPJuri", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_MatriculaAlunoPAPJuriActa
    '/// </summary>
    Public Shared ReadOnly Property MatriculaAlunoPAPJuriActum() As TableSchema.Table
        Get
            ' The property ends in "Actum" while the table is M_MatriculaAlunoPAPJuriActa. It is a
            ' separate table from M_MatriculaAlunoPAPJuri, which the MatriculaAlunoPAPJuri
            ' property returns.
            Return DataService.GetSchema("M_MatriculaAlunoPAPJuriActa", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_MatriculaComportamentoAluno_unused
    '/// </summary>
    Public Shared ReadOnly Property MatriculaComportamentoAluno_Unused() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_MatriculaComportamentoAluno_unused", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_MatriculaTransferida
    '/// </summary>
    Public Shared ReadOnly Property MatriculaTransferida() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_MatriculaTransferida", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_ModuloConcluido
    '/// </summary>
    Public Shared ReadOnly Property ModuloConcluido() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_ModuloConcluido", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_ModulosFCTPeso
    '/// </summary>
    Public Shared ReadOnly Property ModulosFCTPeso() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_ModulosFCTPeso", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_OfertaCurricular
    '/// </summary>
    Public Shared ReadOnly Property OfertaCurricular() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_OfertaCurricular", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_OfertaCurricularDordaZo
    '/// </summary>
    Public Shared ReadOnly Property OfertaCurricularDordaZo() As TableSchema.Table
        Get
            ' M_OfertaCurricularDordaZo is distinct from M_OfertaCurricular.
            Return DataService.GetSchema("M_OfertaCurricularDordaZo", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_OfertaTurno
    '/// </summary>
    Public Shared ReadOnly Property OfertaTurno() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_OfertaTurno", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_PeriodosFCT
    '/// </summary>
    Public Shared ReadOnly Property PeriodosFCT() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_PeriodosFCT", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_PlanificacaoCurso
    '/// </summary>
    Public Shared ReadOnly Property PlanificacaoCurso() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_PlanificacaoCurso", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_PlanificacaoCursoHoras
    '/// </summary>
    Public Shared ReadOnly Property PlanificacaoCursoHora() As TableSchema.Table
        Get
            ' The property is PlanificacaoCursoHora; the table is M_PlanificacaoCursoHoras. It is
            ' a separate table from M_PlanificacaoCurso.
            Return DataService.GetSchema("M_PlanificacaoCursoHoras", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_ProfessorTurno
    '/// </summary>
    Public Shared ReadOnly Property ProfessorTurno() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_ProfessorTurno", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_ProvaRecuperacao
    '/// </summary>
    Public Shared ReadOnly Property ProvaRecuperacao() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_ProvaRecuperacao", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_RegistoDisciplinar_unused
    '/// </summary>
    Public Shared ReadOnly Property RegistoDisciplinar_Unused() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_RegistoDisciplinar_unused", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_SumarioOrientadorAluno
    '/// </summary>
    Public Shared ReadOnly Property SumarioOrientadorAluno() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_SumarioOrientadorAluno", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_TempoTipoFalta
    '/// </summary>
    Public Shared ReadOnly Property TempoTipoFaltum() As TableSchema.Table
        Get
            ' The property is TempoTipoFaltum; the table is M_TempoTipoFalta. It is a separate
            ' table from D_TipoFalta behind TipoFaltum, despite the shared stem.
            Return DataService.GetSchema("M_TempoTipoFalta", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: M_Turma
    '/// </summary>
    Public Shared ReadOnly Property Turma() As TableSchema.Table
        Get
            Return DataService.GetSchema("M_Turma", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_GrupoAulasConjuntas
    '/// </summary>
    Public Shared ReadOnly Property GrupoAulasConjunta() As TableSchema.Table
        Get
            ' The property is GrupoAulasConjunta; the table is P_GrupoAulasConjuntas.
            Return DataService.GetSchema("P_GrupoAulasConjuntas", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_Professor
    '/// </summary>
    Public Shared ReadOnly Property Professor() As TableSchema.Table
        Get
            Return DataService.GetSchema("P_Professor", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_ProfessorAgenda
    '/// </summary>
    Public Shared ReadOnly Property ProfessorAgenda() As TableSchema.Table
        Get
            Return DataService.GetSchema("P_ProfessorAgenda", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_ProfessorAntigo
    '/// </summary>
    Public Shared ReadOnly Property ProfessorAntigo() As TableSchema.Table
        Get
            Return DataService.GetSchema("P_ProfessorAntigo", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_ProfessorCargaHoraria
    '/// </summary>
    Public Shared ReadOnly Property ProfessorCargaHorarium() As TableSchema.Table
        Get
            ' The property is ProfessorCargaHorarium; the table is P_ProfessorCargaHoraria.
            ' Lookups by the property name in the database will fail, so use the string.
            Return DataService.GetSchema("P_ProfessorCargaHoraria", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_ProfessorSinteseFaltaIntercalar
    '/// </summary>
    Public Shared ReadOnly Property ProfessorSinteseFaltaIntercalar() As TableSchema.Table
        Get
            ' This table and P_ProfessorSinteseIntercalar differ only by "Falta". A query built on
            ' the wrong one runs against a different column set, so pick by the exact string.
            Return DataService.GetSchema("P_ProfessorSinteseFaltaIntercalar", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_ProfessorSinteseIntercalar
    '/// </summary>
    Public Shared ReadOnly Property ProfessorSinteseIntercalar() As TableSchema.Table
        Get
            Return DataService.GetSchema("P_ProfessorSinteseIntercalar", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_ProfessorSinteses
    '/// </summary>
    Public Shared ReadOnly Property ProfessorSintese() As TableSchema.Table
        Get
            ' The property is ProfessorSintese; the table is P_ProfessorSinteses. Four
            ' P_ProfessorSintese… tables share this stem, and each property reads only its own
            ' table.
            Return DataService.GetSchema("P_ProfessorSinteses", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_ProfessorSintesesFaltas
    '/// </summary>
    Public Shared ReadOnly Property ProfessorSintesesFalta() As TableSchema.Table
        Get
            ' The property ends in "Falta"; the table is P_ProfessorSintesesFaltas. It is a
            ' separate table from P_ProfessorSinteseFaltaIntercalar.
            Return DataService.GetSchema("P_ProfessorSintesesFaltas", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_ProfessorSumario
    '/// </summary>
    Public Shared ReadOnly Property ProfessorSumario() As TableSchema.Table
        Get
            Return DataService.GetSchema("P_ProfessorSumario", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_ProfessorSumarioApagado
    '/// </summary>
    Public Shared ReadOnly Property ProfessorSumarioApagado() As TableSchema.Table
        Get
            ' P_ProfessorSumarioApagado and P_ProfessorSumarioLog are separate tables from
            ' P_ProfessorSumario. Each has its own schema.
            Return DataService.GetSchema("P_ProfessorSumarioApagado", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_ProfessorSumarioLog
    '/// </summary>
    Public Shared ReadOnly Property ProfessorSumarioLog() As TableSchema.Table
        Get
            Return DataService.GetSchema("P_ProfessorSumarioLog", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: P_SumarioDTurmaDCurso
    '/// </summary>
    Public Shared ReadOnly Property SumarioDTurmaDCurso() As TableSchema.Table
        Get
            ' The property and table name match apart from the P_ prefix. The capital D letters
            ' are part of the table name and have to stay as written.
            Return DataService.GetSchema("P_SumarioDTurmaDCurso", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: RM_Perfil
    '/// </summary>
    Public Shared ReadOnly Property Perfil() As TableSchema.Table
        Get
            Return DataService.GetSchema("RM_Perfil", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: RM_Utilizador
    '/// </summary>
    Public Shared ReadOnly Property Utilizador() As TableSchema.Table
        Get
            Return DataService.GetSchema("RM_Utilizador", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: RM_UtilizadorEmPerfil
    '/// </summary>
    Public Shared ReadOnly Property UtilizadorEmPerfil() As TableSchema.Table
        Get
            Return DataService.GetSchema("RM_UtilizadorEmPerfil", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: RM_UtilizadoresApagados
    '/// </summary>
    Public Shared ReadOnly Property UtilizadoresApagado() As TableSchema.Table
        Get
            ' The property is UtilizadoresApagado; the table is RM_UtilizadoresApagados. It is a
            ' separate table from RM_Utilizador.
            Return DataService.GetSchema("RM_UtilizadoresApagados", "SubSonicProvider")
        End Get
    End Property

    '/// <summary>
    '/// Returns a Table object with all of the columns and proper
    '/// data types. From there, you can do a SubSonic query directly
    '/// on the returned schema.
    '/// Table name: T_CODIGOS_POSTAIS
    '/// </summary>
    Public Shared ReadOnly Property T_Codigos_Postai() As TableSchema.Table
        Get
            ' This property keeps the T_ prefix, unlike every other property here, and ends in
            ' "Postai" while the table is T_CODIGOS_POSTAIS in upper case. Queries use the string,
            ' so searching SQL for the property name will not find this table.
            Return DataService.GetSchema("T_CODIGOS_POSTAIS", "SubSonicProvider")
        End Get
    End Property

End Class

End Namespace
