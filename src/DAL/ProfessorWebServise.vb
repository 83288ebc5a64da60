' Gives the data behind sumario work for a turma: which disciplines to list in a menu, whether a
' professor may write a sumario, whether a sumario already exists for a slot, and which students
' to list for absences. Queries are built with SubSonic, either as grouped Select chains run to
' DataSets or as a built SELECT with a hand-appended parameterised WHERE run through SQL.Q on the
' SubSonicProvider connection. Checks tied to a tempo lectivo first resolve it to start and end
' hours and, when both are set, defer to the hour-based overload, so the two paths must stay
' consistent. The service fields are created once per instance and reused across methods.
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Linq

Imports InovarDAL
Imports SubSonic
Imports InovarServices.EnsinoBasico
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports SisoDb

Namespace DAL

    Partial Public Class ProfessorWebServise

        ''' <summary>
        ''' ServicoProfessor supplies the professor's active disciplines and student lists,
        ''' ServicoCurso says whether an OfertaTurno's discipline is split by turno, and ServicoUtil
        ''' builds the date-equality SQL fragment used by every sumario lookup here.
        ''' </summary>
        Private ServicoProfessor As New ProfessorService
        Private ServicoCurso As New CursoService
        Private ServicoUtil As New UtilService

#Region "Disciplinas | Professor"

        ''' <summary>
        ''' Builds the discipline menu for a turma, either from the professor's own active
        ''' disciplines or from all disciplines taught in the turma. A discipline that occurs in
        ''' more than one row (one per turno) also gets an extra "(TT)" entry covering all its
        ''' turnos, keyed "IDDisciplina#0" with IDOfertaTurno 0. Only the turma-wide list is sorted;
        ''' the professor list keeps the service order with the TT entries appended at the end.
        ''' </summary>
        Public Function DaListaDisciplinasProfessorMenuSumariosWeb(ByVal IDTurma As Integer, ByVal IDProfessor As Integer, ByVal SoDisciplinasProfessor As Boolean) As List(Of DALDTOs.DTODisciplinasProfessorMenuSumariosWeb)
            Dim vdata As New DataSet
            Dim ListaDisciplinasProfessorMenu As New List(Of DALDTOs.DTODisciplinasProfessorMenuSumariosWeb)

            ' Both sources must return a table whose first columns are IDDisciplina,
            ' IDDisciplinaIDOfertaTurno, Disciplina, IDOfertaTurno, NumeroTurno and Ordem, because
            ' the TT rows below are added by position.
            If SoDisciplinasProfessor Then
                vdata = ServicoProfessor.DaListaDisciplinasProfessorActivo(IDProfessor, IDTurma)
            Else
                vdata = DaListaDisciplinasTurmaMenuSumarios(IDTurma)
            End If

            'comp form anual
            If vdata.Tables(0).Rows.Count > 1 Then
                Dim IDDisciplina As Integer = 0
                Dim lineComposicao As New List(Of String)
                For Each Row As DataRow In vdata.Tables(0).Rows
                    ' IDDisciplina holds the previous row's discipline, so only the first row of a
                    ' run of equal IDs is examined. Repeats are grouped only because the rows
                    ' arrive ordered.
                    If Not IDDisciplina = DataRows.Try(Row, "IDDisciplina", 0) Then
                        ' Counting matches across the whole table decides whether the discipline
                        ' has several turno rows and so needs a TT entry.
                        If vdata.Tables(0).Select("IDDisciplina = " & DataRows.Try(Row, "IDDisciplina", 0) & "").Length > 1 Then
                            Dim _IDdisciplina As Integer = DataRows.Try(Row, "IDDisciplina", 0)
                            Dim objDisciplina As New Disciplina(_IDdisciplina)
                            If SoDisciplinasProfessor Then
                                ' The 100 here is never read back, because the professor path
                                ' stores 0 as Ordem when the row is added.
                                lineComposicao.Add(_IDdisciplina & "#" & objDisciplina.NomeExtenso & " (TT)#" & 100)
                            Else
                                ' Ordem + 2 places the TT entry just after its first turno row in
                                ' the turma ordering, which advances in steps of 1 or 2.
                                lineComposicao.Add(_IDdisciplina & "#" & objDisciplina.NomeExtenso & " (TT)#" & DataRows.Try(Row, "Ordem", 0) + 2)
                            End If


                        End If
                    End If
                    IDDisciplina = DataRows.Try(Row, "IDDisciplina", 0)
                Next
                For i As Integer = 0 To lineComposicao.Count - 1
                    ' The queued line splits into ID, display name and order. This relies on the
                    ' discipline name containing no "#".
                    Dim values() As String = Split(lineComposicao.Item(i), "#")

                    ' The values are positional: IDDisciplina, key "ID#0", name, IDOfertaTurno 0,
                    ' NumeroTurno 0, Ordem, and 0 for the seventh column. Any columns beyond those
                    ' are left unset.
                    vdata.Tables(0).Rows.Add(values(0), values(0) & "#0", values(1), 0, 0, If(SoDisciplinasProfessor, 0, CInt(values(2))), 0)
                    ' Accepting changes after each add leaves the added rows marked unchanged,
                    ' like the rows that came from the query.
                    vdata.AcceptChanges()
                Next
            End If
            ' Each row, including the appended TT rows, becomes one DTO. The professor list gets
            ' Ordem 0 throughout because the service's ordering is not used.
            For Each row As DataRow In vdata.Tables(0).Rows
                Dim vordem As Integer = 0
                If Not SoDisciplinasProfessor Then
                    vordem = DataRows.Try(row, "Ordem", 0)
                End If
                ListaDisciplinasProfessorMenu.Add(New DALDTOs.DTODisciplinasProfessorMenuSumariosWeb(DataRows.Try(row, "IDDisciplina", 0), DataRows.Try(Of String)(row, "Disciplina", ""), DataRows.Try(row, "IDOfertaTurno", 0), DataRows.Try(Of String)(row, "IDDisciplinaIDOfertaTurno", ""), IDTurma, vordem))
            Next
            'no caso das disciplans do professor, como se trata de uma turma global é so mostra-las pela ordem alfabética
            If Not SoDisciplinasProfessor Then
                ' Ordering uses ComparadorDTODisciplinasTurmaMenuSumario over the DTOs, so the
                ' Ordem values written above are what place TT entries among the turno entries.
                ListaDisciplinasProfessorMenu.Sort(New ComparadorDTODisciplinasTurmaMenuSumario())
            End If


            Return ListaDisciplinasProfessorMenu
        End Function

        ''' <summary>
        ''' Returns one row per discipline and OfertaTurno with a professor assignment in the turma,
        ''' sorted by the curricular Ordem. It then rewrites Disciplina, Ordem and
        ''' IDDisciplinaIDOfertaTurno in place for the menu.
        ''' </summary>
        Private Function DaListaDisciplinasTurmaMenuSumarios(ByVal IDTurma As Integer) As DataSet
            Dim vdata As New DataSet
            'Não usar servico pois esta script já abrange as disciplinas que pertencem a um component de formação que tem disciplinas mas esta componente normalmente não está activa
            'Se usar o servico vo buscar só as activas (que nesse caso são eliminadas)

            vdata = DB.Select(New Aggregate(Disciplina.Pk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy), New Aggregate(Disciplina.SiglaColumn, "IDDisciplinaIDOfertaTurno", AggregateFunction.GroupBy), New Aggregate(Disciplina.NomeExtensoColumn, "Disciplina", AggregateFunction.GroupBy), New Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, "IDOfertaTurno", AggregateFunction.GroupBy), New Aggregate(OfertaTurno.NumeroColumn, "NumeroTurno", AggregateFunction.GroupBy), New Aggregate(OfertaCurricular.OrdemColumn, "Ordem", AggregateFunction.GroupBy), New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy), New Aggregate(Disciplina.SiglaColumn, "Abreviatura", AggregateFunction.GroupBy)) _
                           .From(ProfessorTurno.Schema) _
                           .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                           .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                           .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                           .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                           .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                           .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                           .OrderAsc(Tables.OfertaCurricular & "." & OfertaCurricular.Columns.Ordem) _
                           .ExecuteDataSet()

            'caso a disciplina tenha Turno vai alterar para juntar o tu

            Dim i As Integer = 0

            ' Ordem is replaced by a running counter that advances 2 for a turno row and 1
            ' otherwise. Example: a plain discipline followed by two turno rows gets Ordem 1, 3
            ' and 5; the gaps leave room for the caller's TT entry at first-turno Ordem + 2.
            For Each row As DataRow In vdata.Tables(0).Rows
                ' disciplinas com Turno entao devem aparecer em cada Tt em separado
                If ServicoCurso.VerificaDisciplinaTemTurno(CInt(row("IDOfertaTurno"))) Then
                    ' The turno number is appended so each turno of the same discipline shows as
                    ' its own menu entry, e.g. "Name (T1)" and "Name (T2)".
                    row("Disciplina") = CStr(row("Disciplina")) & " (" & "T" & CStr(row("NumeroTurno")) & ")"
                    i = i + 2
                Else
                    row("Disciplina") = CStr(row("Disciplina"))
                    i = i + 1
                End If
                'neste caso so aparece uma disciplina com a casa dimensoes ade aulas que ela tenha no total das diferentes 
                ' ofertasde Turno, programar breve se for um problema
                row("Ordem") = i
                ' The column was selected as the Sigla only to reserve it; here it becomes the key
                ' "IDDisciplina#IDOfertaTurno", e.g. "5#11", that the menu uses to tell turno
                ' entries apart.
                row("IDDisciplinaIDOfertaTurno") = CStr(row("IDDisciplina")) & "#" & CStr(row("IDOfertaTurno"))
                ' Accepting each row keeps the table free of pending changes before the caller
                ' adds its TT rows.
                row.AcceptChanges()
            Next

            Return vdata

        End Function

        ''' <summary>
        ''' Lists the distinct disciplines reached from a joint-classes group through its
        ''' professor-turno links. Each DTO carries the group ID as a string in the key slot, with
        ''' turno, turma and order all 0. A group with no links yields an empty list.
        ''' </summary>
        Public Function DaDisciplinaParaSumarioAulasConjuntas(ByVal FKGrupoAulasConjuntas As Integer) As List(Of DALDTOs.DTODisciplinasProfessorMenuSumariosWeb)
            Dim ListaDisciplinasProfessorMenu As New List(Of DALDTOs.DTODisciplinasProfessorMenuSumariosWeb)

            Dim vdata As New DataSet

            vdata = DB.Select(New Aggregate(Disciplina.Pk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy), New Aggregate(Disciplina.NomeExtensoColumn, "Disciplina", AggregateFunction.GroupBy), New Aggregate(Disciplina.SiglaColumn, "Abreviatura", AggregateFunction.GroupBy)) _
                 .From(ProfessorTurno.Schema) _
                 .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                 .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                 .InnerJoin(GrupoAulasConjunta.Fk_OfertaTurnoProfessorColumn, ProfessorTurno.Pk_ProfessorTurnoColumn) _
                 .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                 .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                 .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                 .Where(GrupoAulasConjunta.Columns.Pk_GrupoAulasConjuntas).IsEqualTo(FKGrupoAulasConjuntas) _
                 .ExecuteDataSet()


            For Each row As DataRow In vdata.Tables(0).Rows
                ListaDisciplinasProfessorMenu.Add(New DALDTOs.DTODisciplinasProfessorMenuSumariosWeb(CInt(row("IDDisciplina")), CStr(row("Disciplina")), 0, CStr(FKGrupoAulasConjuntas), 0, 0))
            Next

            Return ListaDisciplinasProfessorMenu

        End Function
#End Region

#Region "Faltas dos Alunos"

        ''' <summary>
        ''' Grants a sumario when the professor has an active assignment for the discipline in the
        ''' turma and, when an existing sumario is given, either owns it or appears in one of its
        ''' schedule entries.
        ''' </summary>
        Public Function VerificaProfessorPodeFazerSumarioDisciplina(ByVal IDProfessor As Integer, IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDOfertaTurno As Integer, ByVal IDSumario As Integer) As Boolean
            Dim ServicoHorarios As HorariosService
            Dim Horarios As List(Of HorariosService.Horario)
            Dim vdata As New DataSet
            Dim ok As Boolean

            ' IDOfertaTurno 0 stands for the whole discipline rather than one turno, so the check
            ' is delegated to CheckProfessorDaTodosTurnos.
            If IDOfertaTurno = 0 Then
                ok = CheckProfessorDaTodosTurnos(IDTurma, IDDisciplina, IDProfessor)
            Else

                vdata = DB.Select(New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy), New Aggregate(OfertaTurno.Pk_OfertaTurnoColumn, "IDOfertaTurno", AggregateFunction.GroupBy), New Aggregate(OfertaTurno.NumeroColumn, "NumeroTurno", AggregateFunction.GroupBy), New Aggregate(ProfessorTurno.Fk_ProfessorColumn, AggregateFunction.GroupBy), New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy), New Aggregate(ProfessorTurno.ActivoColumn, AggregateFunction.GroupBy)) _
                                 .From(ProfessorTurno.Schema) _
                                 .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                                 .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                                 .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                                 .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                                 .Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(IDProfessor) _
                                 .And(ProfessorTurno.Columns.Activo).IsEqualTo(1) _
                                 .And(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
                                 .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
                                 .And(OfertaTurno.Columns.Pk_OfertaTurno).IsEqualTo(IDOfertaTurno) _
                                 .ExecuteDataSet
                ' Any row means an active ProfessorTurno matching professor, turma, discipline and
                ' the exact turno.
                ok = vdata.Tables(0).Rows.Count > 0

            End If


            ' The assignment check runs first, so even the sumario's own professor is refused
            ' without an active assignment.
            If Not ok Then Return False

            ' IDSumario 0 means a new sumario, which needs nothing beyond the assignment check.
            If Not IDSumario = 0 Then
                Dim Sumario As New ProfessorSumario(IDSumario)
                'o proprio professor
                If Sumario.Fk_Professor = IDProfessor Then Return True
                ServicoHorarios = New HorariosService
                Horarios = ServicoHorarios.DaHorarioPeloSumario(Sumario)
                ' Another professor may act on the sumario only if one of the schedules returned
                ' for it names them.
                Return Horarios.Any(Function(x) x.FK_Professor = IDProfessor)
            End If
            Return True
        End Function

#End Region

#Region "Sumarios"

        ''' <summary>
        ''' Returns True when no sumario yet exists for the same turma, discipline, turno, module
        ''' and date in this tempo lectivo, meaning saving would not duplicate one.
        ''' </summary>
        Public Function VerificaPodeGravarSumario(ByVal Dia As Date, ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDOfertaTurno As Integer, ByVal IDTempoLectivo As Integer, IDDistribuicaoModulo As Integer) As Boolean
            'Caso não tenha Gere-Sat cheque-se se já existem sumários para a disciplina neste tempo lectivo
            Dim vSQL As String
            Dim vdata As New DataTable
            Dim _Hora As New AnoLectivoTempoLectivoTurma(IDTempoLectivo)

            ' A tempo lectivo that exists and has both hours is matched by start and end hours
            ' instead of by ID, through the other overload. Note that IDDistribuicaoModulo moves
            ' to that overload's fifth position.
            If Not _Hora.IsNew Then
                If Not _Hora.HoraInicio Is System.DBNull.Value AndAlso Not _Hora.HoraTermo Is System.DBNull.Value Then
                    Return VerificaPodeGravarSumario(Dia, IDTurma, IDDisciplina, IDOfertaTurno, IDDistribuicaoModulo, _Hora.HoraInicio, _Hora.HoraTermo)
                End If
            End If

            vSQL = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario) _
                   .From(ProfessorSumario.Schema).BuildSqlStatement()
            ' The WHERE clause is appended to the generated SELECT by string concatenation; values
            ' go in as named parameters, and only the date comparison comes from SQLDateEqual.
            vSQL = vSQL & "WHERE (" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) AND (" & ProfessorSumario.Columns.Fk_Disciplina & " = @IDDisciplina) AND (" & ProfessorSumario.Columns.Fk_OfertaTurno & " = @IDOfertaTurno) "
            vSQL = vSQL & "AND (" & ProfessorSumario.Columns.Fk_TempoLectivo & " = @IDTempoLectivo) AND (" & ProfessorSumario.Columns.Fk_DistribuicaoModulo & " = @IDDistribuicaoModulo) AND (" & ServicoUtil.SQLDateEqual(ProfessorSumario.Columns.DataSumario, Dia) & ") "
            vdata = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, vSQL, SQL.Parameter("IDTurma", IDTurma), SQL.Parameter("IDDisciplina", IDDisciplina), SQL.Parameter("IDOfertaTurno", IDOfertaTurno), SQL.Parameter("IDTempoLectivo", IDTempoLectivo), SQL.Parameter("IDDistribuicaoModulo", IDDistribuicaoModulo))

            ' Any match means a sumario already occupies the slot.
            If vdata.Rows.Count = 0 Then Return True
            Return False


        End Function

        ''' <summary>
        ''' Same duplicate check as the tempo lectivo overload, but the slot is identified by exact
        ''' start and end hour strings, so both must be stored in the same format to match.
        ''' </summary>
        Public Function VerificaPodeGravarSumario(ByVal Dia As Date, ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDOfertaTurno As Integer, IDDistribuicaoModulo As Integer, HoraInicio As String, HoraFim As String) As Boolean
            'Caso não tenha Gere-Sat cheque-se se já existem sumários para a disciplina neste tempo lectivo
            Dim vSQL As String
            Dim vdata As New DataTable


            vSQL = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario) _
                   .From(ProfessorSumario.Schema).BuildSqlStatement()
            vSQL = vSQL & "WHERE (" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) AND (" & ProfessorSumario.Columns.Fk_Disciplina & " = @IDDisciplina) AND (" & ProfessorSumario.Columns.Fk_OfertaTurno & " = @IDOfertaTurno) "
            vSQL = vSQL & "AND (" & ProfessorSumario.Columns.Fk_DistribuicaoModulo & " = @IDDistribuicaoModulo) AND (" & ServicoUtil.SQLDateEqual(ProfessorSumario.Columns.DataSumario, Dia) & ") AND (" & ProfessorSumario.Columns.HoraInicio & " = @HoraInicio) AND (" & ProfessorSumario.Columns.HoraFim & " = @HoraFim) "
            vdata = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, vSQL, SQL.Parameter("IDTurma", IDTurma), SQL.Parameter("IDDisciplina", IDDisciplina), SQL.Parameter("IDOfertaTurno", IDOfertaTurno), SQL.Parameter("IDDistribuicaoModulo", IDDistribuicaoModulo), SQL.Parameter("HoraInicio", HoraInicio), SQL.Parameter("HoraFim", HoraFim))

            If vdata.Rows.Count = 0 Then Return True
            Return False


        End Function

        ''' <summary>
        ''' Returns the name of a discipline whose sumario already occupies this turma, date and
        ''' tempo lectivo in a way that clashes with the requested discipline and turno, or "" when
        ''' none does.
        ''' </summary>
        Public Function VerificaJaExisteSumarioTurma_Disciplina_Dia_Tempo(ByVal Dia As Date, ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDOfertaTurno As Integer, ByVal IDTempoLectivo As Integer) As String

            Dim Result As String = ""
            Dim _Hora As New AnoLectivoTempoLectivoTurma(IDTempoLectivo)
            Dim vSQL As String
            If Not _Hora.IsNew Then
                If Not _Hora.HoraInicio Is System.DBNull.Value AndAlso Not _Hora.HoraTermo Is System.DBNull.Value Then
                    Return VerificaJaExisteSumarioTurma_Disciplina_Dia_HoraInicioHoraTermo(Dia, IDTurma, IDDisciplina, IDOfertaTurno, _Hora.HoraInicio, _Hora.HoraTermo)
                End If
            End If

            'caso a disciplina tenha turnos
            Dim DisciplinaSumarioTemTurnos As Boolean = False
            ' For an Integer, comparing with Nothing is comparing with 0, so a missing turno is
            ' treated as a discipline without turnos.
            If IDOfertaTurno = Nothing Then

                DisciplinaSumarioTemTurnos = False

            Else
                DisciplinaSumarioTemTurnos = ServicoCurso.VerificaDisciplinaTemTurno(IDOfertaTurno)
            End If
            'aqui vamos buscar todos os sumarios que pertencem á disciplina em questão, ou que a tenham no seu la hash
            vSQL = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario, ProfessorSumario.Columns.Fk_Disciplina, ProfessorSumario.Columns.Fk_OfertaTurno) _
                          .From(ProfessorSumario.Schema).BuildSqlStatement()
            ' Every discipline's sumarios in the slot are fetched, not only the requested one,
            ' because a different discipline can also clash.
            vSQL = vSQL & "WHERE (" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) AND (" & ProfessorSumario.Columns.Fk_TempoLectivo & " = @IDTempoLectivo) AND (" & ServicoUtil.SQLDateEqual(ProfessorSumario.Columns.DataSumario, Dia.Date) & ") "
            Dim vdata As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, vSQL, SQL.Parameter("IDTurma", IDTurma), SQL.Parameter("IDTempoLectivo", IDTempoLectivo))

            ' The clash rules live in the shared DataTable check, so both slot lookups apply the
            ' same logic.
            Result = VerificaJaExisteSumarioTurma_Disciplina_Dia_DT(vdata, IDDisciplina, IDOfertaTurno, DisciplinaSumarioTemTurnos)


            Return Result
        End Function

        ''' <summary>
        ''' Hour-based form of the clash check. Only HoraInicio filters the query; HoraTermo takes
        ''' no part, so any sumario starting at the same hour on that date is examined.
        ''' </summary>
        Public Function VerificaJaExisteSumarioTurma_Disciplina_Dia_HoraInicioHoraTermo(ByVal Dia As Date, ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDOfertaTurno As Integer, HoraInicio As String, HoraTermo As String) As String
            Dim Result As String = ""

            'caso a disciplina tenha turnos
            Dim DisciplinaSumarioTemTurnos As Boolean = False
            If IDOfertaTurno = Nothing Then
                DisciplinaSumarioTemTurnos = False
            Else
                DisciplinaSumarioTemTurnos = ServicoCurso.VerificaDisciplinaTemTurno(IDOfertaTurno)
            End If

            'aqui vamos buscar todos os sumarios que pertencem á disciplina em questão, ou que a tenham no seu la hash
            Dim vSQL = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario, ProfessorSumario.Columns.Fk_Disciplina, ProfessorSumario.Columns.Fk_OfertaTurno) _
                          .From(ProfessorSumario.Schema).BuildSqlStatement()
            ' Dia.Date drops the time part before the date comparison is built.
            vSQL = vSQL & "WHERE (" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma)  AND (" & ServicoUtil.SQLDateEqual(ProfessorSumario.Columns.DataSumario, Dia.Date) & ") AND (" & ProfessorSumario.Columns.HoraInicio & " = @HoraInicio)"
            Dim vdata As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, vSQL, SQL.Parameter("IDTurma", IDTurma), SQL.Parameter("HoraInicio", HoraInicio))

            Result = VerificaJaExisteSumarioTurma_Disciplina_Dia_DT(vdata, IDDisciplina, IDOfertaTurno, DisciplinaSumarioTemTurnos)
            Return Result
        End Function
        ''' <summary>
        ''' Scans the sumarios already in the slot and returns the display name of the last one that
        ''' clashes, or "". Names come from UtilService.HashNomesDisciplinasProfissional for the
        ''' distinct disciplines; an unknown ID gives "".
        ''' </summary>
        Private Function VerificaJaExisteSumarioTurma_Disciplina_Dia_DT(ByVal sumariosDoDia As DataTable, ByVal IDDisciplina As Integer, ByVal IDOfertaTurno As Integer, ByVal DisciplinaSumarioTemTurnos As Boolean) As String
            Dim Result As String = ""
            Dim SegurancaService As New TurmaWebService

            ' Count = Nothing is Count = 0, so an empty slot returns "" at once.
            If Not sumariosDoDia.Rows.Count = Nothing Then
                'sao os sumarios do mesmo dia
                Dim lista As List(Of Integer) = DataTables.Distinct(sumariosDoDia, "FK_Disciplina")
                'erradamente a db está a guardar muitas vezes a mesma disciplina porque tem vários turnos, é algo a ser corrigido ma sso tempo o seguinte code elimina essas redundancias
                'não se percebe esta lógica antiga
                'OK VAMOS MANTER TEMPORARIAMENTE para cada sumario do mesmo dia
                'ASSIM SE HÁ UM SUMARIO DE TT O script tem de saber para que turmas foi leccionado para poder identificar duplicações
                'a primeira coisa a verificar é se existe uma aula da mesma disciplina
                'na mesma data não põd haver

                Dim lbdisciplinasFeitos As Dictionary(Of Integer, String) = UtilService.HashNomesDisciplinasProfissional(lista)

                For Each row As DataRow In sumariosDoDia.Rows
                    Dim pFK_Disciplina As Integer = DataRows.Try(row, "FK_Disciplina", 0)
                    Dim vdisciplina As String = ""
                    ' TryGetValue leaves vdisciplina as "" when the ID has no name.
                    lbdisciplinasFeitos.TryGetValue(pFK_Disciplina, vdisciplina)

                    ' A sumario of another discipline clashes unless it is excused below. A
                    ' sumario of the same discipline clashes only on the same turno.
                    If Not CInt(row("FK_Disciplina")) = IDDisciplina Then
                        'esta validação 
                        'se esta desciplina tem turno mas de turno diferente, vai verificar que o turno não pertence a um max de 2 turmas,
                        'senao for um conjunto de aulas teóricas a abranger TT turmas
                        If DisciplinaSumarioTemTurnos Then
                            Dim pFK_OfertaTurno As Integer = DataRows.Try(row, "FK_OfertaTurno", 0)
                            ' When the requested discipline has turnos, another discipline's
                            ' sumario is excused only if it has a nonzero turno that is itself a
                            ' turno-split discipline and CheckOfertasTurnosDoMesmoGrupoAlunos
                            ' returns False for the pair. Example: turno 11 against another
                            ' discipline's turno 20 with a False pair check is skipped, while the
                            ' same discipline on turno 0 is reported.
                            If Not pFK_OfertaTurno = Nothing AndAlso ServicoCurso.VerificaDisciplinaTemTurno(pFK_OfertaTurno) AndAlso Not SegurancaService.CheckOfertasTurnosDoMesmoGrupoAlunos(IDOfertaTurno, pFK_OfertaTurno) Then
                                Continue For
                            End If
                        Else
                            Dim pFK_OfertaTurno As Integer = DataRows.Try(row, "FK_OfertaTurno", 0)
                            ' Without turnos on the requested side, any nonzero other turno for
                            ' which CheckOfertasTurnosDoMesmoGrupoAlunos returns False is excused.
                            If Not pFK_OfertaTurno = Nothing AndAlso Not SegurancaService.CheckOfertasTurnosDoMesmoGrupoAlunos(IDOfertaTurno, pFK_OfertaTurno) Then
                                Continue For
                            End If
                        End If

                        ' Later clashes overwrite earlier ones, so the returned name is the last
                        ' clashing row's.
                        Result = vdisciplina

                    Else
                        ' Same discipline on a different turno is allowed, e.g. turno 12 beside
                        ' turno 11. The identical turno counts as a duplicate.
                        If CInt(row("FK_OfertaTurno")) = IDOfertaTurno Then
                            Result = vdisciplina
                        End If
                    End If

                Next

            End If

            Return Result
        End Function


        ''' <summary>
        ''' True as soon as the turma has any sumario on the date, whatever the discipline or slot.
        ''' </summary>
        Public Function VerificaJaExisteSumarioTurma_Dia(ByVal Dia As Date, ByVal IDTurma As Integer) As Boolean
            Dim vSQL As String = DB.Select(ProfessorSumario.Columns.Pk_ProfessorSumario) _
                     .From(ProfessorSumario.Schema).BuildSqlStatement()
            vSQL = vSQL & "WHERE (" & ProfessorSumario.Columns.Fk_Turma & " = @IDTurma) AND (" & ServicoUtil.SQLDateEqual(ProfessorSumario.Columns.DataSumario, Dia.Date) & ") "
            Dim vdata As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, vSQL, SQL.Parameter("IDTurma", IDTurma))

            Return vdata.Rows.Count > 0

        End Function

        ''' <summary>
        ''' Returns True when the professor has no sumario of this TipoSumario for the turma on the
        ''' date in SumarioDTurmaDCurso, so a new one may be saved.
        ''' </summary>
        Public Function VerificaPodeGravarSumarioCargo(ByVal Dia As Date, ByVal IDProfessor As Integer, ByVal IDTurma As Integer, ByVal TipoSumario As String) As Boolean

            Dim vSQL As String = DB.Select(SumarioDTurmaDCurso.Columns.Pk_SumarioDTurmaDCurso) _
            .From(SumarioDTurmaDCurso.Schema).BuildSqlStatement()
            vSQL = vSQL & "WHERE (" & SumarioDTurmaDCurso.Columns.Fk_Professor & " = @IDProfessor) AND (" & SumarioDTurmaDCurso.Columns.Fk_Turma & " = @IDTurma) AND (" & SumarioDTurmaDCurso.Columns.TipoSumario & " = @TipoSumario) AND (" & ServicoUtil.SQLDateEqual(ProfessorSumario.Columns.DataSumario, Dia.Date) & ") "

            Dim vdata As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, vSQL, SQL.Parameter("IDProfessor", IDProfessor), SQL.Parameter("IDTurma", IDTurma), SQL.Parameter("TipoSumario", TipoSumario))

            If vdata.Rows.Count = 0 Then Return True
            Return False

        End Function
#End Region

#Region "Listas de aluno para faltas"

        ''' <summary>
        ''' Loads the sumario and lists its professor's students for its turma, discipline and
        ''' turno, then builds the absence rows from the sumario's own tempo, date and hours.
        ''' </summary>
        Public Function DaListaAlunosParaFaltasSumario(ByVal IDSumario As Integer) As List(Of DALDTOs.DTOFaltasAlunoParaSumario)

            Dim sumario As New ProfessorSumario(IDSumario)
            Dim ListaAlunosP As List(Of DALDTOs.DTOAlunosDaDisciplinaDoProfessor)
            ListaAlunosP = ServicoProfessor.DaListaAlunosProfessor(sumario.Fk_Professor, sumario.Fk_Turma, sumario.Fk_Disciplina, sumario.Fk_OfertaTurno)

            Return DaListaAlunosParaFaltas_Common(sumario.Fk_TempoLectivo, sumario.DataSumario, sumario.HoraInicio, sumario.HoraFim, ListaAlunosP)
        End Function
        'esta funcao so é chamada quando o professor não define em que tempo lectivo foi dada a aula
        Public Function DaListaAlunosParaFaltasSumario(ByVal IDTurma As Integer, ByVal DataSumario As Date) As List(Of DALDTOs.DTOFaltasAlunoParaSumario)
            '"tempo lectivo não é parametro!!
            Dim ListaAlunosP As List(Of DALDTOs.DTOAlunosDaDisciplinaDoProfessor)
            'aqui evoca-se com directorTurma True para se vein todos os alunos da turma
            ListaAlunosP = DaListaAlunosProfessorDirectorTurmaSintesesGlobais(IDTurma)
            ' Tempo lectivo 0 and empty hours tell the common builder that no slot is known.
            Return DaListaAlunosParaFaltas_Common(0, DataSumario, "", "", ListaAlunosP)

        End Function

        ''' <summary>
        ''' Same as the sumario-based list but with the slot given directly, for a lesson whose
        ''' sumario does not exist yet. Students come from the professor's own assignment.
        ''' </summary>
        Public Function DaListaAlunosParaFaltasSemSumario_V2(ByVal IDProfessor As Integer, ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDOfertaTurno As Integer, ByVal IDTempoLectivo As Integer, ByVal Data As Date, HoraInicio As String, HoraTermo As String) As List(Of DALDTOs.DTOFaltasAlunoParaSumario)
            Dim ListaAlunosP As List(Of DALDTOs.DTOAlunosDaDisciplinaDoProfessor)

            ListaAlunosP = ServicoProfessor.DaListaAlunosProfessor(IDProfessor, IDTurma, IDDisciplina, IDOfertaTurno)

            Return DaListaAlunosParaFaltas_Common(IDTempoLectivo, Data, HoraInicio, HoraTermo, ListaAlunosP)
        End Function
        ''' <summary>
        ''' Lists students through the director-de-turma view, narrowed to the discipline and to the
        ''' componente de formacao derived from the turno, rather than through the professor's
        ''' assignment.
        ''' </summary>
        Public Function DaListaAlunosParaFaltasSemSumario(ByVal IDProfessor As Integer, ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDOfertaTurno As Integer, ByVal IDTempoLectivo As Integer, ByVal Data As Date, HoraInicio As String, HoraTermo As String) As List(Of DALDTOs.DTOFaltasAlunoParaSumario)

            Dim ServicoCurso As New CursoService
            Dim EstatutoAlunoS As New EstatutoAlunoService
            ' The componente de formacao is looked up from the turno, so IDOfertaTurno must
            ' identify a real turno for the student filter to apply.
            Dim idComponenteFormacao As Integer = ServicoCurso.DaIDComponenteFormacaoPelaOfertaTurno(IDOfertaTurno)

            Dim ListaAlunosP As List(Of DALDTOs.DTOAlunosDaDisciplinaDoProfessor)
            'qual é isto 12/06 20:37
            ListaAlunosP = DaListaAlunosProfessorParaDirectorTurma(IDTurma, IDDisciplina, idComponenteFormacao)

            Return DaListaAlunosParaFaltas_Common(IDTempoLectivo, Data, HoraInicio, HoraTermo, ListaAlunosP)

        End Function

#End Region


    End Class

End Namespace
