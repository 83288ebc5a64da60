' Adds one course with its disciplines and the module IDs of each discipline, unless a matching
' course already exists, and then sets four extra columns on the new row. Run hands the school key
' to MotherRun. ChildRun calls CriaNovoCursoInterpreteDanca with a provider name and three fixed
' codes. That method first looks up four exam discipline keys and three module IDs. It then
' returns early if a course with the same name, start year, duration, teaching system and level is
' found. Otherwise it builds a list of '#'-separated discipline strings and a dictionary from
' discipline key to module IDs, passes both to Actualizacoes_Funcoes.CriaNovoCurso, and runs an
' UPDATE on the key that call returns.
Imports GalmelioMais.Core
Imports InovarDal.Shared
Imports InovarMais.Models
Imports System
Imports System.Collections.Generic
Imports InovarMais.Models.Importacao
Imports SubSonic
Imports InovarDal
Imports SIP_SQL = GalmelioMais.Core.SQL

Class Prof_2012528
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    ''' <summary>
    ''' Passed as the last argument to CriaNovoCurso; its numeric suffix is the same string Version
    ''' returns.
    ''' </summary>
    Dim _LogVersao As String = "Atualizacao 2012.528"

    ''' <summary>
    ''' Returns the same number that is embedded in _LogVersao, so the two should change together.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.528"
    End Function

    Public ReadOnly Property CreatedOn As Date Implements IUpdateBD.CreatedOn
        Get
            ' A fixed timestamp; every read returns the same value.
            Return New Date(2019, 10, 24, 14, 20, 0)
        End Get
    End Property

    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        ' The IUpdateBD entry point only forwards the school key to MotherRun from
        ' AtualizacaoHelper; the work specific to this class sits in ChildRun.
        MotherRun(pkEscola)
    End Sub

    ''' <summary>
    ''' The three numbers passed here end up as follows: 90114 becomes CodigoInternoCurso, 212
    ''' becomes AreaFormacaoUFCD, and 212373 is both passed to CriaNovoCurso and written to
    ''' CodigoReferenciaUFCD.
    ''' </summary>
    Public Overrides Sub ChildRun(pkEscola As Integer)

        'Nota: Alterações já foram feitas no InovarAdmin para criar o novo nome de curso (26/06/2019)
        CriaNovoCursoInterpreteDanca("SubSonicProvider", 90114, 212, 212373)

    End Sub


    ''' <summary>
    ''' Builds the whole course definition in local collections and persists nothing until
    ''' CriaNovoCurso is called near the end. Every early Exit Sub therefore leaves the database
    ''' exactly as it was.
    ''' </summary>
    Private Sub CriaNovoCursoInterpreteDanca(NomeProvider As String, CodigoInternoNovoCurso As Integer, AreaFormacaoUFCD As Integer, CodigoReferenciaUFCD As Integer)

        Dim ListaDisciplinas As New List(Of String)
        Dim ListaModulos As New List(Of Integer)
        ' Keyed by the same number that opens each discipline string. Dictionary.Add throws
        ' ArgumentException on a repeated key, so every discipline key added here must be
        ' distinct.
        Dim ListaExameDisciplina_Modulos As New Dictionary(Of Integer, List(Of Integer))
        ' Stays 0 until CriaNovoCurso returns the key that the final UPDATE targets.
        Dim PkCurso As Integer = 0

        ' These five values are used both in the existence check and in the CriaNovoCurso call.
        ' Changing any of them changes which existing row counts as "already created".
        Dim NomeCurso As String = "Intérprete de Dança Contemporânea (A Partir De 2017/2018)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim PkSistemaEnsino As Integer = 2
        Dim PkNivelEnsino As Integer = 5

        'Disciplinas de Exame                         
        Dim PkDisciplinaELP As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        ' All four exam keys are resolved before the existence check. A 0 from any of them later
        ' aborts the creation entirely.
        Dim PkDisciplinaDTIC As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PkDisciplinaMT As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PkDisciplinaED As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        'PCA Anexo III
        Dim IDModuloSocioInstituicional As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        ' These three IDs are used only in the last module list, the one keyed 323.
        Dim IDModuloComponenteCultural As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim IDModuloModuloPCA As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        'Verificar se já existe curso
        Dim Sql As String = ""
        Sql = "SELECT PK_Curso "
        Sql += "FROM C_Curso "
        ' The name is compared as a quoted text literal and the four numbers as unquoted integers,
        ' all concatenated into the statement.
        Sql &= "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & PkSistemaEnsino & ") AND (FK_NivelEnsino = " & PkNivelEnsino & ") "
        ' Grouping gives one row per matching course key; only whether any row comes back matters.
        Sql += "GROUP BY PK_Curso"

        Dim DT As DataTable
        ' Uses the provider's default connection string with no parameters, because all values are
        ' already inside the SQL text; the UPDATE at the end uses the same connection.
        DT = SIP_SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, Sql, SIP_SQL.EmptyParam)

        If DT.Rows.Count <> 0 Then
            ' Any matching row means the course exists, so a repeated run adds nothing.
            Exit Sub

        End If

        'Se não existir, cria:

        'Disciplinas Unidades Locais (26/06/2019)
        '-----------------------------------------------
        ListaDisciplinas.Add("578#1#320##13")
        ' This first block fills the list created at declaration; every later block assigns a
        ' fresh list before filling it.
        With ListaModulos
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
        ' The string "578#..." added above opens with 578, the same key used here. Every block
        ' below pairs a string and a key in this way.
        ListaExameDisciplina_Modulos.Add(578, ListaModulos)

        'Referencial CIPT - Área 4
        '-------------------------
        ListaDisciplinas.Add("399#2#220#21#13")

        ' A new list is required because the dictionary keeps a reference to the list it was
        ' given. Adding to the old list would also put these modules under key 578.
        ListaModulos = New List(Of Integer)
        With ListaModulos
            ' These blocks add module IDs as literals, while most others resolve internal codes
            ' through DaIDModuloPeloCodigoInterno.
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
        ListaExameDisciplina_Modulos.Add(399, ListaModulos)

        'Referencial CIPT - Área 5
        '-------------------------
        ListaDisciplinas.Add("331#3#220#21#13")

        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ListaExameDisciplina_Modulos.Add(331, ListaModulos)

        'MR - Módulo de Repertório - M1
        '------------------------------
        ListaDisciplinas.Add("274#4#220#21#13")

        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ListaExameDisciplina_Modulos.Add(274, ListaModulos)

        'RCE - Repertório Coreográfico Existente - Módulo M2
        '---------------------------------------------------
        ListaDisciplinas.Add("17#5#220#21#13")

        ListaModulos = New List(Of Integer)
        With ListaModulos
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
        ListaExameDisciplina_Modulos.Add(17, ListaModulos)

        'FIGC - Forma Inicial de Grupo Coreográfico - Contemporâneo - Módulo M3 (Base Profunda)
        '--------------------------------------------------------------------------------------
        ListaDisciplinas.Add("401#6#220#21#13")

        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
        End With
        ListaExameDisciplina_Modulos.Add(401, ListaModulos)

        'MI- Módulo de Investigação - Módulo M4
        '-----------------------------------
        ListaDisciplinas.Add("333#7#220#21#13")

        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
        End With
        ListaExameDisciplina_Modulos.Add(333, ListaModulos)

        'MPP - Módulo de Preparação Prática - D1  - M5 (Bases Horizontais e Verticais)
        '-----------------------------------------------------------------------------
        ListaDisciplinas.Add("275#8#220#21#13") 'Considerada disciplina de dança

        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
        End With
        ListaExameDisciplina_Modulos.Add(275, ListaModulos)

        'CTD- Componente Técnica da Dança - Módulo M6
        '-----------------------------------------------
        ListaDisciplinas.Add("20#9#220#21#13") 'Considerada disciplina de dança

        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
        End With
        ListaExameDisciplina_Modulos.Add(20, ListaModulos)

        'Filosofia 1
        '-------------
        ListaDisciplinas.Add("63#10#220##13")

        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(107)
            .Add(108)
            .Add(109)
            .Add(110)
            .Add(111)
            .Add(112)

        End With
        ListaExameDisciplina_Modulos.Add(63, ListaModulos)

        'Anatomia Patológica e Fisiologia
        '--------------------------------
        ListaDisciplinas.Add("810#11#100##13")

        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
        End With
        ListaExameDisciplina_Modulos.Add(810, ListaModulos)

        'Português 1 e 2
        '--------------
        ListaDisciplinas.Add("241#12#140##13")

        ListaModulos = New List(Of Integer)
        With ListaModulos
            ' IDs are added in the order written, so 125 comes after 128 in this list.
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
        ListaExameDisciplina_Modulos.Add(241, ListaModulos)

        'LE - Laboratório de Experimentação - Apoio VPF (Termina no 10º ano)
        '-------------------------------------------------------------------
        ListaDisciplinas.Add("870#13#100##6")
        ' From this entry the last field is 6 instead of 13. The exam entries and the final
        ' Filosofia entry use 14. How these fields are read is decided inside CriaNovoCurso.
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5029))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5030))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5031))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5032))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5033))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5034))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5035))
        End With

        ListaExameDisciplina_Modulos.Add(870, ListaModulos)

        'MPP - APOIO À VPF como disciplina (Termina no 11º ano)
        '---------------------------------------------
        ListaDisciplinas.Add("376#14#200##6")          'MPP é a disciplina de apoio (de dança) à VPF 6
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5019))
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
        ListaExameDisciplina_Modulos.Add(376, ListaModulos)

        'TIC - Área de Tecnologias de Informação e Comunicação  como disciplina de apoio (Termina no 11º ano)
        '----------------------------------------------------------------------------------------------------
        ListaDisciplinas.Add("634#15#200##6")

        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1946))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1947))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1948))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1949))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1950))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1951))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1952))
            .Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(1953))

        End With
        ListaExameDisciplina_Modulos.Add(634, ListaModulos)

        'Verificar se todas as disciplinas de exame existem
        '--------------------------------------------------

        If PkDisciplinaELP = 0 Then Exit Sub
        ' Exam disciplines are added from the looked-up key, with 0 in the third field and an
        ' empty fourth field. Each gets an empty module list.
        ListaDisciplinas.Add(PkDisciplinaELP & "#16#0##14")
        ' If the lookup ever returned a key already used above, such as 578, this Add would throw
        ' before anything is saved.
        ListaExameDisciplina_Modulos.Add(PkDisciplinaELP, New List(Of Integer))

        ' Example: ELP resolves but DTIC returns 0. ELP has already been added to the local
        ' collections, but the method exits before CriaNovoCurso. Nothing is saved, and the next
        ' run repeats the existence check and tries again.
        If PkDisciplinaDTIC = 0 Then Exit Sub
        ListaDisciplinas.Add(PkDisciplinaDTIC & "#17#0##14")
        ListaExameDisciplina_Modulos.Add(PkDisciplinaDTIC, New List(Of Integer))

        If PkDisciplinaMT = 0 Then Exit Sub
        ListaDisciplinas.Add(PkDisciplinaMT & "#18#0##14")
        ListaExameDisciplina_Modulos.Add(PkDisciplinaMT, New List(Of Integer))

        If PkDisciplinaED = 0 Then Exit Sub
        ListaDisciplinas.Add(PkDisciplinaED & "#19#0##14")
        ListaExameDisciplina_Modulos.Add(PkDisciplinaED, New List(Of Integer))

        'Filosofia 2 e 3 (Termina no 11º e 12º anos e apenas a partir de explicação do RO)
        '---------------------------------------------------------------------------------
        ListaDisciplinas.Add("323#20#600##14")

        ' Built from the three IDs resolved at the top, so those lookups run even on paths that
        ' exit before reaching this point.
        ListaModulos = New List(Of Integer)
        With ListaModulos
            .Add(IDModuloSocioInstituicional)
            .Add(IDModuloComponenteCultural)
            .Add(IDModuloModuloPCA)
        End With
        ' The entry for 323 is the last one added, so both collections are complete when
        ' CriaNovoCurso receives them.
        ListaExameDisciplina_Modulos.Add(323, ListaModulos)


        'Criar curso
        PkCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, PkSistemaEnsino, PkNivelEnsino,
                                                      ListaDisciplinas, ListaExameDisciplina_Modulos, CodigoReferenciaUFCD, "Portaria nº 74-A/2013 de 15 de Agosto", _LogVersao)

        'Updates
        Sql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', " &
                                  "CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', " &
                                  "CursoOficial = 1, " &
                                  "CodigoInternoCurso = " & CodigoInternoNovoCurso & " " &
              "WHERE (PK_Curso = " & PkCurso & ")"

        ' Writes the area and reference codes as quoted strings, sets CursoOficial to 1 and stores
        ' the internal code. The row is chosen by the PkCurso returned from CriaNovoCurso.
        SIP_SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Sql, SIP_SQL.EmptyParam)

    End Sub



End Class
