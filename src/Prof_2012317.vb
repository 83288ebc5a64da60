' Creates another fixed vocational course when no match exists, then attaches module 11 to two
' existing courses. ChildRun first calls CriaNovoCursoTecnicoComercial and then creates a
' curricular module with code 6077. For each of the courses found by internal codes 5329 and 5328
' it locates a matrix and inserts that module into it. CriaNovoCursoTecnicoComercial runs lookup,
' duplicate check, build and create in sequence: it fills a '#'-separated row list and a
' key-to-module-IDs dictionary, passes both to Actualizacoes_Funcoes.CriaNovoCurso, and then
' writes UFCD codes onto the returned course key with an UPDATE.
Imports InovarUpdater.API
Imports System.Data
Imports GalmelioMais.Core
Imports SubSonic

Friend Class Prof_2012317
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' The call with code 6077 comes before the two lookups of that same code, which resolve the
    ''' module ID used by both inserts.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        '90048

        CriaNovoCursoTecnicoComercial("SubSonicProvider", 90048, 341, 341024)

        ' This step does not depend on the course built above and runs even when
        ' CriaNovoCursoTecnicoComercial returned early.
        Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Módulo 11", 0, 6077, "Prof_2012317")

        ' The course key from code 5329 goes with 877 and 15 into the matrix lookup;
        ' InsereModuloComMatriz then attaches the 6077 module to that matrix, with 11 matching the
        ' number given to the module above.
        Dim fkCurso As Integer = Actualizacoes_Funcoes4.GetPKCursoPeloCodigoInterno("SubSonicProvider", 5329)
        Dim fkMatriz As Integer = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina("SubSonicProvider", fkCurso, 877, 15)
        Actualizacoes_Funcoes2.InsereModuloComMatriz(fkMatriz, 11, "", "", 0, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6077), "Prof_2012317")

        ' The same three calls repeat for code 5328, reusing fkCurso and fkMatriz; apart from the
        ' matrix key, both inserts pass the same arguments.
        fkCurso = Actualizacoes_Funcoes4.GetPKCursoPeloCodigoInterno("SubSonicProvider", 5328)
        fkMatriz = Actualizacoes_Funcoes3.DaIDMatrizPeloCursoDisciplina("SubSonicProvider", fkCurso, 877, 15)
        Actualizacoes_Funcoes2.InsereModuloComMatriz(fkMatriz, 11, "", "", 0, 1, Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6077), "Prof_2012317")

    End Sub

    ''' <summary>
    ''' Fourteen literal discipline rows, keys 578 to 461, come first, so the looked-up disciplines
    ''' take positions 15 to 18 and key 323 takes 19. Nothing is written unless no matching course
    ''' exists and the required keys are non-zero.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoComercial(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        ' Rows have five '#'-separated fields: "234#13#200##6" splits into 234, 13, 200, an empty
        ' field and 6, and 234 must also be a dictionary key.
        Dim listaDisciplinas As New List(Of String)
        Dim listaModulos As New List(Of Integer)
        ' Dictionary.Add throws on a repeated key, so every key added below, looked-up ones
        ' included, must be distinct.
        Dim modulosdisciplinas As New Dictionary(Of Integer, List(Of Integer))
        Dim vFkCopia As Integer = 0

        Dim NomeCurso As String = "Técnico Comercial (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3 'ou 8
        Dim FK_SistemaEnsino As Integer = 2 'ou 3
        Dim FK_NivelEnsino As Integer = 5

        'pks das disciplinas e formações
        Dim Disc_AcompanhamentoProjecto As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        ' These lookups run before the duplicate check. A zero for the project, workplace or
        ' sociocultural key later ends the method with no course created.
        Dim Disc_FormacaoemContexto As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        ' A zero result here leaves the complementary-training discipline out of the course.
        Dim Disc_FormacaoComplementar As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993) 'Se não precisar de disciplinas de formação complementar será 0
        Dim Disc_FormacaoSociocultural As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        'UFCDs que pertencem a novos cursos tem que ser inseridos os modulos aqui
        Dim Modulo_Geriatria_I As Integer = DaIDModuloPeloCodigoInterno(4871)
        ' IDs for codes 4871 to 4873 are fetched here and used only in the list stored under key
        ' 323.
        Dim Modulo_Geriatria_II As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim Modulo_Geriatria_III As Integer = DaIDModuloPeloCodigoInterno(4873)


        'Validar se o curso ja existe
        Dim strSql As String = ""
        strSql = "SELECT PK_Curso "
        strSql &= "FROM C_Curso "
        ' All five values must match for a course to count as existing: the name, start year 10,
        ' duration 3, system 2 and level 5.
        strSql &= "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        strSql &= "GROUP BY PK_Curso"
        Dim dtP As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
        ' Any returned row skips both CriaNovoCurso and the UPDATE; ChildRun still goes on to its
        ' module steps.
        If dtP.Rows.Count <> 0 Then
            Exit Sub
        End If

        'novos módulos para o curso (chave; codigo do modulo; ano do modulo; semestre do modulo; ord)
        listaDisciplinas.Add("578#1#320##13")
        'lista os modulos das disciplinas
        With listaModulos
            ' Literal module IDs 1 to 12 are used as they are; later groups get theirs from
            ' internal codes.
            .Add(1) : .Add(2) : .Add(3) : .Add(4) : .Add(5) : .Add(6) : .Add(7) : .Add(8) : .Add(9) : .Add(10) : .Add(11) : .Add(12)
        End With
        modulosdisciplinas.Add(578, listaModulos)

        'LPO
        listaDisciplinas.Add("399#2#220#21#13")
        ' A fresh List for each group keeps the dictionary entries apart, since the dictionary
        ' keeps each list reference.
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(89) : .Add(90) : .Add(91) : .Add(92) : .Add(93) : .Add(94) : .Add(95) : .Add(96) : .Add(97)
        End With
        modulosdisciplinas.Add(399, listaModulos)

        'TIC
        listaDisciplinas.Add("331#3#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(98) : .Add(99) : .Add(100) : .Add(101) : .Add(102) : .Add(103) : .Add(104) : .Add(105) : .Add(106)
        End With
        modulosdisciplinas.Add(331, listaModulos)

        'FG
        listaDisciplinas.Add("274#4#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(DaIDModuloPeloCodigoInterno(5010)) : .Add(DaIDModuloPeloCodigoInterno(5011)) : .Add(DaIDModuloPeloCodigoInterno(5012)) : .Add(DaIDModuloPeloCodigoInterno(5013)) : .Add(DaIDModuloPeloCodigoInterno(5014)) : .Add(DaIDModuloPeloCodigoInterno(5015)) : .Add(DaIDModuloPeloCodigoInterno(5016)) : .Add(DaIDModuloPeloCodigoInterno(5017)) : .Add(DaIDModuloPeloCodigoInterno(5018))
        End With
        modulosdisciplinas.Add(274, listaModulos)

        'Área Transversal - Tecnologias de informação e comunicação (cat) 
        listaDisciplinas.Add("17#5#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(DaIDModuloPeloCodigoInterno(5001)) : .Add(DaIDModuloPeloCodigoInterno(5002)) : .Add(DaIDModuloPeloCodigoInterno(5003)) : .Add(DaIDModuloPeloCodigoInterno(5004)) : .Add(DaIDModuloPeloCodigoInterno(5005)) : .Add(DaIDModuloPeloCodigoInterno(5006)) : .Add(DaIDModuloPeloCodigoInterno(5007)) : .Add(DaIDModuloPeloCodigoInterno(5008)) : .Add(DaIDModuloPeloCodigoInterno(5009))
        End With
        modulosdisciplinas.Add(17, listaModulos)

        'Área Transversal - Cidadania e Profissionalidade (cat) 
        listaDisciplinas.Add("401#6#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(DaIDModuloPeloCodigoInterno(4325)) : .Add(DaIDModuloPeloCodigoInterno(4326)) : .Add(DaIDModuloPeloCodigoInterno(4327)) : .Add(DaIDModuloPeloCodigoInterno(4328)) : .Add(DaIDModuloPeloCodigoInterno(4329)) : .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        modulosdisciplinas.Add(401, listaModulos)

        ' Área Transversal - Aprender com autonomia (cat) 
        listaDisciplinas.Add("333#7#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(DaIDModuloPeloCodigoInterno(4331)) : .Add(DaIDModuloPeloCodigoInterno(4332)) : .Add(DaIDModuloPeloCodigoInterno(4333)) : .Add(DaIDModuloPeloCodigoInterno(4334)) : .Add(DaIDModuloPeloCodigoInterno(4335)) : .Add(DaIDModuloPeloCodigoInterno(4336))
        End With
        modulosdisciplinas.Add(333, listaModulos)

        'TCE - Técnicas laborais (3 UFCD 25h)
        listaDisciplinas.Add("275#8#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(DaIDModuloPeloCodigoInterno(4343)) : .Add(DaIDModuloPeloCodigoInterno(4344)) : .Add(DaIDModuloPeloCodigoInterno(4345)) : .Add(DaIDModuloPeloCodigoInterno(4346)) : .Add(DaIDModuloPeloCodigoInterno(4347)) : .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        modulosdisciplinas.Add(275, listaModulos)

        'TPRI _ Promoção Cultural e Relação com o Indivíduo no Processo Produtivo (4 UFCD 50h)
        listaDisciplinas.Add("20#9#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(DaIDModuloPeloCodigoInterno(4337)) : .Add(DaIDModuloPeloCodigoInterno(4338)) : .Add(DaIDModuloPeloCodigoInterno(4339)) : .Add(DaIDModuloPeloCodigoInterno(4340)) : .Add(DaIDModuloPeloCodigoInterno(4341)) : .Add(DaIDModuloPeloCodigoInterno(4342))
        End With
        modulosdisciplinas.Add(20, listaModulos)

        'PAP - Projecto de aplicação Prática
        listaDisciplinas.Add("63#10#220##13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(107) : .Add(108) : .Add(109) : .Add(110) : .Add(111) : .Add(112)
        End With
        modulosdisciplinas.Add(63, listaModulos)

        'tematicas integradoras(prog. geriatria - reabilitaçao - nutrição dietética - prática em contexto de trabalho PCT)
        listaDisciplinas.Add("810#11#100##13")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(DaIDModuloPeloCodigoInterno(2929)) : .Add(DaIDModuloPeloCodigoInterno(2930)) : .Add(DaIDModuloPeloCodigoInterno(2931)) : .Add(DaIDModuloPeloCodigoInterno(2932)) : .Add(DaIDModuloPeloCodigoInterno(2933)) : .Add(DaIDModuloPeloCodigoInterno(2934))
        End With
        modulosdisciplinas.Add(810, listaModulos)

        'TET - Técnicas sociais e comunitárias
        listaDisciplinas.Add("241#12#140##13")
        listaModulos = New List(Of Integer)
        With listaModulos
            ' Insertion order is kept, so 125 is stored after 128.
            .Add(113) : .Add(114) : .Add(115) : .Add(116) : .Add(117) : .Add(118) : .Add(119) : .Add(120) : .Add(121) : .Add(122) : .Add(123) : .Add(124) : .Add(126) : .Add(127) : .Add(128) : .Add(125)
        End With
        modulosdisciplinas.Add(241, listaModulos)

        'Modulo de Folha de cálculo
        listaDisciplinas.Add("234#13#200##6")
        listaModulos = New List(Of Integer)
        With listaModulos
            ' Keys 234 and 461 use literal module IDs: 36 to 43 here, and the sixteen IDs 20 to 35
            ' below.
            .Add(36) : .Add(37) : .Add(38) : .Add(39) : .Add(40) : .Add(41) : .Add(42) : .Add(43)
        End With
        modulosdisciplinas.Add(234, listaModulos)

        'U.F 0293 - Todas as UFCD
        listaDisciplinas.Add("461#14#300##6")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(20) : .Add(21) : .Add(22) : .Add(23) : .Add(24) : .Add(25) : .Add(26) : .Add(27) : .Add(28) : .Add(29) : .Add(30) : .Add(31) : .Add(32) : .Add(33) : .Add(34) : .Add(35)
        End With
        modulosdisciplinas.Add(461, listaModulos)

        ' From this point the position field is hard-coded: 15 for the project discipline and 16
        ' for the workplace one.
        If Disc_AcompanhamentoProjecto = 0 Then
            Exit Sub
        End If
        listaDisciplinas.Add(Disc_AcompanhamentoProjecto & "#15#0##14")
        modulosdisciplinas.Add(Disc_AcompanhamentoProjecto, New List(Of Integer))

        ' Returning here discards the project row already added; the collections are local and
        ' nothing has been saved.
        If Disc_FormacaoemContexto = 0 Then
            Exit Sub
        End If
        listaDisciplinas.Add(Disc_FormacaoemContexto & "#16#0##14")
        modulosdisciplinas.Add(Disc_FormacaoemContexto, New List(Of Integer))

        ' Since 17 is hard-coded, leaving this discipline out makes the positions run 15, 16, 18,
        ' 19.
        If Disc_FormacaoComplementar <> 0 Then
            listaDisciplinas.Add(Disc_FormacaoComplementar & "#17#0##14")
            modulosdisciplinas.Add(Disc_FormacaoComplementar, New List(Of Integer))
        End If

        ' A zero sociocultural key stops the method before the course is created, whatever was
        ' added above.
        If Disc_FormacaoSociocultural = 0 Then
            Exit Sub
        End If

        listaDisciplinas.Add(Disc_FormacaoSociocultural & "#18#0##14")
        modulosdisciplinas.Add(Disc_FormacaoSociocultural, New List(Of Integer))

        'novo modulo FileMaker
        listaDisciplinas.Add("323#19#600##14")
        ' Key 323 is a literal whose list holds the three IDs looked up at the start; a zero ID
        ' would go in unchanged.
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Modulo_Geriatria_I)
            .Add(Modulo_Geriatria_II)
            .Add(Modulo_Geriatria_III)
        End With
        modulosdisciplinas.Add(323, listaModulos)

        ' The new course key comes back from CriaNovoCurso; "341024" is passed as a literal string
        ' next to the same digits held in CodigoReferenciaUFCD.
        Dim fkCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, listaDisciplinas, modulosdisciplinas, "341024", "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012317")

        ' Only the returned row is changed: 341 and 341024 are written as quoted text, and 90048
        ' and CursoOficial 1 as numbers.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & fkCurso & ")"
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)

    End Sub

    ''' <summary>
    ''' The class-name digits 2012317 written as 2012.317.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.317"
    End Function

    ''' <summary>
    ''' A constant timestamp, created again on each read.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2016, 4, 22, 12, 20, 0)
        End Get
    End Property

    ''' <summary>
    ''' Entry point for the interface; it forwards pkEscola to the inherited MotherRun.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub
End Class
