#Region "Imports"

Imports System.Data
Imports SubSonic
Imports System.Data.SqlClient
Imports GalmelioMais.Core

#End Region

''' <summary>
''' An update step that adds one vocational course, with its subjects and modules, only when it is
''' not already present.
''' </summary>
Friend Class Prof_2012389
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' The arguments map in order to provider name, internal course code (90088), training area
        ' (541) and reference code (541097).
        CriaNovoCursoTecnicoControloQualidadeAlimentar("SubSonicProvider", 90088, 541, 541097)
    End Sub

    '301/2015 - Aditamento ao Regulamento dos Cursos Profissionais
    'Curso de Técnico de Controlo de Qualidade Alimentar
    Private Sub CriaNovoCursoTecnicoControloQualidadeAlimentar(NomeProvider As String, _
                                                    CodigoInternoNovoCurso As Integer, _
                                                    AreaFormacaoUFCD As Integer, _
                                                    CodigoReferenciaUFCD As Integer)


        Dim Disciplinas As New List(Of String)
        Dim Modulos As New List(Of Integer)
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim FK_PlanoCurso As Integer = 0

        Dim NomeNovoCurso As String = "Técnico de Controlo de Qualidade Alimentar (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2 '2=Profissional
        Dim FK_NivelEnsino As Integer = 5 '5=Profissional - Nivel ISCED 4

        ' These four are found by negative codes through GetPKDisciplinaPeloCodigoME. A zero
        ' result later aborts the whole step.
        Dim FK_ComponenteFormacao_Sociocultural As Integer
        Dim FK_ComponenteFormacao_Cientifica As Integer
        Dim FK_ComponenteFormacao_Tecnica As Integer
        Dim FK_ComponenteFormacao_EducacaoFisica As Integer
        ' These three are resolved up front but are used only in the last subject's module list.
        Dim FK_DisciplinaModularFormacao_Sociocultural As Integer
        Dim FK_DisciplinaModularFormacao_Cientifica As Integer
        Dim FK_DisciplinaModularFormacao_Tecnica As Integer

        'Tipologia de Cursos: Escolas Profissionais
        FK_ComponenteFormacao_Sociocultural = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        FK_ComponenteFormacao_Cientifica = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        FK_ComponenteFormacao_Tecnica = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        FK_ComponenteFormacao_EducacaoFisica = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        'Modulos
        FK_DisciplinaModularFormacao_Sociocultural = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        FK_DisciplinaModularFormacao_Cientifica = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        FK_DisciplinaModularFormacao_Tecnica = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        Dim SQL As String = ""
        SQL = "SELECT PK_Curso "
        SQL += "FROM C_Curso "
        ' Every filter value is concatenated into the statement text. The name goes inside quotes
        ' and the numbers go in bare.
        SQL += "WHERE (Nome = '" & NomeNovoCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        ' Grouping by the key gives one row per matching course. Any row at all stops the step.
        SQL += "GROUP BY PK_Curso"

        Dim DT As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)

        ' A course with this same name, start year, duration, teaching system and level means the
        ' step has already run, so it stops before writing anything. Changing any of these five
        ' values changes what counts as "already there" and would add a second course on the next
        ' run.
        If DT.Rows.Count <> 0 Then
            Return
        End If

        'Comps--------------------------------------------

        'Estágio Nacional ID 578
        Disciplinas.Add("578#1#320##13")
        ' The first subject fills the list declared at the top. Every later subject starts its own
        ' list.
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))
        ' Dictionary.Add throws on a duplicate key, so no two subjects may share an ID. A regional
        ' lookup that returns one of the fixed IDs here would also throw.
        ModulosPorDisciplina.Add(578, Modulos)
        'Português ID 399 (Sociocultural)
        Disciplinas.Add("399#2#220#21#13")
        ' A fresh list is needed for each subject because the dictionary keeps a reference to the
        ' list. Clearing and reusing one list would also change the entries already added.
        Modulos = New List(Of Integer)
        ' These module IDs are stored as written. The ones built through
        ' DaIDModuloPeloCodigoInterno are resolved from internal codes instead.
        Modulos.Add(89)
        Modulos.Add(90)
        Modulos.Add(91)
        Modulos.Add(92)
        Modulos.Add(93)
        Modulos.Add(94)
        Modulos.Add(95)
        Modulos.Add(96)
        Modulos.Add(97)
        ModulosPorDisciplina.Add(399, Modulos)
        'Matemática Aplicada ID 331
        Disciplinas.Add("331#3#220#21#13")
        Modulos = New List(Of Integer)
        Modulos.Add(98)
        Modulos.Add(99)
        Modulos.Add(100)
        Modulos.Add(101)
        Modulos.Add(102)
        Modulos.Add(103)
        Modulos.Add(104)
        Modulos.Add(105)
        Modulos.Add(106)
        ModulosPorDisciplina.Add(331, Modulos)

        'Cienctfica
        'GESTÃO DOS RESÍDUOS Times New Roman 10 ID 274
        Disciplinas.Add("274#4#220#21#13")
        Modulos = New List(Of Integer)
        'Modulos
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
        ModulosPorDisciplina.Add(274, Modulos)
        'ELECTROTÉCNICA Times New Roman 10 ID 17
        Disciplinas.Add("17#5#220#21#13")
        Modulos = New List(Of Integer)
        'Modulos
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
        ModulosPorDisciplina.Add(17, Modulos)

        'Tecnologica
        'ID 401
        Disciplinas.Add("401#6#220#21#13")
        Modulos = New List(Of Integer)
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        ModulosPorDisciplina.Add(401, Modulos)
        'ID 333
        Disciplinas.Add("333#7#220#21#13")
        Modulos = New List(Of Integer)
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        ModulosPorDisciplina.Add(333, Modulos)
        'ID 275
        Disciplinas.Add("275#8#220#21#13")
        Modulos = New List(Of Integer)
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        ModulosPorDisciplina.Add(275, Modulos)
        'ID 20
        Disciplinas.Add("20#9#220#21#13")
        Modulos = New List(Of Integer)
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        ModulosPorDisciplina.Add(20, Modulos)

        'E.Fisica
        'Educação Física  ID 63
        Disciplinas.Add("63#10#220##13")
        Modulos = New List(Of Integer)
        Modulos.Add(107)
        Modulos.Add(108)
        Modulos.Add(109)
        Modulos.Add(110)
        Modulos.Add(111)
        Modulos.Add(112)
        ModulosPorDisciplina.Add(63, Modulos)
        'Estágio Curricular ID 810
        Disciplinas.Add("810#11#100##13")
        Modulos = New List(Of Integer)
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        ModulosPorDisciplina.Add(810, Modulos)
        'FQE ID 241
        Disciplinas.Add("241#12#140##13")
        Modulos = New List(Of Integer)
        Modulos.Add(113)
        Modulos.Add(114)
        Modulos.Add(115)
        Modulos.Add(116)
        Modulos.Add(117)
        Modulos.Add(118)
        Modulos.Add(119)
        Modulos.Add(120)
        Modulos.Add(121)
        Modulos.Add(122)
        Modulos.Add(123)
        Modulos.Add(124)
        ' The list keeps insertion order, so 125 ends up after 128.
        Modulos.Add(126)
        Modulos.Add(127)
        Modulos.Add(128)
        Modulos.Add(125)
        ModulosPorDisciplina.Add(241, Modulos)

        'Projeto
        'Projeto ID 81
        Disciplinas.Add("81#13#150##6")
        Modulos = New List(Of Integer)
        Modulos.Add(1954)
        Modulos.Add(1955)
        Modulos.Add(1956)
        Modulos.Add(1957)
        Modulos.Add(1958)
        Modulos.Add(1959)
        Modulos.Add(1960)
        Modulos.Add(1961)
        ModulosPorDisciplina.Add(81, Modulos)

        'PAP
        'PROVA DE APTIDÃO PROFISSIONAL (PAP) ID 641
        Disciplinas.Add("641#14#150##6")
        Modulos = New List(Of Integer)
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5110))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5111))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5112))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5113))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5114))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5115))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5116))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5117))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5118))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5119))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5120))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5121))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5122))
        Modulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5123))
        ModulosPorDisciplina.Add(641, Modulos)

        'Quimica
        'QUÍMICA ID 461
        Disciplinas.Add("461#15#200##6")
        Modulos = New List(Of Integer)
        'Modulos
        ' SEM Caracterizção do técnico
        Modulos.Add(20)
        Modulos.Add(21)
        Modulos.Add(22)
        Modulos.Add(23)
        Modulos.Add(24)
        Modulos.Add(25)
        Modulos.Add(26)
        Modulos.Add(27)
        Modulos.Add(28)
        Modulos.Add(29)
        Modulos.Add(30)
        Modulos.Add(31)
        Modulos.Add(32)
        Modulos.Add(33)
        Modulos.Add(34)
        Modulos.Add(35)
        ModulosPorDisciplina.Add(461, Modulos)

        '----Disciplina de Formação Sociocultural Regioanl ID
        If FK_ComponenteFormacao_Sociocultural <> 0 Then
            Disciplinas.Add(FK_ComponenteFormacao_Sociocultural & "#16#0##14")
            ModulosPorDisciplina.Add(FK_ComponenteFormacao_Sociocultural, New List(Of Integer))
        Else
            Return
        End If

        '----Disciplina de Formação Cíentifica Regional ID 
        If FK_ComponenteFormacao_Cientifica <> 0 Then
            Disciplinas.Add(FK_ComponenteFormacao_Cientifica & "#17#0##14")
            ModulosPorDisciplina.Add(FK_ComponenteFormacao_Cientifica, New List(Of Integer))
        Else
            Return
        End If

        '----Disciplina de Formação Técnica Regional ID 
        If FK_ComponenteFormacao_Tecnica <> 0 Then
            Disciplinas.Add(FK_ComponenteFormacao_Tecnica & "#18#0##14")
            ModulosPorDisciplina.Add(FK_ComponenteFormacao_Tecnica, New List(Of Integer))
        Else
            Return
        End If

        '----Disciplina de Educação Física ID 
        If FK_ComponenteFormacao_EducacaoFisica <> 0 Then
            Disciplinas.Add(FK_ComponenteFormacao_EducacaoFisica & "#19#0##14")
            ModulosPorDisciplina.Add(FK_ComponenteFormacao_EducacaoFisica, New List(Of Integer))
        Else
            Return
        End If

        'DMFCT ID 323
        Disciplinas.Add("323#20#600##14")
        Modulos = New List(Of Integer)
        ' These three modules come from the lookups made at the start. Unlike the regional
        ' components, they are not checked for zero.
        Modulos.Add(FK_DisciplinaModularFormacao_Sociocultural)
        Modulos.Add(FK_DisciplinaModularFormacao_Cientifica)
        Modulos.Add(FK_DisciplinaModularFormacao_Tecnica)
        ModulosPorDisciplina.Add(323, Modulos)

        ' The literal 541097 has the same value that ChildRun passes as CodigoReferenciaUFCD. If
        ' one changes, the other must change to match. "V_2012389" uses the same digits as
        ' Version.
        Dim PkNovoCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeNovoCurso, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, Disciplinas, ModulosPorDisciplina, 541097, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012389")

        ' This runs only after the course has been created, and it uses the key returned for it.
        ' The two UFCD values are written as quoted text, while CodigoInternoCurso is written as a
        ' number.
        SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PkNovoCurso & ")"
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)

    End Sub

    ''' <summary>
    ''' Same digits as the class name and the tag passed to CriaNovoCurso.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.389"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 8, 2, 14, 10, 0)
        End Get
    End Property

    ''' <summary>
    ''' The interface entry point hands the school key to MotherRun in the base class. ChildRun does
    ''' not use the key.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
