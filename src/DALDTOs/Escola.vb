' Declares plain data-transfer classes that carry school records between layers: workload per
' class and per module, docent workload and roles, school characterisation, resource centres,
' student assessments, module attendance and attachments to save. Each class is a set of
' properties filled by one positional constructor that copies every argument into its matching
' property, with no validation, conversion or defaulting. No class holds shared state or calls
' another, and only DTOCaracterizacaoEscolaMISI nests other DTO types, through lists. No class
' offers a parameterless constructor, so every instance must be built with all its values at once.
Namespace DALDTOs

    ''' <summary>
    ''' Workload of one discipline within a class's course offer, identified by the matrix, offer,
    ''' discipline, training-component and class keys taken together.
    ''' </summary>
    Public Class DTOCargaHorariaTurmaCurso
        Public Property PK_MatrizCurricular As Int32
        Public Property PK_OfertaCurricular As Int32
        Public Property PK_Disciplina As Int32
        Public Property PK_ComponenteFormacao As Int32
        Public Property PK_Turma As Int32
        Public Property NumeroOfertaCurso As Int32
        Public Property Nome_Disciplina As String
        ''' <summary>
        ''' Two workload figures are held side by side; nothing here compares them or derives one
        ''' from the other, so any difference between them is left to callers.
        ''' </summary>
        Public Property CargaHoraria_Oferta As Double
        Public Property CargaHoraria_Matriz As Double
        Public Property Maximo_Faltas As Int32

        ''' <summary>
        ''' Arguments are positional and most are Int32, so passing two keys in swapped order still
        ''' compiles and silently stores them in the wrong properties; the order here follows the
        ''' property declarations above.
        ''' </summary>
        Public Sub New(ByVal PKMatrizCurricular As Int32,
                       ByVal PKOfertaCurricular As Int32,
                       ByVal PKDisciplina As Int32,
                       ByVal PKComponenteFormacao As Int32,
                       ByVal PKTurma As Int32,
                       ByVal NumeroOfertaCurso As Int32,
                       ByVal NomeDisciplina As String,
                       ByVal CargaHorariaOferta As Double,
                       ByVal CargaHorariaMatriz As Double,
                       ByVal MaximoFaltas As Int32)

            Me.PK_MatrizCurricular = PKMatrizCurricular
            Me.PK_OfertaCurricular = PKOfertaCurricular
            Me.PK_Disciplina = PKDisciplina
            Me.PK_ComponenteFormacao = PKComponenteFormacao
            Me.PK_Turma = PKTurma
            ' The parameter has the same name as the property and shadows it inside the
            ' constructor, so the Me qualifier is what makes the left side the property; without
            ' it the parameter would only be assigned to itself and the property would stay 0.
            Me.NumeroOfertaCurso = NumeroOfertaCurso
            Me.Nome_Disciplina = NomeDisciplina
            Me.CargaHoraria_Oferta = CargaHorariaOferta
            Me.CargaHoraria_Matriz = CargaHorariaMatriz
            Me.Maximo_Faltas = MaximoFaltas

        End Sub
    End Class

    ''' <summary>
    ''' Module-level counterpart of DTOCargaHorariaTurmaCurso: the same keys plus distribution and
    ''' module identifiers, with a single CargaHoraria_Modulo in place of the offer and matrix pair.
    ''' </summary>
    Public Class DTOCargaHorariaTurmaCursoModulos
        Public Property PK_MatrizCurricular As Int32
        Public Property PK_OfertaCurricular As Int32
        Public Property PK_Disciplina As Int32
        Public Property PK_ComponenteFormacao As Int32
        Public Property PK_Turma As Int32
        Public Property PK_DistribuicaoModulo As Int32
        Public Property NumeroOfertaCurso As Int32
        Public Property Nome_Disciplina As String
        Public Property PK_Modulo As Int32
        Public Property Codigo_Modulo As String
        Public Property Nome_Modulo As String
        Public Property CargaHoraria_Modulo As Double
        Public Property Maximo_Faltas As Int32

        ''' <summary>
        ''' Thirteen positional arguments, eight of them Int32 keys, in the same order as the
        ''' properties; a miscounted call lines up the wrong values with no compile error.
        ''' </summary>
        Public Sub New(ByVal PKMatrizCurricular As Int32,
                       ByVal PKOfertaCurricular As Int32,
                       ByVal PKDisciplina As Int32,
                       ByVal PKComponenteFormacao As Int32,
                       ByVal PKTurma As Int32,
                       ByVal PKDistribuicaoModulo As Int32,
                       ByVal NumeroOfertaCurso As Int32,
                       ByVal NomeDisciplina As String,
                       ByVal PKModulo As Int32,
                       ByVal CodigoModulo As String,
                       ByVal NomeModulo As String,
                       ByVal CargaHorariaModulo As Double,
                       ByVal MaximoFaltas As Int32)

            Me.PK_MatrizCurricular = PKMatrizCurricular
            Me.PK_OfertaCurricular = PKOfertaCurricular
            Me.PK_Disciplina = PKDisciplina
            Me.PK_ComponenteFormacao = PKComponenteFormacao
            Me.PK_Turma = PKTurma
            Me.PK_DistribuicaoModulo = PKDistribuicaoModulo
            ' As in the class above, Me is needed because the parameter shadows the property of
            ' the same name.
            Me.NumeroOfertaCurso = NumeroOfertaCurso
            Me.Nome_Disciplina = NomeDisciplina
            Me.PK_Modulo = PKModulo
            Me.Codigo_Modulo = CodigoModulo
            Me.Nome_Modulo = NomeModulo
            Me.CargaHoraria_Modulo = CargaHorariaModulo
            Me.Maximo_Faltas = MaximoFaltas

        End Sub
    End Class

    ''' <summary>
    ''' Workload assigned to a docent for one discipline in one class and shift offer, carrying
    ''' display names next to the keys so no further lookup is needed to show it.
    ''' </summary>
    Public Class DTOCargaHorariaDocentes
        Public Property PK_CargaHorariaProfessor As Int32
        Public Property FK_Turma As Int32
        Public Property FK_Disciplina As Int32
        Public Property FK_OfertaTurno As Int32
        Public Property FK_Professor As Int32
        ''' <summary>
        ''' The class year is kept as text, not a number, so any sorting or comparison on it is
        ''' textual.
        ''' </summary>
        Public Property Ano_Turma As String
        Public Property Nome_Turma As String
        Public Property Nome_Curso As String
        Public Property Nome_Disciplina As String
        Public Property Carga_Horaria As Double

        ''' <summary>
        ''' The first argument is this record's own key; the next four are references to other
        ''' records, in the order class, discipline, shift offer, docent.
        ''' </summary>
        Public Sub New(ByVal PKCargaHorariaProfessor As Int32,
                       ByVal FKTurma As Int32,
                       ByVal FKDisciplina As Int32,
                       ByVal FKOfertaTurno As Int32,
                       ByVal FKProfessor As Int32,
                       ByVal AnoTurma As String,
                       ByVal NomeTurma As String,
                       ByVal NomeCurso As String,
                       ByVal NomeDiscipina As String,
                       ByVal CargaHoraria As Double)

            Me.PK_CargaHorariaProfessor = PKCargaHorariaProfessor
            Me.FK_Turma = FKTurma
            Me.FK_Disciplina = FKDisciplina
            Me.FK_OfertaTurno = FKOfertaTurno
            Me.FK_Professor = FKProfessor
            Me.Ano_Turma = AnoTurma
            Me.Nome_Turma = NomeTurma
            Me.Nome_Curso = NomeCurso
            Me.Nome_Disciplina = NomeDiscipina
            Me.Carga_Horaria = CargaHoraria

        End Sub
    End Class

    ''' <summary>
    ''' Links a class key to a role id and its description; nothing checks that the description
    ''' matches the id.
    ''' </summary>
    Public Class DTOCargoProfessor
        Public Property FK_Turma As Int32
        Public Property ID_Cargo As Int32
        Public Property Descricao_Cargo As String

        Public Sub New(ByVal FKTurma As Int32,
                       ByVal IDCargo As Int32,
                       ByVal DescricaoCargo As String)
            Me.FK_Turma = FKTurma
            Me.ID_Cargo = IDCargo
            Me.Descricao_Cargo = DescricaoCargo
        End Sub
    End Class

    ''' <summary>
    ''' Aggregate characterisation of a school: lists of autonomy, parallelism and contract types,
    ''' entity details and its elements, licensing fields and class capacity.
    ''' </summary>
    Public Class DTOCaracterizacaoEscolaMISI
        Public Property PK_Caracterizacao As Int32
        Public Property Tipos_Autonomia As List(Of DTOEscolaAutonomiaMISI)
        Public Property Tipos_Pararelismo As List(Of DTOEscolaParalelismoMISI)
        ''' <summary>
        ''' Contract types are bare Int32 codes, unlike the autonomy and parallelism lists, which
        ''' hold DTO objects.
        ''' </summary>
        Public Property Tipos_Contratos As List(Of Int32)
        Public Property Cod_TipoEntidade As Int32
        Public Property Designacao_Entidade As String
        Public Property Elementos_Entidade As List(Of DTOElementosEntidadeEscolaMISI)
        ''' <summary>
        ''' The provisional, licence and authorisation dates are strings; nothing here parses them,
        ''' so their format is whatever the caller supplies.
        ''' </summary>
        Public Property Data_Provisoria As String
        Public Property Nome_Alvara As String
        Public Property Data_Alvara As String
        Public Property Autorizacao_Def As String
        Public Property Data_Autorizacao As String
        Public Property Lotacao_Turmas As Int32

        ''' <summary>
        ''' List arguments are stored by reference, not copied, so later changes the caller makes to
        ''' those lists show through this object, and a Nothing argument is stored as Nothing rather
        ''' than as an empty list.
        ''' </summary>
        Public Sub New(ByVal PKCaracterizacao As Int32,
                       ByVal TiposAutonomia As List(Of DTOEscolaAutonomiaMISI),
                       ByVal TiposParalelismo As List(Of DTOEscolaParalelismoMISI),
                       ByVal TiposContratos As List(Of Int32),
                       ByVal CodTipoEntidade As Int32,
                       ByVal DesignacaoEntidade As String,
                       ByVal ElementosEntidade As List(Of DTOElementosEntidadeEscolaMISI),
                       ByVal DataProvisoria As String,
                       ByVal NomeAlvara As String,
                       ByVal DataAlvara As String,
                       ByVal AutorizacaoDef As String,
                       ByVal DataAutorizacao As String,
                       ByVal LotacaoTurmas As Int32)

            Me.PK_Caracterizacao = PKCaracterizacao
            Me.Tipos_Autonomia = TiposAutonomia
            Me.Tipos_Pararelismo = TiposParalelismo
            Me.Tipos_Contratos = TiposContratos
            Me.Cod_TipoEntidade = CodTipoEntidade
            Me.Designacao_Entidade = DesignacaoEntidade
            Me.Elementos_Entidade = ElementosEntidade
            Me.Data_Provisoria = DataProvisoria
            Me.Nome_Alvara = NomeAlvara
            Me.Data_Alvara = DataAlvara
            Me.Autorizacao_Def = AutorizacaoDef
            Me.Data_Autorizacao = DataAutorizacao
            Me.Lotacao_Turmas = LotacaoTurmas

        End Sub

    End Class

    ''' <summary>
    ''' One educational resource entry: type code, name, area, reception capacity, average users and
    ''' a free-text description of how it operates.
    ''' </summary>
    Public Class DTOCentroRecursoEducativo
        Public Property PK_CentroRecursoEducativo As Int32
        Public Property Tipo_Recurso As Int32
        Public Property Designacao_Recurso As String
        Public Property Area_Recurso As Int32
        Public Property Capacidade_Acolhimento As Int32
        ''' <summary>
        ''' An integer average, so any fractional part has to be dropped or rounded by the caller
        ''' before construction.
        ''' </summary>
        Public Property Media_Utentes As Int32
        Public Property Funcionamento_Recurso As String

        Public Sub New(ByVal PKCentroRecursoEducativo As Int32,
                       ByVal TipoRecurso As Int32,
                       ByVal DesignacaoRecurso As String,
                       ByVal AreaRecurso As Int32,
                       ByVal CapacidadeAcolhimento As Int32,
                       ByVal MediaUtentes As Int32,
                       ByVal FuncionamentoRecurso As String)

            Me.PK_CentroRecursoEducativo = PKCentroRecursoEducativo
            Me.Tipo_Recurso = TipoRecurso
            Me.Designacao_Recurso = DesignacaoRecurso
            Me.Area_Recurso = AreaRecurso
            Me.Capacidade_Acolhimento = CapacidadeAcolhimento
            Me.Media_Utentes = MediaUtentes
            Me.Funcionamento_Recurso = FuncionamentoRecurso

        End Sub

    End Class

    ''' <summary>
    ''' A single assessment record on an enrolment line, with its grade, comments and the docent who
    ''' recorded it.
    ''' </summary>
    Public Class DTOAvaliacoesAlunoMatricula

        Public Property Pk_LinhaMatriculaRegistoAvaliacao As Int32
        Public Property Fk_LinhaMatricula As Int32
        ''' <summary>
        ''' Unlike the text dates in DTOCaracterizacaoEscolaMISI, this date is a DateTime, so it
        ''' arrives already parsed.
        ''' </summary>
        Public Property DataAvaliacao As DateTime
        Public Property TipoAvaliacao As String
        Public Property Nota As Double
        Public Property Comentarios As String
        Public Property Fk_Professor As Int32

        ''' <summary>
        ''' Parameter names differ from the property names; the mapping is one to one in the order
        ''' written below.
        ''' </summary>
        Public Sub New(ByVal PKLinhaMatriculaRegistoAvaliacao As Int32,
                       ByVal FKLinhaMatricula As Int32,
                       ByVal DataDaAvaliacao As DateTime,
                       ByVal TipoDaAvaliacao As String,
                       ByVal NotaAvaliacao As Double,
                       ByVal ComentariosAvaliacao As String,
                       ByVal FKProfessor As Int32)

            Me.Pk_LinhaMatriculaRegistoAvaliacao = PKLinhaMatriculaRegistoAvaliacao
            Me.Fk_LinhaMatricula = FKLinhaMatricula
            Me.DataAvaliacao = DataDaAvaliacao
            Me.TipoAvaliacao = TipoDaAvaliacao
            Me.Nota = NotaAvaliacao
            Me.Comentarios = ComentariosAvaliacao
            Me.Fk_Professor = FKProfessor

        End Sub

    End Class

    ''' <summary>
    ''' One qualitative assessment parameter with four yes/no flags, each paired with an Int32 key
    ''' of the same name.
    ''' </summary>
    Public Class DTOAvaliacaoQualitativa

        Public Property PK_EquipaPedagogicaSintesesAvaliacao As Int32
        Public Property FK_AvaliacaoQualitativa As Int32
        Public Property Descricao As String
        ''' <summary>
        ''' The four flags are independent Booleans; nothing here stops several from being True at
        ''' once or all from being False, so any single-choice rule belongs to the code that fills
        ''' them.
        ''' </summary>
        Public Property NaoRevela As Boolean
        Public Property RevelaPorVezes As Boolean
        Public Property Revela As Boolean
        Public Property NaoObservado As Boolean
        Public Property FK_NaoRevela As Int32
        Public Property FK_RevelaPorVezes As Int32
        Public Property FK_Revela As Int32
        Public Property FK_NaoObservado As Int32

        ''' <summary>
        ''' The third argument, Parametro, fills Descricao; the four flags come before their four
        ''' keys, each group in the order NaoRevela, RevelaPorVezes, Revela, NaoObservado.
        ''' </summary>
        Public Sub New(ByVal PKEquipaPedagogicaSintesesAvaliacao As Int32,
                       ByVal FKAvaliacaoQualitativa As Int32,
                       ByVal Parametro As String,
                       ByVal TipoNaoRevela As Boolean,
                       ByVal TipoRevelaPorVezes As Boolean,
                       ByVal TipoRevela As Boolean,
                       ByVal TipoNaoObservado As Boolean,
                       ByVal FKNaoRevela As Int32,
                       ByVal FKRevelaPorVezes As Int32,
                       ByVal FKRevela As Int32,
                       ByVal FKNaoObservado As Int32)

            Me.PK_EquipaPedagogicaSintesesAvaliacao = PKEquipaPedagogicaSintesesAvaliacao
            Me.FK_AvaliacaoQualitativa = FKAvaliacaoQualitativa
            Me.Descricao = Parametro
            Me.NaoRevela = TipoNaoRevela
            Me.RevelaPorVezes = TipoRevelaPorVezes
            Me.Revela = TipoRevela
            Me.NaoObservado = TipoNaoObservado
            Me.FK_NaoRevela = FKNaoRevela
            Me.FK_RevelaPorVezes = FKRevelaPorVezes
            Me.FK_Revela = FKRevela
            Me.FK_NaoObservado = FKNaoObservado

        End Sub
    End Class

    ''' <summary>
    ''' Attendance of one student in one module: module identity and workload, number of periods,
    ''' absences and the resulting attendance in numeric and text form.
    ''' </summary>
    Public Class DTOAssiduidadeMatriculaModulo
        Public Property PK_Aluno As Int32
        Public Property PK_LinhaMatriculaModulo As Int32
        Public Property PK_Modulo As Int32
        Public Property Codigo_Modulo As String
        Public Property Nome_Modulo As String
        Public Property Carga_HorariaModulo As Double
        Public Property Tempos_Modulo As Int32
        Public Property Total_Faltas As Int32
        ''' <summary>
        ''' The numeric and text attendance values are both supplied by the caller; nothing here
        ''' computes one from the other or from Total_Faltas and Tempos_Modulo.
        ''' </summary>
        Public Property Assiduidade_Numerico As Double
        Public Property Assiduidade_Texto As String
        ''' <summary>
        ''' Despite the leading underscore this is a public auto-property, not a backing field; it
        ''' carries the caller's decision on whether grades are blocked for too many absences.
        ''' </summary>
        Public Property _BloquearNotasPorMaximoFaltas As Boolean

        Public Sub New(ByVal PKAluno As Int32,
                       ByVal PKLinhaMatriculaModulo As Int32,
                       ByVal PKModulo As Int32,
                       ByVal CodigoModulo As String,
                       ByVal NomeModulo As String,
                       ByVal CargaHorariaModulo As Double,
                       ByVal TemposModulo As Int32,
                       ByVal TotalFaltas As Int32,
                       ByVal AssiduidadeNumerico As Double,
                       ByVal AssiduidadeTexto As String,
                       ByVal BloquearNotasPorMaximoFaltas As Boolean)

            Me.PK_Aluno = PKAluno
            Me.PK_LinhaMatriculaModulo = PKLinhaMatriculaModulo
            Me.PK_Modulo = PKModulo
            Me.Codigo_Modulo = CodigoModulo
            Me.Nome_Modulo = NomeModulo
            Me.Carga_HorariaModulo = CargaHorariaModulo
            Me.Tempos_Modulo = TemposModulo
            Me.Total_Faltas = TotalFaltas
            Me.Assiduidade_Numerico = AssiduidadeNumerico
            Me.Assiduidade_Texto = AssiduidadeTexto
            Me._BloquearNotasPorMaximoFaltas = BloquearNotasPorMaximoFaltas

        End Sub
    End Class

    ''' <summary>
    ''' Describes one attachment to be saved: its path, file name and description, held in explicit
    ''' backing fields.
    ''' </summary>
    Public Class DTOAnexosParaGravar

        Private _Caminho As String
        Private _NomeFicheiro As String
        Private _Descricao As String

        Public Property Caminho() As String
            Get
                Return Me._Caminho
            End Get
            Set(ByVal value As String)
                Me._Caminho = value
            End Set
        End Property

        Public Property NomeFicheiro() As String
            Get
                Return Me._NomeFicheiro
            End Get
            Set(ByVal value As String)
                Me._NomeFicheiro = value
            End Set
        End Property

        ''' <summary>
        ''' The plural property name Descricoes exposes the single _Descricao field and the
        ''' constructor's descricaoFicheiro argument.
        ''' </summary>
        Public Property Descricoes() As String
            Get
                Return _Descricao
            End Get
            Set(ByVal value As String)
                Me._Descricao = value
            End Set
        End Property

        ''' <summary>
        ''' Writes the backing fields directly instead of going through the property setters; the
        ''' result is the same today because the setters only assign, but any logic later added to a
        ''' setter would not run for values given here.
        ''' </summary>
        Public Sub New(ByVal caminhoFicheiro As String, ByVal nome As String, ByVal descricaoFicheiro As String)
            Me._Caminho = caminhoFicheiro
            Me._NomeFicheiro = nome
            Me._Descricao = descricaoFicheiro
        End Sub

    End Class

End Namespace
