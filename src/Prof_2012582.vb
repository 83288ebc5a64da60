#If debug Then 
Public Class Prof_2012582
#Else
Friend Class Prof_2012582
#End If

    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Private _LogVersao As String = "Atualizacao 2012.582"

    Public Overrides Function Version() As String
        Return "2012.582"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2021, 5, 21, 15, 15, 0)
        End Get
    End Property

    Public Overloads Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        Me.MotherRun(pkEscola)
    End Sub

    Public Overrides Sub ChildRun(pkEscola As Integer)
        CriaCampo("SubsonicProvider", "UsaCursosAngola", "D_Configuracao", "BIT NULL", "0")

        CriaNovoCursoTecnicoAnalisesClinicas_Angola("SubSonicProvider", 6000, 0, 0)
        CriaNovoCursoTecnicoEnfermagem_Angola("SubSonicProvider", 6001, 0, 0)
        CriaNovoCursoTecnicoFarmacia_Angola("SubSonicProvider", 6002, 0, 0)
    End Sub

    Private Sub CriaNovoCursoTecnicoAnalisesClinicas_Angola(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim CursoDisciplinas As New List(Of String)
        Dim ListaModulos_Na_Disciplina As New List(Of Integer)
        Dim CursoModulos As New Dictionary(Of Integer, List(Of Integer))
        Dim FKDisciplina As Integer = 0

        Dim NomeNovoCurso As String = "Técnico de Análises Clínicas (A Partir De 2020/2021)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5
        Dim FK_UFCD_132835 As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim FK_UFCD_132839 As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim FK_UFCD_132875 As Integer = DaIDModuloPeloCodigoInterno(4873)


        'confirma se já não existe...
        Dim sql As String = ""
        sql = "SELECT PK_Curso "
        sql += "FROM C_Curso "
        sql += "WHERE (Nome = '" & NomeNovoCurso & "')" & _
        " AND (AnoInicial = " & AnoInicial & ")" & _
        " AND (Duracao = " & Duracao & ")" & _
        " AND (FK_SistemaEnsino = " & SistemaEnsino & ")" & _
        " AND (FK_NivelEnsino = " & NivelEnsino & ")"
        sql += " GROUP BY PK_Curso"

        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        'técnico de análises clinicas 1º ano
        CursoDisciplinas.Add("578#1#216##13")
        '1	Tratamento da informação	3
        '2	Textos narrativos orais/escritos	3
        '3	Texto poético	3
        '4	Oficina de leitura e escrita	3
        '5	Texto narrativo	3
        '6	Texto dramático	3
        '7	Texto Poético	3
        '8	Texto de Opinião/Reflexão	3
        '9	Metodologia de Projecto	3

        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Tratamento da informação", 3, 6462, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Textos narrativos orais/escritos", 3, 6463, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Texto poético", 3, 6464, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Oficina de leitura e escrita", 3, 6465, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Texto narrativo", 3, 6466, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Texto dramático", 3, 6467, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Texto Poético", 3, 6468, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Texto de Opinião/Reflexão", 3, 6469, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Metodologia de Projecto", 3, 6470, 2020, _LogVersao))

        CursoModulos.Add(578, ListaModulos_Na_Disciplina)

        CursoDisciplinas.Add("398#2#216#21#13")
        '1	Desporto	3
        '2	Entretenimento	3
        '3	Meio ambiente	3
        '4	Cultura Africana e factos históricos	3
        '5	Tema específico 1	3
        '6	Educação e carreira	3
        '7	Mass Media	3
        '8	Século XX	3
        '9	Tema específico 2	3
        '10	Tema específico 3	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Desporto", 3, 6471, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Entretenimento", 3, 6472, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Meio ambiente", 3, 6473, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Cultura Africana e factos históricos", 3, 6474, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Tema específico 1", 3, 6475, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Educação e carreira", 3, 6476, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Mass Media", 3, 6477, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Século XX", 3, 6478, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Tema específico 2", 3, 6479, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Tema específico 3", 3, 6480, 2020, _LogVersao))

        CursoModulos.Add(398, ListaModulos_Na_Disciplina)

        CursoDisciplinas.Add("330#3#216#21#13")
        '1	Desporto	3
        '2	Entretenimento	3
        '3	Meio ambiente	3
        '4	Cultura Africana e factos históricos	3
        '5	Tema específico 1	3
        '6	Educação e carreira	3
        '7	Mass Media	3
        '8	Século XX	3
        '9	Tema específico 2	3
        '10	Tema específico 3	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Desporto", 3, 6481, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Entretenimento", 3, 6482, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Meio ambiente", 3, 6483, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Cultura Africana e factos históricos", 3, 6484, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Tema específico 1", 3, 6485, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Educação e carreira", 3, 6486, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Mass Media", 3, 6487, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Século XX", 3, 6488, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Tema específico 2", 3, 6489, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Tema específico 3", 3, 6490, 2020, _LogVersao))

        CursoModulos.Add(330, ListaModulos_Na_Disciplina)

        'F.A.I.
        FKDisciplina = CriaNovaDisciplina("Formação de Atitudes Integradoras", "F.A.I.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#4#144##13")
        '1	Tema-Problema: A Pessoa e a Cultura	2
        '2	Tema-Problema: Tecnologias de Informação e Comunicação (TIC)	2
        '3	Tema-Problema: A Estrutura Familiar e a Dinâmica Social	2
        '4	Tema-Problema: A Qualidade de Vida e a Preservação da Natureza	2
        '5	Tema-Problema: Os Fins e os Meios: Que Ética para a Vida Humana	2
        '6	Tema-Problema: Os Conflitos no Mundo e os Direitos Humanos	2
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Tema-Problema: A Pessoa e a Cultura", 2, 6491, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Tema-Problema: Tecnologias de Informação e Comunicação (TIC)", 2, 6492, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Tema-Problema: A Estrutura Familiar e a Dinâmica Social", 2, 6493, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Tema-Problema: A Qualidade de Vida e a Preservação da Natureza", 2, 6494, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Tema-Problema: Os Fins e os Meios: Que Ética para a Vida Humana", 2, 6495, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Tema-Problema: Os Conflitos no Mundo e os Direitos Humanos", 2, 6496, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Educação Física
        CursoDisciplinas.Add("241#5#144##13")
        '1	Andebol	2
        '2	Atletismo	2
        '3	Ginástica	2
        '4	Futebol	2
        '5	Basquetebol	2
        '6	Desportos de Raquete	2
        '7	Voleibol	2
        '8	Patinagem	2
        '9	Actividades Rítmicas	2
        '10	Andebol	2
        '11	Atletismo	2
        '12	Ginástica	2
        '13	Futebol	2
        '14	Basquetebol	2
        '15	Desportos de Raquete	2
        '16	Voleibol	2
        '17	Patinagem	2
        '18	Actividades Rítmicas	2
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Andebol", 2, 6497, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Atletismo", 2, 6498, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Ginástica", 2, 6499, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Futebol", 2, 6500, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Basquetebol", 2, 6501, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Desportos de Raquete", 2, 6502, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Voleibol", 2, 6503, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Patinagem", 2, 6504, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Actividades Rítmicas", 2, 6505, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Andebol", 2, 6506, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "11", "Atletismo", 2, 6507, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(12, "12", "Ginástica", 2, 6508, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(13, "13", "Futebol", 2, 6509, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(14, "14", "Basquetebol", 2, 6510, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(15, "15", "Desportos de Raquete", 2, 6511, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(16, "16", "Voleibol", 2, 6512, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(17, "17", "Patinagem", 2, 6513, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(18, "18", "Actividades Rítmicas", 2, 6514, 2020, _LogVersao))

        CursoModulos.Add(241, ListaModulos_Na_Disciplina)

        'Matemática
        CursoDisciplinas.Add("461#6#288##6")
        '1	Polinómios	4
        '2	Noções básicas de lógica	4
        '3	Geometria analítica no plano	4
        '4	Trigonometria	4
        '5	Funções e gráficos. Generalidades	4
        '6	Sucessões	4
        '7	Introdução ao cálculo diferencial I	4
        '8	Geometria no espaço	4
        '9	Introdução ao cálculo diferencial II Primitivas	4
        '10	Trigonometria e números complexos	4
        '11	Estatística	4
        '12	Análise combinatória e probabilidades	4

        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Polinómios", 4, 6515, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Noções básicas de lógica", 4, 6516, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Geometria analítica no plano", 4, 6517, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Trigonometria", 4, 6518, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Funções e gráficos. Generalidades", 4, 6519, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Sucessões", 4, 6520, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Introdução ao cálculo diferencial I", 4, 6521, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Geometria no espaço", 4, 6522, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Introdução ao cálculo diferencial II Primitivas", 4, 6523, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Trigonometria e números complexos", 4, 6524, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "11", "Estatística", 4, 6525, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(12, "12", "Análise combinatória e probabilidades", 4, 6526, 2020, _LogVersao))

        CursoModulos.Add(461, ListaModulos_Na_Disciplina)

        'Biologia
        CursoDisciplinas.Add("81#7#216##6")
        '1	Diversidade da biosfera	3
        '2	Organização estrutural e diversidade do mundo vivo	3
        '3	Constituição química da vida	3
        '4	Sistemas vivos e energia – obtenção da matéria	3
        '5	Transporte da matéria – biomembranas	3
        '6	Sistemas vivos e energia – transformação e utilização da energia pelos seres vivos	3
        '7	Código genético e síntese proteica	3
        '8	Transmissão da vida	3
        '9	Património genético	3
        '10	Reprodução e manipulação da fertilidade	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Diversidade da biosfera", 3, 6527, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Organização estrutural e diversidade do mundo vivo", 3, 6528, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Constituição química da vida", 3, 6529, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Sistemas vivos e energia – obtenção da matéria", 3, 6530, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Transporte da matéria – biomembranas", 3, 6531, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Sistemas vivos e energia – transformação e utilização da energia pelos seres vivos", 3, 6532, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Código genético e síntese proteica", 3, 6533, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Transmissão da vida", 3, 6534, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Património genético", 3, 6535, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Reprodução e manipulação da fertilidade", 3, 6536, 2020, _LogVersao))

        CursoModulos.Add(81, ListaModulos_Na_Disciplina)

        'Física
        CursoDisciplinas.Add("314#8#108##6")
        '1	Forças e Movimentos	3
        '1.1	Estática	3
        '1.2	Movimentos de uma partícula material - Dinâmica de uma partícula em movimento num plano	3
        '1.3	Dinâmica de um sistema de partículas materiais	3
        '1.4	Trabalho e Energia	3
        '2	Máquinas Simples	3
        '2.1	Mecânica de fluidos - Hidrostática e Hidrodinâmica Luz e Fontes de Luz	3
        '3	Óptica Geométrica	3
        '3.1	Óptica Ondulatória e Óptica Quântica	3
        '3.2	Energia: conservação, transformação e degradação	3
        '4	A corrente eléctrica em regime estacionário	3
        '5	Circuitos Eléctricos elementares, em corrente contínua e corrente alternada	3
        '6	Termodinâmica	3
        '7	Som	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Forças e Movimentos", 3, 6537, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "1.1", "Estática", 3, 6538, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "1.2", "Movimentos de uma partícula material - Dinâmica de uma partícula em movimento num plano", 3, 6539, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "1.3", "Dinâmica de um sistema de partículas materiais", 3, 6540, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "1.4", "Trabalho e Energia", 3, 6541, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "2", "Máquinas Simples", 3, 6542, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "2.1", "Mecânica de fluidos - Hidrostática e Hidrodinâmica Luz e Fontes de Luz", 3, 6543, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "3", "Óptica Geométrica", 3, 6544, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "3.1", "Óptica Ondulatória e Óptica Quântica", 3, 6545, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "3.2", "Energia: conservação, transformação e degradação", 3, 6546, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "4", "A corrente eléctrica em regime estacionário", 3, 6547, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(12, "5", "Circuitos Eléctricos elementares, em corrente contínua e corrente alternada", 3, 6548, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(13, "6", "Termodinâmica", 3, 6549, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(14, "7", "Som", 3, 6550, 2020, _LogVersao))

        CursoModulos.Add(314, ListaModulos_Na_Disciplina)

        'Química
        CursoDisciplinas.Add("641#9#216##6")
        '1	Estrutura Atómica. Tabela Periódica. Ligação Química. Modelo Quântico para o Átomo	3
        '2	Estrutura das moléculas	3
        '3	Soluções. Colóides e Suspensões	3
        '4	Reacções Químicas. Equilíbrio Químico Homogéneo. Equilíbrio Químico Heterogéneo	3
        '5	Equilíbrio Ácido-base. Titulações Ácido-base	3
        '6	Equilíbrio de Oxidação-redução. Electroquímica	3
        '7	Estado Físico das Substâncias e Interacções Moleculares. Estado Gasoso	3
        '8	Compostos Orgânicos. Reacções Químicas. Polímeros e Materiais Poliméricos. Ligas Metálicas, Materiais Cerâmicos e Compósitos	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Estrutura Atómica. Tabela Periódica. Ligação Química. Modelo Quântico para o Átomo", 3, 6551, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Estrutura das moléculas", 3, 6552, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Soluções. Colóides e Suspensões", 3, 6553, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Reacções Químicas. Equilíbrio Químico Homogéneo. Equilíbrio Químico Heterogéneo", 3, 6554, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Equilíbrio Ácido-base. Titulações Ácido-base", 3, 6555, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Equilíbrio de Oxidação-redução. Electroquímica", 3, 6556, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Estado Físico das Substâncias e Interacções Moleculares. Estado Gasoso", 3, 6557, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Compostos Orgânicos. Reacções Químicas. Polímeros e Materiais Poliméricos. Ligas Metálicas, Materiais Cerâmicos e Compósitos", 3, 6558, 2020, _LogVersao))

        CursoModulos.Add(641, ListaModulos_Na_Disciplina)

        'Informática
        CursoDisciplinas.Add("391#10#72##6")
        '1	Introdução à Informática	2
        '2	Conceitos sobre Sistemas Operativos	2
        '3	Processamento de texto	2
        '4	Folha de cálculo	2
        '5	Apresentação Gráfica	2
        '6	Conceitos gerais e utilização da Internet	2
        '7	Criação e manutenção de páginas para a Internet	2
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Introdução à Informática", 2, 6559, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Conceitos sobre Sistemas Operativos", 2, 6560, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Processamento de texto", 2, 6561, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Folha de cálculo", 2, 6562, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Apresentação Gráfica", 2, 6563, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Conceitos gerais e utilização da Internet", 2, 6564, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Criação e manutenção de páginas para a Internet", 2, 6565, 2020, _LogVersao))

        CursoModulos.Add(391, ListaModulos_Na_Disciplina)

        'Psicologia Geral
        FKDisciplina = CriaNovaDisciplina("Psicologia Geral", "PS. G.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#11#72##6")
        '1	Psicologia como ciência	2
        '2	Psicofisiologia	2
        '3	A psicologia social	2
        '4	A psicologia do desenvolvimento	2
        '5	O processo de aprendizagem e memória	2
        '6	A motivação	2
        '7	A personalidade	2
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Psicologia como ciência", 2, 6566, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Psicofisiologia", 2, 6567, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "A psicologia social", 2, 6568, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "A psicologia do desenvolvimento", 2, 6569, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "O processo de aprendizagem e memória", 2, 6570, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "A motivação", 2, 6571, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "A personalidade", 2, 6572, 2020, _LogVersao))

        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Anatomia e Fisiologia Humana
        FKDisciplina = CriaNovaDisciplina("Anatomia e Fisiologia Humana", "A.F.H.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#12#108##14")
        '1	Introdução à disciplina e conceitos gerais	3
        '2	Sistema osteo-articular	3
        '3	Sistema muscular	3
        '4	Sistema nervoso	3
        '5	Sistema endócrino	3
        '6	Sistema cardiovascular	3
        '7	Sistema respiratório	3
        '8	Sistema digestivo	3
        '9	Sistema urinário	3
        '10	Sistema reprodutor	3
        '11	Órgãos dos sentidos	3
        '12	Sistema tegumentar	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Introdução à disciplina e conceitos gerais", 3, 6573, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Sistema osteo-articular", 3, 6574, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Sistema muscular", 3, 6575, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Sistema nervoso", 3, 6576, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Sistema endócrino", 3, 6577, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Sistema cardiovascular", 3, 6578, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Sistema respiratório", 3, 6579, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Sistema digestivo", 3, 6580, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Sistema urinário", 3, 6581, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Sistema reprodutor", 3, 6582, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "11", "Órgãos dos sentidos", 3, 6583, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(12, "12", "Sistema tegumentar", 3, 6584, 2020, _LogVersao))

        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Protecção e Segurança no Laboratório
        FKDisciplina = CriaNovaDisciplina("Protecção e Segurança no Laboratório", "P.S.L.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#13#108##14")
        '1	Conceitos básicos de Biossegurança	3
        '2	Equipamentos e protecção	3
        '3	Tipos de risco	3
        '4	Classes de risco biológico	3
        '5	Níveis de biossegurança	3
        '6	Boas práticas em laboratórios	3
        '7	Rotulagem - simbologia	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Conceitos básicos de Biossegurança", 3, 6585, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Equipamentos e protecção", 3, 6586, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Tipos de risco", 3, 6587, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Classes de risco biológico", 3, 6588, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Níveis de biossegurança", 3, 6589, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Boas práticas em laboratórios", 3, 6590, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Rotulagem - simbologia", 3, 6591, 2020, _LogVersao))

        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Hematologia
        FKDisciplina = CriaNovaDisciplina("Hematologia", "Hemat.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#14#216##14")
        '1	Hematologia	3
        '2	Glóbulos Vermelhos	3
        '3	Leucócitos	3
        '4	Hemossedimentação	3
        '5	Anemia Falciforme	3
        '6	Patologia oncológica das células sanguíneas	3
        '7	Hemóstase e Coagulação	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Hematologia", 3, 6592, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Glóbulos Vermelhos", 3, 6593, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Leucócitos", 3, 6594, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Hemossedimentação", 3, 6595, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Anemia Falciforme", 3, 6596, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Patologia oncológica das células sanguíneas", 3, 6597, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Hemóstase e Coagulação", 3, 6598, 2020, _LogVersao))

        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Métodos Instrumentais de Análise
        CursoDisciplinas.Add("488#15#108##14")
        '1	Introdução aos métodos instrumentais de análise (MIA)	3
        '2	Processo analítico	3
        '3	Métodos clássicos de análise	3
        '4	Métodos ópticos	3
        '5	Introdução aos métodos electroquímicos	3
        '6	Electroforese	3
        '7	Cromatografia	3
        '8	Técnicas imunoquímicas: imunoensaios	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Introdução aos métodos instrumentais de análise (MIA)", 3, 6599, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Processo analítico", 3, 6600, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Métodos clássicos de análise", 3, 6601, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Métodos ópticos", 3, 6602, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Introdução aos métodos electroquímicos", 3, 6603, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Electroforese", 3, 6604, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Cromatografia", 3, 6605, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Técnicas imunoquímicas: imunoensaios", 3, 6606, 2020, _LogVersao))

        CursoModulos.Add(488, ListaModulos_Na_Disciplina)

        'Microbiologia Clínica
        FKDisciplina = CriaNovaDisciplina("Microbiologia Clínica", "Microb. C.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#16#252##14")
        '1	Introdução à Microbiologia	3
        '2	Fungos	3
        '3	Vírus	3
        '4	Parasitas	3
        '5	Diagnóstico Laboratorial em Microbiologia Clinica	3
        '6	Diagnostico Bacteriológico	4
        '7	Estudo das bactérias patogénicas para o Homem	4
        '8	Antibióticos	4
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Introdução à Microbiologia", 3, 6607, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Fungos", 3, 6608, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Vírus", 3, 6609, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Parasitas", 3, 6610, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Diagnóstico Laboratorial em Microbiologia Clinica", 3, 6611, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Diagnostico Bacteriológico", 4, 6612, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Estudo das bactérias patogénicas para o Homem", 4, 6613, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Antibióticos", 4, 6614, 2020, _LogVersao))

        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Imunologia
        FKDisciplina = CriaNovaDisciplina("Imunologia", "Imun.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#17#216##14")
        '1	Imunologia	3
        '2	Mecanismos de defesa	3
        '3	Inflamação	3
        '4	Imunoglobulinas	3
        '5	Sistemas complemento	3
        '6	Sistema HLA	3
        '7	Patologias associadas ao sistema imunológico	3
        '8	Reacções de Hipersensibilidade	3
        '9	Métodos Laboratoriais em Imunologia	3
        '10	Vacinas e Imunização	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Imunologia", 3, 6615, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Mecanismos de defesa", 3, 6616, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Inflamação", 3, 6617, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Imunoglobulinas", 3, 6618, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Sistemas complemento", 3, 6619, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Sistema HLA", 3, 6620, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Patologias associadas ao sistema imunológico", 3, 6621, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "8", "Reacções de Hipersensibilidade", 3, 6622, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "9", "Métodos Laboratoriais em Imunologia", 3, 6623, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "10", "Vacinas e Imunização", 3, 6624, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Ética e Deontologia
        FKDisciplina = CriaNovaDisciplina("Ética e Deontologia", "Ética D.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#18#72##14")
        '1	Génese e desenvolvimento das profissões	3
        '2	Políticas de saúde	3
        '3	Perfil do técnico	3
        '4	Direitos e deveres dos profissionais de saúde	3
        '5	Ética e deontologia profissional	3
        '6	Princípios éticos	3
        '7	Problemas e dilemas éticos	3
        '8	Doente terminal	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Génese e desenvolvimento das profissões", 3, 6625, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Políticas de saúde", 3, 6626, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Perfil do técnico", 3, 6627, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Direitos e deveres dos profissionais de saúde", 3, 6628, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Ética e deontologia profissional", 3, 6629, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Princípios éticos", 3, 6630, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Problemas e dilemas éticos", 3, 6631, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "8", "Doente terminal", 3, 6632, 2020, _LogVersao))

        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Imunohematologia
        FKDisciplina = CriaNovaDisciplina("Imunohematologia", "Imunoh.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#19#144##14")
        '1	Imunohematologia	4
        '2	Grupos sanguíneos	4
        '3	Hemoterapia	4
        '4	Preparação de transfusão	4
        '5	Doença hemolítica do recém-nascido	4
        '6	Banco de sangue	4
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Imunohematologia", 4, 6633, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Grupos sanguíneos", 4, 6634, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Hemoterapia", 4, 6635, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Preparação de transfusão", 4, 6636, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Doença hemolítica do recém-nascido", 4, 6637, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Banco de sangue", 4, 6638, 2020, _LogVersao))

        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Microbiologia e Química de Águas e Alimentos
        FKDisciplina = CriaNovaDisciplina("Microbiologia e Química de Águas e Alimentos", "M. Q. A. A.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#20#108##14")
        '1	Microbiologia e química de águas e alimentos	3
        '2	Microbiologia das águas	3
        '3	Microbiologia dos alimentos	3
        '4	Química das águas	3
        '5	Química dos alimentos	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Microbiologia e química de águas e alimentos", 3, 6639, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Microbiologia das águas", 3, 6640, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Microbiologia dos alimentos", 3, 6641, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Química das águas", 3, 6642, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Química dos alimentos", 3, 6643, 2020, _LogVersao))

        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Bioquímica Clínica
        FKDisciplina = CriaNovaDisciplina("Bioquímica Clínica", "B. C.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#21#180##14")
        '1	Introdução	5
        '2	Avaliação do metabolismo ósseo	5
        '3	Avaliação do metabolismo dos hidratos de carbono	5
        '4	Avaliação do perfil lipídico	5
        '5	Avaliação do perfil proteico	5
        '6	Avaliação da função cardíaca	5
        '7	Avaliação da função hepática	5
        '8	Avaliação do sistema gastrointestinal e pancreático	5
        '9	Avaliação do sistema endócrino	5
        '10	Avaliação da função renal	5
        '11	Marcadores tumorais	5
        '12	Farmacotoxicologia	5
        '13	Uranálise	5
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Introdução", 5, 6644, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Avaliação do metabolismo ósseo", 5, 6645, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Avaliação do metabolismo dos hidratos de carbono", 5, 6646, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Avaliação do perfil lipídico", 5, 6647, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Avaliação do perfil proteico", 5, 6648, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Avaliação da função cardíaca", 5, 6649, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Avaliação da função hepática", 5, 6650, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Avaliação do sistema gastrointestinal e pancreático", 5, 6651, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Avaliação do sistema endócrino", 5, 6652, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Avaliação da função renal", 5, 6653, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "11", "Marcadores tumorais", 5, 6654, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(12, "12", "Farmacotoxicologia", 5, 6655, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(13, "13", "Uranálise", 5, 6656, 2020, _LogVersao))

        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Química Clínica
        FKDisciplina = CriaNovaDisciplina("Química Clínica", "Q. C.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#22#108##14")
        '1	Introdução	3
        '2	Bancos e padrões	3
        '3	Fotometria de absorção. Leis da mesma	3
        '4	Curvas de calibração, filtros desproteinizados	3
        '5	Proteínas plasmáticas	3
        '6	Conjuntos nitrogenados não proteicos	3
        '7	Hidratos de carbonoEnzima	3
        '8	Fósforo sanguíneo	3
        '9	Cálcio sanguíneo	3
        '10	Ferro sérico	3
        '11	Provas de floculação	3
        '12	Gastroquimograma	3
        '13	Estudo do I.C.I.	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Introdução", 3, 6657, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Bancos e padrões", 3, 6658, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Fotometria de absorção. Leis da mesma", 3, 6659, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Curvas de calibração, filtros desproteinizados", 3, 6660, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Proteínas plasmáticas", 3, 6661, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Conjuntos nitrogenados não proteicos", 3, 6662, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Hidratos de carbonoEnzima", 3, 6663, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Fósforo sanguíneo", 3, 6664, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Cálcio sanguíneo", 3, 6665, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Ferro sérico", 3, 6666, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "11", "Provas de floculação", 3, 6667, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(12, "12", "Gastroquimograma", 3, 6668, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(13, "13", "Estudo do I.C.I.", 3, 6669, 2020, _LogVersao))

        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Projeto Técnológico
        CursoDisciplinas.Add("625#23#144##14")
        '1	Projeto Técnológico	4
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Projeto Técnológico", 4, 6670, 2020, _LogVersao))

        CursoModulos.Add(625, ListaModulos_Na_Disciplina)

        'Formação em Contexto de Trabalho
        CursoDisciplinas.Add("323#24#600##14")
        '1	UFCD - 132835 (FTC em Tecs  FT Administração de Tecnologias da Informação)	10
        '2	UFCD - 132839 (FTC Tec – Administração de Tecnologias da Informação)	200
        '3	UFCD - 132875 (FTC Tec – Administração de Tecnologias da Informação)	390

        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(FK_UFCD_132835)
        ListaModulos_Na_Disciplina.Add(FK_UFCD_132839)
        ListaModulos_Na_Disciplina.Add(FK_UFCD_132875)

        CursoModulos.Add(323, ListaModulos_Na_Disciplina)


        Dim NovoCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeNovoCurso, AnoInicial, Duracao, SistemaEnsino, NivelEnsino, CursoDisciplinas, CursoModulos, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        sql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & NovoCurso & ")"

        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)

    End Sub


    Private Sub CriaNovoCursoTecnicoEnfermagem_Angola(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim CursoDisciplinas As New List(Of String)
        Dim ListaModulos_Na_Disciplina As New List(Of Integer)
        Dim CursoModulos As New Dictionary(Of Integer, List(Of Integer))
        Dim FKDisciplina As Integer = 0

        Dim NomeNovoCurso As String = "Técnico de Enfermagem (A Partir De 2020/2021)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5
        Dim FK_UFCD_132835 As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim FK_UFCD_132839 As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim FK_UFCD_132875 As Integer = DaIDModuloPeloCodigoInterno(4873)


        'confirma se já não existe...
        Dim sql As String = ""
        sql = "SELECT PK_Curso "
        sql += "FROM C_Curso "
        sql += "WHERE (Nome = '" & NomeNovoCurso & "')" & _
        " AND (AnoInicial = " & AnoInicial & ")" & _
        " AND (Duracao = " & Duracao & ")" & _
        " AND (FK_SistemaEnsino = " & SistemaEnsino & ")" & _
        " AND (FK_NivelEnsino = " & NivelEnsino & ")"
        sql += " GROUP BY PK_Curso"

        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        'técnico de enfermagem 1º ano
        CursoDisciplinas.Add("578#1#216##13")
        '1	Tratamento da informação	3
        '2	Textos narrativos orais/escritos	3
        '3	Texto poético	3
        '4	Oficina de leitura e escrita	3
        '5	Texto narrativo	3
        '6	Texto dramático	3
        '7	Texto Poético	3
        '8	Texto de Opinião/Reflexão	3
        '9	Metodologia de Projecto	3

        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6462))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6463))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6464))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6465))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6466))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6467))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6468))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6469))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6470))

        CursoModulos.Add(578, ListaModulos_Na_Disciplina)

        CursoDisciplinas.Add("398#2#360#21#13")
        '1	Desporto	3
        '2	Entretenimento	3
        '3	Meio ambiente	3
        '4	Cultura Africana e factos históricos	3
        '5	Tema específico 1	3
        '6	Educação e carreira	3
        '7	Mass Media	3
        '8	Século XX	3
        '9	Tema específico 2	3
        '10	Tema específico 3	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6471))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6472))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6473))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6474))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6475))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6476))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6477))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6478))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6479))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6480))

        CursoModulos.Add(398, ListaModulos_Na_Disciplina)

        CursoDisciplinas.Add("330#3#360#21#13")
        '1	Desporto	3
        '2	Entretenimento	3
        '3	Meio ambiente	3
        '4	Cultura Africana e factos históricos	3
        '5	Tema específico 1	3
        '6	Educação e carreira	3
        '7	Mass Media	3
        '8	Século XX	3
        '9	Tema específico 2	3
        '10	Tema específico 3	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6481))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6482))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6483))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6484))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6485))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6486))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6487))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6488))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6489))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6490))

        CursoModulos.Add(330, ListaModulos_Na_Disciplina)

        'F.A.I.
        FKDisciplina = GetFKDisciplina("Formação de Atitudes Integradoras")
        If FKDisciplina = 0 Then Exit Sub
        CursoDisciplinas.Add(FKDisciplina & "#4#144##13")
        '1	Tema-Problema: A Pessoa e a Cultura	2
        '2	Tema-Problema: Tecnologias de Informação e Comunicação (TIC)	2
        '3	Tema-Problema: A Estrutura Familiar e a Dinâmica Social	2
        '4	Tema-Problema: A Qualidade de Vida e a Preservação da Natureza	2
        '5	Tema-Problema: Os Fins e os Meios: Que Ética para a Vida Humana	2
        '6	Tema-Problema: Os Conflitos no Mundo e os Direitos Humanos	2
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6491))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6492))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6493))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6494))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6495))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6496))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Educação Física
        CursoDisciplinas.Add("241#5#144##13")
        '1	Andebol	2
        '2	Atletismo	2
        '3	Ginástica	2
        '4	Futebol	2
        '5	Basquetebol	2
        '6	Desportos de Raquete	2
        '7	Voleibol	2
        '8	Patinagem	2
        '9	Actividades Rítmicas	2
        '10	Andebol	2
        '11	Atletismo	2
        '12	Ginástica	2
        '13	Futebol	2
        '14	Basquetebol	2
        '15	Desportos de Raquete	2
        '16	Voleibol	2
        '17	Patinagem	2
        '18	Actividades Rítmicas	2
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6497))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6498))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6499))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6500))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6501))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6502))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6503))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6504))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6505))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6506))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6507))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6508))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6509))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6510))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6511))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6512))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6513))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6514))

        CursoModulos.Add(241, ListaModulos_Na_Disciplina)

        'Matemática
        CursoDisciplinas.Add("461#6#288##6")
        '1	Polinómios	4
        '2	Noções básicas de lógica	4
        '3	Geometria analítica no plano	4
        '4	Trigonometria	4
        '5	Funções e gráficos. Generalidades	4
        '6	Sucessões	4
        '7	Introdução ao cálculo diferencial I	4
        '8	Geometria no espaço	4
        '9	Introdução ao cálculo diferencial II Primitivas	4
        '10	Trigonometria e números complexos	4
        '11	Estatística	4
        '12	Análise combinatória e probabilidades	4

        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6515))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6516))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6517))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6518))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6519))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6520))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6521))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6522))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6523))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6524))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6525))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6526))

        CursoModulos.Add(461, ListaModulos_Na_Disciplina)

        'Biologia
        CursoDisciplinas.Add("81#7#216##6")
        '1	Diversidade da biosfera	3
        '2	Organização estrutural e diversidade do mundo vivo	3
        '3	Constituição química da vida	3
        '4	Sistemas vivos e energia – obtenção da matéria	3
        '5	Transporte da matéria – biomembranas	3
        '6	Sistemas vivos e energia – transformação e utilização da energia pelos seres vivos	3
        '7	Código genético e síntese proteica	3
        '8	Transmissão da vida	3
        '9	Património genético	3
        '10	Reprodução e manipulação da fertilidade	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6527))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6528))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6529))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6530))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6531))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6532))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6533))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6534))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6535))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6536))

        CursoModulos.Add(81, ListaModulos_Na_Disciplina)

        'Física
        CursoDisciplinas.Add("314#8#108##6")
        '1	Forças e Movimentos	3
        '1.1	Estática	3
        '1.2	Movimentos de uma partícula material - Dinâmica de uma partícula em movimento num plano	3
        '1.3	Dinâmica de um sistema de partículas materiais	3
        '1.4	Trabalho e Energia	3
        '2	Máquinas Simples	3
        '2.1	Mecânica de fluidos - Hidrostática e Hidrodinâmica Luz e Fontes de Luz	3
        '3	Óptica Geométrica	3
        '3.1	Óptica Ondulatória e Óptica Quântica	3
        '3.2	Energia: conservação, transformação e degradação	3
        '4	A corrente eléctrica em regime estacionário	3
        '5	Circuitos Eléctricos elementares, em corrente contínua e corrente alternada	3
        '6	Termodinâmica	3
        '7	Som	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6537))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6538))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6539))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6540))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6541))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6542))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6543))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6544))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6545))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6546))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6547))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6548))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6549))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6550))

        CursoModulos.Add(314, ListaModulos_Na_Disciplina)

        'Química
        CursoDisciplinas.Add("641#9#216##6")
        '1	Estrutura Atómica. Tabela Periódica. Ligação Química. Modelo Quântico para o Átomo	3
        '2	Estrutura das moléculas	3
        '3	Soluções. Colóides e Suspensões	3
        '4	Reacções Químicas. Equilíbrio Químico Homogéneo. Equilíbrio Químico Heterogéneo	3
        '5	Equilíbrio Ácido-base. Titulações Ácido-base	3
        '6	Equilíbrio de Oxidação-redução. Electroquímica	3
        '7	Estado Físico das Substâncias e Interacções Moleculares. Estado Gasoso	3
        '8	Compostos Orgânicos. Reacções Químicas. Polímeros e Materiais Poliméricos. Ligas Metálicas, Materiais Cerâmicos e Compósitos	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6551))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6552))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6553))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6554))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6555))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6556))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6557))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6558))

        CursoModulos.Add(641, ListaModulos_Na_Disciplina)

        'Informática
        CursoDisciplinas.Add("391#10#72##6")
        '1	Introdução à Informática	2
        '2	Conceitos sobre Sistemas Operativos	2
        '3	Processamento de texto	2
        '4	Folha de cálculo	2
        '5	Apresentação Gráfica	2
        '6	Conceitos gerais e utilização da Internet	2
        '7	Criação e manutenção de páginas para a Internet	2
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6559))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6560))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6561))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6562))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6563))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6564))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6565))

        CursoModulos.Add(391, ListaModulos_Na_Disciplina)

        'Psicologia Geral
        FKDisciplina = GetFKDisciplina("Psicologia Geral")
        If FKDisciplina = 0 Then Exit Sub
        CursoDisciplinas.Add(FKDisciplina & "#11#72##6")
        '1	Psicologia como ciência	2
        '2	Psicofisiologia	2
        '3	A psicologia social	2
        '4	A psicologia do desenvolvimento	2
        '5	O processo de aprendizagem e memória	2
        '6	A motivação	2
        '7	A personalidade	2
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6566))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6567))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6568))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6569))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6570))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6571))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6572))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Enfermagem em Saúde Colectiva
        FKDisciplina = CriaNovaDisciplina("Enfermagem em Saúde Colectiva", "E. S. C.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#12#108##14")
        '1	Introdução à saúde pública	3
        '2	Cuidados de saúde primários	3
        '3	Saúde ambiental	3
        '4	Papel do técnico de Enfermagem na saúde pública	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Introdução à saúde pública", 3, 6671, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Cuidados de saúde primários", 3, 6672, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Saúde ambiental", 3, 6673, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Papel do técnico de Enfermagem na saúde pública", 3, 6674, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Epidemiologia e Estatística
        FKDisciplina = CriaNovaDisciplina("Epidemiologia e Estatística", "E. E.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#13#108##14")
        '1	Importância da epidemiologia	3
        '2	Cadeia epidemiológica	3
        '3	Vigilância epidemiológica	3
        '4	Indicadores sociais e demográficos	3
        '5	Indicadores de saúde	3
        '6	Tipologia da investigação	3
        '7	Selecção da amostra	3
        '8	Tratamento estatístico	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Importância da epidemiologia", 3, 6675, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Cadeia epidemiológica", 3, 6676, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Vigilância epidemiológica", 3, 6677, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Indicadores sociais e demográficos", 3, 6678, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Indicadores de saúde", 3, 6679, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Tipologia da investigação", 3, 6680, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Selecção da amostra", 3, 6681, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Tratamento estatístico", 3, 6682, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Anatomia e Fisiologia Humana
        FKDisciplina = GetFKDisciplina("Anatomia e Fisiologia Humana")
        If FKDisciplina = 0 Then Exit Sub
        CursoDisciplinas.Add(FKDisciplina & "#14#216##14")
        '1	Introdução à disciplina e conceitos gerais	3
        '2	Sistema osteo-articular	3
        '3	Sistema muscular	3
        '4	Sistema nervoso	3
        '5	Sistema endócrino	3
        '6	Sistema cardiovascular	3
        '7	Sistema respiratório	3
        '8	Sistema digestivo	3
        '9	Sistema urinário	3
        '10	Sistema reprodutor	3
        '11	Órgãos dos sentidos	3
        '12	Sistema tegumentar	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6573))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6574))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6575))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6576))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6577))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6578))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6579))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6580))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6581))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6582))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6583))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6584))

        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Enfermagem e Patologia Médico-Cirúrgica
        FKDisciplina = CriaNovaDisciplina("Enfermagem e Patologia Médico-Cirúrgica", "E. P. M-C.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#15#216##14")
        '1	Bases fundamentais para assistência médico-cirúrgica	3
        '2	Unidade cirúrgica	3
        '3	Cuidados pré, intra e pós-operatórios	3
        '4	Doenças do aparelho circulatório	3
        '5	Doenças do aparelho respiratório	3
        '6	Doenças do aparelho digestivo	3
        '7	Doenças do aparelho urinário	3
        '8	Doenças do aparelho osteoarticular	3
        '9	Neoplasias	3
        '10	Doenças endócrinas	3
        '11	Doenças hematológicas	3
        '12	Doenças do sistema nervoso	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Bases fundamentais para assistência médico-cirúrgica", 3, 6683, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Unidade cirúrgica", 3, 6684, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Cuidados pré, intra e pós-operatórios", 3, 6685, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Doenças do aparelho circulatório", 3, 6686, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Doenças do aparelho respiratório", 3, 6687, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Doenças do aparelho digestivo", 3, 6688, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Doenças do aparelho urinário", 3, 6689, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Doenças do aparelho osteoarticular", 3, 6690, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Neoplasias", 3, 6691, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Doenças endócrinas", 3, 6692, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "11", "Doenças hematológicas", 3, 6693, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(12, "12", "Doenças do sistema nervoso", 3, 6694, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Técnicas de Enfermagem
        FKDisciplina = CriaNovaDisciplina("Técnicas de Enfermagem", "Tec. Enf.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#16#216##14")
        '1	Processo de Enfermagem	3
        '2	Limpeza, desinfecção, assepsia e esterilização	3
        '3	Anamnese e exame físico	3
        '4	Sinais viatais	3
        '5	Medidas antropométricas	3
        '6	Cuidados de higiene e unidade do paciente	3
        '7	Medidas de conforto físico e mental	3
        '8	Administração de medicamentos e hemoderivados	3
        '9	Tratamento de feridas	3
        '10	Suturas	3
        '11	Colheita de amostras para análise	3
        '12	Técnicas especiais	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Processo de Enfermagem", 3, 6695, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Limpeza, desinfecção, assepsia e esterilização", 3, 6696, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Anamnese e exame físico", 3, 6697, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Sinais viatais", 3, 6698, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Medidas antropométricas", 3, 6699, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Cuidados de higiene e unidade do paciente", 3, 6700, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Medidas de conforto físico e mental", 3, 6701, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Administração de medicamentos e hemoderivados", 3, 6702, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Tratamento de feridas", 3, 6703, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Suturas", 3, 6704, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "11", "Colheita de amostras para análise", 3, 6705, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(12, "12", "Técnicas especiais", 3, 6706, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Ética e Deontologia
        FKDisciplina = GetFKDisciplina("Ética e Deontologia")
        If FKDisciplina = 0 Then Exit Sub
        CursoDisciplinas.Add(FKDisciplina & "#17#72##14")
        '1	Génese e desenvolvimento das profissões	3
        '2	Políticas de saúde	3
        '3	Perfil do técnico	3
        '4	Direitos e deveres dos profissionais de saúde	3
        '5	Ética e deontologia profissional	3
        '6	Princípios éticos	3
        '7	Problemas e dilemas éticos	3
        '8	Doente terminal	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6625))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6626))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6627))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6628))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6629))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6630))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6631))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6632))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Enfermagem em Saúde Mental
        FKDisciplina = CriaNovaDisciplina("Enfermagem em Saúde Mental", "E. S. M.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#18#108##14")
        '1	A psicologia clínica	3
        '2	A comunicação	3
        '3	Sistema imunitário e as emoções	3
        '4	Saúde mental e perturbações psicológicas	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "A psicologia clínica", 3, 6707, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "A comunicação", 3, 6708, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Sistema imunitário e as emoções", 3, 6709, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Saúde mental e perturbações psicológicas", 3, 6710, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Farmacologia
        FKDisciplina = CriaNovaDisciplina("Farmacologia", "Farmac.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#19#108##14")
        '1	Importância dos conhecimentos farmacológicos em enfermagem	3
        '2	Metabolismo dos fármacos	3
        '3	Conservação de medicamentos	3
        '4	Medicamentos essenciais	3
        '5	Farmacologia específica	3
        '6	Educação e colheita de dados farmacológicos	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Importância dos conhecimentos farmacológicos em enfermagem", 3, 6711, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Metabolismo dos fármacos", 3, 6712, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Conservação de medicamentos", 3, 6713, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Medicamentos essenciais", 3, 6714, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Farmacologia específica", 3, 6715, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Educação e colheita de dados farmacológicos", 3, 6716, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Infecciologia
        FKDisciplina = CriaNovaDisciplina("Infecciologia", "Infecc.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#20#108##14")
        '1	Doenças virais	3
        '2	Doenças bacterianas	3
        '3	Infecções sexualmente transmissíveis	3
        '4	Doenças causadas por parasitas	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Doenças virais", 3, 6717, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Doenças bacterianas", 3, 6718, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Infecções sexualmente transmissíveis", 3, 6719, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Doenças causadas por parasitas", 3, 6720, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Nutrição e Dietética
        FKDisciplina = CriaNovaDisciplina("Nutrição e Dietética", "N. D.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#21#108##14")
        '1	Nutrição e alimentação	3
        '2	Roda dos alimentos	3
        '3	Dieta e dietoterapia	3
        '4	Regras gerais de alimentação	3
        '5	Necessidades nutricionais	3
        '6	Doenças nutricionais e tipos de dietas	3
        '7	Controlo de alimentos	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Nutrição e alimentação", 3, 6721, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Roda dos alimentos", 3, 6722, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Dieta e dietoterapia", 3, 6723, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Regras gerais de alimentação", 3, 6724, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Necessidades nutricionais", 3, 6725, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Doenças nutricionais e tipos de dietas", 3, 6726, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Controlo de alimentos", 3, 6727, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Saúde da Mulher
        FKDisciplina = CriaNovaDisciplina("Saúde da Mulher", "S. M.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#22#108##14")
        '1	Bases para a assistência integral à mulher	3
        '2	Patologias ginecológicas – distúrbios que influenciam a reprodução	3
        '3	Nomenclatura e desenvolvimento da gravidez	3
        '4	Controlo da gravidez	3
        '5	Complicações da gravidez	3
        '6	Implicações na gravidez das condições patológicas	3
        '7	Assistência no parto	3
        '8	Assistência no puerpério	3
        '9	Complicações do parto e puerpério	3
        '10	Complicações com o recém-nascido	3
        '11	Planeamento familiar	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Bases para a assistência integral à mulher", 3, 6728, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Patologias ginecológicas – distúrbios que influenciam a reprodução", 3, 6729, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Nomenclatura e desenvolvimento da gravidez", 3, 6730, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Controlo da gravidez", 3, 6731, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Complicações da gravidez", 3, 6732, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Implicações na gravidez das condições patológicas", 3, 6733, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Assistência no parto", 3, 6734, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Assistência no puerpério", 3, 6735, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Complicações do parto e puerpério", 3, 6736, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Complicações com o recém-nascido", 3, 6737, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "11", "Planeamento familiar", 3, 6738, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Saúde da Criança
        FKDisciplina = CriaNovaDisciplina("Saúde da Criança", "S. C.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#23#144##14")
        '1	Bases para assistência integral à criança	4
        '2	Controlo do crescimento e desenvolvimento da criança	4
        '3	Administração de vacinas segundo o Programa Alargado de Vacinação (PAV)	4
        '4	Programa de atenção integrada às doenças da infância (AIDI)	4
        '5	Assistência à criança malnutrida	4
        '6	Assistência à criança hospitalizada	4
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Bases para assistência integral à criança", 4, 6739, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Controlo do crescimento e desenvolvimento da criança", 4, 6740, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Administração de vacinas segundo o Programa Alargado de Vacinação (PAV)", 4, 6741, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Programa de atenção integrada às doenças da infância (AIDI)", 4, 6742, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Assistência à criança malnutrida", 4, 6743, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Assistência à criança hospitalizada", 4, 6744, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Projeto Técnológico
        CursoDisciplinas.Add("625#24#144##14")
        '1	Projeto Técnológico	4
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6670))
        CursoModulos.Add(625, ListaModulos_Na_Disciplina)

        'Formação em Contexto de Trabalho
        CursoDisciplinas.Add("323#25#600##14")
        '1	UFCD - 132835 (FTC em Tecs  FT Administração de Tecnologias da Informação)	10
        '2	UFCD - 132839 (FTC Tec – Administração de Tecnologias da Informação)	200
        '3	UFCD - 132875 (FTC Tec – Administração de Tecnologias da Informação)	390

        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(FK_UFCD_132835)
        ListaModulos_Na_Disciplina.Add(FK_UFCD_132839)
        ListaModulos_Na_Disciplina.Add(FK_UFCD_132875)

        CursoModulos.Add(323, ListaModulos_Na_Disciplina)


        Dim NovoCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeNovoCurso, AnoInicial, Duracao, SistemaEnsino, NivelEnsino, CursoDisciplinas, CursoModulos, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        sql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & NovoCurso & ")"

        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)

    End Sub

    Private Sub CriaNovoCursoTecnicoFarmacia_Angola(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim CursoDisciplinas As New List(Of String)
        Dim ListaModulos_Na_Disciplina As New List(Of Integer)
        Dim CursoModulos As New Dictionary(Of Integer, List(Of Integer))
        Dim FKDisciplina As Integer = 0

        Dim NomeNovoCurso As String = "Técnico de Farmácia (A Partir De 2020/2021)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5
        Dim FK_UFCD_132835 As Integer = DaIDModuloPeloCodigoInterno(4871)
        Dim FK_UFCD_132839 As Integer = DaIDModuloPeloCodigoInterno(4872)
        Dim FK_UFCD_132875 As Integer = DaIDModuloPeloCodigoInterno(4873)


        'confirma se já não existe...
        Dim sql As String = ""
        sql = "SELECT PK_Curso "
        sql += "FROM C_Curso "
        sql += "WHERE (Nome = '" & NomeNovoCurso & "')" & _
        " AND (AnoInicial = " & AnoInicial & ")" & _
        " AND (Duracao = " & Duracao & ")" & _
        " AND (FK_SistemaEnsino = " & SistemaEnsino & ")" & _
        " AND (FK_NivelEnsino = " & NivelEnsino & ")"
        sql += " GROUP BY PK_Curso"

        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        'técnico de farmácia 1º ano
        CursoDisciplinas.Add("578#1#216##13")
        '1	Tratamento da informação	3
        '2	Textos narrativos orais/escritos	3
        '3	Texto poético	3
        '4	Oficina de leitura e escrita	3
        '5	Texto narrativo	3
        '6	Texto dramático	3
        '7	Texto Poético	3
        '8	Texto de Opinião/Reflexão	3
        '9	Metodologia de Projecto	3

        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6462))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6463))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6464))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6465))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6466))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6467))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6468))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6469))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6470))

        CursoModulos.Add(578, ListaModulos_Na_Disciplina)

        CursoDisciplinas.Add("398#2#216#21#13")
        '1	Desporto	3
        '2	Entretenimento	3
        '3	Meio ambiente	3
        '4	Cultura Africana e factos históricos	3
        '5	Tema específico 1	3
        '6	Educação e carreira	3
        '7	Mass Media	3
        '8	Século XX	3
        '9	Tema específico 2	3
        '10	Tema específico 3	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6471))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6472))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6473))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6474))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6475))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6476))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6477))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6478))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6479))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6480))

        CursoModulos.Add(398, ListaModulos_Na_Disciplina)

        CursoDisciplinas.Add("330#3#216#21#13")
        '1	Desporto	3
        '2	Entretenimento	3
        '3	Meio ambiente	3
        '4	Cultura Africana e factos históricos	3
        '5	Tema específico 1	3
        '6	Educação e carreira	3
        '7	Mass Media	3
        '8	Século XX	3
        '9	Tema específico 2	3
        '10	Tema específico 3	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6481))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6482))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6483))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6484))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6485))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6486))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6487))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6488))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6489))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6490))

        CursoModulos.Add(330, ListaModulos_Na_Disciplina)

        'F.A.I.
        FKDisciplina = GetFKDisciplina("Formação de Atitudes Integradoras")
        If FKDisciplina = 0 Then Exit Sub
        CursoDisciplinas.Add(FKDisciplina & "#4#144##13")
        '1	Tema-Problema: A Pessoa e a Cultura	2
        '2	Tema-Problema: Tecnologias de Informação e Comunicação (TIC)	2
        '3	Tema-Problema: A Estrutura Familiar e a Dinâmica Social	2
        '4	Tema-Problema: A Qualidade de Vida e a Preservação da Natureza	2
        '5	Tema-Problema: Os Fins e os Meios: Que Ética para a Vida Humana	2
        '6	Tema-Problema: Os Conflitos no Mundo e os Direitos Humanos	2
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6491))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6492))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6493))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6494))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6495))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6496))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Educação Física
        CursoDisciplinas.Add("241#5#144##13")
        '1	Andebol	2
        '2	Atletismo	2
        '3	Ginástica	2
        '4	Futebol	2
        '5	Basquetebol	2
        '6	Desportos de Raquete	2
        '7	Voleibol	2
        '8	Patinagem	2
        '9	Actividades Rítmicas	2
        '10	Andebol	2
        '11	Atletismo	2
        '12	Ginástica	2
        '13	Futebol	2
        '14	Basquetebol	2
        '15	Desportos de Raquete	2
        '16	Voleibol	2
        '17	Patinagem	2
        '18	Actividades Rítmicas	2
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6497))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6498))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6499))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6500))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6501))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6502))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6503))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6504))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6505))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6506))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6507))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6508))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6509))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6510))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6511))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6512))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6513))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6514))

        CursoModulos.Add(241, ListaModulos_Na_Disciplina)

        'Matemática
        CursoDisciplinas.Add("461#6#288##6")
        '1	Polinómios	4
        '2	Noções básicas de lógica	4
        '3	Geometria analítica no plano	4
        '4	Trigonometria	4
        '5	Funções e gráficos. Generalidades	4
        '6	Sucessões	4
        '7	Introdução ao cálculo diferencial I	4
        '8	Geometria no espaço	4
        '9	Introdução ao cálculo diferencial II Primitivas	4
        '10	Trigonometria e números complexos	4
        '11	Estatística	4
        '12	Análise combinatória e probabilidades	4

        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6515))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6516))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6517))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6518))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6519))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6520))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6521))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6522))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6523))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6524))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6525))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6526))

        CursoModulos.Add(461, ListaModulos_Na_Disciplina)

        'Biologia
        CursoDisciplinas.Add("81#7#216##6")
        '1	Diversidade da biosfera	3
        '2	Organização estrutural e diversidade do mundo vivo	3
        '3	Constituição química da vida	3
        '4	Sistemas vivos e energia – obtenção da matéria	3
        '5	Transporte da matéria – biomembranas	3
        '6	Sistemas vivos e energia – transformação e utilização da energia pelos seres vivos	3
        '7	Código genético e síntese proteica	3
        '8	Transmissão da vida	3
        '9	Património genético	3
        '10	Reprodução e manipulação da fertilidade	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6527))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6528))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6529))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6530))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6531))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6532))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6533))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6534))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6535))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6536))

        CursoModulos.Add(81, ListaModulos_Na_Disciplina)

        'Física
        CursoDisciplinas.Add("314#8#108##6")
        '1	Forças e Movimentos	3
        '1.1	Estática	3
        '1.2	Movimentos de uma partícula material - Dinâmica de uma partícula em movimento num plano	3
        '1.3	Dinâmica de um sistema de partículas materiais	3
        '1.4	Trabalho e Energia	3
        '2	Máquinas Simples	3
        '2.1	Mecânica de fluidos - Hidrostática e Hidrodinâmica Luz e Fontes de Luz	3
        '3	Óptica Geométrica	3
        '3.1	Óptica Ondulatória e Óptica Quântica	3
        '3.2	Energia: conservação, transformação e degradação	3
        '4	A corrente eléctrica em regime estacionário	3
        '5	Circuitos Eléctricos elementares, em corrente contínua e corrente alternada	3
        '6	Termodinâmica	3
        '7	Som	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6537))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6538))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6539))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6540))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6541))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6542))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6543))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6544))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6545))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6546))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6547))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6548))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6549))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6550))

        CursoModulos.Add(314, ListaModulos_Na_Disciplina)

        'Química
        CursoDisciplinas.Add("641#9#216##6")
        '1	Estrutura Atómica. Tabela Periódica. Ligação Química. Modelo Quântico para o Átomo	3
        '2	Estrutura das moléculas	3
        '3	Soluções. Colóides e Suspensões	3
        '4	Reacções Químicas. Equilíbrio Químico Homogéneo. Equilíbrio Químico Heterogéneo	3
        '5	Equilíbrio Ácido-base. Titulações Ácido-base	3
        '6	Equilíbrio de Oxidação-redução. Electroquímica	3
        '7	Estado Físico das Substâncias e Interacções Moleculares. Estado Gasoso	3
        '8	Compostos Orgânicos. Reacções Químicas. Polímeros e Materiais Poliméricos. Ligas Metálicas, Materiais Cerâmicos e Compósitos	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6551))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6552))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6553))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6554))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6555))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6556))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6557))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6558))

        CursoModulos.Add(641, ListaModulos_Na_Disciplina)

        'Informática
        CursoDisciplinas.Add("391#10#72##6")
        '1	Introdução à Informática	2
        '2	Conceitos sobre Sistemas Operativos	2
        '3	Processamento de texto	2
        '4	Folha de cálculo	2
        '5	Apresentação Gráfica	2
        '6	Conceitos gerais e utilização da Internet	2
        '7	Criação e manutenção de páginas para a Internet	2
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6559))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6560))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6561))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6562))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6563))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6564))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6565))

        CursoModulos.Add(391, ListaModulos_Na_Disciplina)

        'Psicologia Geral
        FKDisciplina = GetFKDisciplina("Psicologia Geral")
        If FKDisciplina = 0 Then Exit Sub
        CursoDisciplinas.Add(FKDisciplina & "#11#72##6")
        '1	Psicologia como ciência	2
        '2	Psicofisiologia	2
        '3	A psicologia social	2
        '4	A psicologia do desenvolvimento	2
        '5	O processo de aprendizagem e memória	2
        '6	A motivação	2
        '7	A personalidade	2
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6566))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6567))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6568))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6569))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6570))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6571))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6572))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Anatomia e Fisiologia Humana
        FKDisciplina = GetFKDisciplina("Anatomia e Fisiologia Humana")
        If FKDisciplina = 0 Then Exit Sub
        CursoDisciplinas.Add(FKDisciplina & "#12#108##14")
        '1	Introdução à disciplina e conceitos gerais	3
        '2	Sistema osteo-articular	3
        '3	Sistema muscular	3
        '4	Sistema nervoso	3
        '5	Sistema endócrino	3
        '6	Sistema cardiovascular	3
        '7	Sistema respiratório	3
        '8	Sistema digestivo	3
        '9	Sistema urinário	3
        '10	Sistema reprodutor	3
        '11	Órgãos dos sentidos	3
        '12	Sistema tegumentar	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6573))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6574))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6575))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6576))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6577))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6578))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6579))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6580))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6581))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6582))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6583))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6584))

        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Microbiologia
        FKDisciplina = CriaNovaDisciplina("Microbiologia", "Microb.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#13#108##14")
        '1	Generalidades	3
        '2	Reação entre hospedeiro e microrganismo e o poder patogénico	3
        '3	Reacções da defesa, interacções e o conflito entre hospedeiro e microrganismo	3
        '4	Noções sobre epidemiologia	3
        '5	Infecções hospitalares	3
        '6	Bacterologia específica	3
        '7	Técnicas	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Generalidades", 3, 6745, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Reação entre hospedeiro e microrganismo e o poder patogénico", 3, 6746, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Reacções da defesa, interacções e o conflito entre hospedeiro e microrganismo", 3, 6747, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Noções sobre epidemiologia", 3, 6748, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Infecções hospitalares", 3, 6749, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Bacterologia específica", 3, 6750, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Técnicas", 3, 6751, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Patologia
        FKDisciplina = CriaNovaDisciplina("Patologia", "Patol.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#15#216##14")
        '1	Conceitos gerais	3
        '2	Classificação das doenças	3
        '3	Estudo do doente	3
        '4	Reacções do organismo	3
        '5	Infecções	3
        '6	Doenças do sistema cardiovascular	3
        '7	Doenças do sistema respiratório	3
        '8	Doenças imunológicas	3
        '9	Doenças do sistema endócrino	3
        '10	Doenças do sistema gastro-intestinal e alterações hepáticas	3
        '11	Doenças do sistema urinário	3
        '12	Sinais e sintomas dos sistemas	3
        '13	Queimaduras	3
        '14	Feridas	3
        '15	Fracturas	3
        '16	Alergias	3
        '17	Neoplasias	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Conceitos gerais", 3, 6752, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Classificação das doenças", 3, 6753, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Estudo do doente", 3, 6754, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Reacções do organismo", 3, 6755, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Infecções", 3, 6756, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Doenças do sistema cardiovascular", 3, 6757, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Doenças do sistema respiratório", 3, 6758, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Doenças imunológicas", 3, 6759, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Doenças do sistema endócrino", 3, 6760, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Doenças do sistema gastro-intestinal e alterações hepáticas", 3, 6761, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "11", "Doenças do sistema urinário", 3, 6762, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(12, "12", "Sinais e sintomas dos sistemas", 3, 6763, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(13, "13", "Queimaduras", 3, 6764, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(14, "14", "Feridas", 3, 6765, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(15, "15", "Fracturas", 3, 6766, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(16, "16", "Alergias", 3, 6767, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(17, "17", "Neoplasias", 3, 6768, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)
        'Farmacologia
        FKDisciplina = GetFKDisciplina("Farmacologia")
        If FKDisciplina = 0 Then Exit Sub
        CursoDisciplinas.Add(FKDisciplina & "#16#252##14")
        '1	Importância dos conhecimentos farmacológicos em enfermagem	3
        '2	Metabolismo dos fármacos	3
        '3	Conservação de medicamentos	3
        '4	Medicamentos essenciais	3
        '5	Farmacologia específica	3
        '6	Educação e colheita de dados farmacológicos	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6711))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6712))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6713))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6714))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6715))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6716))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Tecnologias e Produção de Medicamentos
        FKDisciplina = CriaNovaDisciplina("Tecnologias e Produção de Medicamentos", "T. P. M.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#17#216##14")
        '1	Técnica Farmacêutica – Introdução	3
        '2	Formas Farmacêuticas	3
        '3	Operações Farmcêuticas propriamente ditas	3
        '4	Pós	3
        '5	Granulados	3
        '6	Comprimidos	3
        '7	Drageias	3
        '8	Cápsulas	3
        '9	Emulsões	3
        '10	Suspensões	3
        '11	Loções	3
        '12	Colírios	3
        '13	Pomadas	3
        '14	Supositorios	3
        '15	Preprações de Injectáveis	3
        '16	Sistemas Transdérmicos	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Técnica Farmacêutica – Introdução", 3, 6769, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Formas Farmacêuticas", 3, 6770, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Operações Farmcêuticas propriamente ditas", 3, 6771, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Pós", 3, 6772, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Granulados", 3, 6773, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Comprimidos", 3, 6774, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Drageias", 3, 6775, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Cápsulas", 3, 6776, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Emulsões", 3, 6777, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Suspensões", 3, 6778, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "11", "Loções", 3, 6779, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(12, "12", "Colírios", 3, 6780, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(13, "13", "Pomadas", 3, 6781, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(14, "14", "Supositorios", 3, 6782, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(15, "15", "Preprações de Injectáveis", 3, 6783, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(16, "16", "Sistemas Transdérmicos", 3, 6784, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Ética e Deontologia
        FKDisciplina = GetFKDisciplina("Ética e Deontologia")
        If FKDisciplina = 0 Then Exit Sub
        CursoDisciplinas.Add(FKDisciplina & "#18#108##14")
        '1	Génese e desenvolvimento das profissões	3
        '2	Políticas de saúde	3
        '3	Perfil do técnico	3
        '4	Direitos e deveres dos profissionais de saúde	3
        '5	Ética e deontologia profissional	3
        '6	Princípios éticos	3
        '7	Problemas e dilemas éticos	3
        '8	Doente terminal	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6625))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6626))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6627))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6628))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6629))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6630))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6631))
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6632))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Comunicação em Saúde
        FKDisciplina = CriaNovaDisciplina("Comunicação em Saúde", "Comun. S.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#19#108##14")
        '1	Atendimento ao Utente	3
        '2	Interação Doente - Farmacêutico	3
        '3	Aptidões e Comportamentos no Processo Comunicativo	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Atendimento ao Utente", 3, 6785, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Interação Doente - Farmacêutico", 3, 6786, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Aptidões e Comportamentos no Processo Comunicativo", 3, 6787, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Farmacognosia
        FKDisciplina = CriaNovaDisciplina("Farmacognosia", "Farmacog.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#20#252##14")
        '1	Noções Gerais	4
        '2	Amostragem e Erros em Análise Química	4
        '3	Processo Analítico Quantitativo	3
        '4	Fitoterapia	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Noções Gerais", 4, 6788, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Amostragem e Erros em Análise Química", 4, 6789, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Processo Analítico Quantitativo", 3, 6790, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Fitoterapia", 3, 6791, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Toxicologia
        FKDisciplina = CriaNovaDisciplina("Toxicologia", "Toxic.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#21#108##14")
        '1	Toxicologia	3
        '2	Intoxicação	3
        '3	Área de Especialização	3
        '4	Insectividade Pesticida e Adubos	3
        '5	Pesquisas Especiais de Alguns Tóxicos	3
        '6	Princípios de Atuação em Casos de Intoxicação	3
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Toxicologia", 3, 6792, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Intoxicação", 3, 6793, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Área de Especialização", 3, 6794, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Insectividade Pesticida e Adubos", 3, 6795, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Pesquisas Especiais de Alguns Tóxicos", 3, 6796, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Princípios de Atuação em Casos de Intoxicação", 3, 6797, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Farmacoterapia
        FKDisciplina = CriaNovaDisciplina("Farmacoterapia", "Farmacot.", _LogVersao)
        CursoDisciplinas.Add(FKDisciplina & "#22#144##14")
        '1	Farmacoterapia	4
        '2	Farrmacoterapia das doenças infeciosas	4
        '3	Farmacoterapia dos distúrbios cardiovasculares	4
        '4	Farmacoterapia dos distúrbios respiratórios	4
        '5	Farmacoterapia dos distúrbios gastrointestinais	4
        '6	Farmacoterapia de alterações no sistema endócrino e aparelho reprodutor	4
        '7	Farmacoterapia dos distúrbios hematológicos	4
        '8	Farmacoterapia dos distúrbios dos ossos e das articulações	4
        '9	Farmacoterapia dos distúrbios neurológicos	4
        '10	Farmacoterapia dos distúrbios psiquiátricos	4
        '11	Farmacoterapia utilizada no alívio da dor	4
        '12	Farmacoterapia de alguns transtornos dermatológicos	4
        '13	Farmacoterapia dos distúrbios alérgicos	4
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(1, "1", "Farmacoterapia", 4, 6798, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(2, "2", "Farrmacoterapia das doenças infeciosas", 4, 6799, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(3, "3", "Farmacoterapia dos distúrbios cardiovasculares", 4, 6800, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(4, "4", "Farmacoterapia dos distúrbios respiratórios", 4, 6801, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(5, "5", "Farmacoterapia dos distúrbios gastrointestinais", 4, 6802, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(6, "6", "Farmacoterapia de alterações no sistema endócrino e aparelho reprodutor", 4, 6803, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(7, "7", "Farmacoterapia dos distúrbios hematológicos", 4, 6804, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(8, "8", "Farmacoterapia dos distúrbios dos ossos e das articulações", 4, 6805, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(9, "9", "Farmacoterapia dos distúrbios neurológicos", 4, 6806, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(10, "10", "Farmacoterapia dos distúrbios psiquiátricos", 4, 6807, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(11, "11", "Farmacoterapia utilizada no alívio da dor", 4, 6808, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(12, "12", "Farmacoterapia de alguns transtornos dermatológicos", 4, 6809, 2020, _LogVersao))
        ListaModulos_Na_Disciplina.Add(CriaNovoModuloCurricular(13, "13", "Farmacoterapia dos distúrbios alérgicos", 4, 6810, 2020, _LogVersao))
        CursoModulos.Add(FKDisciplina, ListaModulos_Na_Disciplina)

        'Projeto Técnológico
        CursoDisciplinas.Add("625#23#144##14")
        '1	Projeto Técnológico	4
        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(DaIDModuloPeloCodigoInterno(6670))
        CursoModulos.Add(625, ListaModulos_Na_Disciplina)

        'Formação em Contexto de Trabalho
        CursoDisciplinas.Add("323#24#600##14")
        '1	UFCD - 132835 (FTC em Tecs  FT Administração de Tecnologias da Informação)	10
        '2	UFCD - 132839 (FTC Tec – Administração de Tecnologias da Informação)	200
        '3	UFCD - 132875 (FTC Tec – Administração de Tecnologias da Informação)	390

        ListaModulos_Na_Disciplina = New List(Of Integer)
        ListaModulos_Na_Disciplina.Add(FK_UFCD_132835)
        ListaModulos_Na_Disciplina.Add(FK_UFCD_132839)
        ListaModulos_Na_Disciplina.Add(FK_UFCD_132875)

        CursoModulos.Add(323, ListaModulos_Na_Disciplina)


        Dim NovoCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeNovoCurso, AnoInicial, Duracao, SistemaEnsino, NivelEnsino, CursoDisciplinas, CursoModulos, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)

        sql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & NovoCurso & ")"

        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)

    End Sub

    Private Function GetFKDisciplina(ByVal NomeDisciplina As String) As Integer
        Dim sql As String = "SELECT PK_Disciplina FROM C_Disciplina WHERE (NomeExtenso = '" & NomeDisciplina & "') GROUP BY PK_Disciplina"
        Dim DtDisciplina As DataTable = GalmelioMais.Core.SQL.Q(GalmelioMais.Core.[Shared].BdItem.Principal, sql, GalmelioMais.Core.SQL.EmptyParam)
        If DtDisciplina.Rows.Count > 0 Then
            Return GalmelioMais.Core.Extensions.Data.DataRows.Try(DtDisciplina.Rows(0), "PK_Disciplina", 0)
        Else
            Return 0
        End If

    End Function

End Class
