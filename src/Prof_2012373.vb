' Adds one technical course through SubSonic unless a matching C_Curso row already exists.
' ChildRun passes fixed codes to CriaNovoCursoTecnicoInformaticaSistemas. That method resolves the
' module and discipline keys it needs, checks for an existing course, and builds two things: a
' list of '#'-separated discipline records and a dictionary from each record's first field to its
' module IDs. Both go to the inherited CriaNovoCurso, and the key it returns drives a follow-up
' UPDATE of the new row. Run, the IUpdateBD entry point, forwards to the inherited MotherRun,
' while Version and CreatedOn identify the step.
Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' Update step with Version "2012.373"; it uses helpers inherited from AtualizacaoHelper and
''' implements IUpdateBD through Run and CreatedOn.
''' </summary>
Class Prof_2012373
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Fixed arguments: the provider name, internal course code 90069, UFCD area 481 and UFCD
    ''' reference 481039.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        CriaNovoCursoTecnicoInformaticaSistemas("SubSonicProvider", 90069, 481, 481039)
    End Sub

    ''' <summary>
    ''' Nothing in this routine itself writes before CriaNovoCurso, so each early Exit Sub returns
    ''' before it creates a course row; the last three parameters only feed the closing UPDATE.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoInformaticaSistemas(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        ' Disciplinas keeps records in insertion order, and dicionarioModulos needs one distinct
        ' key per record; Dictionary.Add throws ArgumentException on a repeated key.
        Dim Disciplinas As New List(Of String)
        Dim modulos As New List(Of Integer)
        Dim dicionarioModulos As New Dictionary(Of Integer, List(Of Integer))

        Dim PKCurso As Integer = 0
        ' These five values feed both the existence query and CriaNovoCurso, so the check always
        ' looks for exactly the row this routine would create.
        Dim NomeCurso As String = "Técnico de Informática - Sistemas (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2 'Ensino Profissional E Artistico
        Dim FK_NivelEnsino As Integer = 5 '5 => Secundario; 6 => Tecnicas

        ' A result of 0 for any of these four lookups later stops the routine before the course is
        ' created.
        Dim PKBaseFormato_Identificador_UFCD As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PKBaseFormato_Matematica_Aplicada_As_Tecnicas As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKBaseFormato_Portugues_Espanhol As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKBaseFormato_Circuitos_Electricos_Eletrónica_Digital As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' These IDs are resolved before the existence check, so they are looked up even when the
        ' course already exists; they become the modules of discipline 323.
        Dim pkMacro1 As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim pkMacro2 As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim pkMacro3 As Integer = DaIDModuloPeloCodigoInterno(4873)

        Dim strSQL As String = ""
        strSQL = "SELECT PK_Curso "
        strSQL &= "FROM C_Curso "
        ' Name is compared as exact text, so renaming NomeCurso makes an existing course invisible
        ' to this check and a second one would be created.
        strSQL &= "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        strSQL &= "GROUP BY PK_Curso"
        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL, SQL.EmptyParam)
        ' Any returned row ends the routine, so a rerun after success changes nothing.
        If dt.Rows.Count <> 0 Then Exit Sub

        ' Each record has five '#'-separated fields: the first is the dictionary key, the second
        ' counts 1 to 19 in insertion order, and the fourth is "21" only for records 2 to 9. For
        ' example, "578#1#320##13" splits into 578, 1, 320, empty, 13.
        Disciplinas.Add("578#1#320##13")
        With modulos
            ' Internal module codes are turned into module IDs here; the blocks for 399, 331, 63,
            ' 241 and 461 add IDs as bare integers instead.
            .Add(DaIDModuloPeloCodigoInterno(6086))
            .Add(DaIDModuloPeloCodigoInterno(6087))
            .Add(DaIDModuloPeloCodigoInterno(6088))
            .Add(DaIDModuloPeloCodigoInterno(6089))
            .Add(DaIDModuloPeloCodigoInterno(6090))
            .Add(DaIDModuloPeloCodigoInterno(6091))
            .Add(DaIDModuloPeloCodigoInterno(6092))
            .Add(DaIDModuloPeloCodigoInterno(6093))
            .Add(DaIDModuloPeloCodigoInterno(6094))
        End With
        dicionarioModulos.Add(578, modulos)

        Disciplinas.Add("399#2#220#21#13")
        ' A new list is required because the dictionary stores the list reference; reusing the old
        ' one would give 578 and 399 the same growing module list.
        modulos = New List(Of Integer)
        With modulos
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
        dicionarioModulos.Add(399, modulos)

        Disciplinas.Add("331#3#220#21#13")
        modulos = New List(Of Integer)
        With modulos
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
        dicionarioModulos.Add(331, modulos)

        Disciplinas.Add("274#4#220#21#13")
        modulos = New List(Of Integer)
        With modulos
            .Add(DaIDModuloPeloCodigoInterno(5010))
            .Add(DaIDModuloPeloCodigoInterno(5011))
            .Add(DaIDModuloPeloCodigoInterno(5012))
            .Add(DaIDModuloPeloCodigoInterno(5013))
            .Add(DaIDModuloPeloCodigoInterno(5014))
            .Add(DaIDModuloPeloCodigoInterno(5015))
            .Add(DaIDModuloPeloCodigoInterno(5016))
            .Add(DaIDModuloPeloCodigoInterno(5017))
            .Add(DaIDModuloPeloCodigoInterno(5018))
        End With
        dicionarioModulos.Add(274, modulos)

        Disciplinas.Add("17#5#220#21#13")
        modulos = New List(Of Integer)
        With modulos
            .Add(DaIDModuloPeloCodigoInterno(5001))
            .Add(DaIDModuloPeloCodigoInterno(5002))
            .Add(DaIDModuloPeloCodigoInterno(5003))
            .Add(DaIDModuloPeloCodigoInterno(5004))
            .Add(DaIDModuloPeloCodigoInterno(5005))
            .Add(DaIDModuloPeloCodigoInterno(5006))
            .Add(DaIDModuloPeloCodigoInterno(5007))
            .Add(DaIDModuloPeloCodigoInterno(5008))
            .Add(DaIDModuloPeloCodigoInterno(5009))
        End With
        dicionarioModulos.Add(17, modulos)

        Disciplinas.Add("401#6#220#21#13")
        modulos = New List(Of Integer)
        With modulos
            .Add(DaIDModuloPeloCodigoInterno(4325))
            .Add(DaIDModuloPeloCodigoInterno(4326))
            .Add(DaIDModuloPeloCodigoInterno(4327))
            .Add(DaIDModuloPeloCodigoInterno(4328))
            .Add(DaIDModuloPeloCodigoInterno(4329))
            .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        dicionarioModulos.Add(401, modulos)

        Disciplinas.Add("333#7#220#21#13")
        modulos = New List(Of Integer)
        With modulos
            .Add(DaIDModuloPeloCodigoInterno(4331))
            .Add(DaIDModuloPeloCodigoInterno(4332))
            .Add(DaIDModuloPeloCodigoInterno(4333))
            .Add(DaIDModuloPeloCodigoInterno(4334))
            .Add(DaIDModuloPeloCodigoInterno(4335))
            .Add(DaIDModuloPeloCodigoInterno(4336))
        End With
        dicionarioModulos.Add(333, modulos)

        Disciplinas.Add("275#8#220#21#13")
        modulos = New List(Of Integer)
        With modulos
            .Add(DaIDModuloPeloCodigoInterno(4343))
            .Add(DaIDModuloPeloCodigoInterno(4344))
            .Add(DaIDModuloPeloCodigoInterno(4345))
            .Add(DaIDModuloPeloCodigoInterno(4346))
            .Add(DaIDModuloPeloCodigoInterno(4347))
            .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        dicionarioModulos.Add(275, modulos)

        Disciplinas.Add("20#9#220#21#13")
        modulos = New List(Of Integer)
        With modulos
            .Add(DaIDModuloPeloCodigoInterno(4337))
            .Add(DaIDModuloPeloCodigoInterno(4338))
            .Add(DaIDModuloPeloCodigoInterno(4339))
            .Add(DaIDModuloPeloCodigoInterno(4340))
            .Add(DaIDModuloPeloCodigoInterno(4341))
            .Add(DaIDModuloPeloCodigoInterno(4342))
        End With
        dicionarioModulos.Add(20, modulos)

        Disciplinas.Add("63#10#220##13")
        modulos = New List(Of Integer)
        With modulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        dicionarioModulos.Add(63, modulos)

        Disciplinas.Add("810#11#100##13")
        modulos = New List(Of Integer)
        With modulos
            .Add(DaIDModuloPeloCodigoInterno(2929))
            .Add(DaIDModuloPeloCodigoInterno(2930))
            .Add(DaIDModuloPeloCodigoInterno(2931))
            .Add(DaIDModuloPeloCodigoInterno(2932))
            .Add(DaIDModuloPeloCodigoInterno(2933))
            .Add(DaIDModuloPeloCodigoInterno(2934))
        End With
        dicionarioModulos.Add(810, modulos)

        Disciplinas.Add("241#12#140##13")
        modulos = New List(Of Integer)
        With modulos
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
            ' IDs are added in the order written, with 125 placed after 128, and the list keeps
            ' that order.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        dicionarioModulos.Add(241, modulos)


        ' Last field becomes 6 for records 13 and 14 and 14 from record 15 on.
        Disciplinas.Add("316#13#200##6")
        modulos = New List(Of Integer)
        With modulos
            .Add(DaIDModuloPeloCodigoInterno(2904))
            .Add(DaIDModuloPeloCodigoInterno(2905))
            .Add(DaIDModuloPeloCodigoInterno(2906))
            .Add(DaIDModuloPeloCodigoInterno(4875))
            .Add(DaIDModuloPeloCodigoInterno(4876))
            .Add(DaIDModuloPeloCodigoInterno(4877))
            .Add(DaIDModuloPeloCodigoInterno(4878))
            .Add(DaIDModuloPeloCodigoInterno(4879))
            .Add(DaIDModuloPeloCodigoInterno(4880))
            .Add(DaIDModuloPeloCodigoInterno(4881))
            .Add(DaIDModuloPeloCodigoInterno(4882))
            .Add(DaIDModuloPeloCodigoInterno(4883))
            .Add(DaIDModuloPeloCodigoInterno(4884))
            .Add(DaIDModuloPeloCodigoInterno(4885))
            .Add(DaIDModuloPeloCodigoInterno(4886))
            .Add(DaIDModuloPeloCodigoInterno(4887))
            .Add(DaIDModuloPeloCodigoInterno(4888))
            .Add(DaIDModuloPeloCodigoInterno(4889))
            .Add(DaIDModuloPeloCodigoInterno(4890))
            .Add(DaIDModuloPeloCodigoInterno(4891))
            .Add(DaIDModuloPeloCodigoInterno(4892))
            .Add(DaIDModuloPeloCodigoInterno(4893))
            .Add(DaIDModuloPeloCodigoInterno(4894))
            .Add(DaIDModuloPeloCodigoInterno(4895))
            .Add(DaIDModuloPeloCodigoInterno(4896))
            .Add(DaIDModuloPeloCodigoInterno(4897))
            .Add(DaIDModuloPeloCodigoInterno(4898))
        End With
        dicionarioModulos.Add(316, modulos)

        Disciplinas.Add("461#14#300##6")
        modulos = New List(Of Integer)
        With modulos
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
        dicionarioModulos.Add(461, modulos)

        ' If a lookup returned 0, the routine leaves with no course created rather than a partial
        ' one, and a later run retries because the existence check still finds nothing. Each
        ' looked-up key must differ from the fixed keys above or Add throws.
        If PKBaseFormato_Identificador_UFCD = 0 Then Exit Sub
        ' Records 15 to 18 have 0 as third field and an empty module list.
        Disciplinas.Add(PKBaseFormato_Identificador_UFCD & "#15#0##14")
        dicionarioModulos.Add(PKBaseFormato_Identificador_UFCD, New List(Of Integer))

        If PKBaseFormato_Matematica_Aplicada_As_Tecnicas = 0 Then Exit Sub
        Disciplinas.Add(PKBaseFormato_Matematica_Aplicada_As_Tecnicas & "#16#0##14")
        dicionarioModulos.Add(PKBaseFormato_Matematica_Aplicada_As_Tecnicas, New List(Of Integer))

        If PKBaseFormato_Portugues_Espanhol = 0 Then Exit Sub
        Disciplinas.Add(PKBaseFormato_Portugues_Espanhol & "#17#0##14")
        dicionarioModulos.Add(PKBaseFormato_Portugues_Espanhol, New List(Of Integer))

        If PKBaseFormato_Circuitos_Electricos_Eletrónica_Digital = 0 Then Exit Sub
        Disciplinas.Add(PKBaseFormato_Circuitos_Electricos_Eletrónica_Digital & "#18#0##14")
        dicionarioModulos.Add(PKBaseFormato_Circuitos_Electricos_Eletrónica_Digital, New List(Of Integer))


        ' Record 19 takes the three module IDs resolved from codes 4871 to 4873 at the start.
        Disciplinas.Add("323#19#600##14")
        modulos = New List(Of Integer)
        With modulos
            .Add(pkMacro1)
            .Add(pkMacro2)
            .Add(pkMacro3)
        End With
        dicionarioModulos.Add(323, modulos)

        ' PKCurso receives the key returned by CriaNovoCurso, and the UPDATE below targets that
        ' row.
        PKCurso = CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, Disciplinas, dicionarioModulos, 481039, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012373")
        ' With ChildRun's arguments this sets AreaFormacaoUFCD to '481', CodigoReferenciaUFCD to
        ' '481039', CursoOficial to 1 and CodigoInternoCurso to 90069; the two UFCD values are
        ' written as quoted text.
        strSQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        ' Sent on the same provider default connection string as the existence query.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSQL, SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Same digits as the class name and the "V_2012373" tag passed to CriaNovoCurso, with a dot
    ''' added.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.373"
    End Function

    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 6, 22, 15, 0, 0)
        End Get
    End Property

    ''' <summary>
    ''' IUpdateBD entry point; it hands pkEscola to the inherited MotherRun instead of calling
    ''' ChildRun directly.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

End Class
