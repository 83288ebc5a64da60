' Builds the DataTables behind several printed reports. P120 lists a school's classes with school
' name, student count, course and class director. P121 lists recovery-exam entries for a course
' and epoch. P078c lists one student's module grades per discipline, with each grade also written
' out in words. P011 is a helper that splits long minutes text across rows. Each report defines
' its columns first and then adds rows positionally in that same column order, caching names in
' dictionaries keyed by id so each teacher, student or school is looked up once.
Imports GalmelioDal
Imports GalmelioDal.DataAcessFactorys
Imports GalmelioDal.IdentOrmModel
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Shared
Imports BriteRix.DALDTOs
Imports BriteRix.DALIDENT
Imports SubSonic
Imports BriteRix.DALIMAGENS
Imports GalmelioDal.IdentDal
Imports ServiceStack.Text
Imports SisoDb
Imports SisoDb.Querying

Namespace DAL

    Partial Public Class ImpressoesServiceNew

#Region "P120"
        Public Function Imprimir_P120(IDEscola As Integer, AnoLetivo As Integer, AnoCurricular123 As Boolean) As DataTable

            ' Columns are added in the same order that the positional Rows.Add below fills them,
            ' so reordering one without the other shifts the values.
            Dim _DT As New DataTable()
            Dim _TS As New TurmaService
            Dim _US As New UtilService
            _DT.Columns.Add("Escola", GetType(String))
            _DT.Columns.Add("Turma", GetType(String))
            _DT.Columns.Add("Num_Alunos", GetType(Integer))
            _DT.Columns.Add("Curriculo", GetType(String))
            _DT.Columns.Add("DT", GetType(String))
            _DT.AcceptChanges()

            Dim SQLEscolas = "SELECT PK_EscolaAgrupamento, NomeEscola FROM D_EscolasAgrupamento"
            ' Every school is read once from the identification connection and then filtered in
            ' memory for each class, instead of querying per class.
            Dim _DTEscolas As DataTable = SQL.Q(DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, SQLEscolas, SQL.EmptyParam)
            Dim _DicEscolas As New Dictionary(Of Integer, String)
            Dim _DicProfessores As New Dictionary(Of Integer, String)
            For Each _DTOTurma In _TS.DaListaTurmasDisponiveis(IDEscola, AnoLetivo, 2, AnoCurricular123)
                If Not _DicEscolas.ContainsKey(_DTOTurma.FK_EscolaAgrupamento) Then
                    ' The filter is built by concatenating the integer key, giving an expression
                    ' such as "PK_EscolaAgrupamento = 5".
                    Dim _Rows() As DataRow = _DTEscolas.Select("PK_EscolaAgrupamento = " & _DTOTurma.FK_EscolaAgrupamento & "")
                    If Not _Rows Is Nothing Then
                        If _Rows.Count > 0 Then
                            ' Only the first matching row is used, and a missing NomeEscola value
                            ' falls back to an empty string.
                            _DicEscolas.Add(_DTOTurma.FK_EscolaAgrupamento, DataRows.Try(_Rows(0), "NomeEscola", ""))
                        End If
                    End If
                End If

                ' A Professor is built only for director ids not yet cached, so classes that share
                ' a director load that teacher once.
                If Not _DicProfessores.ContainsKey(_DTOTurma.FK_ProfessorDirectorTurma) Then
                    Dim Professor As New Professor(_DTOTurma.FK_ProfessorDirectorTurma)
                    _DicProfessores.Add(_DTOTurma.FK_ProfessorDirectorTurma, Professor.Nome)
                End If

                Dim Num_Alunos As Integer = _TS.DaListaAlunosTurma(_DTOTurma.PK_Turma).Count

                ' When the school table had no row for this key, an empty name is stored so the
                ' indexer in the row below finds the key and the school cell comes out blank.
                If Not _DicEscolas.ContainsKey(_DTOTurma.FK_EscolaAgrupamento) Then
                    _DicEscolas.Add(_DTOTurma.FK_EscolaAgrupamento, "")
                End If
                ' The Turma cell joins year and name with a space, so Ano_Turma 10 and Nome_Turma
                ' "A" give "10 A".
                _DT.Rows.Add(
                    _DicEscolas(_DTOTurma.FK_EscolaAgrupamento),
                    _DTOTurma.Ano_Turma & " " & _DTOTurma.Nome_Turma,
                    Num_Alunos,
                    _DTOTurma.Nome_Curso,
                    _DicProfessores(_DTOTurma.FK_ProfessorDirectorTurma))
                _DT.AcceptChanges()
            Next
            Return _DT
        End Function
#End Region

#Region "P121"

        ''' <summary>
        ''' Returns one row per recovery-exam entry for the given epoch and course, with student,
        ''' discipline, module label and scheduled teacher.
        ''' </summary>
        Public Function Imprimir_P121(IDCurso As Integer, IdEpoca As Integer, OrdemANQModulos As Boolean) As DataTable
            Dim _DT As New DataTable()
            Dim _US As New UtilService
            _DT.Columns.Add("NProcesso", GetType(String))
            _DT.Columns.Add("NomeAluno", GetType(String))
            _DT.Columns.Add("Disciplina", GetType(String))
            _DT.Columns.Add("Modulo", GetType(String))
            _DT.Columns.Add("Professor", GetType(String))
            _DT.AcceptChanges()

            Dim _DicProfessores As New Dictionary(Of Integer, String)
            Dim _DicProcesso As New Dictionary(Of Integer, String)
            Dim _DicAlunos As New Dictionary(Of Integer, String)
            ' The selected columns are repeated exactly in the GROUP BY, which collapses duplicate
            ' joined rows into one per student, discipline, module code, teacher and order.
            Dim SQL121 As String = "SELECT " & ProvaRecuperacao.Fk_AlunoColumn.QualifiedName & ", " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & ", " & CalendarioEpocaRecuperacao.Fk_ProfessorColumn.QualifiedName & ", " & DistribuicaoModulo.OrdemColumn.QualifiedName & " "
            SQL121 &= "FROM " & Tables.ProvaRecuperacao & " INNER JOIN "
            SQL121 &= Tables.Turma & " ON " & ProvaRecuperacao.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
            SQL121 &= Tables.OfertaCurricular & " ON " & Turma.Pk_TurmaColumn.QualifiedName & " = " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " INNER JOIN "
            SQL121 &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
            SQL121 &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
            ' The discipline must match both the curriculum matrix and the exam itself, which ties
            ' each exam to the offer for its own discipline.
            SQL121 &= Tables.Disciplina & " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " And " & ProvaRecuperacao.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " INNER JOIN "
            SQL121 &= Tables.ModuloCurricular & " ON " & ProvaRecuperacao.Fk_ModuloColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
            ' The calendar is matched on epoch, discipline and module together, so the teacher
            ' taken is the one scheduled for that exact exam.
            SQL121 &= Tables.CalendarioEpocaRecuperacao & " ON " & ProvaRecuperacao.Fk_EpocaRecuperacaoColumn.QualifiedName & " = " & CalendarioEpocaRecuperacao.Fk_EpocaRecuperacaoColumn.QualifiedName & " AND " & ProvaRecuperacao.Fk_DisciplinaColumn.QualifiedName & " = " & CalendarioEpocaRecuperacao.Fk_DisciplinaColumn.QualifiedName & " And "
            SQL121 &= ProvaRecuperacao.Fk_ModuloColumn.QualifiedName & " = " & CalendarioEpocaRecuperacao.Fk_ModuloColumn.QualifiedName & " INNER JOIN "
            SQL121 &= Tables.DistribuicaoModulo & " ON " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " = " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            ' The module enrolment line must belong to this distribution and be the line the exam
            ' points to, which keeps only the offer the exam was for.
            SQL121 &= Tables.LinhaMatriculaModulo & " ON " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " = " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " AND "
            SQL121 &= ProvaRecuperacao.Fk_LinhaMatriculaModuloColumn.QualifiedName & " = " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " "
            ' Rows whose scheduled teacher is 0 are excluded; the epoch and course arrive as
            ' parameters, not concatenated text.
            SQL121 &= "WHERE (" & ProvaRecuperacao.Fk_EpocaRecuperacaoColumn.QualifiedName & " = @IdEpoca) AND (" & MatrizCurricular.Fk_CursoColumn.QualifiedName & " = @IDCurso) AND (" & CalendarioEpocaRecuperacao.Fk_ProfessorColumn.QualifiedName & " <> 0) "
            SQL121 &= "GROUP BY " & ProvaRecuperacao.Fk_AlunoColumn.QualifiedName & ", " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & ", " & CalendarioEpocaRecuperacao.Fk_ProfessorColumn.QualifiedName & ", " & DistribuicaoModulo.OrdemColumn.QualifiedName & " "

            Dim _DT121 As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL121, SQL.Parameter(Of Integer)("IdEpoca", IdEpoca), SQL.Parameter(Of Integer)("IDCurso", IDCurso))
            For Each DR As DataRow In _DT121.Rows
                ' Missing or null ids fall back to 0 through DataRows.Try.
                Dim _idProfessor As Integer = DataRows.Try(DR, "FK_Professor", 0)
                Dim _idAluno As Integer = DataRows.Try(DR, "FK_Aluno", 0)
                If Not _DicProfessores.ContainsKey(_idProfessor) Then
                    Dim Professor As New Professor(_idProfessor)
                    _DicProfessores.Add(_idProfessor, Professor.Nome)
                End If
                ' Name and process number are cached together under the same key, so both lookups
                ' in the row below always find the student.
                If Not _DicAlunos.ContainsKey(_idAluno) Then
                    Dim ALUNO As New IdentAluno(_idAluno)
                    _DicAlunos.Add(_idAluno, ALUNO.Nome)
                    _DicProcesso.Add(_idAluno, ALUNO.NumeroProcesso)
                End If

                Dim Codigo As String = DataRows.Try(Of String)(DR, "Codigo", "")
                ' When OrdemANQModulos is false the module label is the Ordem column instead of
                ' Codigo, so a module with code "M3" and order 2 prints as "2".
                If Not OrdemANQModulos = True Then
                    Codigo = DataRows.Try(Of String)(DR, "Ordem", "")
                End If

                _DT.Rows.Add(
                    _DicProcesso(_idAluno),
                    _DicAlunos(_idAluno),
                    DataRows.Try(Of String)(DR, "NomeExtenso", ""),
                    Codigo,
                    _DicProfessores(_idProfessor))
            Next
            ' The rows are passed through DataTables.Sort with NomeAluno and the resulting view is
            ' returned as a new table.
            Return DataTables.Sort(_DT, "NomeAluno").ToTable
        End Function

#End Region

#Region "P078c"
        ''' <summary>
        ''' Returns one row per considered module of each discipline the student takes in the class,
        ''' excluding FCT; NomeAluno and NumProcesso are always "" and 0.
        ''' </summary>
        Public Function ImprimirMapa078c(IDAluno As Integer, ByVal IDTurma As Integer, IDEscola As Integer, ConfigOrdemNAturalModulos As Boolean, AnoCurricular123 As Boolean, CodigoEscolaMISI As String) As DataTable

            Dim DT As New DataTable
            DT.Columns.Add("Foto", GetType(Byte()))
            DT.Columns.Add("NomeAluno", GetType(String))
            DT.Columns.Add("NumProcesso", GetType(Integer))
            DT.Columns.Add("Disciplina", GetType(String))
            DT.Columns.Add("DesignacaoModulo", GetType(String))
            DT.Columns.Add("Classificacao", GetType(String))
            DT.Columns.Add("Data", GetType(String))
            DT.Columns.Add("NumModulo", GetType(String))
            DT.Columns.Add("AnoModulo", GetType(String))
            DT.Columns.Add("HorasModulo", GetType(Double))
            DT.AcceptChanges()

            'Buscar todos os modulos de todas as disciplinas
            Dim ServicoHabilitacao As New HabilitacaoService
            Dim ListaDisciplinas As List(Of DTODisciplinasHabilitacoes) = ServicoHabilitacao.DaListaDisciplinasHabilitacoes(IDTurma, IDAluno, IDEscola, CodigoEscolaMISI, "")
            Dim ListaDisciplinasSemFCT As List(Of DTODisciplinasHabilitacoes) = ListaDisciplinas.Where(Function(x) x.Pk_Disciplina <> BriteRix.Disciplina.FCT).ToList
            ' The student image is loaded once and the same bytes are placed in every row.
            Dim im As New Imagem(Imagem.Fk_AlunoColumn.ColumnName, IDAluno)
            ' The key of the discipline with internal code "3" is read once and compared against
            ' each discipline below.
            Dim PkDisciplinaAPSE = New CursoService().GetPKDisciplinaPeloCodigoInterno("3")
            For Each DTOD As DTODisciplinasHabilitacoes In ListaDisciplinasSemFCT.OrderBy(Function(x) x.Ordem)
                Dim NomeDisciplina As String = DTOD.NomeExtenso
                If DTOD.Pk_Disciplina = PkDisciplinaAPSE Then
                    Dim EXCECAO_APSE_PkLinhaMatricula As Integer = DTOD.PK_LinhaMatricula
                    ' For that discipline, type-1 parameters are fetched by the enrolment line
                    ' key, and a non-empty parameter is appended to the name, giving "Name
                    ' (text)".
                    Dim LPM = GalmelioDal.DataAcessFactorys.ParametroMegaFactory.GetListaParametros(1, {EXCECAO_APSE_PkLinhaMatricula}.ToList)
                    Dim PM = LPM.FirstOrDefault(Function(f) f.PK_ParametroMega = EXCECAO_APSE_PkLinhaMatricula)
                    If PM IsNot Nothing Then
                        If PM.Parametro.Length >= 1 Then
                            NomeDisciplina += " (" & PM.Parametro & ")"
                        End If
                    End If
                End If
                Dim LST = New MatriculaService().DaModulosMatriculaDisciplinaDosAnosTurmas(DTOD.PK_LinhaMatricula, DTOD.Pk_OfertaCurricular, IDAluno, DTOD.Pk_Disciplina, ConfigOrdemNAturalModulos, AnoCurricular123)
                Dim Strings As New List(Of String)

                Dim ServicoModulo As New ModuloService
                ' Years are fetched once for the distinct module enrolment lines of this
                ' discipline and looked up per row.
                Dim _DIC = ServicoModulo.GetAnosDosModulos(LST.Select(Function(ano) ano.Pk_LinhaMatriculaModulo).Distinct.ToList, AnoCurricular123)

                ' OrderBy in the loop below is stable, so this comparer's order only decides
                ' between modules that share the same Ordem.
                If ConfigOrdemNAturalModulos = False Then
                    LST.Sort(New ComparadorDTOMatriculaDeAlunoEmModulo)
                End If
                Dim Total As Integer = 1

                For Each DR As DTOMatriculaDeAlunoEmModulo In LST.OrderBy(Function(x) x.Ordem)
                    ' Modules in the NaoConsiderada situation produce no row at all.
                    If DR.FK_SituacaoModulo = TipoSituacaoClassificacao.NaoConsiderada Then

                    Else
                        Dim Data As String = "--"
                        Dim Classificacao As String = "--"

                        ' A grade of 0 is treated as no grade, leaving both classification and
                        ' date as "--".
                        If DR.Nota <> 0 Then
                            ' The grade's text is split on the comma; "14,5" gives the words for
                            ' 14, then " vírgula ", then the words for 5, while more than two
                            ' parts leaves the words empty.
                            Dim _Nota As String() = Split(DR.Nota, ",")
                            Dim NotaEscrita As String = ""
                            If _Nota.Length() = 1 Then
                                NotaEscrita = New UtilService().PorExtenso2(CInt(_Nota(0)))
                            ElseIf _Nota.Length() = 2 Then
                                NotaEscrita = New UtilService().PorExtenso2(CInt(_Nota(0))) & " vírgula " & New UtilService().PorExtenso2(CInt(_Nota(1)))
                            End If

                            ' The numeric grade comes first with its words in brackets, as in
                            ' "14,5( words )".
                            Classificacao = DR.Nota & "( " & NotaEscrita & " )"
                            ' A DBNull date prints "--", an empty date stays empty, and any other
                            ' value is shown as stored.
                            If DR.DataNota Is System.DBNull.Value Then
                                Data = "--"
                            ElseIf DR.DataNota = "" Then
                                Data = ""
                            Else
                                Data = DR.DataNota
                            End If

                        End If

                        ' Modules with no year in the lookup get an empty year.
                        Dim Ano = ""
                        If _DIC.ContainsKey(DR.Pk_LinhaMatriculaModulo) Then
                            Ano = _DIC(DR.Pk_LinhaMatriculaModulo)
                        End If

                        DT.Rows.Add(
                      im.ImagemX,
                      "",
                      0,
                      NomeDisciplina,
                      DR.NomeModulo,
                      Classificacao,
                      Data,
                      DR.Codigo,
                      Ano,
                      DR.CargaHoraria_Modulo
                     )
                    End If
                Next


            Next
            Return DT

        End Function

#End Region

#Region "P011"

        ''' <summary>
        ''' Adds the text to the table's first column, splitting text longer than 64000 characters
        ''' into two rows, preferably at the last line break inside the first 64000.
        ''' </summary>
        Sub CheckTamanhoTextoAta(Texto As String, DT As DataTable)

            If Texto.Length > 64000 Then
                Dim TextoDividido As String = Left(Texto, 64000)
                Dim Posicao As Integer = TextoDividido.LastIndexOf(vbNewLine)
                ' A break found at position 0, or none at all, falls through to a hard cut at
                ' 64000 characters.
                If Posicao > 0 Then
                    Dim Parte1 As String = Left(Texto, Posicao)
                    ' Mid is 1-based, so Posicao + 3 skips the two-character line break; a break
                    ' at index 100 leaves characters 0 to 99 in Parte1 and starts Parte2 at index
                    ' 102.
                    Dim Parte2 As String = Mid(Texto, Posicao + 3, Texto.Length)
                    DT.Rows.Add(Parte1)
                    DT.Rows.Add(Parte2)
                Else
                    ' Only one split is made, so the second row receives the whole remainder
                    ' whatever its length.
                    Dim Parte1 As String = Left(Texto, 64000)
                    ' Position 64001 in 1-based Mid is the first character after the 64000 kept in
                    ' Parte1.
                    Dim Parte2 As String = Mid(Texto, 64001, Texto.Length)
                    DT.Rows.Add(Parte1)
                    DT.Rows.Add(Parte2)
                End If
            Else
                DT.Rows.Add(Texto)
            End If

            ' Changes are committed after either one or two rows have been added.
            DT.AcceptChanges()
        End Sub

#End Region

    End Class


End Namespace
