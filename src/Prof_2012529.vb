' Registers two official three-year professional courses, each with twenty disciplines and their
' modules, and then runs two area routines, all under the update number kept in Version and
' _LogVersao. Run passes the school key to the inherited MotherRun, and ChildRun, the override,
' calls the two course builders in turn and then AREA_UFCD_212_V2 and AREA_UFCD_212_V3. Each
' builder first looks in C_Curso for a row with the same name, starting year, duration, system and
' level, and writes nothing when one exists, so repeating the update does not add a second copy.
' Otherwise it fills an ordered list of "#"-joined discipline lines and a dictionary from
' discipline code to module list. It hands both to CriaNovoCurso and then stamps the new row with
' its UFCD codes. The two builders match except for the course name and the disciplines at
' positions 14 and 15.
Imports BriteRix.Actualizacoes_Funcoes
Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' Implements IUpdateBD through Run and CreatedOn, and overrides Version and ChildRun from
''' AtualizacaoHelper. Its only state is the log text below.
''' </summary>
Friend Class Prof_2012529
    Inherits AtualizacaoHelper
    Implements IUpdateBD


    ''' <summary>
    ''' Log text handed to CriaNovoCurso in both builders and to both area routines. Its number
    ''' matches what Version returns, so keep the two in step if either changes.
    ''' </summary>
    Private _LogVersao As String = "Atualizacao 2012.529"

    ''' <summary>
    ''' Overrides the base class's version key. The string has the same digits as _LogVersao and as
    ''' the class name.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.529"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' Built anew on every read from constant parts, so each read gives an equal value with
            ' DateTimeKind.Unspecified and no time zone.
            Return New Date(year:=2019, month:=10, day:=25, hour:=15, minute:=30, second:=0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' The school key goes unchanged to the inherited MotherRun, which this class does not
        ' override.
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' Every database call below goes through the provider named SubSonicProvider. The order is
    ''' fixed: first course, second course, then area V2 and area V3.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        ' Arguments are provider, internal course code, UFCD area and UFCD reference code. For
        ' this course, 90115, 212 and 212001 end up in the final UPDATE, with the area and
        ' reference code written as quoted text.
        CriaNovoCursoInterpretacaoAnimacaoCircense("SubSonicProvider", 90115, 212, 212001)

        ' Same shape as the call above, with the next internal and reference codes, 90116 and
        ' 212002. Area 212 is shared.
        CriaNovoCursoCenografiaFigurinosAderecos("SubSonicProvider", 90116, 212, 212002)

        ' Both area routines take only the provider and the log text, not any course key. They run
        ' whether the builders above created a course, found one already there, or returned early.
        UpdatesProfissional.AREA_UFCD_212_V2.CriaAreaUFCD_212_V2("SubSonicProvider", _LogVersao)
        UpdatesProfissional.AREA_UFCD_212_V3.CriaAreaUFCD_212_V3("SubSonicProvider", _LogVersao)
    End Sub


    ''' <summary>
    ''' The lookups at the top run on every call, even when the course already exists. The
    ''' discipline list and dictionary are built only inside the If. CriaNovoCurso and the UPDATE
    ''' are reached only when all four transversal disciplines were found.
    ''' </summary>
    Private Sub CriaNovoCursoInterpretacaoAnimacaoCircense(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        Dim Disciplinas As List(Of String)
        Dim PKModulosPorDisciplina As List(Of Integer)
        Dim PKModulosDisciplina As Dictionary(Of Integer, List(Of Integer))
        ' Stays 0 until CriaNovoCurso returns the key of the new row, which the closing UPDATE
        ' then targets.
        Dim PKCurso As Integer = 0

        ' These five values form the identity that the existence query matches on. Changing any of
        ' them makes the query miss an already-built course, and a second course is then created.
        Dim NomeCurso As String = "Interpretação e Animação Circenses (A Partir De 2017/2018)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2
        Dim FK_NivelEnsino As Integer = 5

        'Áreas Transversais ao Curso
        Dim pkDisciplinaEstetica As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991) 'Estética
        ' Each of the four transversal keys is tested against 0 further down, right before its
        ' discipline line is added. A 0 there ends the method.
        Dim pkDisciplinaTIC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992) 'Tecnologias da Informação
        Dim pkDisciplinaProteccao As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993) 'Proteção Individual No Trabalho
        Dim pkDisciplinaSegHigSaude As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994) 'Seg. e higiene no trabalho

        'UFCD's Transversais ao Curso
        Dim PkModuloEmpreendedorismoIAC = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871) 'Empreendedorismo
        ' The three module keys resolved here make up discipline 323 at position 20. They are
        ' fetched even when the course turns out to exist.
        Dim PkModuloPlanoCarreiraIAC = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872) 'Plano de Carreira
        Dim PkModuloGestaoIAC = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873) 'Gestão

        '########################## A Não Corrigir ###################################
        Dim strSql As String = ""
        ' Only the row count of this result is used. GROUP BY PK_Curso gives one row per matching
        ' course key, and any row at all means the course is already there.
        strSql = "SELECT PK_Curso "
        strSql &= "FROM C_Curso "
        ' The name is placed between single quotes and the numbers go in as bare literals. Here
        ' the filter reads Nome = 'Interpretação e Animação Circenses (A Partir De 2017/2018)' AND
        ' AnoInicial = 10 AND Duracao = 3 AND FK_SistemaEnsino = 2 AND FK_NivelEnsino = 5.
        strSql &= "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        strSql &= "GROUP BY PK_Curso"
        ' SQL.Q receives the provider's default connection string and an empty parameter set. The
        ' DataTable it returns decides the branch below.
        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
        '############################################################################

        If (dt.Rows.Count = 0) Then

            '########################## A Não Corrigir ######################################
            'Criação Do Curso E Disciplinas Respectivas
            Disciplinas = New List(Of String)

            'Cursos
            Disciplinas.Add("578" & "#" & 1 & "#" & 320 & "##" & 13)       'Técnico(a) De Apoio Ao Círculo

            '_____________Disciplinas________________
            ' Técnico(A) De Apoio Ao Círculo 
            PKModulosPorDisciplina = New List(Of Integer) From {
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094)
                }
            ' A new dictionary per call. PKModulosPorDisciplina is reassigned to a fresh list
            ' before every Add, so each key keeps its own list instance and a later reassignment
            ' never alters an earlier entry.
            PKModulosDisciplina = New Dictionary(Of Integer, List(Of Integer))
            ' Each key must equal the first "#" field of the matching Disciplinas entry. Dictionary.Add
            ' throws on a duplicate key, so a discipline code may appear only once per course.
            PKModulosDisciplina.Add(578, PKModulosPorDisciplina)
            ' *********** **************************
            'Direccao Tecnica
            Disciplinas.Add("399" & "#" & 2 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Tecnica
            PKModulosPorDisciplina = New List(Of Integer) From {
                    89, 90, 91, 92, 93, 94, 95, 96, 97
                }
            ' The literal values 89 to 97 go in as they stand, with no lookup through
            ' DaIDModuloPeloCodigoInterno, unlike the lists resolved from internal codes.
            PKModulosDisciplina.Add(399, PKModulosPorDisciplina)

            'Direccao Técnica Vertente 1
            Disciplinas.Add("331" & "#" & 3 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 1
            PKModulosPorDisciplina = New List(Of Integer) From {
                    98, 99, 100, 101, 102, 103, 104, 105, 106
                }
            ' Positions 2 to 9 all use the five-field form ending in 220, 21 and 13. Between those
            ' eight blocks, only the discipline code, the position and the module list differ.
            PKModulosDisciplina.Add(331, PKModulosPorDisciplina)

            'Direccao Técnica Vertente 2
            Disciplinas.Add("274" & "#" & 4 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 2
            PKModulosPorDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018)
                }
            ' The internal codes 5010 to 5018 are resolved one call at a time while the list is
            ' built, so the dictionary holds the returned values and not the codes.
            PKModulosDisciplina.Add(274, PKModulosPorDisciplina)

            ' Each Disciplinas entry is fields joined by "#". The second field is a running position, 1
            ' to 20 with no gaps in this course. "##" leaves the fourth field empty. For example
            ' "17#5#220#21#13" fills all five fields, while "578#1#320##13" leaves field four
            ' blank.
            Disciplinas.Add("17" & "#" & 5 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 3
            PKModulosPorDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009)
                }
            PKModulosDisciplina.Add(17, PKModulosPorDisciplina)
            '---------------------------------------------
            'Direccao Técnica Vertente 4
            Disciplinas.Add("401" & "#" & 6 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 4
            PKModulosPorDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)
                    }
            ' Vertentes 4 to 7 carry six modules each, from the code runs 4325-4330, 4331-4336,
            ' 4343-4348 and 4337-4342. The run for vertente 6 is numbered after the one for
            ' vertente 7, and each list keeps the order written.
            PKModulosDisciplina.Add(401, PKModulosPorDisciplina)

            'Direccao Técnica Vertente 5
            Disciplinas.Add("333" & "#" & 7 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 5
            PKModulosPorDisciplina = New List(Of Integer) From {
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336)
                  }
            PKModulosDisciplina.Add(333, PKModulosPorDisciplina)

            'Direccao Técnica Vertente 6
            Disciplinas.Add("275" & "#" & 8 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 6
            PKModulosPorDisciplina = New List(Of Integer) From {
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)
                    }
            PKModulosDisciplina.Add(275, PKModulosPorDisciplina)

            'Direccao Técnica Vertente 7
            Disciplinas.Add("20" & "#" & 9 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 7
            PKModulosPorDisciplina = New List(Of Integer) From {
                  Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337),
                  Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338),
                  Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339),
                  Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340),
                  Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341),
                  Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)
                }
            ' Last of the five-field entries. Every line from position 10 on uses the four-field
            ' form with field four left blank.
            PKModulosDisciplina.Add(20, PKModulosPorDisciplina)
            '############################################################################

            '- Mestres do Comércio e da Hospitalidade
            Disciplinas.Add("63" & "#" & 10 & "#" & 220 & "##" & 13)       ' Mestres do Comércio e da Hospitalidade
            '___________Disciplinas________________
            ' Mestres do Comércio e da Hospitalidade
            PKModulosPorDisciplina = New List(Of Integer) From {
                 107, 108, 109, 110, 111, 112
                }
            ' Positions 10 to 15 leave the fourth field empty. Positions 10 to 12 end in 13, while
            ' positions 13 to 15 end in 6.
            PKModulosDisciplina.Add(63, PKModulosPorDisciplina)

            'Orientador(a) Para Actividades De Tempos Livres
            Disciplinas.Add("810" & "#" & 11 & "#" & 100 & "##" & 13)       '' Orientador(a) Para Actividades De Tempos Livres
            '___________Disciplinas________________
            ' Orientador(a) Para Actividades De Tempos Livres
            PKModulosPorDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930), _
                 Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932), _
                 Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934)
                }
            ' Modules 2929 to 2934 are resolved two per source line. The trailing underscores only
            ' continue the initializer onto the next line.
            PKModulosDisciplina.Add(810, PKModulosPorDisciplina)

            'AJUDANTE DE ACÇÃO DIRECTA 
            Disciplinas.Add("241" & "#" & 12 & "#" & 140 & "##" & 13)             'Ajudante de Acção Directa
            'Ajudante de Acção Directa 
            PKModulosPorDisciplina = New List(Of Integer) From {
                    113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 123, 124, 126, 127, 128, 125
                }
            ' Sixteen literal values, 113 to 128, with 125 placed last. List(Of Integer) keeps
            ' that order when the dictionary is passed to CriaNovoCurso.
            PKModulosDisciplina.Add(241, PKModulosPorDisciplina)

            ' PÓS-SECUNDÁRIO

            'Málhas Pedagógicas de Teatro HTP
            Disciplinas.Add("376" & "#" & 13 & "#" & 200 & "##" & 6)        ' Formador(a) Ocupacional
            'Teatro HTP
            PKModulosPorDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148)
                    }
            ' Ten modules. Codes 1939 and 1944 sit among the 514x codes and keep their listed
            ' places.
            PKModulosDisciplina.Add(376, PKModulosPorDisciplina)

            'Criar Espectáculos Circenses
            Disciplinas.Add("870" & "#" & 14 & "#" & 200 & "##" & 6)        ' Formador(a) Ocupacional
            'Criar Espectáculos Circenses
            PKModulosPorDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5029), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5030), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5031), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5032), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5033), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5034), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5035)
                    }
            ' Position 14 of this course is discipline 870, with internal codes 5029 to 5035. The
            ' second builder puts 354 in this slot.
            PKModulosDisciplina.Add(870, PKModulosPorDisciplina)

            ' CURSO DE TEATRO - 4 
            Disciplinas.Add("228" & "#" & 15 & "#" & 100 & "##" & 6)        ' Formador(a) Ocupacional
            'CURSO DE TEATRO
            PKModulosPorDisciplina = New List(Of Integer)
            ' The four theatre modules are created first, with internal codes 6392 to 6395 as the
            ' fifth argument, and are looked up by those codes just below, so creation has to come
            ' before the lookup. These calls take no provider name and pass the class name last.
            ' They run before the transversal checks, so an early return further down still leaves
            ' them done.
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Introdução aos conceitos da Literatura Dramática", 27, 6392, "Prof_2012529")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Análise Dramatúrgica Integrada", 28, 6393, "Prof_2012529")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Investigação e Escrita do Pré-Projecto", 25, 6394, "Prof_2012529")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Passagem da Escrita para a Cena", 20, 6395, "Prof_2012529")
            ' Replaces the empty list made a few lines up, so only this filled instance reaches
            ' the dictionary.
            PKModulosPorDisciplina = New List(Of Integer) From {
                 Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6392), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6393), _
                 Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6394), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6395)
                }
            ' Position 15 is the last discipline with a literal code. Positions 16 to 19 use keys
            ' looked up at run time.
            PKModulosDisciplina.Add(228, PKModulosPorDisciplina)

            ' The first 0 key ends the method with nothing sent to CriaNovoCurso. No course row
            ' exists afterwards, so the existence query misses on a later call and the whole build
            ' is attempted again.
            If (pkDisciplinaEstetica = 0) Then Exit Sub
            ' The looked-up key is both the first field and the dictionary key. A key of 40, for
            ' example, gives "40#16#0##14".
            Disciplinas.Add(pkDisciplinaEstetica & "#" & 16 & "#" & 0 & "##" & 14)
            ' Transversal disciplines carry an empty module list rather than no entry, so every
            ' Disciplinas line has a dictionary key.
            PKModulosDisciplina.Add(pkDisciplinaEstetica, New List(Of Integer))

            If (pkDisciplinaTIC = 0) Then Exit Sub
            Disciplinas.Add(pkDisciplinaTIC & "#" & 17 & "#" & 0 & "##" & 14)
            ' If a looked-up key equals a code already added above, such as 578 or 323 later,
            ' Dictionary.Add throws ArgumentException before CriaNovoCurso runs.
            PKModulosDisciplina.Add(pkDisciplinaTIC, New List(Of Integer))

            If (pkDisciplinaProteccao = 0) Then Exit Sub
            Disciplinas.Add(pkDisciplinaProteccao & "#" & 18 & "#" & 0 & "##" & 14)
            ' Positions 16 to 19 all use 0 as the third field and 14 as the last, the same as
            ' position 20.
            PKModulosDisciplina.Add(pkDisciplinaProteccao, New List(Of Integer))

            If (pkDisciplinaSegHigSaude = 0) Then Exit Sub
            Disciplinas.Add(pkDisciplinaSegHigSaude & "#" & 19 & "#" & 0 & "##" & 14)
            PKModulosDisciplina.Add(pkDisciplinaSegHigSaude, New List(Of Integer))

            ' Position 20 groups the three transversal modules fetched at the top under discipline
            ' 323, with 600 as the third field.
            Disciplinas.Add("323" & "#" & 20 & "#" & 600 & "##" & 14)
            'UFCD Transversal Empreendedorismo
            'UFCD Transversal Plano de Carreira
            'UFCD Transversal Gestão
            PKModulosPorDisciplina = New List(Of Integer) From {
                    PkModuloEmpreendedorismoIAC,
                    PkModuloPlanoCarreiraIAC,
                    PkModuloGestaoIAC
                }
            ' The dictionary now has one key per line in Disciplinas, twenty in all, in the same
            ' order as the positions.
            PKModulosDisciplina.Add(323, PKModulosPorDisciplina)

            '########################## A Não Corrigir ######################################
            PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, Disciplinas, PKModulosDisciplina, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", _LogVersao)

            'Acrescenta a UFCD
            strSql = "UPDATE C_Curso SET " & _
                  "AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', " & _
                  "CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', " & _
                  "CursoOficial = 1, " & _
                  "CodigoInternoCurso = " & CodigoInternoNovoCurso & " " & _
                    "WHERE (PK_Curso = " & PKCurso & ")"
            ' Writes to the row whose key CriaNovoCurso returned. The area and reference code are
            ' quoted while CursoOficial and CodigoInternoCurso are bare numbers, so this course
            ' gets AreaFormacaoUFCD = '212', CodigoReferenciaUFCD = '212001', CursoOficial = 1,
            ' CodigoInternoCurso = 90115. The reference code was also passed to CriaNovoCurso
            ' itself.
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
            '################################################################################
        End If

    End Sub


    ''' <summary>
    ''' Builds the scenography course with the same existence test, transversal checks and closing
    ''' UPDATE as the builder above. Disciplines 1 to 13 and 16 to 20 match it entry for entry.
    ''' Positions 14 and 15 hold 354 and 461, and no modules are created here.
    ''' </summary>
    Private Sub CriaNovoCursoCenografiaFigurinosAderecos(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        Dim Disciplinas As List(Of String)
        Dim PKModulosPorDisciplina As List(Of Integer)
        Dim PKModulosDisciplina As Dictionary(Of Integer, List(Of Integer))
        Dim PKCurso As Integer = 0

        ' Of the five identity values, only the name differs from the first builder. That
        ' difference alone keeps the two courses apart in the existence query.
        Dim NomeCurso As String = "Cenografia, Figurinos e Adereços (A Partir De 2017/2018)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2
        Dim FK_NivelEnsino As Integer = 5

        'Áreas Transversais ao Curso
        Dim pkDisciplinaEstetica As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991) 'Estética
        ' The transversal lookups are repeated here rather than shared, so this course sees the
        ' values current at its own call.
        Dim pkDisciplinaTIC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992) 'Tecnologias da Informação
        Dim pkDisciplinaProteccao As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993) 'Proteção Individual No Trabalho
        Dim pkDisciplinaSegHigSaude As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994) 'Seg. e higiene no trabalho

        'UFCD's Transversais ao Curso
        Dim PkModuloEmpreendedorismoIAC = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871) 'Empreendedorismo
        Dim PkModuloPlanoCarreiraIAC = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872) 'Plano de Carreira
        ' As in the first builder, these three module keys become discipline 323 at position 20.
        Dim PkModuloGestaoIAC = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873) 'Gestão

        '########################## A Não Corrigir ###################################
        Dim strSql As String = ""
        strSql = "SELECT PK_Curso "
        strSql &= "FROM C_Curso "
        ' Same filter as the first builder, with this course's name between the quotes.
        strSql &= "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        strSql &= "GROUP BY PK_Curso"
        ' When a row matches, this method ends without any writes.
        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
        '############################################################################

        If (dt.Rows.Count = 0) Then

            '########################## A Não Corrigir ######################################
            'Criação Do Curso E Disciplinas Respectivas
            Disciplinas = New List(Of String)

            'Cursos
            Disciplinas.Add("578" & "#" & 1 & "#" & 320 & "##" & 13)       'Técnico(a) De Apoio Ao Círculo

            '_____________Disciplinas________________
            ' Técnico(A) De Apoio Ao Círculo 
            PKModulosPorDisciplina = New List(Of Integer) From {
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093),
                Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094)
                }
            ' A fresh dictionary for this course. Its keys never meet the first builder's, so the
            ' same codes can be added again here.
            PKModulosDisciplina = New Dictionary(Of Integer, List(Of Integer))
            PKModulosDisciplina.Add(578, PKModulosPorDisciplina)
            ' *********** **************************
            'Direccao Tecnica
            Disciplinas.Add("399" & "#" & 2 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Tecnica
            PKModulosPorDisciplina = New List(Of Integer) From {
                    89, 90, 91, 92, 93, 94, 95, 96, 97
                }
            ' The literal module values 89 to 97 are reused unchanged from the first course.
            PKModulosDisciplina.Add(399, PKModulosPorDisciplina)

            'Direccao Técnica Vertente 1
            Disciplinas.Add("331" & "#" & 3 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 1
            PKModulosPorDisciplina = New List(Of Integer) From {
                    98, 99, 100, 101, 102, 103, 104, 105, 106
                }
            PKModulosDisciplina.Add(331, PKModulosPorDisciplina)

            'Direccao Técnica Vertente 2
            Disciplinas.Add("274" & "#" & 4 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 2
            PKModulosPorDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018)
                }
            ' Codes 5010 to 5018 are resolved again here instead of being taken from the first
            ' builder, so both courses get whatever DaIDModuloPeloCodigoInterno returns at their
            ' own call.
            PKModulosDisciplina.Add(274, PKModulosPorDisciplina)

            Disciplinas.Add("17" & "#" & 5 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 3
            PKModulosPorDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009)
                }
            ' Position 5 is discipline 17, with the nine modules 5001 to 5009, as in the first
            ' course.
            PKModulosDisciplina.Add(17, PKModulosPorDisciplina)
            '---------------------------------------------
            'Direccao Técnica Vertente 4
            Disciplinas.Add("401" & "#" & 6 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 4
            PKModulosPorDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329),
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)
                    }
            ' Vertentes 4 to 7 repeat the six-module runs of the first builder in the same order.
            PKModulosDisciplina.Add(401, PKModulosPorDisciplina)

            'Direccao Técnica Vertente 5
            Disciplinas.Add("333" & "#" & 7 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 5
            PKModulosPorDisciplina = New List(Of Integer) From {
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336)
                  }
            PKModulosDisciplina.Add(333, PKModulosPorDisciplina)

            'Direccao Técnica Vertente 6
            Disciplinas.Add("275" & "#" & 8 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 6
            PKModulosPorDisciplina = New List(Of Integer) From {
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347),
                   Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)
                    }
            PKModulosDisciplina.Add(275, PKModulosPorDisciplina)

            'Direccao Técnica Vertente 7
            Disciplinas.Add("20" & "#" & 9 & "#" & 220 & "#" & 21 & "#" & 13)         'Direção Técnica
            'Direccao Técnica Vertente 7
            PKModulosPorDisciplina = New List(Of Integer) From {
                  Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337),
                  Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338),
                  Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339),
                  Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340),
                  Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341),
                  Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)
                }
            ' Position 9 closes the block of five-field lines.
            PKModulosDisciplina.Add(20, PKModulosPorDisciplina)
            '############################################################################

            '- Mestres do Comércio e da Hospitalidade
            Disciplinas.Add("63" & "#" & 10 & "#" & 220 & "##" & 13)       ' Mestres do Comércio e da Hospitalidade
            '___________Disciplinas________________
            ' Mestres do Comércio e da Hospitalidade
            PKModulosPorDisciplina = New List(Of Integer) From {
                 107, 108, 109, 110, 111, 112
                }
            ' Same literal values 107 to 112 as the first course, placed without lookup.
            PKModulosDisciplina.Add(63, PKModulosPorDisciplina)

            'Orientador(a) Para Actividades De Tempos Livres
            Disciplinas.Add("810" & "#" & 11 & "#" & 100 & "##" & 13)       '' Orientador(a) Para Actividades De Tempos Livres
            '___________Disciplinas________________
            ' Orientador(a) Para Actividades De Tempos Livres
            PKModulosPorDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930), _
                 Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932), _
                 Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934)
                }
            ' Same six modules 2929 to 2934, resolved again.
            PKModulosDisciplina.Add(810, PKModulosPorDisciplina)

            'AJUDANTE DE ACÇÃO DIRECTA 
            Disciplinas.Add("241" & "#" & 12 & "#" & 140 & "##" & 13)             'Ajudante de Acção Directa
            'Ajudante de Acção Directa 
            PKModulosPorDisciplina = New List(Of Integer) From {
                    113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 123, 124, 126, 127, 128, 125
                }
            ' Same sixteen literal values with 125 last, in the order passed on.
            PKModulosDisciplina.Add(241, PKModulosPorDisciplina)

            ' PÓS-SECUNDÁRIO

            'Málhas Pedagógicas de Teatro HTP
            Disciplinas.Add("376" & "#" & 13 & "#" & 200 & "##" & 6)        ' Formador(a) Ocupacional
            'Teatro HTP
            PKModulosPorDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148)
                    }
            ' Position 13 is identical in both courses, including the mixed 514x and 19xx codes.
            PKModulosDisciplina.Add(376, PKModulosPorDisciplina)

            'Criar Espectáculos Circenses
            Disciplinas.Add("354" & "#" & 14 & "#" & 200 & "##" & 6)        ' Formador(a) Ocupacional
            'Criar Espectáculos Circenses
            PKModulosPorDisciplina = New List(Of Integer) From {
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1929), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1930), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1931), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1932), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1933), Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1934), _
                    Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1935)
                    }
            ' Position 14 here is discipline 354, with internal codes 1929 to 1935, in place of
            ' 870 in the first course.
            PKModulosDisciplina.Add(354, PKModulosPorDisciplina)

            ' DESIGN DE PAIXÃO
            Disciplinas.Add("461" & "#" & 15 & "#" & 100 & "##" & 6)        ' Formador(a) Ocupacional
            'Design de Paixão
            PKModulosPorDisciplina = New List(Of Integer) From {
                    20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35
                }
            ' Position 15 is discipline 461, with the sixteen literal values 20 to 35 used without
            ' lookup. Unlike the theatre block of the first course, nothing is created before this
            ' list is filled.
            PKModulosDisciplina.Add(461, PKModulosPorDisciplina)

            ' Same early return as in the first builder: a 0 key stops here, before CriaNovoCurso
            ' and the UPDATE. Nothing has been written yet in this method.
            If (pkDisciplinaEstetica = 0) Then Exit Sub
            Disciplinas.Add(pkDisciplinaEstetica & "#" & 16 & "#" & 0 & "##" & 14)
            PKModulosDisciplina.Add(pkDisciplinaEstetica, New List(Of Integer))

            If (pkDisciplinaTIC = 0) Then Exit Sub
            Disciplinas.Add(pkDisciplinaTIC & "#" & 17 & "#" & 0 & "##" & 14)
            ' The TIC key takes position 17, with an empty module list so that its line has a
            ' dictionary key.
            PKModulosDisciplina.Add(pkDisciplinaTIC, New List(Of Integer))

            If (pkDisciplinaProteccao = 0) Then Exit Sub
            Disciplinas.Add(pkDisciplinaProteccao & "#" & 18 & "#" & 0 & "##" & 14)
            ' A looked-up key that matches a code added above, such as 354 or 461 here, makes this
            ' Add throw.
            PKModulosDisciplina.Add(pkDisciplinaProteccao, New List(Of Integer))

            If (pkDisciplinaSegHigSaude = 0) Then Exit Sub
            Disciplinas.Add(pkDisciplinaSegHigSaude & "#" & 19 & "#" & 0 & "##" & 14)
            ' The last transversal check. Passing it guarantees that all four looked-up
            ' disciplines are in the course.
            PKModulosDisciplina.Add(pkDisciplinaSegHigSaude, New List(Of Integer))

            ' Position 20 again holds 323, with 600 as the third field and 14 as the last.
            Disciplinas.Add("323" & "#" & 20 & "#" & 600 & "##" & 14)
            'UFCD Transversal Empreendedorismo
            'UFCD Transversal Plano de Carreira
            'UFCD Transversal Gestão
            PKModulosPorDisciplina = New List(Of Integer) From {
                    PkModuloEmpreendedorismoIAC,
                    PkModuloPlanoCarreiraIAC,
                    PkModuloGestaoIAC
                }
            ' Twenty keys now match the twenty lines in Disciplinas.
            PKModulosDisciplina.Add(323, PKModulosPorDisciplina)

            '########################## A Não Corrigir ######################################
            PKCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, Disciplinas, PKModulosDisciplina, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", _LogVersao)

            'Acrescenta a UFCD
            strSql = "UPDATE C_Curso SET " & _
                  "AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', " & _
                  "CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', " & _
                  "CursoOficial = 1, " & _
                  "CodigoInternoCurso = " & CodigoInternoNovoCurso & " " & _
                    "WHERE (PK_Curso = " & PKCurso & ")"
            ' Stamps the second course with '212', '212002', CursoOficial = 1 and 90116 in the
            ' same columns the first builder fills.
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, strSql, SQL.EmptyParam)
            '################################################################################
        End If

    End Sub


End Class
