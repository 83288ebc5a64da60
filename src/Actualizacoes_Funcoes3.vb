' Creates one course, together with the disciplines and curricular modules that make it up, but
' only when no course with the same name, starting year, duration, teaching system and teaching
' level exists yet. The routine builds two collections side by side. One is a list with a
' "#"-separated descriptor string for each discipline. The other is a dictionary that maps each
' discipline id to an ordered list of module ids. Most disciplines use literal ids, and four are
' created on the spot through CriaNovaDisciplina; module ids are either literal values, looked up
' by internal code, or created first and then looked up. Both collections are then handed to
' Actualizacoes_Funcoes.CriaNovoCurso, which receives the whole structure in one call.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports SubSonic
Imports System.Web
Imports System.ServiceModel.Web
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Linq
Imports System.Collections.Generic
Imports GalmelioMais.Core

Partial Public Class Actualizacoes_Funcoes3

#Region "CRIAR NOVO CURSO"
    ''' <summary>
    ''' Runs in one pass with no return value: an existence query on the provider's default
    ''' connection decides between doing nothing and building and submitting the full course.
    ''' NomeProvider selects the SubSonic data service whose connection string the check uses, and
    ''' it is passed on to CriaNovoCurso. The discipline and module creation calls in between do not
    ''' receive it.
    ''' </summary>
    Public Shared Sub CriaNovoCursoInstrumentistaJazz20112012(ByVal NomeProvider As String)
        ' Holds one descriptor string per discipline, 20 in all, added in the order their second
        ' field runs, 1 to 20.
        Dim LstDisciplinaModulos As New List(Of String)
        ' Rebound to a fresh list before each discipline block, because the dictionary below
        ' stores a reference to whichever list object is current when Add is called.
        Dim LstModulosCurriculares As New List(Of Integer)
        ' Maps a discipline id to its module list; each key equals the first "#"-field of the
        ' matching descriptor string.
        Dim LstModulos As New Dictionary(Of Integer, List(Of Integer))
        ' Starts at 0 and is read only after CriaNovaDisciplina has assigned it, in the four
        ' blocks that create their discipline.
        Dim FK_Disciplina As Integer = 0

        ' These five values are used twice, in the existence query and again in the CriaNovoCurso
        ' call, so they must stay identical; if they diverged, the check would never find the
        ' created course and each run would build another one.
        Dim Nome As String = "Instrumentista de Jazz (A Partir De 2011/2012)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2
        Dim FK_NivelEnsino As Integer = 5


        'Verifica se já Existe
        Dim sSQL As String = ""
        ' Only the course key is selected; whether any row comes back is all the branch below
        ' needs.
        sSQL = "SELECT PK_Curso "
        sSQL &= "FROM C_Curso "
        ' The name is placed between single quotes and the four integers are inlined as text, so
        ' the WHERE clause matches only on all five columns together.
        sSQL &= "WHERE (Nome = '" & Nome & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND (FK_NivelEnsino = " & FK_NivelEnsino & ") "
        ' Grouping by the key collapses repeated rows for the same course, so the row count
        ' reflects distinct matching courses.
        sSQL &= "GROUP BY PK_Curso"
        ' SQL.Q receives the default connection string of the named provider and an empty
        ' parameter set, because every value is already inside the SQL text.
        Dim Tabela As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQL, SQL.EmptyParam)

        ' Any nonzero row count leaves the method with nothing created; only the Else branch
        ' touches the database further, so a second run after success is a no-op.
        If Tabela.Rows.Count <> 0 Then
            'Ja Existe criado
        Else
            'Não existe
            '1 - Cria Disciplinas Com Módulos

            '----------------------------------------------------------
            ' - Disciplina "Formação Musical"
            '---------------------------------------------------------- 
            LstDisciplinaModulos.Add("578" & "#" & 1 & "#" & "320" & "##" & "13")

            'ADICIONA OS MÓDULOS CURRICULARES À DISCIPLINA
            With LstModulosCurriculares
                ' The descriptor added just above, "578" & "#" & 1 & "#" & "320" & "##" & "13",
                ' concatenates to "578#1#320##13"; split on "#" that gives five fields, with the
                ' fourth empty. Blocks with "21" in that position give "401#2#220#21#13" instead.
                .Add(1)
                .Add(2)
                .Add(3)
                .Add(4)
                .Add(5)
                .Add(6)
                .Add(7)
                .Add(8)
                .Add(9)
                .Add(10)
                .Add(11)
                ' These values go into the list as they stand, with no lookup, unlike the blocks
                ' that resolve ids through DaIDModuloPeloCodigoInterno.
                .Add(12)
            End With
            'ADICIONA OS GRUPOS DE DISCIPLINA COM OS MÓDULOS CURRICULARES
            LstModulos.Add(578, LstModulosCurriculares)


            '----------------------------------------------------------
            ' - Disciplina 2 "História e Técnicas de JAzz"
            '---------------------------------------------------------- 
            LstDisciplinaModulos.Add("401" & "#" & 2 & "#" & "220" & "#" & "21" & "#" & "13")
            ' A new list rather than Clear(): clearing the shared object would also empty the list
            ' already stored under key 578.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
                ' Each element is whatever DaIDModuloPeloCodigoInterno returns for the internal
                ' code, so the module order is the order of these calls, 4325 through 4330.
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
            End With
            ' Key 401 repeats the first field of the descriptor string; Dictionary.Add throws
            ' ArgumentException if a key is already present, which would end the method before
            ' CriaNovoCurso runs.
            LstModulos.Add(401, LstModulosCurriculares)

            '----------------------------------------------------------
            ' - Disciplina  3 "Teoria e Análise de JAzz"
            '---------------------------------------------------------- 
            LstDisciplinaModulos.Add("333" & "#" & 3 & "#" & "220" & "#" & "21" & "#" & "13")
            ' Codes 4331 to 4336 follow directly after those of discipline 401.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
            End With
            LstModulos.Add(333, LstModulosCurriculares)

            '----------------------------------------------------------
            ' - Disciplina 4 "Type of Jazz"  
            '--------------------------------------------------------- 
            LstDisciplinaModulos.Add("275" & "#" & 4 & "#" & "220" & "#" & "21" & "#" & "13")
            ' This block resolves codes 4343 to 4348, while the next one resolves 4337 to 4342, so
            ' the codes do not ascend across the descriptor order.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
            End With
            LstModulos.Add(275, LstModulosCurriculares)


            '----------------------------------------------------------
            ' - Disciplina "People of Jazz"
            '---------------------------------------------------------- 
            LstDisciplinaModulos.Add("20" & "#" & 5 & "#" & "220" & "#" & "21" & "#" & "13")
            ' Discipline 20 is the fifth descriptor and receives the codes 4337 to 4342 skipped by
            ' the previous block.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
            End With
            LstModulos.Add(20, LstModulosCurriculares)


            '----------------------------------------------------------
            ' - Disciplina "Conjunto de Jazz"
            '----------------------------------------------------------  
            LstDisciplinaModulos.Add("399" & "#" & 6 & "#" & "220" & "#" & "21" & "#" & "13")
            ' Like the first block, literal values 89 to 97 are stored without any lookup.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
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
            LstModulos.Add(399, LstModulosCurriculares)


            '----------------------------------------------------------
            ' - Disciplina "Combo"
            '---------------------------------------------------------- 
            LstDisciplinaModulos.Add("331" & "#" & 7 & "#" & "220" & "#" & "21" & "#" & "13")
            ' Literal values 98 to 106 continue the run left off by the previous block.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
                .Add(98)
                .Add(99)
                .Add(100)
                .Add(101)
                .Add(102)
                .Add(103)
                .Add(104)
                .Add(105)
                .Add(106)
            End With
            LstModulos.Add(331, LstModulosCurriculares)


            '----------------------------------------------------------
            ' - Disciplina :"Combo"
            '---------------------------------------------------------- 
            LstDisciplinaModulos.Add("274" & "#" & 8 & "#" & "220" & "#" & "21" & "#" & "13")
            ' Nine codes, 5010 to 5018, are resolved for key 274, the eighth descriptor.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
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
            LstModulos.Add(274, LstModulosCurriculares)


            '----------------------------------------------------------
            ' - Disciplina "Conjunto de Jazz"
            '---------------------------------------------------------- 
            LstDisciplinaModulos.Add("17" & "#" & 9 & "#" & "220" & "#" & "21" & "#" & "13")
            ' The codes 5001 to 5009 resolved here sit just below those of the previous block,
            ' although this descriptor comes later.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
            End With
            LstModulos.Add(17, LstModulosCurriculares)


            '-------------------------------------------------------------
            ' ---------------  DISCIPLINA ESCOLHAS --------------
            '-------------------------------------------------------------
            LstDisciplinaModulos.Add("63" & "#" & 10 & "#" & "220" & "##" & "13")
            ' The "##" in this descriptor gives "63#10#220##13", with an empty fourth field, like
            ' the first discipline's.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
                .Add(107)
                .Add(108)
                .Add(109)
                .Add(110)
                .Add(111)
                .Add(112)
            End With
            LstModulos.Add(63, LstModulosCurriculares)


            '----------------------------------------------------------
            ' - Disciplina "Combo / Formação Musical / História e Técnicas de Jazz"
            '---------------------------------------------------------- 
            LstDisciplinaModulos.Add("241" & "#" & 11 & "#" & "140" & "##" & "13")
            ' List(Of Integer) keeps insertion order, so 126, 127 and 128 precede 125 in the list
            ' stored under key 241 and passed on.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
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
            LstModulos.Add(241, LstModulosCurriculares)

            '-------------------------------------------------------------
            ' ---------------  DISCIPLINA Educação Musical------ --------------
            '-------------------------------------------------------------
            LstDisciplinaModulos.Add("810" & "#" & 12 & "#" & "100" & "##" & "13")
            ' Codes 2929 to 2934 are resolved for key 810, the twelfth descriptor.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
            End With
            LstModulos.Add(810, LstModulosCurriculares)


            '-------------------------------------------------------------
            ' ---------------  DISCIPLINA ENSEMBLE GERAL DE PERCUSSÃO--------------
            '-------------------------------------------------------------
            LstDisciplinaModulos.Add("376" & "#" & 13 & "#" & "200" & "##" & "6")
            ' From this descriptor on, the last field changes: "376#13#200##6" and the next one
            ' end in "6", while later ones end in "14".
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5142))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5143))
                ' Codes 1939 and 1944 sit among the 51xx codes in this list, and their positions
                ' are kept exactly as written.
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1939))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5144))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5145))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5146))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5147))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1944))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5148))

            End With
            LstModulos.Add(376, LstModulosCurriculares)

            '-------------------------------------------------------------
            ' ---------------  DISCIPLINA HARMONIA IMPROVISAÇÃO E ARRANJO ------------
            '-------------------------------------------------------------
            LstDisciplinaModulos.Add("876" & "#" & 14 & "#" & "150" & "##" & "6")
            ' Seven codes, 5184 to 5190, are resolved for key 876.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5184))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5185))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5186))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5187))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5188))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5189))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5190))

            End With
            LstModulos.Add(876, LstModulosCurriculares)


            '-------------------------------------------------------------
            ' ---------------  DISCIPLINA HARMONIA PIANO E COMBO ------------
            '-------------------------------------------------------------
            LstDisciplinaModulos.Add("877" & "#" & 15 & "#" & "150" & "##" & "14")
            ' The first seven codes repeat those of key 876, so both disciplines end up with the
            ' same module ids; they are still separate list objects, and changing one does not
            ' change the other.
            LstModulosCurriculares = New List(Of Integer)
            With LstModulosCurriculares
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5184))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5185))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5186))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5187))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5188))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5189))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5190))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5191))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5192))
                ' Code 5565 is appended last, after 5191 and 5192, making ten entries for key 877.
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5565))
            End With
            LstModulos.Add(877, LstModulosCurriculares)


            '----------------------------------------------------------
            ' - Disciplina "Instrumento - Jazz"
            '----------------------------------------------------------

            FK_Disciplina = Actualizacoes_Funcoes.CriaNovaDisciplina("Instrumento - Jazz", "Inst. Jz", "")
            ' Here the descriptor starts with the id returned by CriaNovaDisciplina instead of a
            ' literal; if it returned 900, the string would be "900#16#300##14".
            LstDisciplinaModulos.Add(FK_Disciplina & "#" & 16 & "#" & "300" & "##" & "14")
            ' The list is allocated before the module creation calls, but it is filled only by the
            ' lookups further down.
            LstModulosCurriculares = New List(Of Integer)

            ' The fifth argument, 5672 here, is the internal code that the lookups below search
            ' for, so each creation must run before its lookup. No discipline is passed, so the
            ' module is linked to this discipline only through the dictionary entry.
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Jazz nos anos 20 e 30 (Blues, Dixieland)", 50, 5672, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Jazz nos anos 40 e 50 (Bebop)", 50, 5673, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Jazz nos anos 40 e 50 (Bebop e Cool)", 50, 5674, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Jazz nos anos 60 (Hard Bop)", 50, 5675, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Jazz a partir dos anos 70 (Electric Jazz, Jazz-Fusão, Latin-Jazz)", 50, 5676, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Jazz a partir dos anos 70 (Free Jazz)", 25, 5677, "")
            ' Seven creations, codes 5672 to 5678, match the seven lookups that follow one for
            ' one.
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Módulo Opcional", 25, 5678, "")

            'ADICIONA OS MÓDULOS CURRICULARES À DISCIPLINA
            With LstModulosCurriculares
                ' If these lookups moved above the creation calls, codes 5672 to 5678 would not
                ' yet exist when they are resolved.
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5672))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5673))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5674))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5675))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5676))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5677))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5678))
            End With
            'ADICIONA OS GRUPOS DE DISCIPLINA COM OS MÓDULOS CURRICULARES
            LstModulos.Add(FK_Disciplina, LstModulosCurriculares)


            '-------------------------------------------------------------
            ' ---------------  DISCIPLINA Combo------ --------------
            '-------------------------------------------------------------
            FK_Disciplina = Actualizacoes_Funcoes.CriaNovaDisciplina("Combo", "Combo", "")
            ' FK_Disciplina is overwritten here, which is harmless because the previous id has
            ' already gone into both its descriptor string and its dictionary key.
            LstDisciplinaModulos.Add(FK_Disciplina & "#" & 17 & "#" & "230" & "##" & "14")
            LstModulosCurriculares = New List(Of Integer)
            ' Nine modules are created with codes 5679 to 5687, continuing directly from the
            ' previous discipline's last code.
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Blues e Dixieland", 25, 5679, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Bebop (Básico)", 25, 5680, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Bebop (Avançado)", 25, 5681, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Cool", 25, 5682, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Hard Bop (Básico)", 25, 5683, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Hard Bop (Avançado)", 25, 5684, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Latin-JAzz, Electric-Jazz, Jazz-Fusão", 30, 5685, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Free Jazz", 25, 5686, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Funcionamento e Dinâmicas de Grupo", 25, 5687, "")


            ' The nine lookups follow the same order as the nine creations, so module order
            ' matches the first argument, 1 to 9.
            With LstModulosCurriculares
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5679))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5680))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5681))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5682))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5683))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5684))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5685))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5686))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5687))

            End With

            'ADICIONA OS GRUPOS DE DISCIPLINA COM OS MÓDULOS CURRICULARES
            LstModulos.Add(FK_Disciplina, LstModulosCurriculares)

            '-------------------------------------------------------------
            ' ---------------  DISCIPLINA Orquestra de Jazz e Naipe------ --------------
            '-------------------------------------------------------------
            FK_Disciplina = Actualizacoes_Funcoes.CriaNovaDisciplina("Orquestra de Jazz e Naipe", "O.J.N.", "")
            ' Descriptor 18 carries the id of the newly created discipline and the value "350".
            LstDisciplinaModulos.Add(FK_Disciplina & "#" & 18 & "#" & "350" & "##" & "14")
            LstModulosCurriculares = New List(Of Integer)

            ' Fourteen modules are created, codes 5688 to 5701, and numbered 1 to 14 in the first
            ' two arguments.
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Swing (Orquestra de Jazz) - Básico", 25, 5688, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Jazz-Fusão (Orquestra de Jazz) - Básico", 25, 5689, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Jazz Contemporâneo (Orquestra de Jazz) - Básico", 25, 5690, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Swing (Orquestra de Jazz) - Intermédio", 25, 5691, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Jazz-Fusão (Orquestra de Jazz) - Intermédio", 25, 5692, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Jazz Contemporâneo (Orquestra de Jazz) - Intermédio", 25, 5693, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Swing (Orquestra de Jazz) - Avançado", 25, 5694, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Jazz-Fusão (Orquestra de Jazz) - Avançado", 25, 5695, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "JAzz Contemporâneo (Orquestra de Jazz) - Avançado", 25, 5696, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Swing/Jazz-Fusão (Naipe) - Básico", 25, 5697, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Jazz-Fusão/Jazz Contemporâneo (Naipe) - Básico", 25, 5698, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Swing/Jazz-Fusão (Naipe) - Intermédio", 25, 5699, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(13, "13", "Jazz-Fusão/Jazz Contemporâneo (Naipe) - Intermédio", 25, 5700, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(14, "14", "Swing/Jazz-Fusão/Jazz Contemporâneo (Naipe) - Avançado", 25, 5701, "")

            ' Fourteen lookups mirror the fourteen creations in the same order.
            With LstModulosCurriculares
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5688))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5689))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5690))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5691))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5692))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5693))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5694))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5695))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5696))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5697))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5698))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5699))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5700))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5701))
            End With
            LstModulos.Add(FK_Disciplina, LstModulosCurriculares)


            '-------------------------------------------------------------
            ' ---------------  DISCIPLINA Técnicas de Improvisação------ --------------
            '-------------------------------------------------------------
            FK_Disciplina = Actualizacoes_Funcoes.CriaNovaDisciplina("Técnicas de Improvisação", "T. Imp.", "")
            ' Descriptor 19 follows the same pattern, again using the freshly returned
            ' FK_Disciplina.
            LstDisciplinaModulos.Add(FK_Disciplina & "#" & 19 & "#" & "300" & "##" & "14")
            LstModulosCurriculares = New List(Of Integer)
            ' Twelve modules, codes 5702 to 5713, continue the sequence right after 5701.
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(1, "1", "Improvisação Estilística - Blues e Dixieland", 25, 5702, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(2, "2", "Treino Auditivo - Básico", 25, 5703, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(3, "3", "Improvisação Estilística - Bebop Básico", 25, 5704, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(4, "4", "Harmonia Jazz - Básico", 25, 5705, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(5, "5", "Improvisação Estilística - Bebop Avançado", 25, 5706, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(6, "6", "Treino Auditivo - Intermédio", 25, 5707, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(7, "7", "Improvisação Estilística - Hard Bop", 25, 5708, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(8, "8", "Harmonia Jazz - Intermédio", 25, 5709, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(9, "9", "Improvisação Estilística - Jazz-Fusão e Free Jazz", 25, 5710, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(10, "10", "Treino Auditivo - Avançado", 25, 5711, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(11, "11", "Improvisação Estilística - Jazz Contemporâneo", 25, 5712, "")
            Actualizacoes_Funcoes.CriaNovoModuloCurricular(12, "12", "Harmonia Jazz - Avançado", 25, 5713, "")

            ' Twelve lookups resolve exactly the codes created just above.
            With LstModulosCurriculares
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5702))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5703))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5704))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5705))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5706))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5707))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5708))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5709))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5710))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5711))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5712))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5713))
            End With
            ' If CriaNovaDisciplina returned an id already used as a key, Add would throw before
            ' CriaNovoCurso. Disciplines and modules created up to that point are not undone by
            ' anything in this method.
            LstModulos.Add(FK_Disciplina, LstModulosCurriculares)


            '-------------------------------------------------------------
            ' ---------------  DISCIPLINA ENSEMBLE DE JAZZ------------
            '-------------------------------------------------------------
            LstDisciplinaModulos.Add("323" & "#" & 20 & "#" & "420" & "##" & "14")
            ' The last descriptor, "323#20#420##14", closes the ordinal run at 20.
            LstModulosCurriculares = New List(Of Integer)

            ' Only three codes, 4871 to 4873, are resolved, the shortest module list in the
            ' course.
            With LstModulosCurriculares
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872))
                .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873))

            End With
            ' After this entry the dictionary holds 20 keys, one per descriptor. The next
            ' statement passes both collections, the provider name and the same five course values
            ' used in the existence query to CriaNovoCurso, together with the number 212212 and
            ' two text arguments that are forwarded unchanged.
            LstModulos.Add(323, LstModulosCurriculares)

            ''===============================================================

            Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, Nome, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, LstDisciplinaModulos, LstModulos, 212212, "Portaria nº 888/2004 de 21 de Julho", "")

        End If

    End Sub

#End Region

End Class
