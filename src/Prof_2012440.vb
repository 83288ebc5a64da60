' Adds a new professional course, with its ordered disciplines and their modules, and then creates
' the UFCD set for area 342 when the database has area 342 rows but none with reference 342360.
' ChildRun calls CriaNovoCursoComunicacaoMarketingRelPub first, with internal code 90095, area 342
' and reference 342360, and only then runs the two area queries. The course builder fills a list
' of '#'-separated discipline strings and a dictionary from discipline key to module IDs in the
' same order. It hands both to Actualizacoes_Funcoes.CriaNovoCurso and then writes the UFCD area,
' reference, official flag and internal code onto the new row. Both the course step and the area
' step query the database first and exit when their target rows are already there.
Imports GalmelioMais.Core.SQL
Imports SubSonic

Class Prof_2012440
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Identifies this update to the AtualizacaoHelper base; each of the update classes here
    ''' returns its own distinct string.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.440"
    End Function

    ''' <summary>
    ''' Fixed creation timestamp required by IUpdateBD; it is a constant and does not reflect when
    ''' the update runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2018, 5, 7, 10, 45, 0)
        End Get
    End Property

    ''' <summary>
    ''' Entry point for IUpdateBD; it passes the school key straight to the inherited MotherRun,
    ''' while ChildRun below holds the work specific to this update.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' pkEscola matches the base signature but is not used here; every step targets the
    ''' "SubSonicProvider" database.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' This runs before the area checks below, so the course is attempted even when those
        ' checks end ChildRun early; the arguments are the internal course code, UFCD area and
        ' UFCD reference that are later written onto the course row.
        CriaNovoCursoComunicacaoMarketingRelPub("SubSonicProvider", 90095, 342, 342360)

        Dim SQL As String = ""

        ' Only the row count matters: any row with area code '342' means the area exists in some
        ' form, and GROUP BY just collapses repeated keys.
        SQL = "SELECT PK_Curso_UFCD_Profissional " & _
                "FROM C_Cursos_UFCD_Profissional " & _
                "WHERE (CodigoArea = '342') " & _
                "GROUP BY PK_Curso_UFCD_Profissional"

        ' When there are no area 342 rows at all, leave without creating the area set.
        If Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, EmptyParam).Rows.Count = 0 Then Exit Sub

        ' Narrows the same query to reference '342360'; area and reference are compared as text.
        SQL = "SELECT PK_Curso_UFCD_Profissional " & _
                "FROM C_Cursos_UFCD_Profissional " & _
                "WHERE (CodigoArea = '342') AND (CodigoReferencia = '342360') " & _
                "GROUP BY PK_Curso_UFCD_Profissional"

        ' The creation call is reached only when area 342 is present and reference 342360 is
        ' absent; if the reference is already there, stop so the set is not created twice.
        If Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, EmptyParam).Rows.Count <> 0 Then Exit Sub

        ' Builds the area 342 UFCD set; the second argument is the label of this update.
        UpdatesProfissional.AREA_UFCD_342_V2.CriaAreaUFCD_342_V2("SubSonicProvider", "Atualização 2012.440")

    End Sub

    ''' <summary>
    ''' Cria o novo curso de Técnico de Comunicação - Marketing, Relações Públicas e Publicidade (A Partir De 2015/2016)
    ''' </summary>
    Private Sub CriaNovoCursoComunicacaoMarketingRelPub(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)

        ' Each entry is a '#'-separated string whose first field is the discipline key also used
        ' in ModulosDeCadaDisciplina and whose second field is its position, 1 to 20 in order;
        ' CriaNovoCurso reads the remaining fields. For example, "399#2#220#21#13" is discipline
        ' 399 at position 2.
        Dim ArrayDisciplinas As New List(Of String)
        ' Working list; before each discipline after the first it is replaced by a new List,
        ' because the dictionary keeps a reference and refilling the same list would give every
        ' discipline the same modules.
        Dim ModulosDaDisciplina As New List(Of Integer)
        ' Maps each discipline key to its ordered module IDs; Dictionary.Add throws on a repeated
        ' key, so every key must be distinct, including the four looked up below.
        Dim ModulosDeCadaDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim CursoComECTS As Integer = 0

        ' These five values identify the course in the existence check and are also passed to
        ' CriaNovoCurso, so changing one here changes both.
        Dim NomeCurso As String = "Técnico de Comunicação - Marketing, Relações Públicas e Publicidade (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2
        Dim FK_NivelEnsino As Integer = 5
        Dim codDisciplinaFCT As Integer = 0, codDisciplinaPAP As Integer = 0, codDisciplinaMAP As Integer = 0
        Dim codDisciplinaPAI As Integer = 0

        ' Looks up the four special disciplines by their negative codes; a result of 0 is treated
        ' below as not found and stops the method before anything is created.
        codDisciplinaFCT = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        codDisciplinaPAP = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        codDisciplinaMAP = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        codDisciplinaPAI = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        'FORMANDO
        Dim pkModuloFormando As Integer = 0, pkModuloAxial As Integer = 0, pkModuloEmpr As Integer = 0

        ' Module IDs for the last discipline (323), resolved by internal code before the existence
        ' check runs.
        pkModuloFormando = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        pkModuloAxial = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        pkModuloEmpr = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        Dim sql As String = ""

        sql = "SELECT PK_Curso "
        sql &= "FROM C_Curso "
        ' The course counts as existing only if all five attributes match; the name goes inside
        ' single quotes in the text of the query.
        sql = sql & "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        sql &= "GROUP BY PK_Curso"

        Dim dt As DataTable
        dt = Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, EmptyParam)

        ' A match ends the method, so rerunning the update neither creates a second course nor
        ' repeats the final UPDATE.
        If dt.Rows.Count <> 0 Then Exit Sub

        ' Disciplinas que fazem parte do curso
        ArrayDisciplinas.Add("578#1#320##13")
        ' MAC
        With ModulosDaDisciplina
            ' Each internal code is resolved to a module ID one by one, and the IDs keep the order
            ' in which they are added; for this discipline that is codes 6086 to 6094.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))
        End With
        ModulosDeCadaDisciplina.Add(578, ModulosDaDisciplina)

        ArrayDisciplinas.Add("399#2#220#21#13")
        ' MEC I
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            ' Here the numbers are added as they stand, with no DaIDModuloPeloCodigoInterno
            ' lookup, unlike the blocks that resolve internal codes.
            .Add(89)
            .Add(90)
            .Add(91)
            .Add(92)
            .Add(93)
            .Add(94)
            .Add(95)
            .Add(96)
            .Add(97)

        End With
        ModulosDeCadaDisciplina.Add(399, ModulosDaDisciplina)

        'Redes Sociais II
        ArrayDisciplinas.Add("331#3#220#21#13")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(98)
            .Add(99)
            .Add(100)
            .Add(101)
            .Add(102)
            .Add(103)
            .Add(104)
            .Add(105)
            .Add(106)
        End With
        ModulosDeCadaDisciplina.Add(331, ModulosDaDisciplina)

        ' RFP
        ArrayDisciplinas.Add("274#4#220#21#13")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
        End With
        ModulosDeCadaDisciplina.Add(274, ModulosDaDisciplina)

        'CMRP
        ArrayDisciplinas.Add("17#5#220#21#13")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
        End With
        ModulosDeCadaDisciplina.Add(17, ModulosDaDisciplina)

        'FT
        ArrayDisciplinas.Add("401#6#220#21#13")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        ModulosDeCadaDisciplina.Add(401, ModulosDaDisciplina)

        'IGC
        ArrayDisciplinas.Add("333#7#220#21#13")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        End With
        ModulosDeCadaDisciplina.Add(333, ModulosDaDisciplina)

        'DI
        ArrayDisciplinas.Add("275#8#220#21#13")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        ModulosDeCadaDisciplina.Add(275, ModulosDaDisciplina)

        ' 3D
        ArrayDisciplinas.Add("20#9#220#21#13")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        End With
        ModulosDeCadaDisciplina.Add(20, ModulosDaDisciplina)

        'Imdl
        ArrayDisciplinas.Add("63#10#220##13")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)

        End With
        ModulosDeCadaDisciplina.Add(63, ModulosDaDisciplina)

        ' LE
        ArrayDisciplinas.Add("810#11#100##13")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        End With
        ModulosDeCadaDisciplina.Add(810, ModulosDaDisciplina)

        'Inglês Prof
        ArrayDisciplinas.Add("241#12#140##13")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(113)
            .Add(114)
            .Add(115)
            .Add(116)
            .Add(117)
            .Add(118)
            .Add(119)
            .Add(120)
            .Add(121)
            .Add(122)
            .Add(123)
            .Add(124)
            ' The list keeps the order written, so 125 follows 128 in the stored sequence.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        ModulosDeCadaDisciplina.Add(241, ModulosDaDisciplina)

        'TIC  
        ArrayDisciplinas.Add("376#13#200##6")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143))
            ' Codes 1939 and 1944 sit among the 514x codes, and the list keeps this mixed order.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148))

        End With
        ModulosDeCadaDisciplina.Add(376, ModulosDaDisciplina)


        ' AOC
        ArrayDisciplinas.Add("461#14#100##6")

        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(20)
            .Add(21)
            .Add(22)
            .Add(23)
            .Add(24)
            .Add(25)
            .Add(26)
            .Add(27)
            .Add(28)
            .Add(29)
            .Add(30)
            .Add(31)
            .Add(32)
            .Add(33)
            .Add(34)
            .Add(35)
        End With
        ModulosDeCadaDisciplina.Add(461, ModulosDaDisciplina)

        ' PI
        ArrayDisciplinas.Add("634#15#200##6")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1946))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1947))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1948))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1949))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1950))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1951))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1952))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1953))
        End With
        ModulosDeCadaDisciplina.Add(634, ModulosDaDisciplina)

        ' FCT
        If codDisciplinaFCT = 0 Then Exit Sub
        ' The four special disciplines take positions 16 to 19 with empty module lists. Each code
        ' is checked just before it is used, so a missing one exits after only the in-memory lists
        ' were built and nothing is written; if FCT resolves but PAP is 0, neither the course nor
        ' any of the four is created.
        ArrayDisciplinas.Add(codDisciplinaFCT & "#16#0##14")
        ModulosDeCadaDisciplina.Add(codDisciplinaFCT, New List(Of Integer))

        ' PAP
        If codDisciplinaPAP = 0 Then Exit Sub
        ArrayDisciplinas.Add(codDisciplinaPAP & "#17#0##14")
        ModulosDeCadaDisciplina.Add(codDisciplinaPAP, New List(Of Integer))

        ' MAP
        If codDisciplinaMAP = 0 Then Exit Sub
        ArrayDisciplinas.Add(codDisciplinaMAP & "#18#0##14")
        ModulosDeCadaDisciplina.Add(codDisciplinaMAP, New List(Of Integer))

        ' PAI
        If codDisciplinaPAI = 0 Then Exit Sub
        ArrayDisciplinas.Add(codDisciplinaPAI & "#19#0##14")
        ModulosDeCadaDisciplina.Add(codDisciplinaPAI, New List(Of Integer))

        ' Final discipline at position 20, holding the three modules resolved from codes 4871,
        ' 4872 and 4873.
        ArrayDisciplinas.Add("323#20#600##14")
        ModulosDaDisciplina = New List(Of Integer)
        With ModulosDaDisciplina
            .Add(pkModuloFormando)
            .Add(pkModuloAxial)
            .Add(pkModuloEmpr)
        End With
        ModulosDeCadaDisciplina.Add(323, ModulosDaDisciplina)

        Dim pkCurso As Integer
        ' Creates the course from the ordered discipline strings and the module map and returns
        ' its primary key; the two trailing strings are the portaria text and this update's tag.
        pkCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, ArrayDisciplinas, ModulosDeCadaDisciplina, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012440")

        ' With the values from ChildRun this sets AreaFormacaoUFCD = '342', CodigoReferenciaUFCD =
        ' '342360', CursoOficial = 1 and CodigoInternoCurso = 90095 on the row whose PK_Curso was
        ' just returned; the two UFCD codes are written as quoted text and the internal code as a
        ' number.
        sql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkCurso & ")"
        ' X performs the write on the same provider's connection, where Q was used for the reads.
        X(DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, EmptyParam)
    End Sub

End Class
