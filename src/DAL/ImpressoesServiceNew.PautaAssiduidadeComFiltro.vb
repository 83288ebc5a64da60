' Builds a per-student attendance sheet for one class. Each row holds the student's process or
' ordinal number, the name, and one attendance figure per curricular module that passes a
' threshold filter. A single SQL query first collects the modules of the chosen disciplines and
' classes that have summaries and enrolment lines. For each discipline and module, the attendance
' service then computes per-student figures, which are filtered and cached under a
' disc#comp#module key. The caller's discipline and grade lists are pruned in place to match those
' keys, and the keys then drive the per-student cell lookups, column trimming and final sort.
Imports SubSonic
Imports GalmelioMais.Core
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core.Extensions.Data
Namespace DAL
Partial Public Class ImpressoesServiceNew

    ''' <summary>
    ''' ListaT must hold at least one class id, because its last element is the class whose students
    ''' form the rows. ListaDisciplinas entries are "#"-separated, with the discipline id in field 0
    ''' and the component id in field 2. ListaNotas entries use the disc#sigla#module#code#Nt#comp
    ''' layout. Both lists are modified in place, so the caller sees the removals.
    ''' </summary>
    Public Function ImprimirPautaAssiduidadePeriodicaComFiltro(ByVal ListaDisciplinas As List(Of String), ByVal ListaNotas As List(Of String), _
                                                       ByVal ListaT As List(Of Integer), _
                                                       ByVal OrdemNaturalNosModulos As Boolean, ByVal IDEscola As Integer, _
                                                       ByVal OrdemPautaAlfabetica As Boolean, ByVal ImpNumeroProcesso As Boolean, _
                                                       ByVal LimiteAssiduidade As Double, ByVal Menos90Perc As Boolean, ByVal SumariosPorHoraInicioFim As Boolean, _
                                                       ByVal TipoMXFaltasPortaria235 As UtilService.TipoConfigMXPortaria235, _
                                                       ByVal FaltasPorAnoLetivo As Boolean) As DataTable
        Dim dt As New DataTable
        Dim FaltasS As New FaltasService
        Dim US As New UtilService
        Dim CurS As New CursoService
        Dim TS As New TurmaService

        ' Both IN lists start with a sentinel so they are never empty; with ListaT {5, 7},
        ' TurmasValue becomes "(0 , 5, 7)", and a single discipline 12 gives DiscValue "(-1, 12)".
        Dim TurmasValue As String = "(0 "
        Dim DiscValue As String = "(-1"


        'Aqui preparo o ListDisc
        Dim IDTurma = ListaT(ListaT.Count - 1)
        ' Computed once and passed unchanged to every attendance lookup below.
        Dim AnoLetivoPortaria235 As Integer = New CursoServiceNew().GetAnoLetivoParaPortaria235("", False)
        For i = 0 To ListaT.Count - 1
            TurmasValue &= ", " & ListaT(i)
        Next
        TurmasValue &= ")"

        ' CInt throws if field 0 of an entry is not numeric, so every entry must start with a
        ' discipline id.
        For i = 0 To ListaDisciplinas.Count - 1
            Dim DiscComAula As String() = Split(ListaDisciplinas(i), "#")
            DiscValue &= ", " & CInt(DiscComAula(0))
        Next
        DiscValue &= ")"

        'Inserir predefinidos

        dt.Columns.Add("NumProcesso", GetType(Integer))
        dt.Columns.Add("Nome", GetType(String))
        dt.AcceptChanges()

        ' Columns 0 and 1 are fixed, so the first module column added below is named Campo3, the
        ' next Campo4, and so on.
        Dim IndexDisciplina As Integer = 2

        Dim DtModulos As New DataTable
        ' The join through ProfessorSumario repeats a module once per summary; the GROUP BY
        ' appended below collapses those repeats to one row per module, enrolment line and class.
        Dim querymodulos As String = CType(DB.Select(ModuloCurricular.Columns.PK_ModuloCurricular, ModuloCurricular.Columns.Codigo, _
                                                                  MatrizCurricular.Fk_DisciplinaColumn.QualifiedName, MatrizCurricular.Columns.Fk_ComponenteFormacao, _
                                                                  LinhaMatriculaModulo.Columns.PK_LinhaMatriculaModulo, OfertaCurricular.Fk_TurmaColumn.QualifiedName, _
                                                                  DistribuicaoModulo.OrdemColumn.QualifiedName & " AS CodigoModuloDist "), SubSonic.SqlQuery) _
                                .From(OfertaCurricular.Schema) _
                                .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                                .InnerJoin(ProfessorSumario.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn) _
                                .InnerJoin(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn) _
                                .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                                .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                                .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).BuildSqlStatement

        ' Filters are appended as text to the statement SubSonic built, keeping only modules with
        ' a positive hourly load and at least one summary; the ids come from the integer lists
        ' built above.
        querymodulos &= "WHERE (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " IN " & DiscValue & ") AND " _
                                & "(" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " IN " & TurmasValue & ") AND " _
                                & "(" & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.CargaHoraria & " > 0) AND " _
                                & "(" & ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName & " > 0) "

        ' Only enrolment lines whose Nota is exactly 0 are kept.
        querymodulos &= "AND (" & LinhaMatriculaModulo.NotaColumn.QualifiedName & " = 0) "

        querymodulos &= "GROUP BY " & ModuloCurricular.Columns.PK_ModuloCurricular & ", " & ModuloCurricular.Columns.Codigo & ", " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem &
            " ," & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & ", " & MatrizCurricular.Columns.Fk_ComponenteFormacao & ", " & LinhaMatriculaModulo.Columns.PK_LinhaMatriculaModulo & ", " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & ", " & DistribuicaoModulo.OrdemColumn.QualifiedName & " "
        ' Ordering by the distribution order fixes the order in which modules, and therefore
        ' columns, are visited within each discipline.
        querymodulos &= "ORDER BY " & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.Ordem & " "

        DtModulos = Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, querymodulos, EmptyParam)

        Dim ListaDisciplinasEliminadas As New List(Of String)
        Dim ListaNotasEliminadas As New List(Of String)

        ' Maps disc#comp#module to the filtered attendance list; the ListaNotas cleanup and the
        ' per-student lookup rebuild this same key from note entries.
        Dim DTOAssList As New Dictionary(Of String, List(Of DALDTOs.DTOAssiduidadeMatriculaModulo))


        ' Rows come only from IDTurma, the last class in ListaT, even though modules of every
        ' listed class are queried.
        Dim Lalunos As List(Of DALDTOs.DTOListaAlunosDirectorTurma) = TS.DaListaAlunosTurma(IDTurma)
        Dim listAlunosTurma As List(Of Integer) = (From x In Lalunos
                                                    Select x.FK_Aluno).Distinct.ToList
        For i = 0 To ListaDisciplinas.Count - 1
            Dim DiscSplit() As String = Split(ListaDisciplinas(i), "#")
            Dim iddisc As Integer = DiscSplit(0)
            Dim idcomp As Integer = DiscSplit(2)
            Dim iddiscvelha As New Dictionary(Of String, List(Of Integer))

            Dim IDModulosLectivos As New List(Of String)
            Dim IDMatrizCurricular As Integer = CurS.DaIDMatrizCurricularPelaTurmaDisciplina(IDTurma, iddisc, idcomp)
            Dim temalgumafalta As Boolean = False

            Dim SiglaDisc As String = ""


            Dim dd As New Disciplina(iddisc)
            SiglaDisc = dd.Sigla

            ' The DataTable filter narrows the shared result to this discipline and component; a
            ' discipline with no matching rows is marked for removal below.
            Dim array() As DataRow = DtModulos.Select("FK_Disciplina = " & iddisc & " AND FK_ComponenteFormacao = " & idcomp & "")
            For Each row As DataRow In array
                Dim IDLMM = US.TryGetValue(Of Integer)(row("PK_linhaMatriculaModulo"), 0)
                Dim PK_ModuloCurricular = US.TryGetValue(Of Integer)(row("Pk_ModuloCurricular"), 0)
                Dim turmaModulo = US.TryGetValue(Of Integer)(row("FK_Turma"), 0)
                Dim CodigoModulo As String = row.Try("Codigo", "")
                ' With natural order off, the distribution order becomes the displayed code,
                ' falling back to the module's own code when that is empty.
                If OrdemNaturalNosModulos = False Then
                    CodigoModulo = row.Try("CodigoModuloDist", "")
                End If
                If CodigoModulo = "" Then
                    CodigoModulo = row.Try("Codigo", "")
                End If
                ' Two keys are kept: module#class#code lists each module once per class for the
                ' attendance calls, while disc#comp#module gathers all enrolment line ids of that
                ' module across classes.
                Dim iddisc_idcomp_modulo As String = iddisc & "#" & idcomp & "#" & PK_ModuloCurricular
                Dim modulo_turma_cod As String = PK_ModuloCurricular & "#" & turmaModulo & "#" & CodigoModulo
                If IDModulosLectivos.Contains(modulo_turma_cod) = False Then
                    IDModulosLectivos.Add(modulo_turma_cod)
                End If

                If iddiscvelha.ContainsKey(iddisc_idcomp_modulo) = False Then
                    iddiscvelha.Add(iddisc_idcomp_modulo, New List(Of Integer) From {IDLMM})
                Else
                    iddiscvelha.Item(iddisc_idcomp_modulo).Add(IDLMM)
                End If
                temalgumafalta = True
            Next
            If temalgumafalta = False Then
                ListaDisciplinasEliminadas.Add(ListaDisciplinas(i))
            End If

            For iModuloLectivo = 0 To IDModulosLectivos.Count - 1
                Dim ModuloLectivo() As String = Split(IDModulosLectivos(iModuloLectivo), "#")
                Dim PK_ModuloCurricular As Integer = ModuloLectivo(0)

                Dim turmaModulo As Integer = ModuloLectivo(1)
                Dim CodigoModulo As String = ModuloLectivo(2)

                Dim iddisc_idcomp_modulo As String = iddisc & "#" & idcomp & "#" & PK_ModuloCurricular


                Dim list As New List(Of Integer)
                If iddiscvelha.ContainsKey(iddisc_idcomp_modulo) Then
                    list = iddiscvelha.Item(iddisc_idcomp_modulo)
                End If
                ' The -1 placeholder keeps the id list non-empty when a key has no lines; as
                ' iddiscvelha is filled above, every visited key already holds at least one id.
                If list.Count = 0 Then list.Add(-1)

                ' Attendance is computed per module and class, passing the enrolment line ids
                ' gathered for that module.
                Dim ListaFaltasL As List(Of DALDTOs.DTOAssiduidadeMatriculaModulo) = FaltasS.GetAssiduidadeMatriculaModulos(IDEscola, turmaModulo, iddisc, 0, PK_ModuloCurricular, OrdemNaturalNosModulos, SumariosPorHoraInicioFim, list, TipoMXFaltasPortaria235, False, idcomp, IDMatrizCurricular, FaltasPorAnoLetivo, AnoLetivoPortaria235)

                Dim ListaFaltas = New List(Of DALDTOs.DTOAssiduidadeMatriculaModulo)
                ' Menos90Perc keeps students strictly below LimiteAssiduidade, otherwise those at
                ' or above it; with a limit of 90, a figure of 89.5 is kept in the first case and
                ' 90 in the second.
                If Menos90Perc Then
                    ListaFaltas = ListaFaltasL.Where(Function(TC) (TC.Assiduidade_Numerico < LimiteAssiduidade)).ToList()
                Else
                    ListaFaltas = ListaFaltasL.Where(Function(TC) (TC.Assiduidade_Numerico >= LimiteAssiduidade)).ToList()
                End If

                ' A module with nobody left after filtering gets a key in the note-entry layout,
                ' so the matching ListaNotas entry can be removed by string equality.
                If ListaFaltas.Count = 0 Then
                    Dim key_unico As String = iddisc & "#" & SiglaDisc & "#" & PK_ModuloCurricular & "#" & CodigoModulo & "#Nt#" & idcomp
                    ListaNotasEliminadas.Add(key_unico)
                Else
                    ' A column is added for every module and class that keeps students. When the
                    ' same module appears in two classes, only the first list is stored under its
                    ' key, and any surplus column is dropped by the trimming step after the rows
                    ' are built.
                    IndexDisciplina = IndexDisciplina + 1
                    dt.Columns.Add("Campo" & IndexDisciplina & "", GetType(String))
                    dt.AcceptChanges()
                    If DTOAssList.ContainsKey(iddisc_idcomp_modulo) = False Then
                        DTOAssList.Add(iddisc_idcomp_modulo, ListaFaltas)
                    End If
                End If
            Next
        Next


        ' Removal is by value, so each eliminated string removes its first equal entry from the
        ' caller's list.
        For i = 0 To ListaDisciplinasEliminadas.Count - 1
            ListaDisciplinas.Remove(ListaDisciplinasEliminadas(i))
        Next
        For i = 0 To ListaNotasEliminadas.Count - 1
            ListaNotas.Remove(ListaNotasEliminadas(i))
        Next
        ' Drops every remaining note whose disc#comp#module key (fields 0, 5 and 2) has no stored
        ' attendance list, so each surviving note maps to a cached list; CInt requires those
        ' fields to be numeric.
        ListaNotas.RemoveAll(Function(n)
                                 Dim p() As String = Split(n, "#")
                                 Return Not DTOAssList.ContainsKey(CInt(p(0)) & "#" & CInt(p(5)) & "#" & CInt(p(2)))
                             End Function)

        Dim maximo As Integer = 0

        For Each al In Lalunos

            Dim NomeAluno As String = al.NomeAluno
            Dim Processo As Integer = al.Processo
            Dim NumOrdem As Integer = al.NumOrdem
            Dim IDAluno As String = al.FK_Aluno


            Dim StringSplitNota() As String

            Dim celulas As New List(Of String)
            ' The first column is typed Integer and named NumProcesso, yet holds the ordinal
            ' number when ImpNumeroProcesso is off.
            If ImpNumeroProcesso Then
                celulas.Add(Processo)
            Else
                celulas.Add(NumOrdem)
            End If
            celulas.Add(NomeAluno)

            Dim DtNotas As New DataTable
            DtNotas.Columns.Add("IDDisciplina", GetType(Integer))
            DtNotas.Columns.Add("IDModulo", GetType(Integer))
            DtNotas.Columns.Add("Nota", GetType(Double))
            DtNotas.Columns.Add("IDComponenteFormacao", GetType(Integer))

            DtNotas.AcceptChanges()
            ' One cell per surviving note, so cells from the third column onward follow ListaNotas
            ' order.
            For i = 0 To ListaNotas.Count - 1

                StringSplitNota = Split(ListaNotas(i), "#")
                Dim iddisc As Integer = StringSplitNota(0)
                ' In the layout of the key built for removed entries
                ' (disc#sigla#module#code#Nt#comp), field 2 holds the module id and field 5 the
                ' component. This puts unica in the same disc#comp#module order as the DTOAssList
                ' keys.
                Dim IDModuloNota As Integer = StringSplitNota(2)
                Dim SGL As String = StringSplitNota(4)
                Dim IDComponenteNota As Integer = StringSplitNota(5)
                ' "--" marks a student with no attendance entry for that module, including
                ' students removed by the threshold filter.
                Dim textresult As String = "--"

                Dim unica As String = iddisc & "#" & IDComponenteNota & "#" & IDModuloNota
                ' After the RemoveAll above the key is always present; the check only guards the
                ' lookup.
                If DTOAssList.ContainsKey(unica) Then
                    Dim dto = DTOAssList(unica).Find(Function(x) x.PK_Aluno = IDAluno)
                    If dto IsNot Nothing Then
                        textresult = dto.Assiduidade_Numerico
                    End If
                End If


                celulas.Add(textresult)

            Next

            ' Every row has the same length (two fixed cells plus one per note), so maximo ends as
            ' that length, or 0 when the class has no students.
            If celulas.Count > maximo Then maximo = celulas.Count


            dt.Rows.Add(celulas.ToArray)
            dt.AcceptChanges()
        Next

        ' Columns beyond the row length are removed from the end; with 6 columns and maximo 4,
        ' indexes 5 and 4 go. With no students maximo is 0, and every column, including
        ' NumProcesso and Nome, is removed.
        If maximo <> dt.Columns.Count Then
            For i = dt.Columns.Count - 1 To maximo Step -1
                dt.Columns.RemoveAt(i)
                dt.AcceptChanges()
            Next
        End If

        ' Sorting goes through the DefaultView; ToTable returns a new table with rows in view
        ' order, which replaces dt.
        If dt.Rows.Count <> 0 Then
            Dim dv = dt.DefaultView
            If OrdemPautaAlfabetica Then
                dv.Sort = "Nome"
            Else
                dv.Sort = "NumProcesso"
            End If
            dt = New DataTable
            dt = dv.ToTable

        End If
        Return dt

    End Function
End Class
End Namespace
