' Adds two new courses to the curriculum tables of the database reached through the
' "SubSonicProvider" data service, and passes one CSV file of UFCD area data to an importer. For
' each course, ChildRun calls a creator method that builds two things: an ordered list of
' '#'-delimited plan strings, and a dictionary that maps each plan's first field to a list of
' module IDs. The creator passes both to CriaNovoCurso, then runs an UPDATE that stamps the
' returned C_Curso row with UFCD codes and an internal course code. Before building anything, each
' creator looks for an existing course with the same name, AnoInicial, Duracao, system and level,
' and returns if it finds one. Repeated runs therefore add no duplicate course.
Imports SubSonic

Friend Class Prof_2012542
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' The same label is passed as log text to CriaNovoCurso for both courses and to CreateAreaUFCD
    ''' through ChildRun. Keep it in step with the value Version returns.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.542"

    ''' <summary>
    ''' Returns the update identifier as a plain string; it matches the suffix of _LogVersao.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.542"
    End Function

    ''' <summary>
    ''' A new DateTime is built on every read, but from constant parts, so every read gives an equal
    ''' value.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2020, 6, 30, 18, 15, 0)
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides the base Run instead of overriding it. A call through IUpdateBD.Run reaches
    ''' this method, while a call made through an AtualizacaoHelper reference does not. The school
    ''' key is handed to MotherRun unchanged.
    ''' </summary>
    Public Shadows Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Order of work: the design course, then the UFCD area whose codes match that course, then the
    ''' legal-services course. An exception in an earlier step propagates and skips the later ones.
    ''' pkEscola is not passed to any of these calls.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' Passes internal course code 90120, training area 213 and reference 213377. All three end
        ' up in the final UPDATE of the new C_Curso row, and the reference is also passed to
        ' CriaNovoCurso.
        CriaNovoCursoTecnicoDesignComunGrafica("SubSonicProvider", 90120, 213, 213377)
        ' The area and reference go in as strings, "213" and "213377", because CriaAreaUFCD quotes
        ' them inside its SQL text.
        CriaAreaUFCD("SubSonicProvider", _LogVersao, "213", "213377", "AREA_UFCD_213_V6.csv")

        ' The same shape as the first call, with internal code 90121, area 380 and reference
        ' 380372.
        CriaNovoCursoTecnicoServicosJuridicos("SubSonicProvider", 90121, 380, 380372)
    End Sub

    ''' <summary>
    ''' Builds the plan list and module map for one course and creates the course only if no
    ''' matching course exists and all four special disciplines resolve. Otherwise it returns
    ''' without writing anything.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDesignComunGrafica(ByVal NomeProvider As String, CodigoInternoNovoCurso As Integer,
                                                           AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        ' Each plan string must start with the same number used as its key in
        ' ListaModulosPorDisciplina, and the second field counts up from 1 to 20 in the order
        ' plans are added. Dictionary.Add throws if a key repeats, so no two plans may share a
        ' first field.
        Dim ListaPlanosCurriculares As New List(Of String)
        Dim ListaModulos As New List(Of Integer)
        Dim ListaModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim PkAlunoDefault As Integer = 0

        Dim NomeCurso As String = "Técnico de Design de Comunicação Gráfica (A Partir De 2019/2020)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim pkSistemaEnsino As Integer = 2 : Dim pkNivelEnsino As Integer = 5

        ' Resolves four disciplines from fixed negative codes. A result of 0 for any of them later
        ' ends the method before CriaNovoCurso, so the course is never half-created.
        Dim PKDisciplinaPI1 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PKDisciplinaPI2 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKDisciplinaPI3 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKDisciplinaFCT As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        'MÓDULOS
        Dim PK_ModuloCSP1 As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim PK_ModuloCSP2 As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim PK_ModuloCSP3 As Integer = DaIDModuloPeloCodigoInterno(4873)

        Dim SQLString As String = ""

        'VERIFICA SE CURSO JÁ EXISTE
        SQLString = "SELECT PK_Curso "
        SQLString += "FROM C_Curso "
        SQLString += "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & pkSistemaEnsino & ") AND (FK_NivelEnsino = " & pkNivelEnsino & ") "
        SQLString += "GROUP BY PK_Curso"
        ' Only the row count of the result is used. GROUP BY PK_Curso yields one row per matching
        ' course.
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLString, GalmelioMais.Core.SQL.EmptyParam)

        ' Any match stops the whole method. No plan is built, CriaNovoCurso is not called and the
        ' UPDATE does not run.
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' The pieces join to "578#1#320##13": five fields where the fourth is empty. Later plans
        ' such as "399#2#220#21#13" fill that fourth field.
        ListaPlanosCurriculares.Add("578" & "#" & "1" & "#" & "320" & "##" & "13")
        ' The first module list fills the instance created at the top of the method. Every later
        ' plan assigns a New list before filling it, so each dictionary value is its own list.
        ' Skipping that New would make several keys share one growing list.
        With ListaModulos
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
        ' The key 578 repeats the first field of the plan string just added, which pairs the plan
        ' with its modules.
        ListaModulosPorDisciplina.Add(578, ListaModulos)

        ListaPlanosCurriculares.Add("399" & "#" & "2" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            ' Unlike the lists filled through DaIDModuloPeloCodigoInterno, these values are added
            ' as written, without a lookup.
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
        ListaModulosPorDisciplina.Add(399, ListaModulos)

        ListaPlanosCurriculares.Add("331" & "#" & "3" & "#" & "220" & "#" & "21" & "#" & "13")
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
        ListaModulosPorDisciplina.Add(331, ListaModulos)

        ListaPlanosCurriculares.Add("274" & "#" & "4" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            ' Each internal code is translated to a module ID one call at a time, so a block of
            ' nine lookups costs nine calls.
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
        ListaModulosPorDisciplina.Add(274, ListaModulos)

        ListaPlanosCurriculares.Add("17" & "#" & "5" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ListaModulosPorDisciplina.Add(17, ListaModulos)

        ListaPlanosCurriculares.Add("401" & "#" & "6" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(4325))
            .Add(DaIDModuloPeloCodigoInterno(4326))
            .Add(DaIDModuloPeloCodigoInterno(4327))
            .Add(DaIDModuloPeloCodigoInterno(4328))
            .Add(DaIDModuloPeloCodigoInterno(4329))
            .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        ListaModulosPorDisciplina.Add(401, ListaModulos)

        ListaPlanosCurriculares.Add("333" & "#" & "7" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(4331))
            .Add(DaIDModuloPeloCodigoInterno(4332))
            .Add(DaIDModuloPeloCodigoInterno(4333))
            .Add(DaIDModuloPeloCodigoInterno(4334))
            .Add(DaIDModuloPeloCodigoInterno(4335))
            .Add(DaIDModuloPeloCodigoInterno(4336))
        End With
        ListaModulosPorDisciplina.Add(333, ListaModulos)

        ListaPlanosCurriculares.Add("275" & "#" & "8" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(4343))
            .Add(DaIDModuloPeloCodigoInterno(4344))
            .Add(DaIDModuloPeloCodigoInterno(4345))
            .Add(DaIDModuloPeloCodigoInterno(4346))
            .Add(DaIDModuloPeloCodigoInterno(4347))
            .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        ListaModulosPorDisciplina.Add(275, ListaModulos)

        ListaPlanosCurriculares.Add("20" & "#" & "9" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(4337))
            .Add(DaIDModuloPeloCodigoInterno(4338))
            .Add(DaIDModuloPeloCodigoInterno(4339))
            .Add(DaIDModuloPeloCodigoInterno(4340))
            .Add(DaIDModuloPeloCodigoInterno(4341))
            .Add(DaIDModuloPeloCodigoInterno(4342))
        End With
        ListaModulosPorDisciplina.Add(20, ListaModulos)

        ' Plans 10 to 12 return to the form with an empty fourth field, for example
        ' "63#10#220##13".
        ListaPlanosCurriculares.Add("63" & "#" & "10" & "#" & "220" & "##" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ListaModulosPorDisciplina.Add(63, ListaModulos)

        ListaPlanosCurriculares.Add("810" & "#" & "11" & "#" & "100" & "##" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(2929))
            .Add(DaIDModuloPeloCodigoInterno(2930))
            .Add(DaIDModuloPeloCodigoInterno(2931))
            .Add(DaIDModuloPeloCodigoInterno(2932))
            .Add(DaIDModuloPeloCodigoInterno(2933))
            .Add(DaIDModuloPeloCodigoInterno(2934))
        End With
        ListaModulosPorDisciplina.Add(810, ListaModulos)

        ListaPlanosCurriculares.Add("241" & "#" & "12" & "#" & "140" & "##" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            ' Sixteen literal values. They are kept in the order written, so 125 comes last, after
            ' 128.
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
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        ListaModulosPorDisciplina.Add(241, ListaModulos)

        ' From plan 13 the last field changes from 13 to 6. The project and FCT plans that follow
        ' use 14.
        ListaPlanosCurriculares.Add("354" & "#" & "13" & "#" & "200" & "##" & "6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(1929))
            .Add(DaIDModuloPeloCodigoInterno(1930))
            .Add(DaIDModuloPeloCodigoInterno(1931))
            .Add(DaIDModuloPeloCodigoInterno(1932))
            .Add(DaIDModuloPeloCodigoInterno(1933))
            .Add(DaIDModuloPeloCodigoInterno(1934))
            .Add(DaIDModuloPeloCodigoInterno(1935))
        End With
        ListaModulosPorDisciplina.Add(354, ListaModulos)

        ListaPlanosCurriculares.Add("376" & "#" & "14" & "#" & "200" & "##" & "6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            ' The internal codes here do not form one range: 5019, 5142 to 5148, 1939 and 1944 are
            ' looked up in the order listed.
            .Add(DaIDModuloPeloCodigoInterno(5019))
            .Add(DaIDModuloPeloCodigoInterno(5142))
            .Add(DaIDModuloPeloCodigoInterno(5143))
            .Add(DaIDModuloPeloCodigoInterno(1939))
            .Add(DaIDModuloPeloCodigoInterno(5144))
            .Add(DaIDModuloPeloCodigoInterno(5145))
            .Add(DaIDModuloPeloCodigoInterno(5146))
            .Add(DaIDModuloPeloCodigoInterno(5147))
            .Add(DaIDModuloPeloCodigoInterno(1944))
            .Add(DaIDModuloPeloCodigoInterno(5148))
        End With
        ListaModulosPorDisciplina.Add(376, ListaModulos)

        ' Plan 15 repeats, without change, in the other course method.
        ListaPlanosCurriculares.Add("461" & "#" & "15" & "#" & "100" & "##" & "6")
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
        ListaModulosPorDisciplina.Add(461, ListaModulos)

        'PROJETO INTERDISCIPLINAR I
        If PKDisciplinaPI1 = 0 Then
            Exit Sub
        Else
            ListaPlanosCurriculares.Add(PKDisciplinaPI1 & "#" & "16" & "#" & "0" & "##" & "14")
            ' Adding to the dictionary throws if this looked-up key equals one of the fixed keys
            ' above or another special discipline's key.
            ListaModulosPorDisciplina.Add(PKDisciplinaPI1, New List(Of Integer))
        End If

        'PROJETO INTERDISCIPLINAR II
        If PKDisciplinaPI2 = 0 Then
            Exit Sub
        Else
            ListaPlanosCurriculares.Add(PKDisciplinaPI2 & "#" & "17" & "#" & "0" & "##" & "14")
            ListaModulosPorDisciplina.Add(PKDisciplinaPI2, New List(Of Integer))
        End If

        'PROJETO INTERDISCIPLINAR III
        If PKDisciplinaPI3 = 0 Then
            Exit Sub
        Else
            ListaPlanosCurriculares.Add(PKDisciplinaPI3 & "#" & "18" & "#" & "0" & "##" & "14")
            ListaModulosPorDisciplina.Add(PKDisciplinaPI3, New List(Of Integer))
        End If

        ' The FCT discipline follows the same rule: a 0 lookup ends the method, and otherwise it
        ' becomes plan 19 with no modules.
        If PKDisciplinaFCT = 0 Then
            Exit Sub
        Else
            ListaPlanosCurriculares.Add(PKDisciplinaFCT & "#" & "19" & "#" & "0" & "##" & "14")
            ListaModulosPorDisciplina.Add(PKDisciplinaFCT, New List(Of Integer))
        End If

        ' The final plan, "323#20#600##14", is the only one whose modules come from the IDs
        ' resolved before the duplicate check.
        ListaPlanosCurriculares.Add("323" & "#" & "20" & "#" & "600" & "##" & "14")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(PK_ModuloCSP1)
            .Add(PK_ModuloCSP2)
            .Add(PK_ModuloCSP3)
        End With
        ListaModulosPorDisciplina.Add(323, ListaModulos)

        ' Receives the plans in list order and the module map, plus the UFCD reference and the log
        ' label. Its return value is the key of the new C_Curso row, which the UPDATE below
        ' targets.
        Dim NovoIDCurso = CriaNovoCurso(NomeProvider,
                                        1,
                                        NomeCurso,
                                        AnoInicial, Duracao, pkSistemaEnsino, pkNivelEnsino,
                                        ListaPlanosCurriculares,
                                        ListaModulosPorDisciplina,
                                        CodigoReferenciaUFCD,
                                        "Portaria nº 235-A/2018 de 23 de Agosto",
                                        _LogVersao)

        ' For the first course this sets AreaFormacaoUFCD '213', CodigoReferenciaUFCD '213377',
        ' CursoOficial 1 and CodigoInternoCurso 90120 on the row whose PK_Curso is NovoIDCurso.
        ' The two UFCD values are quoted, while the internal code is not.
        SQLString = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & NovoIDCurso & ")"
        ' Runs the statement with no parameters. All values are already inside the SQL text.
        GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLString, GalmelioMais.Core.SQL.EmptyParam)

    End Sub

    ''' <summary>
    ''' Mirrors the design-course method step for step. It differs only in the course name and in
    ''' plans 13 and 14, which use disciplines 219 and 234 where the other uses 354 and 376. A
    ''' change to a shared plan has to be made in both methods.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoServicosJuridicos(ByVal NomeProvider As String, CodigoInternoNovoCurso As Integer,
                                                           AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim ListaPlanosCurriculares As New List(Of String)
        Dim ListaModulos As New List(Of Integer)
        Dim ListaModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim PkAlunoDefault As Integer = 0

        ' The duplicate check matches on this name, so this course and the design course can
        ' coexist even though their other four key columns are equal.
        Dim NomeCurso As String = "Técnico de Serviços Jurídicos (A Partir De 2019/2020)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim pkSistemaEnsino As Integer = 2 : Dim pkNivelEnsino As Integer = 5

        ' These lookups are repeated rather than shared with the other method, so each course
        ' checks the four special disciplines independently.
        Dim PKDisciplinaPI1 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PKDisciplinaPI2 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKDisciplinaPI3 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKDisciplinaFCT As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        'MÓDULOS
        Dim PK_ModuloCSP1 As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim PK_ModuloCSP2 As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim PK_ModuloCSP3 As Integer = DaIDModuloPeloCodigoInterno(4873)

        Dim SQLString As String = ""

        'VERIFICA SE CURSO JÁ EXISTE
        SQLString = "SELECT PK_Curso "
        SQLString += "FROM C_Curso "
        SQLString += "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & pkSistemaEnsino & ") AND (FK_NivelEnsino = " & pkNivelEnsino & ") "
        SQLString += "GROUP BY PK_Curso"
        ' An existing course with this name, AnoInicial, Duracao, system and level returns a row
        ' and ends the method below.
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLString, GalmelioMais.Core.SQL.EmptyParam)

        ' Returning here leaves the existing course untouched. The UPDATE at the end is also
        ' skipped, so its UFCD columns are not refreshed.
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' Plans 1 to 12 are identical to the design course, including the mix of literal module
        ' values and looked-up ones.
        ListaPlanosCurriculares.Add("578" & "#" & "1" & "#" & "320" & "##" & "13")
        With ListaModulos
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
        ' This first list is the instance declared at the top of the method. Every later one is
        ' created anew before use.
        ListaModulosPorDisciplina.Add(578, ListaModulos)

        ListaPlanosCurriculares.Add("399" & "#" & "2" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ListaModulosPorDisciplina.Add(399, ListaModulos)

        ListaPlanosCurriculares.Add("331" & "#" & "3" & "#" & "220" & "#" & "21" & "#" & "13")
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
        ListaModulosPorDisciplina.Add(331, ListaModulos)

        ListaPlanosCurriculares.Add("274" & "#" & "4" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ListaModulosPorDisciplina.Add(274, ListaModulos)

        ListaPlanosCurriculares.Add("17" & "#" & "5" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ListaModulosPorDisciplina.Add(17, ListaModulos)

        ListaPlanosCurriculares.Add("401" & "#" & "6" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(4325))
            .Add(DaIDModuloPeloCodigoInterno(4326))
            .Add(DaIDModuloPeloCodigoInterno(4327))
            .Add(DaIDModuloPeloCodigoInterno(4328))
            .Add(DaIDModuloPeloCodigoInterno(4329))
            .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        ListaModulosPorDisciplina.Add(401, ListaModulos)

        ListaPlanosCurriculares.Add("333" & "#" & "7" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(4331))
            .Add(DaIDModuloPeloCodigoInterno(4332))
            .Add(DaIDModuloPeloCodigoInterno(4333))
            .Add(DaIDModuloPeloCodigoInterno(4334))
            .Add(DaIDModuloPeloCodigoInterno(4335))
            .Add(DaIDModuloPeloCodigoInterno(4336))
        End With
        ListaModulosPorDisciplina.Add(333, ListaModulos)

        ListaPlanosCurriculares.Add("275" & "#" & "8" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(4343))
            .Add(DaIDModuloPeloCodigoInterno(4344))
            .Add(DaIDModuloPeloCodigoInterno(4345))
            .Add(DaIDModuloPeloCodigoInterno(4346))
            .Add(DaIDModuloPeloCodigoInterno(4347))
            .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        ListaModulosPorDisciplina.Add(275, ListaModulos)

        ListaPlanosCurriculares.Add("20" & "#" & "9" & "#" & "220" & "#" & "21" & "#" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(4337))
            .Add(DaIDModuloPeloCodigoInterno(4338))
            .Add(DaIDModuloPeloCodigoInterno(4339))
            .Add(DaIDModuloPeloCodigoInterno(4340))
            .Add(DaIDModuloPeloCodigoInterno(4341))
            .Add(DaIDModuloPeloCodigoInterno(4342))
        End With
        ListaModulosPorDisciplina.Add(20, ListaModulos)

        ListaPlanosCurriculares.Add("63" & "#" & "10" & "#" & "220" & "##" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ListaModulosPorDisciplina.Add(63, ListaModulos)

        ListaPlanosCurriculares.Add("810" & "#" & "11" & "#" & "100" & "##" & "13")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(2929))
            .Add(DaIDModuloPeloCodigoInterno(2930))
            .Add(DaIDModuloPeloCodigoInterno(2931))
            .Add(DaIDModuloPeloCodigoInterno(2932))
            .Add(DaIDModuloPeloCodigoInterno(2933))
            .Add(DaIDModuloPeloCodigoInterno(2934))
        End With
        ListaModulosPorDisciplina.Add(810, ListaModulos)

        ListaPlanosCurriculares.Add("241" & "#" & "12" & "#" & "140" & "##" & "13")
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
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        ListaModulosPorDisciplina.Add(241, ListaModulos)

        ' Plan 13, discipline 219, is specific to this course. Its nine modules come from internal
        ' codes 3945 to 3953.
        ListaPlanosCurriculares.Add("219" & "#" & "13" & "#" & "200" & "##" & "6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(DaIDModuloPeloCodigoInterno(3945))
            .Add(DaIDModuloPeloCodigoInterno(3946))
            .Add(DaIDModuloPeloCodigoInterno(3947))
            .Add(DaIDModuloPeloCodigoInterno(3948))
            .Add(DaIDModuloPeloCodigoInterno(3949))
            .Add(DaIDModuloPeloCodigoInterno(3950))
            .Add(DaIDModuloPeloCodigoInterno(3951))
            .Add(DaIDModuloPeloCodigoInterno(3952))
            .Add(DaIDModuloPeloCodigoInterno(3953))
        End With
        ListaModulosPorDisciplina.Add(219, ListaModulos)

        ' Plan 14, discipline 234, adds the literal values 36 to 43 directly.
        ListaPlanosCurriculares.Add("234" & "#" & "14" & "#" & "200" & "##" & "6")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(36)
            .Add(37)
            .Add(38)
            .Add(39)
            .Add(40)
            .Add(41)
            .Add(42)
            .Add(43)
        End With
        ListaModulosPorDisciplina.Add(234, ListaModulos)

        ' Plan 15 is the same discipline and modules as in the design course.
        ListaPlanosCurriculares.Add("461" & "#" & "15" & "#" & "100" & "##" & "6")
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
        ListaModulosPorDisciplina.Add(461, ListaModulos)

        'PROJETO INTERDISCIPLINAR I
        If PKDisciplinaPI1 = 0 Then
            Exit Sub
        Else
            ListaPlanosCurriculares.Add(PKDisciplinaPI1 & "#" & "16" & "#" & "0" & "##" & "14")
            ListaModulosPorDisciplina.Add(PKDisciplinaPI1, New List(Of Integer))
        End If

        'PROJETO INTERDISCIPLINAR II
        If PKDisciplinaPI2 = 0 Then
            Exit Sub
        Else
            ListaPlanosCurriculares.Add(PKDisciplinaPI2 & "#" & "17" & "#" & "0" & "##" & "14")
            ListaModulosPorDisciplina.Add(PKDisciplinaPI2, New List(Of Integer))
        End If

        'PROJETO INTERDISCIPLINAR III
        If PKDisciplinaPI3 = 0 Then
            Exit Sub
        Else
            ListaPlanosCurriculares.Add(PKDisciplinaPI3 & "#" & "18" & "#" & "0" & "##" & "14")
            ListaModulosPorDisciplina.Add(PKDisciplinaPI3, New List(Of Integer))
        End If

        If PKDisciplinaFCT = 0 Then
            Exit Sub
        Else
            ListaPlanosCurriculares.Add(PKDisciplinaFCT & "#" & "19" & "#" & "0" & "##" & "14")
            ListaModulosPorDisciplina.Add(PKDisciplinaFCT, New List(Of Integer))
        End If

        ' The closing plan and its three modules are shared with the design course.
        ListaPlanosCurriculares.Add("323" & "#" & "20" & "#" & "600" & "##" & "14")
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(PK_ModuloCSP1)
            .Add(PK_ModuloCSP2)
            .Add(PK_ModuloCSP3)
        End With
        ListaModulosPorDisciplina.Add(323, ListaModulos)

        ' Gets the same constant first argument, legal reference text and log label as the design
        ' course. Only the name, the plans and the UFCD reference differ.
        Dim NovoIDCurso = CriaNovoCurso(NomeProvider,
                                        1,
                                        NomeCurso,
                                        AnoInicial, Duracao, pkSistemaEnsino, pkNivelEnsino,
                                        ListaPlanosCurriculares,
                                        ListaModulosPorDisciplina,
                                        CodigoReferenciaUFCD,
                                        "Portaria nº 235-A/2018 de 23 de Agosto",
                                        _LogVersao)

        ' For this course the UPDATE writes area '380', reference '380372' and internal code
        ' 90121.
        SQLString = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & NovoIDCurso & ")"
        GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLString, GalmelioMais.Core.SQL.EmptyParam)

    End Sub

    ''' <summary>
    ''' Passes the CSV file to UpdatesProfissional.Utils.CreateAreaUFCD only when the area code
    ''' already appears in C_Cursos_UFCD_Profissional and the exact area and reference pair does
    ''' not.
    ''' </summary>
    Private Sub CriaAreaUFCD(ByVal NomeProvider As String, VersaoAtualizacao As String, CodigoArea As String, CodigoReferencia As String, Ficheiro As String)
        ' The first query checks only the area code. Zero rows means the area is unknown and
        ' nothing is imported.
        Dim SQLString As String = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '" & CodigoArea & "') GROUP BY PK_Curso_UFCD_Profissional"
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLString, GalmelioMais.Core.SQL.EmptyParam)

        ' With area "213" absent from the table, the method returns without touching the file.
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        ' The second query narrows to the area and reference pair, here "213" and "213377".
        SQLString = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '" & CodigoArea & "') AND (CodigoReferencia = '" & CodigoReferencia & "') GROUP BY PK_Curso_UFCD_Profissional"
        Dim dtReferencia As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLString, GalmelioMais.Core.SQL.EmptyParam)

        ' If the pair already exists, the import has been done before, so the method returns and
        ' repeated runs do not import again.
        If dtReferencia.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' The file name is passed as given, with no path. The log label goes with it so the import
        ' carries this update's text.
        UpdatesProfissional.Utils.CreateAreaUFCD(Ficheiro, VersaoAtualizacao)

    End Sub

End Class
