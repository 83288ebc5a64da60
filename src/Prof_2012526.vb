' Registers database update 2012.526, which creates the course "Técnico de Apoio Psicossocial (A
' Partir De 2017/2018)" with its disciplines and module lists, then runs the shared
' CriaAreaUFCD_762_V2 routine. Run hands off to the inherited MotherRun, and the overriding
' ChildRun calls the course builder and then the area routine, both against the SubSonicProvider
' connection. The builder first queries C_Curso and returns without writing if a matching course
' already exists, so repeated runs do not duplicate it. Otherwise it fills an ordered list of
' '#'-separated discipline strings and a dictionary from discipline key to module IDs. It passes
' both to CriaNovoCurso and then stamps the returned course row with its UFCD codes.
Imports System.Data
Imports GalmelioMais.Core
Imports SubSonic

Class Prof_2012526
Inherits AtualizacaoHelper
    Implements IUpdateBD
    ''' <summary>
    ''' Label passed to both CriaNovoCurso and CriaAreaUFCD_762_V2; it carries the same number that
    ''' Version returns, so keep the two in step.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.526"

    ''' <summary>
    ''' Version string of this update, matching the number in _LogVersao and in the class name.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.526"
    End Function


    ''' <summary>
    ''' Fixed creation timestamp exposed through IUpdateBD; it is the same on every run.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2019, 9, 23, 10, 50, 0) '23 de Setembro de 2019 10:50
        End Get
    End Property

    ''' <summary>
    ''' Entry point from IUpdateBD; it only forwards pkEscola to the inherited MotherRun, and
    ''' ChildRun below does not use pkEscola.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub


    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)


        ' The arguments set CodigoInternoNovoCurso to 90113, AreaFormacaoUFCD to 762 and
        ' CodigoReferenciaUFCD to 762374. An Exit Sub inside this call only leaves the course
        ' builder, so the area call below still runs whether the course was created, already
        ' existed or was skipped.
        CriaNovoCursoTecnicoApoioPsicossocial("SubSonicProvider", 90113, 762, 762374)

        UpdatesProfissional.AREA_UFCD_762_V2.CriaAreaUFCD_762_V2("SubSonicProvider", _LogVersao)


    End Sub


    ''' <summary>
    ''' Builds the course only when no row in C_Curso matches its name, starting year, duration,
    ''' system and level. Each string added to _ListaDisciplinas begins with the same integer used
    ''' as its key in _ListaConteudosPorDisciplina, and the strings reach CriaNovoCurso in the order
    ''' they are added.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoApoioPsicossocial(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        Dim _ListaDisciplinas As New List(Of String)

        Dim _ListaConteudosAreas As New List(Of Integer)
        Dim _ListaConteudosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim FK_Disciplina As Integer = 0

        ' These five values feed both the existence query and CriaNovoCurso, so changing one
        ' changes what counts as an existing course as well as what gets created.
        Dim NomeCurso As String = "Técnico de Apoio Psicossocial (A Partir De 2017/2018)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2
        Dim FK_NivelEnsino As Integer = 5


        ' Discipline primary keys looked up by code; further down, a result of 0 is treated as not
        ' found and stops the course from being created.
        Dim FK_DISCIPLINA_MIOS_PPSC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim FK_DISCIPLINA_TICO_PPSC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim FK_DISCIPLINA_OCUP_PPSC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim FK_DISCIPLINA_DIPROF_PPSC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' Module IDs resolved up front; they are used only in the list stored under key 323 at the
        ' end.
        Dim _ModulosConteudosPPendenteClistaMios As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim _ModulosConteudosPPendenteClistaTICO As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim _ModulosConteudosPPendenteClistaOCUP As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)



        Dim query As String = ""

        query = "SELECT PK_Curso "
        query += "FROM C_Curso "
        query += "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        query += "GROUP BY PK_Curso"

        ' GROUP BY PK_Curso yields one row per matching course, so any row at all means the course
        ' is already present.
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, query, GalmelioMais.Core.SQL.EmptyParam)

        ' Returning here makes the update repeatable, because a second run finds the course
        ' created by the first and writes nothing.
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If


        ' The leading 578 is the key under which this discipline's module list is stored below;
        ' CriaNovoCurso reads the rest of the string.
        _ListaDisciplinas.Add("578#1#320##13")

        ' _lModulos points to the same list object, so these Adds fill the list stored under 578.
        Dim _lModulos As List(Of Integer) = _ListaConteudosAreas


        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))
        _lModulos = Nothing

        ' The list for 578 now holds nine module IDs, one for each internal code from 6086 through
        ' 6094, resolved by DaIDModuloPeloCodigoInterno.
        _ListaConteudosPorDisciplina.Add(578, _ListaConteudosAreas)


        _ListaDisciplinas.Add("399#2#220#21#13")

        ' Each discipline needs a fresh list. The dictionary keeps a reference, so appending to
        ' the previous list would also change the module list already stored under 578.
        _ListaConteudosAreas = New List(Of Integer)
        ' Unlike the 578 block, these are literal module IDs (89 to 97) added directly, with no
        ' lookup by internal code.
        _ListaConteudosAreas.Add(89)
        _ListaConteudosAreas.Add(90)
        _ListaConteudosAreas.Add(91)
        _ListaConteudosAreas.Add(92)
        _ListaConteudosAreas.Add(93)
        _ListaConteudosAreas.Add(94)
        _ListaConteudosAreas.Add(95)
        _ListaConteudosAreas.Add(96)
        _ListaConteudosAreas.Add(97)
        ' Dictionary.Add throws if the key is already present, so every discipline key in this
        ' method has to be distinct, including the four looked up by code.
        _ListaConteudosPorDisciplina.Add(399, _ListaConteudosAreas)


        _ListaDisciplinas.Add("331#3#220#21#13")

        _ListaConteudosAreas = New List(Of Integer)
        _ListaConteudosAreas.Add(98)
        _ListaConteudosAreas.Add(99)
        _ListaConteudosAreas.Add(100)
        _ListaConteudosAreas.Add(101)
        _ListaConteudosAreas.Add(102)
        _ListaConteudosAreas.Add(103)
        _ListaConteudosAreas.Add(104)
        _ListaConteudosAreas.Add(105)
        _ListaConteudosAreas.Add(106)
        _ListaConteudosPorDisciplina.Add(331, _ListaConteudosAreas)

        _ListaDisciplinas.Add("274#4#220#21#13")

        _ListaConteudosAreas = New List(Of Integer)
        ' _lModulos is made an alias of the new list again, so its Adds land in the list stored
        ' under 274.
        _lModulos = _ListaConteudosAreas
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
        _ListaConteudosPorDisciplina.Add(274, _ListaConteudosAreas)


        _ListaDisciplinas.Add("17#5#220#21#13")


        _ListaConteudosAreas = New List(Of Integer)
        _lModulos = _ListaConteudosAreas

        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))

        _ListaConteudosPorDisciplina.Add(17, _ListaConteudosAreas)


        _ListaDisciplinas.Add("401#6#220#21#13")

        _ListaConteudosAreas = New List(Of Integer)
        _lModulos = _ListaConteudosAreas

        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        _ListaConteudosPorDisciplina.Add(401, _ListaConteudosAreas)

        _ListaDisciplinas.Add("333#7#220#21#13")

        _ListaConteudosAreas = New List(Of Integer)
        _lModulos = _ListaConteudosAreas
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        _ListaConteudosPorDisciplina.Add(333, _ListaConteudosAreas)

        _ListaDisciplinas.Add("275#8#220#21#13")

        _ListaConteudosAreas = New List(Of Integer)
        _lModulos = _ListaConteudosAreas
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        _ListaConteudosPorDisciplina.Add(275, _ListaConteudosAreas)

        _ListaDisciplinas.Add("20#9#220#21#13")

        _ListaConteudosAreas = New List(Of Integer)
        _lModulos = _ListaConteudosAreas
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        _ListaConteudosPorDisciplina.Add(20, _ListaConteudosAreas)


        _ListaDisciplinas.Add("63#10#220##13")

        _ListaConteudosAreas = New List(Of Integer)
        _lModulos = _ListaConteudosAreas
        _lModulos.Add(107)
        _lModulos.Add(108)
        _lModulos.Add(109)
        _lModulos.Add(110)
        _lModulos.Add(111)
        _lModulos.Add(112)
        _ListaConteudosPorDisciplina.Add(63, _ListaConteudosAreas)

        _ListaDisciplinas.Add("810#11#100##13")

        _ListaConteudosAreas = New List(Of Integer)
        _lModulos = _ListaConteudosAreas
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        _ListaConteudosPorDisciplina.Add(810, _ListaConteudosAreas)

        _ListaDisciplinas.Add("241#12#140##13")

        _ListaConteudosAreas = New List(Of Integer)
        _lModulos = _ListaConteudosAreas
        _lModulos.Add(113)
        _lModulos.Add(114)
        _lModulos.Add(115)
        _lModulos.Add(116)
        _lModulos.Add(117)
        _lModulos.Add(118)
        _lModulos.Add(119)
        _lModulos.Add(120)
        _lModulos.Add(121)
        _lModulos.Add(122)
        _lModulos.Add(123)
        _lModulos.Add(124)
        _lModulos.Add(126)
        _lModulos.Add(127)
        _lModulos.Add(128)
        ' IDs stay in insertion order, so 125 comes after 128 in this list.
        _lModulos.Add(125)
        _ListaConteudosPorDisciplina.Add(241, _ListaConteudosAreas)


        _ListaDisciplinas.Add("461#13#100##6")

        _ListaConteudosAreas = New List(Of Integer)
        _lModulos = _ListaConteudosAreas
        _lModulos.Add(20)
        _lModulos.Add(21)
        _lModulos.Add(22)
        _lModulos.Add(23)
        _lModulos.Add(24)
        _lModulos.Add(25)
        _lModulos.Add(26)
        _lModulos.Add(27)
        _lModulos.Add(28)
        _lModulos.Add(29)
        _lModulos.Add(30)
        _lModulos.Add(31)
        _lModulos.Add(32)
        _lModulos.Add(33)
        _lModulos.Add(34)
        _lModulos.Add(35)
        _ListaConteudosPorDisciplina.Add(461, _ListaConteudosAreas)


        _ListaDisciplinas.Add("631#14#200##6")

        _ListaConteudosAreas = New List(Of Integer)
        _lModulos = _ListaConteudosAreas
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3963))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3964))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3965))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3966))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3967))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3968))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3969))
        _ListaConteudosPorDisciplina.Add(631, _ListaConteudosAreas)

        _ListaDisciplinas.Add("693#15#200##6")

        _ListaConteudosAreas = New List(Of Integer)
        _lModulos = _ListaConteudosAreas
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3938))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3939))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3940))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3941))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3942))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3943))
        _lModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(3944))
        _ListaConteudosPorDisciplina.Add(693, _ListaConteudosAreas)


        ' Each of the four looked-up disciplines must exist. The first one that resolved to 0 ends
        ' the method before CriaNovoCurso, so no course row is written, and a later run tries
        ' again because the existence check still finds nothing.
        If FK_DISCIPLINA_MIOS_PPSC = 0 Then Exit Sub
        _ListaDisciplinas.Add(FK_DISCIPLINA_MIOS_PPSC & "#16#0##14")
        ' These disciplines get an empty module list, but they still receive a dictionary entry
        ' keyed by their looked-up primary key.
        _ListaConteudosPorDisciplina.Add(FK_DISCIPLINA_MIOS_PPSC, New List(Of Integer))

        If FK_DISCIPLINA_TICO_PPSC = 0 Then Exit Sub
        _ListaDisciplinas.Add(FK_DISCIPLINA_TICO_PPSC & "#17#0##14")
        _ListaConteudosPorDisciplina.Add(FK_DISCIPLINA_TICO_PPSC, New List(Of Integer))

        If FK_DISCIPLINA_OCUP_PPSC = 0 Then Exit Sub
        _ListaDisciplinas.Add(FK_DISCIPLINA_OCUP_PPSC & "#18#0##14")
        _ListaConteudosPorDisciplina.Add(FK_DISCIPLINA_OCUP_PPSC, New List(Of Integer))


        If FK_DISCIPLINA_DIPROF_PPSC = 0 Then Exit Sub
        _ListaDisciplinas.Add(FK_DISCIPLINA_DIPROF_PPSC & "#19#0##14")
        _ListaConteudosPorDisciplina.Add(FK_DISCIPLINA_DIPROF_PPSC, New List(Of Integer))


        _ListaDisciplinas.Add("323#20#600##14")

        _ListaConteudosAreas = New List(Of Integer)
        _lModulos = _ListaConteudosAreas
        _lModulos.Add(_ModulosConteudosPPendenteClistaMios)
        _lModulos.Add(_ModulosConteudosPPendenteClistaTICO)
        _lModulos.Add(_ModulosConteudosPPendenteClistaOCUP)
        _lModulos = Nothing
        ' Discipline 323 groups the three modules resolved from internal codes 4871, 4872 and 4873
        ' at the start of the method.
        _ListaConteudosPorDisciplina.Add(323, _ListaConteudosAreas)


        ' CriaNovoCurso receives the ordered discipline strings and the per-discipline module
        ' lists and returns the new course's primary key, which the UPDATE below uses to find the
        ' row.
        Dim IDNovoCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, _ListaDisciplinas, _ListaConteudosPorDisciplina, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", _LogVersao)


        'Area de Formacao, AreaFormacaoUFCD, CodigoReferenciaUFCD
        query = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & IDNovoCurso & ")"
        ' With the arguments passed by ChildRun, the statement sets AreaFormacaoUFCD = '762',
        ' CodigoReferenciaUFCD = '762374', CursoOficial = 1 and CodigoInternoCurso = 90113 where
        ' PK_Curso is the ID returned above. The first two values are written as quoted text and
        ' the internal code as a bare number.
        GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, query, GalmelioMais.Core.SQL.EmptyParam)



    End Sub

End Class
