' Adds one course to the database, with its disciplines and each discipline's modules, then stamps
' the new course row with training-area, reference and internal codes. ChildRun calls
' CriaNovoCursoTecnicoMecatronicaAutomovel with a provider name and three codes. That method first
' queries C_Curso for a course with the same name, initial year, duration, system and level, and
' returns at once if one exists, so running the update again adds nothing. Otherwise it fills two
' parallel collections, one entry string and one module list per discipline, and passes both to
' CriaNovoCurso. It finishes with an UPDATE on the PK that call returns.
Imports GalmelioMais.Core
Imports SubSonic

Friend Class Prof_2012304
    Inherits AtualizacaoHelper
    Implements IUpdateBD

#Region " Implementação do IUpdateBD "
    ''' <summary>
    ''' pkEscola is not used here; the three numbers map, in order, to CodigoInternoNovoCurso,
    ''' AreaFormacaoUFCD and CodigoReferenciaUFCD, and only the final UPDATE reads them.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' *************************************************************************************************************************************************************** 
        ' * 2012.304: Criação de curso
        ' ***************************************************************************************************************************************************************
        ' Nome do Curso: Técnico de Mecatrónica Automóvel (A partir de 2015/2016)

        CriaNovoCursoTecnicoMecatronicaAutomovel("SubSonicProvider", 90046, 525, 525089)
    End Sub
    Public Overrides Function Version() As String
        ' Same digits as the class name, with a dot after 2012; the other update classes follow
        ' the same pattern.
        Return "2012.304"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            ' A fixed timestamp, built anew on each read of CreatedOn.
            Return New Date(2015, 11, 3, 18, 30, 0)
        End Get
    End Property

    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        ' Run does no work of its own: it passes pkEscola on to MotherRun from AtualizacaoHelper,
        ' while the update's steps sit in the ChildRun override.
        MotherRun(pkEscola)
    End Sub
#End Region

    ''' <summary>
    ''' Cria um novo curso Tecnico de Mecatrónica  Automóvel (A partir de 2015/2016)
    ''' </summary>
    ''' <remarks>Data de criação: 03/11/2015 - Particularidade com os CIF's </remarks>
    Private Sub CriaNovoCursoTecnicoMecatronicaAutomovel(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        'Variaveis Genéricas
        Dim DisciplinasAtribuir As New List(Of String)
        ' Each list added to ModulosPorDisciplina is keyed by the X field of an entry in
        ' DisciplinasAtribuir. Dictionary.Add throws on a repeated key, so each disciplina code
        ' may appear only once in this method.
        Dim ListaModulos As New List(Of Integer)
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        ' This receives the PK returned by CriaNovoCurso, which the final UPDATE
        ' uses as PK_Curso.
        Dim PKCurso As Integer = 0

        'Variaveis do curso
        Dim NomeCurso As String = "Técnico de Mecatrónica Automóvel (A Partir De 2015/2016)"
        ' These four values are passed to CriaNovoCurso and also used by the existence query, so
        ' changing any of them makes that query look for a different course and lets a second copy
        ' be created.
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5

        'PK das Novas disciplinas ME
        Dim PKNovaDisciplinaMEConhecimentosCiencias As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        ' Together with the lookup above, these PKs become both the X field and the dictionary key
        ' of disciplines 15 to 18; a result of 0 from any of them makes the method return before
        ' CriaNovoCurso is called, so no course is created.
        Dim PKNovaDisciplinaMEAplicacaoNormasqualidade As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKNovaDisciplinaMETecnicasDesenho As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKNovaDisciplinaMETecnologiasAplicadas As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        'Variaveis dos módulos de FCT
        Dim FCTI_PK As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        ' With the lookup above, these three IDs are used only at the end, as the module list of
        ' discipline 323.
        Dim FCTII_PK As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim FCTIII_PK As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        'SQL para verificar se o curso já existe ou não
        Dim sql_Q_Verifica As String = ""

        sql_Q_Verifica = "SELECT PK_Curso "
        sql_Q_Verifica &= "FROM C_Curso "
        ' Nome is matched exactly and the numbers are concatenated as they are; with the values
        ' set above the filter reads AnoInicial = 10 AND Duracao = 3 AND FK_SistemaEnsino = 2 AND
        ' FK_NivelEnsino = 5.
        sql_Q_Verifica &= "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") "
        sql_Q_Verifica &= "GROUP BY PK_Curso"

        Dim dt_Q_Verifica As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sql_Q_Verifica, SQL.EmptyParam)

        ' Only the row count is read, so one match or several stops the method before anything is
        ' written, and the update can run again without creating a second copy of the course.
        If dt_Q_Verifica.Rows.Count <> 0 Then
            Exit Sub
        End If

        'Classificação do módulo, Disciplina, Períodos, Sigla
        ' X#Y#Z#WX#U ====> X =  Código Interno, Y = Código Ministério, Z = Carga Horária, W = Abreviatura, U = Matriz

        ' ********************************************************* Disciplinas ********************************************************* 
        ' Ano 10
        DisciplinasAtribuir.Add("578#1#320##13")
        ' The entry above parses as X=578, matching the dictionary key at the end of this block,
        ' Y=1, Z=320, an empty W and U=13; the modules here are the literal values 1 to 12, passed
        ' on unchanged, unlike later blocks that translate internal codes.
        ListaModulos.Add(1)
        ListaModulos.Add(2)
        ListaModulos.Add(3)
        ListaModulos.Add(4)
        ListaModulos.Add(5)
        ListaModulos.Add(6)
        ListaModulos.Add(7)
        ListaModulos.Add(8)
        ListaModulos.Add(9)
        ListaModulos.Add(10)
        ListaModulos.Add(11)
        ListaModulos.Add(12)
        ModulosPorDisciplina.Add(578, ListaModulos)

        ' Ano 11
        DisciplinasAtribuir.Add("399#2#220#21#13")
        ' A new List is required because the dictionary holds a reference to the previous one;
        ' without this line modules 89 to 97 would also land in discipline 578's list.
        ListaModulos = New List(Of Integer)
        ' Here W is filled where the first entry left it empty: 399#2#220#21#13 gives X=399, Y=2,
        ' Z=220, W=21, U=13.
        ListaModulos.Add(89)
        ListaModulos.Add(90)
        ListaModulos.Add(91)
        ListaModulos.Add(92)
        ListaModulos.Add(93)
        ListaModulos.Add(94)
        ListaModulos.Add(95)
        ListaModulos.Add(96)
        ListaModulos.Add(97)
        ModulosPorDisciplina.Add(399, ListaModulos)

        ' Ano 12
        DisciplinasAtribuir.Add("331#3#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(98)
        ListaModulos.Add(99)
        ListaModulos.Add(100)
        ListaModulos.Add(101)
        ListaModulos.Add(102)
        ListaModulos.Add(103)
        ListaModulos.Add(104)
        ListaModulos.Add(105)
        ListaModulos.Add(106)
        ModulosPorDisciplina.Add(331, ListaModulos)


        ' Ano 10 - FCTI

        DisciplinasAtribuir.Add("17#4#220#21#13")
        ' From this block on, most module lists are built from internal codes through
        ' DaIDModuloPeloCodigoInterno rather than from literal IDs; codes 5001 to 5009 give nine
        ' modules for discipline 17.
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
        ModulosPorDisciplina.Add(17, ListaModulos)

        ' Ano 11 - FCTII
        DisciplinasAtribuir.Add("274#5#220#21#13")
        ' Codes 5010 to 5018 continue straight on from the previous block.
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
        ModulosPorDisciplina.Add(274, ListaModulos)

        ' Ano 12 - FCTIII
        DisciplinasAtribuir.Add("401#6#220#21#13")
        ' The next four disciplines (401, 333, 20 and 275) each get six modules from consecutive
        ' internal codes, 4325 to 4348 in all.
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        ModulosPorDisciplina.Add(401, ListaModulos)

        DisciplinasAtribuir.Add("333#7#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        ModulosPorDisciplina.Add(333, ListaModulos)

        DisciplinasAtribuir.Add("20#8#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        ModulosPorDisciplina.Add(20, ListaModulos)

        DisciplinasAtribuir.Add("275#9#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        ModulosPorDisciplina.Add(275, ListaModulos)

        ' Ano 12
        DisciplinasAtribuir.Add("63#10#220##13")
        ' Back to literal module IDs, 107 to 112, continuing the literal range used by discipline
        ' 331 (98 to 106).
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(107)
        ListaModulos.Add(108)
        ListaModulos.Add(109)
        ListaModulos.Add(110)
        ListaModulos.Add(111)
        ListaModulos.Add(112)
        ModulosPorDisciplina.Add(63, ListaModulos)


        ' ********************************************* Disciplinas Específicas ME ********************************************* 
        DisciplinasAtribuir.Add("810#11#100##13")
        ' First of the ME-specific disciplines: Z drops to 100, U stays 13, and its six modules
        ' come from codes 2929 to 2934.
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        ModulosPorDisciplina.Add(810, ListaModulos)

        ' Discipline 241 takes sixteen literal IDs from 113 to 128, in the order written below.
        DisciplinasAtribuir.Add("241#12#140##13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(113)
        ListaModulos.Add(114)
        ListaModulos.Add(115)
        ListaModulos.Add(116)
        ListaModulos.Add(117)
        ListaModulos.Add(118)
        ListaModulos.Add(119)
        ListaModulos.Add(120)
        ListaModulos.Add(121)
        ListaModulos.Add(122)
        ListaModulos.Add(123)
        ListaModulos.Add(124)
        ListaModulos.Add(126)
        ListaModulos.Add(127)
        ListaModulos.Add(128)
        ListaModulos.Add(125)
        ModulosPorDisciplina.Add(241, ListaModulos)

        ' *** 
        DisciplinasAtribuir.Add("316#13#200##6")
        ' For 316 the list joins three codes, 2904 to 2906, with a run of 24 more from 4875 to
        ' 4898, 27 modules in all; its entry carries U=6 instead of 13.
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))

        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898))
        ModulosPorDisciplina.Add(316, ListaModulos)

        'DICAS
        DisciplinasAtribuir.Add("461#14#300##6")
        ' Discipline 461 also carries U=6 and gets sixteen literal IDs, 20 to 35.
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(20)
        ListaModulos.Add(21)
        ListaModulos.Add(22)
        ListaModulos.Add(23)
        ListaModulos.Add(24)
        ListaModulos.Add(25)
        ListaModulos.Add(26)
        ListaModulos.Add(27)
        ListaModulos.Add(28)
        ListaModulos.Add(29)
        ListaModulos.Add(30)
        ListaModulos.Add(31)
        ListaModulos.Add(32)
        ListaModulos.Add(33)
        ListaModulos.Add(34)
        ListaModulos.Add(35)
        ModulosPorDisciplina.Add(461, ListaModulos)

        ' *** DISCIPLINAS ME ANTES DESCONTINUADAS
        ' ME Conhecimentos em Ciências

        If PKNovaDisciplinaMEConhecimentosCiencias = 0 Then Exit Sub

        ' Lista a disciplina com o número de aulas
        DisciplinasAtribuir.Add(PKNovaDisciplinaMEConhecimentosCiencias & "#15#0##14")

        ' These ME disciplines are keyed by the PK looked up earlier rather than a fixed code, and
        ' get Z=0 and an empty module list; a lookup returning p yields the entry p#15#0##14 and
        ' the key p.
        ModulosPorDisciplina.Add(PKNovaDisciplinaMEConhecimentosCiencias, New List(Of Integer))

        ' ME Aplicação de Normas e Critérios de Qualidade
        If PKNovaDisciplinaMEAplicacaoNormasqualidade = 0 Then Exit Sub

        ' Lista a disciplina com o número de aulas
        DisciplinasAtribuir.Add(PKNovaDisciplinaMEAplicacaoNormasqualidade & "#16#0##14")

        ' Each check repeats the same rule: a PK of 0 makes the method return, and the entries
        ' built so far are simply dropped, since both collections are local and nothing has been
        ' written yet.
        ModulosPorDisciplina.Add(PKNovaDisciplinaMEAplicacaoNormasqualidade, New List(Of Integer))

        ' ME Técnicas de Desenho 
        If PKNovaDisciplinaMETecnicasDesenho = 0 Then Exit Sub

        ' Lista a disciplina com o número de aulas
        DisciplinasAtribuir.Add(PKNovaDisciplinaMETecnicasDesenho & "#17#0##14")

        ModulosPorDisciplina.Add(PKNovaDisciplinaMETecnicasDesenho, New List(Of Integer))

        ' ME Tecnologias aplicadas
        If PKNovaDisciplinaMETecnologiasAplicadas = 0 Then Exit Sub

        ' Lista a disciplina com o número de aulas
        DisciplinasAtribuir.Add(PKNovaDisciplinaMETecnologiasAplicadas & "#18#0##14")

        ModulosPorDisciplina.Add(PKNovaDisciplinaMETecnologiasAplicadas, New List(Of Integer))

        ' *** Módulos de FCT
        DisciplinasAtribuir.Add("323#19#600##14")
        ' The FCT discipline 323, entry 323#19#600##14 and last of the Y sequence 1 to 19, takes
        ' the three module IDs resolved at the start, in the order I, II, III.
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(FCTI_PK)
        ListaModulos.Add(FCTII_PK)
        ListaModulos.Add(FCTIII_PK)
        ModulosPorDisciplina.Add(323, ListaModulos)


        ' Cria o Curso e devolve o ID do curso criado 
        PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, _
                                   NomeCurso, AnoInicial, Duracao, SistemaEnsino, NivelEnsino, DisciplinasAtribuir, ModulosPorDisciplina, CInt("523206"), "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012304")

        'Atualiza o Curso Com o PKAreaFormacaoUFCD, PKreferenciaUFCD, CodInterno

        sql_Q_Verifica = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        ' The UPDATE built above targets only the row whose PK_Curso equals the value
        ' CriaNovoCurso returned. It writes the codes ChildRun passed, 525 and 525089 as quoted
        ' text and 90046 as a number, plus CursoOficial = 1. It reuses the sql_Q_Verifica
        ' variable, whose earlier query text is no longer needed.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, sql_Q_Verifica, SQL.EmptyParam)

        ' *** Fim das inserções de Cursos


    End Sub

End Class
