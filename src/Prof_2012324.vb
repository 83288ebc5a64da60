' Builds, as a one-off database update, a new course with its ordered list of subjects and, per
' subject, the modules it contains, then marks that course with extra reference codes. Run hands
' off to the inherited MotherRun, and ChildRun holds this update's own work by calling
' CriaNovoCursoTecnicoVitivinicola with fixed provider, code and UFCD arguments. That method first
' returns early if a matching course already exists. It then fills two parallel collections, the
' '#'-separated subject strings and a dictionary from subject key to module IDs, and passes both
' to Actualizacoes_Funcoes.CriaNovoCurso. Finally it runs an UPDATE against the key that call
' returns.
Imports SubSonic

Friend Class Prof_2012324
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Entry point required by IUpdateBD; it does no work itself and passes the school key to the
    ''' inherited MotherRun.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Returns a fixed constant instead of the current time, so every call and every run yields the
    ''' same value.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2016, 07, 06, 12, 50, 0)
        End Get
    End Property

    ''' <summary>
    ''' Overrides the base member with the version string; "V_2012324", passed to CriaNovoCurso
    ''' further down, carries the same digits without the dot.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.324"
    End Function

    ''' <summary>
    ''' All arguments are fixed, and pkEscola is not forwarded, so the course is built the same way
    ''' whatever school key Run receives.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)
        CriaNovoCursoTecnicoVitivinicola("SubSonicProvider", 90051, 621, 621313)
    End Sub

    ''' <summary>
    ''' Has three possible outcomes: it returns early when the course already exists, returns early
    ''' when an equivalence subject cannot be found, or creates the course and updates it. Nothing
    ''' is written to the database before CriaNovoCurso, so either early exit leaves the database
    ''' unchanged.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoVitivinicola(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        ' Each entry is a '#'-separated string. The first field is the subject key and must match
        ' that subject's key in _ModulosPorDisciplina. The second field is a running position, 1 to 20 in the
        ' order added.
        Dim _Disciplinas As New List(Of String)
        Dim _Modulos As New List(Of Integer)
        ' Keys must be unique. Dictionary.Add throws ArgumentException on a repeated key, so a
        ' looked-up equivalence key equal to any literal key below would abort the method before
        ' anything is written.
        Dim _ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim pkDirTurma As Integer = 0
        ' These five values act both as the match criteria for the existence check and as the
        ' arguments to CriaNovoCurso, so the duplicate check keeps working only if both uses stay
        ' identical.
        Dim NomeNovoCurso As String = "Técnico Vitivinícola (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim pkSistemaEnsino As Integer = 2
        Dim pkNivelEnsino As Integer = 5

        '' Lista de Equivalencias
        Dim pkDisciplinaEquivalenciaPrincipal As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        ' These lookups run before the existence check, so they happen even when the course is
        ' already present. A result of 0 is treated further down as "subject not found".
        Dim pkDisciplinaEquivalencia10o As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim pkDisciplinaEquivalencia11o As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim pkDisciplinaEquivalencia12o As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' Module keys for the last subject are resolved here from internal codes instead of being
        ' written as literal IDs like some of the lists below.
        Dim pkModuloAlteracoesClimáticas As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim pkModuloAnalisesQuimicas As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim pkModuloMaquinasEquipamentos As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        ' Verifica se já existe Curso com este nome
        Dim SQL As String = ""
        SQL = "SELECT PK_Curso "
        SQL &= "FROM C_Curso "
        ' The course name is concatenated inside single quotes and the numbers are concatenated
        ' unquoted, so the name must not itself contain a single quote or the statement breaks.
        SQL &= "WHERE (Nome = '" & NomeNovoCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & pkSistemaEnsino & ") AND (FK_NivelEnsino = " & pkNivelEnsino & ") "
        ' GROUP BY PK_Curso collapses matches to one row per course key; only whether any row
        ' comes back matters here.
        SQL &= "GROUP BY PK_Curso"

        Dim DT As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)

        ' Any returned row counts as an existing course. Running the update a second time
        ' therefore adds no second copy and skips the final UPDATE as well.
        If DT.Rows.Count <> 0 Then
            ' Já Existe
            Exit Sub
        End If



        ' 1ºAno === Disciplina Equivalencia ( Respetiva fórmula = -999971 a -999980 )
        _Disciplinas.Add("578#1#320##13")
        ' Here the module list is literal database IDs. Entries further down instead use
        ' DaIDModuloPeloCodigoInterno to turn internal codes into IDs at run time.
        _ModulosPorDisciplina.Add(578, New List(Of Integer) From {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12})

        ' Top Modulos Ciências(A partir de 2015/2016)
        _Disciplinas.Add("399" & "#2#220#21#13")
        ' The concatenation yields the same single string as a literal would, "399#2#220#21#13".
        ' Note that the fourth field is empty in some entries and 21 in others.
        _ModulosPorDisciplina.Add(399, New List(Of Integer) From {89, 90, 91, 92, 93, 94, 95, 96, 97})

        ' Desenho(A Partir De 2015/2016)
        _Disciplinas.Add("331#3#220#21#13")
        _ModulosPorDisciplina.Add(331, New List(Of Integer) From {98, 99, 100, 101, 102, 103, 104, 105, 106})

        ' Física E Química(A Partir De 2015/2016)
        _Disciplinas.Add("274#4#220#21#13")
        ' Each of these lookups runs once, while the list initializer is evaluated, and the
        ' returned IDs are stored in the order written.
        _ModulosPorDisciplina.Add(274, New List(Of Integer) From {
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018)
                        })

        ' Informática A(A Partir De 2015/2016)
        _Disciplinas.Add("17#5#220#21#13")
        _ModulosPorDisciplina.Add(17, New List(Of Integer) From {
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008),
                            Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009)
                        })

        ' Projeto (A Partir De 2015/2016)
        _Disciplinas.Add("401#6#220#21#13")
        _ModulosPorDisciplina.Add(401, New List(Of Integer) From {
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)
                       })

        ' Português (A Partir De 2015/2016)
        _Disciplinas.Add("333#7#220#21#13")
        _ModulosPorDisciplina.Add(333, New List(Of Integer) From {
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336)
                       })

        ' Viticultura (A Partir De 2015/2016)
        _Disciplinas.Add("275#8#220#21#13")
        _ModulosPorDisciplina.Add(275, New List(Of Integer) From {
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)
                       })

        ' Ecologia (A Partir De 2015/2016)
        _Disciplinas.Add("20#9#220#21#13")
        _ModulosPorDisciplina.Add(20, New List(Of Integer) From {
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)
                       })

        ' Ed. Física
        _Disciplinas.Add("63#10#220##13")
        ' Unlike the entries around it, this one uses literal IDs, and its fourth field is empty
        ' as in the first entry.
        _ModulosPorDisciplina.Add(63, New List(Of Integer) From {107, 108, 109, 110, 111, 112})

        ' FCT
        _Disciplinas.Add("810#11#100##13")
        _ModulosPorDisciplina.Add(810, New List(Of Integer) From {
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934)
                        })


        ' 2ºAno === Disciplina Equivalência ( Respetiva fórmula = -999972 )"
        _Disciplinas.Add("241#12#140##13")
        ' The list is stored exactly as written, so 125 comes after 128 in this subject's module
        ' order.
        _ModulosPorDisciplina.Add(241, New List(Of Integer) From {113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 123, 124, 126, 127, 128, 125})

        ' === Disciplina de Equivalência === Disciplina de Equivalência ( Respetiva fórmula = -999964 )
        _Disciplinas.Add("81#13#150##6")
        _ModulosPorDisciplina.Add(81, New List(Of Integer) From {1954, 1955, 1956, 1957, 1958, 1959, 1960, 1961})

        ' Português (A Partir De 2015/2016)
        _Disciplinas.Add("316#14#150##6")
        _ModulosPorDisciplina.Add(316, New List(Of Integer) From {
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897),
                           Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898)
                       })

        ' === Disciplina de Equivalência === Disciplina de Equivalência ( Respetiva fórmula = -999964 )
        _Disciplinas.Add("461#15#200##6")
        ' Sixteen literal module IDs, 20 through 35 in ascending order.
        _ModulosPorDisciplina.Add(461, New List(Of Integer) From {
                            20,
                            21,
                            22,
                            23,
                            24,
                            25,
                            26,
                            27,
                            28,
                            29,
                            30,
                            31,
                            32,
                            33,
                            34,
                            35
                        })

        ' An equivalence subject that cannot be found stops the whole update. For example, if only
        ' the 11º lookup returned 0, entries 16 and 17 would already be added, but the method
        ' would exit at that check and CriaNovoCurso would never run.
        If pkDisciplinaEquivalenciaPrincipal = 0 Then
            ' Não existe por isso exit
            Exit Sub
        End If
        ' === Disciplina de Equivalência ( Respetiva fórmula = -999991 a -999900 )"
        _Disciplinas.Add(pkDisciplinaEquivalenciaPrincipal & "#16#0##14")
        ' Equivalence subjects get an empty module list but still need a dictionary entry,
        ' matching the key written at the start of their string.
        _ModulosPorDisciplina.Add(pkDisciplinaEquivalenciaPrincipal, New List(Of Integer) From {})

        If pkDisciplinaEquivalencia10o = 0 Then
            ' Não existe por isso exit
            Exit Sub
        End If
        ' === Disciplina de Equivalência === Disciplina de Equivalência ( Respetiva fórmula = -999992 )
        _Disciplinas.Add(pkDisciplinaEquivalencia10o & "#17#0##14")
        _ModulosPorDisciplina.Add(pkDisciplinaEquivalencia10o, New List(Of Integer) From {})

        If pkDisciplinaEquivalencia11o = 0 Then
            ' Não existe por isso exit
            Exit Sub
        End If
        '' === Disciplina de Equivalência === Disciplina de Equivalência ( Respetiva fórmula = -999993 )
        _Disciplinas.Add(pkDisciplinaEquivalencia11o & "#18#0##14")
        _ModulosPorDisciplina.Add(pkDisciplinaEquivalencia11o, New List(Of Integer) From {})

        ' Of the four checks this is the last. Only when all four lookups are non-zero does
        ' execution reach the last subject and the course creation.
        If pkDisciplinaEquivalencia12o = 0 Then
            ' Não existe por isso exit
            Exit Sub
        End If

        ' === Disciplina de Equivalência === Disciplina de Equivalência ( Respetiva fórmula = -999994 )
        _Disciplinas.Add(pkDisciplinaEquivalencia12o & "#19#0##14")
        _ModulosPorDisciplina.Add(pkDisciplinaEquivalencia12o, New List(Of Integer) From {})

        ' Já não existe esta nomeclatura.
        ' === Laboratório de Biologia e Geologia (A Partir De 2015/2016) === Disciplina de Equivalência ( Respetiva fórmula = -999767 )
        _Disciplinas.Add("323#20#600##14")
        ' Uses the three module keys resolved near the top of the method.
        _ModulosPorDisciplina.Add(323, New List(Of Integer) From {pkModuloAlteracoesClimáticas, pkModuloAnalisesQuimicas, pkModuloMaquinasEquipamentos})

        ' Receives both collections in the order built above and returns the new course's key,
        ' which the UPDATE below targets. The UFCD reference is passed here as the literal
        ' "621313", not taken from the CodigoReferenciaUFCD parameter.
        Dim pkCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeNovoCurso, AnoInicial, Duracao, pkSistemaEnsino, pkNivelEnsino, _Disciplinas, _ModulosPorDisciplina, "621313", "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012324")

        ' Update 
        SQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkCurso & ")"
        GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)

    End Sub


End Class
