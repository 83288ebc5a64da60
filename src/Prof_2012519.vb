' Adds a course named "Cabeleireiro (A Partir De 2017/2018)" and its curriculum to the database as
' one versioned update, then makes a further call for UFCD area 815. Run passes the school key to
' the inherited MotherRun, while ChildRun holds this update's own two steps in a fixed order: the
' course first, then the area call, both with the same provider name and log label. The course
' builder first looks for a matching course and stops if one exists. Otherwise it builds twenty
' '#'-separated component strings plus a dictionary from each component's key to its module keys,
' hands both to CriaNovoCurso, and then stamps the new row with its official codes.
Option Explicit On

Imports UpdatesProfissional
Imports GalmelioMais.Core

Class Prof_2012519
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Label passed as the last argument to both CriaNovoCurso and CriaAreaUFCD_815_V1; its suffix
    ''' is the same text that Version returns.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.519"

    ''' <summary>
    ''' Returns the same version text that ends _LogVersao, so changing one without the other leaves
    ''' the two disagreeing.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.519"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2019, 7, 24, 17, 40, 0)
        End Get
    End Property

    ''' <summary>
    ''' IUpdateBD entry point; it does no work itself and only forwards pkEscola to MotherRun,
    ''' inherited from AtualizacaoHelper.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Internal course code 90107, area 815 and reference code 815368 only reach the database
        ' in the UPDATE at the end of CriaNovoCurso; 815368 is also passed to CriaNovoCurso
        ' itself.
        CriaNovoCursoCabeleireiro("SubSonicProvider", 90107, 815, 815368)
        ' Runs after the course step and regardless of its outcome, because
        ' CriaNovoCursoCabeleireiro returns nothing and exits silently when it stops early.
        AREA_UFCD_815_V1.CriaAreaUFCD_815_V1("SubSonicProvider", _LogVersao)
    End Sub

    ''' <summary>
    ''' Stops silently in two kinds of case: a matching course already exists, or one of the four
    ''' discipline lookups returns 0; in both cases nothing is written.
    ''' </summary>
    Private Sub CriaNovoCursoCabeleireiro(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        ' One string per component, in the order added; the first field is the same key used in
        ' lstLigacaoUC_Modulos, and the second is a position running from 1 to 20.
        Dim lstcompCursoNovo As New List(Of String)
        Dim lstMods As New List(Of Integer)

        ' Maps each component key to its module keys; Dictionary.Add throws ArgumentException on a
        ' repeated key, so every first field must be unique, including the four discipline keys
        ' looked up at run time.
        Dim lstLigacaoUC_Modulos As New Dictionary(Of Integer, List(Of Integer))
        Dim FK_Type_EscondeAluno As Integer = 0

        ' These five values both identify the course in the existence query and go to
        ' CriaNovoCurso, so they must stay identical in both places for a rerun to find the
        ' earlier course.
        Dim nomeCurso As String = "Cabeleireiro (A Partir De 2017/2018)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2
        Dim FK_NivelEnsino As Integer = 5

        ' Each lookup's result is tested against 0 further down, where a 0 stops the method before
        ' anything is created.
        Dim PKDisciplina1 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PKDisciplina2 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKDisciplina3 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKDisciplina4 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' Resolved before the existence check, so these lookups run even when the method then
        ' exits; they are used only in the last component, key 323.
        Dim PKModulo1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim PKModulo2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim PKModulo3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        Dim strSql As String = ""

        strSql = "SELECT PK_Curso "
        strSql &= "FROM C_Curso "
        ' A course counts as present only when all five columns match; with Duracao changed from 3
        ' to 2, for example, this query misses the earlier course and a second one would be
        ' created.
        strSql &= "WHERE (Nome = '" & nomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        ' GROUP BY collapses repeated keys; only whether any row comes back matters.
        strSql &= "GROUP BY PK_Curso"

        Dim dtNovosCursos As DataTable = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
        ' Any row means the course is already there, so the method returns having written nothing,
        ' and rerunning the update adds no duplicate.
        If dtNovosCursos.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' Key 578 at position 1; its fourth field is empty, while positions 2 to 9 carry 21 there.
        lstcompCursoNovo.Add("578#1#320##13")
        ' Assigned only by CriaNovoCurso near the end, and then used as the WHERE key of the final
        ' UPDATE.
        Dim pkCursoNovo As Integer
        With lstMods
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
        lstLigacaoUC_Modulos.Add(578, lstMods)

        lstcompCursoNovo.Add("399#2#220#21#13")
        ' A new list is created for each component instead of clearing the old one, because the
        ' dictionary holds a reference to the list stored under 578; calling Clear would empty
        ' that entry as well.
        lstMods = New List(Of Integer)
        With lstMods
            ' These module keys are written directly, unlike the previous and following blocks,
            ' which resolve them from internal codes.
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
        lstLigacaoUC_Modulos.Add(399, lstMods)

        lstcompCursoNovo.Add("331#3#220#21#13")
        lstMods = New List(Of Integer)
        With lstMods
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
        lstLigacaoUC_Modulos.Add(331, lstMods)

        lstcompCursoNovo.Add("274#4#220#21#13")
        lstMods = New List(Of Integer)
        With lstMods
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
        lstLigacaoUC_Modulos.Add(274, lstMods)

        lstcompCursoNovo.Add("17#5#220#21#13")
        lstMods = New List(Of Integer)
        With lstMods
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
        lstLigacaoUC_Modulos.Add(17, lstMods)

        lstcompCursoNovo.Add("401#6#220#21#13")
        lstMods = New List(Of Integer)
        With lstMods
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        lstLigacaoUC_Modulos.Add(401, lstMods)

        lstcompCursoNovo.Add("333#7#220#21#13")
        lstMods = New List(Of Integer)
        With lstMods
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        End With
        lstLigacaoUC_Modulos.Add(333, lstMods)

        lstcompCursoNovo.Add("275#8#220#21#13")
        lstMods = New List(Of Integer)
        With lstMods
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        lstLigacaoUC_Modulos.Add(275, lstMods)


        lstcompCursoNovo.Add("20#9#220#21#13")
        lstMods = New List(Of Integer)
        With lstMods
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        End With
        lstLigacaoUC_Modulos.Add(20, lstMods)

        lstcompCursoNovo.Add("63#10#220##13")
        lstMods = New List(Of Integer)
        With lstMods
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        lstLigacaoUC_Modulos.Add(63, lstMods)

        lstcompCursoNovo.Add("810#11#100##13")
        lstMods = New List(Of Integer)
        With lstMods
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        End With
        lstLigacaoUC_Modulos.Add(810, lstMods)


        lstcompCursoNovo.Add("241#12#140##13")
        lstMods = New List(Of Integer)
        With lstMods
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
            ' Modules stay in the order added, so here 125 follows 128.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        lstLigacaoUC_Modulos.Add(241, lstMods)


        ' From position 13 the fifth field changes from 13 to 6, and from position 16 to 14; the
        ' third field varies per component, for example 150 here and 600 for key 323.
        lstcompCursoNovo.Add("81#13#150##6")
        lstMods = New List(Of Integer)
        With lstMods
            .Add(1954)
            .Add(1955)
            .Add(1956)
            .Add(1957)
            .Add(1958)
            .Add(1959)
            .Add(1960)
            .Add(1961)
        End With
        lstLigacaoUC_Modulos.Add(81, lstMods)

        lstcompCursoNovo.Add("316#14#150##6")
        lstMods = New List(Of Integer)
        With lstMods

            ' Twenty-two modules from two internal-code ranges: 2904 to 2906 and 4875 to 4898.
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
        lstLigacaoUC_Modulos.Add(316, lstMods)


        lstcompCursoNovo.Add("461#15#200##6")
        lstMods = New List(Of Integer)
        With lstMods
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
        lstLigacaoUC_Modulos.Add(461, lstMods)


        ' Any discipline lookup that returned 0 ends the method here, before CriaNovoCurso, so no
        ' course exists afterwards and the next run passes the existence check again. For example,
        ' if PKDisciplina3 is 0, positions 16 and 17 have been built and are then discarded.
        If PKDisciplina1 = 0 Then Exit Sub
        lstcompCursoNovo.Add(PKDisciplina1 & "#16#0##14")
        ' Discipline components carry an empty module list and a third field of 0.
        lstLigacaoUC_Modulos.Add(PKDisciplina1, New List(Of Integer))

        If PKDisciplina2 = 0 Then Exit Sub
        lstcompCursoNovo.Add(PKDisciplina2 & "#17#0##14")
        lstLigacaoUC_Modulos.Add(PKDisciplina2, New List(Of Integer))

        If PKDisciplina3 = 0 Then Exit Sub
        lstcompCursoNovo.Add(PKDisciplina3 & "#18#0##14")
        lstLigacaoUC_Modulos.Add(PKDisciplina3, New List(Of Integer))

        If PKDisciplina4 = 0 Then Exit Sub
        lstcompCursoNovo.Add(PKDisciplina4 & "#19#0##14")
        lstLigacaoUC_Modulos.Add(PKDisciplina4, New List(Of Integer))

        ' Last component, position 20, takes the three modules resolved at the start.
        lstcompCursoNovo.Add("323#20#600##14")
        lstMods = New List(Of Integer)
        With lstMods
            .Add(PKModulo1)
            .Add(PKModulo2)
            .Add(PKModulo3)
        End With
        lstLigacaoUC_Modulos.Add(323, lstMods)


        ' Receives the provider, the five identifying values, both collections, the reference
        ' code, a legislation text and the log label; the key it returns identifies the new course
        ' row for the UPDATE below.
        pkCursoNovo = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, nomeCurso, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, lstcompCursoNovo, lstLigacaoUC_Modulos, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", _LogVersao)

        ' With ChildRun's arguments this sets AreaFormacaoUFCD to '815', CodigoReferenciaUFCD to
        ' '815368', CursoOficial to 1 and CodigoInternoCurso to 90107 on the row whose PK_Curso
        ' came from CriaNovoCurso.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkCursoNovo & ")"
        ' Uses the same provider's default connection string as the existence query.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
    End Sub

End Class
