' Computes the maximum number of absences allowed for a class, from workload rows read by SQL, at
' 10% of the workload and 5% for the FCT discipline, always rounded up. GetMaximoFaltasMXTurma
' gives one limit per curricular matrix. GetMaximoFaltasMXTurmaModulos gives one limit per module.
' Both compare the course's start year with GetAnoLetivoParaPortaria235. When the regime holds,
' the scope can widen from the class to every class with the same NumeroOfertaCurso, and an
' aggregate component-14 entry is added using totals from GetTotalHorasTemposComponenteTecnica.
' The two course-list methods filter courses by teaching system, matrix presence and an in/out
' list of course codes.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
Partial Public Class CursoService

    ''' <summary>
    ''' Returns one DTO per query row, so one per offer of each matrix in scope, and each DTO
    ''' carries its whole matrix's limit. When UsaRegraAno235 holds, a trailing aggregate entry is
    ''' added. The scope is either this class or every class sharing its NumeroOfertaCurso,
    ''' depending on the flags. ForcarMXSempreTotalCurso always takes the course-wide scope.
    ''' </summary>
    Public Function GetMaximoFaltasMXTurma(ByVal FKTurma As Integer, AnoLetivo As Integer, TotalFaltasPorCurso As Boolean, SumariosPorHoraInicioFim As Boolean, TipoMXPortaria235 As UtilService.TipoConfigMXPortaria235, ForcarMXSempreTotalCurso As Boolean) As List(Of DALDTOs.DTOCargaHorariaTurmaCurso)

        ' Limits are 10% of a matrix's workload, or 5% for the FCT discipline. Results pass
        ' through Math.Ceiling, so any fraction adds a whole absence.
        Dim PercentagemFaltas As Double = 0.1
        Dim PercentagemDesporto As Double = 0.05

        Dim UtilService As New UtilService
        Dim Lista As New List(Of DALDTOs.DTOCargaHorariaTurmaCurso)

        Dim StrSql As String = ""


        Dim AnoLetivoParaPortaria235 As Integer = New CursoServiceNew().GetAnoLetivoParaPortaria235("", False)
        Dim AnoInicialCurso As Integer = New TurmaWebService().GetAnoInicialCursoDaOferta_PelaOfertaOuMatriculaIDTurma(0, 0, FKTurma)

        ' The regime holds when the course's start year is equal to or later than the threshold
        ' year; equality already counts.
        Dim UsaRegraAno235 As Boolean = AnoInicialCurso >= AnoLetivoParaPortaria235
        ' FaltasPorModulo clears the flag here, so neither the flag-driven course-wide WHERE nor
        ' the aggregate entry at the end is produced. The per-module method does not apply this
        ' override.
        If TipoMXPortaria235 = UtilService.TipoConfigMXPortaria235.FaltasPorModulo Then
            UsaRegraAno235 = False  ' SE o TipoMXPortaria235 for de Módulo, nunca será total curso
        End If

        ' The null lesson length is aliased to 0, so later code sees 0 instead of DBNull when the
        ' length is unknown. AnoLectivo is also selected for the per-year fill-in below. The join
        ' and WHERE text is appended to this string afterwards.
        StrSql = DB.Select(Turma.Columns.Pk_Turma, _
                            OfertaCurricular.Columns.Pk_OfertaCurricular, _
                            MatrizCurricular.Columns.Pk_MatrizCurricular, _
                            Disciplina.Columns.Pk_Disciplina, _
                            Disciplina.Columns.NomeExtenso, _
                            MatrizCurricular.Columns.Fk_ComponenteFormacao, _
                            MatrizCurricular.Columns.CargaHorariaTotal, _
                            OfertaCurricular.Columns.CargaHoraria, _
                            Turma.Columns.NumeroOfertaCurso, " ISNULL(" & AnoLectivo.Columns.NumMinutosTempoLetivo & ",0) AS NumMinutosTempoLetivo ", Turma.AnoLectivoColumn.QualifiedName).From(Turma.Schema).BuildSqlStatement()

        ' Both branches join the same tables and differ only for AnoLectivo. Here a LEFT OUTER
        ' JOIN keeps offers whose year has no AnoLectivo row, and their length becomes 0. The else
        ' branch uses an INNER JOIN, which drops such offers entirely.
        If UsaRegraAno235 _
            OrElse ForcarMXSempreTotalCurso Then

            StrSql &= " INNER JOIN "

            StrSql &= Tables.OfertaCurricular
            StrSql &= " ON " & Turma.Pk_TurmaColumn.QualifiedName & " = " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " INNER JOIN "

            StrSql &= Tables.DistribuicaoCurricular
            StrSql &= " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "

            StrSql &= Tables.MatrizCurricular
            StrSql &= " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "

            StrSql &= Tables.Disciplina
            StrSql &= " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " LEFT OUTER JOIN "

            StrSql &= Tables.AnoLectivo
            StrSql &= " ON " & Turma.AnoLectivoColumn.QualifiedName & " = " & AnoLectivo.AnoColumn.QualifiedName & " "

        Else
            StrSql &= " INNER JOIN "

            StrSql &= Tables.OfertaCurricular
            StrSql &= " ON " & Turma.Pk_TurmaColumn.QualifiedName & " = " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " INNER JOIN "

            StrSql &= Tables.AnoLectivo
            StrSql &= " ON " & Turma.AnoLectivoColumn.QualifiedName & " = " & AnoLectivo.AnoColumn.QualifiedName & " INNER JOIN "

            StrSql &= Tables.DistribuicaoCurricular
            StrSql &= " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "

            StrSql &= Tables.MatrizCurricular
            StrSql &= " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "

            StrSql &= Tables.Disciplina
            StrSql &= " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " "

        End If

        ' Forced mode always takes every class with the same NumeroOfertaCurso. Otherwise the
        ' scope is course-wide when TotalFaltasPorCurso or the regime holds, except that the
        ' regime with FaltasPorAnoCurricular narrows it back to this class. With neither flag set,
        ' only this class is included.
        If ForcarMXSempreTotalCurso Then
            ' The Turma is loaded only to read its NumeroOfertaCurso, which is concatenated into
            ' the SQL text.
            Dim Obj_Turma As New Turma(FKTurma)
            StrSql = StrSql & "WHERE (" & Turma.Columns.NumeroOfertaCurso & " = " & Obj_Turma.NumeroOfertaCurso & ") "

        Else
            If TotalFaltasPorCurso _
                OrElse UsaRegraAno235 Then

                Dim Obj_Turma As New Turma(FKTurma)

                If UsaRegraAno235 AndAlso TipoMXPortaria235 = UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular Then
                    StrSql = StrSql & "WHERE (" & Turma.Columns.Pk_Turma & " = " & FKTurma & ") "
                Else
                    StrSql = StrSql & "WHERE (" & Turma.Columns.NumeroOfertaCurso & " = " & Obj_Turma.NumeroOfertaCurso & ") "
                End If
            Else
                StrSql = StrSql & "WHERE (" & Turma.Columns.Pk_Turma & " = " & FKTurma & ") "
            End If

        End If

        ' Runs the assembled text without parameters against the Profissional database item.
        Dim Dt As DataTable = SQL.Q(GalmelioMais.Core.[Shared].BdItem.Profissional, StrSql, SQL.EmptyParam)

        'Nesta estrutura de Lista os dados não estão ordenados por ano letivo
        'O campo NumMinutosTempoLetivo por vezes está em branco - haverão de estar num array a parte e validar se já existe valor de tempo letivo para cada ano
        Dim dicTempoLetivoTurma As Dictionary(Of Integer, Double) = New Dictionary(Of Integer, Double)

        ' The ISNULL column comes back read-only in the filled table, so it must be made writable
        ' before the loop below overwrites zero lengths.
        Dt.Columns("NumMinutosTempoLetivo").ReadOnly = False

        ' Rows are visited in ascending AnoLectivo order. This means a year's known length is
        ' already in dicTempoLetivoTurma when a later year with length 0 looks back for it. Only
        ' the first non-zero length seen for each year is stored.
        For Each Registo As DataRow In Dt.Select("Pk_Turma <> 0", "AnoLectivo")
            Dim PkAno As Integer = Registo.[Try]("AnoLectivo", 0)
            Dim TempoLetivoAno As Double = Registo.[Try](Of Double)("NumMinutosTempoLetivo", 0.0)

            If TempoLetivoAno = 0 Then
                'registo vindo da estrutura cursos
                If dicTempoLetivoTurma.ContainsKey(PkAno) Then
                    'já existe valor de tempo letivo para aquele ano
                    Registo("NumMinutosTempoLetivo") = dicTempoLetivoTurma(PkAno)
                Else
                    'ir descendo até ter valor
                    For iAno As Integer = PkAno To AnoLetivo Step -1
                        ' The scan starts at PkAno, which is never present here because that case
                        ' was handled above, and takes the nearest earlier year that has a length,
                        ' going down to the AnoLetivo argument. Once PkAno is added, the remaining
                        ' iterations do nothing. Example: if year Y-1 holds 50, a year-Y row with
                        ' 0 gets 50. If nothing is found, or PkAno is below AnoLetivo, the row
                        ' keeps 0 and later falls back to 45 minutes.
                        If dicTempoLetivoTurma.ContainsKey(iAno) AndAlso Not dicTempoLetivoTurma.ContainsKey(PkAno) Then
                            dicTempoLetivoTurma.Add(PkAno, dicTempoLetivoTurma(iAno)) 'coloca o valor encontrado para o ano identificado
                            Registo("NumMinutosTempoLetivo") = dicTempoLetivoTurma(PkAno)   'actualiza o registo original
                        Else
                            'não existe o registo, continua o ciclo for, até não haver mais anos para descer
                        End If
                    Next
                End If
            Else
                'valor disponível no registo
                If Not dicTempoLetivoTurma.ContainsKey(PkAno) Then
                    dicTempoLetivoTurma.Add(PkAno, TempoLetivoAno)
                End If
            End If
        Next

        ' Commits the filled-in lengths as the rows' values before the per-matrix passes read
        ' them.
        Dt.AcceptChanges()

        ' Each distinct PK_MatrizCurricular is handled separately. Its rows can come from several
        ' classes and school years.
        Dim Disciplinas As List(Of Integer) = Dt.Distinct("PK_MatrizCurricular").ToList()


        For DisNumber As Integer = 0 To Disciplinas.Count - 1

            Dim MaxFaltas_Total As Integer = 0
            Dim CargaHorariaReferencia_MaxFaltas_Total As Double = 0.0
            Dim CargaHorariaTempos As Double = 0.0

            ' Forced mode without start/end summaries rounds per row. Each CargaHoraria is divided
            ' by its lesson length in hours, and 10% of that is rounded up before summing.
            ' Example: two rows of 60 at 50 minutes give 60/(50/60)=72 each and ceil(7.2)=8 each,
            ' so 16 in total. The else branch would give ceil(14.4)=15 for the same rows.
            If ForcarMXSempreTotalCurso _
                AndAlso Not SumariosPorHoraInicioFim Then

                For Each Linha As DataRow In Dt.Select("PK_MatrizCurricular = " & Disciplinas(DisNumber) & "")

                    Dim NumMinutosTempoLetivo As Integer = Linha.[Try]("NumMinutosTempoLetivo", 0)
                    Dim CargaHoraria As Double = Linha.[Try](Of Double)("CargaHoraria", 0.0)
                    Dim TempoLetivoRef As Double = NumMinutosTempoLetivo
                    ' A length still 0 after the fill-in defaults to 45 minutes, the same fallback
                    ' used in the other branch and in GetTotalHorasTemposComponenteTecnica.
                    If TempoLetivoRef = 0 Then TempoLetivoRef = 45

                    'Horas
                    Dim HorasDisciplina As Double = CargaHoraria / (TempoLetivoRef / 60)

                    CargaHorariaReferencia_MaxFaltas_Total += HorasDisciplina
                    CargaHorariaTempos += CargaHoraria
                    MaxFaltas_Total += CInt(Math.Ceiling(HorasDisciplina * PercentagemFaltas))
                Next

            Else
                'para garantir a contagem por ano letivo, criou-se um dicionário com a Carga Horário da Disciplina de acordo com o seu tempo letivo
                Dim dicCargaHorariaPorTempoLetivo As Dictionary(Of Integer, Double) = New Dictionary(Of Integer, Double)
                ' Rows are grouped by lesson length and CargaHoraria is summed per group. This way
                ' a matrix spanning years with different lengths converts each group with its own
                ' divisor. All rows with length 0 form a single group.
                For Each Linha As DataRow In Dt.Select("PK_MatrizCurricular = " & Disciplinas(DisNumber) & "")

                    Dim NumMinutosTempoLetivo As Integer = Linha.[Try]("NumMinutosTempoLetivo", 0)
                    Dim CargaHoraria As Double = Linha.[Try](Of Double)("CargaHoraria", 0.0)

                    If Not dicCargaHorariaPorTempoLetivo.ContainsKey(NumMinutosTempoLetivo) Then
                        dicCargaHorariaPorTempoLetivo.Add(NumMinutosTempoLetivo, CargaHoraria) 'a chave é o NumMinutosTempoLetivo
                    Else
                        Dim horas As Double = dicCargaHorariaPorTempoLetivo(NumMinutosTempoLetivo)
                        dicCargaHorariaPorTempoLetivo(NumMinutosTempoLetivo) = horas + CargaHoraria
                    End If

                Next

                ' Both totals accumulate across groups. Example: 60 at 45 minutes converts to 80
                ' and 60 at 50 minutes to 72, giving 152 converted and 120 raw.
                For Each iMinutosTempoLetivo As Integer In dicCargaHorariaPorTempoLetivo.Keys

                    Dim NumMinutosTempoLetivo As Double = iMinutosTempoLetivo
                    Dim CargaHoraria As Double = dicCargaHorariaPorTempoLetivo(iMinutosTempoLetivo)
                    Dim TempoLetivoRef As Double = NumMinutosTempoLetivo
                    If TempoLetivoRef = 0 Then TempoLetivoRef = 45

                    'Horas
                    Dim HorasDisciplina As Double = CargaHoraria / (TempoLetivoRef / 60)
                    CargaHorariaReferencia_MaxFaltas_Total += HorasDisciplina
                    CargaHorariaTempos += CargaHoraria
                Next

                ' With start/end summaries the raw sum is used, otherwise the converted one. From
                ' the example above, that is ceil(12)=12 versus ceil(15.2)=16.
                If SumariosPorHoraInicioFim Then
                    MaxFaltas_Total = (Math.Ceiling(CargaHorariaTempos * PercentagemFaltas))
                Else
                    MaxFaltas_Total = (Math.Ceiling(CargaHorariaReferencia_MaxFaltas_Total * PercentagemFaltas))
                End If
            End If

            ' Emits one DTO per row of the matrix, all carrying the same matrix-wide limit.
            ' CargaHoraria and CargaHorariaTotal remain each row's own values.
            For Each Linha As DataRow In Dt.Select("PK_MatrizCurricular = " & Disciplinas(DisNumber) & "")

                Dim PK_Turma As Integer = UtilService.TryGetValue(Of Integer)(Linha("PK_Turma"), 0)
                Dim PK_OfertaCurricular As Integer = UtilService.TryGetValue(Of Integer)(Linha("PK_OfertaCurricular"), 0)
                Dim PK_MatrizCurricular As Integer = UtilService.TryGetValue(Of Integer)(Linha("PK_MatrizCurricular"), 0)
                Dim PK_Disciplina As Integer = UtilService.TryGetValue(Of Integer)(Linha("PK_Disciplina"), 0)
                Dim ComponenteFormacao As Integer = UtilService.TryGetValue(Of Integer)(Linha("FK_ComponenteFormacao"), 0)
                Dim NomeExtenso As String = UtilService.TryGetValue(Of String)(Linha("NomeExtenso"), "")
                Dim CargaHoraria As Double = UtilService.TryGetValue(Of Double)(Linha("CargaHoraria"), 0.0)
                Dim CargaHorariaTotal As Double = UtilService.TryGetValue(Of Double)(Linha("CargaHorariaTotal"), 0.0)
                Dim NumeroOfertaCurso As Integer = UtilService.TryGetValue(Of Integer)(Linha("NumeroOfertaCurso"), 0)

                ' For the FCT discipline the limit is recomputed at 5% from the same totals, even
                ' in forced per-row mode; for example, converted 80 gives ceil(4.0)=4. All rows of
                ' one matrix share the same discipline, so each of them gets the 5% value.
                If PK_Disciplina = BriteRix.Disciplina.FCT Then
                    ' Definição da Percentagem de Faltas para a Disciplina de Desporto Educacional

                    If SumariosPorHoraInicioFim Then
                        MaxFaltas_Total = Math.Ceiling(CargaHorariaTempos * PercentagemDesporto)
                    Else
                        MaxFaltas_Total = Math.Ceiling(CargaHorariaReferencia_MaxFaltas_Total * PercentagemDesporto)
                    End If

                End If

                Lista.Add(New DALDTOs.DTOCargaHorariaTurmaCurso(PK_MatrizCurricular, PK_OfertaCurricular, PK_Disciplina, ComponenteFormacao, PK_Turma, NumeroOfertaCurso, NomeExtenso, CargaHoraria, CargaHorariaTotal, MaxFaltas_Total))

            Next

        Next

        ' Under the regime, an extra entry with -1 keys and component 14 carries one limit for the
        ' whole technical component. It uses the raw total (Item1) with start/end summaries and
        ' the converted total (Item2) otherwise. Its CargaHoraria and CargaHorariaTotal both
        ' receive Item1. The scope is the class for FaltasPorAnoCurricular and the course offer
        ' otherwise.
        If UsaRegraAno235 Then

            Dim TotalHorasTemposComponenteTecnica As Tuple(Of Double, Double) = GetTotalHorasTemposComponenteTecnica(FKTurma, TipoMXPortaria235 = UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular)
            Dim MaxFaltas_Total As Integer = 0

            If SumariosPorHoraInicioFim Then
                MaxFaltas_Total = Math.Ceiling(TotalHorasTemposComponenteTecnica.Item1 * PercentagemFaltas)
            Else
                MaxFaltas_Total = Math.Ceiling(TotalHorasTemposComponenteTecnica.Item2 * PercentagemFaltas)
            End If
            Lista.Add(New DALDTOs.DTOCargaHorariaTurmaCurso(-1, -1, -1, 14, FKTurma, -1, "Componente tecnológica", TotalHorasTemposComponenteTecnica.Item1, TotalHorasTemposComponenteTecnica.Item1, MaxFaltas_Total))
        End If

        Return Lista

    End Function

    ''' <summary>
    ''' Works per module rather than per matrix. Rows of module distributions are grouped by matrix
    ''' and then by module, and one DTO per module carries that module's own limit. A non-zero
    ''' FKMatriz restricts the result to one matrix. No lesson-length conversion happens here; the
    ''' two workload columns of DistribuicaoModulo are used as read.
    ''' </summary>
    Public Function GetMaximoFaltasMXTurmaModulos(ByVal FKTurma As Integer, AnoLetivo As Integer, TotalFaltasPorCurso As Boolean, SumariosPorHoraInicioFim As Boolean, TipoMXPortaria235 As UtilService.TipoConfigMXPortaria235, Optional FKMatriz As Integer = 0) As List(Of DALDTOs.DTOCargaHorariaTurmaCursoModulos)

        Dim PercentagemFaltas As Double = 0.1
        Dim PercentagemDesporto As Double = 0.05

        Dim UtilService As New UtilService
        Dim Lista As New List(Of DALDTOs.DTOCargaHorariaTurmaCursoModulos)

        Dim StrSql As String = ""


        Dim AnoLetivoParaPortaria235 As Integer = New CursoServiceNew().GetAnoLetivoParaPortaria235("", False)

        ' All joins are inner, so offers without module distributions contribute no rows.
        ' AnoLectivo is not joined.
        StrSql = DB.Select(Turma.Columns.Pk_Turma, _
                            OfertaCurricular.Columns.Pk_OfertaCurricular, _
                            MatrizCurricular.Columns.Pk_MatrizCurricular, _
                            Disciplina.Columns.Pk_Disciplina, _
                            Disciplina.Columns.NomeExtenso, _
                            MatrizCurricular.Columns.Fk_ComponenteFormacao, _
                            DistribuicaoModulo.Columns.Pk_DistribuicaoModulo, DistribuicaoModulo.CargaHorariaColumn.QualifiedName, _
                            ModuloCurricular.Columns.Pk_ModuloCurricular, _
                            ModuloCurricular.Columns.Codigo, _
                            ModuloCurricular.DesignacaoColumn.QualifiedName, _
                            Turma.Columns.NumeroOfertaCurso, _
                            DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName _
                            ).From(Turma.Schema) _
                            .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
                            .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                            .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
                            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                            .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
                            .BuildSqlStatement()


        Dim AnoInicialCurso As Integer = New TurmaWebService().GetAnoInicialCursoDaOferta_PelaOfertaOuMatriculaIDTurma(0, 0, FKTurma)

        ' Here the regime depends only on the year comparison, so the aggregate entry below is
        ' also added when the type is FaltasPorModulo.
        Dim UsaRegraAno235 As Boolean = AnoInicialCurso >= AnoLetivoParaPortaria235

        Dim listaParametros As New List(Of System.Data.SqlClient.SqlParameter)

        If TotalFaltasPorCurso _
            OrElse UsaRegraAno235 Then
            Dim Obj_Turma As New Turma(FKTurma)
            ' Distributions whose CargaHoraria equals @CargaHoraria, which is bound to 0 in the
            ' query call, are excluded in every scope. Course-wide scope inlines the offer number,
            ' while per-class scope binds @FKTurma.
            StrSql = StrSql & "WHERE (" & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.CargaHoraria & " <> @CargaHoraria) "
            If UsaRegraAno235 AndAlso TipoMXPortaria235 = UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular Then
                StrSql = StrSql & ("AND (" & Turma.Columns.Pk_Turma & " = @FKTurma) ")
                listaParametros.Add(SQL.Parameter(Of Integer)("FKTurma", FKTurma))
            Else
                StrSql = StrSql & "AND (" & Turma.Columns.NumeroOfertaCurso & " = " & Obj_Turma.NumeroOfertaCurso & ") "
            End If

        Else
            StrSql = StrSql & "WHERE (" & Tables.DistribuicaoModulo & "." & DistribuicaoModulo.Columns.CargaHoraria & " <> @CargaHoraria) " & _
                "AND (" & Turma.Columns.Pk_Turma & " = @FKTurma) "
            listaParametros.Add(SQL.Parameter(Of Integer)("FKTurma", FKTurma))
        End If

        ' The matrix filter is added only for a non-zero FKMatriz; 0 means all matrices.
        If FKMatriz <> 0 Then
            StrSql = StrSql & " AND (" & MatrizCurricular.Columns.Pk_MatrizCurricular & " = " & FKMatriz & ") "
        End If

        ' The ascending order matters below. The per-module loop overwrites its key fields on
        ' every row, so each DTO carries the values of its module's last row, the one with the
        ' highest PK_DistribuicaoModulo.
        StrSql &= "ORDER BY " & DistribuicaoModulo.Columns.Pk_DistribuicaoModulo & " ASC "

        ' This query uses the SubSonic provider's default connection string, while the other
        ' queries use the Profissional item. @CargaHoraria is passed separately from
        ' listaParametros, which is empty in the course-wide branch.
        Dim Dt As DataTable = SQL.Q(SubSonic.DataService.GetInstance("SubsonicProvider").DefaultConnectionString, StrSql, SQL.Parameter(Of Integer)("@CargaHoraria", 0), listaParametros.ToArray)

        Dim Disciplinas As List(Of Integer) = Dt.Distinct("PK_MatrizCurricular").ToList()


        For DisNumber As Integer = 0 To Disciplinas.Count - 1

            ' Lists the distinct modules within the current matrix's rows. A module distributed to
            ' several classes or offers yields one entry covering all of them.
            Dim Modulos As List(Of Integer) = DataTables.Distinct(Dt.Select("PK_MatrizCurricular = " & Disciplinas(DisNumber) & ""), "PK_ModuloCurricular").ToList()

            For ModNumber As Integer = 0 To Modulos.Count - 1


                Dim PK_Turma As Integer = 0
                Dim PK_OfertaCurricular As Integer = 0
                Dim PK_MatrizCurricular As Integer = 0
                Dim PK_Disciplina As Integer = 0
                Dim ComponenteFormacao As Integer = 0
                Dim NomeExtenso As String = ""
                Dim CargaHoraria As Double = 0.0

                Dim PK_DistribuicaoModulo As Integer = 0
                Dim PK_ModuloCurricular As Integer = 0
                Dim CodigoModuloCurricular As String = ""
                Dim DesignacaoModuloCurricular As String = ""
                Dim NumeroOfertaCurso As Integer = 0
                Dim CargaHorariaTempos As Double = 0.0
                Dim Maximo_Faltas As Integer = 0
                Dim CargaHorariaModulo As Double = 0.0

                For Each Linha As DataRow In Dt.Select("PK_MatrizCurricular = " & Disciplinas(DisNumber) & " AND PK_ModuloCurricular = " & Modulos(ModNumber) & "")

                    PK_Turma = UtilService.TryGetValue(Of Integer)(Linha("PK_Turma"), 0)
                    PK_OfertaCurricular = UtilService.TryGetValue(Of Integer)(Linha("PK_OfertaCurricular"), 0)
                    PK_MatrizCurricular = UtilService.TryGetValue(Of Integer)(Linha("PK_MatrizCurricular"), 0)

                    PK_Disciplina = UtilService.TryGetValue(Of Integer)(Linha("PK_Disciplina"), 0)
                    ComponenteFormacao = UtilService.TryGetValue(Of Integer)(Linha("FK_ComponenteFormacao"), 0)
                    NomeExtenso = UtilService.TryGetValue(Of String)(Linha("NomeExtenso"), "")
                    CargaHoraria = UtilService.TryGetValue(Of Double)(Linha("CargaHoraria"), 0.0)

                    PK_DistribuicaoModulo = UtilService.TryGetValue(Of Integer)(Linha("PK_DistribuicaoModulo"), 0)
                    PK_ModuloCurricular = UtilService.TryGetValue(Of Integer)(Linha("PK_ModuloCurricular"), 0)
                    CodigoModuloCurricular = UtilService.TryGetValue(Of String)(Linha("Codigo"), "")
                    DesignacaoModuloCurricular = UtilService.TryGetValue(Of String)(Linha("Designacao"), "")
                    NumeroOfertaCurso = UtilService.TryGetValue(Of Integer)(Linha("NumeroOfertaCurso"), 0)
                    ' CargaHorariaModulo and CargaHorariaTempos accumulate over every row of the
                    ' module. The DTO below, however, receives CargaHoraria, which holds only the
                    ' last row's value.
                    CargaHorariaModulo += UtilService.TryGetValue(Of Double)(Linha("CargaHoraria"), 0.0)
                    CargaHorariaTempos += Linha.[Try](Of Double)("CargaHorariaTempos", 0.0)

                Next

                ' FCT modules are measured at 5%, and all others at 10%.
                Dim PercentagemFaltasAAvaliar As Double = 0.0
                If PK_Disciplina = BriteRix.Disciplina.FCT Then
                    PercentagemFaltasAAvaliar = PercentagemDesporto
                Else
                    PercentagemFaltasAAvaliar = PercentagemFaltas
                End If

                ' With start/end summaries the summed CargaHoraria is used, otherwise the summed
                ' CargaHorariaTempos. Example: 25 and 33 at 10% give ceil(2.5)=3 and ceil(3.3)=4,
                ' and FCT at 5% of 33 gives ceil(1.65)=2.
                If SumariosPorHoraInicioFim Then
                    Maximo_Faltas = Math.Ceiling(CargaHorariaModulo * PercentagemFaltasAAvaliar)
                Else
                    Maximo_Faltas = Math.Ceiling(CargaHorariaTempos * PercentagemFaltasAAvaliar)
                End If

                Lista.Add(New DALDTOs.DTOCargaHorariaTurmaCursoModulos(PK_MatrizCurricular, PK_OfertaCurricular, PK_Disciplina, ComponenteFormacao, PK_Turma, PK_DistribuicaoModulo, NumeroOfertaCurso, NomeExtenso, PK_ModuloCurricular, CodigoModuloCurricular, DesignacaoModuloCurricular, CargaHoraria, Maximo_Faltas))


            Next
        Next

        ' The aggregate limit uses the same formula as the per-matrix method, with the raw total
        ' for start/end summaries and the converted total otherwise.
        If UsaRegraAno235 Then

            Dim TotalHorasTemposComponenteTecnica As Tuple(Of Double, Double) = GetTotalHorasTemposComponenteTecnica(FKTurma, TipoMXPortaria235 = UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular)
            Dim MaxFaltas_Total As Integer = 0

            If SumariosPorHoraInicioFim Then
                MaxFaltas_Total = Math.Ceiling(TotalHorasTemposComponenteTecnica.Item1 * PercentagemFaltas)
            Else
                MaxFaltas_Total = Math.Ceiling(TotalHorasTemposComponenteTecnica.Item2 * PercentagemFaltas)
            End If

            ' For FaltasPorCurso and FaltasPorAnoCurricular, the limits of component-14 modules,
            ' FCT excepted, are set to 0, which leaves the aggregate entry added next as their
            ' only limit. FaltasPorModulo keeps the per-module limits alongside the aggregate.
            Select Case TipoMXPortaria235
                Case UtilService.TipoConfigMXPortaria235.FaltasPorCurso, UtilService.TipoConfigMXPortaria235.FaltasPorAnoCurricular
                    For Each Elem In From dto_carhorario In Lista Where dto_carhorario.PK_ComponenteFormacao = 14 AndAlso dto_carhorario.PK_Disciplina <> BriteRix.Disciplina.FCT
                        Elem.Maximo_Faltas = 0
                    Next
            End Select

            ' The aggregate entry uses -1 keys, offer number 0, an empty code and designation, and
            ' a CargaHoraria of -1.
            Lista.Add(New DALDTOs.DTOCargaHorariaTurmaCursoModulos(-1, -1, -1, 14, FKTurma, -1, 0, "Componente tecnológica", -1, "", "", -1, MaxFaltas_Total))
        End If

        Return Lista

    End Function

    ''' <summary>
    ''' Returns courses with SistemaEnsino key 2 that are used by at least one MatrizCurricular,
    ''' ordered by Nome. When CheckUsaCursosAngola is true, only codes in GetCodigosCursosAngola are
    ''' kept; otherwise only codes outside it. SoOficiais additionally requires CursoOficial
    ''' &lt;&gt; 0. The four queries differ only in these two conditions.
    ''' </summary>
    Public Function GetCursoProfissional(ByVal SoOficiais As Boolean) As CursoCollection

        Dim listaCodigos As List(Of Integer) = New CursoServiceNew().GetCodigosCursosAngola()
        Dim Angola As Boolean = New CursoServiceNew().CheckUsaCursosAngola()

        If SoOficiais = True Then
            If Angola Then
                'Devido ao Módulo de Curso já não se faz a distinção de cursos Brasil e Angola, somente a Oferta de Curso em Angola
                Return DB.Select().From(Tables.Curso).InnerJoin(Tables.SistemaEnsino).Where(SistemaEnsino.Columns.Pk_SistemaEnsino).IsEqualTo(2).And(Curso.Columns.CursoOficial).IsNotEqualTo(0).And(Curso.Columns.Pk_Curso).In(DB.Select(MatrizCurricular.Columns.Fk_Curso).From(MatrizCurricular.Schema)).And(Curso.Columns.CodigoInternoCurso).In(listaCodigos).OrderAsc(Curso.Columns.Nome).ExecuteAsCollection(Of CursoCollection)()
            Else
                'Devido ao Módulo de Curso já não se faz a distinção de cursos Brasil e Angola, somente a Oferta de Curso em Angola
                Return DB.Select().From(Tables.Curso).InnerJoin(Tables.SistemaEnsino).Where(SistemaEnsino.Columns.Pk_SistemaEnsino).IsEqualTo(2).And(Curso.Columns.CursoOficial).IsNotEqualTo(0).And(Curso.Columns.Pk_Curso).In(DB.Select(MatrizCurricular.Columns.Fk_Curso).From(MatrizCurricular.Schema)).And(Curso.Columns.CodigoInternoCurso).NotIn(listaCodigos).OrderAsc(Curso.Columns.Nome).ExecuteAsCollection(Of CursoCollection)()
            End If
        Else
            If Angola Then
                'Devido ao Módulo de Curso já não se faz a distinção de cursos Brasil e Angola, somente a Oferta de Curso em Angola
                Return DB.Select().From(Tables.Curso).InnerJoin(Tables.SistemaEnsino).Where(SistemaEnsino.Columns.Pk_SistemaEnsino).IsEqualTo(2).And(Curso.Columns.Pk_Curso).In(DB.Select(MatrizCurricular.Columns.Fk_Curso).From(MatrizCurricular.Schema)).And(Curso.Columns.CodigoInternoCurso).In(listaCodigos).OrderAsc(Curso.Columns.Nome).ExecuteAsCollection(Of CursoCollection)()
            Else
                'Devido ao Módulo de Curso já não se faz a distinção de cursos Brasil e Angola, somente a Oferta de Curso em Angola
                Return DB.Select().From(Tables.Curso).InnerJoin(Tables.SistemaEnsino).Where(SistemaEnsino.Columns.Pk_SistemaEnsino).IsEqualTo(2).And(Curso.Columns.Pk_Curso).In(DB.Select(MatrizCurricular.Columns.Fk_Curso).From(MatrizCurricular.Schema)).And(Curso.Columns.CodigoInternoCurso).NotIn(listaCodigos).OrderAsc(Curso.Columns.Nome).ExecuteAsCollection(Of CursoCollection)()
            End If

        End If

    End Function

    ''' <summary>
    ''' Matches GetCursoProfissional called with SoOficiais True, with the extra condition that
    ''' CodigoInternoCurso is at least 90000.
    ''' </summary>
    Public Function GetCursoProfissionalPortaria74() As CursoCollection

        Dim listaCodigos As List(Of Integer) = New CursoServiceNew().GetCodigosCursosAngola()
        Dim Angola As Boolean = New CursoServiceNew().CheckUsaCursosAngola()


        If Angola Then
            'Devido ao Módulo de Curso já não se faz a distinção de cursos Brasil e Angola, somente a Oferta de Curso em Angola
            Return DB.Select().From(Tables.Curso).InnerJoin(Tables.SistemaEnsino).Where(SistemaEnsino.Columns.Pk_SistemaEnsino).IsEqualTo(2).And(Curso.Columns.CursoOficial).IsNotEqualTo(0).And(Curso.Columns.CodigoInternoCurso).IsGreaterThanOrEqualTo(90000).And(Curso.Columns.Pk_Curso).In(DB.Select(MatrizCurricular.Columns.Fk_Curso).From(MatrizCurricular.Schema)).And(Curso.Columns.CodigoInternoCurso).In(listaCodigos).OrderAsc(Curso.Columns.Nome).ExecuteAsCollection(Of CursoCollection)()
        Else
            'Devido ao Módulo de Curso já não se faz a distinção de cursos Brasil e Angola, somente a Oferta de Curso em Angola
            Return DB.Select().From(Tables.Curso).InnerJoin(Tables.SistemaEnsino).Where(SistemaEnsino.Columns.Pk_SistemaEnsino).IsEqualTo(2).And(Curso.Columns.CursoOficial).IsNotEqualTo(0).And(Curso.Columns.CodigoInternoCurso).IsGreaterThanOrEqualTo(90000).And(Curso.Columns.Pk_Curso).In(DB.Select(MatrizCurricular.Columns.Fk_Curso).From(MatrizCurricular.Schema)).And(Curso.Columns.CodigoInternoCurso).NotIn(listaCodigos).OrderAsc(Curso.Columns.Nome).ExecuteAsCollection(Of CursoCollection)()
        End If

    End Function

    ''' <summary>
    ''' The technical component's (14) workload for the class, or for every class of its course
    ''' offer unless counting is per curricular year: Item1 the CargaHoraria sum, Item2 the same
    ''' converted by each year's lesson length (45 minutes when none), as GetMaximoFaltasMXTurma does.
    ''' </summary>
    Private Function GetTotalHorasTemposComponenteTecnica(FKTurma As Integer, PorAnoCurricular As Boolean) As Tuple(Of Double, Double)
        ' AnoLectivo is a LEFT OUTER JOIN, so offers whose year has no row still count, with
        ' length 0 through ISNULL. The condition on the parameter is chosen by PorAnoCurricular.
        Dim StrSql As String = "SELECT " & OfertaCurricular.CargaHorariaColumn.QualifiedName & ", ISNULL(" & AnoLectivo.NumMinutosTempoLetivoColumn.QualifiedName & ",0) AS NumMinutosTempoLetivo FROM " & Tables.Turma &
            " INNER JOIN " & Tables.OfertaCurricular & " ON " & Turma.Pk_TurmaColumn.QualifiedName & " = " & OfertaCurricular.Fk_TurmaColumn.QualifiedName &
            " INNER JOIN " & Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName &
            " INNER JOIN " & Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName &
            " LEFT OUTER JOIN " & Tables.AnoLectivo & " ON " & Turma.AnoLectivoColumn.QualifiedName & " = " & AnoLectivo.AnoColumn.QualifiedName &
            " WHERE " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & " = 14 AND " &
            If(PorAnoCurricular, Turma.Pk_TurmaColumn.QualifiedName & " = @FKTurma", Turma.NumeroOfertaCursoColumn.QualifiedName & " = @NumeroOfertaCurso")
        ' Both parameters are always supplied, though the text references only one. The Turma is
        ' loaded on every call just to get its NumeroOfertaCurso.
        Dim Dt As DataTable = SQL.Q(GalmelioMais.Core.[Shared].BdItem.Profissional, StrSql, SQL.Parameter("FKTurma", FKTurma), SQL.Parameter("NumeroOfertaCurso", New Turma(FKTurma).NumeroOfertaCurso))
        Dim Tempos As Double = 0.0
        Dim Horas As Double = 0.0
        For Each Linha As DataRow In Dt.Rows
            Dim TempoLetivoRef As Double = Linha.[Try](Of Double)("NumMinutosTempoLetivo", 0.0)
            ' Each row converts with its own length. Example: 90 at 50 minutes adds 90 to Tempos
            ' and 90/(50/60)=108 to Horas; 10% of those gives limits of 9 and ceil(10.8)=11.
            If TempoLetivoRef = 0 Then TempoLetivoRef = 45
            Tempos += Linha.[Try](Of Double)("CargaHoraria", 0.0)
            Horas += Linha.[Try](Of Double)("CargaHoraria", 0.0) / (TempoLetivoRef / 60)
        Next
        Return Tuple.Create(Tempos, Horas)
    End Function

End Class
End Namespace
