' Adds a new professional course, with its disciplines and their module lists, by building the
' data in memory and passing it to Actualizacoes_Funcoes.CriaNovoCurso. The new C_Curso row is
' then stamped with its UFCD area, reference and internal code. C_Curso is checked first for an
' identical course, and if one exists the routine stops, so a rerun adds nothing. The lookups of
' four special disciplines must return non-zero keys, or the routine ends before anything is
' written.
Imports GalmelioMais.Core

Friend Class Prof_2012496
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.496"

#Region "Propriedades"

    Public Overrides Function Version() As String
        Return "2012.496"
    End Function

    ''' <summary>
    ''' Fixed creation timestamp required by IUpdateBD; it does not change between runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2019, 2, 18, 17, 0, 0)
        End Get
    End Property

#End Region

#Region "Executar"

    ''' <summary>
    ''' Entry point required by IUpdateBD; it only hands the school key to the inherited MotherRun.
    ''' </summary>
    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run

        Me.MotherRun(pkEscola)

    End Sub

    ''' <summary>
    ''' pkEscola is not passed on: the work depends only on the constants given here.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' The arguments are the SubSonic provider name, the value stored in CodigoInternoCurso,
        ' and the UFCD area and reference written to the new course. The reference is also handed
        ' to CriaNovoCurso.
        CriaNovoCursoTecnicoProducaoAutomovel("SubSonicProvider", 90101, 525, 525093)
    End Sub

    Private Sub CriaNovoCursoTecnicoProducaoAutomovel(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        ' Name, starting year, duration, system and level form the key of the existence check
        ' below and are also the values given to CriaNovoCurso. Changing any of them makes the
        ' check miss an earlier course, so a second one would be created.
        Dim NomeNovoCurso As String = "Técnico de Produção Automóvel (A Partir De 2016/2017)"
        Dim AnoCurso As Integer = 10
        Dim DuracaoCurso As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5
        ' Disciplinas holds one '#'-separated string per discipline, and its first field is the
        ' same key used in ModulosDisciplinas. ModulosDisciplinas maps that key to the ordered
        ' module ids of the discipline.
        Dim Disciplinas As List(Of String) = New List(Of String)
        Dim Modulos As List(Of Integer) = New List(Of Integer)
        Dim ModulosDisciplinas As Dictionary(Of Integer, List(Of Integer)) = New Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer = 0
        ' Four discipline keys resolved from negative ME codes. A result of 0 is treated further
        ' down as not found and ends the routine before the course is built.
        Dim PKCEF As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PKDFC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKPAP As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKAptidaoProfissional As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)
        ' UCs das aulas não assíduas
        Dim PKUfcd00862AulasNaoAssiduasAplicacaoPratica1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        ' These three module ids are used only by the last discipline entry, 323. They are
        ' resolved before the existence check, so they are looked up even when the method exits
        ' early.
        Dim PKUfcd00862AulasNaoAssiduasAplicacaoPratica2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim PKUfcd00862AulasNaoAssiduasAplicacaoPratica3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        Dim query As String = ""

        ' Matches an existing course on all five attributes; GROUP BY PK_Curso yields one row per
        ' matching course.
        query = "SELECT PK_Curso " +
            "FROM C_Curso " +
            "WHERE (Nome = '" & NomeNovoCurso & "')" +
            " AND (AnoInicial = " & AnoCurso & ")" +
            " AND (Duracao = " & DuracaoCurso & ")" +
            " AND (FK_SistemaEnsino = " & SistemaEnsino & ")" +
            " AND (FK_NivelEnsino = " & NivelEnsino & ") " +
            "GROUP BY PK_Curso"

        ' Runs on the provider's default connection, the same one used by the final UPDATE.
        Dim dt As DataTable = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, query, SQL.EmptyParam)

        ' Any match means this course already exists, so the update ends without writing; this is
        ' what makes repeated runs harmless.
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' 2º Ano
        Disciplinas.Add("578#1#320##13")
        ' This first list reuses the Modulos instance created above. Every later discipline
        ' assigns a new List, because the dictionary keeps a reference to each list, and sharing
        ' one would give all disciplines the same modules.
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
        ' Dictionary.Add throws ArgumentException on a repeated key, so every discipline key added
        ' in this method must be distinct, including the four resolved keys.
        ModulosDisciplinas.Add(578, Modulos)


        Disciplinas.Add("399#2#220#21#13")
        Modulos = New List(Of Integer)
        With Modulos
            ' Some lists hold literal module ids used as they stand, while others are built from
            ' internal codes resolved through DaIDModuloPeloCodigoInterno. Both end up as plain
            ' integers in the same structure.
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
        ModulosDisciplinas.Add(399, Modulos)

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
        ModulosDisciplinas.Add(331, Modulos)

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
        ModulosDisciplinas.Add(274, Modulos)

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
        ModulosDisciplinas.Add(17, Modulos)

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
        ModulosDisciplinas.Add(401, Modulos)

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
        ModulosDisciplinas.Add(333, Modulos)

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
        ModulosDisciplinas.Add(275, Modulos)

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
        ModulosDisciplinas.Add(20, Modulos)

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
        ModulosDisciplinas.Add(63, Modulos)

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
        ModulosDisciplinas.Add(810, Modulos)

        Disciplinas.Add("241#12#140##13") 'ACCPEI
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
            ' The module ids are stored in exactly the order they are added here.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        ModulosDisciplinas.Add(241, Modulos)

        Disciplinas.Add("316#13#200##6") 'Prática embebida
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
        ModulosDisciplinas.Add(316, Modulos)

        Disciplinas.Add("461#14#300##6") 'APPRENDIZAGENS_INTEGRADAS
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
        ModulosDisciplinas.Add(461, Modulos)

        ' Área de formação geral essencial e Prova de aptidão profissional
        '**************************************
        ' Área de formação geral essencial
        If PKCEF = 0 Then Exit Sub
        ' Reached only when PKCEF is non-zero. Each special discipline gets an empty module list,
        ' and its key comes from the lookup instead of a literal.
        Disciplinas.Add(PKCEF & "#16#0##14")
        Modulos = New List(Of Integer)
        ModulosDisciplinas.Add(PKCEF, Modulos)
        ' Destinada à Prova de aptidão profissional
        If PKDFC = 0 Then Exit Sub
        Disciplinas.Add(PKDFC & "#17#0##14")
        Modulos = New List(Of Integer)
        ModulosDisciplinas.Add(PKDFC, Modulos)
        ' Each check sits right before its own entry. A 0 for a later key therefore still discards
        ' the entries already collected, because nothing is saved before CriaNovoCurso.
        If PKPAP = 0 Then Exit Sub
        Disciplinas.Add(PKPAP & "#18#0##14")
        Modulos = New List(Of Integer)
        ModulosDisciplinas.Add(PKPAP, Modulos)
        ' Prova de aptidão profissional
        If PKAptidaoProfissional = 0 Then Exit Sub
        Disciplinas.Add(PKAptidaoProfissional & "#19#0##14")
        Modulos = New List(Of Integer)
        ModulosDisciplinas.Add(PKAptidaoProfissional, Modulos)

        ' Discipline 323 is the only one whose modules come from the ids resolved before the
        ' existence check.
        Disciplinas.Add("323#20#600##14") 'PAP
        Modulos = New List(Of Integer)
        With Modulos
            .Add(PKUfcd00862AulasNaoAssiduasAplicacaoPratica1)
            .Add(PKUfcd00862AulasNaoAssiduasAplicacaoPratica2)
            .Add(PKUfcd00862AulasNaoAssiduasAplicacaoPratica3)
        End With
        ModulosDisciplinas.Add(323, Modulos)

        ' Receives the assembled lists and returns the key of the new C_Curso row, which the
        ' UPDATE below targets. The literal 1 and the two trailing strings are passed as they
        ' stand.
        PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(
            NomeProvider,
            1,
            NomeNovoCurso,
            AnoCurso,
            DuracaoCurso,
            SistemaEnsino,
            NivelEnsino,
            Disciplinas,
            ModulosDisciplinas,
            CodigoReferenciaUFCD,
            "Portaria nº 74-A/2013 de 15 de Agosto",
            "V_2012496")

        ' Area and reference are written as quoted literals and the internal code as a number.
        ' With the values from ChildRun this sets 525, 525093 and 90101 on the new course and
        ' marks it CursoOficial.
        query = "UPDATE C_Curso" +
                " SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "'" +
                ", CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "'" +
                ", CursoOficial = 1" +
                ", CodigoInternoCurso = " & CodigoInternoNovoCurso & "" +
                " WHERE (PK_Curso = " & PKCurso & ")"

        ' Uses the same provider connection as the existence check; no result is read back.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, query, SQL.EmptyParam)

    End Sub

#End Region

End Class
