' Creates one course study plan in the database, then runs a UFCD area update tagged with this
' class's version string. ChildRun first calls the course builder, which looks for an existing
' course with the same name, start year, duration, teaching system and level, and returns at once
' if it finds one. Otherwise it builds an ordered list of '#'-separated subject descriptors and a
' dictionary of module IDs for each subject. It passes both to CriaNovoCurso, which returns the
' new course key, and then updates that course row with the UFCD area, reference code, official
' flag and internal code. Run, the interface entry point, only forwards to MotherRun in the base
' class.
Imports GalmelioMais.Core


''' <summary>
''' Update step exposed through IUpdateBD; its course and area work happens in ChildRun, and Version
''' supplies the tag passed to the area update.
''' </summary>
Friend Class Prof_2012391
    Inherits AtualizacaoHelper
    Implements IUpdateBD

#Region "IUpdateBD Members"
    ''' <summary>
    ''' Course creation runs before the area update. The three numbers travel on: 90090 and 521 go
    ''' only into the final UPDATE, and 521053 goes both to CriaNovoCurso and into that UPDATE.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        CriaNovoCursoTecnicoComunicacaoServicoDigital("SubSonicProvider", 90090, 521, 521053)
        UpdatesProfissional.AREA_UFCD_521_V2.CriaAreaUFCD_521_V2("SubSonicProvider", Version)
    End Sub
    ''' <summary>
    ''' Every early exit happens before CriaNovoCurso is called, so an exit leaves nothing written.
    ''' Reaching the end creates the course and then patches its row.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoComunicacaoServicoDigital(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)

        Dim ListaDisciplinas As New List(Of String)
        Dim ListaModulos As New List(Of Integer)
        ' Key is the subject ID, which is also the first field of the matching ListaDisciplinas entry.
        ' Dictionary.Add throws on a repeated key, so no subject may appear twice.
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))

        ' Stays 0 until CriaNovoCurso returns, and is only read by the closing UPDATE.
        Dim Curso_ID As Integer = 0
        ' These five values make up the existence key used in the check below. Changing any of
        ' them makes the check miss a course created by an earlier run, so a second course would
        ' be built.
        Dim NomeCurso As String = "Técnico/a de Planeamento Industrial de Metalurgia e Metalomecânica (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5

        ' Four subject keys are looked up by negative codes. A result of 0 for any of them makes
        ' the method return further down, before the course is created.
        Dim Area_Cientifica_ME As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim Area_Tecnica_ME As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PFC_OFC_ME As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim Prova_Aptidao_ME As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' Three module IDs are resolved up front. They are used only by the last subject, 323.
        Dim PRA_M55_ID As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim PRC_M52_ID As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim PRC_M64_ID As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)


        Dim Query As String = ""
        'Verificação Inicial se o Curso já existe 
        Query = "SELECT PK_Curso "
        Query += "FROM C_Curso "
        ' With the values above, the filter becomes AnoInicial = 10 AND Duracao = 3 AND
        ' FK_SistemaEnsino = 2 AND FK_NivelEnsino = 5, plus the exact course name.
        Query += "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") "
        ' Grouping leaves one row per course key. Only whether any row comes back is checked next.
        Query += "GROUP BY PK_Curso"

        Dim DT As DataTable = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, Query, SQL.EmptyParam)
        ' Any matching row means the course already exists, so a rerun of this step does nothing.
        If DT.Rows.Count <> 0 Then
            Exit Sub
        End If

        'Adiciona as classes a associar ao novo Plano de Estudo
        'REGRA----> Lista de Classes
        'strClasses(i) = "ID_CLASSE_INTERNO#ORDEM#Nº_Tempos_Semanais#Nº_Tempos_Docente#Nº_max_Tempos_Seguidos#Nº_max_tempos_Seguidos_Área"

        ListaDisciplinas.Add("578#1#320##13")
        With ListaModulos
            ' These module IDs are resolved from internal codes 6086 to 6094, nine modules in this
            ' order.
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
        ' A repeated subject ID would throw here, after part of the list had been built.
        ModulosPorDisciplina.Add(578, ListaModulos)

        ListaDisciplinas.Add("399#2#220#21#13")
        ' A new list is needed for each subject. The dictionary holds the list object, so clearing
        ' and reusing one list would change every subject's modules at once.
        ListaModulos = New List(Of Integer)
        With ListaModulos
            ' Some subjects give module IDs as literal values instead of resolving internal codes,
            ' and these are passed on unchanged.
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
        ModulosPorDisciplina.Add(399, ListaModulos)


        ListaDisciplinas.Add("331#3#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ModulosPorDisciplina.Add(331, ListaModulos)

        ListaDisciplinas.Add("274#4#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ModulosPorDisciplina.Add(274, ListaModulos)


        ' Like the other entries with a fourth field, this one fills all five fields. The example
        ' 17#5#220#21#13 maps to the layout described above, field by field.
        ListaDisciplinas.Add("17#5#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ModulosPorDisciplina.Add(17, ListaModulos)


        ListaDisciplinas.Add("401#6#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        ModulosPorDisciplina.Add(401, ListaModulos)


        ListaDisciplinas.Add("333#7#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        End With
        ModulosPorDisciplina.Add(333, ListaModulos)


        ListaDisciplinas.Add("275#8#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        ModulosPorDisciplina.Add(275, ListaModulos)


        ListaDisciplinas.Add("20#9#220#21#13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        End With
        ModulosPorDisciplina.Add(20, ListaModulos)


        ' Subject 63 takes six literal module IDs, 107 to 112.
        ListaDisciplinas.Add("63#10#220##13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ModulosPorDisciplina.Add(63, ListaModulos)

        ListaDisciplinas.Add("810#11#100##13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        End With
        ModulosPorDisciplina.Add(810, ListaModulos)

        ListaDisciplinas.Add("241#12#140##13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
            ' List order is kept as written, so module 125 comes after 126, 127 and 128 in what
            ' CriaNovoCurso receives.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        ModulosPorDisciplina.Add(241, ListaModulos)

        ' This entry and those after it use 6 in the last field. The first thirteen subjects use
        ' 13.
        ListaDisciplinas.Add("316#13#100##6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            ' The codes here are not one run. They are 2904 to 2906, then 4875 to 4898, which
            ' gives 27 modules.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898))
        End With
        ModulosPorDisciplina.Add(316, ListaModulos)


        ListaDisciplinas.Add("354#14#200##6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1934))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1935))
        End With
        ModulosPorDisciplina.Add(354, ListaModulos)


        ListaDisciplinas.Add("461#15#300##6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ModulosPorDisciplina.Add(461, ListaModulos)

        ' Each looked-up subject is checked just before it is added. If, for example, the third
        ' lookup returned 0, subjects 16 and 17 would be in the lists, but the method would return
        ' without creating anything.
        If Area_Cientifica_ME = 0 Then Exit Sub
        ' The integer key is joined with text, so a lookup returning 812 would give
        ' "812#16#0##14". It is added with an empty module list.
        ListaDisciplinas.Add(Area_Cientifica_ME & "#16#0##14")
        ModulosPorDisciplina.Add(Area_Cientifica_ME, New List(Of Integer))


        If Area_Tecnica_ME = 0 Then Exit Sub
        ListaDisciplinas.Add(Area_Tecnica_ME & "#17#0##14")
        ModulosPorDisciplina.Add(Area_Tecnica_ME, New List(Of Integer))


        If PFC_OFC_ME = 0 Then Exit Sub
        ListaDisciplinas.Add(PFC_OFC_ME & "#18#0##14")
        ModulosPorDisciplina.Add(PFC_OFC_ME, New List(Of Integer))

        If Prova_Aptidao_ME = 0 Then Exit Sub
        ListaDisciplinas.Add(Prova_Aptidao_ME & "#19#0##14")
        ModulosPorDisciplina.Add(Prova_Aptidao_ME, New List(Of Integer))

        ' The last subject, order 20, takes the three modules resolved near the top of the method.
        ListaDisciplinas.Add("323#20#600##14")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(PRA_M55_ID)
            .Add(PRC_M52_ID)
            .Add(PRC_M64_ID)
        End With
        ModulosPorDisciplina.Add(323, ListaModulos)

        ' The dictionary is passed along with the list, so each descriptor's first field must
        ' match a key in it. The returned value becomes the key that the next UPDATE targets.
        Curso_ID = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, SistemaEnsino, NivelEnsino, ListaDisciplinas, ModulosPorDisciplina, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012391")

        ' With ChildRun's arguments, this sets AreaFormacaoUFCD to '521' and CodigoReferenciaUFCD
        ' to '521053' as quoted text, and CodigoInternoCurso to 90090 unquoted. It also marks the
        ' course as official.
        Query = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & Curso_ID & ")"
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, Query, SQL.EmptyParam)
    End Sub
    ''' <summary>
    ''' The same string is passed to the UFCD area update in ChildRun.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.391"
    End Function
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        'data e hora de "aprovação/teste" da app em produção
        Get
            ' A fixed value, the same on every call.
            Return New DateTime(2017, 8, 18, 14, 45, 0)
        End Get

    End Property
    ''' <summary>
    ''' Interface entry point. It hands pkEscola to the base class's MotherRun without doing
    ''' anything else here.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub


#End Region
End Class
