' Registers a new official technical course with its disciplines and their modules, unless a
' course with the same name, initial year, duration, teaching system and level already exists.
' ChildRun passes a provider name and fixed codes to CriaNovoCursoTecnicoRefrigeracaoClimatizacao.
' That method resolves the keys of four special disciplines and three modules, then queries
' C_Curso. Only when the query finds no row does it build a list of '#'-separated discipline
' descriptors and a dictionary from each discipline key to its ordered module keys, and hand both
' to Actualizacoes_Funcoes.CriaNovoCurso. The course key returned by that call drives a final
' UPDATE, and Run goes through the inherited MotherRun.
Imports GalmelioMais.Core
Imports SubSonic

Class Prof_2012393
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD

#Region "Update 2017.08.29"

    ''' <summary>
    ''' Passes the provider, the internal code for the new course, the UFCD training area and the
    ''' UFCD reference code, in that order; the reference code is also handed to CriaNovoCurso.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        CriaNovoCursoTecnicoRefrigeracaoClimatizacao("SubSonicProvider", 90091, 522, 522064)
    End Sub

    ''' <summary>
    ''' The whole method is guarded by the existence check below, so running it again against a
    ''' database that already has this course changes nothing.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoRefrigeracaoClimatizacao(ByVal NomeProvider As String, _
                                            ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, _
                                            ByVal CodigoReferenciaUFCD As Integer)
        ' Disciplinas and ModulosEDisciplinas move in step: the first '#' field of every
        ' descriptor is the key of that discipline's entry in the dictionary.
        Dim Disciplinas As New List(Of String)
        Dim Modulos As New List(Of Integer)
        ' Maps a discipline key to the module keys of that discipline, in the order they were
        ' added.
        Dim ModulosEDisciplinas As New Dictionary(Of Integer, List(Of Integer))

        Dim componenteFormacao As Integer = 0
        Dim nomeCurso As String = "Técnico de Refrigeração e Climatização (A Partir De 2015/2016)"
        Dim AnoEscolaridade As Integer = 10
        Dim duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2
        Dim FK_NivelEnsino As Integer = 5

        ' These four discipline keys are looked up by negative ME codes before the course check;
        ' further down, a result of 0 from any of them is treated as not yet available.
        Dim Esta As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PAP As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim Projeto_Apoio_Tecnico As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PTT As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' These three module keys are resolved up front but are only used for the last discipline,
        ' 323.
        Dim DCTGIC As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim DCTSPR As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim APPF As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        Dim selectCodigoCurso As String = ""
        selectCodigoCurso = "SELECT PK_Curso "
        selectCodigoCurso += "FROM C_Curso "
        ' The match is exact on all five course attributes, so a course whose name or duration
        ' differs in any way is treated as absent and a new one is created.
        selectCodigoCurso += "WHERE (Nome = '" & nomeCurso & "') AND (AnoInicial = " & AnoEscolaridade & ") AND " & _
                "(Duracao = " & duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND " & _
                "(FK_NivelEnsino = " & FK_NivelEnsino & ") "
        ' GROUP BY PK_Curso collapses duplicates, so the row count is the number of distinct
        ' matching courses.
        selectCodigoCurso += "GROUP BY PK_Curso"
        Dim ds_CodigoCurso As DataTable
        ds_CodigoCurso = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, selectCodigoCurso, SQL.EmptyParam)
        ' Any existing match, even more than one, skips all the work below.
        If ds_CodigoCurso.Rows.Count = 0 Then
            ' Descriptor fields are split by '#': for example "578#1#320##13" has key 578,
            ' position 1, third field 320, an empty fourth field and a fifth field of 13.
            ' Positions run from 1 to 19 in the order the disciplines are added.
            Disciplinas.Add("578#1#320##13")
            With Modulos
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
            ' Dictionary.Add throws ArgumentException if the key is already present, so each
            ' discipline key may appear only once.
            ModulosEDisciplinas.Add(578, Modulos)

            Disciplinas.Add("399#2#220#21#13")
            ' A fresh list is needed for each discipline because the dictionary keeps a reference
            ' to the list it was given; clearing and refilling one list would change earlier
            ' entries too.
            Modulos = New List(Of Integer)
            With Modulos
                ' These module keys are written as literal values and used directly, unlike the
                ' lists that resolve internal codes through DaIDModuloPeloCodigoInterno.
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
            ModulosEDisciplinas.Add(399, Modulos)

            Disciplinas.Add("331#3#220#21#13")
            Modulos = New List(Of Integer)
            With Modulos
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
            ModulosEDisciplinas.Add(331, Modulos)

            Disciplinas.Add("274#4#220#21#13")
            Modulos = New List(Of Integer)
            With Modulos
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
            ModulosEDisciplinas.Add(274, Modulos)


            Disciplinas.Add("17#5#220#21#13")
            Modulos = New List(Of Integer)
            With Modulos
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
            ModulosEDisciplinas.Add(17, Modulos)


            Disciplinas.Add("401#6#220#21#13")
            Modulos = New List(Of Integer)
            With Modulos
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
            End With
            ModulosEDisciplinas.Add(401, Modulos)


            Disciplinas.Add("333#7#220#21#13")
            Modulos = New List(Of Integer)
            With Modulos
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
            End With
            ModulosEDisciplinas.Add(333, Modulos)


            Disciplinas.Add("275#8#220#21#13")
            Modulos = New List(Of Integer)
            With Modulos
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
            End With
            ModulosEDisciplinas.Add(275, Modulos)


            Disciplinas.Add("20#9#220#21#13")
            Modulos = New List(Of Integer)
            With Modulos
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
            End With
            ModulosEDisciplinas.Add(20, Modulos)


            Disciplinas.Add("63#10#220##13")
            Modulos = New List(Of Integer)
            With Modulos
                .Add(107)
                .Add(108)
                .Add(109)
                .Add(110)
                .Add(111)
                .Add(112)
            End With
            ModulosEDisciplinas.Add(63, Modulos)


            Disciplinas.Add("810#11#100##13")
            Modulos = New List(Of Integer)
            With Modulos
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
            End With
            ModulosEDisciplinas.Add(810, Modulos)


            ' This discipline has 16 modules, and its descriptor has an empty fourth field, as do
            ' the entries at positions 1 and 10 to 19.
            Disciplinas.Add("241#12#140##13")
            Modulos = New List(Of Integer)
            With Modulos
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
                ' The list is passed to CriaNovoCurso in exactly this order, with 126 to 128 ahead
                ' of 125.
                .Add(126)
                .Add(127)
                .Add(128)
                .Add(125)
            End With
            ModulosEDisciplinas.Add(241, Modulos)


            ' This entry and the next one end in 6 instead of 13, and this one resolves 27
            ' internal codes: three from the 2904 range and the rest from 4875 to 4898.
            Disciplinas.Add("316#13#200##6")
            Modulos = New List(Of Integer)
            With Modulos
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
            ModulosEDisciplinas.Add(316, Modulos)


            Disciplinas.Add("461#14#300##6")
            Modulos = New List(Of Integer)
            With Modulos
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
            ModulosEDisciplinas.Add(461, Modulos)


            'Só criamos a disciplina se já tivermos o CódigoME da mesma inserido
            If Esta = 0 Then Exit Sub
            ' If any of the four lookups gives 0, the method returns at that point. CriaNovoCurso
            ' and the UPDATE are never reached, so no partial course is stored. The checks go in
            ' order Esta, PAP, Projeto_Apoio_Tecnico and PTT, which fill positions 15 to 18.
            Disciplinas.Add(Esta & "#15#0##14")
            ' These disciplines get an empty module list. Their keys come from the database, so if
            ' one of them equals a key already added above, Add throws.
            ModulosEDisciplinas.Add(Esta, New List(Of Integer))

            If PAP = 0 Then Exit Sub
            Disciplinas.Add(PAP & "#16#0##14")
            ModulosEDisciplinas.Add(PAP, New List(Of Integer))
            If Projeto_Apoio_Tecnico = 0 Then Exit Sub
            Disciplinas.Add(Projeto_Apoio_Tecnico & "#17#0##14")
            ModulosEDisciplinas.Add(Projeto_Apoio_Tecnico, New List(Of Integer))
            If PTT = 0 Then Exit Sub
            Disciplinas.Add(PTT & "#18#0##14")
            ModulosEDisciplinas.Add(PTT, New List(Of Integer))

            ' The final discipline, at position 19, groups the three modules resolved at the start
            ' of the method.
            Disciplinas.Add("323#19#600##14")
            Modulos = New List(Of Integer)
            With Modulos
                .Add(DCTGIC)
                .Add(DCTSPR)
                .Add(APPF)
            End With
            ModulosEDisciplinas.Add(323, Modulos)


            Dim Curso As Integer

            ' The return value is used as the new course's PK_Curso in the UPDATE that follows.
            ' The provider, course attributes, descriptors, module map, UFCD reference and the two
            ' trailing strings are all passed as given.
            Curso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, _
                               1, _
                               nomeCurso, _
                               AnoEscolaridade, _
                               duracao, _
                               FK_SistemaEnsino, _
                               FK_NivelEnsino, _
                               Disciplinas, _
                               ModulosEDisciplinas, _
                               CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012393")


            ' selectCodigoCurso is reused to hold this UPDATE. AreaFormacaoUFCD and
            ' CodigoReferenciaUFCD are written as quoted text, while CursoOficial and
            ' CodigoInternoCurso are written as numbers.
            selectCodigoCurso = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', " & _
                                "CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', " & _
                                "CursoOficial = 1, " & _
                                "CodigoInternoCurso = " & CodigoInternoNovoCurso & " " & _
                                "WHERE (PK_Curso = " & Curso & ")"
            ' SQL.X runs the statement on the same provider's default connection and reads no
            ' result.
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, selectCodigoCurso, SQL.EmptyParam)
        End If

    End Sub

#End Region

#Region "Implementação IUpdateBD"

    ''' <summary>
    ''' The version string uses the same digits as the class name, 2012393, with a dot inserted.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.393"
    End Function

    ''' <summary>
    ''' Returns a fixed timestamp as required by IUpdateBD.CreatedOn.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 8, 29, 16, 30, 0)
        End Get
    End Property

    ''' <summary>
    ''' The IUpdateBD entry point calls only the inherited MotherRun, with the same school key.
    ''' </summary>
    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

#End Region

End Class
