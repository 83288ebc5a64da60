Imports GalmelioMais.Core
Imports SubSonic
Imports UpdatesProfissional

''' <summary>
''' Update step 2012.330. It adds four official courses, each skipped when a course with the same
''' name and settings already exists. It also changes one UFCD reference code and loads the 213 and
''' 522 area data, so a rerun adds no second copy of a course that was fully created.
''' </summary>
Friend Class Prof_2012330
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' pkEscola is not used here. Every statement runs against the SubSonicProvider database with
    ''' no per-school filter. Steps run in the order written and each writes on its own. The four
    ''' new courses get internal codes 90054 to 90057, and both area loaders receive "2012.330", the
    ''' same string Version returns.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        CriaNovoCursoTecnicoVideo("SubSonicProvider", 90054, 213, 213351)
        AREA_UFCD_213_V2.CriaAreaUFCD_213_V2("SubSonicProvider", "2012.330")

        Dim strSql As String
        'Ajusta codigo referencia UFCD de cursos jáexistentes, devido a rectificação de um erro no código oficial de uma UFCD
        strSql = "UPDATE C_Curso SET CodigoReferenciaUFCD = '341027' WHERE (CodigoReferenciaUFCD = '341023') AND (CodigoInternoCurso IN (90006, -90006))"
        ' Only rows still holding '341023' change, so a second run updates nothing. Both 90006 and
        ' -90006 are matched as CodigoInternoCurso values, and no other course is touched.
        SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSql, SQL.EmptyParam)

        CriaNovoCursoTecnicoAdministrativo("SubSonicProvider", 90055, 346, 346035)
        CriaNovoCursoTecnicoDesenhoGrafico("SubSonicProvider", 90056, 213, 213004)
        CriaNovoCursoTecnicoInstaladorSistemasTermicos("SubSonicProvider", 90057, 522, 522348)

        AREA_UFCD_522_V2.CriaAreaUFCD_522_V2("SubSonicProvider", "2012.330")
    End Sub

    ''' <summary>
    ''' Creates the video course from a fixed list of 20 discipline entries unless it already
    ''' exists. After creation, the caller's AreaFormacaoUFCD, CodigoReferenciaUFCD and
    ''' CodigoInternoNovoCurso are written to the new row by a separate UPDATE.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoVideo(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim Disciplinas As New List(Of String)
        Dim DisciplinasSeriacao As New List(Of Integer)
        Dim Modulos As New Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer = 0


        ' This name is part of the existence key and is placed inside single quotes in the SQL
        ' above the check, so it must contain no apostrophe.
        Dim Nome As String = "Técnico de Video (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim PKSistemaEnsino As Integer = 2
        Dim PKNivelEnsino As Integer = 5
        ' These disciplines are found by fixed codes. Each result is checked for 0 only later,
        ' just before its entry is added at positions 16 to 19, so the lookups run even when the
        ' course already exists.
        Dim pkCF1 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim pkCF2 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim pkCF3 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim pkPAP As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)


        ' Module IDs for the three modules of discipline 323 at position 20. They are resolved
        ' before the existence check and, unlike pkCF1 to pkPAP, are not compared with 0.
        Dim ID_5 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim ID_6 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim ID_7 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)


        Dim strSql As String = ""
        strSql = "SELECT PK_Curso "
        strSql += "FROM C_Curso "
        ' The filter uses the same five values later passed to CriaNovoCurso, so a course that
        ' differs in any one of them is not treated as existing. GROUP BY only collapses repeated
        ' keys, and only the row count is read.
        strSql += "WHERE (Nome = '" & Nome & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & PKSistemaEnsino & ") AND (FK_NivelEnsino = " & PKNivelEnsino & ") "
        strSql += "GROUP BY PK_Curso"

        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)

        ' Any matching row counts as the course already being there, and then nothing is written.
        ' The match is on the exact Nome text, so editing the name makes a rerun insert a second
        ' course instead of skipping.
        If dt.Rows.Count <> 0 Then Exit Sub

        ' Each entry is a '#'-separated string: the discipline key, its position 1 to 20, then
        ' three more fields passed on as written. The key must be the number used with Modulos.Add
        ' after the block. The third fields total 3640 in every course in this file; here 320 + 9
        ' × 220 + 100 + 140 + 100 + 200 + 200 + 600 = 3640.
        Disciplinas.Add("578#1#320##13")
        ' The first block fills the list created at the declaration. Every later block must assign
        ' a new list first, because Modulos keeps the reference and a reused list would also
        ' change the modules already registered.
        DisciplinasSeriacao.Add(1)
        DisciplinasSeriacao.Add(2)
        DisciplinasSeriacao.Add(3)
        DisciplinasSeriacao.Add(4)
        DisciplinasSeriacao.Add(5)
        DisciplinasSeriacao.Add(6)
        DisciplinasSeriacao.Add(7)
        DisciplinasSeriacao.Add(8)
        DisciplinasSeriacao.Add(9)
        DisciplinasSeriacao.Add(10)
        DisciplinasSeriacao.Add(11)
        DisciplinasSeriacao.Add(12)
        Modulos.Add(578, DisciplinasSeriacao)


        Disciplinas.Add("399#2#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(89)
        DisciplinasSeriacao.Add(90)
        DisciplinasSeriacao.Add(91)
        DisciplinasSeriacao.Add(92)
        DisciplinasSeriacao.Add(93)
        DisciplinasSeriacao.Add(94)
        DisciplinasSeriacao.Add(95)
        DisciplinasSeriacao.Add(96)
        DisciplinasSeriacao.Add(97)
        Modulos.Add(399, DisciplinasSeriacao)

        Disciplinas.Add("331#3#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(98)
        DisciplinasSeriacao.Add(99)
        DisciplinasSeriacao.Add(100)
        DisciplinasSeriacao.Add(101)
        DisciplinasSeriacao.Add(102)
        DisciplinasSeriacao.Add(103)
        DisciplinasSeriacao.Add(104)
        DisciplinasSeriacao.Add(105)
        DisciplinasSeriacao.Add(106)
        Modulos.Add(331, DisciplinasSeriacao)

        Disciplinas.Add("274#4#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        ' These are internal module codes resolved through DaIDModuloPeloCodigoInterno, unlike the
        ' literal module IDs in the blocks above. A code must not be written as a literal ID, nor
        ' the reverse.
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
        Modulos.Add(274, DisciplinasSeriacao)

        Disciplinas.Add("17#5#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
        Modulos.Add(17, DisciplinasSeriacao)

        Disciplinas.Add("401#6#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        Modulos.Add(401, DisciplinasSeriacao)

        Disciplinas.Add("333#7#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        Modulos.Add(333, DisciplinasSeriacao)

        Disciplinas.Add("275#8#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        Modulos.Add(275, DisciplinasSeriacao)

        Disciplinas.Add("20#9#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        Modulos.Add(20, DisciplinasSeriacao)


        ' From position 10 on the fourth field is empty; only positions 2 to 9 carry 21. In all
        ' four courses the fifth field is 13 up to position 12, 6 for the course-specific
        ' positions from 13, and 14 for positions 16 to 20.
        Disciplinas.Add("63#10#220##13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(107)
        DisciplinasSeriacao.Add(108)
        DisciplinasSeriacao.Add(109)
        DisciplinasSeriacao.Add(110)
        DisciplinasSeriacao.Add(111)
        DisciplinasSeriacao.Add(112)
        Modulos.Add(63, DisciplinasSeriacao)

        Disciplinas.Add("810#11#100##13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        Modulos.Add(810, DisciplinasSeriacao)

        Disciplinas.Add("241#12#140##13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(113)
        DisciplinasSeriacao.Add(114)
        DisciplinasSeriacao.Add(115)
        DisciplinasSeriacao.Add(116)
        DisciplinasSeriacao.Add(117)
        DisciplinasSeriacao.Add(118)
        DisciplinasSeriacao.Add(119)
        DisciplinasSeriacao.Add(120)
        DisciplinasSeriacao.Add(121)
        DisciplinasSeriacao.Add(122)
        DisciplinasSeriacao.Add(123)
        DisciplinasSeriacao.Add(124)
        DisciplinasSeriacao.Add(126)
        DisciplinasSeriacao.Add(127)
        DisciplinasSeriacao.Add(128)
        ' 125 follows 128 in this list, and the list reaches CriaNovoCurso in the order built, so
        ' keep this order when editing.
        DisciplinasSeriacao.Add(125)
        Modulos.Add(241, DisciplinasSeriacao)

        ' Positions 13 to 15 are where the four courses differ. Positions 1 to 12 and 16 to 20 are
        ' written identically in all four methods.
        Disciplinas.Add("316#13#100##6")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898))
        Modulos.Add(316, DisciplinasSeriacao)

        Disciplinas.Add("376#14#200##6")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148))
        Modulos.Add(376, DisciplinasSeriacao)


        Disciplinas.Add("461#15#200##6")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(20)
        DisciplinasSeriacao.Add(21)
        DisciplinasSeriacao.Add(22)
        DisciplinasSeriacao.Add(23)
        DisciplinasSeriacao.Add(24)
        DisciplinasSeriacao.Add(25)
        DisciplinasSeriacao.Add(26)
        DisciplinasSeriacao.Add(27)
        DisciplinasSeriacao.Add(28)
        DisciplinasSeriacao.Add(29)
        DisciplinasSeriacao.Add(30)
        DisciplinasSeriacao.Add(31)
        DisciplinasSeriacao.Add(32)
        DisciplinasSeriacao.Add(33)
        DisciplinasSeriacao.Add(34)
        DisciplinasSeriacao.Add(35)
        Modulos.Add(461, DisciplinasSeriacao)

        'CF Técnico
        If pkCF1 = 0 Then Exit Sub
        ' A zero from the lookups at the top is treated as a missing discipline. The If before
        ' this line, and the ones for pkCF2, pkCF3 and pkPAP, leave the method before
        ' CriaNovoCurso, so the whole course is skipped rather than created without that entry.
        Disciplinas.Add(pkCF1 & "#16#0##14")
        ' Each Modulos key must equal the first field of its Disciplinas entry and be unique in
        ' the course. Dictionary.Add throws ArgumentException on a repeated key, so two lookups
        ' returning the same key, or one equal to a fixed key such as 323, end this method with an
        ' exception before anything is written.
        Modulos.Add(pkCF1, New List(Of Integer))

        If pkCF2 = 0 Then Exit Sub
        Disciplinas.Add(pkCF2 & "#17#0##14")
        Modulos.Add(pkCF2, New List(Of Integer))

        If pkCF3 = 0 Then Exit Sub
        Disciplinas.Add(pkCF3 & "#18#0##14")
        Modulos.Add(pkCF3, New List(Of Integer))

        'PAP
        If pkPAP = 0 Then Exit Sub
        Disciplinas.Add(pkPAP & "#19#0##14")
        Modulos.Add(pkPAP, New List(Of Integer))

        'Parceria
        Disciplinas.Add("323#20#600##14")
        ' Position 20 carries 600 in the third field and the three modules looked up at the top.
        ' It is reached only when all four lookups for positions 16 to 19 are non-zero.
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(ID_5)
        DisciplinasSeriacao.Add(ID_6)
        DisciplinasSeriacao.Add(ID_7)
        Modulos.Add(323, DisciplinasSeriacao)

        ' The literal "213351" must stay equal to the CodigoReferenciaUFCD that ChildRun passes
        ' in, because the UPDATE below writes that parameter to the same row. "V_2012330" is the
        ' Version string "2012.330" without the dot.
        PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, PKSistemaEnsino, PKNivelEnsino, Disciplinas, Modulos, "213351" _
                                                      , "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012330")
        ' This runs only after CriaNovoCurso has returned the new key. If this UPDATE fails, a
        ' rerun finds the course by name at the existence check and exits, so these four columns
        ' are not set again by this step. Values for this course: AreaFormacaoUFCD '213',
        ' CodigoReferenciaUFCD '213351', CursoOficial 1, CodigoInternoCurso 90054.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Same steps as the video course; only the name, positions 13 to 15 and the reference code
    ''' literal differ.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAdministrativo(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim Disciplinas As New List(Of String)
        Dim DisciplinasSeriacao As New List(Of Integer)
        Dim Modulos As New Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer = 0

        Dim Nome As String = "Técnico Administrativo (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim PKSistemaEnsino As Integer = 2
        Dim PKNivelEnsino As Integer = 5
        Dim pkCF1 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim pkCF2 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim pkCF3 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim pkPAP As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)


        Dim ID_5 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim ID_6 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim ID_7 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)


        Dim strSql As String = ""
        strSql = "SELECT PK_Curso "
        strSql += "FROM C_Curso "
        strSql += "WHERE (Nome = '" & Nome & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & PKSistemaEnsino & ") AND (FK_NivelEnsino = " & PKNivelEnsino & ") "
        strSql += "GROUP BY PK_Curso"

        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)

        ' An existing course with this exact name and settings ends the method with nothing
        ' written; renaming the Nome text defeats this check.
        If dt.Rows.Count <> 0 Then Exit Sub

        Disciplinas.Add("578#1#320##13")
        DisciplinasSeriacao.Add(1)
        DisciplinasSeriacao.Add(2)
        DisciplinasSeriacao.Add(3)
        DisciplinasSeriacao.Add(4)
        DisciplinasSeriacao.Add(5)
        DisciplinasSeriacao.Add(6)
        DisciplinasSeriacao.Add(7)
        DisciplinasSeriacao.Add(8)
        DisciplinasSeriacao.Add(9)
        DisciplinasSeriacao.Add(10)
        DisciplinasSeriacao.Add(11)
        DisciplinasSeriacao.Add(12)
        Modulos.Add(578, DisciplinasSeriacao)


        ' A new list is assigned before every block after the first, for the reason given at the
        ' first course.
        Disciplinas.Add("399#2#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(89)
        DisciplinasSeriacao.Add(90)
        DisciplinasSeriacao.Add(91)
        DisciplinasSeriacao.Add(92)
        DisciplinasSeriacao.Add(93)
        DisciplinasSeriacao.Add(94)
        DisciplinasSeriacao.Add(95)
        DisciplinasSeriacao.Add(96)
        DisciplinasSeriacao.Add(97)
        Modulos.Add(399, DisciplinasSeriacao)

        Disciplinas.Add("331#3#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(98)
        DisciplinasSeriacao.Add(99)
        DisciplinasSeriacao.Add(100)
        DisciplinasSeriacao.Add(101)
        DisciplinasSeriacao.Add(102)
        DisciplinasSeriacao.Add(103)
        DisciplinasSeriacao.Add(104)
        DisciplinasSeriacao.Add(105)
        DisciplinasSeriacao.Add(106)
        Modulos.Add(331, DisciplinasSeriacao)

        Disciplinas.Add("274#4#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
        Modulos.Add(274, DisciplinasSeriacao)

        Disciplinas.Add("17#5#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
        Modulos.Add(17, DisciplinasSeriacao)

        Disciplinas.Add("401#6#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        Modulos.Add(401, DisciplinasSeriacao)

        Disciplinas.Add("333#7#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        Modulos.Add(333, DisciplinasSeriacao)

        Disciplinas.Add("275#8#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        Modulos.Add(275, DisciplinasSeriacao)

        Disciplinas.Add("20#9#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        Modulos.Add(20, DisciplinasSeriacao)


        Disciplinas.Add("63#10#220##13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(107)
        DisciplinasSeriacao.Add(108)
        DisciplinasSeriacao.Add(109)
        DisciplinasSeriacao.Add(110)
        DisciplinasSeriacao.Add(111)
        DisciplinasSeriacao.Add(112)
        Modulos.Add(63, DisciplinasSeriacao)

        Disciplinas.Add("810#11#100##13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        Modulos.Add(810, DisciplinasSeriacao)

        Disciplinas.Add("241#12#140##13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(113)
        DisciplinasSeriacao.Add(114)
        DisciplinasSeriacao.Add(115)
        DisciplinasSeriacao.Add(116)
        DisciplinasSeriacao.Add(117)
        DisciplinasSeriacao.Add(118)
        DisciplinasSeriacao.Add(119)
        DisciplinasSeriacao.Add(120)
        DisciplinasSeriacao.Add(121)
        DisciplinasSeriacao.Add(122)
        DisciplinasSeriacao.Add(123)
        DisciplinasSeriacao.Add(124)
        DisciplinasSeriacao.Add(126)
        DisciplinasSeriacao.Add(127)
        DisciplinasSeriacao.Add(128)
        DisciplinasSeriacao.Add(125)
        Modulos.Add(241, DisciplinasSeriacao)

        ' The course-specific entries here give 200 + 100 + 200, so the total is 2540 + 500 + 600
        ' = 3640, matching the other courses.
        Disciplinas.Add("234#13#200##6")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(36)
        DisciplinasSeriacao.Add(37)
        DisciplinasSeriacao.Add(38)
        DisciplinasSeriacao.Add(39)
        DisciplinasSeriacao.Add(40)
        DisciplinasSeriacao.Add(41)
        DisciplinasSeriacao.Add(42)
        DisciplinasSeriacao.Add(43)
        Modulos.Add(234, DisciplinasSeriacao)

        Disciplinas.Add("461#14#100##6")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(20)
        DisciplinasSeriacao.Add(21)
        DisciplinasSeriacao.Add(22)
        DisciplinasSeriacao.Add(23)
        DisciplinasSeriacao.Add(24)
        DisciplinasSeriacao.Add(25)
        DisciplinasSeriacao.Add(26)
        DisciplinasSeriacao.Add(27)
        DisciplinasSeriacao.Add(28)
        DisciplinasSeriacao.Add(29)
        DisciplinasSeriacao.Add(30)
        DisciplinasSeriacao.Add(31)
        DisciplinasSeriacao.Add(32)
        DisciplinasSeriacao.Add(33)
        DisciplinasSeriacao.Add(34)
        DisciplinasSeriacao.Add(35)
        Modulos.Add(461, DisciplinasSeriacao)


        Disciplinas.Add("634#15#200##6")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1946))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1947))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1948))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1949))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1950))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1951))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1952))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1953))
        Modulos.Add(634, DisciplinasSeriacao)


        'CF Técnico
        If pkCF1 = 0 Then Exit Sub
        ' As in the video course, a zero lookup for any of positions 16 to 19 leaves the method
        ' before CriaNovoCurso, and the course is not created.
        Disciplinas.Add(pkCF1 & "#16#0##14")
        Modulos.Add(pkCF1, New List(Of Integer))

        If pkCF2 = 0 Then Exit Sub
        Disciplinas.Add(pkCF2 & "#17#0##14")
        Modulos.Add(pkCF2, New List(Of Integer))

        If pkCF3 = 0 Then Exit Sub
        Disciplinas.Add(pkCF3 & "#18#0##14")
        Modulos.Add(pkCF3, New List(Of Integer))

        'PAP
        If pkPAP = 0 Then Exit Sub
        Disciplinas.Add(pkPAP & "#19#0##14")
        Modulos.Add(pkPAP, New List(Of Integer))


        'Parceria
        Disciplinas.Add("323#20#600##14")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(ID_5)
        DisciplinasSeriacao.Add(ID_6)
        DisciplinasSeriacao.Add(ID_7)
        Modulos.Add(323, DisciplinasSeriacao)

        ' The literal "346035" must stay equal to the CodigoReferenciaUFCD passed by ChildRun,
        ' which the UPDATE below writes.
        PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, PKSistemaEnsino, PKNivelEnsino, Disciplinas, Modulos, "346035" _
                                                      , "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012330")
        ' Values for this course: AreaFormacaoUFCD '346', CodigoReferenciaUFCD '346035',
        ' CodigoInternoCurso 90055. If this fails after creation, a rerun skips the course and
        ' does not retry this UPDATE.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
    End Sub


    ''' <summary>
    ''' Same steps as the video course; positions 13 to 15 hold disciplines 354, 376 and 461.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDesenhoGrafico(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim Disciplinas As New List(Of String)
        Dim DisciplinasSeriacao As New List(Of Integer)
        Dim Modulos As New Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer = 0

        Dim Nome As String = "Técnico de Desenho Gráfico (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim PKSistemaEnsino As Integer = 2
        Dim PKNivelEnsino As Integer = 5
        Dim pkCF1 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim pkCF2 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim pkCF3 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim pkPAP As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)


        Dim ID_5 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim ID_6 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim ID_7 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)


        Dim strSql As String = ""
        strSql = "SELECT PK_Curso "
        strSql += "FROM C_Curso "
        strSql += "WHERE (Nome = '" & Nome & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & PKSistemaEnsino & ") AND (FK_NivelEnsino = " & PKNivelEnsino & ") "
        strSql += "GROUP BY PK_Curso"

        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)

        ' An existing course with this exact name and settings ends the method with nothing
        ' written.
        If dt.Rows.Count <> 0 Then Exit Sub

        Disciplinas.Add("578#1#320##13")
        DisciplinasSeriacao.Add(1)
        DisciplinasSeriacao.Add(2)
        DisciplinasSeriacao.Add(3)
        DisciplinasSeriacao.Add(4)
        DisciplinasSeriacao.Add(5)
        DisciplinasSeriacao.Add(6)
        DisciplinasSeriacao.Add(7)
        DisciplinasSeriacao.Add(8)
        DisciplinasSeriacao.Add(9)
        DisciplinasSeriacao.Add(10)
        DisciplinasSeriacao.Add(11)
        DisciplinasSeriacao.Add(12)
        Modulos.Add(578, DisciplinasSeriacao)


        Disciplinas.Add("399#2#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(89)
        DisciplinasSeriacao.Add(90)
        DisciplinasSeriacao.Add(91)
        DisciplinasSeriacao.Add(92)
        DisciplinasSeriacao.Add(93)
        DisciplinasSeriacao.Add(94)
        DisciplinasSeriacao.Add(95)
        DisciplinasSeriacao.Add(96)
        DisciplinasSeriacao.Add(97)
        Modulos.Add(399, DisciplinasSeriacao)

        Disciplinas.Add("331#3#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(98)
        DisciplinasSeriacao.Add(99)
        DisciplinasSeriacao.Add(100)
        DisciplinasSeriacao.Add(101)
        DisciplinasSeriacao.Add(102)
        DisciplinasSeriacao.Add(103)
        DisciplinasSeriacao.Add(104)
        DisciplinasSeriacao.Add(105)
        DisciplinasSeriacao.Add(106)
        Modulos.Add(331, DisciplinasSeriacao)

        Disciplinas.Add("274#4#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
        Modulos.Add(274, DisciplinasSeriacao)

        Disciplinas.Add("17#5#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
        Modulos.Add(17, DisciplinasSeriacao)

        Disciplinas.Add("401#6#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        Modulos.Add(401, DisciplinasSeriacao)

        Disciplinas.Add("333#7#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        Modulos.Add(333, DisciplinasSeriacao)

        Disciplinas.Add("275#8#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        Modulos.Add(275, DisciplinasSeriacao)

        Disciplinas.Add("20#9#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        Modulos.Add(20, DisciplinasSeriacao)


        Disciplinas.Add("63#10#220##13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(107)
        DisciplinasSeriacao.Add(108)
        DisciplinasSeriacao.Add(109)
        DisciplinasSeriacao.Add(110)
        DisciplinasSeriacao.Add(111)
        DisciplinasSeriacao.Add(112)
        Modulos.Add(63, DisciplinasSeriacao)

        Disciplinas.Add("810#11#100##13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        Modulos.Add(810, DisciplinasSeriacao)

        Disciplinas.Add("241#12#140##13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(113)
        DisciplinasSeriacao.Add(114)
        DisciplinasSeriacao.Add(115)
        DisciplinasSeriacao.Add(116)
        DisciplinasSeriacao.Add(117)
        DisciplinasSeriacao.Add(118)
        DisciplinasSeriacao.Add(119)
        DisciplinasSeriacao.Add(120)
        DisciplinasSeriacao.Add(121)
        DisciplinasSeriacao.Add(122)
        DisciplinasSeriacao.Add(123)
        DisciplinasSeriacao.Add(124)
        DisciplinasSeriacao.Add(126)
        DisciplinasSeriacao.Add(127)
        DisciplinasSeriacao.Add(128)
        DisciplinasSeriacao.Add(125)
        Modulos.Add(241, DisciplinasSeriacao)

        ' The course-specific entries here give 200 + 200 + 100, so the total stays 2540 + 500 +
        ' 600 = 3640.
        Disciplinas.Add("354#13#200##6")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1929))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1930))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1931))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1932))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1933))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1934))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1935))
        Modulos.Add(354, DisciplinasSeriacao)

        Disciplinas.Add("376#14#200##6")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148))
        Modulos.Add(376, DisciplinasSeriacao)


        Disciplinas.Add("461#15#100##6")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(20)
        DisciplinasSeriacao.Add(21)
        DisciplinasSeriacao.Add(22)
        DisciplinasSeriacao.Add(23)
        DisciplinasSeriacao.Add(24)
        DisciplinasSeriacao.Add(25)
        DisciplinasSeriacao.Add(26)
        DisciplinasSeriacao.Add(27)
        DisciplinasSeriacao.Add(28)
        DisciplinasSeriacao.Add(29)
        DisciplinasSeriacao.Add(30)
        DisciplinasSeriacao.Add(31)
        DisciplinasSeriacao.Add(32)
        DisciplinasSeriacao.Add(33)
        DisciplinasSeriacao.Add(34)
        DisciplinasSeriacao.Add(35)
        Modulos.Add(461, DisciplinasSeriacao)

        'CF Técnico
        If pkCF1 = 0 Then Exit Sub
        ' A zero lookup for any of positions 16 to 19 leaves the method before CriaNovoCurso, and
        ' the course is not created.
        Disciplinas.Add(pkCF1 & "#16#0##14")
        Modulos.Add(pkCF1, New List(Of Integer))

        If pkCF2 = 0 Then Exit Sub
        Disciplinas.Add(pkCF2 & "#17#0##14")
        Modulos.Add(pkCF2, New List(Of Integer))

        If pkCF3 = 0 Then Exit Sub
        Disciplinas.Add(pkCF3 & "#18#0##14")
        Modulos.Add(pkCF3, New List(Of Integer))

        'PAP
        If pkPAP = 0 Then Exit Sub
        Disciplinas.Add(pkPAP & "#19#0##14")
        Modulos.Add(pkPAP, New List(Of Integer))

        'Parceria
        Disciplinas.Add("323#20#600##14")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(ID_5)
        DisciplinasSeriacao.Add(ID_6)
        DisciplinasSeriacao.Add(ID_7)
        Modulos.Add(323, DisciplinasSeriacao)

        ' The literal "213004" must stay equal to the CodigoReferenciaUFCD passed by ChildRun,
        ' which the UPDATE below writes.
        PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, PKSistemaEnsino, PKNivelEnsino, Disciplinas, Modulos, "213004" _
                                                      , "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012330")
        ' Values for this course: AreaFormacaoUFCD '213', CodigoReferenciaUFCD '213004',
        ' CodigoInternoCurso 90056.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
    End Sub
    ''' <summary>
    ''' Same steps as the video course, but with only two course-specific entries, at positions 13
    ''' and 14, before the shared entries from 16.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoInstaladorSistemasTermicos(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim Disciplinas As New List(Of String)
        Dim DisciplinasSeriacao As New List(Of Integer)
        Dim Modulos As New Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer = 0

        Dim Nome As String = "Técnico Instalador de Sistemas Térmicos de Energias Renováveis (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim PKSistemaEnsino As Integer = 2
        Dim PKNivelEnsino As Integer = 5
        Dim pkCF1 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim pkCF2 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim pkCF3 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim pkPAP As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)


        Dim ID_5 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim ID_6 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim ID_7 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)


        Dim strSql As String = ""
        strSql = "SELECT PK_Curso "
        strSql += "FROM C_Curso "
        strSql += "WHERE (Nome = '" & Nome & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & PKSistemaEnsino & ") AND (FK_NivelEnsino = " & PKNivelEnsino & ") "
        strSql += "GROUP BY PK_Curso"

        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)

        ' An existing course with this exact name and settings ends the method with nothing
        ' written.
        If dt.Rows.Count <> 0 Then Exit Sub

        Disciplinas.Add("578#1#320##13")
        DisciplinasSeriacao.Add(1)
        DisciplinasSeriacao.Add(2)
        DisciplinasSeriacao.Add(3)
        DisciplinasSeriacao.Add(4)
        DisciplinasSeriacao.Add(5)
        DisciplinasSeriacao.Add(6)
        DisciplinasSeriacao.Add(7)
        DisciplinasSeriacao.Add(8)
        DisciplinasSeriacao.Add(9)
        DisciplinasSeriacao.Add(10)
        DisciplinasSeriacao.Add(11)
        DisciplinasSeriacao.Add(12)
        Modulos.Add(578, DisciplinasSeriacao)


        Disciplinas.Add("399#2#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(89)
        DisciplinasSeriacao.Add(90)
        DisciplinasSeriacao.Add(91)
        DisciplinasSeriacao.Add(92)
        DisciplinasSeriacao.Add(93)
        DisciplinasSeriacao.Add(94)
        DisciplinasSeriacao.Add(95)
        DisciplinasSeriacao.Add(96)
        DisciplinasSeriacao.Add(97)
        Modulos.Add(399, DisciplinasSeriacao)

        Disciplinas.Add("331#3#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(98)
        DisciplinasSeriacao.Add(99)
        DisciplinasSeriacao.Add(100)
        DisciplinasSeriacao.Add(101)
        DisciplinasSeriacao.Add(102)
        DisciplinasSeriacao.Add(103)
        DisciplinasSeriacao.Add(104)
        DisciplinasSeriacao.Add(105)
        DisciplinasSeriacao.Add(106)
        Modulos.Add(331, DisciplinasSeriacao)

        Disciplinas.Add("274#4#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
        Modulos.Add(274, DisciplinasSeriacao)

        Disciplinas.Add("17#5#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
        Modulos.Add(17, DisciplinasSeriacao)

        Disciplinas.Add("401#6#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        Modulos.Add(401, DisciplinasSeriacao)

        Disciplinas.Add("333#7#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        Modulos.Add(333, DisciplinasSeriacao)

        Disciplinas.Add("275#8#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        Modulos.Add(275, DisciplinasSeriacao)

        Disciplinas.Add("20#9#220#21#13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        Modulos.Add(20, DisciplinasSeriacao)


        Disciplinas.Add("63#10#220##13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(107)
        DisciplinasSeriacao.Add(108)
        DisciplinasSeriacao.Add(109)
        DisciplinasSeriacao.Add(110)
        DisciplinasSeriacao.Add(111)
        DisciplinasSeriacao.Add(112)
        Modulos.Add(63, DisciplinasSeriacao)

        Disciplinas.Add("810#11#100##13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        Modulos.Add(810, DisciplinasSeriacao)

        Disciplinas.Add("241#12#140##13")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(113)
        DisciplinasSeriacao.Add(114)
        DisciplinasSeriacao.Add(115)
        DisciplinasSeriacao.Add(116)
        DisciplinasSeriacao.Add(117)
        DisciplinasSeriacao.Add(118)
        DisciplinasSeriacao.Add(119)
        DisciplinasSeriacao.Add(120)
        DisciplinasSeriacao.Add(121)
        DisciplinasSeriacao.Add(122)
        DisciplinasSeriacao.Add(123)
        DisciplinasSeriacao.Add(124)
        DisciplinasSeriacao.Add(126)
        DisciplinasSeriacao.Add(127)
        DisciplinasSeriacao.Add(128)
        DisciplinasSeriacao.Add(125)
        Modulos.Add(241, DisciplinasSeriacao)

        ' This course has entries at 13 and 14 only. Discipline 461 carries 300 here, so the total
        ' stays 2540 + 200 + 300 + 600 = 3640.
        Disciplinas.Add("316#13#200##6")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897))
        DisciplinasSeriacao.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898))
        Modulos.Add(316, DisciplinasSeriacao)

        ' The same discipline 461 with the same 16 modules appears in all four courses; only its
        ' position and third field change.
        Disciplinas.Add("461#14#300##6")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(20)
        DisciplinasSeriacao.Add(21)
        DisciplinasSeriacao.Add(22)
        DisciplinasSeriacao.Add(23)
        DisciplinasSeriacao.Add(24)
        DisciplinasSeriacao.Add(25)
        DisciplinasSeriacao.Add(26)
        DisciplinasSeriacao.Add(27)
        DisciplinasSeriacao.Add(28)
        DisciplinasSeriacao.Add(29)
        DisciplinasSeriacao.Add(30)
        DisciplinasSeriacao.Add(31)
        DisciplinasSeriacao.Add(32)
        DisciplinasSeriacao.Add(33)
        DisciplinasSeriacao.Add(34)
        DisciplinasSeriacao.Add(35)
        Modulos.Add(461, DisciplinasSeriacao)


        'CF Técnico
        If pkCF1 = 0 Then Exit Sub
        ' A zero lookup for any of positions 16 to 19 leaves the method before CriaNovoCurso, and
        ' the course is not created.
        Disciplinas.Add(pkCF1 & "#16#0##14")
        Modulos.Add(pkCF1, New List(Of Integer))

        If pkCF2 = 0 Then Exit Sub
        Disciplinas.Add(pkCF2 & "#17#0##14")
        Modulos.Add(pkCF2, New List(Of Integer))

        If pkCF3 = 0 Then Exit Sub
        Disciplinas.Add(pkCF3 & "#18#0##14")
        Modulos.Add(pkCF3, New List(Of Integer))

        'PAP
        If pkPAP = 0 Then Exit Sub
        Disciplinas.Add(pkPAP & "#19#0##14")
        Modulos.Add(pkPAP, New List(Of Integer))

        'Parceria
        Disciplinas.Add("323#20#600##14")
        DisciplinasSeriacao = New List(Of Integer)
        DisciplinasSeriacao.Add(ID_5)
        DisciplinasSeriacao.Add(ID_6)
        DisciplinasSeriacao.Add(ID_7)
        Modulos.Add(323, DisciplinasSeriacao)

        ' The literal "522348" must stay equal to the CodigoReferenciaUFCD passed by ChildRun,
        ' which the UPDATE below writes.
        PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, PKSistemaEnsino, PKNivelEnsino, Disciplinas, Modulos, "522348" _
                                                      , "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012330")
        ' Values for this course: AreaFormacaoUFCD '522', CodigoReferenciaUFCD '522348',
        ' CodigoInternoCurso 90057.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' This must equal the string passed to both area loaders in ChildRun and agree with
    ''' "V_2012330" given to CriaNovoCurso.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.330"
    End Function

    ''' <summary>
    ''' A fixed value, not the time the update runs, so it is the same on every run.
    ''' </summary>
    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2016, 7, 27, 10, 0, 0)
        End Get
    End Property

    ''' <summary>
    ''' The IUpdateBD entry point. It hands pkEscola unchanged to the inherited MotherRun.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
