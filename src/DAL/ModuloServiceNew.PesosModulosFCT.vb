' Reads and writes the FCT and UFCD weight configuration for a three-year set of curricular
' offers, and records completed modules across three classes. All queries run against the InovarDB
' database through SQL.Q with named parameters. GetPesosModulosFCT returns the active weight row
' that contains an offer. When no such row exists, it instead fills in the three sibling offers
' and leaves the key at zero, which SavePesosModulosFCT then takes as a new record.
' SavePesosModulosFCT soft-deletes and replaces a stored row whose weights or mode flag changed.
' GeneratePesoModuloFCT_FCT_UFCD turns hour counts into percentage weights, and the completion
' methods soft-delete the active records of three classes before writing new ones.
Imports System.Data.SqlClient
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DALDTOs

Namespace DAL
    Partial Public Class ModuloServiceNew

#Region "Módulos/UFCD"

        ''' <summary>
        ''' Returns the weight configuration that contains FKOfertaCurricular in any of its three
        ''' year slots. When ValidarCargaHoraria is set, each year's weight is re-derived from which
        ''' FCT module that year actually distributes with hours.
        ''' </summary>
        Public Function GetPesosModulosFCT(FKOfertaCurricular As Integer, ValidarCargaHoraria As Boolean) As DTOModuloFCTPeso
            ' The three module ids come from internal codes. They are stored in the DTO and also
            ' serve as the Select Case values in the year scans below.
            Dim FCTModulo1 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4871)
            Dim FCTModulo2 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4872)
            Dim FCTModulo3 As Integer = Actualizacoes_Funcoes2.DaIDModuloPeloCodigoInterno(4873)

            ' These defaults are what the caller receives when nothing is found: zero key, zero
            ' offers, zero weights and the flag off.
            Dim DTOMFCT As New DTOModuloFCTPeso(0, 0, 0, 0, FCTModulo1, FCTModulo2, FCTModulo3, 0R, 0R, 0R, 0R, False)

            ' The offer may sit in the year 1, 2 or 3 column, so the same row is returned
            ' whichever year's offer is passed.
            Dim strSql As String = "SELECT * "
            strSql &= "FROM " & Tables.ModulosFCTPeso & " "
            strSql &= "WHERE (" & ModulosFCTPeso.DeletedOnColumn.QualifiedName & " IS NULL) AND "
            strSql &= "((" & ModulosFCTPeso.Fk_OfertaCurricular1AnoColumn.QualifiedName & " = @FKOfertaCurricular) OR "
            strSql &= "(" & ModulosFCTPeso.Fk_OfertaCurricular2AnoColumn.QualifiedName & " = @FKOfertaCurricular) OR "
            strSql &= "(" & ModulosFCTPeso.Fk_OfertaCurricular3AnoColumn.QualifiedName & " = @FKOfertaCurricular) )"

            Dim DT As DataTable = SQL.Q(BdItem.InovarDB, strSql,
                                        SQL.Parameter("FKOfertaCurricular", FKOfertaCurricular)
                                        )

            Dim Existe As Boolean = False
            ' Each row overwrites every field. With several active matches the last row wins, and
            ' since there is no ORDER BY, which row is last is not fixed.
            For Each row As DataRow In DT.Rows
                Existe = True
                DTOMFCT._PKModuloFCTPeso = DataRows.Try(row, "PK_ModuloFCTPeso")
                DTOMFCT._FKOfertaCurricularAno1 = DataRows.Try(row, "FK_OfertaCurricular1Ano")
                DTOMFCT._FKOfertaCurricularAno2 = DataRows.Try(row, "FK_OfertaCurricular2Ano")
                DTOMFCT._FKOfertaCurricularAno3 = DataRows.Try(row, "FK_OfertaCurricular3Ano")
                DTOMFCT._PesoFCTAno1 = DataRows.Try(Of Double)(row, "PesoModulo1Ano")
                DTOMFCT._PesoFCTAno2 = DataRows.Try(Of Double)(row, "PesoModulo2Ano")
                DTOMFCT._PesoFCTAno3 = DataRows.Try(Of Double)(row, "PesoModulo3Ano")
                DTOMFCT._PesoUFCD = DataRows.Try(Of Double)(row, "PesoUFCDS")
                DTOMFCT._UsaConfiguracaoPorPeso = DataRows.Try(Of Boolean)(row, "UsarConfiguracaoPorPeso")
            Next

            ' With no stored row, the key and weights stay zero, so SavePesosModulosFCT skips its
            ' change comparison and saves the object loaded with key 0.
            If Not Existe Then
                Dim Ofer As New OfertaCurricular(FKOfertaCurricular)
                Dim Tur As New Turma(Ofer.Fk_Turma)

                ' Finds the offers of discipline 323 in every class that shares this class's
                ' NumeroOfertaCurso. Ordering by year lets row 0, 1 and 2 map to years 1, 2 and 3.
                strSql = "SELECT " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " "
                strSql &= "FROM " & Tables.OfertaCurricular & " INNER JOIN "
                strSql &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
                strSql &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
                strSql &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " "
                strSql &= "WHERE (" & Turma.NumeroOfertaCursoColumn.QualifiedName & " = @TNumeroOfertaCurso) AND (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = 323) "
                strSql &= "ORDER BY " & DistribuicaoCurricular.AnoColumn.QualifiedName & " "

                DT = SQL.Q(BdItem.InovarDB, strSql,
                           SQL.Parameter("TNumeroOfertaCurso", Tur.NumeroOfertaCurso)
                           )

                ' Only exactly three offers fill the slots. If only two are found, for example,
                ' all three year offers stay at 0.
                If DT.Rows.Count = 3 Then
                    DTOMFCT._FKOfertaCurricularAno1 = DataRows.Try(DT.Rows(0), "Pk_OfertaCurricular")
                    DTOMFCT._FKOfertaCurricularAno2 = DataRows.Try(DT.Rows(1), "Pk_OfertaCurricular")
                    DTOMFCT._FKOfertaCurricularAno3 = DataRows.Try(DT.Rows(2), "Pk_OfertaCurricular")
                End If

            Else '.............................................................................
                'Validar carga horária
                If ValidarCargaHoraria Then
                    ' Returns one row per module distribution of the three year offers, with the
                    ' offer hours, the module hours and the year. The year scans below filter on
                    ' the Ano column of this result.
                    strSql = "SELECT " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & ", "
                    strSql &= OfertaCurricular.CargaHorariaColumn.QualifiedName & " AS HorasOferta, " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & ", "
                    strSql &= DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " as HorasModulo, " & DistribuicaoCurricular.AnoColumn.QualifiedName & " "
                    strSql &= "FROM " & Tables.OfertaCurricular & " inner join " & Tables.DistribuicaoModulo & " on "
                    strSql &= OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " = " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
                    strSql &= Tables.DistribuicaoCurricular & " on " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " = " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " "
                    strSql &= "where (" & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " in (@FKOfertaAno1, @FKOfertaAno2, @FKOfertaAno3)) "

                    DT = SQL.Q(BdItem.InovarDB, strSql,
                               SQL.Parameter("FKOfertaAno1", DTOMFCT._FKOfertaCurricularAno1),
                               SQL.Parameter("FKOfertaAno2", DTOMFCT._FKOfertaCurricularAno2),
                               SQL.Parameter("FKOfertaAno3", DTOMFCT._FKOfertaCurricularAno3)
                               )

                    ' A year keeps weight 0 unless one of the FCT modules is distributed in it
                    ' with nonzero hours.
                    Dim HorasAnoFCT1 As Double = 0
                    Dim HorasAnoFCT2 As Double = 0
                    Dim HorasAnoFCT3 As Double = 0

                    Dim DRs() As DataRow
                    Dim FKMFCT As Integer

                    ' Rows are sorted by module id descending, and the first row whose module is
                    ' an FCT module decides the weight; Exit For leaves the For Each, not just the
                    ' Select. The weight taken belongs to that module's slot, not the year's: if
                    ' year 3 only has FCTModulo2 with hours, HorasAnoFCT3 gets _PesoFCTAno2.
                    DRs = DT.Select("Ano = 3 AND HorasModulo <> 0", "FK_ModuloCurricular DESC")
                    For Each DR In DRs
                        FKMFCT = DataRows.Try(DR, "FK_ModuloCurricular")
                        Select Case FKMFCT
                            Case FCTModulo3
                                HorasAnoFCT3 = DTOMFCT._PesoFCTAno3
                                Exit For
                            Case FCTModulo2
                                HorasAnoFCT3 = DTOMFCT._PesoFCTAno2
                                Exit For
                            Case FCTModulo1
                                HorasAnoFCT3 = DTOMFCT._PesoFCTAno1
                                Exit For
                        End Select
                    Next

                    ' Same scan for year 2. Finding FCTModulo3 there, for example, gives year 2
                    ' the stored year 3 weight.
                    DRs = DT.Select("Ano = 2 AND HorasModulo <> 0", "FK_ModuloCurricular DESC")
                    For Each DR In DRs
                        FKMFCT = DataRows.Try(DR, "FK_ModuloCurricular")
                        Select Case FKMFCT
                            Case FCTModulo3
                                HorasAnoFCT2 = DTOMFCT._PesoFCTAno3
                                Exit For
                            Case FCTModulo2
                                HorasAnoFCT2 = DTOMFCT._PesoFCTAno2
                                Exit For
                            Case FCTModulo1
                                HorasAnoFCT2 = DTOMFCT._PesoFCTAno1
                                Exit For
                        End Select
                    Next

                    ' Same scan for year 1, with the same module-to-weight mapping.
                    DRs = DT.Select("Ano = 1 AND HorasModulo <> 0", "FK_ModuloCurricular DESC")
                    For Each DR In DRs
                        FKMFCT = DataRows.Try(DR, "FK_ModuloCurricular")
                        Select Case FKMFCT
                            Case FCTModulo3
                                HorasAnoFCT1 = DTOMFCT._PesoFCTAno3
                                Exit For
                            Case FCTModulo2
                                HorasAnoFCT1 = DTOMFCT._PesoFCTAno2
                                Exit For
                            Case FCTModulo1
                                HorasAnoFCT1 = DTOMFCT._PesoFCTAno1
                                Exit For
                        End Select
                    Next

                    ' Only the returned DTO changes; the stored weight row is left as it was.
                    DTOMFCT._PesoFCTAno1 = HorasAnoFCT1
                    DTOMFCT._PesoFCTAno2 = HorasAnoFCT2
                    DTOMFCT._PesoFCTAno3 = HorasAnoFCT3
                End If
            End If
            Return DTOMFCT
        End Function

        ''' <summary>
        ''' The DTO's key selects which stored row is compared against and possibly replaced.
        ''' </summary>
        Public Sub SavePesosModulosFCT(Dto As DTOModuloFCTPeso, UtilizadorLOG As String)
            Dim MFCT As New ModulosFCTPeso(Dto._PKModuloFCTPeso)

            ' The comparison runs only for an existing row and uses exact Double equality, so any
            ' difference in a weight counts as a change.
            If Dto._PKModuloFCTPeso <> 0 Then
                If Not (MFCT.PesoModulo1Ano = Dto._PesoFCTAno1 AndAlso
                MFCT.PesoModulo2Ano = Dto._PesoFCTAno2 AndAlso
                MFCT.PesoModulo3Ano = Dto._PesoFCTAno3 AndAlso
                MFCT.PesoUFCDS = Dto._PesoUFCD) OrElse
                Not (MFCT.UsarConfiguracaoPorPeso = Dto._UsaConfiguracaoPorPeso) Then
                    'Peso ou configuração alterados, tem que se apagar logicamente e gravar novo registo
                    MFCT.DeletedOn = Date.Now
                    ' The old row is marked deleted rather than removed. The fresh instance
                    ' created next is then filled and saved as a separate row.
                    MFCT.DeletedBy = UtilizadorLOG
                    MFCT.Save(UtilizadorLOG)
                    '...............................................................
                    MFCT = New ModulosFCTPeso(0)
                End If
            End If

            ' When nothing changed, these assignments go to the loaded row itself, so a change in
            ' the offer keys alone is saved in place.
            MFCT.Fk_OfertaCurricular1Ano = Dto._FKOfertaCurricularAno1
            MFCT.Fk_OfertaCurricular2Ano = Dto._FKOfertaCurricularAno2
            MFCT.Fk_OfertaCurricular3Ano = Dto._FKOfertaCurricularAno3

            MFCT.PesoModulo1Ano = Dto._PesoFCTAno1
            MFCT.PesoModulo2Ano = Dto._PesoFCTAno2
            MFCT.PesoModulo3Ano = Dto._PesoFCTAno3
            MFCT.PesoUFCDS = Dto._PesoUFCD

            MFCT.UsarConfiguracaoPorPeso = Dto._UsaConfiguracaoPorPeso

            MFCT.Save(UtilizadorLOG)

            Return
        End Sub

        ''' <summary>
        ''' Worked example with FCT hours 40, 60, 100 and UFCD 200. UFCD gets round(200/400*100) =
        ''' 50%, leaving 50% for FCT, which splits into 40/200*50 = 10, 60/200*50 = 15, and a
        ''' remainder of 25 for year 3.
        ''' </summary>
        Public Shared Function GeneratePesoModuloFCT_FCT_UFCD(horasFCT1 As Integer, horasFCT2 As Integer, horasFCT3 As Integer, horasUFCD As Integer) As Tuple(Of Decimal, Decimal, Decimal, Integer)
            Dim horasFCT As Integer = horasFCT1 + horasFCT2 + horasFCT3
            Dim totalHoras As Integer = horasFCT + horasUFCD

            Dim percentagemUFCD As Integer = 0
            ' The Decimal conversion avoids integer division. Math.Round on a Decimal rounds
            ' halves to even, so 12.5 becomes 12. With zero total hours the value stays 0 and FCT
            ' gets 100%.
            If totalHoras <> 0 Then percentagemUFCD = Convert.ToInt32(Math.Round(CDec(horasUFCD) / totalHoras * 100, 0))

            Dim percentagemFCT As Integer = 100 - percentagemUFCD
            Dim pesoFCTAno1, pesoFCTAno2, pesoFCTAno3 As Decimal
            pesoFCTAno1 = 0
            pesoFCTAno2 = 0
            ' This guard avoids dividing by zero hours. When it is skipped, years 1 and 2 stay at
            ' 0.
            If horasFCT <> 0 AndAlso percentagemFCT <> 0 Then
                pesoFCTAno1 = Math.Round(CDec(horasFCT1) / horasFCT * percentagemFCT, 2)
                pesoFCTAno2 = Math.Round(CDec(horasFCT2) / horasFCT * percentagemFCT, 2)
            End If
            ' Year 3 takes the remainder, so the three weights always sum exactly to
            ' percentagemFCT. Hours 10, 10, 10 with no UFCD give 33.33, 33.33 and 33.34. With all
            ' hours at zero, year 3 gets the full 100.
            pesoFCTAno3 = percentagemFCT - pesoFCTAno1 - pesoFCTAno2

            Return Tuple.Create(pesoFCTAno1, pesoFCTAno2, pesoFCTAno3, percentagemUFCD)
        End Function

        ''' <summary>
        ''' Devolve lista com as ligações módulo-dístribuicaoModulo das três turmas
        ''' </summary>
        ''' <param name="idTurma1"></param>
        ''' <param name="idTurma2"></param>
        ''' <param name="idTurma3"></param>
        ''' <returns></returns>
        Public Shared Function GetModulosConcluidosTurmas(idTurma1 As Integer, idTurma2 As Integer, idTurma3 As Integer) As List(Of DALDTOs.DTOModuloConcluido)
            ' Only rows with a completion date that are not soft-deleted count as completed.
            Dim strSql As String = "SELECT " & ModuloConcluido.Fk_ModuloColumn.QualifiedName & ", " & ModuloConcluido.Fk_DistribuicaoModuloColumn.QualifiedName & " "
            strSql &= "FROM " & Tables.ModuloConcluido & " "
            strSql &= "WHERE (" & ModuloConcluido.Fk_TurmaColumn.QualifiedName & " IN (@FKTurma1, @FKTurma2, @FKTurma3)) AND (NOT " & ModuloConcluido.DataConcluidoColumn.QualifiedName & " IS NULL) "
            strSql &= " AND (" & ModuloConcluido.DeletedOnColumn.QualifiedName & " IS NULL) "

            Dim lstmodulosAConcluir = SQL.Q(BdItem.InovarDB, strSql,
                                            SQL.Parameter("FKTurma1", idTurma1),
                                            SQL.Parameter("FKTurma2", idTurma2),
                                            SQL.Parameter("FKTurma3", idTurma3)).ToTypedList(Of DTOModuloConcluido)()

            ' Falls back to an empty list if the typed conversion yields Nothing, so callers can
            ' iterate without a null check.
            Return If(lstmodulosAConcluir, New List(Of DTOModuloConcluido)())


        End Function

        ''' <summary>
        ''' DicModulos is keyed by module distribution id. Each value holds the completion date and
        ''' the module ids of the three classes, in the same order as FKTurma1 to FKTurma3.
        ''' </summary>
        Public Sub SaveModulosConcluidos_V2(FKEscola As Integer, FKTurma1 As Integer, FKTurma2 As Integer, FKTurma3 As Integer, FKDisciplina As Integer, FKComponenteFormacao As Integer, DicModulos As Dictionary(Of Integer, Tuple(Of Date, List(Of Integer))), UtilizadorLOG As String)

            ' Selects every active record of the three classes for this discipline and training
            ' component. FKEscola is not part of this filter.
            Dim strSql As String = "SELECT " & ModuloConcluido.Pk_ModuloConcluidoColumn.QualifiedName & " "
            strSql &= "FROM " & Tables.ModuloConcluido & " "
            strSql &= "WHERE (" & ModuloConcluido.Fk_TurmaColumn.QualifiedName & " IN (@FKTurma1, @FKTurma2, @FKTurma3)) AND ("
            strSql &= ModuloConcluido.Fk_DisciplinaColumn.QualifiedName & " = @FKDisciplina) AND (" & ModuloConcluido.Fk_ComponenteFormacaoColumn.QualifiedName & " = @FKComponenteFormacao) "
            strSql &= " AND (" & ModuloConcluido.DeletedOnColumn.QualifiedName & " IS NULL) "

            Dim DT As DataTable = SQL.Q(BdItem.InovarDB, strSql,
                        SQL.Parameter("FKDisciplina", FKDisciplina),
                        SQL.Parameter("FKComponenteFormacao", FKComponenteFormacao),
                        SQL.Parameter("FKTurma1", FKTurma1),
                        SQL.Parameter("FKTurma2", FKTurma2),
                        SQL.Parameter("FKTurma3", FKTurma3)
                        )

            For Each row As DataRow In DT.Rows

                Dim FKModuloConcluido As Integer = DataRows.Try(row, "Pk_ModuloConcluido")
                Dim RegsModulo As New ModuloConcluido(FKModuloConcluido)

                ' Rows come straight from the query above. A record that loads as new is left
                ' untouched.
                If RegsModulo.IsNew Then
                Else
                    'Remove anterior ligação
                    RegsModulo.DeletedOn = Date.Now
                    RegsModulo.DeletedBy = UtilizadorLOG
                    RegsModulo.Save(UtilizadorLOG)
                End If

            Next

            ' Each key writes three rows, one per class. Item2 must have at least three entries,
            ' or indexing throws after the soft deletes above have already been saved.
            For Each iddistModulo As Integer In DicModulos.Keys
                SaveModuloConcluido(FKEscola, FKTurma1, FKDisciplina, FKComponenteFormacao, DicModulos(iddistModulo).Item2(0), iddistModulo, DicModulos(iddistModulo).Item1, UtilizadorLOG)
                SaveModuloConcluido(FKEscola, FKTurma2, FKDisciplina, FKComponenteFormacao, DicModulos(iddistModulo).Item2(1), iddistModulo, DicModulos(iddistModulo).Item1, UtilizadorLOG)
                SaveModuloConcluido(FKEscola, FKTurma3, FKDisciplina, FKComponenteFormacao, DicModulos(iddistModulo).Item2(2), iddistModulo, DicModulos(iddistModulo).Item1, UtilizadorLOG)

            Next

        End Sub

        ''' <summary>
        ''' Writes one completion row: the module of one class, tied to its module distribution.
        ''' </summary>
        Private Sub SaveModuloConcluido(FKEscola As Integer, FKTurma As Integer, FKDisciplina As Integer, FKComponenteFormacao As Integer, FKModulo As Integer, FKDistribuicaoModulo As Integer, DataConcluido As Date, UtilizadorLOG As String)
            Dim Regs As New ModuloConcluido()
            Regs.Fk_Escola = FKEscola
            Regs.Fk_Turma = FKTurma
            Regs.Fk_Disciplina = FKDisciplina
            Regs.Fk_ComponenteFormacao = FKComponenteFormacao
            Regs.Fk_Modulo = FKModulo
            Regs.Fk_DistribuicaoModulo = FKDistribuicaoModulo
            Regs.DataConcluido = DataConcluido
            Regs.Save(UtilizadorLOG)
        End Sub

        Public Sub RemoveRegistosDuplicadosAvaliacoes_MesmoAluno(DT As DataTable)

            Dim lstduplicados As New List(Of DataRow)

            ' Rows with Situacao 'X' are always kept. Only the other rows are candidates for
            ' removal.
            Dim dras() As DataRow = DT.Select("Situacao <> 'X'")
            For Each r In dras
                Dim IDAluno As Integer = DataRows.Try(r, "FK_Aluno")
                ' A non-X row is dropped when the same student also has an 'X' row in the table.
                If DT.Select("FK_Aluno = " & IDAluno & " AND Situacao = 'X'").Length > 0 Then
                    lstduplicados.Add(r)
                End If
            Next

            ' Removal is done after the scan, so the rows being searched are not changed during
            ' the search.
            For Each r In lstduplicados
                DT.Rows.Remove(r)
            Next

            ' This commits every pending change in the table, not just the removals, so callers
            ' lose any earlier RowState information.
            DT.AcceptChanges()

            Return

        End Sub

#End Region

    End Class

End Namespace
