' Builds, caches and reshapes a yearly map of module grades for vocational classes. GetDados runs
' one SQL query for an academic year, looks up student numbers and names in a second database, and
' nests the rows as class line, then discipline, then module, then grade. Refresh stores that
' result through ModelPersister under a key built from the year, and Load reads it back, building
' and storing it first when nothing is found. PorTurma, PorCurriculo, HashAlunoTurma and
' ToReportPorTurma regroup the cached Dados by class or by course. The nested Disciplina and
' Modulo classes compute means and percentages from the grade text, all sharing the NotasInvalidas
' list.
Imports System.Data.SqlClient
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Collections
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Business
Imports GalmelioMais.Core.Extensions.Web
Imports GalmelioMais.Core.Extensions.Date
Imports GalmelioMais.Core.Extensions.Security
Imports System.Web
Imports GalmelioMais.Core.Extensions.Statistical
Imports ServiceStack
Imports ServiceStack.Web
Public Class MapaGestaoTurmaProfissional

    ''' <summary>
    ''' Set to Now when GetDados builds the map, so it records when this snapshot was generated
    ''' rather than when it was loaded.
    ''' </summary>
    Public Property DataGeracao As Date
    Public Property AnoLetivo As Integer
    ''' <summary>
    ''' One entry per class (Turma); each entry holds that class's disciplines, their modules and
    ''' one Nota per student row returned by the query.
    ''' </summary>
    Public Property Dados As List(Of LinhaMapaTurmaModulo)

    ''' <summary>
    ''' Connection string of the SubSonic provider named "SubSonicProvider", read once for the class
    ''' because it is a shared field.
    ''' </summary>
    Private Shared cnnProfissional As String = SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString

#Region "Handler"

    ''' <summary>
    ''' Lista de notas não validas sem ser Situacao do Aluno
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared NotasInvalidas As String() = {"", " ", "0"}

    ''' <summary>
    ''' Private so that instances come only from Load, GetDados or the persister; it starts with an
    ''' empty Dados list so callers can add lines without a null check.
    ''' </summary>
    Private Sub New(anoLetivo As Integer)
        Me.Dados = New List(Of LinhaMapaTurmaModulo)
        Me.AnoLetivo = anoLetivo
    End Sub

    ''' <summary>
    ''' Load der DALLOAD
    ''' trata toda a logica de load/save/carrega da cash do resultado da query
    ''' </summary>
    ''' <param name="anoLetivo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Load(anoLetivo As Integer) As MapaGestaoTurmaProfissional
        ' Looks up a cached map under the per-year key; the lookup yields Nothing in ret when the
        ' persister has nothing stored for that year.
        Dim ret As MapaGestaoTurmaProfissional = ModelPersister.GetModels(Of MapaGestaoTurmaProfissional)(GenerateKey(anoLetivo)).FirstOrDefault.Value

        ' On a cache miss the map is built and persisted by Refresh, then read back, so the caller
        ' always gets the persisted copy rather than the freshly built instance, and still gets
        ' Nothing if the persister returns nothing after the write.
        If ret Is Nothing Then
            ret = New MapaGestaoTurmaProfissional(anoLetivo)
            ret.Refresh()
            ret = ModelPersister.GetModels(Of MapaGestaoTurmaProfissional)(GenerateKey(anoLetivo)).FirstOrDefault.Value
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Chama o metodo para geração covencional (sem thread)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Refresh()

        ' Rebuilds from the database and overwrites the stored copy for this year; the data in
        ' this instance itself is not replaced.
        Refresh(Me.AnoLetivo)

    End Sub


    Private Shared Function GenerateKey(anoLetivo As Integer) As String

        ' Key shared by Load and Refresh; for anoLetivo 5 it is the type's full name followed by
        ' "#5", so each year is cached separately.
        Return GetType(MapaGestaoTurmaProfissional).FullName & "#" & anoLetivo

    End Function

#End Region

    ''' <summary>
    ''' Gera uma lista de linhas mapa separada por Turma
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PorTurma() As List(Of LinhaMapaTurmaModulo)

        ' A new list holding the same line objects as Dados, sorted by the Turma text, so changes
        ' to the lines still affect Dados.
        Dim ret As List(Of LinhaMapaTurmaModulo) = Me.Dados.ToList

        Return ret.OrderBy(Function(x) x.Turma).ToList

    End Function

    ''' <summary>
    ''' Retorna os dados mapa por turma no formato de datatable
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ToReportPorTurma() As Dictionary(Of String, DataTable)

        ' Result maps each class name to one table; a later line with the same Turma would replace
        ' the earlier table.
        Dim ret As New Dictionary(Of String, DataTable)

        For Each linha As LinhaMapaTurmaModulo In Me.PorTurma

            ' Makes the "Nome" column get added only once, and only if the class has at least one
            ' module.
            Dim first As Boolean = True
            Dim dt As New DataTable

            ' The student list for the whole class table comes from the first module of the first
            ' discipline, so a class whose first discipline has no modules is skipped entirely.
            Dim primeiroModulo = linha.Disciplinas.FirstOrDefault().Modulos.FirstOrDefault
            If (primeiroModulo Is Nothing) Then
                Continue For
            End If

            Dim lista As List(Of Nota) = primeiroModulo.Notas
            If (lista Is Nothing) Then
                Continue For
            End If
            ' Only students with a grade in that first module get a row; grades of other students
            ' in later modules do not appear.
            Dim alunos = From x In lista Select x.Aluno
            For Each disciplinaItem In linha.Disciplinas
                Dim disc As Disciplina = disciplinaItem

                For Each moduloItem In disc.Modulos
                    If (first) Then
                        dt.Columns.Add("Nome", GetType(String))
                        first = False
                    End If
                    Dim nomeColuna As String
                    ' Column names combine module code and discipline, e.g. module "M1" of
                    ' discipline "MAT" gives "M1-MAT".
                    nomeColuna = moduloItem.Modulo & "-" & disc.Disciplina
                    dt.Columns.Add(nomeColuna, GetType(String))
                Next
            Next
            'para cada aluno
            For Each a In alunos
                ' Values are added in the same discipline/module order used to create the columns,
                ' so each grade lands under its own header after the "Nome" cell.
                Dim ln As New List(Of String)
                ln.Add(a)
                For Each d In linha.Disciplinas
                    For Each m In d.Modulos
                        ' Matches by student name; an empty string fills the cell when that
                        ' student has no grade in the module.
                        Dim notaAluno = (From x In m.Notas Where x.Aluno = a).FirstOrDefault
                        If Not notaAluno Is Nothing Then
                            ln.Add(notaAluno.Nota)
                        Else
                            ln.Add("")
                        End If

                    Next
                Next
                dt.Rows.Add(ln.ToArray)
            Next
            ret(linha.Turma) = dt
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Retorna um dictionary com cada aluno e a sua turma
    ''' O Aluno é chave do dictionary e a turma o value
    ''' </summary>
    ''' <returns></returns>
    Public Function HashAlunoTurma() As Dictionary(Of String, String)

        ' Keyed by student name, so if the same name appears in several classes the class visited
        ' last wins.
        Dim ret = New Dictionary(Of String, String)
        Dim dadosTmp As List(Of LinhaMapaTurmaModulo) = Lists.Clone(Me.Dados)
        For Each linha As LinhaMapaTurmaModulo In dadosTmp

            For Each disciplinaItem In linha.Disciplinas

                For Each moduloItem In disciplinaItem.Modulos

                    For Each n In moduloItem.Notas
                        ret(n.Aluno) = linha.Turma
                    Next

                Next

            Next

        Next

        Return ret

    End Function

    ''' <summary>
    ''' Gera uma lista de linhas mapa separada por curriculo
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PorCurriculo() As List(Of LinhaMapaTurmaModulo)

        ' Regroups the class lines by course: one output line per distinct Curso, merging modules
        ' with the same code from every class of that course.
        Dim ret As New List(Of LinhaMapaTurmaModulo)
        Dim dadosTmp As List(Of LinhaMapaTurmaModulo) = Lists.Clone(Me.Dados)

        'para cada curso
        For Each curso In (From x In dadosTmp Select nomeCurso = x.Curso Distinct)

            Dim linha As New LinhaMapaTurmaModulo With {.Curso = curso}
            'filtra as linhacurso 
            Dim cursoLinhas As IEnumerable(Of LinhaMapaTurmaModulo) = dadosTmp.Where(Function(x) x.Curso = curso)

            ' Discipline code to training component; if classes disagree on the component, the
            ' last one read wins.
            Dim disciplinasAdd As New Dictionary(Of String, String)   '<sigla ,componente>
            ' Student name to (process number, name), gathered from every grade of every
            ' discipline in the course, so the name is the identity used below.
            Dim alunosAdd As New Dictionary(Of String, Tuple(Of Integer, String)) '<aluno,<processo,aluno>>

            ' pesquisa para cada aluno e para cada disciplina e adiciona o aluno 
            For Each lc In cursoLinhas

                'adicao das disciplinas
                For Each disc In lc.Disciplinas
                    disciplinasAdd.Item(disc.Disciplina) = disc.Componente

                    'Adiciona para cada aluno no dictionario
                    For Each moduloItem In disc.Modulos
                        For Each n In moduloItem.Notas
                            alunosAdd.Item(n.Aluno) = Tuple.Create(n.Processo, n.Aluno)
                        Next
                    Next

                Next

            Next

            'para cada disciplina
            For Each discItem As KeyValuePair(Of String, String) In disciplinasAdd

                ' A fresh Disciplina whose Modulos list starts empty, so merged modules never
                ' alias the cached objects.
                Dim disc As New Disciplina With {.Disciplina = discItem.Key, .Componente = discItem.Value}

                For Each discAdd In cursoLinhas.SelectMany(Function(x) x.Disciplinas.Where(Function(y) y.Disciplina = discItem.Key))
                    ' Only modules with at least one real, non-equivalence grade (ModuloAvalidado)
                    ' are merged; modules with only blank, "0" or equivalence grades are dropped.
                    For Each modAdd In discAdd.Modulos.Where(Function(mx) mx.ModuloAvalidado())

                        ' Cloning copies every Nota, so adding notes to the merged module below
                        ' does not change the cached Dados.
                        Dim mod0 As Modulo = modAdd.Clone

                        ' When a module code already came from another class, the copied grades
                        ' are appended to the existing module instead of adding a second module
                        ' with the same code.
                        Dim moduloNew As Modulo = disc.Modulos.FirstOrDefault(Function(m) m.Modulo = mod0.Modulo)
                        'caso o modulo ainda nao esteja adicionado
                        If moduloNew Is Nothing Then
                            disc.Modulos.Add(mod0)
                        Else
                            'pesquisar cada aluno e adicioda-la a nota, caso seja os modulos para agrupar ja adicionados
                            disc.Modulos.FirstOrDefault(Function(m) m.Modulo = mod0.Modulo).Notas.AddRange(Lists.Clone(mod0.Notas))
                        End If

                    Next

                Next

                'acrescenta as notas de todos os modulos para cada disciplina caso seja em falta 
                For Each aluno In alunosAdd

                    Dim al = aluno.Key
                    Dim proc = alunosAdd(aluno.Key).Item1
                    For Each moduloItem In disc.Modulos
                        ' Counts by name, so a student already present from any class is not given
                        ' a second entry.
                        Dim nrNotas = (From x In moduloItem.Notas Where x.Aluno = al).Count

                        'insere NF para notas nao avaliadas
                        If (nrNotas = 0) Then
                            ' The filler grade has no IdAluno, so filtered calls that pass student
                            ' ids never select it.
                            moduloItem.Notas.Add(New Nota() With {
                                .Processo = proc,
                                .Aluno = al,
                                .Equivalencia = False,
                                .Situacao = SituacaoMatricula.NaoFrequencia,
                                .SituacaoInvalida = False,
                                .Nota = "NF"})
                        End If
                    Next
                Next

                linha.Disciplinas.Add(disc)

            Next

            ret.Add(linha)

        Next

        Return ret

    End Function

    ''' <summary>
    ''' Retorna um dicionaro com a hash dos nomes e o nr de processo
    ''' </summary>
    ''' <param name="ids"></param>
    ''' <returns></returns>
    Private Shared Function GetProcessosNomes(ids As IEnumerable(Of Integer)) As Dictionary(Of Integer, Tuple(Of Integer, String))

        ' Maps student primary key to (process number, name); an empty id list returns an empty
        ' map without querying the database.
        Dim ret As New Dictionary(Of Integer, Tuple(Of Integer, String))

        If (ids.Count = 0) Then Return ret

        Dim sqlProc As String

        ' The id list is inlined into the IN clause through DAL.UtilService.BuildIN rather than
        ' passed as parameters.
        sqlProc = "SELECT " & DALIDENT.IdentAluno.Pk_IdentAlunoColumn.QualifiedName & ", " & DALIDENT.IdentAluno.NumeroProcessoColumn.QualifiedName & ", " & DALIDENT.IdentAluno.NomeColumn.QualifiedName & " "
        sqlProc &= "FROM " & DALIDENT.Tables.IdentAluno & " "
        sqlProc &= "WHERE (" & DALIDENT.IdentAluno.Pk_IdentAlunoColumn.QualifiedName & " IN " & DAL.UtilService.BuildIN(ids, "") & ") "


        Dim dt = SQL.Q(BdItem.Ident, sqlProc, SQL.EmptyParam)

        'cria linha
        For Each row As DataRow In dt.Rows
            ' Missing or null columns fall back to 0 and an empty name through row.Try.
            ret.Add(row.Try("Pk_IdentAluno", 0), Tuple.Create(row.Try("NumeroProcesso", 0), row.Try("Nome", "")))
        Next

        Return ret

    End Function

    ''' <summary>
    ''' Para cada, turma, disciplina, modulo, retorna notas e media
    ''' </summary>
    ''' <param name="anoLetivo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDados(anoLetivo As Integer) As MapaGestaoTurmaProfissional

        ' Starts with an empty map for the year; Dados is reset again below before being filled.
        Dim ret = New MapaGestaoTurmaProfissional(anoLetivo)

        Dim bdident As String = SQL.GetBdName(BdItem.Ident) & "."
        Dim bdprofissional As String = SQL.GetBdName(BdItem.Profissional) & "."

        ' One row per student per module of each enrolled discipline in the year, only for module
        ' distributions with CargaHoraria above 0; a null grade becomes an empty string, and Turma
        ' is prefixed with Fk_Ano minus 4 in brackets, e.g. Fk_Ano 14 and designation "A" give
        ' "(10) A".
        Dim sqlQuery As String = "select DISTINCT " & bdprofissional & DAL.ModuloCurricular.CodigoColumn.QualifiedName & " Modulo " &
            ", " & bdprofissional & DAL.LinhaMatriculaModulo.Fk_SituacaoModuloColumn.QualifiedName & " SituacaoModulo " &
            ", " & bdprofissional & DAL.LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " SituacaoDisciplina " &
            ", " & bdprofissional & DAL.LinhaMatriculaModulo.NotaPorEquivalenciaColumn.QualifiedName & " Equivalencia " &
            ", " & bdprofissional & DAL.ComponenteFormacao.DesignacaoColumn.QualifiedName & " Componente " &
            ", " & bdprofissional & DAL.Disciplina.SiglaColumn.QualifiedName & "  Disciplina " &
            ", " & bdprofissional & DAL.Curso.NomeColumn.QualifiedName & "  Curriculo " &
            ", " & bdprofissional & DAL.Matricula.Fk_AlunoColumn.QualifiedName & "  IDAluno " & _
            ",  isnull(" & bdprofissional & DAL.LinhaMatriculaModulo.NotaColumn.QualifiedName & ", '') Nota " & _
            ",  '(' + cast((" & DAL.Turma.Columns.Fk_Ano & " - 4 ) as varchar) + ') ' + isnull(" & bdprofissional & DAL.Turma.DesignacaoColumn.QualifiedName & ", '') Turma " & _
            " from  " & DAL.Tables.Matricula & _
                    " join " & DAL.Tables.LinhaMatricula & _
                        " on " & bdprofissional & DAL.Matricula.Pk_MatriculaColumn.QualifiedName & " = " & bdprofissional & DAL.LinhaMatricula.Fk_MatriculaColumn.QualifiedName & _
                    " join " & DAL.Tables.OfertaTurno & " on " & bdprofissional & DAL.LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " = " & bdprofissional & DAL.OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & _
                    " join " & DAL.Tables.OfertaCurricular & " on " & bdprofissional & DAL.OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & bdprofissional & DAL.OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & _
                    " join " & DAL.Tables.DistribuicaoCurricular & " on " & bdprofissional & DAL.OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & bdprofissional & DAL.DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & _
                    " join " & DAL.Tables.MatrizCurricular & " on " & bdprofissional & DAL.DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & bdprofissional & DAL.MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & _
                    " join " & DAL.Tables.Turma & " on " & bdprofissional & DAL.OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & bdprofissional & DAL.Turma.Pk_TurmaColumn.QualifiedName & _
                    " join " & DAL.Tables.Curso & " on " & bdprofissional & DAL.MatrizCurricular.Fk_CursoColumn.QualifiedName & " = " & bdprofissional & DAL.Curso.Pk_CursoColumn.QualifiedName & _
                    " join " & DAL.Tables.LinhaMatriculaModulo & " on " & bdprofissional & DAL.LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName & " = " & bdprofissional & DAL.LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & _
                    " join " & DAL.Tables.DistribuicaoModulo & " on " & bdprofissional & DAL.DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " = " & bdprofissional & DAL.LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & _
                    " join " & DAL.Tables.ModuloCurricular & " on " & bdprofissional & DAL.ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " = " & bdprofissional & DAL.DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & _
                    " join " & DAL.Tables.Disciplina & " on " & bdprofissional & DAL.Disciplina.Pk_DisciplinaColumn.QualifiedName & " = " & bdprofissional & DAL.MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & _
                    " left join " & DAL.Tables.ComponenteFormacao & " on " & bdprofissional & DAL.ComponenteFormacao.Pk_ComponenteFormacaoColumn.QualifiedName & " = " & bdprofissional & DAL.MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & _
            " where  " & DAL.Turma.AnoLectivoColumn.QualifiedName & " = @anoLetivo" & _
                    " and " & bdprofissional & DAL.DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " > " & 0


        ' Generation time is taken before the query runs.
        ret.DataGeracao = Now
        ret.Dados = New List(Of LinhaMapaTurmaModulo)

        ' The year is passed as the @anoLetivo SQL parameter, and the table is disposed when the
        ' block ends.
        Using dt = SQL.Q(BdItem.Profissional, sqlQuery, SQL.Parameter(Of Integer)("anoLetivo", anoLetivo))

            'obtem as turmas
            Dim turmas = DataTables.Distinct(Of String)(dt, "Turma")
            'obtem os alunos
            Dim alunos = DataTables.Distinct(Of Integer)(dt, "IDAluno")

            'procura os nomes
            Dim alunosHash = GetProcessosNomes(alunos)

            'para cada linha
            For Each t As String In turmas

                'cria linha
                Dim lin As New LinhaMapaTurmaModulo With {.Turma = t}

                ' Single quotes in the class name are doubled so the filter expression stays well
                ' formed.
                Dim linhasTurma As DataRow() = dt.Select(StringExt.FormatWith("Turma like '{0}'", t.Replace("'", "''")))
                ' Disciplines are the distinct values of the Disciplina column among this class's
                ' rows, compared by value.
                Dim disciplinas = linhasTurma.Select(Function(x) x("Disciplina")).Distinct

                'disciplinas
                For Each di As String In disciplinas

                    Dim disc As New Disciplina With {
                        .Disciplina = di
                    }

                    ' Selects every row of this discipline in the class; each row becomes one
                    ' grade in the matching module.
                    Dim linhasDisc = linhasTurma.Where(Function(x) x("Disciplina") = disc.Disciplina)

                    For Each row As DataRow In linhasDisc

                        'informacao
                        disc.Componente = row.Try("Componente", "")

                        'verifica a situacao modulo para aferir notas
                        Dim sitModulo = row("SituacaoDisciplina")

                        ' Overwritten for each row, so a class line carries the course of its last
                        ' row.
                        lin.Curso = row("Curriculo")

                        Dim processo As Integer = 0
                        Dim nomeAluno As String = ""
                        Dim idAluno As Integer = row.Try("IDAluno", 0)

                        ' Students missing from the identity lookup keep process number 0 and an
                        ' empty name.
                        If (alunosHash.ContainsKey(idAluno)) Then
                            processo = alunosHash(idAluno).Item1

                            nomeAluno = alunosHash(idAluno).Item2
                        End If

                        'se ja existir apenas acrescenta
                        If (disc.Modulos.Where(Function(x) x.Modulo = row("Modulo")).Count > 0) Then

                            Dim nota1 As New Nota
                            nota1.Nota = row("Nota")
                            nota1.Equivalencia = row.Try("Equivalencia", False)
                            nota1.Processo = processo
                            nota1.IdAluno = idAluno
                            nota1.Aluno = nomeAluno
                            ' Marks the grade invalid when either the discipline or the module
                            ' situation is not Aprovado; a null module situation defaults to
                            ' Aprovado.
                            nota1.SituacaoInvalida = (sitModulo <> SituacaoMatricula.Aprovado OrElse row.Try("SituacaoModulo", SituacaoMatricula.Aprovado) <> SituacaoMatricula.Aprovado)
                            ' Stores the discipline situation when it is not Aprovado, otherwise
                            ' the module situation, so Situacao holds whichever status made the
                            ' grade invalid.
                            nota1.Situacao = If(sitModulo <> SituacaoMatricula.Aprovado, sitModulo, row.Try("SituacaoModulo", SituacaoMatricula.Aprovado))

                            disc.Modulos.FirstOrDefault(Function(x) x.Modulo = row("Modulo")).Notas.Add(nota1)

                        Else
                            ' Same grade fields as in the branch above, built inline as the first
                            ' entry of a new module's list.
                            disc.Modulos.Add(New Modulo With {
                                            .Modulo = row("Modulo"),
                                            .Notas = {New Nota With {
                                                .Processo = processo,
                                                .IdAluno = idAluno,
                                                .Aluno = nomeAluno,
                                                .Nota = row("Nota"),
                                                .Equivalencia = row.Try("Equivalencia", False),
                                                .SituacaoInvalida = (sitModulo <> SituacaoMatricula.Aprovado OrElse row.Try("SituacaoModulo", SituacaoMatricula.Aprovado) <> SituacaoMatricula.Aprovado),
                                                .Situacao = If(sitModulo <> SituacaoMatricula.Aprovado, sitModulo, row.Try("SituacaoModulo", SituacaoMatricula.Aprovado))
                                            }}.ToList})

                        End If

                    Next

                    ' Disciplines with no rows never reach here, because the list comes from the
                    ' rows themselves.
                    lin.Disciplinas.Add(disc)

                Next

                ret.Dados.Add(lin)

            Next


        End Using

        Return ret

    End Function

    ''' <summary>
    ''' Gera o mapa profissional
    ''' </summary>
    ''' <param name="anoLetivo"></param>
    ''' <remarks></remarks>
    Public Shared Sub Refresh(anoLetivo As Integer)

        ' Always rebuilds from the database, then stores the result under the year key with a new
        ' Guid, replacing what Load returns for that year.
        Dim data As MapaGestaoTurmaProfissional = GetDados(anoLetivo)
        ModelPersister.UpsertWithKeySuplement(data, Guid.NewGuid, GenerateKey(anoLetivo))

    End Sub

    ''' <summary>
    ''' Retorna a percentagem dos aprovados
    ''' </summary>
    ''' <param name="c">Numerador</param>
    ''' <param name="u">Denominador</param>
    ''' <returns>Percentagem</returns>
    ''' <remarks></remarks>
    Public Shared Function Percentagem(ByVal c As Integer, ByVal u As Integer) As String
        ' Returns c divided by u as a percentage with two decimals in the current culture, e.g. 3
        ' and 4 give "75.00"; a zero denominator gives "0.00" instead of dividing.
        Dim porcentagem As String
        If (u = 0) Then
            porcentagem = 0.ToString("0.00")
        Else
            porcentagem = ((c / u) * 100).ToString("0.00")
        End If

        Return porcentagem
    End Function

    ''' <summary>
    ''' Retorna o dicionário de situações e abreviaturas
    ''' </summary>
    ''' <returns>Dicionário</returns>
    ''' <remarks></remarks>
    Public Shared Function HasSituacoes() As Dictionary(Of Integer, String)
        ' Reads every SituacaoMatricula row and maps its key to its abbreviation.
        Dim situacoes = DAL.DB.Select().From(DAL.SituacaoMatricula.Schema).ExecuteAsCollection(Of DAL.SituacaoMatriculaCollection)

        Return situacoes.ToDictionary(Function(k) k.Pk_SituacaoMatricula, Function(v) v.Abreviatura)

    End Function

#Region "Sub-Classes"

    ''' <summary>
    ''' A class line: the class name, the course and the disciplines with their grades; PorCurriculo
    ''' reuses it with only Curso set.
    ''' </summary>
    Public Class LinhaMapaTurmaModulo

        Public Property Turma As String
        Public Property Curso As String

        Public Property Disciplinas As List(Of Disciplina)

        Public Function Media() As String
            ' Mean of every valid integer grade across all disciplines and modules of the line,
            ' formatted with two decimals.
            Return Average.Mean(Disciplinas.SelectMany(Function(x) x.NotasValidas)).ToString("0.00")
        End Function

        Public Sub New()
            Me.Disciplinas = New List(Of Disciplina)
        End Sub

    End Class

    ''' <summary>
    ''' A discipline with its modules; the statistics below count grades across all of its modules
    ''' together.
    ''' </summary>
    Public Class Disciplina

        Public Property Disciplina As String
        Public Property Componente As String
        Public Property Modulos As List(Of Modulo)

        Public Sub New()
            Me.Modulos = New List(Of Modulo)
        End Sub

        Public Function Media() As String
            Return Average.Mean(Modulos.SelectMany(Function(x) x.NotasValidas)).ToString("0.00")
        End Function

        Public Function NotasValidas() As List(Of Integer)
            Return Modulos.SelectMany(Function(x) x.NotasValidas).ToList
        End Function

        ''' <summary>
        ''' Percentage of valid numeric grades among evaluated grades over all modules, e.g. 6 valid
        ''' out of 8 evaluated gives "75.00"; "0.00" when either count is zero.
        ''' </summary>
        Public Function PercentagemAprovados() As String

            Dim modulosAvaliados = Modulos.Where(Function(x) x.ModuloAvalidado)
            Dim numerador As Integer = 0
            Dim denominador As Integer = 0

            For Each m In Modulos
                numerador += m.NotasValidas.Count
                denominador += m.NotasAvaliados.Count
            Next

            If numerador = 0 OrElse denominador = 0 Then
                Return 0.ToString("0.00")
            Else
                Return ((numerador / denominador) * 100).ToString("0.00")
            End If

        End Function
        ''' <summary>
        ''' Share of evaluated grades that are not valid numeric grades, e.g. 8 evaluated and 6
        ''' valid give (8-6)/8, so "25.00".
        ''' </summary>
        Public Function PercentagemAtraso() As String

            Dim modulosAvaliados = Modulos.Where(Function(x) x.ModuloAvalidado)
            Dim numerador As Integer = 0
            Dim denominador As Integer = 0

            For Each m In Modulos
                numerador += m.NotasValidas.Count
                denominador += m.NotasAvaliados.Count
            Next

            ' Equal counts, including both zero, return "0.00" before any division.
            If (denominador - numerador) = 0 Then
                Return 0.ToString("0.00")
            End If

            If denominador = 0 Then
                Return 0.ToString("0.00")
            End If

            Return (((denominador - numerador) / denominador) * 100).ToString("0.00")

        End Function

        ''' <summary>
        ''' For each grade class with Ordem above zero, the percentage of valid grades whose value
        ''' is in that class's Gama, keyed by its Descricao.
        ''' </summary>
        Public Function PercentagemNotas() As Dictionary(Of String, String)

            Dim ret As New Dictionary(Of String, String)

            Dim lista = NotasValidas()
            ' Double count passed on to the Integer parameter of Percentagem; with no valid grades
            ' every class gets "0.00".
            Dim nr As Double = lista.Count

            'gera percentagem para cada gama de nota
            Dim listaGamas = Helpers.GetClassesNotas

            For Each gama In (From x In listaGamas Where x.Ordem > 0)
                ret(gama.Descricao) = Percentagem((From x In lista Where gama.Gama.Contains(x)).Count, nr)
            Next

            Return ret

        End Function

    End Class

    ''' <summary>
    ''' One module with the grades of each student; the overloads taking idsAlunos restrict the
    ''' grades to those student ids, and Nothing or an empty list means all grades.
    ''' </summary>
    Public Class Modulo

        Public Property Modulo As String
        Public Property Notas As List(Of Nota)

        Public Function Clone() As Modulo

            Return Clone(Nothing)

        End Function

        ''' <summary>
        ''' Each kept Nota is cloned, so the returned module has its own list and Nota objects and
        ''' can be changed without touching this one.
        ''' </summary>
        Public Function Clone(idsAlunos As List(Of Integer)) As Modulo

            Dim notasclone As List(Of Nota) = Notas
            If Not idsAlunos Is Nothing AndAlso idsAlunos.Any Then
                notasclone = (From x In notasclone Where idsAlunos.Contains(x.IdAluno)).ToList
            End If

            Dim result As List(Of Nota) = (From x In notasclone Select copia = x.Clone).ToList

            Return New Modulo With {
                .Modulo = Me.Modulo,
                .Notas = result
            }

        End Function

        ''' <summary>
        ''' Grades that count toward the denominator of the percentages.
        ''' </summary>
        Public Function NotasAvaliados() As List(Of Nota)

            Return NotasAvaliados(Nothing)

        End Function

        Public Function NotasAvaliados(idsAlunos As List(Of Integer)) As List(Of Nota)

            Dim notasclone = Me.Notas
            If Not idsAlunos Is Nothing AndAlso idsAlunos.Any Then
                notasclone = (From x In notasclone Where idsAlunos.Contains(x.IdAluno)).ToList
            End If


            ' A blank, " " or "0" grade counts only when SituacaoInvalida is False; any other
            ' text, e.g. "12" or "NF", always counts.
            Dim lst As New List(Of Nota)
            For Each nn In notasclone
                If NotasInvalidas.Contains(nn.Nota) Then
                    If Not nn.SituacaoInvalida Then
                        lst.Add(nn)
                    End If
                Else
                    lst.Add(nn)
                End If
            Next

            Return lst

        End Function

        Public Function Media() As String

            Return Media(Nothing)

        End Function

        Public Function Media(idsAlunos As List(Of Integer)) As String
            ' Mean of the valid integer grades, formatted with two decimals.
            Return Average.Mean(NotasValidas(idsAlunos)).ToString("0.00")
        End Function

        ''' <summary>
        ''' Verifica se o modulo tem alguma nota para significar
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function ModuloAvalidado() As Boolean
            Return ModuloAvalidado(Nothing)
        End Function

        ''' <summary>
        ''' Verifica se o modulo tem alguma nota para significar
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function ModuloAvalidado(idsAlunos As List(Of Integer)) As Boolean

            ' True when at least one grade has text other than "", " " or "0" and was not given by
            ' equivalence; non-numeric text such as "NF" also qualifies.
            Dim notasclone As List(Of Nota) = Notas
            If Not idsAlunos Is Nothing AndAlso idsAlunos.Any Then
                notasclone = (From x In notasclone Where idsAlunos.Contains(x.IdAluno)).ToList
            End If

            Return (From x In notasclone Where (Not NotasInvalidas.Contains(x.Nota) AndAlso Not x.Equivalencia)).Count > 0

        End Function

        Public Function PercentageAprovados() As String

            Return PercentageAprovados(Nothing)

        End Function

        ''' <summary>
        ''' Valid numeric grades over evaluated grades, e.g. 3 of 4 give "75.00"; a module without
        ''' any real grade, or with nothing evaluated, returns "0.00".
        ''' </summary>
        Public Function PercentageAprovados(idsAlunos As List(Of Integer)) As String

            If ModuloAvalidado(idsAlunos) Then

                If NotasAvaliados(idsAlunos).Count = 0 Then
                    Return 0.ToString("0.00")
                Else
                    Return ((NotasValidas(idsAlunos).Count() / (NotasAvaliados(idsAlunos).Count)) * 100).ToString("0.00")
                End If
            Else
                Return 0.ToString("0.00")
            End If
        End Function

        Public Function PercentageAtraso() As String

            Return PercentageAtraso(Nothing)

        End Function

        ''' <summary>
        ''' Diz a percentagem entre as notas validas e as nao avaliadas
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function PercentageAtraso(idsAlunos As List(Of Integer)) As String

            ' Same guards as PercentageAprovados; the result is the share of evaluated grades that
            ' are not valid numbers, e.g. 4 evaluated and 3 valid give "25.00".
            If ModuloAvalidado(idsAlunos) Then

                If NotasAvaliados(idsAlunos).Count = 0 Then
                    Return 0.ToString("0.00")
                Else
                    Return ((NotasAvaliados(idsAlunos).Count - NotasValidas(idsAlunos).Count) / (NotasAvaliados(idsAlunos).Count) * 100).ToString("0.00")
                End If
            Else
                Return 0.ToString("0.00")
            End If

        End Function

        Public Function NotasValidas() As List(Of Integer)
            Return NotasValidas(Nothing)
        End Function

        Public Function NotasValidas(idsAlunos As List(Of Integer)) As List(Of Integer)

            ' A grade is valid only if its text is not "", " " or "0" and IsNumeric accepts it;
            ' CInt then converts it, so "14" gives 14 while "NF" is dropped.
            Dim notasclone As List(Of Nota) = Notas
            If Not idsAlunos Is Nothing AndAlso idsAlunos.Any Then
                notasclone = (From x In notasclone Where idsAlunos.Contains(x.IdAluno)).ToList
            End If

            Return (From x In notasclone Where (Not NotasInvalidas.Contains(x.Nota) And IsNumeric(x.Nota))).Select(Function(x) CInt(x.Nota)).ToList

        End Function

    End Class

    ''' <summary>
    ''' A single student's grade in one module, kept as text so that markers like "NF" fit beside
    ''' numeric grades.
    ''' </summary>
    Public Class Nota

        Public Property Processo As Integer
        Public Property IdAluno As Integer
        Public Property Aluno As String
        Public Property Nota As String
        Public Property Equivalencia As Boolean
        Public Property SituacaoInvalida As Boolean
        Public Property Situacao As Integer

        Public Function Clone() As Nota

            ' Copies all seven properties into a new instance, so changes to the copy do not reach
            ' the source grade.
            Return New Nota With {
                .Processo = Me.Processo,
                .IdAluno = Me.IdAluno,
                .Aluno = Me.Aluno,
                .Nota = Me.Nota,
                .Equivalencia = Me.Equivalencia,
                .Situacao = Me.Situacao,
                .SituacaoInvalida = Me.SituacaoInvalida
            }

        End Function

    End Class

#End Region

End Class
