' Adds one vocational course to the database as a data update, through ChildRun calling
' CriaNovoCursoTecnicoDeComercio with a fixed provider name and codes. That method first queries
' C_Curso for a course with the same name, start year, duration, system and level, and stops if
' one exists, so running the update again adds nothing. It then builds a list of '#'-separated
' discipline entries and a map from each discipline key to its module IDs, resolving some IDs
' through lookup helpers. It passes both to Actualizacoes_Funcoes.CriaNovoCurso and finally stamps
' the new course row with its reference codes.
Imports GalmelioMais.Core

Class Prof_2012332
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' pkEscola is not used here; the course is created with the same fixed arguments whatever
    ''' school is passed in.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        CriaNovoCursoTecnicoDeComercio("SubSonicProvider", 90060, 341, 3411000)


    End Sub

    ''' <summary>
    ''' Writes only in the two calls at the end, so every early Exit Sub (course already present, or
    ''' an ECD discipline not found) leaves the database untouched.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoDeComercio(NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer,
                                               ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)

        ' The two collections must stay in step: each entry's first field also has to be a key in
        ' ModulosPorDisciplina, holding that discipline's modules.
        Dim disciplinasAtualizadas = New List(Of String)
        Dim modulosAtualizados = New List(Of Integer)
        Dim ModulosPorDisciplina = New Dictionary(Of Integer, List(Of Integer))
        Dim IDNovoCurso As Integer = 0

        ' These five values serve both the existence check below and the CriaNovoCurso call, so
        ' changing one also changes which existing row counts as the same course.
        Dim NomeCurso As String = "Técnico de Comércio (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2
        Dim NivelEnsino As Integer = 5


        'ECD
        Dim PKECD_HGP As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        ' The ECD disciplines are found by negative ME codes; further down, a result of 0 is
        ' treated as not found and aborts the whole method.
        Dim PKECD_DDH As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PKECD_EAE As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PKECD_TIC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        'Modulos ECD
        Dim PKMac As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        ' These three module IDs, resolved by internal code, become the module list of discipline
        ' 323; unlike the ECD lookups, they are not checked for 0.
        Dim PKPT As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim PKPC As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)


        Dim Query As String = ""

        Query = "SELECT PK_Curso "
        Query = Query & "FROM C_Curso "
        ' A match needs all five values, so a course with the same name but a different Duracao,
        ' for example, would not stop creation.
        Query = Query & "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") "
        Query = Query & "GROUP BY PK_Curso"

        Dim dt As DataTable = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, Query, SQL.EmptyParam)
        ' Any returned row means the course already exists, which makes a repeated run a no-op.
        If dt.Rows.Count <> 0 Then Exit Sub


        ' The first field of each entry is the same number used as its key in ModulosPorDisciplina.
        ' The second field counts up from 1 to 14 and then from 16 to 20.
        disciplinasAtualizadas.Add("578#1#320##13")
        With ModulosPorDisciplina
            ' Here and for 399, 331, 63, 241, 234 and 461, the lists hold module IDs directly; the
            ' other disciplines resolve their IDs from internal codes at run time.
            .Add(578, New List(Of Integer) From {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12})
        End With


        ' Entries 2 to 9 fill the fourth field with 21, while all the others leave it empty, as
        ' the double '#' shows; the last field is 13 for entries 1 to 12, 6 for 13 and 14, and 14
        ' from 16 on.
        disciplinasAtualizadas.Add("399#2#220#21#13")
        With ModulosPorDisciplina
            .Add(399, New List(Of Integer) From {89, 90, 91, 92, 93, 94, 95, 96, 97})
        End With


        disciplinasAtualizadas.Add("331#3#220#21#13")
        With ModulosPorDisciplina
            .Add(331, New List(Of Integer) From {98, 99, 100, 101, 102, 103, 104, 105, 106})
        End With
        disciplinasAtualizadas.Add("274#4#220#21#13")
        With ModulosPorDisciplina
            ' Codes 5010 to 5018 are resolved one at a time into module IDs, and the list keeps
            ' that code order.
            .Add(274, New List(Of Integer) From {Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018)})
        End With

        disciplinasAtualizadas.Add("17#5#220#21#13")
        With ModulosPorDisciplina
            .Add(17, New List(Of Integer) From {Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009)})
        End With

        disciplinasAtualizadas.Add("401#6#220#21#13")
        With ModulosPorDisciplina
            .Add(401, New List(Of Integer) From {Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)})
        End With

        disciplinasAtualizadas.Add("333#7#220#21#13")
        With ModulosPorDisciplina
            .Add(333, New List(Of Integer) From {Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336)})
        End With

        disciplinasAtualizadas.Add("275#8#220#21#13")
        With ModulosPorDisciplina
            .Add(275, New List(Of Integer) From {Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)})
        End With

        disciplinasAtualizadas.Add("20#9#220#21#13")
        With ModulosPorDisciplina
            .Add(20, New List(Of Integer) From {Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341),
                        Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)})
        End With


        disciplinasAtualizadas.Add("63#10#220##13")
        With ModulosPorDisciplina
            .Add(63, New List(Of Integer) From {107, 108, 109, 110, 111, 112})
        End With
        disciplinasAtualizadas.Add("810#11#100##13")
        With ModulosPorDisciplina
            .Add(810, New List(Of Integer) From {Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934)})
        End With
        disciplinasAtualizadas.Add("241#12#140##13")
        With ModulosPorDisciplina
            ' The IDs stay in the order written, with 125 placed after 128, and CriaNovoCurso
            ' receives them in that order.
            .Add(241, New List(Of Integer) From {113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 123, 124, 126, 127, 128, 125})
        End With
        disciplinasAtualizadas.Add("234#13#200##6")
        With ModulosPorDisciplina
            .Add(234, New List(Of Integer) From {36, 37, 38, 39, 40, 41, 42, 43})
        End With
        disciplinasAtualizadas.Add("461#14#300##6")
        With ModulosPorDisciplina
            .Add(461, New List(Of Integer) From {20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35})
        End With


        ' Each ECD discipline uses its looked-up PK both as the entry's first field and as its
        ' dictionary key, with an empty module list and a third field of 0.
        If PKECD_HGP <> 0 Then
            disciplinasAtualizadas.Add(PKECD_HGP & "#16#0##14")
            ' Dictionary.Add throws ArgumentException on a duplicate key, so a looked-up PK equal
            ' to a key already added, such as 578, would stop the method here.
            ModulosPorDisciplina.Add(PKECD_HGP, New List(Of Integer))
        Else
            ' Leaving here discards the entries built so far, because both collections are locals,
            ' so no course is created with only some of its ECD disciplines.
            Exit Sub
        End If

        If PKECD_DDH <> 0 Then
            disciplinasAtualizadas.Add(PKECD_DDH & "#17#0##14")
            ModulosPorDisciplina.Add(PKECD_DDH, New List(Of Integer))
        Else
            Exit Sub
        End If

        If PKECD_EAE <> 0 Then
            disciplinasAtualizadas.Add(PKECD_EAE & "#18#0##14")
            ModulosPorDisciplina.Add(PKECD_EAE, New List(Of Integer))
        Else
            Exit Sub
        End If

        If PKECD_TIC <> 0 Then
            disciplinasAtualizadas.Add(PKECD_TIC & "#19#0##14")
            ModulosPorDisciplina.Add(PKECD_TIC, New List(Of Integer))
        Else
            Exit Sub
        End If

        disciplinasAtualizadas.Add("323#20#600##14")
        With ModulosPorDisciplina
            ' The list holds the modules resolved near the top, in the order Mac, PT, PC.
            .Add(323, New List(Of Integer) From {PKMac, PKPT, PKPC})
        End With


        ' Returns the new PK_Curso that the UPDATE below targets; the reference code goes in as
        ' the literal "3411000", apart from the CodigoReferenciaUFCD parameter, and the last
        ' argument matches Version with the dot removed.
        IDNovoCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, SistemaEnsino, NivelEnsino, disciplinasAtualizadas,
                        ModulosPorDisciplina, "3411000", "Portaria nº 74-A/2013 de 15 de Agosto", "V2012332")

        ' Area and reference code are written as quoted values, while CodigoInternoCurso and
        ' PK_Curso are numeric; with ChildRun's arguments this sets AreaFormacaoUFCD to '341',
        ' CodigoReferenciaUFCD to '3411000' and CodigoInternoCurso to 90060.
        Query = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & IDNovoCurso & ")"
        SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, Query, SQL.EmptyParam)

    End Sub

    Public Overrides Function Version() As String

        Return "2012.332"

    End Function

    Public ReadOnly Property CreatedOn As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2016, 8, 2, 12, 40, 0)
        End Get
    End Property

    ''' <summary>
    ''' Run is the IUpdateBD entry point and forwards to the inherited MotherRun instead of calling
    ''' ChildRun itself.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run

        MotherRun(pkEscola)

    End Sub




End Class
