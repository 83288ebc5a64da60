''' <summary>
''' Adds one vocational course, with its subjects and their module lists, to the school database as
''' an update step behind the IUpdateBD interface. Run hands the school key to the inherited
''' MotherRun, and the ChildRun override calls CriaNovoCursoTecnicoAuxiliarFarmacia with fixed
''' provider, code and area values. That method first looks for a C_Curso row with the same name,
''' starting year, duration, education system and education level, and stops if it finds one, so a
''' run after a successful one adds nothing. Otherwise it builds the '#'-delimited subject strings
''' and a subject-to-modules dictionary, passes both to CriaNovoCurso, and then stamps the returned
''' course row with its official codes through a direct UPDATE.
''' </summary>
Friend Class Prof_2012515
Inherits AtualizacaoHelper
Implements IUpdateBD

    ''' <summary>
    ''' Passed as the last argument to CriaNovoCurso; its text ends with the same string that
    ''' Version returns, so both need changing together if the step is renumbered.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.515"


#Region "IUpdateBD"
    ''' <summary>
    ''' Returns the step's version label as a literal, matching the suffix of _LogVersao.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.515"
    End Function

    ''' <summary>
    ''' Fixed timestamp for this step; it is a constant, not the time the update actually ran.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2019, 7, 16, 17, 20, 0)
        End Get
    End Property

    ''' <summary>
    ''' pkEscola is forwarded unchanged to the inherited MotherRun; nothing else happens here.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub


    ''' <summary>
    ''' pkEscola is not read here, so the course is created against the named provider whatever
    ''' school key arrives.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        ' 90105 is only written to CodigoInternoCurso and 727 to AreaFormacaoUFCD in the final
        ' UPDATE, while 727366 goes both to CriaNovoCurso and to that UPDATE.
        CriaNovoCursoTecnicoAuxiliarFarmacia("SubSonicProvider", 90105, 727, 727366)

    End Sub

#End Region


    ''' <summary>
    ''' Builds two parallel collections and hands them to CriaNovoCurso. Each string in
    ''' ListaDisciplinas has five '#'-separated fields: the first is the key of its module list
    ''' in ModulosPorDisciplina, and the second is a running number from 1 to 20. Nothing is
    ''' written to the database until CriaNovoCurso.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAuxiliarFarmacia(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)

        ' One entry per subject, in the order CriaNovoCurso receives them; the third to fifth
        ' fields are passed on as written, and the fourth is empty in some entries and "21" in
        ' others.
        Dim ListaDisciplinas As New List(Of String)
        ' Starts as the list for the first subject; every later block assigns a new list before
        ' filling it.
        Dim ListaModulos As New List(Of Integer)
        ' Keys must be distinct, because Dictionary.Add throws ArgumentException on a repeated
        ' key, which would end the method before anything is written.
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        ' Declared but not read anywhere in this method.
        Dim UFCDAdd As Integer = 0

        ' These five values are both the identity the existence check matches and what
        ' CriaNovoCurso stores, so changing any of them makes a later run see no match and create
        ' a second course.
        Dim Nome As String = "Técnico Auxiliar de Farmácia (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FKSistemaEnsino As Integer = 2
        Dim FKNivelEnsino As Integer = 5

        ' The four lookups use negative ME codes; each result becomes both a dictionary key and
        ' the first field of an area entry, and a zero from any of them aborts the method before
        ' the course is created.
        Dim Pkdisciplina_Mat As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim Pkdisciplina_PT As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim Pkdisciplina_Art As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim Pkdisciplina_TecInformacao As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)


        ' Resolved before the existence check and used only in the last subject block (key 323),
        ' as its three modules.
        Dim PKModuloTIAcolhimento_10 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim PKModuloTIAcolhimento_11_Aux As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim PKModuloTIAcolhimento_12_Aux As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)


        ' Reused: first for the existence query, then for the final UPDATE.
        Dim SQL As String = ""

        SQL = "SELECT PK_Curso "
        SQL += "FROM C_Curso "
        ' Nome, AnoInicial, Duracao, FK_SistemaEnsino and FK_NivelEnsino must all match for a row
        ' to count as the same course; Nome is wrapped in single quotes, the numbers are not.
        SQL += "WHERE (Nome = '" & Nome & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FKSistemaEnsino & ") AND (FK_NivelEnsino = " & FKNivelEnsino & ") "
        SQL += "GROUP BY PK_Curso"

        ' Q runs the SELECT on the provider's default connection string and returns its rows as a
        ' DataTable; GROUP BY PK_Curso yields one row per matching course key.
        Dim Dt As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
        ' Any matching row, even one, stops the method here, so nothing below runs and no module
        ' lookups after this point happen.
        If Dt.Rows.Count <> 0 Then Exit Sub

        '####################################################################################
        '### Adiciona Niveis de Instrucao
        '####################################################################################
        ListaDisciplinas.Add("578#1#320##13")

        '##### TECNICO DE INFORMÁTICA ACOLHIMENTO #####
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))            '10      
        ' Each call turns an internal module code into the module key; the list keeps insertion
        ' order, so this is the order CriaNovoCurso receives.
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))            '11 - Aux     
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))            '12 - Aux     

        ' The trailing comments group these nine modules as three sets of year 10, 11 and 12.
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))            '10 - Tec     
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))            '11 - Tec     
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))            '12 - Tec     

        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))            '10 - Pro     
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))            '11 - Pro     
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))            '12 - Pro         
        '########
        ModulosPorDisciplina.Add(578, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("399#2#220#21#13")

        '##### TECNICO DE COMUNICAÇÃO GRÁFICA #####
        ListaModulos = New List(Of Integer)

        ' Unlike the blocks that resolve internal codes through DaIDModuloPeloCodigoInterno, these
        ' values are added as they stand and reach CriaNovoCurso unchanged.
        ListaModulos.Add(89)        '10     
        ListaModulos.Add(90)        '11 - 2     
        ListaModulos.Add(91)        '11 - 2 antigo/capi        
        ' Added between the year-11 and year-12 entries with no year note; it still belongs to key
        ' 399.
        ListaModulos.Add(92)
        ListaModulos.Add(93)        '12 - 1     
        ListaModulos.Add(94)        '12 - 1 antigo/capi     
        ListaModulos.Add(95)        '12 - 2     
        ListaModulos.Add(96)        '12 - 2 antigo/capi
        ListaModulos.Add(97)        '12 - Prof     
        '########
        ModulosPorDisciplina.Add(399, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("331#3#220#21#13")

        '##### TECNICO DE SECRET.E GESTAO ADM.HOSPITALAR (A Partir De 2011/2012) #####
        ListaModulos = New List(Of Integer)

        ' Same nine-entry pattern as the previous block, with values 98 to 106 added directly.
        ListaModulos.Add(98)        '10
        ListaModulos.Add(99)        '11 - 2
        ListaModulos.Add(100)        '11 - 2 antigo/capi
        ListaModulos.Add(101)
        ListaModulos.Add(102)        '12 - 1
        ListaModulos.Add(103)        '12 - 1 antigo/capi
        ListaModulos.Add(104)        '12 - 2
        ListaModulos.Add(105)        '12 - 2 antigo/capi
        ListaModulos.Add(106)        '12 - 3  
        '########
        ModulosPorDisciplina.Add(331, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("274#4#220#21#13")
        '##### TECNICO DE ELECTRONICA, AUTOMACAO E COMANDO (A PARTIR DE 2014/2015) #####
        ListaModulos = New List(Of Integer)

        ' Nine internal codes in sequence, 5010 to 5018, each resolved separately; the codes
        ' resolved for key 17 below are 5001 to 5009.
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))          '10
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))          '10
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))          '11 - 1
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))          '11 - 1
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))          '11 - 2
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))          '11 - 2
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))          '12 - 1
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))          '12 - 2
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))          '12 - 3
        '########
        ModulosPorDisciplina.Add(274, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("17#5#220#21#13")
        '##### TECNICO DE ELECTRONICA, AUTOMACAO E COMANDO (A PARTIR DE 2007/2008) #####
        ListaModulos = New List(Of Integer)

        ' Same layout as key 274, but resolved from the earlier range of internal codes.
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))          '10
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))          '10
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))          '11 - 1
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))          '11 - 1
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))          '11 - 2
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))          '11 - 2
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))          '12 - 1
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))          '12 - 2
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))          '12 - 3
        '########
        ModulosPorDisciplina.Add(17, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("401#6#220#21#13")
        '##### TECNICO DE MONTAGEM, MANUTENÇÃO E REPARAÇÃO DE COMPUTADORES #####
        ListaModulos = New List(Of Integer)

        ' Six consecutive codes, 4325 to 4330; key 333 below uses the next six, 4331 to 4336.
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))        'M114 - Mont Manut Rep Computadores - Introdução ao Sistema informático 10 
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))        'M115 - Mont, Manut Rep Computadores - Tecnologias Elétricas e Eletrónicas 1 - 10 
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))        'M116 - Mont, Manut Rep Computadores - Automação e Comando - Pneu Elet e Hidr- 1 - 10 
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))        'M117 - Mont, Manut Rep Computadores - Sist Operat Informát e Equip Informát- 11 - 1 
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))        'M118 - Mont, Manut Rep Computadores - Periféricos - 11 - 2
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))        'M119 - Mont, Manut Rep Computadores - Programação e Rede Computadores - 11- 2
        '########
        ModulosPorDisciplina.Add(401, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("333#7#220#21#13")
        '##### TECNICO DE MONTAGEM, MANUTENÇÃO E REPARAÇÃO DE COMPUTADORES (A Partir de 2008/2009) #####
        ListaModulos = New List(Of Integer)

        ' Each call resolves a different code from key 401's block, so the two subjects get
        ' separate module keys even where the trailing comments read the same.
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))              'M114 - Mont Manut Rep Computadores - Introdução ao Sistema informático 10 
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))              'M115 - Mont, Manut Rep Computadores - Tecnologias Elétricas e Eletrónicas 1 - 10 
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))              'M116 - Mont, Manut Rep Computadores - Automação e Comando - Pneu Elet e Hidr- 1 - 10 
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))              'M117 - Mont, Manut Rep Computadores - Sist Operat Informát e Equip Informát- 11 - 1 
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))              'M118 - Mont, Manut Rep Computadores - Periféricos - 11 - 2
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))              'M119 - Mont, Manut Rep Computadores - Programação e Rede Computadores - 11- 2
        '########
        ModulosPorDisciplina.Add(333, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("275#8#220#21#13")
        '##### TECNICO DE MANUTENCAO INDUSTRIAL ELECTROMECANICA (A partir de 2012/2013) #####
        ListaModulos = New List(Of Integer)

        ' Six codes, 4343 to 4348, two per year according to the trailing comments.
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))          '10
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))          '10
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))          '11 - 2
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))          '11 - 2
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))          '12 - 1
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))          '12 - 2
        '########
        ModulosPorDisciplina.Add(275, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("20#9#220#21#13")
        '##### TECNICO DE MANUTENCAO INDUSTRIAL ELECTROMECANICA (A partir de 2006/2007) #####
        ListaModulos = New List(Of Integer)

        ' Earlier range of six codes, 4337 to 4342, for key 20.
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))          '10
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))          '10
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))          '11 - 2
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))          '11 - 2
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))          '12 - 1
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))          '12 - 2
        '########
        ModulosPorDisciplina.Add(20, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("63#10#220##13")
        '##### TECNICO DE DESENHO DE ARTES GRAFICAS #####
        ListaModulos = New List(Of Integer)

        ' Six literal values, 107 to 112, passed on without lookup.
        ListaModulos.Add(107)            '10
        ListaModulos.Add(108)            '11 - 2
        ListaModulos.Add(109)            '11 - 2
        ListaModulos.Add(110)            '12 - 1
        ListaModulos.Add(111)            '12 - 2
        ListaModulos.Add(112)            '12 - 3

        ' Each block's dictionary key must equal the first field of the string added just before
        ' it, here 63 for "63#10#220##13".
        ModulosPorDisciplina.Add(63, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("810#11#100##13")

        ' Each subject needs its own new list; without this assignment all keys added after it
        ' would share, and keep adding to, one list.
        ListaModulos = New List(Of Integer)

        ' Six internal codes, 2929 to 2934, resolved in order.
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))                 '801     
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))                 '802    
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))                 '803    
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))                 '804    
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))                 '805    
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))                 '806         

        ModulosPorDisciplina.Add(810, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("241#12#140##13")

        ListaModulos = New List(Of Integer)

        ' Sixteen literal values, 113 to 128.
        ListaModulos.Add(113)
        ListaModulos.Add(114)
        ListaModulos.Add(115)
        ListaModulos.Add(116)
        ListaModulos.Add(117)
        ListaModulos.Add(118)
        ListaModulos.Add(119)
        ListaModulos.Add(120)
        ListaModulos.Add(121)
        ListaModulos.Add(122)
        ListaModulos.Add(123)
        ListaModulos.Add(124)
        ' 126, 127 and 128 are added before 125, and the list keeps that order when handed on.
        ListaModulos.Add(126)
        ListaModulos.Add(127)
        ListaModulos.Add(128)
        ListaModulos.Add(125)

        ModulosPorDisciplina.Add(241, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("83#13#150##6")
        '##### TECNICO DE REAPARATICAO DO AUTOMOVEL (RECONVERSAO) #####
        ListaModulos = New List(Of Integer)

        ' Eight codes, 1921 to 1928; the trailing comments assign four to year 10, one to year 11
        ' and three to year 12.
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1921))                 '10      
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1922))                   '10      
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1923))                   '10      
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1924))                   '10      
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1925))                   '11      
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1926))                   '12      
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1927))                   '12      
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1928))                   '12      
        '########
        ModulosPorDisciplina.Add(83, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("316#14#200##6")
        '##### TECNICO DO DESIGN DA IMAGEM DE ANIMACAO DIGITAL (A partir de 2010/2011) #####
        ListaModulos = New List(Of Integer)

        ' The longest list in the method, with 27 resolved codes: 2904 to 2906 and then 4875 to
        ' 4898.
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))           '10
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))           '10
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))           '10
        ' Several trailing comments below repeat the same text, but each call resolves a different
        ' internal code, so the module keys stay distinct.
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))           'PPPDIA - Modelagem   
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))           'PPPDIA - Modelagem    
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))           'PPPDIA - Modelagem
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))           'f2478 - éTICA E DEONTOLOGIA PROFISSIONAL DO DESIGNER
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))           'M1432 - DESIGN DE AMBIENTE TRIDIMENSIONAL DE ANIMAÇÃO DIGITAL
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))           'M1440 - ILUMINAÇÃO DE AMBIENTE TRIDIMENSIONAL DE ANIMAÇÃO DIGITAL
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))           'M1433 - DESIGN DE OBJETO DE ANIMAÇÃO DIGITAL
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))           'M1441 - ILUMINAÇÃO DE OBJETO DE ANIMAÇÃO DIGITAL
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))           'M1434 - DESIGN DE PERSONAG DE ANIMAÇÃO DIGITAL
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))           'M1443 - ILUMINAÇÃO DE PERSONAGEM DE ANIMAÇÃO DIGITAL
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885))           'M1442 - ILUMINAÇÃO DE AMBIENTE DE ANIMAÇÃO DIGITAL
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886))           'M1439 - ENQUADRAMENTO DIRECIONAL E COREOGRAFIA DE CÂMERA
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887))           'M1442 - BACKGROUND/STORY DE ANIMAÇÃO DIGITAL
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888))           'M1445 - STORYBOARD DE ANIMAÇÃO DIGITAL
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889))           'M2512 - LINGUAGEM CINEMATOGRÁFICA
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890))           'M1434 - ANIMAÇÃO TRIDIMENSIONAL DE PERSONAGENS PARA FILMES
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891))           'M1438 - ANIMAÇÃO TRIDIMENSIONAL PARA CINEMA DE SIMULAÇÃO REAL
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892))           'M1446 - ANIMAÇÃO TRIDIMENSIONAL PARA CINEMA DE QUADRINHOS
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893))           'M1436 - ANIMAÇÃO TRIDIMENSIONAL PÓS-PRODUÇÃO E RENDERING
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894))           'M2478 - PROFISSIONALIZAÇÃO
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895))           'PPPDIA - Modelagem
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896))           'M1436 - ANIMAÇÃO TRIDIMENSIONAL PÓS-PRODUÇÃO E RENDERING
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897))           'M2478 - PROFISSIONALIZAÇÃO
        ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898))           'PPPDIA - Modelagem
        '########
        ModulosPorDisciplina.Add(316, ListaModulos)
        '####################################################################################

        ListaDisciplinas.Add("461#15#100##6")
        '##### CURSO DE PREPARAÇÃO PARA PROFISSÕES RECONVERSÃO DE LEGIONELA (Recorrente) (Carga Horária - 100H) #####
        ListaModulos = New List(Of Integer)

        ' Sixteen consecutive literal values, 20 to 35, added without lookup.
        ListaModulos.Add(20)
        ListaModulos.Add(21)
        ListaModulos.Add(22)
        ListaModulos.Add(23)
        ListaModulos.Add(24)
        ListaModulos.Add(25)
        ListaModulos.Add(26)
        ListaModulos.Add(27)
        ListaModulos.Add(28)
        ListaModulos.Add(29)
        ListaModulos.Add(30)
        ListaModulos.Add(31)
        ListaModulos.Add(32)
        ListaModulos.Add(33)
        ListaModulos.Add(34)
        ListaModulos.Add(35)

        ' This is the last of the fixed subject blocks; the area entries that follow depend on the
        ' lookups made at the start.
        ModulosPorDisciplina.Add(461, ListaModulos)
        '####################################################################################

        '####################################################################################
        '### Areas
        '####################################################################################
        If Pkdisciplina_Mat = 0 Then Exit Sub
        ' Reached only when the lookup returned non-zero. With a key of 42 the string would be
        ' "42#16#0##14": running number 16, third field 0, and an empty module list under key 42.
        ListaDisciplinas.Add(Pkdisciplina_Mat & "#16#0##14")
        ' Area subjects get an empty module list rather than no entry, so every first field in
        ' ListaDisciplinas has a matching dictionary key.
        ModulosPorDisciplina.Add(Pkdisciplina_Mat, New List(Of Integer))

        ' Exiting here leaves the work already done in memory only; nothing has been written, and
        ' the existence check will still find no course on a later run.
        If Pkdisciplina_PT = 0 Then Exit Sub
        ' Running number 17, same layout as the entry above.
        ListaDisciplinas.Add(Pkdisciplina_PT & "#17#0##14")
        ModulosPorDisciplina.Add(Pkdisciplina_PT, New List(Of Integer))

        ' Same rule: a zero key ends the method before CriaNovoCurso.
        If Pkdisciplina_Art = 0 Then Exit Sub
        ' Running number 18, empty module list below.
        ListaDisciplinas.Add(Pkdisciplina_Art & "#18#0##14")
        ModulosPorDisciplina.Add(Pkdisciplina_Art, New List(Of Integer))

        ' The last area lookup; if it is zero, none of the four area subjects and none of the
        ' earlier subjects reach the database.
        If Pkdisciplina_TecInformacao = 0 Then Exit Sub
        ' Running number 19, the last area entry.
        ListaDisciplinas.Add(Pkdisciplina_TecInformacao & "#19#0##14")
        ModulosPorDisciplina.Add(Pkdisciplina_TecInformacao, New List(Of Integer))

        '####################################################################################
        ListaDisciplinas.Add("323#20#600##14")
        '##### CURSO DE QUALIFICAÇÃO INICIAL (Cod. 886000) UFCD (CAP-C-009) #####
        ListaModulos = New List(Of Integer)

        ' These three keys came from internal codes 4871 to 4873, resolved before the existence
        ' query.
        ListaModulos.Add(PKModuloTIAcolhimento_10)
        ListaModulos.Add(PKModuloTIAcolhimento_11_Aux)
        ListaModulos.Add(PKModuloTIAcolhimento_12_Aux)

        ' Key 323 closes the list at running number 20, matching the last string added.
        ModulosPorDisciplina.Add(323, ListaModulos)
        '####################################################################################

        Dim PKCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, FKSistemaEnsino, FKNivelEnsino, ListaDisciplinas, ModulosPorDisciplina, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", _LogVersao)

        ' PKCurso is the key returned by CriaNovoCurso on the line above. AreaFormacaoUFCD and
        ' CodigoReferenciaUFCD are written as quoted text, CodigoInternoCurso as an unquoted
        ' number, and CursoOficial is set to 1.
        SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKCurso & ")"
        ' X runs the UPDATE on the same provider connection as the existence query; this is the
        ' last write of the step.
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)

    End Sub

End Class
