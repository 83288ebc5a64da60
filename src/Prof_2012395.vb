' Adds one official technical course to the database together with its subjects and their module
' lists, then conditionally runs a creation step for UFCD area 541. Run passes the school key to
' the inherited MotherRun. ChildRun first calls the course builder and then queries
' C_Cursos_UFCD_Profissional for area 541. The course builder leaves without writing if a matching
' course already exists or if any of four special subject keys cannot be found. Otherwise it hands
' a list of '#'-separated subject strings and a dictionary from subject key to module ids to
' Actualizacoes_Funcoes.CriaNovoCurso, then updates the returned course row with its official
' codes.
Imports System.Data
Imports UpdatesProfissional
Imports SubSonic
Imports GalmelioDLL.Actualizacoes
Imports GalmelioDLL
Imports GalmelioMais.Core

''' <summary>
''' Update step tagged "2012.395"; it gets its run sequence from AtualizacaoHelper and is exposed to
''' callers through IUpdateBD.
''' </summary>
Friend Class Prof_2012395
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Sub New()

    End Sub

    ''' <summary>
    ''' pkEscola is not read here, so both steps act on whatever database the SubSonic provider's
    ''' default connection points to.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' Every DataService lookup in this class and the builder resolves its connection string
        ' from this provider name.
        Dim nomeProvider As String = "SubSonicProvider"

        'Criar Novo Curso
        CriaNovoCursoTecnicoIndustriasAlimentares(nomeProvider, 90092, 541, 541354)

        'Criar novo modulo de UFCD
        Dim sqlVerificaAreaCriada As String = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '541')"
        ' SQL.Q runs the SELECT against the provider's default connection and returns the rows as
        ' a DataTable.
        Dim dtAreaUFCD541 As DataTable = SQL.Q(DataService.GetInstance(nomeProvider).DefaultConnectionString, sqlVerificaAreaCriada, SQL.EmptyParam)
        ' The area creation runs only when the query returns at least one row with CodigoArea
        ' '541'; with no rows ChildRun ends after the course step. This class's Version() is
        ' passed along, so the call receives "2012.395".
        If dtAreaUFCD541.Rows.Count <> 0 Then
            AREA_UFCD_541_V1.CriaAreaUFCD_541_V1(nomeProvider, Version())
        End If
    End Sub

    ''' <summary>
    ''' Builds the subject list and the per-subject module lists, creates the course once, then
    ''' stamps its official codes. Each string in DisciplinasNovoCurso has fields separated by
    ''' '#'. The first field is the subject key, which must match the key used in
    ''' ModulosDisciplinas. The second field numbers the entries 1 to 20 in the order they are
    ''' added.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoIndustriasAlimentares(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)
        Dim DisciplinasNovoCurso As New List(Of String)
        Dim ModelosAvaliacao As New List(Of Integer)
        Dim ModulosDisciplinas As New Dictionary(Of Integer, List(Of Integer))
        Dim contadorDisciplinas As Integer = 0

        ' These five values are used both in the duplicate check below and in the CriaNovoCurso
        ' call, so they must stay identical in both places or the check will not find the course
        ' it created. The name is placed between single quotes in the SQL text and must match the
        ' stored Nome exactly.
        Dim nomeCurso As String = "Técnico de Industrias Alimentares (A Partir De 2015/2016)"
        Dim anoInicial As Integer = 10
        Dim duracao As Integer = 3
        Dim pkSistemaEnsino As Integer = 2
        Dim pkNivelEnsino As Integer = 5

        ' Looks up the keys of four special subjects by negative codes. A result of 0 for any of
        ' them makes the method exit before CriaNovoCurso, so no course is created in that case.
        Dim pkDisciplinaUFCD As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim pkDisciplinaVocacional As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim pkDisciplinaCultura As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim pkDisciplinaFCT As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' Module ids for three internal codes. They are held until the end, where they become the
        ' modules of subject 323.
        Dim idModuloUFCDFormacaoBase As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim idModuloUFCDFormacaoGeral As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim idModuloUFCDFormacaoEspecifica As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)


        Dim sqlVerificaCurso As String = ""
        sqlVerificaCurso = "SELECT PK_Curso "
        sqlVerificaCurso += "FROM C_Curso "
        ' A course counts as existing only when all five attributes match. GROUP BY PK_Curso
        ' returns each matching key once.
        sqlVerificaCurso += "WHERE (Nome = '" & nomeCurso & "') AND (AnoInicial = " & anoInicial & ") AND (Duracao = " & duracao & ") AND (FK_SistemaEnsino = " & pkSistemaEnsino & ") AND (FK_NivelEnsino = " & pkNivelEnsino & ") "
        sqlVerificaCurso += "GROUP BY PK_Curso"
        Dim dtVerificaCursos As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sqlVerificaCurso, SQL.EmptyParam)
        ' Any match ends the method before anything is written, so running the step again does not
        ' create a second copy of the course.
        If dtVerificaCursos.Rows.Count <> 0 Then
            Exit Sub
        End If


        'INTRODUÇÃO A ECONOMIA
        DisciplinasNovoCurso.Add("578#1#320##13")
        ' The first field of each subject string is also its dictionary key. For example,
        ' "578#1#320##13" splits on '#' into "578", "1", "320", "" and "13". Here the fourth field
        ' is empty, while most of the following subjects carry 21 in that position.
        With ModulosDisciplinas
            Dim lista As New List(Of Integer)
            lista.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6086))
            lista.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6087))
            lista.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6088))
            lista.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6089))
            lista.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6090))
            lista.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6091))
            lista.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6092))
            lista.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6093))
            lista.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(6094))
            ' Dictionary.Add throws ArgumentException on a repeated key, so each subject key may
            ' appear only once. That includes the keys looked up at run time further down.
            .Add(578, lista)
        End With

        'MATEMÁTICAS APLICADAS
        DisciplinasNovoCurso.Add("399#2#220#21#13")
        ' These numbers go into the list as they are, without the DaIDModuloPeloCodigoInterno
        ' lookup that other subjects use.
        Dim listaAux As New List(Of Integer)
        listaAux.Add(89)
        listaAux.Add(90)
        listaAux.Add(91)
        listaAux.Add(92)
        listaAux.Add(93)
        listaAux.Add(94)
        listaAux.Add(95)
        listaAux.Add(96)
        listaAux.Add(97)
        ModulosDisciplinas.Add(399, listaAux)

        'TECNOLOGIA DE PROCESSOS
        DisciplinasNovoCurso.Add("331#3#220#21#13")
        Dim listaAux2 As New List(Of Integer)
        listaAux2.Add(98)
        listaAux2.Add(99)
        listaAux2.Add(100)
        listaAux2.Add(101)
        listaAux2.Add(102)
        listaAux2.Add(103)
        listaAux2.Add(104)
        listaAux2.Add(105)
        listaAux2.Add(106)
        ModulosDisciplinas.Add(331, listaAux2)

        'QUÍMICA E FÍSICA DOS ALIMENTOS
        DisciplinasNovoCurso.Add("274#4#220#21#13")
        Dim listaAux3 As New List(Of Integer)
        ' Each module costs one lookup call, and the list keeps the modules in the order the calls
        ' are made.
        listaAux3.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
        listaAux3.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
        listaAux3.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
        listaAux3.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
        listaAux3.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
        listaAux3.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
        listaAux3.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
        listaAux3.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
        listaAux3.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
        ModulosDisciplinas.Add(274, listaAux3)


        'MATÉRIAS-PRIMAS E TRANSFORMAÇÃO ALIMENTAR
        DisciplinasNovoCurso.Add("17#5#220#21#13")
        ' Key 17 has no relation to the order field 5 in its string. Only the first field has to
        ' match the dictionary key.
        Dim listaAux4 As New List(Of Integer)
        listaAux4.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
        listaAux4.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
        listaAux4.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
        listaAux4.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
        listaAux4.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
        listaAux4.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
        listaAux4.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
        listaAux4.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
        listaAux4.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
        ModulosDisciplinas.Add(17, listaAux4)


        'CONDIÇÕES FÍSICAS E REQUISITOS LEGAIS
        DisciplinasNovoCurso.Add("401#6#220#21#13")
        Dim listaAux5 As New List(Of Integer)
        listaAux5.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
        listaAux5.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
        listaAux5.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
        listaAux5.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
        listaAux5.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
        listaAux5.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        ModulosDisciplinas.Add(401, listaAux5)

        'BASES DE HIGIENE E SANEAMENTO
        DisciplinasNovoCurso.Add("333#7#220#21#13")
        Dim listaAux6 As New List(Of Integer)
        listaAux6.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
        listaAux6.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
        listaAux6.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
        listaAux6.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
        listaAux6.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
        listaAux6.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        ModulosDisciplinas.Add(333, listaAux6)

        'TECNOLOGIA DAS CARNES E DOS PEIXES
        DisciplinasNovoCurso.Add("275#8#220#21#13")
        Dim listaAux7 As New List(Of Integer)
        listaAux7.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
        listaAux7.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
        listaAux7.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
        listaAux7.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
        listaAux7.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
        listaAux7.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        ModulosDisciplinas.Add(275, listaAux7)


        'TECNOLOGIA DOS OVOS E DO LEITE E DERIVADOS
        DisciplinasNovoCurso.Add("20#9#220#21#13")
        Dim listaAux8 As New List(Of Integer)
        listaAux8.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
        listaAux8.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
        listaAux8.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
        listaAux8.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
        listaAux8.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
        listaAux8.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        ModulosDisciplinas.Add(20, listaAux8)

        'MATEMÁTICA II
        DisciplinasNovoCurso.Add("63#10#220##13")
        Dim listaAux9 As New List(Of Integer)
        listaAux9.Add(107)
        listaAux9.Add(108)
        listaAux9.Add(109)
        listaAux9.Add(110)
        listaAux9.Add(111)
        listaAux9.Add(112)
        ModulosDisciplinas.Add(63, listaAux9)

        'TIC Iniciação - Carga horária: 100
        DisciplinasNovoCurso.Add("810#11#100##13")
        Dim listaAux10 As New List(Of Integer)
        listaAux10.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
        listaAux10.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
        listaAux10.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
        listaAux10.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
        listaAux10.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
        listaAux10.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        ModulosDisciplinas.Add(810, listaAux10)

        ' The third field varies between subjects (320, 220, 100, 140, 150, 200, 0, 600), and this
        ' entry carries 140.
        DisciplinasNovoCurso.Add("241#12#140##13")
        Dim listaAux11 As New List(Of Integer)
        listaAux11.Add(113)
        listaAux11.Add(114)
        listaAux11.Add(115)
        listaAux11.Add(116)
        listaAux11.Add(117)
        listaAux11.Add(118)
        listaAux11.Add(119)
        listaAux11.Add(120)
        listaAux11.Add(121)
        listaAux11.Add(122)
        listaAux11.Add(123)
        listaAux11.Add(124)
        ' Lists keep insertion order, so 126, 127 and 128 come before 125 in this subject's module
        ' list.
        listaAux11.Add(126)
        listaAux11.Add(127)
        listaAux11.Add(128)
        listaAux11.Add(125)
        ModulosDisciplinas.Add(241, listaAux11)

        ' From this entry on, the fifth field is 6 instead of 13, up to the four special subjects,
        ' which use 14.
        DisciplinasNovoCurso.Add("81#13#150##6")
        Dim listaAux12 As New List(Of Integer)
        listaAux12.Add(1954)
        listaAux12.Add(1955)
        listaAux12.Add(1956)
        listaAux12.Add(1957)
        listaAux12.Add(1958)
        listaAux12.Add(1959)
        listaAux12.Add(1960)
        listaAux12.Add(1961)
        ModulosDisciplinas.Add(81, listaAux12)

        DisciplinasNovoCurso.Add("316#14#150##6")
        Dim listaAux13 As New List(Of Integer)
        ' Holds 27 lookups in total: codes 2904 to 2906 followed by 4875 to 4898, in that order.
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897))
        listaAux13.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898))
        ModulosDisciplinas.Add(316, listaAux13)

        ' Sixteen direct values from 20 to 35, added without a lookup.
        DisciplinasNovoCurso.Add("461#15#200##6")
        Dim listaAux14 As New List(Of Integer)
        listaAux14.Add(20)
        listaAux14.Add(21)
        listaAux14.Add(22)
        listaAux14.Add(23)
        listaAux14.Add(24)
        listaAux14.Add(25)
        listaAux14.Add(26)
        listaAux14.Add(27)
        listaAux14.Add(28)
        listaAux14.Add(29)
        listaAux14.Add(30)
        listaAux14.Add(31)
        listaAux14.Add(32)
        listaAux14.Add(33)
        listaAux14.Add(34)
        listaAux14.Add(35)
        ModulosDisciplinas.Add(461, listaAux14)


        ' The four special subjects are checked one at a time. A zero key ends the method, and any
        ' entries already added are simply discarded because nothing has been saved yet.
        If pkDisciplinaUFCD = 0 Then
            Exit Sub
        End If

        ' The looked-up key is turned into text to form the first field, so "#16#0##14" follows
        ' it. The empty list gives this subject no modules.
        DisciplinasNovoCurso.Add(pkDisciplinaUFCD & "#16#0##14")
        ModulosDisciplinas.Add(pkDisciplinaUFCD, New List(Of Integer))

        ' Same rule as above: stop before creating anything if this subject key was not found.
        If pkDisciplinaVocacional = 0 Then
            Exit Sub
        End If

        ' Order field 17. A third field of 0 and an empty module list, like the previous special
        ' subject.
        DisciplinasNovoCurso.Add(pkDisciplinaVocacional & "#17#0##14")
        ModulosDisciplinas.Add(pkDisciplinaVocacional, New List(Of Integer))

        ' Same zero-key exit for the third special subject.
        If pkDisciplinaCultura = 0 Then
            Exit Sub
        End If

        DisciplinasNovoCurso.Add(pkDisciplinaCultura & "#18#0##14")
        ModulosDisciplinas.Add(pkDisciplinaCultura, New List(Of Integer))

        ' Last zero-key check. After this, all twenty entries are certain to be added.
        If pkDisciplinaFCT = 0 Then
            Exit Sub
        End If
        ' Order field 19. If this key equals any fixed key used above, the following Add throws on
        ' the duplicate key.
        DisciplinasNovoCurso.Add(pkDisciplinaFCT & "#19#0##14")
        ModulosDisciplinas.Add(pkDisciplinaFCT, New List(Of Integer))


        'FORMAÇÃO CIVICA
        DisciplinasNovoCurso.Add("323#20#600##14")
        ' Module ids come from the three lookups made at the top of the method. The lookup results
        ' are not checked, so any value they return is used as is.
        Dim listaAux15 As New List(Of Integer)
        listaAux15.Add(idModuloUFCDFormacaoBase)
        listaAux15.Add(idModuloUFCDFormacaoGeral)
        listaAux15.Add(idModuloUFCDFormacaoEspecifica)
        ModulosDisciplinas.Add(323, listaAux15)

        'Criação do Curso Tecnico Industrias Alimentares
        Dim pkNovoCurso As Integer = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, nomeCurso, anoInicial, duracao, pkSistemaEnsino, pkNivelEnsino, DisciplinasNovoCurso, ModulosDisciplinas, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012395")

        ' Reuses the query variable for the UPDATE on the key returned by CriaNovoCurso. With
        ' ChildRun's arguments this sets AreaFormacaoUFCD '541', CodigoReferenciaUFCD '541354',
        ' CursoOficial 1 and CodigoInternoCurso 90092. The two area codes are written as quoted
        ' text, while the internal code is written as a number.
        sqlVerificaCurso = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkNovoCurso & ")"
        ' SQL.X executes the statement on the same default connection and does not read back any
        ' rows.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, sqlVerificaCurso, SQL.EmptyParam)


    End Sub


    ''' <summary>
    ''' Also passed by ChildRun to the area 541 creation, so both record the same version string.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.395"
    End Function
    ''' <summary>
    ''' Fixed timestamp required by IUpdateBD; it is rebuilt from constants on every read.
    ''' </summary>
    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2017, 9, 4, 16, 40, 0)
        End Get
    End Property

    ''' <summary>
    ''' The interface entry point adds nothing of its own and hands the school key straight to the
    ''' base class's MotherRun.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MyBase.MotherRun(pkEscola)
    End Sub
End Class
