' Builds a per-student sheet for a class from up to thirty curricular offers, giving each student
' identity data, age, and, for each offer slot, a Numero/situation pair and an offer#line token.
' DaListaValoresOfertaCurricular produces the padded offer list, and GeraPautaDaTurma takes that
' list to gather the students once each. GeraPautaDaTurma writes each student's values into a
' comma-separated record and splits it into a DTOPautadaTurma. GeraPautaDaTurmaDataSet copies
' those DTOs into the 95-column table shaped by InicializaPautaTurmaDisciplinas. The remaining
' methods read the same TurmaService discipline table or list the enrolment situations of a
' teaching level, all through SubSonic queries.
Imports SubSonic
Imports SubSonic.SqlQuery
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core.Extensions

Namespace DAL
Partial Public Class MatriculaService

    ''' <summary>
    ''' Shared by every student row in GeraPautaDaTurma for the age calculation; one instance per
    ''' service object.
    ''' </summary>
    Private ServicoUtil As New UtilService

    ''' <summary>
    ''' Creates the empty 95-column shape that sheet rows are copied into: five identity columns,
    ''' then thirty integer T/S pairs, then thirty string OCLM columns. GeraPautaDaTurmaDataSet
    ''' fills rows by position, so inserting or reordering a column here must be matched in that
    ''' Rows.Add call and in the field order GeraPautaDaTurma splits out.
    ''' </summary>
    Public Function InicializaPautaTurmaDisciplinas() As DataTable
        Dim lDtDados As New DataTable
        lDtDados.Columns.Add("Processo", GetType(Integer))
        lDtDados.Columns.Add("NumeroOrdemTurma", GetType(Integer))
        lDtDados.Columns.Add("Nome", GetType(String))
        lDtDados.Columns.Add("NomeAbreviado", GetType(String))
        lDtDados.Columns.Add("Idade", GetType(Integer))
        lDtDados.Columns.Add("T1", GetType(Integer))
        lDtDados.Columns.Add("S1", GetType(Integer))
        lDtDados.Columns.Add("T2", GetType(Integer))
        lDtDados.Columns.Add("S2", GetType(Integer))
        lDtDados.Columns.Add("T3", GetType(Integer))
        lDtDados.Columns.Add("S3", GetType(Integer))
        lDtDados.Columns.Add("T4", GetType(Integer))
        lDtDados.Columns.Add("S4", GetType(Integer))
        lDtDados.Columns.Add("T5", GetType(Integer))
        lDtDados.Columns.Add("S5", GetType(Integer))
        lDtDados.Columns.Add("T6", GetType(Integer))
        lDtDados.Columns.Add("S6", GetType(Integer))
        lDtDados.Columns.Add("T7", GetType(Integer))
        lDtDados.Columns.Add("S7", GetType(Integer))
        lDtDados.Columns.Add("T8", GetType(Integer))
        lDtDados.Columns.Add("S8", GetType(Integer))
        lDtDados.Columns.Add("T9", GetType(Integer))
        lDtDados.Columns.Add("S9", GetType(Integer))
        lDtDados.Columns.Add("T10", GetType(Integer))
        lDtDados.Columns.Add("S10", GetType(Integer))
        lDtDados.Columns.Add("T11", GetType(Integer))
        lDtDados.Columns.Add("S11", GetType(Integer))
        lDtDados.Columns.Add("T12", GetType(Integer))
        lDtDados.Columns.Add("S12", GetType(Integer))
        lDtDados.Columns.Add("T13", GetType(Integer))
        lDtDados.Columns.Add("S13", GetType(Integer))
        lDtDados.Columns.Add("T14", GetType(Integer))
        lDtDados.Columns.Add("S14", GetType(Integer))
        lDtDados.Columns.Add("T15", GetType(Integer))
        lDtDados.Columns.Add("S15", GetType(Integer))
        lDtDados.Columns.Add("T16", GetType(Integer))
        lDtDados.Columns.Add("S16", GetType(Integer))
        lDtDados.Columns.Add("T17", GetType(Integer))
        lDtDados.Columns.Add("S17", GetType(Integer))
        lDtDados.Columns.Add("T18", GetType(Integer))
        lDtDados.Columns.Add("S18", GetType(Integer))
        lDtDados.Columns.Add("T19", GetType(Integer))
        lDtDados.Columns.Add("S19", GetType(Integer))
        lDtDados.Columns.Add("T20", GetType(Integer))
        lDtDados.Columns.Add("S20", GetType(Integer))
        lDtDados.Columns.Add("T21", GetType(Integer))
        lDtDados.Columns.Add("S21", GetType(Integer))
        lDtDados.Columns.Add("T22", GetType(Integer))
        lDtDados.Columns.Add("S22", GetType(Integer))
        lDtDados.Columns.Add("T23", GetType(Integer))
        lDtDados.Columns.Add("S23", GetType(Integer))
        lDtDados.Columns.Add("T24", GetType(Integer))
        lDtDados.Columns.Add("S24", GetType(Integer))
        lDtDados.Columns.Add("T25", GetType(Integer))
        lDtDados.Columns.Add("S25", GetType(Integer))
        lDtDados.Columns.Add("T26", GetType(Integer))
        lDtDados.Columns.Add("S26", GetType(Integer))
        lDtDados.Columns.Add("T27", GetType(Integer))
        lDtDados.Columns.Add("S27", GetType(Integer))
        lDtDados.Columns.Add("T28", GetType(Integer))
        lDtDados.Columns.Add("S28", GetType(Integer))
        lDtDados.Columns.Add("T29", GetType(Integer))
        lDtDados.Columns.Add("S29", GetType(Integer))
        lDtDados.Columns.Add("T30", GetType(Integer))
        lDtDados.Columns.Add("S30", GetType(Integer))
        lDtDados.Columns.Add("OCLM1", GetType(String))
        lDtDados.Columns.Add("OCLM2", GetType(String))
        lDtDados.Columns.Add("OCLM3", GetType(String))
        lDtDados.Columns.Add("OCLM4", GetType(String))
        lDtDados.Columns.Add("OCLM5", GetType(String))
        lDtDados.Columns.Add("OCLM6", GetType(String))
        lDtDados.Columns.Add("OCLM7", GetType(String))
        lDtDados.Columns.Add("OCLM8", GetType(String))
        lDtDados.Columns.Add("OCLM9", GetType(String))
        lDtDados.Columns.Add("OCLM10", GetType(String))
        lDtDados.Columns.Add("OCLM11", GetType(String))
        lDtDados.Columns.Add("OCLM12", GetType(String))
        lDtDados.Columns.Add("OCLM13", GetType(String))
        lDtDados.Columns.Add("OCLM14", GetType(String))
        lDtDados.Columns.Add("OCLM15", GetType(String))
        lDtDados.Columns.Add("OCLM16", GetType(String))
        lDtDados.Columns.Add("OCLM17", GetType(String))
        lDtDados.Columns.Add("OCLM18", GetType(String))
        lDtDados.Columns.Add("OCLM19", GetType(String))
        lDtDados.Columns.Add("OCLM20", GetType(String))
        lDtDados.Columns.Add("OCLM21", GetType(String))
        lDtDados.Columns.Add("OCLM22", GetType(String))
        lDtDados.Columns.Add("OCLM23", GetType(String))
        lDtDados.Columns.Add("OCLM24", GetType(String))
        lDtDados.Columns.Add("OCLM25", GetType(String))
        lDtDados.Columns.Add("OCLM26", GetType(String))
        lDtDados.Columns.Add("OCLM27", GetType(String))
        lDtDados.Columns.Add("OCLM28", GetType(String))
        lDtDados.Columns.Add("OCLM29", GetType(String))
        lDtDados.Columns.Add("OCLM30", GetType(String))
        lDtDados.AcceptChanges()

        Return lDtDados
    End Function

    ''' <summary>
    ''' Builds one sheet line per student row collected from the offers. ListaOfertaCurricular must
    ''' hold 30 entries, as padded by DaListaValoresOfertaCurricular, each a PK_OfertaCurricular
    ''' value or "0" for an empty column. An empty list throws at the first query. Ages are taken at
    ''' DataParaCalculoIdade.
    ''' </summary>
    Public Function GeraPautaDaTurma(IDTurma As Integer, ListaOfertaCurricular As List(Of String), DataParaCalculoIdade As DateTime) As List(Of DTOPautadaTurma)
        Dim lServicoTurma As New TurmaService
        Dim lListaPautaTurmaDisciplinas As New List(Of DTOPautadaTurma)

        'Ver alunos matriculados nesta turma
        Dim dsDados As DataSet = DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula, LinhaMatricula.Columns.Fk_SituacaoMatricula, Matricula.Columns.Fk_Aluno, Matricula.Columns.Pk_Matricula, Matricula.Columns.NumeroOrdemTurma) _
                    .From(Matricula.Schema) _
                    .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
                    .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                    .Where(OfertaTurno.Columns.Fk_OfertaCurricular).IsEqualTo(ListaOfertaCurricular(0)) _
                    .ExecuteDataSet()

        'guardar os alunos
        Dim lAlunos As New List(Of Integer)
        ' Select() returns an array of the rows, so the loop walks a fixed set while Delete
        ' changes row states. A student with several lines in the first offer keeps only the first
        ' row returned.
        For Each row As DataRow In dsDados.Tables(0).Select()
            If lAlunos.Contains(CInt(row("FK_Aluno"))) Then
                row.Delete()
            Else
                lAlunos.Add(row("FK_Aluno"))
            End If
        Next

        If (lAlunos.Count = 0) Then
            lAlunos.Add(-1) 'adicona um numero impossivel so para nao dar erro, porque o SUBSONIC nao trata um ARRAY vazio no Select
        End If

        ' Index 0 is handled above. Each later offer adds only students not yet seen, so a student
        ' enrolled in several offers appears once, taken from the first offer in list order that
        ' returns them. lAlunos grows inside this loop, so every query also excludes students
        ' added by earlier iterations.
        For i As Integer = 1 To ListaOfertaCurricular.Count - 1

            ' criar linha e guarda dados
            Dim dsDadosFCT As DataSet = DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula, LinhaMatricula.Columns.Fk_SituacaoMatricula, Matricula.Columns.Fk_Aluno, Matricula.Columns.Pk_Matricula, Matricula.Columns.NumeroOrdemTurma) _
                        .From(Matricula.Schema) _
                        .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
                        .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                        .Where(OfertaTurno.Columns.Fk_OfertaCurricular).IsEqualTo(ListaOfertaCurricular(i)) _
                        .And(Matricula.Columns.Fk_Aluno).NotIn(lAlunos) _
                        .ExecuteDataSet()

            'guardar os alunos
            For Each row As DataRow In dsDadosFCT.Tables(0).Rows
                ' NotIn only excludes students known before this query ran; this check drops
                ' repeat rows of the same student inside this offer's own result.
                If lAlunos.Contains(CInt(row("FK_Aluno"))) Then Continue For
                lAlunos.Add(row("FK_Aluno"))
                ' Values are placed by position, so they must follow the column order of the
                ' Select above: line, situation, student, enrolment, class number. A DBNull in any
                ' of them makes CInt throw.
                dsDados.Tables(0).Rows.Add(CInt(row.Item("Pk_LinhaMatricula")), CInt(row.Item("Fk_SituacaoMatricula")), CInt(row.Item("Fk_Aluno")), CInt(row.Item("Pk_Matricula")), CInt(row.Item("NumeroOrdemTurma")))
            Next
        Next
        ' Commits the deletions and additions. Without it the deleted duplicate rows would still
        ' sit in Rows, and reading their fields in the next loop would throw.
        dsDados.AcceptChanges()

        ' Each student yields one comma record that is then split into DTO fields. Each offer slot
        ' adds exactly two fields in the T,S loop and exactly one token in the second loop, which
        ' keeps the split positions fixed.
        For Each row As DataRow In dsDados.Tables(0).Rows
            ' Age stays 0 when the birth date is DBNull or fails IsDate.
            Dim lIdade As Integer = 0
            Dim lNomeAbreviado As String = ""
            Dim lStr As String = ""
            'processo/entidade
            Dim lEntidade As New Entidade
            ' The student id comes from the enrolment row; Processo, Nome and DataNascimento are
            ' then read from the loaded entity.
            lEntidade.LoadAluno(row.Item("Fk_Aluno"))                                                                   'carrega entidade
            If lEntidade.DataNascimento IsNot DBNull.Value Then
                If lEntidade.DataNascimento.IsDate Then
                    lIdade = ServicoUtil.CalculaIdade(UtilService.CDateMinha(lEntidade.DataNascimento), DataParaCalculoIdade)     'calcula idade
                End If
            End If
            'Calcula nome abreviado
            Dim lNome As String = Replace(lEntidade.Nome, ",", ";")
            ' lNome has its commas replaced by semicolons because the record is later split on
            ' commas; a comma left in the name would shift every later field.
            Dim arrSplit1() As String
            arrSplit1 = Split(Trim(lNome), " ")
            ' Short name by word count: one word stays as is; two give first and last; three or
            ' more give first, second and last. If the second word is DE, DA or DO in any case, it
            ' is skipped and the third word follows, plus the last when there are four or more.
            ' For example, "Ana de Sousa Lima" gives "Ana Sousa Lima" and "Ana do Rio" gives "Ana
            ' Rio". Split keeps empty strings, so doubled spaces count as words.
            Select Case UBound(arrSplit1, 1)
                Case 0
                    lNomeAbreviado = arrSplit1(0)
                Case 1
                    lNomeAbreviado = arrSplit1(0) & " " & arrSplit1(UBound(arrSplit1, 1))
                Case Else
                    If UCase(arrSplit1(1)) <> "DE" And UCase(arrSplit1(1)) <> "DA" And UCase(arrSplit1(1)) <> "DO" Then
                        lNomeAbreviado = arrSplit1(0) & " " & arrSplit1(1) & " " & arrSplit1(UBound(arrSplit1, 1))
                    Else
                        lNomeAbreviado = arrSplit1(0) & " " & arrSplit1(2) & If(UBound(arrSplit1, 1) > 2, " " & arrSplit1(UBound(arrSplit1, 1)), "")
                    End If
            End Select
            ' Fields 0 to 4. NumeroOrdemTurma comes from the matched enrolment, the other values
            ' from the loaded entity.
            lStr = lEntidade.Processo & "," & row.Item("NumeroOrdemTurma") & "," & lNome & "," & lNomeAbreviado & "," & lIdade
            ' Adds one Numero,situation pair per offer slot, index 0 included, so thirty slots
            ' give the sixty T,S fields. An offer with no line on this enrolment gives 1,1, while
            ' an empty slot gives 1,0.
            For i As Integer = 0 To ListaOfertaCurricular.Count - 1
                If ListaOfertaCurricular(i) = "0" Then 'Se estiver colocada coluna de som à americana, então o SQlL não tem aquele IDOfertaDisciplina, para evitar que venha tudo, tem de se verificar que não se passou 0
                    'estao vazias aa disciplinas que nao tem, para alinhar com cabecalho
                    lStr = lStr & ",1,0" ' coloca-se uma coluna T,S com valores sem nada..(DEVOLVE EMPTY NOS OUTROS)
                Else
                    ' Grouping by all four selected columns makes the rows distinct, newest line
                    ' first. The filter is a single enrolment, whose Fk_Aluno is one value, so the
                    ' duplicate check below lets only the first row through. The pair therefore
                    ' comes from the line with the highest Pk_LinhaMatricula.
                    Dim dsDadosFCT_PlanoEstudo As DataSet = DB.Select(New Aggregate(LinhaMatricula.Pk_LinhaMatriculaColumn, "Pk_LinhaMatricula", AggregateFunction.GroupBy),
                                                                      New Aggregate(OfertaTurno.NumeroColumn, "Numero", AggregateFunction.GroupBy),
                                                                      New Aggregate(LinhaMatricula.Fk_SituacaoMatriculaColumn, "Fk_SituacaoMatricula", AggregateFunction.GroupBy),
                                                                      New Aggregate(Matricula.Fk_AlunoColumn, "Fk_Aluno", AggregateFunction.GroupBy)) _
                                .From(Matricula.Schema) _
                                .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
                                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                                .Where(OfertaTurno.Columns.Fk_OfertaCurricular).IsEqualTo(ListaOfertaCurricular(i)) _
                                .And(LinhaMatricula.Columns.Fk_Matricula).IsEqualTo(row("Pk_Matricula")) _
                                .OrderDesc(LinhaMatricula.Columns.Pk_LinhaMatricula) _
                                .ExecuteDataSet()

                    If dsDadosFCT_PlanoEstudo.Tables(0).Rows.Count = 0 Then
                        lStr = lStr & ",1,1"
                    Else
                        Dim lListaEvitaDuplicados As New List(Of Integer)
                        For Each rowLM As DataRow In dsDadosFCT_PlanoEstudo.Tables(0).Rows
                            If lListaEvitaDuplicados.Contains(rowLM("FK_Aluno")) = False Then
                                lStr = lStr & "," & rowLM("Numero") & "," & rowLM("FK_SituacaoMatricula")
                            End If
                            lListaEvitaDuplicados.Add(rowLM("FK_Aluno"))
                        Next
                    End If
                End If
            Next

            'FASEX
            For iFase As Integer = 0 To ListaOfertaCurricular.Count - 1
                If ListaOfertaCurricular(iFase) = "0" Then 'Se estiver colocada coluna de som à americana, então o SQlL não tem aquele IDOfertaDisciplina, para evitar que venha tudo, tem de se verificar que não se passou 0
                    lStr = lStr & ",0#0"
                Else
                    Dim dsDadosFCT_PlanoEstudo As DataSet = DB.Select(New Aggregate(LinhaMatricula.Pk_LinhaMatriculaColumn, "Pk_LinhaMatricula", AggregateFunction.GroupBy),
                                                                      New Aggregate(OfertaTurno.NumeroColumn, "Numero", AggregateFunction.GroupBy),
                                                                      New Aggregate(LinhaMatricula.Fk_SituacaoMatriculaColumn, "Fk_SituacaoMatricula", AggregateFunction.GroupBy),
                                                                      New Aggregate(Matricula.Fk_AlunoColumn, "Fk_Aluno", AggregateFunction.GroupBy)) _
                                .From(Matricula.Schema) _
                                .InnerJoin(LinhaMatricula.Fk_MatriculaColumn, Matricula.Pk_MatriculaColumn) _
                                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                                .Where(OfertaTurno.Columns.Fk_OfertaCurricular).IsEqualTo(ListaOfertaCurricular(iFase)) _
                                .And(LinhaMatricula.Columns.Fk_Matricula).IsEqualTo(row("Pk_Matricula")) _
                                .OrderDesc(LinhaMatricula.Columns.Pk_LinhaMatricula) _
                                .ExecuteDataSet()

                    If dsDadosFCT_PlanoEstudo.Tables(0).Rows.Count = 0 Then
                        lStr = lStr & "," & ListaOfertaCurricular(iFase) & "#0"
                    Else
                        Dim lListaEvitaDuplicados As New List(Of Integer)
                        For Each rowLM As DataRow In dsDadosFCT_PlanoEstudo.Tables(0).Rows
                            If lListaEvitaDuplicados.Contains(rowLM("FK_Aluno")) = False Then
                                lStr = lStr & "," & ListaOfertaCurricular(iFase) & "#" & rowLM("Pk_LinhaMatricula")
                            End If
                            lListaEvitaDuplicados.Add(rowLM("FK_Aluno"))
                        Next
                    End If
                End If
            Next

            ' The split must give exactly 95 fields. These are 0 Processo, 1 class number, 2 name,
            ' 3 short name and 4 age, then 5 to 64 for the thirty T,S pairs and 65 to 94 for the
            ' thirty offer#line tokens. That holds only when ListaOfertaCurricular has exactly 30
            ' entries. With fewer, result(k) throws; with more, T,S values slide into the OCLM
            ' positions.
            Dim result As String() = Split(lStr, ",")
            ' Fields 0 to 64 go through CInt, so a non-numeric Processo or a DBNull Numero or
            ' situation throws here. The & operator turns DBNull into an empty string, and CInt
            ' cannot convert that. Fields 65 to 94 pass through as raw tokens.
            lListaPautaTurmaDisciplinas.Add(New DTOPautadaTurma(CInt(result(0)),
                                                                CInt(result(1)),
                                                                result(2), result(3), CInt(result(4)),
                                                                CInt(result(5)), CInt(result(6)),
                                                                CInt(result(7)), CInt(result(8)),
                                                                CInt(result(9)), CInt(result(10)),
                                                                CInt(result(11)), CInt(result(12)),
                                                                CInt(result(13)), CInt(result(14)),
                                                                CInt(result(15)), CInt(result(16)),
                                                                CInt(result(17)), CInt(result(18)),
                                                                CInt(result(19)), CInt(result(20)),
                                                                CInt(result(21)), CInt(result(22)),
                                                                CInt(result(23)), CInt(result(24)),
                                                                CInt(result(25)), CInt(result(26)),
                                                                CInt(result(27)), CInt(result(28)),
                                                                CInt(result(29)), CInt(result(30)),
                                                                CInt(result(31)), CInt(result(32)),
                                                                CInt(result(33)), CInt(result(34)),
                                                                CInt(result(35)), CInt(result(36)),
                                                                CInt(result(37)), CInt(result(38)),
                                                                CInt(result(39)), CInt(result(40)),
                                                                CInt(result(41)), CInt(result(42)),
                                                                CInt(result(43)), CInt(result(44)),
                                                                CInt(result(45)), CInt(result(46)),
                                                                CInt(result(47)), CInt(result(48)),
                                                                CInt(result(49)), CInt(result(50)),
                                                                CInt(result(51)), CInt(result(52)),
                                                                CInt(result(53)), CInt(result(54)),
                                                                CInt(result(55)), CInt(result(56)),
                                                                CInt(result(57)), CInt(result(58)),
                                                                CInt(result(59)), CInt(result(60)),
                                                                CInt(result(61)), CInt(result(62)),
                                                                CInt(result(63)), CInt(result(64)),
                                                                result(65), result(66), result(67), result(68),
                                                                result(69), result(70), result(71), result(72),
                                                                result(73), result(74), result(75), result(76),
                                                                result(77), result(78), result(79), result(80),
                                                                result(81), result(82), result(83), result(84),
                                                                result(85), result(86), result(87), result(88),
                                                                result(89), result(90), result(91), result(92),
                                                                result(93), result(94)
                                                                ))
        Next

        ' Order: students of the first offer in query order, then those first found through later
        ' offers, offer by offer.
        Return lListaPautaTurmaDisciplinas
    End Function

    ''' <summary>
    ''' Runs GeraPautaDaTurma with the same preconditions on ListaOfertaCurricular. It then copies
    ''' each DTO into the table from InicializaPautaTurmaDisciplinas and returns that table as the
    ''' only table of a new DataSet.
    ''' </summary>
    Public Function GeraPautaDaTurmaDataSet(IDTurma As Integer, ListaOfertaCurricular As List(Of String), DataParaCalculoIdade As DateTime) As DataSet
        Dim lDTDados As New DataTable
        Dim lDs As New DataSet
        lDTDados = InicializaPautaTurmaDisciplinas()

        Dim lListaPautaTurmaDisciplinas = GeraPautaDaTurma(IDTurma, ListaOfertaCurricular, DataParaCalculoIdade)

        For Each dto In lListaPautaTurmaDisciplinas
            ' Values are matched to columns by position only, so this argument list must follow
            ' the column order of InicializaPautaTurmaDisciplinas. The underscore-prefixed members
            ' supply slots 21 to 30.
            lDTDados.Rows.Add(dto.Processo,
                              dto.NumeroOrdemTurma,
                              dto.Nome, dto.NomeAbreviado, dto.Idade,
                              dto.T1, dto.S1, dto.T2, dto.S2,
                              dto.T3, dto.S3, dto.T4, dto.S4,
                              dto.T5, dto.S5, dto.T6, dto.S6,
                              dto.T7, dto.S7, dto.T8, dto.S8,
                              dto.T9, dto.S9, dto.T10, dto.S10,
                              dto.T11, dto.S11, dto.T12, dto.S12,
                              dto.T13, dto.S13, dto.T14, dto.S14,
                              dto.T15, dto.S15, dto.T16, dto.S16,
                              dto.T17, dto.S17, dto.T18, dto.S18,
                              dto.T19, dto.S19, dto.T20, dto.S20,
                              dto._T21, dto._S21, dto._T22, dto._S22,
                              dto._T23, dto._S23, dto._T24, dto._S24,
                              dto._T25, dto._S25, dto._T26, dto._S26,
                              dto._T27, dto._S27, dto._T28, dto._S28,
                              dto._T29, dto._S29, dto._T30, dto._S30,
                              dto.OCLM1, dto.OCLM2, dto.OCLM3, dto.OCLM4,
                              dto.OCLM5, dto.OCLM6, dto.OCLM7, dto.OCLM8,
                              dto.OCLM9, dto.OCLM10, dto.OCLM11, dto.OCLM12,
                              dto.OCLM13, dto.OCLM14, dto.OCLM15, dto.OCLM16,
                              dto.OCLM17, dto.OCLM18, dto.OCLM19, dto.OCLM20,
                              dto._OCLM21, dto._OCLM22, dto._OCLM23, dto._OCLM24,
                              dto._OCLM25, dto._OCLM26, dto._OCLM27, dto._OCLM28,
                              dto._OCLM29, dto._OCLM30
                              )
            ' Marks each added row Unchanged, so GetChanges on the result reports nothing.
            lDTDados.AcceptChanges()
        Next

        lDs.Tables.Add(lDTDados)
        Return lDs
    End Function

    ''' <summary>
    ''' Counts the rows of the same TurmaService discipline table that
    ''' DaListaValoresOfertaCurricular reads, before its padding to 30, and does not leave out
    ''' discipline 323.
    ''' </summary>
    Public Function DaNumeroTotalDisciplinasTurma(IDTurma As Integer) As Integer
        Dim lServicoTurma As New TurmaService
        Dim lDtDados As New DataTable

        lDtDados = lServicoTurma.DaListaDisciplinasTurmaDataTable(IDTurma, 1)
        Return lDtDados.Rows.Count
    End Function

    ''' <summary>
    ''' Returns one PK_Disciplina#NomeAbreviado string per discipline row, with nothing after # when
    ''' the short name is DBNull, and without padding. When EntraFCT is False and discipline 323 is
    ''' in the table, that row is dropped. Entries after it then sit one position earlier than the
    ''' matching offers in DaListaValoresOfertaCurricular.
    ''' </summary>
    Public Function DaListaDisciplinasPautaTurma(IDTurma As Integer, EntraFCT As Boolean) As List(Of String)
        Dim lListaDisciplinasPauta As New List(Of String)
        Dim lServicoTurma As New TurmaService
        Dim lDtDados As New DataTable

        lDtDados = lServicoTurma.DaListaDisciplinasTurmaDataTable(IDTurma, 1)

        For Each row As DataRow In lDtDados.Rows
            If EntraFCT Then
                lListaDisciplinasPauta.Add(row("PK_Disciplina") & "#" & IIf(row("NomeAbreviado") Is DBNull.Value, "", row("NomeAbreviado")))
            Else
                If CInt(row("PK_Disciplina")) <> 323 Then ' FORMAÇÃO CÍVICA E ESTUDO DO MEIO AMBIENTE
                    lListaDisciplinasPauta.Add(row("PK_Disciplina") & "#" & IIf(row("NomeAbreviado") Is DBNull.Value, "", row("NomeAbreviado")))
                End If
            End If
        Next

        Return lListaDisciplinasPauta
    End Function

    ''' <summary>
    ''' Produces the offer list that GeraPautaDaTurma expects: one PK_OfertaCurricular per
    ''' discipline row, in table order, padded with "0" for unused slots.
    ''' </summary>
    Public Function DaListaValoresOfertaCurricular(IDTurma As Integer) As List(Of String)
        Dim lListaDisciplinas As New List(Of String)
        Dim lServicoTurma As New TurmaService
        Dim lDtDados As New DataTable
        Dim lNumeroColunas As Integer = 0

        lDtDados = lServicoTurma.DaListaDisciplinasTurmaDataTable(IDTurma, 1)

        For Each row As DataRow In lDtDados.Rows
            lNumeroColunas = lNumeroColunas + 1
            lListaDisciplinas.Add(row("PK_OfertaCurricular"))
        Next

        ' Pads to exactly 30 entries. Twelve rows leave lNumeroColunas at 12, so the loop runs
        ' from 12 to 29 and adds 18 zeros. With more than 30 rows the loop does not run and the
        ' list stays longer than 30.
        For i As Integer = lNumeroColunas To 29
            lListaDisciplinas.Add("0")
        Next
        Return lListaDisciplinas
    End Function

    ''' <summary>
    ''' Builds an ID/Situacao table of the situations linked to NivelEnsino through
    ''' SituacaoMatriculaNivelEnsino, one row per link returned. The IDs are the
    ''' Fk_SituacaoMatricula values that GeraPautaDaTurma writes into the S columns.
    ''' </summary>
    Public Function DaListaValoresSituacaoMatricula(NivelEnsino As Integer) As DataTable
        Dim lDTDados As New DataTable

        lDTDados.Columns.Add("ID", GetType(Integer))
        lDTDados.Columns.Add("Situacao", GetType(String))
        lDTDados.AcceptChanges()

        Dim ds1 As DataSet = DB.Select(SituacaoMatricula.Columns.Pk_SituacaoMatricula, SituacaoMatricula.Columns.Abreviatura) _
                                                            .From(SituacaoMatricula.Schema) _
                                                            .InnerJoin(SituacaoMatriculaNivelEnsino.Fk_SituacaoMatriculaColumn, SituacaoMatricula.Pk_SituacaoMatriculaColumn) _
                                                            .Where(SituacaoMatriculaNivelEnsino.Columns.Fk_NivelEnsino).IsEqualTo(NivelEnsino) _
                                                            .ExecuteDataSet()

        For Each RowValue As DataRow In ds1.Tables(0).Rows
            ' CStr throws on a DBNull Abreviatura. A level with no links yields an empty table
            ' that still has both columns.
            lDTDados.Rows.Add(CInt(RowValue("Pk_SituacaoMatricula")), CStr(RowValue("Abreviatura")))
            lDTDados.AcceptChanges()
        Next
        Return lDTDados
    End Function

End Class
End Namespace
