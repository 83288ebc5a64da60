' Defines one versioned database update step that adds a single course, with its disciplines and
' their module lists, through the shared helper base class. Run hands the school key to the base
' class's MotherRun. ChildRun calls the private builder with a provider name and three fixed
' codes. The builder first queries C_Curso for a course with the same name, start year, duration,
' teaching system and level, and stops if one exists. Otherwise it assembles '#'-separated
' discipline strings and a dictionary of module key lists, creates twelve curricular modules it
' needs, passes everything to CriaNovoCurso, and finally writes the UFCD codes and internal code
' onto the new C_Curso row. A separate function looks up a discipline key by its full name.
Imports GalmelioMais.Core
Imports SubSonic

Friend Class Prof_2012584
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Tag passed as the last argument to every CriaNovoModuloCurricular call and to CriaNovoCurso;
    ''' it carries the same number that Version returns.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.584"

    ''' <summary>
    ''' Version identifier of this update step, the same number held in _LogVersao.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.584"
    End Function

    ''' <summary>
    ''' Fixed creation timestamp exposed through IUpdateBD; it is a constant, not the time the
    ''' update runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2021, 7, 21, 11, 20, 0)
        End Get
    End Property

    ''' <summary>
    ''' Interface entry point that does no work itself and only forwards pkEscola to the base
    ''' class's MotherRun.
    ''' </summary>
    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' The school key is not passed on. The provider name, 90128, 812 and 812187 become the new
    ''' course's internal code, UFCD area and UFCD reference code in the builder below.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' [INOVARPROF-2321]
        ''' <summary>
        ''' 2021-22:
        ''' Cursos que terminam este ano:
        ''' - Técnico de Comunicação e Produção Multimédia - 2222
        ''' - Técnico de Gestão e Programação de Sistemas Informáticos - 348
        ''' - Técnico de Mecânica de Automóveis - 369
        ''' 
        ''' Cursos que iniciam este ano:
        ''' - Técnico de Design de Comunicação Gráfica (4590)
        ''' - Técnico Auxiliar de Saúde (4563)
        ''' - Técnico de Agência de Viagens e Transportes (4567)
        ''' </summary>
        CriaNovoCursoTecnicoAgenciaViagens("SubSonicProvider", 90128, 812, 812187)

    End Sub

#Region "Privates"

    ''' <summary>
    ''' Every early Return leaves the database without a new C_Curso row. The existence check
    ''' returns before anything is written, while the later returns come after the twelve
    ''' CriaNovoModuloCurricular calls below.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAgenciaViagens(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        ' Each entry is a '#'-separated descriptor whose first field is a discipline key and whose
        ' second field is its running position, 1 through 20 in the order added.
        Dim _Disciplinas As New List(Of String)
        ' Maps each discipline key, the first field of a _Disciplinas entry, to its ordered module
        ' key list. Dictionary.Add throws on a repeated key, so every key added here must be
        ' distinct, including the four resolved by code at runtime.
        Dim _Modulos As New Dictionary(Of Integer, List(Of Integer))

        Dim PKCurso = 0
        Dim _NomeCurso = "Técnico de Agência de Viagens e Transportes (A Partir De 2020/2021)"
        Dim _AnoInicial As Integer = 10
        Dim _Duracao As Integer = 3
        Dim _SistemaEnsino As Integer = 2
        Dim _NivelEnsino As Integer = 5
        ' These four keys are resolved before the existence check but used only near the end,
        ' where a 0 for any of them stops the method before the course is created.
        Dim _FKMatFQA As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim _FKMatICD As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim _FKCretDIT As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim _FKIngDIC As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' Module keys used only for the last discipline (323), fetched at the start.
        Dim _FKEspOFT As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim _FkEspCED As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim _FkEspCTT As Integer = DaIDModuloPeloCodigoInterno(4873)

        Dim strSql As String = ""

        ' Vemos se o curso já foi criado
        strSql = "SELECT PK_Curso " & _
                "FROM C_Curso " & _
                "WHERE (Nome = '" & _NomeCurso & "') AND (AnoInicial = " & _AnoInicial & ") AND (Duracao = " & _Duracao & ") " & _
                "AND (FK_SistemaEnsino = " & _SistemaEnsino & ") AND (FK_NivelEnsino = " & _NivelEnsino & ") " & _
                "GROUP BY PK_Curso"

        ' Runs the lookup on the provider's default connection; any returned row means a matching
        ' course exists, so running the update again after a successful run adds nothing.
        Dim dt = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)

        ' GROUP BY PK_Curso leaves one row per course key, so a single matching course gives a
        ' count of 1 and ends the method here.
        If dt.Rows.Count <> 0 Then

            Return

        End If

        ' First descriptor, key 578 at position 1. Its nine modules are resolved from internal
        ' codes 6086 through 6094 and stored under the same key 578.
        _Disciplinas.Add("578#1#320##13")
        Dim _ListaMod As List(Of Integer) = New List(Of Integer)
        With _ListaMod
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
        _Modulos.Add(578, _ListaMod)

        _Disciplinas.Add("399#2#220#21#13")
        _ListaMod = New List(Of Integer)
        With _ListaMod
            ' Modules for 399 are given as stored keys 89 to 97 rather than resolved from internal
            ' codes, so they rely on those exact key values in the target database.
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
        _Modulos.Add(399, _ListaMod)


        _Disciplinas.Add("331#3#220#21#13")
        _ListaMod = New List(Of Integer)
        With _ListaMod
            .Add(98)
            .Add(99)
            .Add(100)
            .Add(101)
            .Add(102)
            .Add(103)
            .Add(104)
            .Add(105)
            .Add(106)
            ' Mixed list: nine direct keys followed by seven keys resolved from codes 6411 to
            ' 6417, kept in the order added.
            .Add(DaIDModuloPeloCodigoInterno(6411))
            .Add(DaIDModuloPeloCodigoInterno(6412))
            .Add(DaIDModuloPeloCodigoInterno(6413))
            .Add(DaIDModuloPeloCodigoInterno(6414))
            .Add(DaIDModuloPeloCodigoInterno(6415))
            .Add(DaIDModuloPeloCodigoInterno(6416))
            .Add(DaIDModuloPeloCodigoInterno(6417))
        End With
        _Modulos.Add(331, _ListaMod)


        _Disciplinas.Add("274#4#220#21#13")
        _ListaMod = New List(Of Integer)
        With _ListaMod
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
        _Modulos.Add(274, _ListaMod)

        _Disciplinas.Add("17#5#220#21#13")
        _ListaMod = New List(Of Integer)
        With _ListaMod
            .Add(DaIDModuloPeloCodigoInterno(5001))
            .Add(DaIDModuloPeloCodigoInterno(5002))
            .Add(DaIDModuloPeloCodigoInterno(5003))
            .Add(DaIDModuloPeloCodigoInterno(5004))
            .Add(DaIDModuloPeloCodigoInterno(5005))
            .Add(DaIDModuloPeloCodigoInterno(5006))
            .Add(DaIDModuloPeloCodigoInterno(5007))
            .Add(DaIDModuloPeloCodigoInterno(5008))
            .Add(DaIDModuloPeloCodigoInterno(5009))
            .Add(DaIDModuloPeloCodigoInterno(6396))
            .Add(DaIDModuloPeloCodigoInterno(6397))
        End With
        _Modulos.Add(17, _ListaMod)


        _Disciplinas.Add("401#6#220#21#13")
        _ListaMod = New List(Of Integer)
        With _ListaMod
            .Add(DaIDModuloPeloCodigoInterno(4325))
            .Add(DaIDModuloPeloCodigoInterno(4326))
            .Add(DaIDModuloPeloCodigoInterno(4327))
            .Add(DaIDModuloPeloCodigoInterno(4328))
            .Add(DaIDModuloPeloCodigoInterno(4329))
            .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        _Modulos.Add(401, _ListaMod)

        _Disciplinas.Add("333#7#220#21#13")
        _ListaMod = New List(Of Integer)
        With _ListaMod
            .Add(DaIDModuloPeloCodigoInterno(4331))
            .Add(DaIDModuloPeloCodigoInterno(4332))
            .Add(DaIDModuloPeloCodigoInterno(4333))
            .Add(DaIDModuloPeloCodigoInterno(4334))
            .Add(DaIDModuloPeloCodigoInterno(4335))
            .Add(DaIDModuloPeloCodigoInterno(4336))
            .Add(DaIDModuloPeloCodigoInterno(6418))
            .Add(DaIDModuloPeloCodigoInterno(6419))
            .Add(DaIDModuloPeloCodigoInterno(6420))
            .Add(DaIDModuloPeloCodigoInterno(6421))
            .Add(DaIDModuloPeloCodigoInterno(6422))
            .Add(DaIDModuloPeloCodigoInterno(6423))
        End With
        _Modulos.Add(333, _ListaMod)
        _Disciplinas.Add("275#8#220#21#13")
        _ListaMod = New List(Of Integer)
        With _ListaMod
            .Add(DaIDModuloPeloCodigoInterno(4343))
            .Add(DaIDModuloPeloCodigoInterno(4344))
            .Add(DaIDModuloPeloCodigoInterno(4345))
            .Add(DaIDModuloPeloCodigoInterno(4346))
            .Add(DaIDModuloPeloCodigoInterno(4347))
            .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        _Modulos.Add(275, _ListaMod)

        _Disciplinas.Add("20#9#220#21#13")
        _ListaMod = New List(Of Integer)
        With _ListaMod
            .Add(DaIDModuloPeloCodigoInterno(4337))
            .Add(DaIDModuloPeloCodigoInterno(4338))
            .Add(DaIDModuloPeloCodigoInterno(4339))
            .Add(DaIDModuloPeloCodigoInterno(4340))
            .Add(DaIDModuloPeloCodigoInterno(4341))
            .Add(DaIDModuloPeloCodigoInterno(4342))
            .Add(DaIDModuloPeloCodigoInterno(6398))
            .Add(DaIDModuloPeloCodigoInterno(6399))
            .Add(DaIDModuloPeloCodigoInterno(6400))
            .Add(DaIDModuloPeloCodigoInterno(6401))
            .Add(DaIDModuloPeloCodigoInterno(6402))
            .Add(DaIDModuloPeloCodigoInterno(6403))
        End With
        _Modulos.Add(20, _ListaMod)


        _Disciplinas.Add("63#10#220##13")
        _ListaMod = New List(Of Integer)
        With _ListaMod
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        _Modulos.Add(63, _ListaMod)

        _Disciplinas.Add("241#11#140##13")
        _ListaMod = New List(Of Integer)
        With _ListaMod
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
            ' Key 125 is added after 126, 127 and 128; a List keeps insertion order, so this exact
            ' order is what gets passed on.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
            .Add(DaIDModuloPeloCodigoInterno(6405))
            .Add(DaIDModuloPeloCodigoInterno(6406))
            .Add(DaIDModuloPeloCodigoInterno(6407))
            .Add(DaIDModuloPeloCodigoInterno(6408))
        End With
        _Modulos.Add(241, _ListaMod)

        ' (810 - CSP )
        _Disciplinas.Add("810#12#100##13")
        _ListaMod = New List(Of Integer)
        With _ListaMod
            .Add(DaIDModuloPeloCodigoInterno(2929))
            .Add(DaIDModuloPeloCodigoInterno(2930))
            .Add(DaIDModuloPeloCodigoInterno(2931))
            .Add(DaIDModuloPeloCodigoInterno(2932))
            .Add(DaIDModuloPeloCodigoInterno(2933))
            .Add(DaIDModuloPeloCodigoInterno(2934))
            .Add(DaIDModuloPeloCodigoInterno(6437))
            .Add(DaIDModuloPeloCodigoInterno(6438))
            .Add(DaIDModuloPeloCodigoInterno(6439))
            .Add(DaIDModuloPeloCodigoInterno(6440))
            .Add(DaIDModuloPeloCodigoInterno(6441))
            .Add(DaIDModuloPeloCodigoInterno(6442))
            .Add(DaIDModuloPeloCodigoInterno(6443))
            .Add(DaIDModuloPeloCodigoInterno(6444))
        End With
        _Modulos.Add(810, _ListaMod)

        ' (46 - Geografia C )
        _Disciplinas.Add("345#13#200##6")
        _ListaMod = New List(Of Integer)

        ' Each call's fifth argument (6823 to 6834) is the same internal code that
        ' DaIDModuloPeloCodigoInterno resolves just below. These calls therefore have to stay
        ' ahead of those lookups.
        CriaNovoModuloCurricular(1, "A1", "Portugal - Espaços Internos e Externos", 33, 6823, _LogVersao)
        CriaNovoModuloCurricular(2, "B1", "O Quadro Natural de Portugal - O Relevo", 33, 6824, _LogVersao)
        CriaNovoModuloCurricular(3, "B2", "O Quadro Natural de Portugal - O Clima", 33, 6825, _LogVersao)
        CriaNovoModuloCurricular(4, "A2", "O Quadro Natural de Portugal - A Cobertura Vegetal", 33, 6826, _LogVersao)
        CriaNovoModuloCurricular(5, "B3", "O Quadro Natural de Portugal - A Água", 33, 6827, _LogVersao)
        CriaNovoModuloCurricular(6, "B4", "Portugal - A População", 24, 6828, _LogVersao)
        CriaNovoModuloCurricular(7, "B5", "Portugal - As Áreas Urbanas", 18, 6829, _LogVersao)
        CriaNovoModuloCurricular(8, "B6", "Portugal - As Áreas Rurais", 18, 6830, _LogVersao)
        CriaNovoModuloCurricular(9, "B7", "Portugal - A Mobilidade de Pessoas e de Bens", 18, 6831, _LogVersao)
        CriaNovoModuloCurricular(10, "B8", "O Turismo no Mundo Atual - Uma Industria Globalizante", 21, 6832, _LogVersao)
        CriaNovoModuloCurricular(11, "B9", "Portugal e a União Europeia - Problemas e Desafios", 21, 6833, _LogVersao)
        CriaNovoModuloCurricular(12, "A3", "A Geografia e a Geoinformação", 33, 6834, _LogVersao)

        With _ListaMod
            .Add(DaIDModuloPeloCodigoInterno(6823))
            .Add(DaIDModuloPeloCodigoInterno(6824))
            .Add(DaIDModuloPeloCodigoInterno(6825))
            .Add(DaIDModuloPeloCodigoInterno(6826))
            .Add(DaIDModuloPeloCodigoInterno(6827))
            .Add(DaIDModuloPeloCodigoInterno(6828))
            .Add(DaIDModuloPeloCodigoInterno(6829))
            .Add(DaIDModuloPeloCodigoInterno(6830))
            .Add(DaIDModuloPeloCodigoInterno(6831))
            .Add(DaIDModuloPeloCodigoInterno(6832))
            .Add(DaIDModuloPeloCodigoInterno(6833))
            .Add(DaIDModuloPeloCodigoInterno(6834))
        End With
        _Modulos.Add(345, _ListaMod)

        ' Codes are resolved out of numeric order (5019, 5142, 5143, 1939, ...), and that order is
        ' the one stored for 376.
        _Disciplinas.Add("376#14#200##6")
        _ListaMod = New List(Of Integer)
        With _ListaMod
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
        _Modulos.Add(376, _ListaMod)

        ' (16 - Matematica A )
        _Disciplinas.Add("461#15#100##6")
        _ListaMod = New List(Of Integer)
        With _ListaMod
            ' Discipline 461 uses direct keys 20 to 35, sixteen modules in all.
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
        _Modulos.Add(461, _ListaMod)

        ' Each runtime-resolved discipline is queued with an empty module list only when its key
        ' is nonzero, and the first 0 ends the method. For example, if _FKMatICD is 0, the course
        ' is never created even though _FKMatFQA was already queued.
        If _FKMatFQA = 0 Then Return
        _Disciplinas.Add(_FKMatFQA & "#16#0##14")
        _Modulos.Add(_FKMatFQA, New List(Of Integer))
        If _FKMatICD = 0 Then Return
        _Disciplinas.Add(_FKMatICD & "#17#0##14")
        _Modulos.Add(_FKMatICD, New List(Of Integer))
        If _FKCretDIT = 0 Then Return
        _Disciplinas.Add(_FKCretDIT & "#18#0##14")
        _Modulos.Add(_FKCretDIT, New List(Of Integer))
        If _FKIngDIC = 0 Then Return
        _Disciplinas.Add(_FKIngDIC & "#19#0##14")
        _Modulos.Add(_FKIngDIC, New List(Of Integer))

        ' Comunic. Intercultural e Relações Públicas
        _Disciplinas.Add("323#20#600##14")
        ' Discipline 323's three modules are the keys resolved from codes 4871, 4872 and 4873 at
        ' the start of the method.
        _ListaMod = New List(Of Integer)
        With _ListaMod
            .Add(_FKEspOFT)
            .Add(_FkEspCED)
            .Add(_FkEspCTT)
        End With
        _Modulos.Add(323, _ListaMod)

        ' Returns the new course's key, which the UPDATE below targets. PKCurso is still 0 on
        ' every earlier return, and none of those returns reaches the UPDATE.
        PKCurso = CriaNovoCurso(NomeProvider,
                                    1,
                                    _NomeCurso,
                                    _AnoInicial,
                                    _Duracao,
                                    _SistemaEnsino,
                                    _NivelEnsino,
                                    _Disciplinas,
                                    _Modulos,
                                    CodigoReferenciaUFCD,
                                    "Portaria nº 235-A/2018 de 23 de Agosto",
                                    _LogVersao)

        ' Atualizamos o AreaFOrmacao UFCD
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" &
                CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"

        ' With the codes ChildRun passes, the statement reads UPDATE C_Curso SET AreaFormacaoUFCD
        ' = '812', CodigoReferenciaUFCD = '812187', CursoOficial = 1, CodigoInternoCurso = 90128
        ' WHERE (PK_Curso = new key). The two UFCD values are written as quoted text and the
        ' internal code as a number.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)

    End Sub

    ''' <summary>
    ''' Returns the key of the discipline whose NomeExtenso equals the given name, or 0 when none
    ''' matches. The name is sent as a bound parameter, and the query runs on
    ''' [Shared].BdItem.Profissional rather than a provider's default connection string.
    ''' </summary>
    Private Function GetFKDisciplina(NomeDisciplina As String) As Integer

        Dim strSql = "SELECT PK_Disciplina FROM C_Disciplina WHERE (NomeExtenso = @NomeDisciplina) GROUP BY PK_Disciplina"

        Dim dt = SQL.Q([Shared].BdItem.Profissional, strSql,
                SQL.Parameter(Of String)("NomeDisciplina", NomeDisciplina))

        ' When several keys match, GROUP BY gives one row for each, and only the first returned
        ' row is read.
        If dt.Rows.Count > 0 Then
            ' Reads PK_Disciplina from that row through the core Try helper, with 0 as the
            ' fallback argument.
            Return GalmelioMais.Core.Extensions.Data.DataRows.[Try](Of Integer)(dt.Rows(0), "PK_Disciplina", 0)
        Else
            Return 0
        End If

    End Function

#End Region


End Class
