Imports BriteRix.DAL
Imports BriteRix.DALDTOs
Imports SubSonic
Imports System.Data.SqlClient
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
Partial Public Class ProfessorService

#Region "Professor ligações"

#Region "Disciplinas"
    ''' <summary>
    ''' Every column is grouped, so duplicate join rows collapse into one row per subject, shift and
    ''' curricular offer. Only active teacher-shift links and offers with nonzero hours are kept.
    ''' Sigla is selected a second time as IDDisciplinaIDOfertaTurno only to create that column,
    ''' which the loop below overwrites with the composite key.
    ''' </summary>
    Public Function DaListaDisciplinasProfessorActivo(ByVal IDProfessor As Integer, ByVal IDTurma As Integer) As DataSet
        Dim DS As New DataSet

        ' Ler todas as disciplinas da turma
        DS = DB.Select(New Aggregate(Disciplina.Pk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy), _
                       New Aggregate(Disciplina.SiglaColumn, "IDDisciplinaIDOfertaTurno", AggregateFunction.GroupBy), _
                       New Aggregate(Disciplina.NomeExtensoColumn, "Disciplina", AggregateFunction.GroupBy), _
                       New Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, "IDOfertaTurno", AggregateFunction.GroupBy), _
                       New Aggregate(OfertaTurno.NumeroColumn, "NumeroTurno", AggregateFunction.GroupBy), _
                       New Aggregate(ProfessorTurno.Fk_ProfessorColumn, AggregateFunction.GroupBy), _
                       New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy), _
                       New Aggregate(Disciplina.SiglaColumn, "Abreviatura", AggregateFunction.GroupBy), _
                       New Aggregate(MatrizCurricular.Fk_ComponenteFormacaoColumn, "IDComponenteFormacao", AggregateFunction.GroupBy), _
                       New Aggregate(MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn, "IDGrupoOpcaoDisciplinar", AggregateFunction.GroupBy), _
                       New Aggregate(ProfessorTurno.ActivoColumn, AggregateFunction.GroupBy), _
                       New Aggregate(OfertaCurricular.Pk_OfertaCurricularColumn, "IDOfertaCurricular", AggregateFunction.GroupBy), _
                       New Aggregate(OfertaCurricular.Fk_TurmaColumn, "IDTurma", AggregateFunction.GroupBy)).From(ProfessorTurno.Schema) _
                    .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                    .Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
                    .And(ProfessorTurno.Columns.Activo).IsEqualTo(1) _
                    .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                    .And(OfertaCurricular.Columns.CargaHoraria).IsNotEqualTo(0) _
                .ExecuteDataSet()


        ' Acrescentar o nº do turno
        For Each Linha As DataRow In DS.Tables(0).Rows()
            Dim NomeTemporario As Integer = 0
            ' This starts empty, so subjects that don't meet the condition below keep their plain
            ' name.
            Dim GrupoOpcaoDisciplinar = ""

            ' Temos de pôr ao cimo, os nomes das disciplinas facultativas do calendário de Exames
            If Not Linha.Item("IDComponenteFormacao") Is System.DBNull.Value Then
                ' VB's And evaluates both sides. That is harmless here because the right side only
                ' compares against DBNull. CInt runs only after the null check on
                ' IDComponenteFormacao.
                If CInt(Linha.Item("IDComponenteFormacao")) = 14 And Not Linha.Item("IDGrupoOpcaoDisciplinar") Is System.DBNull.Value Then
                    GrupoOpcaoDisciplinar = " - F. Técnica"
                End If
            End If

            ' Verificar para cada linha se tem de acrescentar ao nome do disciplina o número do turno
            ' Algumas turmas agrupam alunos de vários turnos. Exemplo. 6 J
            If ServicoCurso.VerificaDisciplinaTemTurno(CInt(Linha.Item("IDOfertaTurno"))) = True Then
                ' For example, "Matemática" on shift 2 with the suffix becomes "Matemática (T2) -
                ' F. Técnica". Without a shift it becomes "Matemática - F. Técnica".
                Linha.Item("Disciplina") = CStr(Linha.Item("Disciplina")) & " (T" & CStr(Linha.Item("NumeroTurno")) & ")" + GrupoOpcaoDisciplinar
            Else
                Linha.Item("Disciplina") = CStr(Linha.Item("Disciplina")) + GrupoOpcaoDisciplinar
            End If

            '  Para ter acesso unico a combinação disciplina + oferta turno
            Linha.Item("IDDisciplinaIDOfertaTurno") = CStr(Linha.Item("IDDisciplina")) & "#" & CStr(Linha.Item("IDOfertaTurno"))
            ' The key joins subject and shift, for example IDDisciplina 19 and IDOfertaTurno 305
            ' give "19#305". AcceptChanges keeps the name suffix and key rewrite from showing up
            ' as pending row changes to callers that inspect GetChanges or RowState.
            Linha.AcceptChanges()
        Next

        Return DS
    End Function
#End Region

#Region "Aluno"
    ''' <summary>
    ''' One DTO is built per returned row. Name, age and process number come from a separate student
    ''' load, not from the query.
    ''' </summary>
    Public Function DaListaAlunosProfessor(ByVal IDProfessor As Integer, ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDOfertaTurno As Integer) As List(Of DTOAlunosDaDisciplinaDoProfessor)
        Dim ListaDisciplinas As New List(Of Integer)

        ' The requested id always comes first. Each pair is added in both directions, so either id
        ' of a pair gives the same set of subjects when the list is used.
        ListaDisciplinas.Add(IDDisciplina)
        ' Caso especial para cadeiras de História B e Geografia B (nível 10 e 11) isto porq estas disciplinas combinam as duas sigla da disciplinas para uma taxa resultado
        If IDDisciplina = 19 Then
            ListaDisciplinas.Add(20)
        ElseIf IDDisciplina = 20 Then
            ListaDisciplinas.Add(19)
        ElseIf IDDisciplina = 251 Then
            ' Acção e Comunicação Sistémica - aulas começam antes da MACS está activa mas como NF existe AC
            ListaDisciplinas.Add(252)
        ElseIf IDDisciplina = 252 Then
            ' Acção e Comunicação Sistémica - aulas começam antes da MACS está activa mas como NF existe AC
            ListaDisciplinas.Add(251)
        ElseIf IDDisciplina = 320 Then
            ' Física A - mudou de turma mas a AC está gravada como NF e keria  ver de momento não há NF
            ListaDisciplinas.Add(321)
        ElseIf IDDisciplina = 321 Then
            ' Física A - mudou de turma mas a AC está gravada como NF e keria  ver de momento não há NF
            ListaDisciplinas.Add(320)
        ElseIf IDDisciplina = 530 Then
            ' Psicologia B - (12º11, AC = NF) . Outros 12 sem NF)
            ListaDisciplinas.Add(531)
        ElseIf IDDisciplina = 531 Then
            ' Psicologia B - (12º11, AC = NF) . Outros 12 sem NF)
            ListaDisciplinas.Add(530)
        ElseIf IDDisciplina = 792 Then
            ' caso de NF. Dá aula a 12º 13 A Geo A e o 12º 12
            ListaDisciplinas.Add(793)    '(Geografia A - 2)
        ElseIf IDDisciplina = 793 Then
            ' caso de NF. Dá aula a 12º 13 A Geo A e o 12º 12
            ListaDisciplinas.Add(792)   '(Geografia A - 1)
        ElseIf IDDisciplina = 823 Then
            ' Química A caso de um 12º 12
            ListaDisciplinas.Add(824)
        ElseIf IDDisciplina = 824 Then
            ' Química A caso de um 12º 12
            ListaDisciplinas.Add(823)
        ElseIf IDDisciplina = 829 Then
            ' caso do 12º 13 B com 2 Esperanto
            ListaDisciplinas.Add(830)
        ElseIf IDDisciplina = 830 Then
            ' caso do 12º 13 B com 2 Esperanto
            ListaDisciplinas.Add(829)
        End If

        Dim Query As New SqlQuery
        Dim ListaAlunosDaDisciplina As New List(Of DTOAlunosDaDisciplinaDoProfessor)

        Query = DB.Select(New Aggregate(Matricula.NumeroOrdemTurmaColumn, "NumeroOrdem", AggregateFunction.GroupBy), _
                  New Aggregate(Matricula.Fk_AlunoColumn, "IDAluno", AggregateFunction.GroupBy), _
                  New Aggregate(SituacaoMatricula.AbreviaturaColumn, "Situacao", AggregateFunction.GroupBy), _
                  New Aggregate(Matricula.Pk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy), _
                  New Aggregate(LinhaMatricula.Pk_LinhaMatriculaColumn, "IDLinhaMatricula", AggregateFunction.GroupBy), _
                  New Aggregate(OfertaTurno.NumeroColumn, "NumeroTurno", AggregateFunction.GroupBy), _
                  New Aggregate(ProfessorTurno.Fk_ProfessorColumn, AggregateFunction.GroupBy), _
                  New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy), _
                  New Aggregate(Disciplina.Pk_DisciplinaColumn, AggregateFunction.GroupBy), _
                  New Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, AggregateFunction.GroupBy)).From(ProfessorTurno.Schema) _
                    .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                    .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .InnerJoin(SituacaoMatricula.Pk_SituacaoMatriculaColumn, LinhaMatricula.Fk_SituacaoMatriculaColumn)

        ' An IDOfertaTurno of 0 selects subjects not tied to a shift, matched by the id list. An
        ' IDProfessor of 0 drops the teacher filter, so students of every teacher in the class are
        ' returned. Rows whose situation is "NF" are excluded in all four cases.
        If IDOfertaTurno = 0 Then
            If IDProfessor = 0 Then
                ' quando estou a tratar de disciplinas anuais  que não estão ligadas a nenhuma turno, por ex Matemática A anual ou Geografia A anual
                Query.Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                    .And(Disciplina.Columns.Pk_Disciplina).In(ListaDisciplinas) _
                    .And(SituacaoMatricula.Columns.Abreviatura).NotLike("NF")
            Else
                ' ver todos os alunos das disciplinas anuais não ligadas a turnos
                Query.Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
                    .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                    .And(Disciplina.Columns.Pk_Disciplina).In(ListaDisciplinas) _
                    .And(SituacaoMatricula.Columns.Abreviatura).NotLike("NF")
            End If

        Else
            ' With a shift given, the filter matches on NomeExtenso rather than on
            ' ListaDisciplinas. Every subject in the class and shift with the same full name
            ' matches, and the pairs added above play no part here.
            Dim Disciplina As New Disciplina(IDDisciplina)

            If IDProfessor = 0 Then
                ' Ver todos os alunos  das disciplinas não anuais
                Query.Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                .And(Disciplina.Columns.NomeExtenso).IsEqualTo(Disciplina.NomeExtenso) _
                .And(OfertaTurno.Columns.Pk_OfertaTurno).IsEqualTo(IDOfertaTurno) _
                .And(SituacaoMatricula.Columns.Abreviatura).NotLike("NF")
            Else
                ' Esta parte so mostra os alunos de uma disciplina de uma determinado turno que neste caso é, uma particularidade do MACS e por Exemplo Psicologia
                Query.Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
                                    .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                                    .And(Disciplina.Columns.NomeExtenso).IsEqualTo(Disciplina.NomeExtenso) _
                                    .And(OfertaTurno.Columns.Pk_OfertaTurno).IsEqualTo(IDOfertaTurno) _
                                    .And(SituacaoMatricula.Columns.Abreviatura).NotLike("NF")
            End If

        End If

        ' The query returns one row per distinct combination of enrolment, shift, teacher and
        ' subject. The same student can therefore appear in several rows.
        Dim DS As DataSet = Query.ExecuteDataSet()
        ' percorrer a datatable com os dados dos alunos da disciplina com o professor
        For Each Linha As DataRow In DS.Tables(0).Rows()
            Dim IDAluno As Integer
            Dim IDMatricula As Integer


            IDAluno = DataRows.Try(Linha, "IDAluno", 0)
            IDMatricula = DataRows.Try(Linha, "IDMatricula", 0)

            ' Caso :turma de RG1  os alunos tem Geo B filtrados  pela oferta turno não aparecem todos
            If IDProfessor = 0 Then
                ' Se ja existe o aluno prosseguir
                If ListaAlunosDaDisciplina.Exists(Function(Lindiv) Lindiv.IDMatricula = IDMatricula) Then
                    ' This only runs when no teacher filter is set. The first row for an
                    ' IDMatricula wins, in whatever order the database returns rows, so
                    ' NumeroTurno and IDLinhaMatricula come from that row. With a teacher filter,
                    ' one enrolment can appear more than once.
                    Continue For
                End If
            End If

            Dim Aluno = New Entidade
            ' This loads the student once per kept row, which means one extra lookup per student
            ' in the list.
            Aluno.LoadAluno(IDAluno)

            ListaAlunosDaDisciplina.Add(New DTOAlunosDaDisciplinaDoProfessor( _
                                         DataRows.Try(Linha, "NumeroOrdem", 0), _
                                         IDAluno, _
                                         Aluno.Nome, _
                                         Aluno.Idade, _
                                         DataRows.Try(Of System.String)(Linha, "Situacao", ""), _
                                         Aluno.Processo, _
                                         IDMatricula, _
                                         DataRows.Try(Linha, "IDLinhaMatricula", 0), _
                                         DataRows.Try(Linha, "NumeroTurno", 0)))
        Next

        Return ListaAlunosDaDisciplina
    End Function

    ''' <summary>
    ''' Unlike DaListaAlunosProfessor, this version filters on the subject id list in every branch,
    ''' never on the full subject name. ProfessorTurno is right-joined to OfertaTurno, so when
    ''' IDProfessor is 0 a shift with no teacher assigned still returns its students. A shift with
    ''' several teachers returns one row per teacher, which the IDMatricula check below collapses.
    ''' </summary>
    Public Function DaListaAlunosProfessor_V2(ByVal IDProfessor As Integer, ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDOfertaTurno As Integer) As List(Of DTOAlunosDaDisciplinaDoProfessor)
        Dim ListaDisciplinas As New List(Of Integer)

        ListaDisciplinas.Add(IDDisciplina)
        ' Caso especial para cadeiras de História B e Geografia B (nível 10 e 11) isto porq estas disciplinas combinam as duas sigla da disciplinas para uma taxa resultado
        If IDDisciplina = 19 Then
            ListaDisciplinas.Add(20)
        ElseIf IDDisciplina = 20 Then
            ListaDisciplinas.Add(19)
        ElseIf IDDisciplina = 251 Then
            ' Acção e Comunicação Sistémica - aulas começam antes da MACS está activa mas como NF existe AC
            ListaDisciplinas.Add(252)
        ElseIf IDDisciplina = 252 Then
            ' Acção e Comunicação Sistémica - aulas começam antes da MACS está activa mas como NF existe AC
            ListaDisciplinas.Add(251)
        ElseIf IDDisciplina = 320 Then
            ' Física A - mudou de turma mas a AC está gravada como NF e keria  ver de momento não há NF
            ListaDisciplinas.Add(321)
        ElseIf IDDisciplina = 321 Then
            ' Física A - mudou de turma mas a AC está gravada como NF e keria  ver de momento não há NF
            ListaDisciplinas.Add(320)
        ElseIf IDDisciplina = 530 Then
            ' Psicologia B - (12º11, AC = NF) . Outros 12 sem NF)
            ListaDisciplinas.Add(531)
        ElseIf IDDisciplina = 531 Then
            ' Psicologia B - (12º11, AC = NF) . Outros 12 sem NF)
            ListaDisciplinas.Add(530)
        ElseIf IDDisciplina = 792 Then
            ' caso de NF. Dá aula a 12º 13 A Geo A e o 12º 12
            ListaDisciplinas.Add(793)    '(Geografia A - 2)
        ElseIf IDDisciplina = 793 Then
            ' caso de NF. Dá aula a 12º 13 A Geo A e o 12º 12
            ListaDisciplinas.Add(792)   '(Geografia A - 1)
        ElseIf IDDisciplina = 823 Then
            ' Química A caso de um 12º 12
            ListaDisciplinas.Add(824)
        ElseIf IDDisciplina = 824 Then
            ' Química A caso de um 12º 12
            ListaDisciplinas.Add(823)
        ElseIf IDDisciplina = 829 Then
            ' caso do 12º 13 B com 2 Esperanto
            ListaDisciplinas.Add(830)
        ElseIf IDDisciplina = 830 Then
            ' caso do 12º 13 B com 2 Esperanto
            ListaDisciplinas.Add(829)
        End If


        Dim SQL As String = ""
        Dim ListaAlunosDaDisciplina As New List(Of DTOAlunosDaDisciplinaDoProfessor)

        SQL = "Select " & Matricula.NumeroOrdemTurmaColumn.QualifiedName & " As NumeroOrdem , "
        SQL &= Matricula.Fk_AlunoColumn.QualifiedName & " As IDAluno , "
        SQL &= SituacaoMatricula.AbreviaturaColumn.QualifiedName & " As Situacao , "
        SQL &= Matricula.Pk_MatriculaColumn.QualifiedName & " As IDMatricula , "
        SQL &= LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " As IDLinhaMatricula , "
        SQL &= OfertaTurno.NumeroColumn.QualifiedName & " As NumeroTurno , "
        SQL &= ProfessorTurno.Fk_ProfessorColumn.QualifiedName & " , "
        SQL &= OfertaCurricular.Fk_TurmaColumn.QualifiedName & " , "
        SQL &= Disciplina.Pk_DisciplinaColumn.QualifiedName & " , "
        SQL &= OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " "

        ' The joins nest: the curricular chain is left-joined to the enrolment line through
        ' OfertaTurno, and the ON clauses close from the inside out. The WHERE conditions on
        ' Fk_Turma and Pk_Disciplina then drop any row where that chain found nothing, so only
        ' ProfessorTurno can really be NULL in the result.
        SQL &= "FROM " & Tables.Matricula & " INNER JOIN "
        SQL &= Tables.LinhaMatricula & " On " & Matricula.Pk_MatriculaColumn.QualifiedName & " = " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.SituacaoMatricula & " On " & LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " = " & SituacaoMatricula.Pk_SituacaoMatriculaColumn.QualifiedName & " LEFT OUTER JOIN "
        SQL &= Tables.DistribuicaoCurricular & " INNER JOIN "
        SQL &= Tables.OfertaCurricular & " On " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " = " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.MatrizCurricular & " On " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
        SQL &= Tables.Disciplina & " On " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " LEFT OUTER JOIN "
        SQL &= Tables.ProfessorTurno & " RIGHT OUTER JOIN "
        SQL &= Tables.OfertaTurno & " On " & ProfessorTurno.Fk_OfertaTurnoColumn.QualifiedName & " = " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " On  "
        SQL &= OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " = " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " On "
        SQL &= LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " = " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " "

        Dim params As New List(Of SqlParameter)

        If IDOfertaTurno = 0 Then
            If IDProfessor = 0 Then
                ' quando estou a tratar de disciplinas anuais  que não estão ligadas a nenhuma turno, por ex Matemática A anual ou Geografia A anual
                SQL &= "WHERE (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = @IDTurma) "
                SQL &= "And (" & Disciplina.Pk_DisciplinaColumn.QualifiedName & " In " & UtilService.BuildIN(ListaDisciplinas, "") & ") "
                SQL &= "And (" & SituacaoMatricula.AbreviaturaColumn.QualifiedName & " <> 'NF') "
            Else
                ' ver todos os alunos das disciplinas anuais não ligadas a turnos
                SQL &= "WHERE (" & ProfessorTurno.Fk_ProfessorColumn.QualifiedName & " = @IDProfessor) "
                SQL &= "AND (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = @IDTurma) "
                SQL &= "AND (" & Disciplina.Pk_DisciplinaColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaDisciplinas, "") & ") "
                SQL &= "AND (" & SituacaoMatricula.AbreviaturaColumn.QualifiedName & " <> 'NF') "

                params.Add(Parameter("IDProfessor", IDProfessor))
            End If

        Else

            If IDProfessor = 0 Then
                ' Ver todos os alunos  das disciplinas não anuais
                SQL &= "WHERE (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = @IDTurma) "
                SQL &= "AND (" & Disciplina.Pk_DisciplinaColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaDisciplinas, "") & ") "
                SQL &= "AND (" & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = @IDOfertaTurno) "
                SQL &= "AND (" & SituacaoMatricula.AbreviaturaColumn.QualifiedName & " <> 'NF') "

                params.Add(Parameter("IDOfertaTurno", IDOfertaTurno))
            Else
                ' Esta parte so mostra os alunos de uma disciplina de uma determinado turno que neste caso é, uma particularidade do MACS e por Exemplo Psicologia

                SQL &= "WHERE (" & ProfessorTurno.Fk_ProfessorColumn.QualifiedName & "  = @IDProfessor) "
                SQL &= "AND (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = @IDTurma) "
                SQL &= "AND (" & Disciplina.Pk_DisciplinaColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaDisciplinas, "") & ") "
                SQL &= "AND (" & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = @IDOfertaTurno) "
                SQL &= "AND (" & SituacaoMatricula.AbreviaturaColumn.QualifiedName & " <> 'NF') "

                params.Add(Parameter("IDProfessor", IDProfessor))
                params.Add(Parameter("IDOfertaTurno", IDOfertaTurno))
            End If

        End If

        ' Conclusão: as turma tem em comum alunos de várias ofertas por exemplo 12º 9 ,toda a turma está na turno A, alguns ficam de fora
        SQL &= "GROUP BY " & Matricula.NumeroOrdemTurmaColumn.QualifiedName & ", "
        ' The GROUP BY has to list every selected column. A column added to the SELECT above must
        ' also be added here, or the query fails.
        SQL &= Matricula.Fk_AlunoColumn.QualifiedName & ", "
        SQL &= SituacaoMatricula.AbreviaturaColumn.QualifiedName & ", "
        SQL &= Matricula.Pk_MatriculaColumn.QualifiedName & " , "
        SQL &= LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " , "
        SQL &= OfertaTurno.NumeroColumn.QualifiedName & " , "
        SQL &= ProfessorTurno.Fk_ProfessorColumn.QualifiedName & " , "
        SQL &= OfertaCurricular.Fk_TurmaColumn.QualifiedName & " , "
        SQL &= Disciplina.Pk_DisciplinaColumn.QualifiedName & " , "
        SQL &= OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " "

        ' Every WHERE branch uses @IDTurma, so it is always passed. @IDProfessor and
        ' @IDOfertaTurno are added only in the branches that use them, because a parameter
        ' supplied without its placeholder is not needed and a placeholder without its parameter
        ' fails.
        Dim DT As DataTable = Q(BdItem.BaseDeDados, SQL, Parameter("IDTurma", IDTurma), params.ToArray)

        For Each Linha As DataRow In DT.Rows()
            Dim IDAluno As Integer
            Dim IDMatricula As Integer


            IDAluno = DataRows.Try(Linha, "IDAluno", 0)
            IDMatricula = DataRows.Try(Linha, "IDMatricula", 0)

            ' Caso :turma de RG1  os alunos tem Geo B filtrados  pela oferta turno não aparecem todos
            If IDProfessor = 0 Then
                ' Se ja existe um aluno nesta turma e esperar para a disciplina em questão e qque não seja um aluno com autorização de matrícula
                If ListaAlunosDaDisciplina.Exists(Function(Lindiv) Lindiv.IDMatricula = IDMatricula) Then
                    Continue For
                End If
            End If

            Dim Aluno = New Entidade
            Aluno.LoadAluno(IDAluno)

            ListaAlunosDaDisciplina.Add(New DTOAlunosDaDisciplinaDoProfessor( _
                                         DataRows.Try(Linha, "NumeroOrdem", 0), _
                                         IDAluno, _
                                         Aluno.Nome, _
                                         Aluno.Idade, _
                                         DataRows.Try(Of System.String)(Linha, "Situacao", ""), _
                                         Aluno.Processo, _
                                         IDMatricula, _
                                         DataRows.Try(Linha, "IDLinhaMatricula", 0), _
                                         DataRows.Try(Linha, "NumeroTurno", 0)))
        Next

        Return ListaAlunosDaDisciplina
    End Function

    ''' <summary>
    ''' This wraps DaListaAlunosProfessor, not the _V2 version, and NumeroTurno is not carried over.
    ''' The Rows.Add arguments below must stay in the same order as these columns.
    ''' </summary>
    Public Function DaListaAlunosProfessorDataSet(ByVal IDProfessor As Integer, ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDOfertaTurno As Integer) As DataSet
        Dim DT As New DataTable
        DT.Columns.Add("NumOrdem", GetType(Integer))
        DT.Columns.Add("FK_Aluno", GetType(Integer))
        DT.Columns.Add("NomeAluno", GetType(String))
        DT.Columns.Add("Idade", GetType(Integer))
        DT.Columns.Add("Situacao", GetType(String))
        DT.Columns.Add("Processo", GetType(Integer))
        DT.Columns.Add("IDMatricula", GetType(Integer))
        DT.Columns.Add("IDLinhaMatricula", GetType(Integer))
        DT.AcceptChanges()

        Dim DS As New DataSet

        Dim ListaDTO As List(Of DTOAlunosDaDisciplinaDoProfessor) = DaListaAlunosProfessor(IDProfessor, IDTurma, IDDisciplina, IDOfertaTurno)
        For Each DTOA As DTOAlunosDaDisciplinaDoProfessor In ListaDTO
            DT.Rows.Add(DTOA.NumOrdem, _
                        DTOA.FK_Aluno, _
                        DTOA.NomeAluno, _
                        DTOA.Idade, _
                        DTOA.Situacao, _
                        DTOA.Processo, _
                        DTOA.IDMatricula, _
                        DTOA.IDLinhaMatricula)
            ' Marks each added row unchanged, so the returned table reports no pending additions.
            DT.AcceptChanges()
        Next
        DS.Tables.Add(DT)

        Return DS
    End Function

    ''' <summary>
    ''' Only assessments recorded by this teacher for this enrolment line are returned, oldest
    ''' first. An empty result gives an empty list.
    ''' </summary>
    Public Function DaListaAvaliacoesAlunoProfessor(ByVal IDLinhaMatricula As Integer, ByVal IDProfessor As Integer) As List(Of DTOAvaliacoesAlunoMatricula)
        Dim ListaAvaliacoesAluno As New List(Of DTOAvaliacoesAlunoMatricula)

        Dim DS As New DataSet
        DS = DB.Select( _
            LinhaMatriculaRegistoAvaliacao.Columns.Pk_LinhaMatriculaRegistoAvaliacao,
            LinhaMatriculaRegistoAvaliacao.Columns.Fk_LinhaMatricula,
            LinhaMatriculaRegistoAvaliacao.Columns.DataAvaliacao,
            LinhaMatriculaRegistoAvaliacao.Columns.TipoAvaliacao,
            LinhaMatriculaRegistoAvaliacao.Columns.Nota,
            LinhaMatriculaRegistoAvaliacao.Columns.Comentarios,
            LinhaMatriculaRegistoAvaliacao.Columns.Fk_Professor
                      ) _
                    .From(LinhaMatriculaRegistoAvaliacao.Schema) _
                    .Where(LinhaMatriculaRegistoAvaliacao.Columns.Fk_LinhaMatricula).IsEqualTo(IDLinhaMatricula) _
                    .And(LinhaMatriculaRegistoAvaliacao.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
                    .OrderAsc({LinhaMatriculaRegistoAvaliacao.Columns.DataAvaliacao}) _
                    .ExecuteDataSet()

        ' Every column must be non-null, because CInt, CStr and CDbl throw on DBNull. The date is
        ' converted to text and then parsed back through CDateMinha.
        For Each Linha As DataRow In DS.Tables(0).Rows()
            ListaAvaliacoesAluno.Add(New DTOAvaliacoesAlunoMatricula(CInt(Linha.Item("Pk_LinhaMatriculaRegistoAvaliacao")), _
                                                                     CInt(Linha.Item("Fk_LinhaMatricula")), _
                                                                     UtilService.CDateMinha(CStr(Linha.Item("DataAvaliacao"))), _
                                                                     CStr(Linha.Item("TipoAvaliacao")), _
                                                                     CDbl(Linha.Item("Nota")), _
                                                                     CStr(Linha.Item("Comentarios")), CInt(Linha.Item("Fk_Professor"))))
        Next

        Return ListaAvaliacoesAluno
    End Function

    ''' <summary>
    ''' The Rows.Add arguments below must stay in the same order as these columns. With no
    ''' assessments the table still has its columns and holds no rows.
    ''' </summary>
    Public Function DaListaAvaliacoesAlunoProfessorDataSet(ByVal IDLinhaMatricula As Integer, ByVal IDProfessor As Integer) As DataSet
        Dim DT As New DataTable
        DT.Columns.Add("Pk_LinhaMatriculaRegistoAvaliacao", GetType(Integer))
        DT.Columns.Add("Fk_LinhaMatricula", GetType(Integer))
        DT.Columns.Add("DataAvaliacao", GetType(DateTime))
        DT.Columns.Add("TipoAvaliacao", GetType(String))
        DT.Columns.Add("Nota", GetType(Double))
        DT.Columns.Add("Comentarios", GetType(String))
        DT.Columns.Add("Fk_Professor", GetType(Integer))
        DT.AcceptChanges()

        Dim ListaDTO As List(Of DTOAvaliacoesAlunoMatricula) = DaListaAvaliacoesAlunoProfessor(IDLinhaMatricula, IDProfessor)
        For Each DTOA As DTOAvaliacoesAlunoMatricula In ListaDTO
            DT.Rows.Add(DTOA.Pk_LinhaMatriculaRegistoAvaliacao, _
                        DTOA.Fk_LinhaMatricula, _
                        DTOA.DataAvaliacao, _
                        DTOA.TipoAvaliacao, _
                        DTOA.Nota, _
                        DTOA.Comentarios,
                     DTOA.Fk_Professor)
        Next
        Dim DS As New DataSet
        DS.Tables.Add(DT)

        Return DS
    End Function

    ''' <summary>
    ''' Each row of the first table is saved on its own with no enclosing transaction, so a failure
    ''' partway leaves the earlier rows saved. Rows in the Deleted state cannot be read, so the
    ''' table must not contain any. Every listed column must be non-null, because CInt, CStr and
    ''' CDbl throw on DBNull.
    ''' </summary>
    Public Sub GravaMatriculaAvaliacaoAluno(ByVal DSAvaliacao As DataSet, ByVal UtilizadorLOG As String)
        For Each Linha As DataRow In DSAvaliacao.Tables(0).Rows()
            Dim linhaavaliacao As New LinhaMatriculaRegistoAvaliacao(Linha(LinhaMatriculaRegistoAvaliacao.Columns.Pk_LinhaMatriculaRegistoAvaliacao))

            linhaavaliacao.Fk_LinhaMatricula = CInt(Linha(LinhaMatriculaRegistoAvaliacao.Columns.Fk_LinhaMatricula))
            linhaavaliacao.DataAvaliacao = UtilService.CDateMinha(CStr(Linha(LinhaMatriculaRegistoAvaliacao.Columns.DataAvaliacao)))
            linhaavaliacao.TipoAvaliacao = CStr(Linha(LinhaMatriculaRegistoAvaliacao.Columns.TipoAvaliacao))
            linhaavaliacao.Nota = CDbl(Linha(LinhaMatriculaRegistoAvaliacao.Columns.Nota))
            linhaavaliacao.Comentarios = CStr(Linha(LinhaMatriculaRegistoAvaliacao.Columns.Comentarios))
            linhaavaliacao.Fk_Professor = CInt(Linha(LinhaMatriculaRegistoAvaliacao.Columns.Fk_Professor))
            linhaavaliacao.Save(UtilizadorLOG)
        Next
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' The dates are appended to the caller's list, and the same list is returned, so Lista must
    ''' not be Nothing. Every agenda row for the class is added, with no date range, and duplicate
    ''' days are not removed. A null Data value throws on CStr.
    ''' </summary>
    Function DaListaDiasComMarcacoesAgenda(ByVal Lista As List(Of Date), ByVal IDTurma As Integer) As List(Of Date)
        Dim DS As New DataSet
        DS = DB.Select _
            .From(ProfessorAgenda.Schema) _
            .Where(ProfessorAgenda.Columns.Fk_Turma).IsEqualTo(IDTurma) _
            .ExecuteDataSet

        For Each Linha As DataRow In DS.Tables(0).Rows
            Lista.Add(UtilService.CDateMinha(CStr(Linha.Item(ProfessorAgenda.Columns.Data))))
        Next

        Return Lista
    End Function

End Class
End Namespace
