Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Collections
Imports GalmelioServices
Imports SisoDb.Linq
Imports BriteRix.DAL.Auxilios

Namespace DAL
    Partial Public Class AuxiliosService

        ''' <summary>
        ''' Moves module grades that were recorded on an enrollment line belonging to a different
        ''' class of the same curriculum matrix. It first removes ungraded rows pointing at foreign
        ''' modules. Then, per class group and matrix, it backs up each misplaced graded row, copies
        ''' its grade onto the matching ungraded row of the correct class, and deletes the misplaced
        ''' row. One log entry is written at the end.
        ''' </summary>
        Public Sub CorrigeNotasModulosAnosLetivosErrados(ByVal IDEscola As Integer, LTurmas As List(Of Integer), ByVal EnderecoIP As String, ByVal UtilizadorLOG As String)

            Dim SQLSTR As String = ""

            ' A single connection string from the "SubSonicProvider" provider is used for every
            ' raw query below and is passed down to the helper functions.
            Dim cnn = SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString

            'TEMOS DE APAGAR as notas dos alunos que foram colocadas em modulos que não lhe pertencem
            SQLSTR = "delete from M_LinhaMatriculaModulo where (PK_LinhaMatriculaModulo in (select PK_LinhaMatriculaModulo "
            SQLSTR &= "FROM  M_LinhaMatriculaModulo INNER JOIN "
            SQLSTR &= "M_LinhaMatricula ON M_LinhaMatriculaModulo.FK_LinhaMatricula = M_LinhaMatricula.PK_LinhaMatricula INNER JOIN "
            SQLSTR &= "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
            SQLSTR &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
            SQLSTR &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
            SQLSTR &= "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "
            SQLSTR &= "C_Disciplina ON C_MatrizCurricular.FK_Disciplina = C_Disciplina.PK_Disciplina LEFT OUTER JOIN "
            ' The left join matches a module distribution only when it belongs to the same
            ' curricular offer as the enrollment line's shift. A module from another offer
            ' therefore yields a null PK_ModuloCurricular.
            SQLSTR &= "M_DistribuicaoModulo ON M_LinhaMatriculaModulo.FK_DistribuicaoModulo = M_DistribuicaoModulo.PK_DistribuicaoModulo AND "
            SQLSTR &= "M_OfertaCurricular.PK_OfertaCurricular = M_DistribuicaoModulo.FK_OfertaCurricular LEFT OUTER JOIN "
            SQLSTR &= "C_ModuloCurricular ON M_DistribuicaoModulo.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular "
            ' Only rows with Nota = 0 are deleted here. Misplaced rows that carry a grade survive
            ' so that the loop below can move their grade instead of losing it.
            SQLSTR &= "WHERE PK_ModuloCurricular is null and Nota =0)) "

            ' This cleanup has no filter on IDEscola or LTurmas, so it runs across the whole table
            ' before any class is processed.
            SQL.X(cnn, SQLSTR, SQL.EmptyParam)


            ' Both are assigned only after every class has been processed, so exactly one log
            ' entry is written per call.
            Dim _LogService As LogService
            Dim DescLOG As String

            For Each IDTurma As Integer In LTurmas
                ' The classes returned here are queried together. A grade placed in any one of
                ' them can be moved to another one in the same group.
                Dim LTurmasIncluir = New TurmaService().DaLista3TurmasCurso(IDTurma, IDEscola)

                ' These three lists run in parallel. Each misplaced grade adds one backup insert,
                ' one update and one id to delete, so the three counts stay equal. They are
                ' cleared again for each matrix.
                Dim LQuerys As New List(Of String)
                Dim LQuerysCopia As New List(Of String)
                Dim LQuerysEliminar As New List(Of Integer)

                ' For example, classes 12, 15 and 20 give "T12_15_20". Together with matrix 7 this
                ' makes the backup table Tmp_AuxModulosAnosErrados_T12_15_20_M7, so each class
                ' group and matrix pair gets its own table.
                Dim ConcatenaQueryTurma As String = "T" & String.Join("_", LTurmasIncluir)

                'para as turmas podemos ir buscar avulso os PK_MatrizCurricular
                Dim LMatrizCurricular As New List(Of Integer)
                SQLSTR = "SELECT C_MatrizCurricular.PK_MatrizCurricular "
                SQLSTR &= "FROM M_DistribuicaoModulo INNER JOIN "
                SQLSTR &= "C_ModuloCurricular ON M_DistribuicaoModulo.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
                SQLSTR &= "M_OfertaCurricular ON M_DistribuicaoModulo.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
                SQLSTR &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
                SQLSTR &= "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular "
                ' Only matrices that have at least one module with a negative CodigoInterno
                ' offered in the grouped classes are considered for correction.
                SQLSTR &= "WHERE (C_ModuloCurricular.CodigoInterno < 0) AND (M_OfertaCurricular.FK_Turma IN (" & String.Join(",", LTurmasIncluir) & ")) "
                SQLSTR &= "GROUP BY C_MatrizCurricular.PK_MatrizCurricular"

                Dim DT As DataTable = SQL.Q(cnn, SQLSTR, SQL.EmptyParam)

                ' The list keeps each matrix id once. Every matrix then drives one pass of the
                ' correction loop.
                For Each dr As DataRow In DT.Rows
                    Dim PK = CInt(dr("PK_MatrizCurricular"))
                    If Not LMatrizCurricular.Contains(PK) Then
                        LMatrizCurricular.Add(PK)
                    End If
                Next


                ' Everything inside this loop works on one matrix at a time. The backup table name
                ' and the three query lists are specific to that matrix.
                For Each PKMatriz In LMatrizCurricular

                    ' Combining the class-group key with the matrix id keeps backups of different
                    ' groups and matrices in separate tables.
                    Dim TabelaTemporaria = "Tmp_AuxModulosAnosErrados_" & ConcatenaQueryTurma & "_M" & PKMatriz
                    LQuerys.Clear()
                    LQuerysCopia.Clear()
                    LQuerysEliminar.Clear()

                    '-------------------------------
                    'Passa a tabela para temporaria
                    '----------------------------------
                    SQLSTR = "SELECT M_Matricula.FK_Aluno AS 'IDAluno', M_LinhaMatricula.PK_LinhaMatricula AS 'IDLinhaMatricula', M_LinhaMatriculaModulo.Nota, M_LinhaMatriculaModulo.DataNota, "
                    ' PK_Turma here is the class of the module's curricular offer, not necessarily
                    ' the class of the enrollment line. The comparison of these two is what
                    ' reveals a misplaced grade.
                    SQLSTR &= "M_LinhaMatriculaModulo.PK_LinhaMatriculaModulo AS 'IDLinhaMatriculaModulo', M_Turma.PK_Turma, M_DistribuicaoModulo.FK_ModuloCurricular AS 'IDModulo', "
                    SQLSTR &= "M_DistribuicaoModulo.CargaHoraria, M_Turma.FK_Ano AS 'FKAno', C_MatrizCurricular.FK_Disciplina, C_ModuloCurricular.Codigo, C_ModuloCurricular.Designacao,  "
                    SQLSTR &= "M_Matricula.PK_Matricula, M_Turma.AnoLectivo, M_LinhaMatricula.FK_OfertaTurno, M_DistribuicaoModulo.Numero, M_LinhaMatriculaModulo.ProvaRecuperacao, "
                    SQLSTR &= "M_LinhaMatriculaModulo.NotaPorEquivalencia, C_MatrizCurricular.PK_MatrizCurricular  "
                    SQLSTR &= "FROM M_Matricula INNER JOIN "
                    SQLSTR &= "M_LinhaMatricula ON M_Matricula.PK_Matricula = M_LinhaMatricula.FK_Matricula INNER JOIN "
                    SQLSTR &= "M_LinhaMatriculaModulo ON M_LinhaMatricula.PK_LinhaMatricula = M_LinhaMatriculaModulo.FK_LinhaMatricula INNER JOIN "
                    SQLSTR &= "M_DistribuicaoModulo ON M_LinhaMatriculaModulo.FK_DistribuicaoModulo = M_DistribuicaoModulo.PK_DistribuicaoModulo INNER JOIN "
                    SQLSTR &= "C_ModuloCurricular ON M_DistribuicaoModulo.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
                    SQLSTR &= "M_OfertaCurricular ON M_DistribuicaoModulo.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
                    SQLSTR &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma INNER JOIN "
                    SQLSTR &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
                    SQLSTR &= "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular "
                    SQLSTR &= "WHERE (M_Turma.PK_Turma IN (" & String.Join(",", LTurmasIncluir) & ")) AND (C_MatrizCurricular.PK_MatrizCurricular = @IDMatriz) "
                    SQLSTR &= "GROUP BY M_Matricula.FK_Aluno, M_LinhaMatricula.PK_LinhaMatricula, M_LinhaMatriculaModulo.Nota, M_LinhaMatriculaModulo.DataNota, "
                    SQLSTR &= "M_LinhaMatriculaModulo.PK_LinhaMatriculaModulo, M_Turma.PK_Turma, M_DistribuicaoModulo.FK_ModuloCurricular, M_DistribuicaoModulo.CargaHoraria, "
                    SQLSTR &= "M_Matricula.FK_Aluno, M_Turma.FK_Ano, C_MatrizCurricular.FK_Disciplina, C_ModuloCurricular.Codigo, C_ModuloCurricular.Designacao, M_Matricula.PK_Matricula, "
                    SQLSTR &= "M_Turma.AnoLectivo, M_LinhaMatricula.FK_OfertaTurno, M_DistribuicaoModulo.Numero, M_LinhaMatriculaModulo.ProvaRecuperacao, "
                    SQLSTR &= "M_LinhaMatriculaModulo.NotaPorEquivalencia, C_MatrizCurricular.PK_MatrizCurricular "

                    ' DTNotas holds both graded and ungraded rows of the matrix for all grouped
                    ' classes. GetPKLinhaMatriculaModuloCorreto searches this same table in memory
                    ' for the target row.
                    Dim DTNotas As DataTable = SQL.Q(cnn, SQLSTR, SQL.Parameter(Of Integer)("IDMatriz", PKMatriz))

                    ' Only rows with a grade are candidates to move; ungraded rows serve only as
                    ' possible targets.
                    For Each dr As DataRow In DTNotas.Select("Nota <> 0")

                        ' If the enrollment line's own shift leads to the same class as the
                        ' module's offer, the grade is already in the right place.
                        If VerificaMatriculaDaTurmaCorreta(CInt(dr("IDLinhaMatricula")), CInt(dr("PK_Turma")), cnn) Then
                            Continue For
                        End If

                        'A linha matricula pertence a outra turma desta matriz, tenho de encontrar a linha correta
                        Dim IDLinhaMatriculaModuloCorreto As Integer = GetPKLinhaMatriculaModuloCorreto(DTNotas, CInt(dr("PK_Turma")), CInt(dr("IDModulo")), CInt(dr("IDAluno")), CInt(dr("IDLinhaMatriculaModulo")), cnn)

                        ' A result of 0 means no suitable empty row was found. The grade is then
                        ' left where it is, and nothing is queued for it.
                        If IDLinhaMatriculaModuloCorreto <> 0 Then

                            ' The backup copies the full source row and stores the target id in
                            ' FK_LinhaMatriculaModulo_Afetado. This records where each moved grade
                            ' went, together with fields the update does not carry over.
                            Dim QC As String = "INSERT INTO " & TabelaTemporaria & " (PK_LinhaMatriculaModulo, FK_LinhaMatricula, FK_DistribuicaoModulo, Nota, DataNota, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, "
                            QC &= "ProvaRecuperacao, NotaPorEquivalencia, FK_SituacaoModulo, DataSituacaoModulo, NotaCriterios, FK_LinhaMatriculaModulo_Afetado) "
                            QC &= " SELECT "
                            QC &= "PK_LinhaMatriculaModulo, FK_LinhaMatricula, FK_DistribuicaoModulo, Nota, DataNota, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy, "
                            QC &= "ProvaRecuperacao, NotaPorEquivalencia, FK_SituacaoModulo, DataSituacaoModulo, NotaCriterios, " & IDLinhaMatriculaModuloCorreto & " AS FK_LinhaMatriculaModulo_Afetado "
                            QC &= "FROM M_LinhaMatriculaModulo "
                            QC &= "WHERE (PK_LinhaMatriculaModulo = " & CInt(dr("IDLinhaMatriculaModulo")) & ") "

                            LQuerysCopia.Add(QC)

                            LQuerysEliminar.Add(CInt(dr("IDLinhaMatriculaModulo")))

                            ' Only Nota and DataNota are transferred to the target row.
                            ' ProvaRecuperacao, NotaPorEquivalencia and the situation fields
                            ' remain only in the backup copy.
                            LQuerys.Add("UPDATE D SET D.Nota = O.Nota, D.DataNota = O.DataNota, D.ModifiedOn = GETDATE(), D.ModifiedBy = @ModifiedBy FROM M_LinhaMatriculaModulo D INNER JOIN M_LinhaMatriculaModulo O ON (O.PK_LinhaMatriculaModulo = " & CInt(dr("IDLinhaMatriculaModulo")) & ") WHERE (D.PK_LinhaMatriculaModulo = " & IDLinhaMatriculaModuloCorreto & ")")
                        End If

                    Next


                    '------------------------------------------------
                    'Caso exista alguma query para fazer
                    '----------------------------------------------
                    If LQuerysCopia.Count > 0 Then


                        ' The IF NOT EXISTS check lets a later run for the same class group and
                        ' matrix append to the existing backup table. The column list mirrors the
                        ' one used by the backup inserts.
                        SQLSTR = "IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = '" & TabelaTemporaria & "') CREATE TABLE [dbo].[" & TabelaTemporaria & "] (PK INT IDENTITY PRIMARY KEY, PK_LinhaMatriculaModulo INT NULL, FK_LinhaMatricula INT NULL, FK_DistribuicaoModulo INT NULL, Nota FLOAT NULL, DataNota DATETIME NULL, CreatedOn DATETIME NULL, CreatedBy VARCHAR(100) NULL, ModifiedOn DATETIME NULL, ModifiedBy VARCHAR(100) NULL, "
                        SQLSTR &= "ProvaRecuperacao BIT NULL, NotaPorEquivalencia BIT NULL, FK_SituacaoModulo INT NULL, DataSituacaoModulo DATETIME NULL, NotaCriterios FLOAT NULL, FK_LinhaMatriculaModulo_Afetado INT NULL)"

                        SQL.Q(cnn, SQLSTR, SQL.EmptyParam)


                        ' The backups run first, so every source row is copied before anything is
                        ' changed or deleted.
                        For Each QC In LQuerysCopia
                            SQL.Q(cnn, QC, SQL.EmptyParam)
                        Next


                        ' The updates must run before the deletes, because each one reads the
                        ' source row through the self-join. If that row were deleted first, the
                        ' join would match nothing and the target would keep Nota 0.
                        For Each QU In LQuerys
                            SQL.Q(cnn, QU, SQL.Parameter(Of String)("ModifiedBy", UtilizadorLOG))
                        Next


                        ' The source rows are removed last, once their grade lives on the target
                        ' row and their content is in the backup table.
                        For Each IDEliminar In LQuerysEliminar
                            SQL.Q(cnn, "DELETE FROM M_LinhaMatriculaModulo WHERE (PK_LinhaMatriculaModulo = " & IDEliminar & ") ", SQL.EmptyParam)
                        Next


                    End If
                Next

            Next

            _LogService = New LogService()
            ' The description lists the classes passed in through LTurmas, not the expanded class
            ' groups built inside the loop.
            DescLOG = "Alterou Turmas:" & LTurmas.ToCsv & " "
            _LogService.SaveLog("AUXILIO NOTAS EM ANOS LETIVOS ERRADOS", EnderecoIP, DescLOG, "", Nothing, UtilizadorLOG, 0)

        End Sub

        ''' <summary>
        ''' Returns True when the enrollment line's shift, through its curricular offer, belongs to
        ''' IDTurmaOrigem. It returns False when the line points to another class or does not exist.
        ''' </summary>
        Private Function VerificaMatriculaDaTurmaCorreta(ByVal IDLinhaMatricula As Integer, ByVal IDTurmaOrigem As Integer, ByVal cnn As String) As Boolean

            Dim SQLSTR As String = "SELECT M_LinhaMatricula.PK_LinhaMatricula, M_LinhaMatricula.FK_Matricula, M_Turma.PK_Turma, M_Turma.FK_Ano, M_Turma.AnoLectivo "
            SQLSTR &= "FROM M_LinhaMatricula INNER JOIN "
            SQLSTR &= "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
            SQLSTR &= "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
            SQLSTR &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
            SQLSTR &= "WHERE (M_LinhaMatricula.PK_LinhaMatricula = @IDLinhaMatricula) AND (M_Turma.PK_Turma = @IDTurmaOrigem) "

            Dim DT As DataTable = SQL.Q(cnn, SQLSTR, SQL.Parameter(Of Integer)("IDLinhaMatricula", IDLinhaMatricula), SQL.Parameter(Of Integer)("IDTurmaOrigem", IDTurmaOrigem))

            Return DT.Rows.Count > 0

        End Function

        ''' <summary>
        ''' Finds the ungraded row of the same student and module in IDTurma whose enrollment line
        ''' really belongs to that class, and returns its id or 0. For example, for student 501,
        ''' module 33 and class 12, a source row 900 with grade 14 whose line belongs to class 15
        ''' can be matched to row 950 (Nota 0, CargaHoraria 3, line in class 12). The function
        ''' returns 950.
        ''' </summary>
        Private Function GetPKLinhaMatriculaModuloCorreto(DT As DataTable, ByVal IDTurma As Integer, ByVal IDModulo As Integer, ByVal FKAluno As Integer, ByVal PKLinhaMatriculaModuloIgnorar As Integer, ByVal cnn As String) As Integer

            ' Requiring Nota = 0 means a row that already has a grade is never overwritten. The
            ' CargaHoraria > 0 condition excludes module distributions that have no workload.
            For Each dr As DataRow In DT.Select("Nota = 0 AND CargaHoraria >0 AND PK_Turma = " & IDTurma & " AND IDModulo = " & IDModulo & " AND IDAluno = " & FKAluno & " AND IDLinhaMatriculaModulo <> " & PKLinhaMatriculaModuloIgnorar & " ")
                ' The first candidate whose enrollment line belongs to the class wins. This costs
                ' one database query per candidate checked.
                If VerificaMatriculaDaTurmaCorreta(CInt(dr("IDLinhaMatricula")), CInt(dr("PK_Turma")), cnn) Then
                    Return CInt(dr("IDLinhaMatriculaModulo"))
                End If
            Next

            Return 0

        End Function

        ''' <summary>
        ''' Fills empty start and end times on schedule rows and absence-time rows, using the times
        ''' configured for the same school year, lesson period and school. It returns a message when
        ''' there is nothing to do, and the unchanged empty result after updating.
        ''' </summary>
        Public Function PreencheHoraInicioTermoEmFalta() As String
            Dim resultado = String.Empty


            ' A schedule row qualifies when either its start or its end time is null or an empty
            ' string. Both kinds of record are read into RegistosActualizacaoHoraInicioTermo, so
            ' they share the key fields Id, TempoLectivo, AnoLectivo and Escola.
            Dim registosHorario = DB.Select(HorarioData.Columns.Pk_HorarioDatas + " AS Id",
                                          HorarioData.Columns.TempoLectivo,
                                          Turma.Columns.AnoLectivo,
                                          OfertaCurricular.Fk_EscolaColumn.QualifiedName + " AS Escola"
                                      ).From(HorarioData.Schema
                                      ).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, HorarioData.Fk_OfertaCurricularColumn
                                      ).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn
                                      ).Where(HorarioData.Columns.HoraInicio).IsNull _
                                      .Or(HorarioData.Columns.HoraInicio).IsEqualTo("" _
                                      ).Or(HorarioData.Columns.HoraTermo).IsNull _
                                      .Or(HorarioData.Columns.HoraTermo).IsEqualTo("").ExecuteTypedList(Of RegistosActualizacaoHoraInicioTermo)

            ' Absence times reach their class through the absence, enrollment line, shift and
            ' curricular offer. Tempo is aliased as TempoLectivo so these rows can be matched with
            ' the same condition as the schedule rows.
            Dim registosFaltas = DB.Select(TempoTipoFaltum.Columns.Pk_TempoTipoFalta + " AS Id",
                                        TempoTipoFaltum.Columns.Tempo + " AS TempoLectivo",
                                        Turma.Columns.AnoLectivo,
                                        OfertaCurricular.Fk_EscolaColumn.QualifiedName + " AS Escola"
                                      ).From(TempoTipoFaltum.Schema
                                      ).InnerJoin(LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn, TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn
                                      ).InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn
                                      ).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn
                                      ).InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn
                                      ).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn
                                      ).Where(TempoTipoFaltum.Columns.HoraInicio).IsNull _
                                      .Or(TempoTipoFaltum.Columns.HoraInicio).IsEqualTo("" _
                                      ).Or(TempoTipoFaltum.Columns.HoraTermo).IsNull _
                                      .Or(TempoTipoFaltum.Columns.HoraTermo).IsEqualTo("").ExecuteTypedList(Of RegistosActualizacaoHoraInicioTermo)


            'Validações
            If Not registosHorario.Any() AndAlso Not registosFaltas.Any() Then
                ' Returned only when both sets are empty. If just one set has rows, processing
                ' continues.
                Return "Não há tempos com HoraInicio ou HoraTermo a Null"
            End If


            ' The combined list is used only to gather the school years involved. The updates
            ' below still work on each set separately.
            Dim todosRegistos = registosHorario.Union(registosFaltas)

            Dim anoLectivosPreencher = todosRegistos.Select(Function(x) x.AnoLectivo).Distinct.ToList


            'Selecionar dos anos lectivos os tempos correspondentes aos que têm tempos em falta
            Dim tempos = DB.Select(AnoLectivoTempoLectivoTurma.Columns.Pk_AnoLectivoTempoLectivo + " AS Id",
                                   AnoLectivo.Columns.Ano + " AS AnoLectivo",
                                   AnoLectivoTempoLectivoTurma.Columns.Tempo + " AS TempoLectivo",
                                   AnoLectivoTempoLectivoTurma.Columns.HoraInicio,
                                   AnoLectivoTempoLectivoTurma.Columns.HoraTermo,
                                   AnoLectivo.Columns.Fk_Escola + " AS Escola"
                                  ).From(AnoLectivoTempoLectivoTurma.Schema
                                  ).InnerJoin(AnoLectivo.Pk_AnoLectivoColumn, AnoLectivoTempoLectivoTurma.Fk_AnoLectivoColumn
                                  ).Where(AnoLectivo.Columns.Ano).In(anoLectivosPreencher _
                                   ).ExecuteTypedList(Of RegistosActualizacaoHoraInicioTermo)

            'Validações
            If Not tempos.HasItems Then
                ' Without any configured periods for the years found, nothing can be filled.
                Return "Não há tempos configurados para os anos lectivos encontrados"
            End If


            Dim utilService = New UtilService()

            'Preencher os tempos com os horários do ano lectivo corespondente
            Dim temposAnosLectivos = tempos.Select(Function(tempo) New With
                                             {
                                             Key .AnoLectivo = tempo.AnoLectivo,
                                             Key .TempoLectivo = tempo.TempoLectivo,
                                             Key .Escola = tempo.Escola
                                             }
                                           ).Distinct

            For Each tempoAnoLectivo In temposAnosLectivos

                Dim anoLectivoAtual = tempoAnoLectivo.AnoLectivo
                Dim tempoLectivo = tempoAnoLectivo.TempoLectivo
                Dim escolaAtual = tempoAnoLectivo.Escola

                ' The same predicate picks the configured period and filters both sets of missing
                ' rows. Only rows of the same year, period and school receive those times.
                Dim condicaoMesmoAnoLectivo As Func(Of RegistosActualizacaoHoraInicioTermo, Boolean) = Function(x) x.AnoLectivo = anoLectivoAtual _
                                                                And x.TempoLectivo = tempoLectivo And x.Escola = escolaAtual

                ' If several configured rows share the key, the times of the first one are used.
                Dim tempoCorrespondente = tempos.FirstOrDefault(condicaoMesmoAnoLectivo)

                If tempoCorrespondente Is Nothing Then
                    'ERRO : Não há tempos configurados para este ano e tempo lectivo
                    Continue For
                End If

                ' Missing rows whose year, period and school have no configuration are never
                ' matched in any iteration and keep their empty times.
                Dim registosHorariosComMesmoTempo = registosHorario.Where(condicaoMesmoAnoLectivo)

                If registosHorariosComMesmoTempo.HasItems Then
                    ' The ids are split by GetSplittedList using 200 as its size argument, and
                    ' each returned group becomes the IN list of one UPDATE statement.
                    For Each listaID In utilService.GetSplittedList(registosHorariosComMesmoTempo.Select(Function(x) x.Id), 200)
                        ' Start and end times are both overwritten, including one that may already
                        ' have been filled while the other was empty.
                        DB.Update(Of HorarioData) _
                                .Set(HorarioData.Columns.HoraInicio).EqualTo(tempoCorrespondente.HoraInicio) _
                                .Set(HorarioData.Columns.HoraTermo).EqualTo(tempoCorrespondente.HoraTermo) _
                                .Where(HorarioData.Columns.Pk_HorarioDatas).In(listaID) _
                                .Execute()
                    Next
                End If

                ' Absence-time rows get the same treatment as schedule rows, in their own table.
                Dim registosFaltasComMesmoTempo = registosFaltas.Where(condicaoMesmoAnoLectivo)
                If registosFaltasComMesmoTempo.HasItems Then
                    For Each listaID In utilService.GetSplittedList(registosFaltasComMesmoTempo.Select(Function(x) x.Id), 200)
                        DB.Update(Of TempoTipoFaltum) _
                                .Set(TempoTipoFaltum.Columns.HoraInicio).EqualTo(tempoCorrespondente.HoraInicio) _
                                .Set(TempoTipoFaltum.Columns.HoraTermo).EqualTo(tempoCorrespondente.HoraTermo) _
                                .Where(TempoTipoFaltum.Columns.Pk_TempoTipoFalta).In(listaID) _
                                .Execute()
                    Next
                End If

            Next


            ' resultado is never reassigned, so a run that reaches the updates returns
            ' String.Empty. The two early exits return descriptive messages.
            Return resultado
        End Function

    End Class

End Namespace
