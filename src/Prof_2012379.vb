' Update step 2012.379 creates, in the main database (SubSonicProvider), the official vocational
' course "Programador de Informática (A Partir De 2015/2016)". It skips the course when one with
' the same name, initial year, duration, system and level already exists. Run hands pkEscola to
' the inherited MotherRun. ChildRun ignores pkEscola and calls CriaNovoCursoProgramadorInformatico
' with the internal code 90081, the UFCD area 481 and the reference 481040. That method resolves
' subject and module keys, builds the plan entries and their module map, creates the course with
' Actualizacoes_Funcoes.CriaNovoCurso, and then writes the UFCD data, the official flag and the
' internal code onto the new C_Curso row.
Imports InovarDal
Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' Version and CreatedOn identify this step through AtualizacaoHelper and IUpdateBD; all of the
''' step's work sits in ChildRun and the private method it calls.
''' </summary>
Friend Class Prof_2012379
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' pkEscola is never read here, so the course goes to the database behind SubSonicProvider
    ''' whichever school the step runs for.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' 90081 becomes CodigoInternoCurso, 481 becomes AreaFormacaoUFCD and 481040 becomes
        ' CodigoReferenciaUFCD in the closing UPDATE of C_Curso.
        CriaNovoCursoProgramadorInformatico("SubSonicProvider", 90081, 481, 481040)
    End Sub

    ''' <summary>
    ''' This builds two structures. Disciplinas is the ordered list of subject entries, and
    ''' ModulosPorDisciplina maps each subject key to its module IDs. Both are then passed to
    ''' CriaNovoCurso. Nothing is built or written when a matching course already exists.
    ''' </summary>
    Private Sub CriaNovoCursoProgramadorInformatico(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)

        Dim Disciplinas As List(Of String) = New List(Of String)
        ' The list created here serves only the first subject (578); every later subject is given
        ' a fresh list.
        Dim Modulos As List(Of Integer) = New List(Of Integer)
        Dim ModulosPorDisciplina As Dictionary(Of Integer, List(Of Integer)) = New Dictionary(Of Integer, List(Of Integer))


        Dim PK_CursoExistente As Integer = 0

        ' These five values do two jobs: they identify an existing course in the query below, and
        ' they define the new course in CriaNovoCurso. Changing one changes both the existence
        ' check and what gets created.
        Dim curso_Nome As String = "Programador de Informática (A Partir De 2015/2016)"
        Dim curso_AnoInicial As Integer = 10
        Dim duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2
        Dim FK_NivelEnsino As Integer = 5


        ' The negative ministry codes are those of the technical placeholder subjects ("Disciplina
        ' Formação Técnica n") that Utils creates. A result of 0 means the placeholder is absent,
        ' and it later stops the method before anything is written.
        Dim DiscPorep As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim DiscPeple As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim DiscPfctc As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim DiscPett As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' These are the module IDs of the FCT subject 323, looked up by internal codes 4871 to
        ' 4873. They are fetched before the existence check, so the lookup runs even when the
        ' course already exists.
        Dim ModProgInf1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim ModProgInf2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim ModProgInf3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        Dim Comando As String = ""
        Comando = "SELECT PK_Curso "
        Comando &= "FROM C_Curso "
        ' A row counts as the same course only when all five columns match; the internal code is
        ' not part of the match. GROUP BY returns each matching PK once.
        Comando &= "WHERE (Nome = '" & curso_Nome & "') AND (AnoInicial = " & curso_AnoInicial & ") AND (Duracao = " & duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        Comando &= "GROUP BY PK_Curso"

        ' Any row at all means the course exists, and the method then ends without writing
        ' anything.
        Dim dt_Busca As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, Comando, SQL.EmptyParam)

        ' Only when no course matches is the plan built and the course created.
        If dt_Busca.Rows.Count = 0 Then
            ' Each Disciplinas entry is a '#'-separated string. Its first field is the same key
            ' used in ModulosPorDisciplina, and its second field runs 1 to 19 in the order the entries
            ' are added. Keep both in step when inserting or removing a subject.
            Disciplinas.Add("578#1#320##13")
            ' Entry "578#1#320##13" reads as key 578, order 1, 320 hours, no group, component 13.
            ' Its nine modules are resolved from internal codes 6086 to 6094.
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
            ModulosPorDisciplina.Add(578, Modulos)


            ' Here the group field holds 21. Subjects 578, 63, 810 and 241 leave that field empty.
            Disciplinas.Add("399#2#220#21#13")
            ' Each subject needs a new list, because ModulosPorDisciplina keeps a reference to the list
            ' and not a copy. Clearing and reusing one list would change the modules of
            ' subjects already added.
            Modulos = New List(Of Integer)
            With Modulos
                ' Bare numbers go into the list as module IDs with no lookup, unlike the entries
                ' built with DaIDModuloPeloCodigoInterno.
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
            ModulosPorDisciplina.Add(399, Modulos)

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
            ModulosPorDisciplina.Add(331, Modulos)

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
            ModulosPorDisciplina.Add(274, Modulos)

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
            ModulosPorDisciplina.Add(17, Modulos)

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
            ModulosPorDisciplina.Add(401, Modulos)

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
            ModulosPorDisciplina.Add(333, Modulos)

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
            ModulosPorDisciplina.Add(275, Modulos)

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
            ModulosPorDisciplina.Add(20, Modulos)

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
            ModulosPorDisciplina.Add(63, Modulos)

            ' Order 11 is subject 810 with 100 hours and order 12 is subject 241 with 140 hours;
            ' each order value must match the entry's position in Disciplinas.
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
            ModulosPorDisciplina.Add(810, Modulos)


            Disciplinas.Add("241#12#140##13")
            Modulos = New List(Of Integer)
            With Modulos
                ' Modules are added in the order written, so 125 comes after 128 in the list
                ' handed to CriaNovoCurso.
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
            ModulosPorDisciplina.Add(241, Modulos)

            ' Subjects 316 and 461 use component 6, the same component Utils gives scientific
            ' subjects with "##6", and carry 200 and 300 hours.
            Disciplinas.Add("316#13#200##6")
            Modulos = New List(Of Integer)
            With Modulos
                ' The list takes three modules from codes 2904 to 2906, then 24 from 4875 to 4898,
                ' for 27 in all.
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
            ModulosPorDisciplina.Add(316, Modulos)


            Disciplinas.Add("461#14#300##6")
            Modulos = New List(Of Integer)
            With Modulos
                ' These are module IDs 20 to 35 used directly, 16 in all.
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
            ModulosPorDisciplina.Add(461, Modulos)

            ' Each Exit Sub here drops the entries built so far. Nothing reaches CriaNovoCurso,
            ' and no course is created, unless all four placeholders exist.
            If DiscPorep = 0 Then
                Exit Sub
            Else
                ' Subjects with no modules still need an entry with an empty list, so that
                ' every Disciplinas key has a matching ModulosPorDisciplina key.
                Disciplinas.Add(DiscPorep & "#15#0##14")
                ' The key is the looked-up PK, since these subjects have no fixed key. If
                ' DiscPorep were 812, the entry above would read "812#15#0##14": order 15, no
                ' hours, component 14.
                ModulosPorDisciplina.Add(DiscPorep, New List(Of Integer))
            End If

            If DiscPeple = 0 Then
                Exit Sub
            Else
                Disciplinas.Add(DiscPeple & "#16#0##14")
                ModulosPorDisciplina.Add(DiscPeple, New List(Of Integer))
            End If

            If DiscPfctc = 0 Then
                Exit Sub
            Else
                Disciplinas.Add(DiscPfctc & "#17#0##14")
                ModulosPorDisciplina.Add(DiscPfctc, New List(Of Integer))
            End If

            If DiscPett = 0 Then
                Exit Sub
            Else
                Disciplinas.Add(DiscPett & "#18#0##14")
                ModulosPorDisciplina.Add(DiscPett, New List(Of Integer))
            End If

            ' The FCT entry is order 19, with 600 hours in component 14, and uses the three module
            ' IDs resolved at the top of the method.
            Disciplinas.Add("323#19#600##14")
            Modulos = New List(Of Integer)
            With Modulos
                .Add(ModProgInf1)
                .Add(ModProgInf2)
                .Add(ModProgInf3)
            End With
            ModulosPorDisciplina.Add(323, Modulos)


            ' This returns the new PK_Curso that the UPDATE below needs; "V_2012379" goes in the
            ' position where Utils passes the log version.
            Dim pkCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, curso_Nome, curso_AnoInicial, duracao, FK_SistemaEnsino, FK_NivelEnsino, Disciplinas, ModulosPorDisciplina, 481040, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012379")
            ' With ChildRun's arguments, this sets AreaFormacaoUFCD to '481', CodigoReferenciaUFCD
            ' to '481040', CursoOficial to 1 and CodigoInternoCurso to 90081. The internal code is
            ' the value Utils.DaPKCurso uses to look courses up.
            Comando = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkCurso & ")"
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Comando, SQL.EmptyParam)
        End If

    End Sub

    Public Overrides Function Version() As String
        Return "2012.379"
    End Function

    ''' <summary>
    ''' The value is a constant, so every instance reports the same creation moment.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 7, 20, 15, 22, 0)
        End Get
    End Property

    ''' <summary>
    ''' IUpdateBD's entry point goes through the inherited MotherRun and does not call ChildRun
    ''' directly.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
