' Adds one official course to the database, with its full set of subjects and their modules, after
' first correcting one module text. ChildRun does the text correction and then calls the course
' builder with a fixed provider name and fixed codes. The builder stops early if an identical
' course already exists. Otherwise it fills two collections that must stay in step, a list of
' '#'-separated subject strings and a dictionary from subject key to module IDs. It hands both to
' CriaNovoCurso and then stamps the returned course row with its UFCD codes and internal code. Run
' passes the school key on to the inherited MotherRun.
Imports GalmelioMais.Core
Imports SubSonic

Class Prof_2012397
    Inherits AtualizacaoHelper
    Implements IUpdateBD


    ''' <summary>
    ''' pkEscola is not read in this body, so the work below is the same whatever school value is
    ''' passed in.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        CorrigeTextoModulo("Operações técnicas de serviços de recepção em alojamento turístico", 0, True, 2812)

        ' The three numbers become, in order, the new course's CodigoInternoCurso,
        ' AreaFormacaoUFCD and CodigoReferenciaUFCD; the last one is also passed to CriaNovoCurso.
        CriaNovoCursoAcompanhanteTurismoEquestre("SubSonicProvider", 90093, 812, 812186)

    End Sub

    ''' <summary>
    ''' Nothing is written until CriaNovoCurso is called, so any early exit leaves the database
    ''' untouched. Every string added to ListaDisciplinas starts with the same number used as its
    ''' key in ListaDisciplinaModulos, so the two collections must always be edited together.
    ''' </summary>
    Private Sub CriaNovoCursoAcompanhanteTurismoEquestre(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        Dim ListaDisciplinas As New List(Of String)
        Dim DisciplinaModulos As New List(Of Integer)
        Dim ListaDisciplinaModulos As New Dictionary(Of Integer, List(Of Integer))
        ' Stays 0 until CriaNovoCurso returns the key of the inserted course.
        Dim PK_NovoCurso As Integer = 0

        'DADOS DO CURSO
        Dim Nome As String = "Acompanhante de Turismo Equestre (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2
        Dim FK_NivelEnsino As Integer = 5

        'DISCIPLINAS ATRIBUIDAS A UMA FORMAÇÃO COMPLEMENTAR
        Dim FC_1 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        ' Each of the four complementary subjects is looked up by its own code. A zero result
        ' later stops the whole course creation, in the checks just before the final list entries.
        Dim FC_2 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim FC_3 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim FC_4 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' These three module IDs form the module list of subject 323, the last entry added below.
        ' They are resolved before the existence check, so these lookups run even when the method
        ' exits there.
        Dim FormacaoMatematica As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim FormacaoLinguaPortuguesa As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim FormacaoTIC As Integer = DaIDModuloPeloCodigoInterno(4873)

        'VERIFICA SE JÁ EXISTE NOVO CURSO
        Dim SQLQuery As String = ""
        ' Matches on all five course fields at once, so an existing course with the same name but,
        ' for example, Duracao 2 instead of 3 does not stop creation. GROUP BY PK_Curso yields one
        ' row per matching course.
        SQLQuery = "SELECT PK_Curso " & _
                   "FROM C_Curso " & _
                   "WHERE (Nome = '" & Nome & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") " & _
                   "GROUP BY PK_Curso"
        Dim ValoresExistentes As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLQuery, SQL.EmptyParam)
        ' Any matching row means the course was already created by an earlier run, so leaving here
        ' lets the update be rerun without duplicating the course.
        If ValoresExistentes.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' Each subject string is '#'-separated. The first field is the subject key, which must
        ' equal the dictionary key added with its modules, and the second is a running position
        ' from 1 to 20 across the whole list.
        ListaDisciplinas.Add("578#1#320##13")

        With DisciplinaModulos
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
        ' Dictionary.Add throws if the key is already present, so each subject key may appear only
        ' once in the course.
        ListaDisciplinaModulos.Add(578, DisciplinaModulos)

        ListaDisciplinas.Add("399#2#220#21#13")
        ' A fresh list is needed for every subject, because reusing the previous one would make
        ' two dictionary entries share, and keep growing, the same module list.
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
            ' Here and in some later subjects the values are used directly as module IDs, while
            ' the other subjects resolve theirs from internal codes through
            ' DaIDModuloPeloCodigoInterno.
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
        ListaDisciplinaModulos.Add(399, DisciplinaModulos)

        ListaDisciplinas.Add("331#3#220#21#13")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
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
        ListaDisciplinaModulos.Add(331, DisciplinaModulos)

        ListaDisciplinas.Add("274#4#220#21#13")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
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
        ListaDisciplinaModulos.Add(274, DisciplinaModulos)

        ListaDisciplinas.Add("17#5#220#21#13")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
            ' These calls name DisciplinaModulos explicitly inside the With block, which has the
            ' same effect as the shorter .Add form used elsewhere.
            DisciplinaModulos.Add(DaIDModuloPeloCodigoInterno(5001))
            DisciplinaModulos.Add(DaIDModuloPeloCodigoInterno(5002))
            DisciplinaModulos.Add(DaIDModuloPeloCodigoInterno(5003))
            DisciplinaModulos.Add(DaIDModuloPeloCodigoInterno(5004))
            DisciplinaModulos.Add(DaIDModuloPeloCodigoInterno(5005))
            DisciplinaModulos.Add(DaIDModuloPeloCodigoInterno(5006))
            DisciplinaModulos.Add(DaIDModuloPeloCodigoInterno(5007))
            DisciplinaModulos.Add(DaIDModuloPeloCodigoInterno(5008))
            DisciplinaModulos.Add(DaIDModuloPeloCodigoInterno(5009))
        End With
        ListaDisciplinaModulos.Add(17, DisciplinaModulos)

        ListaDisciplinas.Add("401#6#220#21#13")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
            .Add(DaIDModuloPeloCodigoInterno(4325))
            .Add(DaIDModuloPeloCodigoInterno(4326))
            .Add(DaIDModuloPeloCodigoInterno(4327))
            .Add(DaIDModuloPeloCodigoInterno(4328))
            .Add(DaIDModuloPeloCodigoInterno(4329))
            .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        ListaDisciplinaModulos.Add(401, DisciplinaModulos)

        ListaDisciplinas.Add("333#7#220#21#13")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
            .Add(DaIDModuloPeloCodigoInterno(4331))
            .Add(DaIDModuloPeloCodigoInterno(4332))
            .Add(DaIDModuloPeloCodigoInterno(4333))
            .Add(DaIDModuloPeloCodigoInterno(4334))
            .Add(DaIDModuloPeloCodigoInterno(4335))
            .Add(DaIDModuloPeloCodigoInterno(4336))
        End With
        ListaDisciplinaModulos.Add(333, DisciplinaModulos)

        ListaDisciplinas.Add("275#8#220#21#13")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
            .Add(DaIDModuloPeloCodigoInterno(4343))
            .Add(DaIDModuloPeloCodigoInterno(4344))
            .Add(DaIDModuloPeloCodigoInterno(4345))
            .Add(DaIDModuloPeloCodigoInterno(4346))
            .Add(DaIDModuloPeloCodigoInterno(4347))
            .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        ListaDisciplinaModulos.Add(275, DisciplinaModulos)

        ListaDisciplinas.Add("20#9#220#21#13")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
            .Add(DaIDModuloPeloCodigoInterno(4337))
            .Add(DaIDModuloPeloCodigoInterno(4338))
            .Add(DaIDModuloPeloCodigoInterno(4339))
            .Add(DaIDModuloPeloCodigoInterno(4340))
            .Add(DaIDModuloPeloCodigoInterno(4341))
            .Add(DaIDModuloPeloCodigoInterno(4342))
        End With
        ListaDisciplinaModulos.Add(20, DisciplinaModulos)

        ListaDisciplinas.Add("63#10#220##13")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ListaDisciplinaModulos.Add(63, DisciplinaModulos)

        ListaDisciplinas.Add("810#11#100##13")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
            .Add(DaIDModuloPeloCodigoInterno(2929))
            .Add(DaIDModuloPeloCodigoInterno(2930))
            .Add(DaIDModuloPeloCodigoInterno(2931))
            .Add(DaIDModuloPeloCodigoInterno(2932))
            .Add(DaIDModuloPeloCodigoInterno(2933))
            .Add(DaIDModuloPeloCodigoInterno(2934))
        End With
        ListaDisciplinaModulos.Add(810, DisciplinaModulos)

        ListaDisciplinas.Add("241#12#140##13")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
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
        ListaDisciplinaModulos.Add(241, DisciplinaModulos)


        ' From here on the last '#' field changes from 13 to 6. For the complementary and final
        ' subjects below it becomes 14.
        ListaDisciplinas.Add("234#13#200##6")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
            .Add(36)
            .Add(37)
            .Add(38)
            .Add(39)
            .Add(40)
            .Add(41)
            .Add(42)
            .Add(43)
        End With
        ListaDisciplinaModulos.Add(234, DisciplinaModulos)

        ListaDisciplinas.Add("461#14#100##6")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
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
        ListaDisciplinaModulos.Add(461, DisciplinaModulos)

        ListaDisciplinas.Add("634#15#200##6")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
            .Add(DaIDModuloPeloCodigoInterno(1946))
            .Add(DaIDModuloPeloCodigoInterno(1947))
            .Add(DaIDModuloPeloCodigoInterno(1948))
            .Add(DaIDModuloPeloCodigoInterno(1949))
            .Add(DaIDModuloPeloCodigoInterno(1950))
            .Add(DaIDModuloPeloCodigoInterno(1951))
            .Add(DaIDModuloPeloCodigoInterno(1952))
            .Add(DaIDModuloPeloCodigoInterno(1953))
        End With
        ListaDisciplinaModulos.Add(634, DisciplinaModulos)

        ' FORMAÇÃO COMPLEMENTAR
        If FC_1 = 0 Then
            ' A missing complementary subject abandons the whole course, not just that entry. The
            ' lists built so far are discarded and CriaNovoCurso is never called, so no course row
            ' exists and a later run starts again from the beginning.
            Exit Sub
        End If
        ListaDisciplinas.Add(FC_1 & "#16#0##14")
        ' Complementary subjects carry an empty module list and a 0 in the third field. If a
        ' looked-up key equals one already used above, Dictionary.Add throws here.
        ListaDisciplinaModulos.Add(FC_1, New List(Of Integer))

        If FC_2 = 0 Then
            Exit Sub
        End If
        ListaDisciplinas.Add(FC_2 & "#17#0##14")
        ListaDisciplinaModulos.Add(FC_2, New List(Of Integer))

        If FC_3 = 0 Then
            Exit Sub
        End If
        ListaDisciplinas.Add(FC_3 & "#18#0##14")
        ListaDisciplinaModulos.Add(FC_3, New List(Of Integer))

        If FC_4 = 0 Then
            Exit Sub
        End If
        ListaDisciplinas.Add(FC_4 & "#19#0##14")
        ListaDisciplinaModulos.Add(FC_4, New List(Of Integer))

        ' Subject 323 is added only when all four complementary subjects were found. It groups the
        ' three modules resolved at the start of the method.
        ListaDisciplinas.Add("323#20#600##14")
        DisciplinaModulos = New List(Of Integer)
        With DisciplinaModulos
            .Add(FormacaoMatematica)
            .Add(FormacaoLinguaPortuguesa)
            .Add(FormacaoTIC)
        End With
        ListaDisciplinaModulos.Add(323, DisciplinaModulos)


        ' Its return value is taken as the new course's primary key and used by the update below.
        PK_NovoCurso = CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, ListaDisciplinas, ListaDisciplinaModulos, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012397")

        ' With the values from ChildRun this sets AreaFormacaoUFCD = '812', CodigoReferenciaUFCD =
        ' '812186', CursoOficial = 1 and CodigoInternoCurso = 90093 on the new row. The two UFCD
        ' values are written as quoted text and the internal code as a number.
        SQLQuery = "UPDATE C_Curso " & _
                   "SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " " & _
                   "WHERE (PK_Curso = " & PK_NovoCurso & ")"
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLQuery, SQL.EmptyParam)

    End Sub

    ''' <summary>
    ''' Returns this update's version label, which matches the number in the class name.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.397"
    End Function

    ''' <summary>
    ''' Fixed creation timestamp exposed through IUpdateBD.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 9, 7, 18, 40, 0)
        End Get
    End Property

    ''' <summary>
    ''' Entry point required by IUpdateBD. It hands the school key to the inherited MotherRun rather
    ''' than calling ChildRun directly.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub

End Class
