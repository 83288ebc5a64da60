' Adds two vocational course definitions to the database and then a UFCD area, skipping a course
' when a matching C_Curso row already exists. Run hands control to the base MotherRun. ChildRun
' calls the two course builders and then UpdatesProfissional.AREA_UFCD_812_V2.CriaAreaUFCD_812_V2
' with this step's Version string. Each builder first checks for an existing course. It then
' assembles an ordered list of '#'-delimited discipline records and a dictionary from the first
' field of each record to its module IDs, and passes both to CriaNovoCurso. Finally it stamps the
' new row with UFCD codes and an internal course code through a direct UPDATE.
Imports System.Data
Imports System.Data.SqlClient
Imports GalmelioMais.Core.Modelos.Estatica
Imports GalmelioMais.Core.Modelos.Temporal
Imports SubSonic
Imports SubSonic.sqlquery
Imports GalmelioMais.Core
Imports System.Collections.Generic
Imports BriteRix.Actualizacoes_Funcoes2


''' <summary>
''' Overrides ChildRun and Version declared on AtualizacaoHelper and implements the IUpdateBD
''' members Run and CreatedOn; it keeps no fields, so every call works only on locals and the
''' provider it is given.
''' </summary>
Class Prof_2012331
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' pkEscola is not read here; each builder works against the connection of the
    ''' "SubSonicProvider" data service. The three numbers per course are the internal course code,
    ''' the UFCD area and the UFCD reference. For the first call they end up in the final UPDATE as
    ''' CodigoInternoCurso 90058, AreaFormacaoUFCD '521' and CodigoReferenciaUFCD '521323'.
    ''' </summary>
    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)

        CriaNovoCursoTecnicoSoldadura("SubSonicProvider", 90058, 521, 521323)
        CriaNovoCursoTecnicoAnimacaoTurismo("SubSonicProvider", 90059, 812, 8121010)

        ' Version() yields "2012.331", so the area step receives the same version identifier this
        ' class reports.
        UpdatesProfissional.AREA_UFCD_812_V2.CriaAreaUFCD_812_V2("SubSonicProvider", Version)

    End Sub

    ''' <summary>
    ''' Builds the full discipline and module layout for one course and creates it, unless the
    ''' course is already present or one of the four lookup-based disciplines cannot be resolved. In
    ''' either of those cases it returns without writing anything.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoSoldadura(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        Dim Disciplinas As New List(Of String)
        Dim lstModulos As New List(Of Integer)
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim fkGrupo As Integer = 0

        ' The same name feeds both the existence query and CriaNovoCurso, so both must stay
        ' identical for reruns to find the row. It is placed inside a single-quoted SQL literal as
        ' it stands, so it must not contain an apostrophe.
        Dim NomeCurso As String = "Técnico de Soldadura (A Partir De 2015/2016)"
        Dim anoLectivoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim fkSistemaEnsino As Integer = 2
        Dim fkNivelEnsino As Integer = 5

        ' These codes are looked up by GetPKDisciplinaPeloCodigoME to find the primary keys of
        ' four disciplines that every course ends with. A result of 0 is treated further down as
        ' not found.
        Const DisciplinaConcurso As Integer = -999991
        Const DisciplinaProfTecnica1 As Integer = -999992
        Const DisciplinaProfTecnica2 As Integer = -999993
        Const DisciplinaAEE As Integer = -999994

        Dim pkDisciplinaConcurso As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, DisciplinaConcurso)
        Dim pkDisciplinaProfTecnica1 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, DisciplinaProfTecnica1)
        Dim pkDisciplinaProfTecnica2 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, DisciplinaProfTecnica2)
        Dim pkDisciplinaAEE As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, DisciplinaAEE)

        ''Modulos Componente Prática
        Const componentePratica1 As Integer = 4871
        Const componentePratica2 As Integer = 4872
        Const componentePratica3 As Integer = 4873

        ' Resolved before the existence check, so these lookups run even when the method later
        ' returns early. Their results are used only as the modules of the last discipline, 323.
        Dim pkModuloPratica1 As Integer = DaIDModuloPeloCodigoInterno(componentePratica1)
        Dim pkModuloPratica2 As Integer = DaIDModuloPeloCodigoInterno(componentePratica2)
        Dim pkModuloPratica3 As Integer = DaIDModuloPeloCodigoInterno(componentePratica3)

        Dim LinhaSQL As String = ""

        ' Matches on name, starting year 10, duration 3, teaching system 2 and level 5 together. A
        ' course with the same name but a different value in any of these columns does not count
        ' as existing.
        LinhaSQL = "SELECT PK_Curso "
        LinhaSQL += "FROM C_Curso "
        LinhaSQL += "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & anoLectivoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & fkSistemaEnsino & ") AND (FK_NivelEnsino = " & fkNivelEnsino & ") "
        ' Grouping on the key collapses duplicate rows, and only the row count is inspected
        ' afterwards.
        LinhaSQL += "GROUP BY PK_Curso"

        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, LinhaSQL, SQL.EmptyParam)

        ' Any match ends the method, so running the update step again leaves an already created
        ' course untouched.
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        ' Each record is '#'-separated. The first field is the discipline key that must also be
        ' the dictionary key, and the second is a running position from 1 to 20. The remaining
        ' fields, including the empty fourth field in some records, are passed to CriaNovoCurso as
        ' they stand.
        Disciplinas.Add("578#1#320##13")
        ' The first module list is the instance created at the declaration; every later discipline
        ' gets a fresh list.
        With lstModulos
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
            .Add(12)
        End With
        ' Dictionary.Add throws ArgumentException on a repeated key, so each discipline key may
        ' appear only once per course, including the keys returned by the four lookups.
        ModulosPorDisciplina.Add(578, lstModulos)

        Disciplinas.Add("399#2#220#21#13")
        ' A new list is required because the dictionary keeps a reference to the previous one.
        ' Reusing it would make every discipline share, and keep growing, the same module list.
        lstModulos = New List(Of Integer)
        With lstModulos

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
        ModulosPorDisciplina.Add(399, lstModulos)

        Disciplinas.Add("331#3#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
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
        ModulosPorDisciplina.Add(331, lstModulos)

        Disciplinas.Add("274#4#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            ' Unlike the literal module numbers used for disciplines 578, 399, 331, 63, 241 and
            ' 461, these values are internal module codes translated by
            ' DaIDModuloPeloCodigoInterno before being stored.
            .Add(DaIDModuloPeloCodigoInterno(5010))
            .Add(DaIDModuloPeloCodigoInterno(5011))
            .Add(DaIDModuloPeloCodigoInterno(5012))
            .Add(DaIDModuloPeloCodigoInterno(5013))
            .Add(DaIDModuloPeloCodigoInterno(5014))
            .Add(DaIDModuloPeloCodigoInterno(5015))
            .Add(DaIDModuloPeloCodigoInterno(5016))
            .Add(DaIDModuloPeloCodigoInterno(5017))
            .Add(DaIDModuloPeloCodigoInterno(5018))
        End With
        ModulosPorDisciplina.Add(274, lstModulos)

        Disciplinas.Add("17#5#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(5001))
            .Add(DaIDModuloPeloCodigoInterno(5002))
            .Add(DaIDModuloPeloCodigoInterno(5003))
            .Add(DaIDModuloPeloCodigoInterno(5004))
            .Add(DaIDModuloPeloCodigoInterno(5005))
            .Add(DaIDModuloPeloCodigoInterno(5006))
            .Add(DaIDModuloPeloCodigoInterno(5007))
            .Add(DaIDModuloPeloCodigoInterno(5008))
            .Add(DaIDModuloPeloCodigoInterno(5009))
        End With
        ModulosPorDisciplina.Add(17, lstModulos)
        Disciplinas.Add("401#6#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(4325))
            .Add(DaIDModuloPeloCodigoInterno(4326))
            .Add(DaIDModuloPeloCodigoInterno(4327))
            .Add(DaIDModuloPeloCodigoInterno(4328))
            .Add(DaIDModuloPeloCodigoInterno(4329))
            .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        ModulosPorDisciplina.Add(401, lstModulos)
        Disciplinas.Add("333#7#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(4331))
            .Add(DaIDModuloPeloCodigoInterno(4332))
            .Add(DaIDModuloPeloCodigoInterno(4333))
            .Add(DaIDModuloPeloCodigoInterno(4334))
            .Add(DaIDModuloPeloCodigoInterno(4335))
            .Add(DaIDModuloPeloCodigoInterno(4336))
        End With
        ModulosPorDisciplina.Add(333, lstModulos)

        Disciplinas.Add("275#8#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(4343))
            .Add(DaIDModuloPeloCodigoInterno(4344))
            .Add(DaIDModuloPeloCodigoInterno(4345))
            .Add(DaIDModuloPeloCodigoInterno(4346))
            .Add(DaIDModuloPeloCodigoInterno(4347))
            .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        ModulosPorDisciplina.Add(275, lstModulos)

        Disciplinas.Add("20#9#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(4337))
            .Add(DaIDModuloPeloCodigoInterno(4338))
            .Add(DaIDModuloPeloCodigoInterno(4339))
            .Add(DaIDModuloPeloCodigoInterno(4340))
            .Add(DaIDModuloPeloCodigoInterno(4341))
            .Add(DaIDModuloPeloCodigoInterno(4342))
        End With
        ModulosPorDisciplina.Add(20, lstModulos)

        Disciplinas.Add("63#10#220##13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ModulosPorDisciplina.Add(63, lstModulos)

        Disciplinas.Add("810#11#100##13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(2929))
            .Add(DaIDModuloPeloCodigoInterno(2930))
            .Add(DaIDModuloPeloCodigoInterno(2931))
            .Add(DaIDModuloPeloCodigoInterno(2932))
            .Add(DaIDModuloPeloCodigoInterno(2933))
            .Add(DaIDModuloPeloCodigoInterno(2934))
        End With
        ModulosPorDisciplina.Add(810, lstModulos)

        Disciplinas.Add("241#12#140##13")
        lstModulos = New List(Of Integer)
        With lstModulos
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
            ' Entries are stored in exactly the order added, so 125 ends up last in this list,
            ' after 128.
            .Add(126)
            .Add(127)
            .Add(128)
            .Add(125)
        End With
        ModulosPorDisciplina.Add(241, lstModulos)

        ' Positions 13 to 15 are where the two courses differ. Here they are 316, 354 and 461 with
        ' 200 in the third field for both 354 and 461. The tourism course instead uses 376, 345
        ' and 461, with 100 in that field for 461.
        Disciplinas.Add("316#13#100##6")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(2904))
            .Add(DaIDModuloPeloCodigoInterno(2905))
            .Add(DaIDModuloPeloCodigoInterno(2906))
            .Add(DaIDModuloPeloCodigoInterno(4875))
            .Add(DaIDModuloPeloCodigoInterno(4876))
            .Add(DaIDModuloPeloCodigoInterno(4877))
            .Add(DaIDModuloPeloCodigoInterno(4878))
            .Add(DaIDModuloPeloCodigoInterno(4879))
            .Add(DaIDModuloPeloCodigoInterno(4880))
            .Add(DaIDModuloPeloCodigoInterno(4881))
            .Add(DaIDModuloPeloCodigoInterno(4882))
            .Add(DaIDModuloPeloCodigoInterno(4883))
            .Add(DaIDModuloPeloCodigoInterno(4884))
            .Add(DaIDModuloPeloCodigoInterno(4885))
            .Add(DaIDModuloPeloCodigoInterno(4886))
            .Add(DaIDModuloPeloCodigoInterno(4887))
            .Add(DaIDModuloPeloCodigoInterno(4888))
            .Add(DaIDModuloPeloCodigoInterno(4889))
            .Add(DaIDModuloPeloCodigoInterno(4890))
            .Add(DaIDModuloPeloCodigoInterno(4891))
            .Add(DaIDModuloPeloCodigoInterno(4892))
            .Add(DaIDModuloPeloCodigoInterno(4893))
            .Add(DaIDModuloPeloCodigoInterno(4894))
            .Add(DaIDModuloPeloCodigoInterno(4895))
            .Add(DaIDModuloPeloCodigoInterno(4896))
            .Add(DaIDModuloPeloCodigoInterno(4897))
            .Add(DaIDModuloPeloCodigoInterno(4898))

        End With
        ModulosPorDisciplina.Add(316, lstModulos)

        Disciplinas.Add("354#14#200##6")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(1929))
            .Add(DaIDModuloPeloCodigoInterno(1930))
            .Add(DaIDModuloPeloCodigoInterno(1931))
            .Add(DaIDModuloPeloCodigoInterno(1932))
            .Add(DaIDModuloPeloCodigoInterno(1933))
            .Add(DaIDModuloPeloCodigoInterno(1934))
            .Add(DaIDModuloPeloCodigoInterno(1935))
        End With
        ModulosPorDisciplina.Add(354, lstModulos)

        Disciplinas.Add("461#15#200##6")
        lstModulos = New List(Of Integer)
        With lstModulos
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
        ModulosPorDisciplina.Add(461, lstModulos)

        ' Each of the four lookups is checked right before its record is added. For example, if
        ' the -999993 lookup gives 0, records 16 and 17 are added, the method returns,
        ' CriaNovoCurso and the UPDATE never run, and the next run retries because no course row
        ' was created.
        If pkDisciplinaConcurso = 0 Then Exit Sub
        ' The looked-up key becomes the first field of the record and the dictionary key, paired
        ' with an empty module list.
        Disciplinas.Add(pkDisciplinaConcurso & "#16#0##14")
        ModulosPorDisciplina.Add(pkDisciplinaConcurso, New List(Of Integer))

        If pkDisciplinaProfTecnica1 = 0 Then Exit Sub
        Disciplinas.Add(pkDisciplinaProfTecnica1 & "#17#0##14")
        ModulosPorDisciplina.Add(pkDisciplinaProfTecnica1, New List(Of Integer))

        If pkDisciplinaProfTecnica2 = 0 Then Exit Sub
        Disciplinas.Add(pkDisciplinaProfTecnica2 & "#18#0##14")
        ModulosPorDisciplina.Add(pkDisciplinaProfTecnica2, New List(Of Integer))

        If pkDisciplinaAEE = 0 Then Exit Sub
        Disciplinas.Add(pkDisciplinaAEE & "#19#0##14")
        ModulosPorDisciplina.Add(pkDisciplinaAEE, New List(Of Integer))

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''Formação Em Contexto de Trabalho
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Treino Vocional
        Disciplinas.Add("323#20#600##14")
        ' Position 20 is the last record, and its three modules are the practice modules resolved
        ' from codes 4871 to 4873 at the start.
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(pkModuloPratica1)
            .Add(pkModuloPratica2)
            .Add(pkModuloPratica3)
        End With
        ModulosPorDisciplina.Add(323, lstModulos)

        ' CriaNovoCurso returns the new course's key for the UPDATE below. Its "521323" literal
        ' repeats the CodigoReferenciaUFCD value passed from ChildRun, so changing one means
        ' changing the other. "V_2012331" carries the same digits as Version.
        Dim pkCurso As Integer = CriaNovoCurso(NomeProvider, 1, NomeCurso, anoLectivoInicial, Duracao, fkSistemaEnsino, fkNivelEnsino, Disciplinas, ModulosPorDisciplina, "521323", "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012331")

        ' Area and reference are written as quoted strings, while the internal code and key are
        ' bare numbers. With the ChildRun arguments this becomes SET AreaFormacaoUFCD = '521',
        ' CodigoReferenciaUFCD = '521323', CursoOficial = 1, CodigoInternoCurso = 90058 for the
        ' new PK_Curso.
        LinhaSQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkCurso & ")"
        ' The statement is executed without looking at the affected row count.
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, LinhaSQL, SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' Same flow as CriaNovoCursoTecnicoSoldadura, with the same existence check, early exits and
    ''' closing UPDATE. Only the course name, the records at positions 13 to 15 and the reference
    ''' passed to CriaNovoCurso differ.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoAnimacaoTurismo(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)
        Dim Disciplinas As New List(Of String)
        Dim lstModulos As New List(Of Integer)
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim fkGrupo As Integer = 0

        ' The existence query matches only on this exact name, so it is the only thing keeping the
        ' two builders from matching each other's course.
        Dim NomeCurso As String = "Técnico em Animação de Turismo (A Partir De 2015/2016)"
        Dim anoLectivoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim fkSistemaEnsino As Integer = 2
        Dim fkNivelEnsino As Integer = 5

        Const DisciplinaConcurso As Integer = -999991
        Const DisciplinaProfTecnica1 As Integer = -999992
        Const DisciplinaProfTecnica2 As Integer = -999993
        Const DisciplinaAEE As Integer = -999994

        Dim pkDisciplinaConcurso As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, DisciplinaConcurso)
        Dim pkDisciplinaProfTecnica1 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, DisciplinaProfTecnica1)
        Dim pkDisciplinaProfTecnica2 As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, DisciplinaProfTecnica2)
        Dim pkDisciplinaAEE As Integer = GetPKDisciplinaPeloCodigoME(NomeProvider, DisciplinaAEE)

        ''Modulos Componente Prática
        Const componentePratica1 As Integer = 4871
        Const componentePratica2 As Integer = 4872
        Const componentePratica3 As Integer = 4873

        Dim pkModuloPratica1 As Integer = DaIDModuloPeloCodigoInterno(componentePratica1)
        Dim pkModuloPratica2 As Integer = DaIDModuloPeloCodigoInterno(componentePratica2)
        Dim pkModuloPratica3 As Integer = DaIDModuloPeloCodigoInterno(componentePratica3)

        Dim LinhaSQL As String = ""

        LinhaSQL = "SELECT PK_Curso "
        LinhaSQL += "FROM C_Curso "
        LinhaSQL += "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & anoLectivoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & fkSistemaEnsino & ") AND (FK_NivelEnsino = " & fkNivelEnsino & ") "
        LinhaSQL += "GROUP BY PK_Curso"

        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, LinhaSQL, SQL.EmptyParam)

        ' Returning here also skips the UPDATE, so an existing course keeps whatever codes it
        ' already has.
        If dt.Rows.Count <> 0 Then
            Exit Sub
        End If

        Disciplinas.Add("578#1#320##13")
        With lstModulos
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
            .Add(12)
        End With
        ModulosPorDisciplina.Add(578, lstModulos)

        Disciplinas.Add("399#2#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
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
        ModulosPorDisciplina.Add(399, lstModulos)

        Disciplinas.Add("331#3#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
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
        ModulosPorDisciplina.Add(331, lstModulos)

        Disciplinas.Add("274#4#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(5010))
            .Add(DaIDModuloPeloCodigoInterno(5011))
            .Add(DaIDModuloPeloCodigoInterno(5012))
            .Add(DaIDModuloPeloCodigoInterno(5013))
            .Add(DaIDModuloPeloCodigoInterno(5014))
            .Add(DaIDModuloPeloCodigoInterno(5015))
            .Add(DaIDModuloPeloCodigoInterno(5016))
            .Add(DaIDModuloPeloCodigoInterno(5017))
            .Add(DaIDModuloPeloCodigoInterno(5018))
        End With
        ModulosPorDisciplina.Add(274, lstModulos)

        Disciplinas.Add("17#5#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(5001))
            .Add(DaIDModuloPeloCodigoInterno(5002))
            .Add(DaIDModuloPeloCodigoInterno(5003))
            .Add(DaIDModuloPeloCodigoInterno(5004))
            .Add(DaIDModuloPeloCodigoInterno(5005))
            .Add(DaIDModuloPeloCodigoInterno(5006))
            .Add(DaIDModuloPeloCodigoInterno(5007))
            .Add(DaIDModuloPeloCodigoInterno(5008))
            .Add(DaIDModuloPeloCodigoInterno(5009))
        End With
        ModulosPorDisciplina.Add(17, lstModulos)
        Disciplinas.Add("401#6#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(4325))
            .Add(DaIDModuloPeloCodigoInterno(4326))
            .Add(DaIDModuloPeloCodigoInterno(4327))
            .Add(DaIDModuloPeloCodigoInterno(4328))
            .Add(DaIDModuloPeloCodigoInterno(4329))
            .Add(DaIDModuloPeloCodigoInterno(4330))
        End With
        ModulosPorDisciplina.Add(401, lstModulos)
        Disciplinas.Add("333#7#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(4331))
            .Add(DaIDModuloPeloCodigoInterno(4332))
            .Add(DaIDModuloPeloCodigoInterno(4333))
            .Add(DaIDModuloPeloCodigoInterno(4334))
            .Add(DaIDModuloPeloCodigoInterno(4335))
            .Add(DaIDModuloPeloCodigoInterno(4336))
        End With
        ModulosPorDisciplina.Add(333, lstModulos)

        Disciplinas.Add("275#8#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(4343))
            .Add(DaIDModuloPeloCodigoInterno(4344))
            .Add(DaIDModuloPeloCodigoInterno(4345))
            .Add(DaIDModuloPeloCodigoInterno(4346))
            .Add(DaIDModuloPeloCodigoInterno(4347))
            .Add(DaIDModuloPeloCodigoInterno(4348))
        End With
        ModulosPorDisciplina.Add(275, lstModulos)

        Disciplinas.Add("20#9#220#21#13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(4337))
            .Add(DaIDModuloPeloCodigoInterno(4338))
            .Add(DaIDModuloPeloCodigoInterno(4339))
            .Add(DaIDModuloPeloCodigoInterno(4340))
            .Add(DaIDModuloPeloCodigoInterno(4341))
            .Add(DaIDModuloPeloCodigoInterno(4342))
        End With
        ModulosPorDisciplina.Add(20, lstModulos)

        Disciplinas.Add("63#10#220##13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)
        End With
        ModulosPorDisciplina.Add(63, lstModulos)

        Disciplinas.Add("810#11#100##13")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(2929))
            .Add(DaIDModuloPeloCodigoInterno(2930))
            .Add(DaIDModuloPeloCodigoInterno(2931))
            .Add(DaIDModuloPeloCodigoInterno(2932))
            .Add(DaIDModuloPeloCodigoInterno(2933))
            .Add(DaIDModuloPeloCodigoInterno(2934))
        End With
        ModulosPorDisciplina.Add(810, lstModulos)

        Disciplinas.Add("241#12#140##13")
        lstModulos = New List(Of Integer)
        With lstModulos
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
        ModulosPorDisciplina.Add(241, lstModulos)

        ' Disciplines 376 and 345 replace 316 and 354 of the welding course, and each list mixes
        ' codes such as 1939 and 1944 with codes in the 5142 to 5148 range. All of them are
        ' resolved through DaIDModuloPeloCodigoInterno.
        Disciplinas.Add("376#13#200##6")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(5019))
            .Add(DaIDModuloPeloCodigoInterno(5142))
            .Add(DaIDModuloPeloCodigoInterno(5143))
            .Add(DaIDModuloPeloCodigoInterno(1939))
            .Add(DaIDModuloPeloCodigoInterno(5144))
            .Add(DaIDModuloPeloCodigoInterno(5145))
            .Add(DaIDModuloPeloCodigoInterno(5146))
            .Add(DaIDModuloPeloCodigoInterno(5147))
            .Add(DaIDModuloPeloCodigoInterno(1944))
            .Add(DaIDModuloPeloCodigoInterno(5148))
        End With
        ModulosPorDisciplina.Add(376, lstModulos)

        Disciplinas.Add("345#14#200##6")
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(DaIDModuloPeloCodigoInterno(3954))
            .Add(DaIDModuloPeloCodigoInterno(3955))
            .Add(DaIDModuloPeloCodigoInterno(3956))
            .Add(DaIDModuloPeloCodigoInterno(3957))
            .Add(DaIDModuloPeloCodigoInterno(3958))
            .Add(DaIDModuloPeloCodigoInterno(3959))
            .Add(DaIDModuloPeloCodigoInterno(3960))
            .Add(DaIDModuloPeloCodigoInterno(3961))
            .Add(DaIDModuloPeloCodigoInterno(3962))
        End With
        ModulosPorDisciplina.Add(345, lstModulos)

        ' Same discipline 461 and same sixteen literal modules as the welding course, but 100 in
        ' the third field instead of 200.
        Disciplinas.Add("461#15#100##6")
        lstModulos = New List(Of Integer)
        With lstModulos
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
        ModulosPorDisciplina.Add(461, lstModulos)

        ' A 0 from any of the four lookups aborts creation of this course at that point,
        ' independently of what happened to the welding course.
        If pkDisciplinaConcurso = 0 Then Exit Sub
        Disciplinas.Add(pkDisciplinaConcurso & "#16#0##14")
        ModulosPorDisciplina.Add(pkDisciplinaConcurso, New List(Of Integer))

        If pkDisciplinaProfTecnica1 = 0 Then Exit Sub
        Disciplinas.Add(pkDisciplinaProfTecnica1 & "#17#0##14")
        ModulosPorDisciplina.Add(pkDisciplinaProfTecnica1, New List(Of Integer))

        If pkDisciplinaProfTecnica2 = 0 Then Exit Sub
        Disciplinas.Add(pkDisciplinaProfTecnica2 & "#18#0##14")
        ModulosPorDisciplina.Add(pkDisciplinaProfTecnica2, New List(Of Integer))

        If pkDisciplinaAEE = 0 Then Exit Sub
        Disciplinas.Add(pkDisciplinaAEE & "#19#0##14")
        ModulosPorDisciplina.Add(pkDisciplinaAEE, New List(Of Integer))

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''Formação Em Contexto de Trabalho
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Treino Vocional
        Disciplinas.Add("323#20#600##14")
        ' The practice modules come from the same codes 4871 to 4873 as in the welding course.
        lstModulos = New List(Of Integer)
        With lstModulos
            .Add(pkModuloPratica1)
            .Add(pkModuloPratica2)
            .Add(pkModuloPratica3)
        End With
        ModulosPorDisciplina.Add(323, lstModulos)

        ' "8121010" here must match the CodigoReferenciaUFCD argument 8121010 given in ChildRun.
        Dim pkCurso As Integer = CriaNovoCurso(NomeProvider, 1, NomeCurso, anoLectivoInicial, Duracao, fkSistemaEnsino, fkNivelEnsino, Disciplinas, ModulosPorDisciplina, "8121010", "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012331")

        ' With the ChildRun arguments this sets AreaFormacaoUFCD '812', CodigoReferenciaUFCD
        ' '8121010', CursoOficial 1 and CodigoInternoCurso 90059 on the new row.
        LinhaSQL = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & pkCurso & ")"
        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, LinhaSQL, SQL.EmptyParam)
    End Sub

    ''' <summary>
    ''' The same string is handed to the area step in ChildRun, and its digits match the "V_2012331"
    ''' tag given to CriaNovoCurso.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.331"
    End Function

    ''' <summary>
    ''' Returns a fixed timestamp built into the code, not the time the step runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As System.DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2016, 7, 28, 15, 20, 0)
        End Get
    End Property

    ''' <summary>
    ''' The IUpdateBD entry point only forwards pkEscola to the inherited MotherRun and adds no
    ''' logic of its own.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

End Class
