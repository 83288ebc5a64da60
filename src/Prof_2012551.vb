' Adds one course and its subjects and modules to the database as a versioned update, then loads a
' UFCD area CSV. Run passes the school key to the inherited MotherRun, while ChildRun, which
' overrides a base member, holds this update's work: it builds the course and then calls
' Utils.CreateAreaUFCD whether or not a course was created. The course builder fills an ordered
' list of hash-delimited subject strings and a dictionary from subject key to module keys. It
' hands both to Actualizacoes_Funcoes.CriaNovoCurso and then updates the new course row with its
' UFCD codes and internal code.
Imports GalmelioMais.Core

Class Prof_2012551
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Label handed to both CriaNovoCurso and CreateAreaUFCD. Its number repeats the one Version
    ''' returns, so a change to one should be copied to the other.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.551"

    ''' <summary>
    ''' Version string of this update as seen by the base helper. It matches the suffix of
    ''' _LogVersao.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.551"
    End Function

    ''' <summary>
    ''' Fixed creation timestamp required by IUpdateBD. It is a constant, so it reads the same on
    ''' every call.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2020, 9, 10, 10, 16, 0)
        End Get
    End Property

    ''' <summary>
    ''' Entry point for IUpdateBD. It only forwards the school key to the inherited MotherRun.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Runs the two steps in order: course creation first, then the UFCD area load. The early Exit
    ''' Sub calls inside the course builder only leave that method, so the CSV load below still runs
    ''' on a second execution or when an optional subject is missing.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' The four values are the provider name for every query, the internal course code, the
        ' UFCD training area and the UFCD reference code. Only the UPDATE at the end uses the
        ' internal code and the area, while the reference code goes to both CriaNovoCurso and that
        ' UPDATE.
        CriaNovoCursoTecnicoDesenhoDigital3D("SubSonicProvider", 90126, 213, 213375)

        ' Loads area 213 data from the named CSV under this update's label. It runs after course
        ' creation, though nothing shown here reads the new course row.
        UpdatesProfissional.Utils.CreateAreaUFCD("AREA_UFCD_213_V8.csv", _LogVersao)

    End Sub

    ''' <summary>
    ''' Creates the course only if no matching course exists and all four optional subjects resolve.
    ''' Otherwise it returns before writing anything. Each subject adds one string to
    ''' ArrayDisciplinas and one entry to Array_ModulosDisciplinas keyed by the same subject key, so
    ''' the two collections stay in step.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDesenhoDigital3D(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        ' Ordered subject descriptors, each a five-field "#"-separated string. The first field is
        ' the subject key and the second is a running position from 1 to 20.
        Dim ArrayDisciplinas As New List(Of String)
        Dim ArrayModulos As New List(Of Integer)
        ' Maps each subject key to its module keys. Dictionary.Add throws ArgumentException on a
        ' repeated key, so every subject key used below, including the four looked up at run time,
        ' must be distinct.
        Dim Array_ModulosDisciplinas As New Dictionary(Of Integer, List(Of Integer))


        Dim pkCursoNovo As Integer = 0

        ' Novo Curso
        Dim NomeNovoCurso As String = "Técnico de Desenho Digital 3D (A Partir De 2019/2020)"
        ' These four values plus the name make up the duplicate check below and are passed
        ' unchanged to CriaNovoCurso, so they must agree in both places.
        Dim AnoInicialNovoCurso As Integer = 10
        Dim DuracaoNovoCurso As Integer = 3
        Dim FkSistemaEnsinoNovoCurso As Integer = 2
        Dim FkNivelEnsinoNovoCurso As Integer = 5

        'Disciplinas Opcionais
        Dim pkFisica As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        ' Each optional subject is found by its ministry code. The code further down treats a
        ' result of 0 as not found.
        Dim pkBiologia As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim pkQuimica As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim pkGeologia As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' These module keys are read before the duplicate check and are used only for the last
        ' subject, 323.
        Dim pk220473 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim pk220474 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim pk220472 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        Dim strSql As String = ""

        ' With the values above, the WHERE reads (Nome = 'Técnico de Desenho Digital 3D (A Partir
        ' De 2019/2020)') AND (AnoInicial = 10) AND (Duracao = 3) AND (FK_SistemaEnsino = 2) AND
        ' (FK_NivelEnsino = 5). GROUP BY gives one row per matching course key.
        strSql = "SELECT PK_Curso "
        strSql += "FROM C_Curso "
        strSql += "WHERE (Nome = '" & NomeNovoCurso & "') AND (AnoInicial = " & AnoInicialNovoCurso & ") AND (Duracao = " & DuracaoNovoCurso & ") AND (FK_SistemaEnsino = " & FkSistemaEnsinoNovoCurso & ") AND (FK_NivelEnsino = " & FkNivelEnsinoNovoCurso & ") "
        strSql += "GROUP BY PK_Curso"
        ' Runs the query on the default connection string of the named SubSonic provider. The same
        ' connection is used for the final UPDATE.
        Dim dtCurso As DataTable = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
        ' Any match means this update has already run, so the method returns and nothing is
        ' created twice.
        If dtCurso.Rows.Count <> 0 Then
            Exit Sub
        End If

        '#################################################################################################
        'Componentes de Formação Pessoal e Social	
        '#################################################################################################
        ArrayDisciplinas.Add("578#1#320##13")

        ' The first block fills the list created at declaration, so it does not need a New.
        With ArrayModulos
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
        ' The dictionary keeps a reference to this list, not a copy.
        Array_ModulosDisciplinas.Add(578, ArrayModulos)

        '#################################################################################################
        'Inglês	
        '#################################################################################################
        ArrayDisciplinas.Add("399#2#220#21#13")

        ' Every later block gets a fresh list. If this list were reused, all dictionary entries
        ' would point at one list, and each new Add call would also change the modules of the
        ' earlier subjects.
        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            ' Some blocks list module keys directly, like these. Others resolve them with
            ' DaIDModuloPeloCodigoInterno from an internal code. Both kinds end up in the same
            ' list.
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
        Array_ModulosDisciplinas.Add(399, ArrayModulos)

        '#################################################################################################
        'Português	
        '#################################################################################################
        ArrayDisciplinas.Add("331#3#220#21#13")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            .Add(98)
            .Add(99)
            .Add(100)
            .Add(101)
            .Add(102)
            .Add(103)
            .Add(104)
            .Add(105)
            .Add(106)
            ' Modules from both sources can share one subject, with the literal keys first and
            ' then the looked-up ones in the order written.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6411))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6412))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6413))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6414))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6415))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6416))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6417))
        End With
        Array_ModulosDisciplinas.Add(331, ArrayModulos)

        '#################################################################################################
        'Matemática Aplicada	
        '#################################################################################################
        ArrayDisciplinas.Add("274#4#220#21#13")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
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
        Array_ModulosDisciplinas.Add(274, ArrayModulos)

        '#################################################################################################
        'Área de Integração	
        '#################################################################################################
        ArrayDisciplinas.Add("17#5#220#21#13")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
            ' The last two entries come from a separate run of internal codes (6396, 6397) after
            ' the 5001–5009 sequence.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6396))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6397))
        End With
        Array_ModulosDisciplinas.Add(17, ArrayModulos)

        '#################################################################################################
        'Tecnologias de Informação e Comunicação	
        '#################################################################################################
        ArrayDisciplinas.Add("401#6#220#21#13")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        Array_ModulosDisciplinas.Add(401, ArrayModulos)

        '#################################################################################################
        'Física	
        '#################################################################################################
        ArrayDisciplinas.Add("333#7#220#21#13")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
            ' The 6418–6423 lookups extend this subject past its 4331–4336 set, and they keep the
            ' order written here.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6418))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6419))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6420))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6421))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6422))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6423))
        End With
        Array_ModulosDisciplinas.Add(333, ArrayModulos)

        '#################################################################################################
        'Química	
        '#################################################################################################
        ArrayDisciplinas.Add("275#8#220#21#13")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        Array_ModulosDisciplinas.Add(275, ArrayModulos)

        '#################################################################################################
        'Geologia	
        '#################################################################################################
        ArrayDisciplinas.Add("20#9#220#21#13")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6398))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6399))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6400))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6401))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6402))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6403))
        End With
        Array_ModulosDisciplinas.Add(20, ArrayModulos)

        '#################################################################################################
        'Matemática	
        '#################################################################################################
        ArrayDisciplinas.Add("63#10#220##13")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        Array_ModulosDisciplinas.Add(63, ArrayModulos)

        '#################################################################################################
        'Física e química	
        '#################################################################################################
        ArrayDisciplinas.Add("810#11#100##13")
        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6437))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6438))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6439))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6440))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6441))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6442))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6443))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6444))
        End With
        Array_ModulosDisciplinas.Add(810, ArrayModulos)

        '#################################################################################################
        'Área de Conteúdos Técnicos	
        '#################################################################################################
        ArrayDisciplinas.Add("241#12#140##13")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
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
            ' The modules are kept in the order written: 125 comes after 126–128 here, not in
            ' numeric order.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6405))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6406))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6407))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6408))
        End With
        Array_ModulosDisciplinas.Add(241, ArrayModulos)

        '#################################################################################################
        'Optativa E1	
        '#################################################################################################
        ArrayDisciplinas.Add("354#13#200##6")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1934))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1935))
        End With
        Array_ModulosDisciplinas.Add(354, ArrayModulos)

        '#################################################################################################
        'Optativa E3	
        '#################################################################################################
        ArrayDisciplinas.Add("376#14#200##6")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
            ' Lookups from different internal-code ranges are mixed here (5019, 514x, 1939, 1944).
            ' The list keeps this exact order.
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148))
        End With
        Array_ModulosDisciplinas.Add(376, ArrayModulos)

        '#################################################################################################
        'Educação Moral e Religiosa (EMR)	
        '#################################################################################################
        ArrayDisciplinas.Add("461#15#100##6")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            ' Sixteen literal module keys, 20 through 35, given directly without lookup.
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
        Array_ModulosDisciplinas.Add(461, ArrayModulos)

        ' Each optional subject is added only if it was found. If any lookup returned 0, the
        ' method leaves here, before CriaNovoCurso, so no partial course is written. Subjects 16
        ' to 18 built in earlier branches are discarded with the local lists.
        If pkFisica = 0 Then
            Exit Sub
        Else
            ' Optional subjects get positions 16 to 19 in lookup order and an empty module list.
            ' The dictionary needs a key for each descriptor even when the subject has no modules.
            ArrayDisciplinas.Add(pkFisica & "#16#0##14")
            Array_ModulosDisciplinas.Add(pkFisica, New List(Of Integer))
        End If

        If pkBiologia = 0 Then
            Exit Sub
        Else
            ArrayDisciplinas.Add(pkBiologia & "#17#0##14")
            Array_ModulosDisciplinas.Add(pkBiologia, New List(Of Integer))
        End If

        If pkQuimica = 0 Then
            Exit Sub
        Else
            ArrayDisciplinas.Add(pkQuimica & "#18#0##14")
            Array_ModulosDisciplinas.Add(pkQuimica, New List(Of Integer))
        End If

        If pkGeologia = 0 Then
            Exit Sub
        Else
            ' Positions 16 to 19 are taken only after all four lookups succeed, so the position
            ' sequence never has a gap.
            ArrayDisciplinas.Add(pkGeologia & "#19#0##14")
            Array_ModulosDisciplinas.Add(pkGeologia, New List(Of Integer))
        End If

        ' Position 20, the last descriptor. It uses the three module keys looked up at the top of
        ' the method.
        ArrayDisciplinas.Add("323#20#600##14")

        ArrayModulos = New List(Of Integer)
        With ArrayModulos
            ' These entries come from the lookups made before the duplicate check, so their values
            ' are fixed at the start of the method.
            .Add(pk220473)
            .Add(pk220474)
            .Add(pk220472)
        End With
        ' Subject 323 is the twentieth and last entry in both collections, which now hold 20
        ' descriptors and 20 dictionary keys.
        Array_ModulosDisciplinas.Add(323, ArrayModulos)

        '###################################################################################################################################
        pkCursoNovo = Actualizacoes_Funcoes.CriaNovoCurso(
                     NomeProvider,
                     1,
                     NomeNovoCurso, AnoInicialNovoCurso,
                     DuracaoNovoCurso,
                     FkSistemaEnsinoNovoCurso,
                     FkNivelEnsinoNovoCurso, ArrayDisciplinas,
                     Array_ModulosDisciplinas, CodigoReferenciaUFCD, "Portaria nº 235-A/2018 de 23 de Agosto", _LogVersao)
        '#################################################################################################

        strSql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkCursoNovo & ")"
        ' With the arguments from ChildRun, this runs SET AreaFormacaoUFCD = '213',
        ' CodigoReferenciaUFCD = '213375', CursoOficial = 1, CodigoInternoCurso = 90126 on the row
        ' whose PK_Curso is the key that CriaNovoCurso returned.
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)

    End Sub


End Class
