' Creates one professional course in the database, and only if it is not already there. It first
' searches C_Curso for a row with the same name, starting year, duration, teaching system and
' level, and stops if it finds one. Otherwise it builds an ordered list of '#'-separated subject
' entries and a dictionary that maps each entry's first field to that subject's module IDs, then
' hands both to CriaNovoCurso. It then writes the UFCD codes, the official flag and the internal
' course code onto the returned course row. Run hands off to MotherRun, and ChildRun supplies the
' fixed provider name and codes.
Imports GalmelioMais.Core.SQL
Imports SubSonic
Imports BriteRix.Actualizacoes_Funcoes
Class Prof_2012323
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Ignores pkEscola: the same course is built whatever value arrives.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        ' The literal values come back at the end: 90050 becomes CodigoInternoCurso, 815 becomes
        ' AreaFormacaoUFCD and 815343 becomes CodigoReferenciaUFCD in the final UPDATE.
        CriaNovoCursoTecnicoMassagemEstetica("SubSonicProvider", 90050, 815, 815343)
    End Sub
    ''' <summary>
    ''' The two collections must stay in step: the first field of every entry string is also a key
    ''' in the dictionary. Every early exit happens before the first write, so a stopped run leaves
    ''' the database unchanged.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoMassagemEstetica(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        ' Entries are added in order, and their second field counts up from 1 to 20 in that same
        ' order. Adding or removing a subject means renumbering the entries that follow it.
        Dim listaDisciplinas As New List(Of String)
        ' This first instance holds the modules for key 578. Each later subject gets a New list
        ' because the dictionary stores the reference, so adding to a reused list would also
        ' change the earlier subject's modules.
        Dim listaModulos As New List(Of Integer)
        ' Dictionary.Add throws ArgumentException on a duplicate key. If a looked-up key equals a
        ' literal key or another lookup, the method ends with an exception before CriaNovoCurso
        ' runs.
        Dim dicModulosComponentes As New Dictionary(Of Integer, List(Of Integer))
        Dim plProfissional As Integer = 0

        ' These five values are both the filter of the existence query and the arguments to
        ' CriaNovoCurso, so the check always looks for exactly the course this method would
        ' create.
        Dim NomeCurso As String = "Técnico de Massagem de Estética e Bem-Estar (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FKSistemaEnsino As Integer = 2
        Dim FKNivelEnsino As Integer = 5

        Dim PK_Curso_Profissional As Integer


        ' The four lookups use negative codes. A result of 0 counts as not found, and in that case
        ' the Plano profissional section stops the method.
        Dim TribosModuloCED1 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim TribosModuloCED2 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim TribosModuloCED3 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim TribosModuloCED4 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' These three resolved module IDs become the only modules of subject 323, in this order.
        Dim PK_Topicos1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871) 'Âmbito 1
        Dim PK_Topicos2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872) 'âmbito 2
        Dim PK_Topicos3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873) 'Âmbito 3


        Dim sqlCurso As String = ""
        sqlCurso = "SELECT PK_Curso " &
                            "FROM C_Curso " &
                            "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FKSistemaEnsino & ") AND (FK_NivelEnsino = " & FKNivelEnsino & ") " &
                            "GROUP BY PK_Curso"
        ' Q runs the query on the provider's default connection string and returns the rows as a
        ' DataTable. GROUP BY gives one row per matching PK_Curso.
        Dim dtCurso As DataTable = Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sqlCurso, EmptyParam)
        ' Rows.Count is implicitly converted to Boolean, so any nonzero count is True. A second
        ' run finds the course created by the first run and makes no changes.
        If dtCurso.Rows.Count Then
            'ja existe
            Exit Sub
        End If


        'COMECAR A CRIAR RELACOES AQUI
        '********Âmbito 1
        listaDisciplinas.Add("578#1#320##13")
        ' Literal module IDs 1 to 12 are added directly, with no lookup.
        With listaModulos : .Add(1) : .Add(2) : .Add(3) : .Add(4) : .Add(5) : .Add(6) : .Add(7) : .Add(8) : .Add(9) : .Add(10) : .Add(11) : .Add(12) : End With
        dicModulosComponentes.Add(578, listaModulos)
        ' This entry uses 220 and 21 where subject 578 used 320 and an empty fourth field.
        listaDisciplinas.Add("399#2#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos : .Add(89) : .Add(90) : .Add(91) : .Add(92) : .Add(93) : .Add(94) : .Add(95) : .Add(96) : .Add(97) : End With
        dicModulosComponentes.Add(399, listaModulos)

        '********Âmbito 2
        listaDisciplinas.Add("331#3#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos : .Add(98) : .Add(99) : .Add(100) : .Add(101) : .Add(102) : .Add(103) : .Add(104) : .Add(105) : .Add(106) : End With
        dicModulosComponentes.Add(331, listaModulos)
        listaDisciplinas.Add("274#4#220#21#13")
        listaModulos = New List(Of Integer)
        ' Here each module ID comes from DaIDModuloPeloCodigoInterno: the nine codes 5010 to 5018
        ' give nine module IDs, added in code order.
        With listaModulos : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018)) : End With
        dicModulosComponentes.Add(274, listaModulos)
        listaDisciplinas.Add("17#5#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009)) : End With
        dicModulosComponentes.Add(17, listaModulos)
        listaDisciplinas.Add("401#6#220#21#13")
        listaModulos = New List(Of Integer)
        ' Subject 401 gets six modules, resolved from codes 4325 to 4330.
        With listaModulos : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)) : End With
        dicModulosComponentes.Add(401, listaModulos)

        '********Âmbito 3
        listaDisciplinas.Add("333#7#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336)) : End With
        dicModulosComponentes.Add(333, listaModulos)
        listaDisciplinas.Add("275#8#220#21#13")
        listaModulos = New List(Of Integer)
        ' Codes 4343 to 4348 belong to subject 275, while 4337 to 4342 go to subject 20, so the
        ' ranges are not in subject order.
        With listaModulos : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)) : End With
        dicModulosComponentes.Add(275, listaModulos)
        listaDisciplinas.Add("20#9#220#21#13")
        listaModulos = New List(Of Integer)
        With listaModulos : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)) : End With
        dicModulosComponentes.Add(20, listaModulos)

        '********Seminário e projeto
        listaDisciplinas.Add("63#10#220##13")
        listaModulos = New List(Of Integer)
        With listaModulos : .Add(107) : .Add(108) : .Add(109) : .Add(110) : .Add(111) : .Add(112) : End With
        dicModulosComponentes.Add(63, listaModulos)
        ' Like subject 63 above, this entry leaves the fourth field empty, which gives two
        ' adjacent '#' characters.
        listaDisciplinas.Add("810#11#100##13")
        listaModulos = New List(Of Integer)
        With listaModulos : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934)) : End With
        dicModulosComponentes.Add(810, listaModulos)

        '********FCT
        listaDisciplinas.Add("241#12#140##13")
        listaModulos = New List(Of Integer)
        ' A list keeps insertion order, so 125 is passed after 126, 127 and 128, exactly as
        ' written.
        With listaModulos : .Add(113) : .Add(114) : .Add(115) : .Add(116) : .Add(117) : .Add(118) : .Add(119) : .Add(120) : .Add(121) : .Add(122) : .Add(123) : .Add(124) : .Add(126) : .Add(127) : .Add(128) : .Add(125) : End With
        dicModulosComponentes.Add(241, listaModulos)

        '********Convergente
        listaDisciplinas.Add("81#13#150##6")
        listaModulos = New List(Of Integer)
        ' From this subject on, the last field is 6 instead of 13.
        With listaModulos : .Add(1954) : .Add(1955) : .Add(1956) : .Add(1957) : .Add(1958) : .Add(1959) : .Add(1960) : .Add(1961) : End With
        dicModulosComponentes.Add(81, listaModulos)

        '********Profissional
        listaDisciplinas.Add("316#14#150##6")
        listaModulos = New List(Of Integer)
        ' Twenty-seven codes are resolved here: 2904 to 2906, then 4875 to 4898.
        With listaModulos : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897)) : .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898)) : End With
        dicModulosComponentes.Add(316, listaModulos)

        '********Estágio - Novo modelo
        listaDisciplinas.Add("461#15#200##6")
        listaModulos = New List(Of Integer)
        With listaModulos : .Add(20) : .Add(21) : .Add(22) : .Add(23) : .Add(24) : .Add(25) : .Add(26) : .Add(27) : .Add(28) : .Add(29) : .Add(30) : .Add(31) : .Add(32) : .Add(33) : .Add(34) : .Add(35) : End With
        dicModulosComponentes.Add(461, listaModulos)

        '********Plano profissional
        If TribosModuloCED1 = 0 Then Exit Sub
        ' Each looked-up key is checked for 0 just before it is used. A zero ends the method, so
        ' the course is never created and the entries built so far are dropped.
        listaDisciplinas.Add(TribosModuloCED1 & "#16#0##14")
        ' Each of these four subjects gets an empty module list and 0 in the third field of its
        ' entry.
        dicModulosComponentes.Add(TribosModuloCED1, New List(Of Integer))
        If TribosModuloCED2 = 0 Then Exit Sub
        listaDisciplinas.Add(TribosModuloCED2 & "#17#0##14")
        dicModulosComponentes.Add(TribosModuloCED2, New List(Of Integer))

        If TribosModuloCED3 = 0 Then Exit Sub
        listaDisciplinas.Add(TribosModuloCED3 & "#18#0##14")
        dicModulosComponentes.Add(TribosModuloCED3, New List(Of Integer))

        If TribosModuloCED4 = 0 Then Exit Sub
        listaDisciplinas.Add(TribosModuloCED4 & "#19#0##14")
        dicModulosComponentes.Add(TribosModuloCED4, New List(Of Integer))

        'Formação pessoal e social
        listaDisciplinas.Add("323#20#600##14")
        listaModulos = New List(Of Integer)
        With listaModulos : .Add(PK_Topicos1) : .Add(PK_Topicos2) : .Add(PK_Topicos3) : End With
        dicModulosComponentes.Add(323, listaModulos)


        ' The two collections go to CriaNovoCurso, which is called without qualification. Its
        ' return value is used as the PK_Curso in the UPDATE below.
        PK_Curso_Profissional = CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, FKSistemaEnsino, FKNivelEnsino, listaDisciplinas, dicModulosComponentes, CInt("815343"), "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012323")

        ' With ChildRun's arguments this becomes "UPDATE C_Curso SET AreaFormacaoUFCD = '815',
        ' CodigoReferenciaUFCD = '815343', CursoOficial = 1, CodigoInternoCurso = 90050 WHERE
        ' (PK_Curso = n)". The first two values are quoted and the last one is not.
        sqlCurso = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PK_Curso_Profissional & ")"
        ' X runs the UPDATE as a statement with no result set, on the same connection string used
        ' for the existence query.
        X(DataService.GetInstance(NomeProvider).DefaultConnectionString, sqlCurso, EmptyParam)

    End Sub


    Public Overrides Function Version() As String
        ' The digits of the version string match the number in the class name.
        Return "2012.323"
    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            ' Returns the same fixed timestamp on every call.
            Return New DateTime(2016, 6, 20, 18, 20, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' The interface entry point passes pkEscola straight to the base class's MotherRun.
        MotherRun(pkEscola)
    End Sub

End Class
