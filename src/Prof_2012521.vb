' Adds one professional course to the database when it is not already there, then runs a separate
' routine for a UFCD area. Run passes control to the inherited MotherRun, and ChildRun, which
' overrides a base member, holds this update's work: it calls the private builder with fixed codes
' and then the area routine, both with the same provider name and the _LogVersao text. The builder
' looks up subject and module keys and fills two collections that grow in step: a list of
' '#'-separated subject strings and a dictionary of module lists keyed by subject. It hands both
' to CriaNovoCurso and then flags the new course row with a direct UPDATE.
Imports GalmelioMais.Core
''' <summary>
''' Implements IUpdateBD through Run and CreatedOn, while Version and ChildRun override members of
''' AtualizacaoHelper.
''' </summary>
Friend Class Prof_2012521
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Passed unchanged to both CriaAreaUFCD_521_V4 and CriaNovoCurso, so both routines get the
    ''' same update text, which carries the number that Version returns.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.521"

    Public Overrides Function Version() As String
        Return "2012.521"
    End Function

    ''' <summary>
    ''' Constant value required by IUpdateBD; it depends neither on the database nor on pkEscola.
    ''' </summary>
    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2019, 8, 1, 14, 20, 0)
        End Get
    End Property

    ''' <summary>
    ''' Satisfies IUpdateBD by handing pkEscola straight to the inherited MotherRun; nothing else in
    ''' this class runs before that call.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        ' The three numbers are the internal course code, the area and the reference code. The
        ' builder writes the first two only in its final UPDATE, and only when the course did not
        ' exist and all four subject lookups gave non-zero keys. CodigoReferenciaUFCD also goes to
        ' CriaNovoCurso.
        CriaNovoCursoProducaoAeronautica("SubSonicProvider", 90109, 521, 521261)

        ' Runs after the course builder whatever that builder did, because its early exits only
        ' leave CriaNovoCursoProducaoAeronautica.
        UpdatesProfissional.AREA_UFCD_521_V4.CriaAreaUFCD_521_V4("SubSonicProvider", _LogVersao)

    End Sub

    ''' <summary>
    ''' Builds the subject list and the modules for each subject, then creates the course. Each
    ''' entry in Str_ListaDisc needs a key in UFCDsPorDisciplina equal to the entry's first '#'
    ''' field.
    ''' </summary>
    Private Sub CriaNovoCursoProducaoAeronautica(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        ' Each Add to this list is followed by an Add to UFCDsPorDisciplina under the same leading
        ' number, so the two collections stay paired subject by subject.
        Dim Str_ListaDisc As New List(Of String)
        ' Only the variable is reused: a New list is assigned before each subject, so every
        ' dictionary entry owns its own list.
        Dim Int_ListaUFCDs As New List(Of Integer)
        Dim UFCDsPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer
        ' These five values are used both in the existence query and in the CriaNovoCurso call, so
        ' changing one changes which existing row counts as the same course.
        Dim NomeCurso As String = "Técnico de Produção Aeronáutica - Processos Especiais (A Partir De 2017/2018)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2
        Dim FK_NivelEnsino As Integer = 5

        ' The later '= Nothing' checks compare these with 0, the Integer default. If any of them
        ' is 0, the method stops before the course is created.
        Dim PK_A1121 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PK_A1122 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PK_A1123 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PK_A1124 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' Looked up before the existence check, but used only for the last subject, 323.
        Dim PK_Modulo_10 As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim PK_Modulo_11 As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim PK_Modulo_12 As Integer = DaIDModuloPeloCodigoInterno(4873)

        Dim strSql As String = ""
        strSql = "SELECT PK_Curso "
        strSql += "FROM C_Curso "
        strSql += "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        ' GROUP BY gives one row per matching PK_Curso; only whether any row comes back matters
        ' below.
        strSql += "GROUP BY PK_Curso"

        Dim DT As DataTable = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)

        ' Any matching row means the course already exists, so the method ends without writing
        ' anything and a repeated run leaves the data as it is.
        If DT.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' Each entry has five '#'-separated fields: the subject key, which must equal its
        ' dictionary key, then a running number, then three values this method passes on without
        ' reading. Some entries leave the fourth field empty, as this one does.
        Str_ListaDisc.Add("578#1#320##13")
        With Int_ListaUFCDs
            ' Modules for this subject are resolved from internal codes, whereas the lists for
            ' 399, 331, 63, 241 and 461 hold literal numbers that are passed as they are.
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

        ' Dictionary.Add throws on a duplicate key, so every subject key here must differ from the
        ' others, including the four looked-up keys added later.
        UFCDsPorDisciplina.Add(578, Int_ListaUFCDs)

        Str_ListaDisc.Add("399#2#220#21#13")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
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
        UFCDsPorDisciplina.Add(399, Int_ListaUFCDs)

        Str_ListaDisc.Add("331#3#220#21#13")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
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
        UFCDsPorDisciplina.Add(331, Int_ListaUFCDs)

        Str_ListaDisc.Add("274#4#220#21#13")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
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
        UFCDsPorDisciplina.Add(274, Int_ListaUFCDs)

        Str_ListaDisc.Add("17#5#220#21#13")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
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
        UFCDsPorDisciplina.Add(17, Int_ListaUFCDs)

        Str_ListaDisc.Add("401#6#220#21#13")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
            .Add(DaIDModuloPeloCodigoInterno(4325))
            .Add(DaIDModuloPeloCodigoInterno(4326))
            .Add(DaIDModuloPeloCodigoInterno(4327))
            .Add(DaIDModuloPeloCodigoInterno(4328))
            .Add(DaIDModuloPeloCodigoInterno(4329))
            .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        UFCDsPorDisciplina.Add(401, Int_ListaUFCDs)

        Str_ListaDisc.Add("333#7#220#21#13")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
            .Add(DaIDModuloPeloCodigoInterno(4331))
            .Add(DaIDModuloPeloCodigoInterno(4332))
            .Add(DaIDModuloPeloCodigoInterno(4333))
            .Add(DaIDModuloPeloCodigoInterno(4334))
            .Add(DaIDModuloPeloCodigoInterno(4335))
            .Add(DaIDModuloPeloCodigoInterno(4336))
        End With
        UFCDsPorDisciplina.Add(333, Int_ListaUFCDs)

        Str_ListaDisc.Add("275#8#220#21#13")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
            .Add(DaIDModuloPeloCodigoInterno(4343))
            .Add(DaIDModuloPeloCodigoInterno(4344))
            .Add(DaIDModuloPeloCodigoInterno(4345))
            .Add(DaIDModuloPeloCodigoInterno(4346))
            .Add(DaIDModuloPeloCodigoInterno(4347))
            .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        UFCDsPorDisciplina.Add(275, Int_ListaUFCDs)

        Str_ListaDisc.Add("20#9#220#21#13")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
            .Add(DaIDModuloPeloCodigoInterno(4337))
            .Add(DaIDModuloPeloCodigoInterno(4338))
            .Add(DaIDModuloPeloCodigoInterno(4339))
            .Add(DaIDModuloPeloCodigoInterno(4340))
            .Add(DaIDModuloPeloCodigoInterno(4341))
            .Add(DaIDModuloPeloCodigoInterno(4342))
        End With
        UFCDsPorDisciplina.Add(20, Int_ListaUFCDs)

        Str_ListaDisc.Add("63#10#220##13")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        UFCDsPorDisciplina.Add(63, Int_ListaUFCDs)

        Str_ListaDisc.Add("810#11#100##13")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
            .Add(DaIDModuloPeloCodigoInterno(2929))
            .Add(DaIDModuloPeloCodigoInterno(2930))
            .Add(DaIDModuloPeloCodigoInterno(2931))
            .Add(DaIDModuloPeloCodigoInterno(2932))
            .Add(DaIDModuloPeloCodigoInterno(2933))
            .Add(DaIDModuloPeloCodigoInterno(2934))
        End With
        UFCDsPorDisciplina.Add(810, Int_ListaUFCDs)

        Str_ListaDisc.Add("241#12#140##13")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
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
            ' List order is kept as written, so 125 reaches CriaNovoCurso after 128.
            .Add(125)
        End With
        UFCDsPorDisciplina.Add(241, Int_ListaUFCDs)

        ' The running number jumps from 12 to 14 here. The last field changes from 13 to 6 for
        ' this subject and the next one, and becomes 14 from subject 16 on.
        Str_ListaDisc.Add("316#14#200##6")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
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
        UFCDsPorDisciplina.Add(316, Int_ListaUFCDs)

        Str_ListaDisc.Add("461#15#300##6")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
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
        UFCDsPorDisciplina.Add(461, Int_ListaUFCDs)

        ' For an Integer, = Nothing is true only for 0. Leaving here, or at any of the next three
        ' checks, skips CriaNovoCurso and the UPDATE. Because the existence query then still finds
        ' nothing, a later run tries again.
        If PK_A1121 = Nothing Then

            Exit Sub
        End If

        ' The looked-up key serves as both the first field and the dictionary key, with the third
        ' field set to 0 and an empty module list.
        Str_ListaDisc.Add(PK_A1121 & "#16#0##14")
        UFCDsPorDisciplina.Add(PK_A1121, New List(Of Integer))

        If PK_A1122 = Nothing Then

            Exit Sub
        End If

        Str_ListaDisc.Add(PK_A1122 & "#17#0##14")
        UFCDsPorDisciplina.Add(PK_A1122, New List(Of Integer))

        If PK_A1123 = Nothing Then

            Exit Sub
        End If

        Str_ListaDisc.Add(PK_A1123 & "#18#0##14")
        UFCDsPorDisciplina.Add(PK_A1123, New List(Of Integer))

        If PK_A1124 = Nothing Then

            Exit Sub
        End If

        Str_ListaDisc.Add(PK_A1124 & "#19#0##14")
        UFCDsPorDisciplina.Add(PK_A1124, New List(Of Integer))

        ' The last subject takes the three modules looked up at the start, in the order 10, 11,
        ' 12.
        Str_ListaDisc.Add("323#20#600##14")
        Int_ListaUFCDs = New List(Of Integer)
        With Int_ListaUFCDs
            .Add(PK_Modulo_10)
            .Add(PK_Modulo_11)
            .Add(PK_Modulo_12)
        End With
        UFCDsPorDisciplina.Add(323, Int_ListaUFCDs)

        ' CriaNovoCurso receives both collections whole and returns PKCurso, the key that the
        ' UPDATE below targets.
        PKCurso = CriaNovoCurso(NomeProvider, _
                                       1, _
                                       NomeCurso, _
                                       AnoInicial, _
                                       Duracao, _
                                       FK_SistemaEnsino, _
                                       FK_NivelEnsino, _
                                       Str_ListaDisc, _
                                       UFCDsPorDisciplina, _
                                       CodigoReferenciaUFCD, _
                                       "Portaria nº 74-A/2013 de 15 de Agosto", _
                                       Me._LogVersao)
        'Marcar o curso como oficial.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        ' Uses the provider's default connection, the same one the existence query used.
        ' AreaFormacaoUFCD and CodigoReferenciaUFCD are written as quoted text and
        ' CodigoInternoCurso as a number. With the ChildRun values the row gets '521', '521261',
        ' CursoOficial 1 and CodigoInternoCurso 90109.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)

    End Sub

End Class
