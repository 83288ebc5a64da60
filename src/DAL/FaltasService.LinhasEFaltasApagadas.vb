' Reads attendance data for a class summary: enrolment lines in module situation 4 or 5 tagged EF
' or NF, enrolment lines whose enrolment situation is not 1 by a given day, and absences that were
' deleted. The summary-based functions load a ProfessorSumario and take its distribution module.
' When joint lessons are requested, they also take the module of every summary sharing its
' joint-lesson key, then query by that list. The _SemSumario variants take one module and a date
' directly and bind the module ID as a parameter. Every query runs through SQL.Q on a SubSonic
' provider connection and returns plain lists or DTOs.
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DALDTOs
Imports GalmelioMais.Core

Namespace DAL
    Partial Public Class FaltasService

        Public Function GetLinhaMatriculasModulos_EF_NF(ByVal IDSumario As Integer, ByVal AulasConjuntas As Boolean) As List(Of String)
            Dim Resultado As New List(Of String)
            Dim ListaDistribuicaoModulos As New List(Of Integer)

            ' The loaded summary supplies both the first module and the reference day. Without a
            ' distribution module the list starts empty, and only joint-lesson modules can fill
            ' it.
            Dim ProfSumario As New ProfessorSumario(IDSumario)
            If ProfSumario.Fk_DistribuicaoModuloHasValue Then
                ListaDistribuicaoModulos.Add(ProfSumario.Fk_DistribuicaoModulo)
            End If

            ' Time of day is dropped so the comparisons below work by calendar day.
            Dim DataSumario As Date = ProfSumario.DataSumario.Date

            If AulasConjuntas Then
                ' The joint-lesson search matches every summary with the same key, this one
                ' included, so its own module can appear twice; repeated IN values do not change
                ' the result. A joint row with no module is added as 0.
                If Trim(ProfSumario.SumarioAulasConjuntas) <> "" Then
                    Dim DSSumariosConjuntos = DB.Select(ProfessorSumario.Columns.Fk_DistribuicaoModulo).From(ProfessorSumario.Schema).Where(ProfessorSumario.Columns.SumarioAulasConjuntas).IsEqualTo(ProfSumario.SumarioAulasConjuntas).ExecuteDataSet
                    For Each Row As DataRow In DSSumariosConjuntos.Tables(0).Rows
                        ListaDistribuicaoModulos.Add(Row.Try("Fk_DistribuicaoModulo", 0))
                    Next
                End If
            End If

            Dim SQLCommand = DB.Select(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula, LinhaMatriculaModulo.Columns.Fk_SituacaoModulo, LinhaMatriculaModulo.Columns.DataSituacaoModulo).From(LinhaMatriculaModulo.Schema)
            ' The module list is inlined as text by UtilService.BuildIN rather than bound as
            ' parameters, and the whole condition is appended raw after the generated SELECT.
            Dim Condition = "WHERE (" & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " IN " & UtilService.BuildIN(ListaDistribuicaoModulos, "") & ") AND (" & LinhaMatriculaModulo.Columns.Fk_SituacaoModulo & " IN (4, 5)) "
            Dim MatriculasEFNFDT = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLCommand.BuildSqlStatement & Condition, SQL.EmptyParam)
            For Each Row As DataRow In MatriculasEFNFDT.Rows
                Dim Fk_LinhaMatricula As Integer = Row.Try("FK_LinhaMatricula", 0)
                Dim EFNF As String = ""
                ' A situation 4 row is kept only if its situation date falls strictly before the
                ' summary day; the same day or later skips the row entirely. A missing date
                ' defaults to 1900-01-01 and so is always kept.
                Select Case Row.Try("Fk_SituacaoModulo", 0)
                    Case 4
                        Dim DataSituacaoModulo As Date = Row.Try(Of Date)("DataSituacaoModulo", New Date(1900, 1, 1)).Date
                        If DataSituacaoModulo >= DataSumario.Date Then
                            Continue For
                        End If
                        EFNF = "EF"
                    ' A row matching neither case is still added, with nothing after the "#".
                    Case TipoSituacaoClassificacao.NaoConsiderada
                        EFNF = "NF"
                End Select
                ' ID and tag are joined with "#", for example "57#NF".
                Resultado.Add(Fk_LinhaMatricula & "#" & EFNF)
            Next
            Return Resultado
        End Function

        Public Function GetLinhaMatriculasModulos_EF_NF_SemSumario(ByVal IDDistribuicaoModulo As Integer, ByVal DataSumario As Date) As List(Of String)
            Dim Resultado As New List(Of String)

            Dim SQLCommand = DB.Select(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula, LinhaMatriculaModulo.Columns.Fk_SituacaoModulo, LinhaMatriculaModulo.Columns.DataSituacaoModulo).From(LinhaMatriculaModulo.Schema)
            Dim Condition = "WHERE (" & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = @IDDistribuicaoModulo) AND (" & LinhaMatriculaModulo.Columns.Fk_SituacaoModulo & " IN (4, 5)) "
            Dim MatriculasEFNFDT = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLCommand.BuildSqlStatement & Condition, SQL.Parameter("IDDistribuicaoModulo", IDDistribuicaoModulo))
            For Each Row As DataRow In MatriculasEFNFDT.Rows
                Dim Fk_LinhaMatricula As Integer = Row.Try("FK_LinhaMatricula", 0)
                Dim EFNF As String = ""
                Select Case Row.Try("Fk_SituacaoModulo", 0)
                    Case 4
                        Dim DataSituacaoModulo As Date = Row.Try(Of Date)("DataSituacaoModulo", New Date(1900, 1, 1)).Date
                        ' Only the day part of the caller's date counts, so a situation date on
                        ' that same day skips the row.
                        If DataSituacaoModulo >= DataSumario.Date Then
                            Continue For
                        End If
                        EFNF = "EF"
                    Case TipoSituacaoClassificacao.NaoConsiderada
                        EFNF = "NF"
                End Select
                Resultado.Add(Fk_LinhaMatricula & "#" & EFNF)
            Next
            Return Resultado
        End Function
        ''' <summary>
        ''' Returns the primary keys of enrolment lines linked to the summary's modules, plus
        ''' joint-lesson modules when AulasConjuntas is set. A line is included when its enrolment
        ''' situation is not 1 and its situation date passes UtilService.SQLDateLess against the
        ''' summary day.
        ''' </summary>
        Public Function GetLinhaMatriculasSituacaoNaoMatriculado(ByVal IDSumario As Integer, ByVal AulasConjuntas As Boolean) As List(Of Integer)
            Dim Resultado As New List(Of Integer)

            Dim ListaDistribuicaoModulos As New List(Of Integer)

            Dim ProfSumario As New ProfessorSumario(IDSumario)
            If ProfSumario.Fk_DistribuicaoModuloHasValue Then
                ListaDistribuicaoModulos.Add(ProfSumario.Fk_DistribuicaoModulo)
            End If

            Dim DataSumario As Date = ProfSumario.DataSumario.Date

            If AulasConjuntas Then
                If Trim(ProfSumario.SumarioAulasConjuntas) <> "" Then
                    Dim DSSumariosConjuntos = DB.Select(ProfessorSumario.Columns.Fk_DistribuicaoModulo).From(ProfessorSumario.Schema).Where(ProfessorSumario.Columns.SumarioAulasConjuntas).IsEqualTo(ProfSumario.SumarioAulasConjuntas).ExecuteDataSet
                    For Each Row As DataRow In DSSumariosConjuntos.Tables(0).Rows
                        ListaDistribuicaoModulos.Add(Row.Try("Fk_DistribuicaoModulo", 0))
                    Next
                End If
            End If

            ' Joining from LinhaMatriculaModulo yields one row per module link. A line linked to
            ' several listed modules is therefore returned more than once, since the result is not
            ' de-duplicated.
            Dim SQLCommand = DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula).From(LinhaMatriculaModulo.Schema).InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn)
            Dim Condition = "WHERE (" & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " IN " & UtilService.BuildIN(ListaDistribuicaoModulos, "") & ") AND (" & LinhaMatricula.Columns.Fk_SituacaoMatricula & " <> 1) AND (" & UtilService.SQLDateLess(LinhaMatricula.Columns.DataSituacao, DataSumario.Date) & ") "
            Dim SQLDT = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLCommand.BuildSqlStatement & Condition, SQL.EmptyParam)

            For Each Row As DataRow In SQLDT.Rows
                ' A null key would be added as 0.
                Resultado.Add(Row.Try("PK_LinhaMatricula", 0))
            Next

            Return Resultado
        End Function

        ''' <summary>
        ''' Single-module, explicit-date form of GetLinhaMatriculasSituacaoNaoMatriculado. The
        ''' module ID is bound as a parameter, and there is no joint-lesson lookup.
        ''' </summary>
        Public Function GetLinhaMatriculasSituacaoNaoMatriculado_SemSumario(ByVal IDDistribuicaoModulo As Integer, ByVal DataSumario As Date) As List(Of Integer)
            Dim Resultado As New List(Of Integer)

            Dim SQLCommand = DB.Select(LinhaMatricula.Columns.Pk_LinhaMatricula).From(LinhaMatriculaModulo.Schema).InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn)
            Dim Condition = "WHERE (" & LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo & " = @IDDistribuicaoModulo) AND (" & LinhaMatricula.Columns.Fk_SituacaoMatricula & " <> 1) AND (" & UtilService.SQLDateLess(LinhaMatricula.Columns.DataSituacao, DataSumario.Date) & ") "
            Dim SQLDT = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQLCommand.BuildSqlStatement & Condition, SQL.Parameter("IDDistribuicaoModulo", IDDistribuicaoModulo))

            For Each Row As DataRow In SQLDT.Rows
                Resultado.Add(Row.Try("PK_LinhaMatricula", 0))
            Next

            Return Resultado
        End Function

        ''' <summary>
        ''' Builds a report of deleted absences whose absence day lies between DataInicio and
        ''' DataFim, newest first. With VerificarSeExisteFalta set, a deletion is left out when an
        ''' absence for the same line, tempo and day exists again.
        ''' </summary>
        Public Function GetListaFaltasApagadas(ByVal DataInicio As Date, ByVal DataFim As Date, ByVal VerificarSeExisteFalta As Boolean) As List(Of DTOFaltasAlunoDisciplinaDiscriminado)
            Dim Util As New UtilService
            Dim SQL As String = ""
            ' This is the default name; the Database= entry read below overrides it.
            Dim NomeBDIdentificacao = UtilService.DaNomeBaseDados("SubSonicProviderIdentificacao")
            Dim ListaFaltas As New List(Of DTOFaltasAlunoDisciplinaDiscriminado)

            ' The connection string is split into key=value pairs, and the first pair containing
            ' "DATABASE=" in any case wins. Mid from position 10 skips the nine characters of
            ' "Database=", so "Database=IdentX" gives "IdentX". A string naming the catalog
            ' another way keeps the DaNomeBaseDados value.
            Dim Identificacao = Split(SubSonic.DataService.GetInstance("SubSonicProviderIdentificacao").DefaultConnectionString, ";")
            For n = 0 To Identificacao.Count - 1
                If InStr(UCase(Trim(Identificacao(n))), "DATABASE=", CompareMethod.Text) <> 0 Then
                    NomeBDIdentificacao = Mid(Trim(Identificacao(n)), 10, Len(Trim(Identificacao(n))))
                    Exit For
                End If
            Next

            ' The year column is reported as Fk_Ano minus 4. The aliases here are the names the
            ' loop below reads by, so renaming one requires changing the matching Row.Try key.
            SQL = "SELECT " & Turma.Fk_AnoColumn.QualifiedName & " - 4 AS Ano, " & Turma.DesignacaoColumn.QualifiedName & " AS Turma, I.NumeroProcesso AS Processo, I.NOME AS Aluno, " & ApagouFaltaAluno.DataFaltaColumn.QualifiedName & " AS Data_Falta, "
            SQL &= ApagouFaltaAluno.TempoColumn.QualifiedName & ", " & ApagouFaltaAluno.CreatedOnColumn.QualifiedName & " AS Data_Apagou, " & ApagouFaltaAluno.CreatedByColumn.QualifiedName & " AS Utilizador_Apagou, "
            SQL &= ApagouFaltaAluno.Fk_LinhaMatriculaColumn.QualifiedName & ", " & ApagouFaltaAluno.Fk_MotivoJustificacaoFaltaColumn.QualifiedName & " AS Fk_MotivoJustificacaoFalta, " & TipoFaltum.LetraColumn.QualifiedName & " AS Falta, " & Disciplina.NomeExtensoColumn.QualifiedName & " AS Disciplina, " & ApagouFaltaAluno.HoraInicioColumn.QualifiedName & " AS HoraInicio, " & ApagouFaltaAluno.HoraTermoColumn.QualifiedName & " AS HoraTermo, " & ApagouFaltaAluno.Fk_ProfessorSumarioColumn.QualifiedName & " "
            SQL &= "FROM " & Tables.Matricula & " INNER JOIN "
            SQL &= Tables.LinhaMatricula & " ON " & Matricula.Pk_MatriculaColumn.QualifiedName & " = " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.OfertaTurno & " ON " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " = " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.OfertaCurricular & " ON " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
            ' ApagouFaltaAluno is joined to TipoFaltum first, and the second ON then ties that
            ' pair to LinhaMatricula. This nested join needs both ON clauses in exactly this
            ' order.
            SQL &= Tables.ApagouFaltaAluno & " INNER JOIN "
            SQL &= Tables.TipoFaltum & " ON " & ApagouFaltaAluno.Fk_TipoFaltaColumn.QualifiedName & " = " & TipoFaltum.Pk_TipoFaltaColumn.QualifiedName & " ON "
            SQL &= LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " = " & ApagouFaltaAluno.Fk_LinhaMatriculaColumn.QualifiedName & " INNER JOIN "
            ' Student number and name come from a table in a separate identification database,
            ' written here with a literal database name that is replaced below.
            SQL &= "MiretecIdent.dbo.I_IdentAluno AS I ON I.PK_IdentAluno = " & Matricula.Fk_AlunoColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
            SQL &= Tables.Disciplina & " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " "
            ' Only the day parts of the two bounds are passed to UtilService.SQLIsBetween.
            SQL &= "WHERE " & UtilService.SQLIsBetween(ApagouFaltaAluno.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & " "
            SQL &= "ORDER BY " & ApagouFaltaAluno.DataFaltaColumn.QualifiedName & " DESC "

            ' The literal database name in the query is swapped for the configured one. The check
            ' ignores case, but Replace is binary, so only the exact spelling "MiretecIdent" is
            ' replaced.
            If UCase(NomeBDIdentificacao) <> "MIRETECIDENT" Then
                SQL = Replace(SQL, "MiretecIdent", NomeBDIdentificacao, 1, -1, CompareMethod.Binary)
            End If

            Dim DT_FaltasApagadas = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)

            ' The distinct line IDs feed the IN list of the existing-absence query. A 0 is added
            ' when there are none, so that list always has at least one value.
            Dim LinhasMatricula As List(Of Integer) = DT_FaltasApagadas.Distinct("Fk_LinhaMatricula").ToList
            If LinhasMatricula.Count = 0 Then
                LinhasMatricula.Add(0)
            End If
            Dim DTFaltas As New DataTable
            If VerificarSeExisteFalta Then
                ' Current absences are read once, for the same day range and lines, then matched
                ' in memory for each deleted row instead of being queried row by row.
                SQL = "SELECT " & LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn.QualifiedName & ", " & LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName & ", " & TempoTipoFaltum.Fk_TipoFaltaColumn.QualifiedName & ", " & TempoTipoFaltum.TempoColumn.QualifiedName & " "
                SQL &= "FROM " & Tables.LinhaMatriculaFaltum & " INNER JOIN "
                SQL &= Tables.TempoTipoFaltum & " ON " & LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn.QualifiedName & " = " & TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn.QualifiedName & " "
                SQL &= "WHERE " & UtilService.SQLIsBetween(LinhaMatriculaFaltum.DataFaltaColumn.QualifiedName, DataInicio.Date, DataFim.Date) & " AND (" & LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn.QualifiedName & " IN " & UtilService.BuildIN(LinhasMatricula, "") & ") "

                DTFaltas = GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
            End If

            For Each Row As DataRow In DT_FaltasApagadas.Rows
                Dim DataFalta As Date = Row.Try(Of Date)("Data_Falta", New Date(1900, 1, 1))
                Dim Fk_LinhaMatricula As Integer = Row.Try("FK_LinhaMatricula", 0)
                Dim Tempo As Integer = Row.Try("Tempo", 0)

                Dim FaltaContinuaApagada As Boolean = True

                If VerificarSeExisteFalta Then
                    ' DataTable.Select narrows by line and tempo, and the day is compared in the
                    ' loop. The absence type is selected but plays no part in the match.
                    Dim FaltasEncontradas = DTFaltas.Select("FK_LinhaMatricula = " & Fk_LinhaMatricula & " AND Tempo = " & Tempo & "")
                    For Each Linha As DataRow In FaltasEncontradas
                        Dim DataFaltaExistente As Date = Linha.Try(Of Date)("DataFalta", New Date(1900, 1, 1)).Date
                        If DataFaltaExistente = DataFalta.Date Then
                            FaltaContinuaApagada = False
                            Exit For
                        End If
                    Next
                End If

                ' When VerificarSeExisteFalta is False, DTFaltas stays empty, and every deleted
                ' row reaches the DTO.
                If Not FaltaContinuaApagada Then
                    Continue For
                End If

                Dim Ano As Integer = Row.Try("Ano", 0)
                Dim Turma As String = Row.Try("Turma", "")
                Dim Disciplina As String = Row.Try("Disciplina", "")
                Dim NumeroProcesso As String = Row.Try("Processo", "0")
                Dim Aluno As String = Row.Try("Aluno", "")
                Dim Data_Apagou As Date = Row.Try(Of Date)("Data_Apagou", New Date(1900, 1, 1))
                Dim Utilizador_Apagou As String = Row.Try("Utilizador_Apagou", "")
                Dim Falta As String = Row.Try("Falta", "")

                ' Class details are packed into one string with "##" separators. For example,
                ' Fk_Ano 11 gives "7##<turma>##<disciplina>##<aluno>".
                Dim Observacoes As String = Ano & "##" & Turma & "##" & Disciplina & "##" & Aluno

                ' Reading it as Nullable lets a deletion with no justification reason keep Nothing
                ' rather than becoming 0.
                Dim Fk_MotivoJustificacaoFalta As Nullable(Of Integer) = Row.Try(Of Nullable(Of Integer))("Fk_MotivoJustificacaoFalta", Nothing)
                Dim HoraInicio As String = Row.Try("HoraInicio", "00:00")
                Dim HoraTermo As String = Row.Try("HoraTermo", "00:00")

                ' Fields this query does not supply are passed as 0 or an empty string. The
                ' deletion date is passed as a short date string in the current culture's format,
                ' and the last argument is the summary ID, or 0 when it is null.
                ListaFaltas.Add(New DTOFaltasAlunoDisciplinaDiscriminado(0, 0, DataFalta, 0, Falta, 0, Tempo, NumeroProcesso, Observacoes, 0, Data_Apagou.ToShortDateString, Utilizador_Apagou, HoraInicio, HoraTermo, "", Fk_MotivoJustificacaoFalta, Row.Try("Fk_ProfessorSumario", 0)))
            Next

            Return ListaFaltas
        End Function

    End Class


End Namespace
