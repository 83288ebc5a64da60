' Adds a fixed vocational course to the database when no matching one exists, then deletes the
' area-762 rows from C_Cursos_UFCD_Profissional. ChildRun overrides the base-class hook and calls
' CriaNovoCursoTecnicoGeriatria with the provider name and the course codes, then runs the DELETE
' whatever that call did. CriaNovoCursoTecnicoGeriatria first resolves discipline and module keys.
' It stops early if a matching course exists or a required discipline key is zero. Otherwise it
' fills a list of '#'-separated discipline rows and a dictionary of module IDs per discipline key,
' passes both to Actualizacoes_Funcoes.CriaNovoCurso, and stamps UFCD codes onto the returned
' course key with a direct UPDATE.
Imports InovarUpdater.API
Imports System.Data
Imports GalmelioMais.Core
Imports SubSonic

Friend Class Prof_2012316
    Inherits BriteRix.AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' The arguments reach the UPDATE at the end of CriaNovoCursoTecnicoGeriatria: 90047 becomes
    ''' CodigoInternoCurso, while 762 and 762335 are written as the quoted strings '762' and
    ''' '762335'.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        '90047
        CriaNovoCursoTecnicoGeriatria("SubSonicProvider", 90047, 762, 762335)

        ' The DELETE comes after the creation call and does not depend on its outcome, so it also
        ' runs when the course already existed or the method returned early; it removes every row
        ' whose CodigoArea is the text '762'.
        Dim strSql As String = "DELETE FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '762') "
        SQL.X(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, strSql, SQL.EmptyParam)


    End Sub

    ''' <summary>
    ''' Works in three phases: key lookups, a duplicate check that may end the method, then building
    ''' the collections and making one CriaNovoCurso call followed by one UPDATE. Nothing is written
    ''' unless no matching course exists and the required discipline keys are non-zero, so a second
    ''' run finds the course and stops.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoGeriatria(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        ' Each entry has five '#'-separated fields, and the first field is the key used in
        ' modulosdisciplinas; "399#2#220#21#13" splits into 399, 2, 220, 21 and 13, while
        ' "578#1#320##13" has an empty fourth field.
        Dim listaDisciplinas As New List(Of String)
        Dim listaModulos As New List(Of Integer)
        ' Maps each discipline key to its module IDs; Dictionary.Add throws on a repeated key, so
        ' a key looked up below must differ from the literal keys such as 578 or 323.
        Dim modulosdisciplinas As New Dictionary(Of Integer, List(Of Integer))
        Dim vFkCopia As Integer = 0

        Dim NomeCurso As String = "Técnico de Geriatria (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3 'ou 8
        Dim FK_SistemaEnsino As Integer = 2 'ou 3
        Dim FK_NivelEnsino As Integer = 5

        'pks das disciplinas e formações
        Dim Disc_AcompanhamentoProjecto As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        ' These lookups run before the duplicate check. Further down, a zero for the project,
        ' workplace or sociocultural key ends the method without creating anything.
        Dim Disc_FormacaoemContexto As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim Disc_FormacaoComplementar As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993) 'Se não precisar de disciplinas de formação complementar será 0
        Dim Disc_FormacaoSociocultural As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        'UFCDs que pertencem a novos cursos tem que ser inseridos os modulos aqui
        Dim Modulo_Geriatria_I As Integer = DaIDModuloPeloCodigoInterno(4871)
        ' These three module IDs come from internal codes 4871 to 4873 and are used only in the
        ' last list, stored under key 323.
        Dim Modulo_Geriatria_II As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim Modulo_Geriatria_III As Integer = DaIDModuloPeloCodigoInterno(4873)


        'Validar se o curso ja existe
        Dim strSql As String = ""
        strSql = "SELECT PK_Curso "
        strSql &= "FROM C_Curso "
        ' The match needs the name, start year 10, duration 3, system 2 and level 5 all to be
        ' equal, so a course with the same name but a different value in any of these fields does
        ' not count as existing.
        strSql &= "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        ' GROUP BY gives one row per matching key; only whether any row came back matters.
        strSql &= "GROUP BY PK_Curso"
        Dim dtP As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
        ' Any match ends the method before the collections are built, so neither CriaNovoCurso nor
        ' the UPDATE runs again.
        If dtP.Rows.Count <> 0 Then
            Exit Sub
        End If

        'novos módulos para o curso (chave; codigo do modulo; ano do modulo; semestre do modulo; ord)
        listaDisciplinas.Add("578#1#320##13")
        'lista os modulos das disciplinas
        With listaModulos
            ' The first discipline uses literal module IDs 1 to 12, while later groups resolve IDs
            ' from internal codes; either way every list holds module IDs.
            .Add(1) : .Add(2) : .Add(3) : .Add(4) : .Add(5) : .Add(6) : .Add(7) : .Add(8) : .Add(9) : .Add(10) : .Add(11) : .Add(12)
        End With
        modulosdisciplinas.Add(578, listaModulos)

        'LPO
        listaDisciplinas.Add("399#2#220#21#13")
        ' A new List is needed before each group because the dictionary keeps the list reference;
        ' reusing the old instance would make every key share one growing list.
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
            ' One DaIDModuloPeloCodigoInterno call per code, 5010 to 5018, stored in call order.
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
            ' A List keeps insertion order, so 125 ends up after 128 here.
            .Add(113) : .Add(114) : .Add(115) : .Add(116) : .Add(117) : .Add(118) : .Add(119) : .Add(120) : .Add(121) : .Add(122) : .Add(123) : .Add(124) : .Add(126) : .Add(127) : .Add(128) : .Add(125)
        End With
        modulosdisciplinas.Add(241, listaModulos)

        'Acompanhamento de Projecto
        listaDisciplinas.Add("81#13#100##6")
        listaModulos = New List(Of Integer)
        With listaModulos
            ' Modules 1954 to 1961 are literal IDs, not internal codes passed through
            ' DaIDModuloPeloCodigoInterno.
            .Add(1954) : .Add(1955) : .Add(1956) : .Add(1957) : .Add(1958) : .Add(1959) : .Add(1960) : .Add(1961)
        End With
        modulosdisciplinas.Add(81, listaModulos)

        'FCT - Formação em Contexto de Trabalho
        listaDisciplinas.Add("870#14#200##6")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(DaIDModuloPeloCodigoInterno(5029)) : .Add(DaIDModuloPeloCodigoInterno(5030)) : .Add(DaIDModuloPeloCodigoInterno(5031)) : .Add(DaIDModuloPeloCodigoInterno(5032)) : .Add(DaIDModuloPeloCodigoInterno(5033)) : .Add(DaIDModuloPeloCodigoInterno(5034)) : .Add(DaIDModuloPeloCodigoInterno(5035))
        End With
        modulosdisciplinas.Add(870, listaModulos)

        'Formação Sociocultural (Ciências Sociais)
        listaDisciplinas.Add("631#15#200##6")
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(DaIDModuloPeloCodigoInterno(3963)) : .Add(DaIDModuloPeloCodigoInterno(3964)) : .Add(DaIDModuloPeloCodigoInterno(3965)) : .Add(DaIDModuloPeloCodigoInterno(3966)) : .Add(DaIDModuloPeloCodigoInterno(3967)) : .Add(DaIDModuloPeloCodigoInterno(3968)) : .Add(DaIDModuloPeloCodigoInterno(3969))
        End With
        modulosdisciplinas.Add(631, listaModulos)

        ' From here the second field is hard-coded per entry: 16 for the project discipline and 17
        ' for the workplace one.
        If Disc_AcompanhamentoProjecto = 0 Then
            Exit Sub
        End If
        ' The row is built from the looked-up key, so a key of 512 would give "512#16#0##14", and
        ' that key gets an empty module list.
        listaDisciplinas.Add(Disc_AcompanhamentoProjecto & "#16#0##14")
        modulosdisciplinas.Add(Disc_AcompanhamentoProjecto, New List(Of Integer))

        ' Returning here drops the project row added just above, but both collections are local,
        ' so nothing reaches the database.
        If Disc_FormacaoemContexto = 0 Then
            Exit Sub
        End If
        listaDisciplinas.Add(Disc_FormacaoemContexto & "#17#0##14")
        modulosdisciplinas.Add(Disc_FormacaoemContexto, New List(Of Integer))

        ' This discipline is optional: zero means the school has none, and it is simply not added.
        If Disc_FormacaoComplementar <> 0 Then
            ' Because 18 is hard-coded, leaving this discipline out makes the positions jump from
            ' 17 to 19 instead of being renumbered.
            listaDisciplinas.Add(Disc_FormacaoComplementar & "#18#0##14")
            modulosdisciplinas.Add(Disc_FormacaoComplementar, New List(Of Integer))
        End If

        ' A zero sociocultural key ends the method after up to three looked-up rows were added;
        ' none of them is saved.
        If Disc_FormacaoSociocultural = 0 Then
            Exit Sub
        End If

        listaDisciplinas.Add(Disc_FormacaoSociocultural & "#19#0##14")
        modulosdisciplinas.Add(Disc_FormacaoSociocultural, New List(Of Integer))

        'novo modulo FileMaker
        listaDisciplinas.Add("323#20#600##14")
        ' Key 323 is a literal, not a lookup, and its list holds the three IDs resolved at the
        ' start; a zero lookup result would be stored unchanged.
        listaModulos = New List(Of Integer)
        With listaModulos
            .Add(Modulo_Geriatria_I)
            .Add(Modulo_Geriatria_II)
            .Add(Modulo_Geriatria_III)
        End With
        modulosdisciplinas.Add(323, listaModulos)

        ' CriaNovoCurso takes both collections and returns the new course key; "762335" is a
        ' literal string here, separate from the CodigoReferenciaUFCD argument that carries the
        ' same digits.
        Dim fkCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, listaDisciplinas, modulosdisciplinas, "762335", "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012316")

        ' The UPDATE touches only the row returned above, writing 762 and 762335 as quoted text
        ' and 90047 and the flag 1 as numbers.
        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & fkCurso & ")"
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)

    End Sub
    ''' <summary>
    ''' Returns the class-name digits 2012316 written as 2012.316.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.316"
    End Function

    ''' <summary>
    ''' A constant timestamp, built anew on every read.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2016, 3, 17, 16, 15, 0)
        End Get
    End Property

    ''' <summary>
    ''' The interface entry point passes pkEscola unchanged to the inherited MotherRun.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub
End Class
