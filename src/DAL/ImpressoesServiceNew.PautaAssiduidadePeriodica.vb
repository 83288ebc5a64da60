' Builds the table behind a periodic attendance sheet: one row per student of a class and one
' column per curricular module, holding each student's absences in that module. A grouped SQL
' query first finds which modules, classes and enrollment lines have taught hours and summaries.
' Per discipline, its rows are deduplicated into a module list and a map of enrollment lines. The
' absence service is then called once per module, and the cached results fill the student rows.
' Trailing columns no row reaches are dropped, and the rows are sorted by name or process number.
Imports BriteRix.DALDTOs
Imports BriteRix.DAL
Imports SubSonic
Imports System.Data.SqlClient
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core

Namespace DAL
Partial Public Class ImpressoesServiceNew



    Public Function ImprimirPautaAssiduidadePeriodica(ByVal ListaDisciplinas As List(Of String), ByVal ListaNotas As List(Of String), ByVal ListaT As List(Of Integer), ByVal OrdemNaturalNosModulos As Boolean, ByVal IDEscola As Integer, ByVal OrdemPautaAlfabetica As Boolean, ByVal ImpNumeroProcesso As Boolean, ByVal ApenasSituacaoX As Boolean, ByVal SumariosPorHoraInicioFim As Boolean, ByVal TipoMXFaltasPortaria235 As UtilService.TipoConfigMXPortaria235, ByVal FaltasPorAnoLetivo As Boolean) As DataTable
        Dim DT As New DataTable
        Dim FaltasDAL As New FaltasService
        Dim UtilDAL As New UtilService
        Dim CursoDAL As New CursoService
        Dim TurmaDAL As New TurmaService

        ' Both IN lists are seeded ("(0 " and "(-1") so the SQL stays valid when the input lists
        ' are empty; with classes 5 and 7 the result is "(0 , 5, 7)".
        Dim StringListaT As String = "(0 "
        Dim StringDisciplinas As String = "(-1"

        'Adiciona as turmas
        Dim IDTurma As Integer = ListaT.Item(ListaT.Count - 1)

        Dim AnoLetivo2015Nacional As Integer = (New CursoServiceNew).GetAnoLetivoParaPortaria235("", False)

        For i As Integer = 0 To ListaT.Count - 1
            StringListaT += ", " & ListaT(i)
        Next
        StringListaT += ")"

        For i As Integer = 0 To ListaDisciplinas.Count - 1
            ' Each discipline entry is a "#"-separated string whose field 0 is the discipline id
            ' and field 2 the formation component id.
            Dim StringSplit As String() = Split(ListaDisciplinas(i), "#")
            StringDisciplinas += ", " & CInt(StringSplit(0))
        Next

        StringDisciplinas += ")"

        'Cria os campos fixos
        DT.Columns.Add("NumProcesso", GetType(Integer))
        DT.Columns.Add("Nome", GetType(String))

        DT.AcceptChanges()

        ' Running column counter: the two fixed columns fill indexes 0 and 1, so the first module
        ' column is named Campo3.
        Dim iniciodasNotas = 2

        ''Distribuiçao Modulos

        Dim dtModulos As New DataTable
        ' The inner join to ProfessorSumario repeats a row for every summary of a distribution,
        ' and the GROUP BY below collapses these back to one row per enrollment line.
        Dim sqlModulos = DB.Select(ModuloCurricular.Columns.Pk_ModuloCurricular, ModuloCurricular.Columns.Codigo,
                                   MatrizCurricular.Fk_DisciplinaColumn.QualifiedName, MatrizCurricular.Columns.Fk_ComponenteFormacao,
                                   LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo,
                                   OfertaCurricular.Fk_TurmaColumn.QualifiedName,
                                   Matricula.Fk_AlunoColumn.QualifiedName).From(OfertaCurricular.Schema).InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn).
                                    InnerJoin(ProfessorSumario.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn).
                                    InnerJoin(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn).
                                    InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).
                                    InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).
                                    InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).
                                    InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn).
                                    InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn)

        Dim SqlList = sqlModulos.BuildSqlStatement

        ' The WHERE clause is appended as text after the built statement; it keeps only modules
        ' with positive hours and an existing summary, for the chosen disciplines and classes.
        SqlList &= "WHERE (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " IN " & StringDisciplinas & ") AND (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " IN " & StringListaT & ") AND (" & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.CargaHoraria & " > 0) AND (" & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & " > 0) "

        If ApenasSituacaoX Then

            SqlList &= "AND (" & LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " = 1) "

        End If

        SqlList &= "GROUP BY " & ModuloCurricular.Columns.Pk_ModuloCurricular & ", " & ModuloCurricular.Columns.Codigo &
            ", " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem & " ," & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & ", " & MatrizCurricular.Columns.Fk_ComponenteFormacao & ", "
        SqlList &= LinhaMatriculaModulo.Columns.Pk_LinhaMatriculaModulo & ", " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & ", " & Matricula.Fk_AlunoColumn.QualifiedName & " "
        ' Ordering by the distribution order fixes the left-to-right order in which module columns
        ' are created.
        SqlList &= "ORDER BY " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem & " "

        dtModulos = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SqlList, SQL.EmptyParam)

        'Pega as disciplinas e cria as colunas de cada edição / modulo
        Dim DictQuantidadeAulas As New Dictionary(Of String, List(Of DTOAssiduidadeMatriculaModulo))

        For i As Integer = 0 To ListaDisciplinas.Count - 1

            Dim StringSplit As String() = Split(ListaDisciplinas(i), "#")

            Dim IDDisciplina As Integer = StringSplit(0)
            Dim IDComponenteFormacao As Integer = StringSplit(2)

            Dim DictDisc As New Dictionary(Of String, List(Of Integer))
            Dim ListaModulos As New List(Of String)

            Dim IDMatrizCurricular As Integer = CursoDAL.DaIDMatrizCurricularPelaTurmaDisciplina(IDTurma, IDDisciplina, IDComponenteFormacao)

            Dim ListaDistLM As New List(Of String)

            'Pegar Das linhas da DT
            Dim dr As DataRow() = dtModulos.Select("FK_Disciplina = " & IDDisciplina & " AND FK_ComponenteFormacao = " & IDComponenteFormacao &
                                                   "")

            Dim idx = 0
            Do While (idx < dr.Length)
                Dim drow As DataRow = dr(idx)

                Dim IDMatriculaModulo As Integer = UtilDAL.TryGetValue(Of Integer)(drow.Item("PK_linhaMatriculaModulo"), 0)
                Dim IDModuloCurricular As Integer = UtilDAL.TryGetValue(Of Integer)(drow.Item("Pk_ModuloCurricular"), 0)
                Dim IDTurmaMod As Integer = UtilDAL.TryGetValue(Of Integer)(drow.Item("FK_Turma"), 0)
                Dim idalu As Integer = drow.[Try]("FK_Aluno", 0)


                Dim KeyListMatrizMod As String = IDDisciplina & "#" & IDComponenteFormacao & "#" & IDModuloCurricular
                Dim KeyModuloTurma As String = IDModuloCurricular & "#" & IDTurmaMod
                'aqui id aluno##idmodc 
                Dim KeyDupli As String = idalu & "##" & IDModuloCurricular

                ' Only the first row per student and module is counted, so a student enrolled
                ' through several lines in the same module contributes one enrollment line.
                If Not ListaDistLM.Contains(KeyDupli) Then
                    ListaDistLM.Add(KeyDupli)

                    ' Module keys include the class, so the same module taught in two classes
                    ' yields two entries and therefore two columns.
                    If Not ListaModulos.Contains(KeyModuloTurma) Then

                    ListaModulos.Add(KeyModuloTurma)

                    End If

                    If Not DictDisc.ContainsKey(KeyListMatrizMod) Then

                    DictDisc.Add(KeyListMatrizMod, {IDMatriculaModulo}.ToList)

                Else

                    DictDisc(KeyListMatrizMod).Add(IDMatriculaModulo)

                End If

                End If

                idx += 1

            Loop

            ' Each distinct module/class pair adds one column, even when its attendance data was
            ' already fetched for another class.
            For k As Integer = 0 To ListaModulos.Count - 1

                Dim StringSplitM As String() = Split(ListaModulos(k), "#")

                Dim IDModulo As Integer = StringSplitM(0)
                Dim IDTurmaModulo As Integer = StringSplitM(1)

                Dim KeyModulo As String = IDDisciplina & "#" & IDComponenteFormacao & "#" & IDModulo

                iniciodasNotas += 1
                DT.Columns.Add("Campo" & iniciodasNotas & "", GetType(String))
                DT.AcceptChanges()

                Dim LMs As List(Of Integer)

                LMs = If(DictDisc.ContainsKey(KeyModulo),
                          DictDisc(KeyModulo),
                          New List(Of Integer))

                ' An empty list is replaced by one -1 element so the absence service never
                ' receives an empty list of enrollment lines.
                If LMs.Count = 0 Then LMs.Add(-1)

                ' Attendance is fetched once per discipline#component#module key; a later class
                ' with the same module reuses the result of the first class.
                If Not DictQuantidadeAulas.ContainsKey(KeyModulo) Then
                    DictQuantidadeAulas.Add(KeyModulo, FaltasDAL.GetAssiduidadeMatriculaModulos(IDEscola, IDTurmaModulo, IDDisciplina, 0, IDModulo, OrdemNaturalNosModulos, SumariosPorHoraInicioFim, LMs, TipoMXFaltasPortaria235, False, IDComponenteFormacao, IDMatrizCurricular, FaltasPorAnoLetivo, AnoLetivo2015Nacional))
                End If

            Next

        Next
        ' A module with no rows in the module query has no column, so its entries are dropped.
        ListaNotas.RemoveAll(Function(n)
                                 Dim p() As String = Split(n, "#")
                                 Return Not DictQuantidadeAulas.ContainsKey(CInt(p(0)) & "#" & CInt(p(5)) & "#" & CInt(p(2)))
                             End Function)

        Dim CountColunaMaior As Integer = 0

        'Adiciona dados dos alunos 
        Dim ListaAlunoturma As List(Of BriteRix.DALDTOs.DTOListaAlunosDirectorTurma) = TurmaDAL.DaListaAlunosTurma(IDTurma)
        ' Records student#discipline#component#module keys already written. A repeated note entry
        ' for the same student is skipped and adds no cell, so later values move one column to the
        ' left.
        Dim listaProcessosAlunos As New List(Of String)
        For Each aluno In ListaAlunoturma

            Dim GuardaIDALuno = aluno.FK_Aluno
            Dim AddLinha As New List(Of String)

            If ImpNumeroProcesso Then
                ' Either value goes into the NumProcesso column, which later drives the numeric
                ' sort when alphabetical order is off.
                AddLinha.Add(aluno.Processo)
            Else
                AddLinha.Add(aluno.NumOrdem)
            End If

            AddLinha.Add(aluno.NomeAluno)

            'Vai montando a linha de notas 
            'LISTA NOTAS
            For n As Integer = 0 To ListaNotas.Count - 1

                ' Note entries use field 0 for the discipline, 2 for the module and 5 for the
                ' component. Field 4 is read but not written to the row.
                Dim StringSplitNota As String() = Split(ListaNotas(n), "#")

                'Pega a sigla da 
                Dim IDDisciplina As Integer = StringSplitNota(0)
                Dim IDModuloNota As Integer = StringSplitNota(2)
                Dim SiglaDisciplina As String = StringSplitNota(4)
                Dim IDComponenteNota As Integer = StringSplitNota(5)
                ' "--" is shown when the module has no attendance data, the student is missing
                ' from it, or the count is zero.
                Dim QuantidadeFaltas As String = "--"

                Dim KeyMatrizCurricular As String = IDDisciplina & "#" & IDComponenteNota & "#" & IDModuloNota
                Dim KeyAlunoControle As String = aluno.FK_Aluno & "#" & KeyMatrizCurricular

                If listaProcessosAlunos.Contains(KeyAlunoControle) Then
                    Continue For
                Else
                    listaProcessosAlunos.Add(KeyAlunoControle)
                End If

                If DictQuantidadeAulas.ContainsKey(KeyMatrizCurricular) Then

                    Dim Assiduidade As DTOAssiduidadeMatriculaModulo = DictQuantidadeAulas(KeyMatrizCurricular).Find(Function(e) e.PK_Aluno = GuardaIDALuno)

                    If Assiduidade IsNot Nothing Then
                        QuantidadeFaltas = Assiduidade.Assiduidade_Numerico
                    End If

                    ' Zero absences are printed as "--", the same as no data.
                    If QuantidadeFaltas = "0" Then
                        QuantidadeFaltas = "--"
                    End If

                End If

                AddLinha.Add(QuantidadeFaltas)
            Next

            ' Tracks the longest row so unused trailing columns can be removed after all rows are
            ' built.
            If AddLinha.Count > CountColunaMaior Then
                CountColunaMaior = AddLinha.Count
            End If

            DT.Rows.Add(AddLinha.ToArray())
            DT.AcceptChanges()

        Next

        'Pega a quantidade de campos da Datatable e limpa os que estão a mais
        Dim DTColunas As Integer = DT.Columns.Count
        If CountColunaMaior <> DT.Columns.Count Then
            ' Removes columns from the end down to the longest row's width. For example, 7 columns
            ' and rows of 6 values drop index 6. If there are no students, the width stays 0 and
            ' every column, including the fixed ones, is removed.
            For c As Integer = DTColunas - 1 To CountColunaMaior Step -1
                DT.Columns.RemoveAt(c)
                DT.AcceptChanges()
            Next
        End If

        ' Sorting is skipped for an empty table. ToTable copies the rows in the view's sort order
        ' into a new table, which replaces the unsorted one.
        If DT.Rows.Count <> 0 Then
            'Ordena por nome ou numero de processo
            Dim dv As DataView = DT.DefaultView
            If OrdemPautaAlfabetica = True Then
                dv.Sort = "Nome"
            Else
                dv.Sort = "NumProcesso"
            End If
            DT = New DataTable
            DT = dv.ToTable
        End If

        Return DT

    End Function

End Class
End Namespace
