Imports GalmelioMais.Core
Imports GalmelioDAL

''' <summary>
''' Upgrade step for version 2012.302. It fixes an occupation code, adds a teacher column to
''' schedule dates and creates one official vocational course with its curriculum grid.
''' </summary>
Class Prof_2012302
    Inherits AtualizacaoHelper
    Implements IUpdateBD

    Public Overrides Sub ChildRun(ByVal pkEscola As Integer)
        ' The code fix runs only when the table exists, so databases without it skip this part
        ' without error.
        If VerificaExisteTabela("SubSonicProvider", "D_ProfissaoMISI") Then
            'Eliminar problemas com codigo de profissão anterior.
            Dim StrSql = "UPDATE D_ProfissaoMISI SET " & _
                "Classe_id = '75' " & _
                "WHERE (Classe_id = '74') "

            ' Codes are compared and written as quoted text. After one run no rows with '74' are
            ' left, so running it again changes nothing.
            SQL.X(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, StrSql, SQL.EmptyParam)
        End If

        ' Adds a nullable integer column, so existing schedule date rows keep no teacher.
        CriaCampo("SubSonicProvider", "FK_DoProfessor", "H_HorarioDatas", "INT NULL", 0)

        ' The internal code, UFCD area and UFCD reference given here are written into C_Curso only
        ' after the course is created.
        CriaNovoCursoTecnicoProducaoAgropecuaria("SubSonicProvider", 90045, 621, 621312)

    End Sub


    ''' <summary>
    ''' Builds the grid entries and the subject-to-modules map, then creates the course. It does
    ''' nothing when a course with the same identifying values already exists.
    ''' </summary>
    Private Sub CriaNovoCursoTecnicoProducaoAgropecuaria(ByVal NomeProvider As String, ByVal CodigoInternoNovoCurso As Integer, ByVal AreaFormacaoUFCD As Integer, ByVal CodigoReferenciaUFCD As Integer)

        'Este curso é o curso 53 dos cursos preconezados no decr-lei 4/2015
        'criar novo curso
        'criar as respetivas disciplinas
        'com base nos ficheiros do Porto criar grelha curricular e disciplinas_anos
        'com base nos ficheiros do Porto associar módulos ao curso
        'criar os planos disciplina estáveis e correspondencia com grelha curricular

        Dim Disciplinas As New List(Of String)
        ' Each key must equal the first '#' field of one grid entry. Dictionary.Add throws
        ' ArgumentException on a repeated key, so two subjects must never share a key.
        Dim ModulosPorDisciplina As New Dictionary(Of Integer, List(Of Integer))
        ' This variable is given a fresh list before each subject. The dictionary keeps the list
        ' reference, so adding to an old list would change a subject already stored.
        Dim ListaModulos As New List(Of Integer)
        Dim FK_Area As Integer = 0

        ' Name, initial year, duration, system and level together identify the course in the
        ' existence check below. Changing any of them makes a later run miss the existing course
        ' and create a second one.
        Dim NomeCurso As String = "Técnico de Produção Agropecuária (A Partir De 2015/2016)"
        Dim AnoInicial As Integer = 10
        Dim Duracao As Integer = 3
        Dim FK_SistemaEnsino As Integer = 2 ' 1 - Básico ; 2 - Secundário ; 3 - Profissional
        Dim FK_NivelEnsino As Integer = 5 ' Veja SiNuT_Tabela Nível de Escolaridade
        Dim PK_Curso As Integer


        ' These lookups run even when the course already exists. A result of 0 stops the creation
        ' further down.
        Dim PK_GrupoHorario1 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999991)
        Dim PK_GrupoHorario2 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999992)
        Dim PK_GrupoHorario3 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999993)
        Dim PK_GrupoHorario4 As Integer = Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoME(NomeProvider, -999994)

        ' Module ids are resolved from internal codes, so the stored ids depend on each database.
        Dim PK_ModuloTICHorario1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
        Dim PK_ModuloTICHorario2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
        Dim PK_ModuloTICHorario3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

        Dim StrSql As String = ""

        StrSql = "SELECT PK_Curso "
        StrSql &= "FROM C_Curso "
        ' The name is put directly inside a quoted SQL literal, so it must not contain a single
        ' quote.
        StrSql &= "WHERE (Nome = '" & NomeCurso & "') AND (AnoInicial = " & AnoInicial & ") AND (Duracao = " & Duracao & ") AND (FK_SistemaEnsino = " & FK_SistemaEnsino & ") AND " & _
            "(FK_NivelEnsino = " & FK_NivelEnsino & ") "
        ' Only the row count is used; grouping returns one row per matching course.
        StrSql &= "GROUP BY PK_Curso"
        Dim DTJaExiste As DataTable = SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSql, SQL.EmptyParam)

        ' Nothing below runs when the course exists, which lets this step run more than once.
        If DTJaExiste.Rows.Count = 0 Then

            'PEÇAM PK DA DISCIPLINA NO FICHEIRO DISCIPLINAS DO DECR-LEI 2012 2015 se estiver definido
            'FormacaoCientifica = 2000073
            'OLD = 662


            Disciplinas.Add("578#1#320##13")
            ' Group ids 1 to 12 are fixed ids written as they are, unlike the lists that are
            ' resolved through internal codes.
            ListaModulos.Add(1)
            ListaModulos.Add(2)
            ListaModulos.Add(3)
            ListaModulos.Add(4)
            ListaModulos.Add(5)
            ListaModulos.Add(6)
            ListaModulos.Add(7)
            ListaModulos.Add(8)
            ListaModulos.Add(9)
            ListaModulos.Add(10)
            ListaModulos.Add(11)
            ListaModulos.Add(12)
            ModulosPorDisciplina.Add(578, ListaModulos)

            'Sociedade, Tecnologia e Ciência
            'OLD = 162
            Disciplinas.Add("399#2#220#21#13")
            ' Grid entries use '#' fields. The first field is the dictionary key and the second is
            ' the running position, 2 here and up to 20.
            ListaModulos = New List(Of Integer)
            ListaModulos.Add(89)
            ListaModulos.Add(90)
            ListaModulos.Add(91)
            ListaModulos.Add(92)
            ListaModulos.Add(93)
            ListaModulos.Add(94)
            ListaModulos.Add(95)
            ListaModulos.Add(96)
            ListaModulos.Add(97)
            ModulosPorDisciplina.Add(399, ListaModulos)

            'PT
            'OLD = 156
            Disciplinas.Add("331#3#220#21#13")
            ListaModulos = New List(Of Integer)
            ListaModulos.Add(98)
            ListaModulos.Add(99)
            ListaModulos.Add(100)
            ListaModulos.Add(101)
            ListaModulos.Add(102)
            ListaModulos.Add(103)
            ListaModulos.Add(104)
            ListaModulos.Add(105)
            ListaModulos.Add(106)
            ModulosPorDisciplina.Add(331, ListaModulos)


            'PA
            'OLD = 154
            Disciplinas.Add("17#4#220#21#13")
            ListaModulos = New List(Of Integer)
            ' Each internal code is resolved to a module id at run time. The list keeps the order
            ' of these calls.
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5001))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5002))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5003))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5004))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5005))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5006))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5007))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5008))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5009))
            ModulosPorDisciplina.Add(17, ListaModulos)

            'Produção Animal
            'OLD = 192
            Disciplinas.Add("274#5#220#21#13")
            ListaModulos = New List(Of Integer)
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5010))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5011))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5012))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5013))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5014))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5015))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5016))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5017))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(5018))
            ModulosPorDisciplina.Add(274, ListaModulos)

            'Administração e Contabilidade
            'OLD = 302 (Fica criada aqui mas leva outro valor)
            Disciplinas.Add("401#6#220#21#13")
            ListaModulos = New List(Of Integer)
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4325))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4326))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4327))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4328))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4329))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4330))
            ModulosPorDisciplina.Add(401, ListaModulos)

            'Apoio ao Comércio
            'OLD = 301
            Disciplinas.Add("333#7#220#21#13")
            ListaModulos = New List(Of Integer)
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4331))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4332))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4333))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4334))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4335))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4336))
            ModulosPorDisciplina.Add(333, ListaModulos)

            'Tecnologias da Informação e Comunicação Aplicadas ao Escritório
            'OLD = 20
            Disciplinas.Add("20#8#220#21#13")
            ListaModulos = New List(Of Integer)
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4337))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4338))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4339))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4340))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4341))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4342))
            ModulosPorDisciplina.Add(20, ListaModulos)

            'Outros Conteúdos
            'OLD = 258
            Disciplinas.Add("275#9#220#21#13")
            ListaModulos = New List(Of Integer)
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4343))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4344))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4345))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4346))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4347))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4348))
            ModulosPorDisciplina.Add(275, ListaModulos)

            'FOrmação em Contexto de Trabalho
            'OLD = 169
            Disciplinas.Add("63#10#220##13")
            ListaModulos = New List(Of Integer)
            ListaModulos.Add(107)
            ListaModulos.Add(108)
            ListaModulos.Add(109)
            ListaModulos.Add(110)
            ListaModulos.Add(111)
            ListaModulos.Add(112)
            ModulosPorDisciplina.Add(63, ListaModulos)

            'Atividades Técnicas
            'OLD = 162
            Disciplinas.Add("810#11#100##13")
            ListaModulos = New List(Of Integer)
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2929))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2930))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2931))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2932))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2933))
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2934))
            ModulosPorDisciplina.Add(810, ListaModulos)

            'Português
            'OLD = 4616
            Disciplinas.Add("241#12#140##13")
            ListaModulos = New List(Of Integer)
            ListaModulos.Add(113)
            ListaModulos.Add(114)
            ListaModulos.Add(115)
            ListaModulos.Add(116)
            ListaModulos.Add(117)
            ListaModulos.Add(118)
            ListaModulos.Add(119)
            ListaModulos.Add(120)
            ListaModulos.Add(121)
            ListaModulos.Add(122)
            ListaModulos.Add(123)
            ListaModulos.Add(124)
            ListaModulos.Add(126)
            ListaModulos.Add(127)
            ListaModulos.Add(128)
            ' 125 is placed after 128, and the list keeps that order.
            ListaModulos.Add(125) 'Religiao
            ModulosPorDisciplina.Add(241, ListaModulos)



            'Inglês
            'OLD = 63
            Disciplinas.Add("81#13#150##6")
            ListaModulos = New List(Of Integer)
            ' Raw ids are stored as they are, with no lookup.
            ListaModulos.Add(1954) 'Professor Inglês 1 ano, Inglês de Continuação 10ano
            ListaModulos.Add(1955) 'Professor Inglês 2 ano, Inglês de Continuação 11ano
            ListaModulos.Add(1956) 'Professor Inglês 3 ano, Inglês de Continuação 12ano
            ListaModulos.Add(1957) 'Professor Inglês 1 ano
            ListaModulos.Add(1958) 'Professor Inglês 2 ano
            ListaModulos.Add(1959) 'Professor Inglês 3 ano
            ListaModulos.Add(1960) 'Professor Inglês de Continuação 10ano, Professor Inglês 1 ano
            ListaModulos.Add(1961) 'Professor Inglês de Continuação 11ano, Professor Inglês 2 ano
            ModulosPorDisciplina.Add(81, ListaModulos)

            'Matemática
            Disciplinas.Add("316#14#150##6")
            ListaModulos = New List(Of Integer)
            ' The ids for 2904 to 2906 and 4875 to 4898 are added in the written order, 24 in all.
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2904)) 'Matemática
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2905)) 'Matemática I - Matemática Aplicada
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(2906)) 'Matemática II (Condução de Máquinas e Veículos) - Matemática Aplicada

            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4875)) 'Matemática - Obras e Infra-estruturas
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4876)) 'Matemática I - Obras e Infra-estruturas
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4877)) 'Matemática II - Obras e Infra-estruturas

            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4878)) 'Matemática - Sistemas Energéticos
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4879)) 'Matemática I - Sistemas Energéticos
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4880)) 'Matemática II - Sistemas Energéticos

            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4881)) 'Matemática - Informática de Gestão
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4882)) 'Matemática I - Informática de Gestão
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4883)) 'Matemática II - Informática de Gestão

            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4884)) 'Matemática - Tecnologias da Informação e Comunicação
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4885)) 'Matemática I - Tecnologias da Informação e Comunicação
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4886)) 'Matemática II - Tecnologias da Informação e Comunicação

            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4887)) 'Matemática - Técnicas de Gestão Contabilística
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4888)) 'Matemática I - Técnicas de Gestão Contabilística
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4889)) 'Matemática II - Técnicas de Gestão Contabilística

            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4890)) 'Matemática - Desenhador Projetista de Construção Civil
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4891)) 'Matemática I - Desenhador Projetista de Construção Civil
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4892)) 'Matemática II - Desenhador Projetista de Construção Civil

            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4893)) 'Matemática - Produção de Ruminantes
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4894)) 'Matemática I - Produção de Ruminantes
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4895)) 'Matemática II - Produção de Ruminantes

            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4896)) 'Matemática - Produção Vegetal
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4897)) 'Matemática I - Produção Vegetal
            ListaModulos.Add(Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4898)) 'Matemática II - Produção Vegetal
            ModulosPorDisciplina.Add(316, ListaModulos)

            'História (EsApoio)
            Disciplinas.Add("461#15#200##6")
            ListaModulos = New List(Of Integer)
            ListaModulos.Add(20) 'Historia A
            ListaModulos.Add(21) 'Historia B
            ListaModulos.Add(22) 'Latim A
            ListaModulos.Add(23) 'Grego A
            ListaModulos.Add(24) 'Historia de Portugal, Frances 2
            ListaModulos.Add(25) 'Frances 1
            ListaModulos.Add(26) 'Ingles 1
            ListaModulos.Add(27) 'Ingles 2
            ListaModulos.Add(28) 'Ingles 3
            ListaModulos.Add(29) 'Ingles 4
            ListaModulos.Add(30) 'Ingles 7
            ListaModulos.Add(31) 'Ingles 8
            ListaModulos.Add(32) 'Ingles 9
            ListaModulos.Add(33) 'Ingles 11
            ListaModulos.Add(34) 'Ingles 12
            ListaModulos.Add(35) 'psicologia B
            ModulosPorDisciplina.Add(461, ListaModulos)

            ' Leaving here happens before CriaNovoCurso, so no course is written. The existence
            ' check still finds nothing, so a later run tries again in full.
            If PK_GrupoHorario1 = 0 Then Exit Sub 'só para ter a certeza

            'Formação Cientifica Lacuna (Matemática Aplicada, EsApoio)
            Disciplinas.Add("" & PK_GrupoHorario1 & "#16#0##14")
            ' These grid entries get an empty module list rather than no dictionary entry.
            ModulosPorDisciplina.Add(PK_GrupoHorario1, New List(Of Integer))


            ' The same rule applies to each group lookup. Any zero stops the whole creation, even
            ' if the earlier groups were found.
            If PK_GrupoHorario2 = 0 Then Exit Sub

            'Área de Integração LacunaQF
            Disciplinas.Add("" & PK_GrupoHorario2 & "#17#0##14")
            ModulosPorDisciplina.Add(PK_GrupoHorario2, New List(Of Integer))


            If PK_GrupoHorario3 = 0 Then Exit Sub

            'Área de Integração
            Disciplinas.Add("" & PK_GrupoHorario3 & "#18#0##14")
            ModulosPorDisciplina.Add(PK_GrupoHorario3, New List(Of Integer))


            If PK_GrupoHorario4 = 0 Then Exit Sub

            'Informática LacunaQF
            Disciplinas.Add("" & PK_GrupoHorario4 & "#19#0##14")
            ModulosPorDisciplina.Add(PK_GrupoHorario4, New List(Of Integer))


            'Tecnologias da Informação e Comunicação (Módulo Horário ICA 2015)
            'FA da disciplina 00323 no ficheiro MISI, com o módulo de 6,0,220 pois é de 240horas
            Disciplinas.Add("323#20#600##14")
            ' The three TIC module ids are resolved at the start of the method.
            ListaModulos = New List(Of Integer)

            ListaModulos.Add(PK_ModuloTICHorario1)
            ListaModulos.Add(PK_ModuloTICHorario2)
            ListaModulos.Add(PK_ModuloTICHorario3)
            ModulosPorDisciplina.Add(323, ListaModulos)

            ' The returned key is the only link to the new course used by the update below. The
            ' grid list and dictionary must stay matched, one key per entry.
            PK_Curso = Actualizacoes_Funcoes.CriaNovoCurso(NomeProvider, 1, NomeCurso, AnoInicial, Duracao, FK_SistemaEnsino, FK_NivelEnsino, Disciplinas, ModulosPorDisciplina, CInt("621202"), "Portaria nº 74-A/2013 de 15 de Agosto", "V_2012302")

            ' The UFCD values are stored as quoted text, and the internal code as a number. This
            ' update runs only in the creation branch, so an existing course is not changed on a
            ' rerun.
            StrSql = "UPDATE C_Curso SET " & _
                "AreaFormacaoUFCD = '" & AreaFormacaoUFCD & "', " & _
                "CodigoReferenciaUFCD = '" & CodigoReferenciaUFCD & "', " & _
                "CursoOficial = 1, " & _
                "CodigoInternoCurso = " & CodigoInternoNovoCurso & " " & _
                "WHERE (PK_Curso = " & PK_Curso & ")"

            SQL.X(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSql, SQL.EmptyParam)

        End If

    End Sub



    ''' <summary>
    ''' The version string matches the "V_2012302" tag passed when the course is created.
    ''' </summary>
    Public Overrides Function Version() As String
        Return "2012.302"
    End Function

    ''' <summary>
    ''' A fixed timestamp; it does not depend on when the step runs.
    ''' </summary>
    Public ReadOnly Property CreatedOn() As DateTime Implements IUpdateBD.CreatedOn
        Get
            Return New DateTime(2015, 10, 6, 18, 15, 0)
        End Get
    End Property

    ''' <summary>
    ''' Run passes the school key to MotherRun; ChildRun is not called here.
    ''' </summary>
    Public Sub Run(ByVal pkEscola As Integer) Implements IUpdateBD.Run
        MotherRun(pkEscola)
    End Sub

End Class
