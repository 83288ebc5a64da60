''' <summary>
''' Creates a vocational course record, with its subjects and modules, as a one-off database update
''' step. ChildRun passes in a provider name and three codes. The helper first asks the database
''' whether a matching course already exists and stops if one does. Otherwise it builds a list of
''' '#'-separated subject entries and a dictionary from subject key to module IDs, and hands both to
''' Actualizacoes_Funcoes.CriaNovoCurso. It then stamps the returned course row with a training
''' area, a reference code, the official flag and an internal code. Run is the interface entry point
''' and goes through the inherited MotherRun, while Version and CreatedOn identify the step.
''' </summary>
Class Prof_2012329
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' pkEscola is not used here. The call fixes the provider name and three codes: 90053 ends
        ' up as CodigoInternoCurso, 815 as AreaFormacaoUFCD and 815198 as CodigoReferenciaUFCD in
        ' the final UPDATE.
        CriaNovoCursoEsteticista("SubSonicProvider", 90053, 815, 815198)
    End Sub

    ''' <summary>
    ''' Steps run in this order: lookups, existence check, entry building, course creation, then the
    ''' UPDATE. Every early Exit Sub comes before CriaNovoCurso, so stopping early never leaves a
    ''' course row behind.
    ''' </summary>
    Private Sub CriaNovoCursoEsteticista(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)

        ' ************************************************************************************************************************************
        ' ************************************************************************************************************************************
        ' Volta a criar-se
        ' ************************************************************************************************************************************
        ' ************************************************************************************************************************************
        Dim ListaModulos As List(Of Integer)

        ' 1. Criar o Curso
        Dim Disciplinas As New List(Of String)
        Dim NovoDesdobramentos As New List(Of Integer)
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        Dim DesdobramentoHistoricos As Integer = 0
        ' The name, start year, duration, system and level here feed both the existence query and
        ' CriaNovoCurso, so they must stay identical for a rerun to find the course it made
        ' before.
        Dim NomeNovoCurso As String = "Esteticista (A Partir De 2015/2016)"
        Dim AnoDeInicio As Integer = 10
        Dim Duracao As Integer = 3
        Dim SistemaEnsino As Integer = 2 ' Profissional
        Dim NivelEnsino As Integer = 5 ' Profissional
        Dim dt As DataTable
        Dim sql As String
        Dim PKNovoCurso As Integer

        Dim AnoCurricular1 As Integer
        Dim AnoCurricular2 As Integer
        Dim AnoCurricular3 As Integer
        Dim Pratica1 As Integer

        ' These four subject keys are looked up by fixed codes on every run, even when the course
        ' already exists. Any one that comes back 0 stops the method further down, before anything
        ' is created.
        AnoCurricular1 = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        AnoCurricular2 = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        AnoCurricular3 = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Pratica1 = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        Dim Trabalho1 As Integer
        Dim Trabalho2 As Integer
        Dim Trabalho3 As Integer

        ' These module IDs are resolved from internal codes and become the three modules of
        ' subject 323 at the end.
        Trabalho1 = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Trabalho2 = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Trabalho3 = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        sql = ""
        sql = "SELECT PK_Curso "
        sql += "FROM C_Curso "
        ' The match uses all five course fields, not just the name, so a course with the same name
        ' but a different duration, say 2 instead of 3, does not count as existing.
        sql += "WHERE (Nome = '" & NomeNovoCurso & "') AND (AnoInicial = " & AnoDeInicio & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & SistemaEnsino & ") AND (FK_NivelEnsino = " & NivelEnsino & ") "

        sql += "GROUP BY PK_Curso"

        ' Q runs the SELECT on the provider's default connection and returns a DataTable. GROUP BY
        ' leaves one row per matching PK_Curso.
        dt = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)

        ' Any matching row, one or many, means the course is already there, so the step returns
        ' without touching it. This keeps a rerun from creating a second copy.
        If dt.Rows.Count <> 0 Then

            Exit Sub

        End If


        ' Each entry is '#'-separated. The first field is the subject key and must equal the
        ' ModulosPorDisciplina key added next. The second field is the position, 1 to 20. The third is
        ' hours: across all entries they total 3640 (320 + 9×220 + 100 + 140 + 150 + 150 + 200 +
        ' 4×0 + 600).
        Disciplinas.Add("578#1#320##13")
        ' Module lists are given either as literal IDs or as IDs resolved from internal codes
        ' through DaIDModuloPeloCodigoInterno. Both kinds end up as plain integers in the
        ' dictionary.
        ListaModulos = New List(Of Integer) From {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}
        ' Dictionary.Add throws if a key repeats, so each subject key may appear only once across
        ' all entries. This includes the four looked-up keys added later.
        ModulosPorDisciplina.Add(578, ListaModulos)

        Disciplinas.Add("399#2#220#21#13")
        ListaModulos = New List(Of Integer) From {89, 90, 91, 92, 93, 94, 95, 96, 97}
        ModulosPorDisciplina.Add(399, ListaModulos)

        Disciplinas.Add("331#3#220#21#13")
        ListaModulos = New List(Of Integer) From {98, 99, 100, 101, 102, 103, 104, 105, 106}
        ModulosPorDisciplina.Add(331, ListaModulos)

        Disciplinas.Add("274#4#220#21#13")
        ListaModulos = New List(Of Integer) From {
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018)}
        ModulosPorDisciplina.Add(274, ListaModulos)

        Disciplinas.Add("17#5#220#21#13")
        ListaModulos = New List(Of Integer) From {
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009)}
        ModulosPorDisciplina.Add(17, ListaModulos)


        Disciplinas.Add("401#6#220#21#13")
        ListaModulos = New List(Of Integer) From {
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330)}
        ModulosPorDisciplina.Add(401, ListaModulos)

        Disciplinas.Add("333#7#220#21#13")
        ListaModulos = New List(Of Integer) From {
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336)}
        ModulosPorDisciplina.Add(333, ListaModulos)

        Disciplinas.Add("275#8#220#21#13")
        ListaModulos = New List(Of Integer) From {
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348)}
        ModulosPorDisciplina.Add(275, ListaModulos)

        Disciplinas.Add("20#9#220#21#13")
        ListaModulos = New List(Of Integer) From {
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342)}
        ModulosPorDisciplina.Add(20, ListaModulos)

        Disciplinas.Add("63#10#220##13")
        ListaModulos = New List(Of Integer) From {107, 108, 109, 110, 111, 112}
        ModulosPorDisciplina.Add(63, ListaModulos)

        Disciplinas.Add("810#11#100##13")
        ListaModulos = New List(Of Integer) From {Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933),
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934)}
        ModulosPorDisciplina.Add(810, ListaModulos)


        Disciplinas.Add("241#12#140##13")
        ' The list keeps the order written, with 125 placed after 128.
        ListaModulos = New List(Of Integer) From {113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 123, 124, 126, 127, 128, 125}
        ModulosPorDisciplina.Add(241, ListaModulos)

        Disciplinas.Add("81#13#150##6")
        ListaModulos = New List(Of Integer) From {1954, 1955, 1956, 1957, 1958, 1959, 1960, 1961}
        ModulosPorDisciplina.Add(81, ListaModulos)

        Disciplinas.Add("316#14#150##6")
        ListaModulos = New List(Of Integer) From {Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904),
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
Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898)}
        ModulosPorDisciplina.Add(316, ListaModulos)


        Disciplinas.Add("461#15#200##6")
        ListaModulos = New List(Of Integer) From {20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35}
        ModulosPorDisciplina.Add(461, ListaModulos)

        ' A zero key means the lookup found no subject. Exiting here, before CriaNovoCurso,
        ' creates nothing, so the existence check will again find no course on the next run.
        If AnoCurricular1 = 0 Then Exit Sub
        ' Each looked-up subject gets a 0-hour entry, at positions 16 to 19, and an empty module
        ' list.
        Disciplinas.Add(AnoCurricular1 & "#16#0##14")
        ModulosPorDisciplina.Add(AnoCurricular1, New List(Of Integer))

        If AnoCurricular2 = 0 Then Exit Sub
        Disciplinas.Add(AnoCurricular2 & "#17#0##14")
        ModulosPorDisciplina.Add(AnoCurricular2, New List(Of Integer))

        If AnoCurricular3 = 0 Then Exit Sub
        Disciplinas.Add(AnoCurricular3 & "#18#0##14")
        ModulosPorDisciplina.Add(AnoCurricular3, New List(Of Integer))

        If Pratica1 = 0 Then Exit Sub
        Disciplinas.Add(Pratica1 & "#19#0##14")
        ModulosPorDisciplina.Add(Pratica1, New List(Of Integer))

        ' Projectos Tecnológicos
        Disciplinas.Add("323#20#600##14")
        ' Subject 323 carries 600 hours and exactly the three modules resolved at the start, in
        ' that order.
        ListaModulos = New List(Of Integer) From {Trabalho1, Trabalho2, Trabalho3}
        ModulosPorDisciplina.Add(323, ListaModulos)

        ' Criamos o Curso
        PKNovoCurso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeNovoCurso, AnoDeInicio, Duracao, SistemaEnsino, NivelEnsino, Disciplinas, ModulosPorDisciplina, "815198", "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012329")

        ' Actualizar para Oficial e PNO
        ' Actualizações adicionais

        sql = "UPDATE C_Curso SET AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', CursoOficial = 1, CodigoInternoCurso = " & CodigoInternoNovoCurso & " WHERE (PK_Curso = " & PKNovoCurso & ")"
        ' The UPDATE targets only the row whose key CriaNovoCurso returned. With ChildRun's values
        ' it sets AreaFormacaoUFCD = '815' and CodigoReferenciaUFCD = '815198', both quoted as
        ' text, plus CursoOficial = 1 and CodigoInternoCurso = 90053. The reference string passed
        ' to CriaNovoCurso is a separate literal; it matches this parameter only because ChildRun
        ' passes 815198.
        GalmelioMais.Core.SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, sql, GalmelioMais.Core.SQL.EmptyParam)


    End Sub

    ''' <summary>
    ''' The version text matches the "V_2012329" tag given to CriaNovoCurso, with a dot after the
    ''' first four digits.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.329"

    End Function

    ''' <summary>
    ''' A new fixed value is built on each read, and nothing in this class changes it.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As Date Implements IUpdateBD.CreatedOn
        Get
            Return New Date(2016, 7, 26, 10, 0, 0)
        End Get
    End Property

    ''' <summary>
    ''' Run is the IUpdateBD entry point. It passes pkEscola to the inherited MotherRun rather than
    ''' calling ChildRun directly.
    ''' </summary>
    Public Sub Run(pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub
End Class
