' Adds four course templates to the database through the SubSonic provider named
' "SubSonicProvider", corrects one UFCD reference code on existing courses, and creates two UFCD
' areas, all as one update step tagged "2012.330". Each course builder first queries C_Curso for a
' course with the same name, starting year, duration, teaching system and level, and returns at
' once if one exists, so repeated runs leave an existing course untouched. Otherwise it fills a
' list of '#'-separated discipline descriptors and a dictionary from discipline key to module IDs.
' It passes both to Actualizacoes_Funcoes.CriaNovoCurso and then writes official codes onto the
' returned PK_Curso with a direct UPDATE. Run forwards the school key to the inherited MotherRun.
Imports GalmelioMais.Core
Imports SubSonic
Imports UpdatesProfissional

''' <summary>
''' Version overrides the base class, while CreatedOn and Run implement IUpdateBD. The four private
''' builders share no fields, so each call works only on its own locals and on the database, and one
''' builder returning early does not affect the next.
''' </summary>
Friend Class Prof_2012330
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Runs the steps in a fixed sequence: the video course, UFCD area 213 V2, the reference-code
    ''' correction, then the administrative, graphic design and thermal systems courses, and last
    ''' UFCD area 522 V2. Every step targets the provider named "SubSonicProvider", and each builder
    ''' may return without creating anything when its course already exists or a lookup gives 0.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Arguments map in order to CodigoInternoNovoCurso, AreaFormacaoUFCD and
        ' CodigoReferenciaUFCD. If the course gets created, it ends with CodigoInternoCurso 90054,
        ' AreaFormacaoUFCD '213' and CodigoReferenciaUFCD '213351'.
        CriaNovoCursoTecnicoVideo("SubSonicProvider", 90054, 213, 213351)
        ' The second argument is the same string that Version returns.
        AREA_UFCD_213_V2.CriaAreaUFCD_213_V2("SubSonicProvider", "2012.330")

        Dim strSql As String
        'Ajusta codigo referencia UFCD de cursos jáexistentes, devido a rectificação de um erro no código oficial de uma UFCD
        strSql = "UPDATE C_Curso SET CodigoReferenciaUFCD = '341027' WHERE (CodigoReferenciaUFCD = '341023') AND (CodigoInternoCurso IN (90006, -90006))"
        ' SQL.X runs the statement with no parameters against the provider's default connection
        ' string. A second run matches no rows, because the affected courses already hold
        ' '341027', so repeating the update step has no further effect. Both the positive and the
        ' negative internal code are covered by the IN list.
        SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSql, SQL.EmptyParam)

        ' Creates the course with CodigoInternoCurso 90055, AreaFormacaoUFCD 346 and
        ' CodigoReferenciaUFCD 346035, and only if no course of the same name and shape exists
        ' yet.
        CriaNovoCursoTecnicoAdministrativo("SubSonicProvider", 90055, 346, 346035)
        ' Uses area 213, like the video course, but with its own internal code 90056 and reference
        ' 213004.
        CriaNovoCursoTecnicoDesenhoGrafico("SubSonicProvider", 90056, 213, 213004)
        ' Internal code 90057 and reference 522348. The UFCD area 522 V2 is created after this
        ' course, not before it.
        CriaNovoCursoTecnicoInstaladorSistemasTermicos("SubSonicProvider", 90057, 522, 522348)

        ' Runs last, with the same version string as the area 213 call.
        AREA_UFCD_522_V2.CriaAreaUFCD_522_V2("SubSonicProvider", "2012.330")
    End Sub

    ''' <summary>
    ''' Builds and inserts the video course, then stamps its official codes. Flow: lookups for the
    ''' special disciplines and partnership modules, an existence check that ends the method when a
    ''' match is found, twenty descriptors with their module lists, and then CriaNovoCurso followed
    ''' by the UPDATE. The three trailing parameters reach only the final UPDATE. The reference
    ''' string given to CriaNovoCurso is a literal that matches the value ChildRun passes as
    ''' CodigoReferenciaUFCD.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoVideo(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        ' One descriptor per discipline, in the order they are added. Each first field must match
        ' a key in Modulos.
        Dim Disciplinas As New List(Of String)
        ' Reused as a scratch list. It is replaced with a new instance before each later
        ' discipline, so each dictionary entry keeps its own list.
        Dim ListaModulos As New List(Of Integer)
        ' Maps a discipline key to the module IDs attached to it. Dictionary.Add throws
        ' ArgumentException on a repeated key, so every key added below must be distinct.
        Dim Modulos As New Dictionary(Of Integer, List(Of Integer))
        ' Stays 0 unless CriaNovoCurso is reached, so the UPDATE only ever uses the value returned
        ' by that call.
        Dim PKCurso As Integer = 0


        ' Used both in the existence query and in CriaNovoCurso. Changing it in one place only
        ' would make every rerun miss the existing row and insert the course again.
        Dim Nome As String = "Técnico de Video (A Partir De 2015/2016)"
        ' AnoInicial, Duracao, PKSistemaEnsino and PKNivelEnsino are all part of the existence
        ' match as well as the values given to CriaNovoCurso.
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim PKSistemaEnsino As Integer = 2
        Dim PKNivelEnsino As Integer = 5
        ' Each of the four lookups resolves a discipline by a negative code. A result of 0 makes
        ' the method return before CriaNovoCurso, so no course is created in that run, and a later
        ' run can still create it because the existence check will find nothing.
        Dim pkCF1 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim pkCF2 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim pkCF3 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim pkPAP As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)


        ' These IDs are resolved before the existence check, so the lookups run even when the
        ' course already exists. They are used only for the partnership discipline 323 near the
        ' end.
        Dim ID_5 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim ID_6 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim ID_7 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)


        Dim strSql As String = ""
        strSql = "SELECT PK_Curso "
        strSql += "FROM C_Curso "
        ' Nome is inserted between single quotes and the numbers as text. A match needs all five
        ' columns to agree; courses that share a name but differ in year, duration, system or
        ' level do not block creation.
        strSql += "WHERE (Nome = '" & Nome & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & PKSistemaEnsino & ") AND (FK_NivelEnsino = " & PKNivelEnsino & ") "
        ' Grouping by PK_Curso gives one row per matching course, and only whether any row came
        ' back matters here.
        strSql += "GROUP BY PK_Curso"

        ' SQL.Q returns the result as a DataTable read from the provider's default connection
        ' string.
        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)

        ' Any existing match ends the method before anything is built or written. This is what
        ' makes rerunning the update step leave the video course alone.
        If dt.Rows.Count <> 0 Then Exit Sub

        ' Descriptor layout is five fields split by '#': the discipline key, a running position
        ' from 1 to 20, a number (320 here), an optional field left empty here, and a trailing
        ' code. For example, "578#1#320##13" has key 578, position 1 and an empty fourth field.
        Disciplinas.Add("578#1#320##13")
        ' These entries are module IDs used as written, with no lookup, unlike the lists built
        ' later through DaIDModuloPeloCodigoInterno.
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
        ' The key 578 matches the first field of the descriptor added just above. The same pairing
        ' is kept for every discipline below.
        Modulos.Add(578, ListaModulos)


        ' Positions 2 to 9 carry 21 in the fourth field, which is otherwise empty in this method.
        Disciplinas.Add("399#2#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(89)
        ListaModulos.Add(90)
        ListaModulos.Add(91)
        ListaModulos.Add(92)
        ListaModulos.Add(93)
        ListaModulos.Add(94)
        ListaModulos.Add(95)
        ListaModulos.Add(96)
        ListaModulos.Add(97)
        ' Nine literal IDs, from 89 to 97. The next discipline continues the run from 98.
        Modulos.Add(399, ListaModulos)

        Disciplinas.Add("331#3#220#21#13")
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
        Modulos.Add(331, ListaModulos)

        ' From here the module IDs come from DaIDModuloPeloCodigoInterno. For example, internal
        ' code 5010 is turned into whatever module ID it maps to in this database, so the stored
        ' values depend on that lookup, not on the literals.
        Disciplinas.Add("274#4#220#21#13")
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
        Modulos.Add(274, ListaModulos)

        ' Uses key 17. Dictionary keys are discipline keys and carry no ordering, so the sequence
        ' of disciplines is kept only by the Disciplinas list.
        Disciplinas.Add("17#5#220#21#13")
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
        Modulos.Add(17, ListaModulos)

        ' The internal codes for keys 401, 333, 275 and 20 come in blocks of six. Key 275 uses
        ' 4343–4348 and key 20 uses 4337–4342, so the blocks do not follow key order.
        Disciplinas.Add("401#6#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        Modulos.Add(401, ListaModulos)

        Disciplinas.Add("333#7#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        Modulos.Add(333, ListaModulos)

        Disciplinas.Add("275#8#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        Modulos.Add(275, ListaModulos)

        Disciplinas.Add("20#9#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        Modulos.Add(20, ListaModulos)


        ' The empty fourth field returns from this position on. It appears as "##" between the
        ' third and fifth fields.
        Disciplinas.Add("63#10#220##13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(107)
        ListaModulos.Add(108)
        ListaModulos.Add(109)
        ListaModulos.Add(110)
        ListaModulos.Add(111)
        ListaModulos.Add(112)
        Modulos.Add(63, ListaModulos)

        ' The third field drops to 100 here. The module IDs for key 810 are looked up from codes
        ' 2929–2934.
        Disciplinas.Add("810#11#100##13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        Modulos.Add(810, ListaModulos)

        Disciplinas.Add("241#12#140##13")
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
        ' The IDs are added in the order 124, 126, 127, 128, 125. List(Of Integer) keeps that
        ' order, so CriaNovoCurso receives 125 last.
        ListaModulos.Add(126)
        ListaModulos.Add(127)
        ListaModulos.Add(128)
        ListaModulos.Add(125)
        Modulos.Add(241, ListaModulos)

        ' The trailing field changes from 13 to 6 for positions 13 to 15. This list holds 27
        ' lookups: codes 2904–2906 followed by 4875–4898.
        Disciplinas.Add("316#13#100##6")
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
        Modulos.Add(316, ListaModulos)

        ' The codes are mixed rather than consecutive (5019, 5142, 5143, 1939, 5144–5147, 1944,
        ' 5148). The order given here is the order passed on.
        Disciplinas.Add("376#14#200##6")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148))
        Modulos.Add(376, ListaModulos)


        Disciplinas.Add("461#15#200##6")
        ListaModulos = New List(Of Integer)
        ' Sixteen literal IDs, from 20 to 35. The same block is reused for key 461 in every
        ' builder, though at different positions and third-field values.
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
        Modulos.Add(461, ListaModulos)

        'CF Técnico
        If pkCF1 = 0 Then Exit Sub
        ' Reached only when pkCF1 is nonzero. The descriptor is built from the looked-up key, so,
        ' for example, a key of 812 would give "812#16#0##14", paired with an empty module list.
        Disciplinas.Add(pkCF1 & "#16#0##14")
        Modulos.Add(pkCF1, New List(Of Integer))

        If pkCF2 = 0 Then Exit Sub
        ' If pkCF2 came back equal to pkCF1 or to any key already added, Dictionary.Add would
        ' throw here instead of returning.
        Disciplinas.Add(pkCF2 & "#17#0##14")
        Modulos.Add(pkCF2, New List(Of Integer))

        If pkCF3 = 0 Then Exit Sub
        Disciplinas.Add(pkCF3 & "#18#0##14")
        ' An empty list is stored, so this discipline reaches CriaNovoCurso with no modules, just
        ' like the other special entries.
        Modulos.Add(pkCF3, New List(Of Integer))

        'PAP
        If pkPAP = 0 Then Exit Sub
        Disciplinas.Add(pkPAP & "#19#0##14")
        ' The last guarded entry. Once past its check, every remaining step runs through to the
        ' UPDATE.
        Modulos.Add(pkPAP, New List(Of Integer))

        'Parceria
        Disciplinas.Add("323#20#600##14")
        ' Attaches the three module IDs resolved at the top of the method to discipline key 323,
        ' position 20, with 600 in the third field.
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(ID_5)
        ListaModulos.Add(ID_6)
        ListaModulos.Add(ID_7)
        Modulos.Add(323, ListaModulos)

        ' Creates the course from the twenty descriptors and the module map, and returns its
        ' PK_Curso. The literal "213351" and the version tag "V_2012330" are fixed here and do not
        ' come from the method's parameters.
        PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, PKSistemaEnsino, PKNivelEnsino, Disciplinas, Modulos, "213351" _
                                                      , "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012330")
        ' Writes the codes that CriaNovoCurso does not receive. With the ChildRun arguments this
        ' sets AreaFormacaoUFCD '213', CodigoReferenciaUFCD '213351', CursoOficial 1 and
        ' CodigoInternoCurso 90054 on the new row only.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        ' The statement goes through the same connection string as the existence check, so the
        ' next existence check sees the stamped row.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Follows the same flow as the video builder: lookups, existence check, descriptors,
    ''' CriaNovoCurso, then the UPDATE. Positions 1 to 12 and 16 to 20 are identical. Only positions
    ''' 13 to 15 differ: keys 234, 461 and 634 replace 316, 376 and 461.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAdministrativo(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim Disciplinas As New List(Of String)
        Dim ListaModulos As New List(Of Integer)
        Dim Modulos As New Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer = 0

        ' This exact name is the main key of the existence check, so it must stay identical to the
        ' text stored by CriaNovoCurso for reruns to skip creation.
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

        ' A matching course ends the method here. The earlier lookups for the CF, PAP and
        ' partnership IDs have already run but write nothing.
        If dt.Rows.Count <> 0 Then Exit Sub

        Disciplinas.Add("578#1#320##13")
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
        Modulos.Add(578, ListaModulos)


        Disciplinas.Add("399#2#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(89)
        ListaModulos.Add(90)
        ListaModulos.Add(91)
        ListaModulos.Add(92)
        ListaModulos.Add(93)
        ListaModulos.Add(94)
        ListaModulos.Add(95)
        ListaModulos.Add(96)
        ListaModulos.Add(97)
        Modulos.Add(399, ListaModulos)

        Disciplinas.Add("331#3#220#21#13")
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
        Modulos.Add(331, ListaModulos)

        Disciplinas.Add("274#4#220#21#13")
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
        Modulos.Add(274, ListaModulos)

        Disciplinas.Add("17#5#220#21#13")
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
        Modulos.Add(17, ListaModulos)

        Disciplinas.Add("401#6#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        Modulos.Add(401, ListaModulos)

        Disciplinas.Add("333#7#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        Modulos.Add(333, ListaModulos)

        Disciplinas.Add("275#8#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        Modulos.Add(275, ListaModulos)

        Disciplinas.Add("20#9#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        Modulos.Add(20, ListaModulos)


        Disciplinas.Add("63#10#220##13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(107)
        ListaModulos.Add(108)
        ListaModulos.Add(109)
        ListaModulos.Add(110)
        ListaModulos.Add(111)
        ListaModulos.Add(112)
        Modulos.Add(63, ListaModulos)

        Disciplinas.Add("810#11#100##13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        Modulos.Add(810, ListaModulos)

        Disciplinas.Add("241#12#140##13")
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
        Modulos.Add(241, ListaModulos)

        ' Key 234 takes eight literal IDs, from 36 to 43, with 200 in the third field. These IDs
        ' fill the gap between the 20–35 block and the 89 block used elsewhere.
        Disciplinas.Add("234#13#200##6")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(36)
        ListaModulos.Add(37)
        ListaModulos.Add(38)
        ListaModulos.Add(39)
        ListaModulos.Add(40)
        ListaModulos.Add(41)
        ListaModulos.Add(42)
        ListaModulos.Add(43)
        Modulos.Add(234, ListaModulos)

        ' Key 461 sits at position 14 here with 100 in the third field, while the video course has
        ' it at position 15 with 200. The module list is the same 20–35 block.
        Disciplinas.Add("461#14#100##6")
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
        Modulos.Add(461, ListaModulos)


        ' Key 634 resolves codes 1946–1953 in order, giving eight modules at position 15.
        Disciplinas.Add("634#15#200##6")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1946))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1947))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1948))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1949))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1950))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1951))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1952))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1953))
        Modulos.Add(634, ListaModulos)


        'CF Técnico
        If pkCF1 = 0 Then Exit Sub
        ' As in the other builders, a 0 from any CF or PAP lookup ends the method before this
        ' point, and nothing is written for this course.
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
        ' Uses the same partnership module IDs as every other builder, resolved from codes
        ' 4871–4873.
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(ID_5)
        ListaModulos.Add(ID_6)
        ListaModulos.Add(ID_7)
        Modulos.Add(323, ListaModulos)

        ' The reference literal "346035" matches the value ChildRun passes as CodigoReferenciaUFCD
        ' for this course.
        PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, PKSistemaEnsino, PKNivelEnsino, Disciplinas, Modulos, "346035" _
                                                      , "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012330")
        ' With the ChildRun arguments this stamps AreaFormacaoUFCD '346', CodigoReferenciaUFCD
        ' '346035' and CodigoInternoCurso 90055 onto the row returned by CriaNovoCurso.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
    End Sub


    ''' <summary>
    ''' Same pattern again, with positions 13 to 15 set to keys 354, 376 and 461. Key 376 uses the
    ''' same module list as in the video course, and key 461 carries 100 in the third field, as in
    ''' the administrative course.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDesenhoGrafico(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim Disciplinas As New List(Of String)
        Dim ListaModulos As New List(Of Integer)
        Dim Modulos As New Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer = 0

        ' The existence check compares this name exactly, accents included, so a change of
        ' spelling would let a rerun insert a second course.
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

        ' An early return here also skips the UPDATE, so an existing course keeps whatever codes
        ' it already has.
        If dt.Rows.Count <> 0 Then Exit Sub

        Disciplinas.Add("578#1#320##13")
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
        Modulos.Add(578, ListaModulos)


        Disciplinas.Add("399#2#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(89)
        ListaModulos.Add(90)
        ListaModulos.Add(91)
        ListaModulos.Add(92)
        ListaModulos.Add(93)
        ListaModulos.Add(94)
        ListaModulos.Add(95)
        ListaModulos.Add(96)
        ListaModulos.Add(97)
        Modulos.Add(399, ListaModulos)

        Disciplinas.Add("331#3#220#21#13")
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
        Modulos.Add(331, ListaModulos)

        Disciplinas.Add("274#4#220#21#13")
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
        Modulos.Add(274, ListaModulos)

        Disciplinas.Add("17#5#220#21#13")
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
        Modulos.Add(17, ListaModulos)

        Disciplinas.Add("401#6#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        Modulos.Add(401, ListaModulos)

        Disciplinas.Add("333#7#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        Modulos.Add(333, ListaModulos)

        Disciplinas.Add("275#8#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        Modulos.Add(275, ListaModulos)

        Disciplinas.Add("20#9#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        Modulos.Add(20, ListaModulos)


        Disciplinas.Add("63#10#220##13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(107)
        ListaModulos.Add(108)
        ListaModulos.Add(109)
        ListaModulos.Add(110)
        ListaModulos.Add(111)
        ListaModulos.Add(112)
        Modulos.Add(63, ListaModulos)

        Disciplinas.Add("810#11#100##13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        Modulos.Add(810, ListaModulos)

        Disciplinas.Add("241#12#140##13")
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
        Modulos.Add(241, ListaModulos)

        ' Key 354 resolves seven consecutive codes, from 1929 to 1935.
        Disciplinas.Add("354#13#200##6")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1929))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1930))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1931))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1932))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1933))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1934))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1935))
        Modulos.Add(354, ListaModulos)

        ' Identical to the video course's list for key 376, including the out-of-sequence codes
        ' 1939 and 1944.
        Disciplinas.Add("376#14#200##6")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148))
        Modulos.Add(376, ListaModulos)


        ' Position 15 with 100 in the third field. Only the third field and position of key 461
        ' differ between builders.
        Disciplinas.Add("461#15#100##6")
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
        Modulos.Add(461, ListaModulos)

        'CF Técnico
        If pkCF1 = 0 Then Exit Sub
        ' The guarded special entries keep positions 16 to 19 with 0 in the third field and 14 as
        ' the trailing code.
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
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(ID_5)
        ListaModulos.Add(ID_6)
        ListaModulos.Add(ID_7)
        Modulos.Add(323, ListaModulos)

        ' "213004" matches the CodigoReferenciaUFCD that ChildRun passes for this course. Both
        ' this course and the video course use area 213.
        PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, PKSistemaEnsino, PKNivelEnsino, Disciplinas, Modulos, "213004" _
                                                      , "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012330")
        ' Stamps CodigoInternoCurso 90056 and reference '213004' onto the new row, with
        ' AreaFormacaoUFCD '213'.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
    End Sub
    ''' <summary>
    ''' Same pattern, but with only two disciplines between positions 12 and 16: key 316 at position
    ''' 13 and key 461 at position 14. The CF entries still use positions 16 to 19, so no descriptor
    ''' has position 15 in this course.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoInstaladorSistemasTermicos(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim Disciplinas As New List(Of String)
        Dim ListaModulos As New List(Of Integer)
        Dim Modulos As New Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer = 0

        ' The existence check matches on this long name. The name and the four numeric fields
        ' together decide whether the course is created.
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

        ' An early return leaves the later area 522 step in ChildRun unaffected, because that call
        ' does not depend on this method.
        If dt.Rows.Count <> 0 Then Exit Sub

        Disciplinas.Add("578#1#320##13")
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
        Modulos.Add(578, ListaModulos)


        Disciplinas.Add("399#2#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(89)
        ListaModulos.Add(90)
        ListaModulos.Add(91)
        ListaModulos.Add(92)
        ListaModulos.Add(93)
        ListaModulos.Add(94)
        ListaModulos.Add(95)
        ListaModulos.Add(96)
        ListaModulos.Add(97)
        Modulos.Add(399, ListaModulos)

        Disciplinas.Add("331#3#220#21#13")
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
        Modulos.Add(331, ListaModulos)

        Disciplinas.Add("274#4#220#21#13")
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
        Modulos.Add(274, ListaModulos)

        Disciplinas.Add("17#5#220#21#13")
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
        Modulos.Add(17, ListaModulos)

        Disciplinas.Add("401#6#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        Modulos.Add(401, ListaModulos)

        Disciplinas.Add("333#7#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        Modulos.Add(333, ListaModulos)

        Disciplinas.Add("275#8#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        Modulos.Add(275, ListaModulos)

        Disciplinas.Add("20#9#220#21#13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        Modulos.Add(20, ListaModulos)


        Disciplinas.Add("63#10#220##13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(107)
        ListaModulos.Add(108)
        ListaModulos.Add(109)
        ListaModulos.Add(110)
        ListaModulos.Add(111)
        ListaModulos.Add(112)
        Modulos.Add(63, ListaModulos)

        Disciplinas.Add("810#11#100##13")
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        Modulos.Add(810, ListaModulos)

        Disciplinas.Add("241#12#140##13")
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
        Modulos.Add(241, ListaModulos)

        ' Same 27-module list as the video course's key 316, but with 200 in the third field
        ' instead of 100.
        Disciplinas.Add("316#13#200##6")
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
        Modulos.Add(316, ListaModulos)

        ' Key 461 carries 300 in the third field here, compared with 200 or 100 in the other
        ' builders, and sits at position 14.
        Disciplinas.Add("461#14#300##6")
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
        Modulos.Add(461, ListaModulos)


        'CF Técnico
        If pkCF1 = 0 Then Exit Sub
        ' Position 16 follows position 14 directly in this method.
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
        ' The partnership list is built fresh, like the others, so it shares no instance with the
        ' lists of the earlier disciplines.
        ListaModulos = New List(Of Integer)
        ListaModulos.Add(ID_5)
        ListaModulos.Add(ID_6)
        ListaModulos.Add(ID_7)
        Modulos.Add(323, ListaModulos)

        ' "522348" matches the reference ChildRun passes. This runs before ChildRun creates UFCD
        ' area 522 V2.
        PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, PKSistemaEnsino, PKNivelEnsino, Disciplinas, Modulos, "522348" _
                                                      , "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012330")
        ' Stamps AreaFormacaoUFCD '522', CodigoReferenciaUFCD '522348' and CodigoInternoCurso
        ' 90057 on the returned PK_Curso.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Returns the same tag as the version strings passed to both UFCD area creators in ChildRun.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.330"
    End Function

    ''' <summary>
    ''' Returns a fixed timestamp. A new DateTime with the same value is built on each call.
    ''' </summary>
    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2016, 7, 27, 10, 0, 0)
        End Get
    End Property

    ''' <summary>
    ''' Passes pkEscola unchanged to the inherited MotherRun, which lives in AtualizacaoHelper.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
