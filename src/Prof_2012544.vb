' Adds a professional course with its subjects and their module lists, then imports a training
' area from a CSV file when the database is ready for it. Run hands the school key to the
' inherited MotherRun, and ChildRun is the overridden hook that holds this update's work. ChildRun
' first builds the course, then loads the area, and passes both the same "SubSonicProvider"
' provider name and the _LogVersao label. Each step reads the database first and returns early if
' its rows already exist, so running the update again does not create duplicates.
Imports GalmelioMais.Core
Imports SubSonic

Friend Class Prof_2012544
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Version label passed to both CriaNovoCurso and CreateAreaUFCD; keep its number in step with
    ''' the value returned by Version.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.544"

    ''' <summary>
    ''' Returns the bare version number; _LogVersao carries the same number with a text prefix.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.544"
    End Function


    ''' <summary>
    ''' Fixed timestamp required by IUpdateBD; it is a constant and does not depend on when the
    ''' update runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 7, 24, 14, 5, 0)
        End Get
    End Property

    ''' <summary>
    ''' Interface entry point; it does no work of its own and forwards the school key unchanged to
    ''' MotherRun.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Creates the course before the area, and both calls use the same area 213 and reference
    ''' 213006. The school key is not passed to either helper.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        'Cria novo curso
        CriaNovoCursoTecnicoMultimedia("SubSonicProvider", CodigoInternoNovoCurso:=90123, AreaFormacaoUFCD:=213, CodigoReferenciaUFCD:=213006)

        'Cria Area UFCD
        CriaAreaUFCD("SubSonicProvider", _LogVersao, CodigoArea:="213", CodigoReferencia:="213006", Ficheiro:="AREA_UFCD_213_V7.csv")
    End Sub

    ''' <summary>
    ''' Collects subjects as '#'-separated strings in Disciplinas and their module IDs in
    ''' ModulosPorDisciplina, keyed by the subject key. It hands both to CriaNovoCurso and then
    ''' stamps the new course row with codes that call does not set.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoMultimedia(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        Dim Disciplinas As New List(Of String)
        Dim IDsModulos As New List(Of Integer)
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        ' These five attributes are used both in the duplicate check and in CriaNovoCurso, so a
        ' change to one must match in both places or the check will miss an existing course.
        Dim PKCurso As Integer = 0, Nome As String = "Técnico de Multimédia (A Partir De 2020/2021)", AnoInicial As Integer = 10, duracao As Integer = 3, pkSistemaEnsino As Integer = 2, pkNivelEnsino As Integer = 5
        Dim StrSql As String = ""
        ' Subject keys looked up by negative codes. A result of 0 is treated as missing further
        ' down and stops the whole method.
        Dim pkPAP As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim pkPCE As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim pkOIT As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim pkIPRO As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)
        ' Module IDs for the last subject (323), looked up by internal code before the duplicate
        ' check runs.
        Dim pkFORIntegracao_Op1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim pkFORIntegracao_Op2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim pkFORIntegracaoLOC_Med_Sup As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        'Caso o curso já exista, não cria
        StrSql = "SELECT PK_Curso "
        StrSql += "FROM C_Curso "
        ' Values are concatenated straight into the SQL text. Nome is wrapped in single quotes, so
        ' a name containing an apostrophe would break the statement. Number values go in without
        ' quotes.
        StrSql = StrSql & "WHERE (Nome = '" & Nome & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & duracao & ") AND (FK_SistemaEnsino = " & pkSistemaEnsino & ") AND (FK_NivelEnsino = " & pkNivelEnsino & ") "
        StrSql += "GROUP BY PK_Curso"
        Dim dtCurso As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSql, SQL.EmptyParam)
        ' Any matching row means the course already exists, so the method returns before any
        ' lookups for modules or inserts.
        If dtCurso.Rows.Count <> 0 Then
            Exit Sub
        End If

        'Preenche Disciplinas(0,1,2,3,4...). Cada elemento do array vai ser uma disciplina

        'MATEMÁTICAS PARA ESTUDOS SUPERIORES
        Disciplinas.Add("578#1#320##13")
        ' Each Disciplinas entry splits on '#' into five fields. For "578#1#320##13" they are 578,
        ' 1, 320, an empty field and 13. The first field is the subject key, which must equal the
        ' key added to ModulosPorDisciplina. The second is the running position, 1 to 20.
        With IDsModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086)) '(Tema 1)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087)) '(Tema 2)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088)) '(Tema 3)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089)) '(Tema 4)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090)) '(Tema 5)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091)) '(Tema 6)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092)) '(Tema 7)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093)) '(Tema 8)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094)) '(Tema 9)
        End With
        ' Dictionary.Add throws ArgumentException on a key already present, so each subject key
        ' may appear only once in this method.
        ModulosPorDisciplina.Add(578, IDsModulos)

        'GEOMETRIA DESCRITIVA A
        Disciplinas.Add("399#2#220#21#13")
        ' A new list is assigned instead of calling Clear, because the dictionary holds a
        ' reference to the previous list and clearing it would empty subject 578's modules.
        IDsModulos = New List(Of Integer)
        With IDsModulos
            ' Unlike the block above, these are literal module IDs added as-is, with no lookup by
            ' internal code.
            .Add(89) '(Tema 1)
            .Add(90) '(Tema 2)
            .Add(91) '(Tema 3)
            .Add(92) '(Tema 4)
            .Add(93) '(Tema 5)
            .Add(94) '(Tema 6)
            .Add(95) '(Tema 7)
            .Add(96) '(Tema 8)
            .Add(97) '(Tema 9)
        End With
        ModulosPorDisciplina.Add(399, IDsModulos)

        'DESENHO
        Disciplinas.Add("331#3#220#21#13")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            .Add(98) '(Tema 1)
            .Add(99) '(Tema 2)
            .Add(100) '(Tema 3)
            .Add(101) '(Tema 4)
            .Add(102) '(Tema 5)
            .Add(103) '(Tema 6)
            .Add(104) '(Tema 7)
            .Add(105) '(Tema 8)
            .Add(106) '(Tema 9)
        End With
        ModulosPorDisciplina.Add(331, IDsModulos)

        'FÍSICA & QUÍMICA
        Disciplinas.Add("274#4#220#21#13")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010)) '(Tema 1)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011)) '(Tema 2)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012)) '(Tema 3)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013)) '(Tema 4)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014)) '(Tema 5)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015)) '(Tema 6)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016)) '(Tema 7)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017)) '(Tema 8)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018)) '(Tema 9)
        End With
        ModulosPorDisciplina.Add(274, IDsModulos)

        'MATEMÁTICA
        Disciplinas.Add("17#5#220#21#13")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001)) '(Tema 1)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002)) '(Tema 2)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003)) '(Tema 3)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004)) '(Tema 4)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005)) '(Tema 5)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006)) '(Tema 6)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007)) '(Tema 7)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008)) '(Tema 8)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009)) '(Tema 9)
        End With
        ModulosPorDisciplina.Add(17, IDsModulos)

        'INGLÊS
        Disciplinas.Add("401#6#220#21#13")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325)) '(Tema 1)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326)) '(Tema 2)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327)) '(Tema 3)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328)) '(Tema 4)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329)) '(Tema 5)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)) '(Tema 6)
        End With
        ModulosPorDisciplina.Add(401, IDsModulos)

        'PRODUÇÃO ATIVIDADES DIGITAIS
        Disciplinas.Add("333#7#220#21#13")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331)) '(Tema 1)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332)) '(Tema 2)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333)) '(Tema 3)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334)) '(Tema 4)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335)) '(Tema 5)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336)) '(Tema 6)
        End With
        ModulosPorDisciplina.Add(333, IDsModulos)

        'PRÁTICAS ADITIVAS DIGITAIS
        Disciplinas.Add("275#8#220#21#13")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343)) '(Tema 1)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344)) '(Tema 2)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345)) '(Tema 3)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346)) '(Tema 4)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347)) '(Tema 5)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)) '(Tema 6)
        End With
        ModulosPorDisciplina.Add(275, IDsModulos)

        'PROCESSOS INFOGRÁFICOS
        Disciplinas.Add("20#9#220#21#13")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337)) '(Tema 1)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338)) '(Tema 2)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339)) '(Tema 3)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340)) '(Tema 4)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341)) '(Tema 5)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)) '(Tema 6)
        End With
        ModulosPorDisciplina.Add(20, IDsModulos)

        'INFORMAÇÃO
        Disciplinas.Add("63#10#220##13")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            .Add(107) '(Tema 1)
            .Add(108) '(Tema 2)
            .Add(109) '(Tema 3)
            .Add(110) '(Tema 4)
            .Add(111) '(Tema 5)
            .Add(112) '(Tema 6)
        End With
        ModulosPorDisciplina.Add(63, IDsModulos)

        'ENSINO RECORRENTE ESTÉTICÓ
        Disciplinas.Add("810#11#100##13")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929)) '(Tema 1)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930)) '(Tema 2)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931)) '(Tema 3)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932)) '(Tema 4)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933)) '(Tema 5)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934)) '(Tema 6)
        End With
        ModulosPorDisciplina.Add(810, IDsModulos)

        'PROJETO ATIVIDADES MULTIMÉDIA
        Disciplinas.Add("241#12#140##13")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            ' Sixteen IDs in the order listed, with 125 placed after 128. The order of each list
            ' is the order handed to CriaNovoCurso.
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
        ModulosPorDisciplina.Add(241, IDsModulos)

        'EMPREENDIMENTO EMPRESARIAL
        Disciplinas.Add("376#13#200##6")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            ' The internal codes are not consecutive (1939 and 1944 sit among the 51xx codes).
            ' Each lookup is positional, so Tema numbering follows this list order.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019)) '(Tema 1)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142)) '(Tema 2)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143)) '(Tema 3)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939)) '(Tema 4)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144)) '(Tema 5)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145)) '(Tema 6)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146)) '(Tema 7)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147)) '(Tema 8)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944)) '(Tema 9)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148)) '(Tema 10)
        End With
        ModulosPorDisciplina.Add(376, IDsModulos)

        'APTIDÃO DIGITAL - OP 11
        Disciplinas.Add("461#14#200##6")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            .Add(20) '(Tema 1)
            .Add(21) '(Tema 2)
            .Add(22) '(Tema 3)
            .Add(23) '(Tema 4)
            .Add(24) '(Tema 5)
            .Add(25) '(Tema 6)
            .Add(26) '(Tema 7)
            .Add(27) '(Tema 8)
            .Add(28) '(Tema 9)
            .Add(29) '(Tema 10)
            .Add(30) '(Tema 11)
            .Add(31) '(Tema 12)
            .Add(32) '(Tema 13)
            .Add(33) '(Tema 14)
            .Add(34) '(Tema 15)
            .Add(35) '(Tema 16)
        End With
        ModulosPorDisciplina.Add(461, IDsModulos)

        'PSICOLOGIA
        Disciplinas.Add("314#15#100##6")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904)) '(Tema 1)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905)) '(Tema 2)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906)) '(Tema 3)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875)) '(Tema 4)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876)) '(Tema 5)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877)) '(Tema 6)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878)) '(Tema 7)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879)) '(Tema 8)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880)) '(Tema 9)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881)) '(Tema 10)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882)) '(Tema 11)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883)) '(Tema 12)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884)) '(Tema 13)
        End With
        ModulosPorDisciplina.Add(314, IDsModulos)

        'PAP
        If pkPAP = 0 Then Exit Sub
        ' Reaching here means the PAP lookup found a key. If any of the four lookups returns 0,
        ' the method exits before CriaNovoCurso, so no course is created at all rather than a
        ' course missing those subjects.
        Disciplinas.Add(pkPAP & "#16#0##14")
        ' Subjects with no modules still need a dictionary entry, given an empty list, under the
        ' same key as their Disciplinas string.
        ModulosPorDisciplina.Add(pkPAP, New List(Of Integer)) 'Sem módulos

        'PCE
        If pkPCE = 0 Then Exit Sub
        Disciplinas.Add(pkPCE & "#17#0##14")
        ModulosPorDisciplina.Add(pkPCE, New List(Of Integer)) 'Disciplina sem Referencial

        'OIT
        If pkOIT = 0 Then Exit Sub
        Disciplinas.Add(pkOIT & "#18#0##14")
        ModulosPorDisciplina.Add(pkOIT, New List(Of Integer)) 'Disciplina sem Referencial

        'IPRO
        If pkIPRO = 0 Then Exit Sub
        Disciplinas.Add(pkIPRO & "#19#0##14")
        ModulosPorDisciplina.Add(pkIPRO, New List(Of Integer)) 'Disciplina sem Referencial

        ' Final subject, position 20, with the three module IDs fetched at the start of the
        ' method.
        Disciplinas.Add("323#20#600##14")
        IDsModulos = New List(Of Integer)
        With IDsModulos
            .Add(pkFORIntegracao_Op1)
            .Add(pkFORIntegracao_Op2)
            .Add(pkFORIntegracaoLOC_Med_Sup)
        End With
        ModulosPorDisciplina.Add(323, IDsModulos)

        ' Returns the new course's key, which the UPDATE below needs. The legal reference text and
        ' the version label are stored through this call.
        PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, duracao, pkSistemaEnsino, pkNivelEnsino, Disciplinas, ModulosPorDisciplina, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        ' Sets fields that CriaNovoCurso does not receive. With the values from ChildRun this
        ' becomes "SET AreaFormacaoUFCD = '213', CodigoReferenciaUFCD = '213006', CursoOficial =
        ' 1, CodigoInternoCurso = 90123 WHERE (PK_Curso = n)". The first two are quoted as text,
        ' while CodigoInternoCurso is written as a number.
        StrSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        ' Runs the UPDATE as a non-query; PKCurso comes straight from CriaNovoCurso, so this
        ' targets only the row just created.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSql, SQL.EmptyParam)

    End Sub

    ''' <summary>
    ''' Imports the area file only when three checks pass in order: the area code exists, the area
    ''' and reference pair exists, and UFCD 10746 is not yet present under that pair.
    ''' </summary>
    Private Sub CriaAreaUFCD(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String, ByVal CodigoArea As String, ByVal CodigoReferencia As String, ByVal Ficheiro As String)
        Dim StrSql As String = ""

        ' First gate: with no row for this area code at all, there is nothing to extend and the
        ' method returns.
        StrSql = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '" & CodigoArea & "') GROUP BY PK_Curso_UFCD_Profissional"
        Dim dt1 As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSql, SQL.EmptyParam)
        If dt1.Rows.Count = 0 Then
            Exit Sub
        End If


        ' Second gate narrows to the reference code. An area present under a different reference
        ' still stops the import.
        StrSql = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '" & CodigoArea & "') AND (CodigoReferencia = '" & CodigoReferencia & "') GROUP BY PK_Curso_UFCD_Profissional"
        Dim dt2 As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSql, SQL.EmptyParam)
        If dt2.Rows.Count = 0 Then
            Exit Sub
        End If

        'Caso já exista, não faz
        StrSql = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '" & CodigoArea & "') AND (CodigoReferencia = '" & CodigoReferencia & "') AND (CodigoUFCD = '10746') GROUP BY PK_Curso_UFCD_Profissional"
        ' UFCD 10746 serves as the marker that this file was already loaded. Finding it ends the
        ' method so rows are not inserted twice.
        Dim dt3 As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSql, SQL.EmptyParam)
        If dt3.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' Only the file name and version label are passed; the provider and codes checked above
        ' are not. The file must therefore match area 213 and reference 213006 on its own.
        UpdatesProfissional.Utils.CreateAreaUFCD(Ficheiro, VersaoAtualizacao)
    End Sub
End Class
