' Reads, saves and deletes two kinds of per-enrollment records, corrective measures and recovery
' exams, each tied to a curricular matrix entry and through it to a subject. The reading methods
' query the database through SubSonic. They fill in each enrollment's class from a dictionary
' built by TurmaService, and map every row into a DTO. GetMedidasCorretivasRecuperacao has two
' overloads: one queries both tables itself and can also sum the hours recovered for each record,
' while the other reuses the two per-type list methods and sorts the merged result. The save
' methods take DTO lists and write each entry as a record, skipping entries that have no matrix
' key.
Imports GalmelioMais.Core.Extensions.Data
Imports SubSonic
Imports BriteRix.DALDTOs
Imports GalmelioServices

Namespace DAL
    Partial Public Class EstatutoAlunoService


#Region "Medidas Corretivas / Recuperação - Junção"

        ''' <summary>
        ''' Devolve a lista das medidas corretivas e Recuperação juntas 
        ''' </summary>
        Public Function GetMedidasCorretivasRecuperacao(ListaPKMatriculas As List(Of Integer), Optional IncluiHorasRecuperadas As Boolean = False) As List(Of DTOMedidasCorretivasRecuperacao)
            ' Corrective-measure entries are added first, ascending by date, then recovery-exam
            ' entries, ascending by date. The combined list is not sorted again, so callers get
            ' two date-ordered blocks rather than one.
            Dim Lista As New List(Of DTOMedidasCorretivasRecuperacao)
            ' This instance is used only for the TryGetValue reads with fallbacks; the other
            ' UtilService helpers are called on the type itself.
            Dim uService As New UtilService
            Dim tService As New TurmaService

            ' Maps enrollment key to class key for the enrollments passed in; an enrollment
            ' missing from it gets class 0 in the loops below. Both queries that follow inner-join
            ' the matrix and subject tables, so a record whose matrix or subject row does not
            ' match is left out.
            Dim DictMatriculaTurma As Dictionary(Of Integer, Integer) = tService.DaIDTurmaPelaMatricula(ListaPKMatriculas)
            ''MEDIDAS CORRETIVAS
            Dim dtMedidasC As DataTable = DB.Select(EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.Data,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.Modalidade,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.Avaliacao,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.FaltasJustificadasRecupera,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.FaltasInJustificadasRecupera,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.Fk_MatrizCurricular,
                                                    Disciplina.Columns.NomeExtenso,
                                                    Disciplina.Columns.Pk_Disciplina,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula) _
            .From(EstatutoAlunoMedidasCorrectiva.Schema).InnerJoin(
            MatrizCurricular.Pk_MatrizCurricularColumn,
            EstatutoAlunoMedidasCorrectiva.Fk_MatrizCurricularColumn) _
            .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
            .Where(EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula).In(ListaPKMatriculas) _
            .OrderAsc(EstatutoAlunoMedidasCorrectiva.Columns.Data) _
                .ExecuteDataSet().Tables(0)

            ''MEDIDAS DE RECUPERAÇÃO
            Dim dtMedidasR As DataTable = DB.Select(EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao,
                                                EstatutoAlunoProvasRecuperacao.Columns.Data,
                                                EstatutoAlunoProvasRecuperacao.Columns.Modalidade,
                                                EstatutoAlunoProvasRecuperacao.Columns.Avaliacao,
                                                EstatutoAlunoProvasRecuperacao.Columns.FaltasJustificadasRecupera,
                                                EstatutoAlunoProvasRecuperacao.Columns.FaltasInJustificadasRecupera,
                                                EstatutoAlunoProvasRecuperacao.Columns.Fk_MatrizCurricular,
                                                Disciplina.Columns.NomeExtenso,
                                                Disciplina.Columns.Pk_Disciplina,
                                                EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula) _
            .From(EstatutoAlunoProvasRecuperacao.Schema).InnerJoin(
            MatrizCurricular.Pk_MatrizCurricularColumn,
            EstatutoAlunoProvasRecuperacao.Fk_MatrizCurricularColumn) _
            .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
            .Where(EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula).In(ListaPKMatriculas) _
            .OrderAsc(EstatutoAlunoProvasRecuperacao.Columns.Data) _
                .ExecuteDataSet().Tables(0)

            ' Stays an empty table with no columns unless recovered hours are requested and at
            ' least one record of either kind was found. The loops only call Select on it when
            ' IncluiHorasRecuperadas is True, and when both lists are empty there are no rows to
            ' loop over.
            Dim dtEstatutoAlunoSumarioRecupera As New DataTable
            If IncluiHorasRecuperadas Then
                ' Distinct keys of the corrective measures just read; with the recovery-exam keys
                ' they limit the hours query to summary rows tied to the records found.
                Dim listaIDMedCorretivas As List(Of Integer) = dtMedidasC.Distinct(EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas)
                Dim listaIDProvasRecup As List(Of Integer) = dtMedidasR.Distinct(EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao)

                ' The hours query is skipped when neither kind of record was found, leaving the
                ' empty table in place.
                If listaIDMedCorretivas.Any OrElse listaIDProvasRecup.Any Then
                    ' When only one list is empty, -99 is added to it so its IN clause still has a
                    ' value. The two conditions are joined by OR, so the other list decides which
                    ' rows come back.
                    If Not listaIDMedCorretivas.Any Then listaIDMedCorretivas.Add(-99)
                    If Not listaIDProvasRecup.Any Then listaIDProvasRecup.Add(-99)
                    ' Fetches each summary-recovery row linked to one of the found records, with
                    ' the fault type and the start and end times of its joined time slot. Those
                    ' times are what the loops turn into hour totals.
                    dtEstatutoAlunoSumarioRecupera = DB.Select(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva, EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao,
                                                   TempoTipoFaltum.Columns.Fk_TipoFalta,
                                                   TempoTipoFaltum.Columns.HoraInicio,
                                                   TempoTipoFaltum.Columns.HoraTermo
                                                   ).From(EstatutoAlunoSumarioRecupera.Schema) _
                                                           .InnerJoin(TempoTipoFaltum.Pk_TempoTipoFaltaColumn, EstatutoAlunoSumarioRecupera.Fk_TempoTipoFaltaColumn) _
                                                           .Where(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva).In(listaIDMedCorretivas) _
                                                           .Or(EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao).In(listaIDProvasRecup) _
                                              .ExecuteDataSet().Tables(0)
                End If
            End If

            ' Builds one DTO per corrective measure. Each field is read through a helper given a
            ' fallback value: 0, an empty string or, for the date, 1900-01-01 as a short date
            ' string.
            For Each Row As DataRow In dtMedidasC.Rows
                Dim ID As Integer = Row.Try("Pk_EstatutoAlunoMedidasCorrectivas", 0)
                ' ADO.NET looks up columns by name without regard to case, so "FK_Matricula" finds
                ' the Fk_Matricula column selected above. The same holds for the other differently
                ' cased names in these reads.
                Dim IDMatricula As Integer = uService.TryGetValue(Of Integer)(Row("FK_Matricula"), 0)
                ' The date is kept as a string here and passed through CDateMinha when the DTO is
                ' built, which turns it back into a short date string.
                Dim Data As String = uService.TryGetValue(Of String)(Row("Data"), New Date(1900, 1, 1).ToShortDateString)
                Dim IDMatrizCurricular As Integer = uService.TryGetValue(Of Integer)(Row("FK_MatrizCurricular"), 0)
                Dim IDDisciplina As Integer = uService.TryGetValue(Of Integer)(Row("PK_Disciplina"), 0)
                Dim NomeDisciplina As String = uService.TryGetValue(Of String)(Row("NomeExtenso"), "")
                Dim Modalidade As String = uService.TryGetValue(Of String)(Row("Modalidade"), "")
                Dim Avaliacao As String = uService.TryGetValue(Of String)(Row("Avaliacao"), "")
                Dim FaltasJustifRecupera As Integer = uService.TryGetValue(Of Integer)(Row("FaltasJustificadasRecupera"), 0)
                ' Finds the FaltasInJustificadasRecupera column through the same case-insensitive
                ' lookup.
                Dim FaltasInjustifRecupera As Integer = uService.TryGetValue(Of Integer)(Row("FaltasInjustificadasRecupera"), 0)

                Dim HorasRecuperadasInjust As New TimeSpan
                Dim HorasRecuperadasJust As New TimeSpan
                Dim IDTurma As Integer = 0
                ' An enrollment with no entry in the dictionary keeps class 0.
                If DictMatriculaTurma.ContainsKey(IDMatricula) Then IDTurma = DictMatriculaTurma(IDMatricula)
                If IncluiHorasRecuperadas Then
                    ' Picks the summary rows of this corrective measure whose fault type is 1 or
                    ' 4; rows of other types add no hours. With no matches, both totals stay at a
                    ' zero TimeSpan.
                    Dim dataRows As DataRow() = dtEstatutoAlunoSumarioRecupera.Select(EstatutoAlunoSumarioRecupera.Columns.Fk_MediaCorretiva & " = " & ID & " AND " & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN (1, 4)")
                    ' Each row adds the result of CalculaDiferencaEntreHoras for its start and end
                    ' times, with "00:00" used for a missing value. The row goes into one of the
                    ' two totals according to whether its type equals TipoFaltaEnum.INJUSTIFICADA.
                    For Each dt As DataRow In dataRows
                        If dt.Try(TempoTipoFaltum.Columns.Fk_TipoFalta, 0) = TipoFaltaEnum.INJUSTIFICADA Then
                            HorasRecuperadasJust = HorasRecuperadasJust + UtilService.CalculaDiferencaEntreHoras(dt.Try(Of String)(TempoTipoFaltum.Columns.HoraInicio, "00:00"), dt.Try(Of String)(TempoTipoFaltum.Columns.HoraTermo, "00:00"))
                        Else
                            HorasRecuperadasInjust = HorasRecuperadasInjust + UtilService.CalculaDiferencaEntreHoras(dt.Try(Of String)(TempoTipoFaltum.Columns.HoraInicio, "00:00"), dt.Try(Of String)(TempoTipoFaltum.Columns.HoraTermo, "00:00"))
                        End If
                    Next
                End If
                ' "MC" tags the entry as a corrective measure. In this overload the fourth
                ' argument is False and the label text is empty. The hour totals are zero when
                ' hours were not requested.
                Lista.Add(New DTOMedidasCorretivasRecuperacao(ID, IDMatricula, IDTurma, False, "MC", "", UtilService.CDateMinha(Data).ToShortDateString, IDMatrizCurricular, IDDisciplina, NomeDisciplina, Modalidade, Avaliacao, FaltasJustifRecupera, FaltasInjustifRecupera, HorasRecuperadasInjust, HorasRecuperadasJust))
            Next

            ' Same mapping for recovery exams, tagged "MR"; their hours are matched through
            ' Fk_MedidaRecuperacao instead of Fk_MediaCorretiva.
            For Each Row As DataRow In dtMedidasR.Rows
                ' Key column of the recovery-exam table; the remaining reads mirror the
                ' corrective-measure loop, including its fallbacks.
                Dim ID As Integer = Row.Try("Pk_EstatutoAlunoProvasRecuperacao", 0)
                Dim IDMatricula As Integer = uService.TryGetValue(Of Integer)(Row("FK_Matricula"), 0)
                Dim Data As String = uService.TryGetValue(Of String)(Row("Data"), New Date(1900, 1, 1).ToShortDateString)
                Dim IDMatrizCurricular As Integer = uService.TryGetValue(Of Integer)(Row("FK_MatrizCurricular"), 0)
                Dim IDDisciplina As Integer = uService.TryGetValue(Of Integer)(Row("PK_Disciplina"), 0)
                Dim NomeDisciplina As String = uService.TryGetValue(Of String)(Row("NomeExtenso"), "")
                Dim Modalidade As String = uService.TryGetValue(Of String)(Row("Modalidade"), "")
                Dim Avaliacao As String = uService.TryGetValue(Of String)(Row("Avaliacao"), "")
                Dim FaltasJustifRecupera As Integer = uService.TryGetValue(Of Integer)(Row("FaltasJustificadasRecupera"), 0)
                Dim FaltasInjustifRecupera As Integer = uService.TryGetValue(Of Integer)(Row("FaltasInjustificadasRecupera"), 0)

                Dim HorasRecuperadasInjust As New TimeSpan
                Dim HorasRecuperadasJust As New TimeSpan
                Dim IDTurma As Integer = 0
                ' Same class lookup; an enrollment missing from the dictionary gives 0.
                If DictMatriculaTurma.ContainsKey(IDMatricula) Then IDTurma = DictMatriculaTurma(IDMatricula)

                If IncluiHorasRecuperadas Then
                    ' Only summary rows that point at this exam through Fk_MedidaRecuperacao and
                    ' have fault type 1 or 4 are summed.
                    Dim dataRows As DataRow() = dtEstatutoAlunoSumarioRecupera.Select(EstatutoAlunoSumarioRecupera.Columns.Fk_MedidaRecuperacao & " = " & ID & " AND " & TempoTipoFaltum.Columns.Fk_TipoFalta & " IN (1, 4)")
                    For Each dt As DataRow In dataRows
                        If dt.Try(TempoTipoFaltum.Columns.Fk_TipoFalta, 0) = TipoFaltaEnum.INJUSTIFICADA Then
                            HorasRecuperadasJust = HorasRecuperadasJust + UtilService.CalculaDiferencaEntreHoras(dt.Try(Of String)(TempoTipoFaltum.Columns.HoraInicio, "00:00"), dt.Try(Of String)(TempoTipoFaltum.Columns.HoraTermo, "00:00"))
                        Else
                            HorasRecuperadasInjust = HorasRecuperadasInjust + UtilService.CalculaDiferencaEntreHoras(dt.Try(Of String)(TempoTipoFaltum.Columns.HoraInicio, "00:00"), dt.Try(Of String)(TempoTipoFaltum.Columns.HoraTermo, "00:00"))
                        End If
                    Next
                End If
                ' Appended after all corrective measures, so an exam never comes before a measure
                ' in the returned list, whatever their dates.
                Lista.Add(New DTOMedidasCorretivasRecuperacao(ID, IDMatricula, IDTurma, False, "MR", "", UtilService.CDateMinha(Data).ToShortDateString, IDMatrizCurricular, IDDisciplina, NomeDisciplina, Modalidade, Avaliacao, FaltasJustifRecupera, FaltasInjustifRecupera, HorasRecuperadasInjust, HorasRecuperadasJust))
            Next


            ' Empty when no record matched the given enrollments.
            Return Lista
        End Function

        ''' <summary>
        ''' Builds the combined list from the two per-type list methods instead of querying
        ''' directly. It can filter by matrix entry, uses the DTO constructor without hour totals,
        ''' and returns one list ordered by ComparadorDTOMedidasCorretivas.
        ''' </summary>
        Public Function GetMedidasCorretivasRecuperacao(IDMatricula As Integer,
                                                        IDMatriz As Integer,
                                                        Matriculas3Anos As Boolean) As List(Of DTOMedidasCorretivasRecuperacao)
            Dim Lista As New List(Of DTOMedidasCorretivasRecuperacao)
            ' By default only the given enrollment is searched. When Matriculas3Anos is True the
            ' list is replaced by what getPKsMatricula3Anos returns, so the given key counts only
            ' if that result contains it.
            Dim ListaPksMatricula As List(Of Integer) = {IDMatricula}.ToList
            If Matriculas3Anos Then
                Dim mService As New MatriculaService
                ListaPksMatricula = mService.getPKsMatricula3Anos(IDMatricula)
            End If
            ' IDMatriz 0 means no matrix filter in the list methods; any other value keeps only
            ' records of that matrix entry.
            For Each Row As DTOEstatoAlunoMedidasCorr In DaListaEstatutoAlunoMedidasCorrectDisciplina(ListaPksMatricula, IDMatriz)
                ' Corrective measures get True as the fourth argument and the label "Medida
                ' Corretiva"; the recovery exams below get False and "Medida Recuperação".
                Lista.Add(New DTOMedidasCorretivasRecuperacao(Row.PK_EstatutoAlunoMedidasCorrectivas, Row.FK_Matricula, Row.FK_Turma, True, "MC", "Medida Corretiva", Row.Data_Medida, Row.FK_MatrizCurricular, Row.FK_Disciplina, Row.Nome_Disciplina, Row.Descricao_Modalidade, Row.Descricao_Avaliacao, Row.RecupFaltas_Justificadas, Row.RecupFaltas_Injust))
            Next
            For Each Row As DTOEstatutoAlunoProvaRecup In DaListaEstatutoAlunoProvasRecupDisciplina(ListaPksMatricula, IDMatriz)
                Lista.Add(New DTOMedidasCorretivasRecuperacao(Row.PK_EstatutoAlunoProvaRecuperacao, Row.FK_Matricula, Row.FK_Turma, False, "MR", "Medida Recuperação", Row.Data_Medida, Row.FK_MatrizCurricular, Row.FK_Disciplina, Row.Nome_Disciplina, Row.Descricao_Modalidade, Row.Descricao_Avaliacao, Row.Faltas_Justificadas, Row.Faltas_Injustificadas))
            Next
            ' Each per-type list comes back newest first. Sorting here merges them into the single
            ' order the comparer defines.
            Lista.Sort(New ComparadorDTOMedidasCorretivas)
            Return Lista
        End Function
#End Region

#Region "Medidas Corretivas"

        ''' <summary>
        ''' Returns corrective measures for the given enrollments, newest date first from the query.
        ''' IDMatriz 0 returns all of them; any other value keeps only rows whose
        ''' FK_MatrizCurricular equals it.
        ''' </summary>
        Public Function DaListaEstatutoAlunoMedidasCorrectDisciplina(LpksMatric As List(Of Integer), IDMatriz As Integer) As List(Of DTOEstatoAlunoMedidasCorr)
            Dim Lista As New List(Of DTOEstatoAlunoMedidasCorr)
            Dim tService As New TurmaService

            ' Enrollment-to-class map used to fill each DTO's class, or 0 when the enrollment is
            ' absent.
            Dim DictMatriculaTurma As Dictionary(Of Integer, Integer) = tService.DaIDTurmaPelaMatricula(LpksMatric)
            Dim ds As DataSet = DB.Select(EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.Data,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.Modalidade,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.Avaliacao,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.FaltasJustificadasRecupera,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.FaltasInJustificadasRecupera,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.Fk_MatrizCurricular,
                                                    Disciplina.Columns.NomeExtenso,
                                                    Disciplina.Columns.Pk_Disciplina,
                                                    EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula) _
            .From(EstatutoAlunoMedidasCorrectiva.Schema).InnerJoin(
            MatrizCurricular.Pk_MatrizCurricularColumn,
            EstatutoAlunoMedidasCorrectiva.Fk_MatrizCurricularColumn) _
            .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
            .Where(EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula).In(LpksMatric) _
            .OrderDesc(EstatutoAlunoMedidasCorrectiva.Columns.Data) _
                .ExecuteDataSet()
            ' Zero selects every matrix entry. The query itself never filters by matrix; filtering
            ' happens on the loaded table.
            If IDMatriz = 0 Then
                For Each Row As DataRow In ds.Tables(0).Rows
                    Dim IDTurma As Integer = 0
                    Dim IDAluno As Integer = Row.Try("FK_Matricula", 0)
                    If DictMatriculaTurma.ContainsKey(IDAluno) Then IDTurma = DictMatriculaTurma(IDAluno)
                    ' Column values go straight to the DTO constructor. Unlike the reads in
                    ' GetMedidasCorretivasRecuperacao, no fallback is applied except for the
                    ' enrollment key.
                    Lista.Add(New DTOEstatoAlunoMedidasCorr(Row("Pk_EstatutoAlunoMedidasCorrectivas"), IDAluno, IDTurma, Row("Data"), Row("FK_MatrizCurricular"), Row("PK_Disciplina"), Row("NomeExtenso"), Row("Modalidade"), Row("Avaliacao"), Row("FaltasJustificadasRecupera"), Row("FaltasInJustificadasRecupera")))
                Next
            Else
                ' DataTable.Select with a filter built from the integer key. It runs in memory
                ' over rows already fetched for every matrix entry.
                For Each Row As DataRow In ds.Tables(0).Select("FK_MatrizCurricular = " & IDMatriz & "")
                    Dim IDTurma As Integer = 0
                    Dim IDAluno As Integer = Row.Try("FK_Matricula", 0)
                    If DictMatriculaTurma.ContainsKey(IDAluno) Then IDTurma = DictMatriculaTurma(IDAluno)
                    Lista.Add(New DTOEstatoAlunoMedidasCorr(Row("Pk_EstatutoAlunoMedidasCorrectivas"), IDAluno, IDTurma, Row("Data"), Row("FK_MatrizCurricular"), Row("PK_Disciplina"), Row("NomeExtenso"), Row("Modalidade"), Row("Avaliacao"), Row("FaltasJustificadasRecupera"), Row("FaltasInJustificadasRecupera")))
                Next
            End If

            ' Empty when no record matches the enrollments and matrix filter.
            Return Lista
        End Function

        ''' <summary>
        ''' Saves each DTO in list order. The key returned for each item is discarded, and an item
        ''' with matrix key 0 is skipped without notice.
        ''' </summary>
        Public Sub GravaEstatutoAlunoMedidasCorrectivas(Lista As List(Of DTOEstatoAlunoMedidasCorr), UtilizadorLOG As String)
            For Each r As DTOEstatoAlunoMedidasCorr In Lista
                SaveEstatutoAlunoMedidasCorretivas(r, UtilizadorLOG)
            Next
        End Sub

        ''' <summary>
        ''' Returns 0 without writing when the DTO has no matrix key. Otherwise it fills the record
        ''' from the DTO, saves it under the given user name and returns its key.
        ''' </summary>
        Private Function SaveEstatutoAlunoMedidasCorretivas(r As DTOEstatoAlunoMedidasCorr, UtilizadorLOG As String) As Integer
            If r.FK_MatrizCurricular = 0 Then Return 0
            ' Building the SubSonic record from the DTO's primary key loads that row, so Save
            ' updates it. With a key that matches no row the record stays new and Save inserts it.
            Dim reg As New EstatutoAlunoMedidasCorrectiva(r.PK_EstatutoAlunoMedidasCorrectivas)
            reg.Fk_Matricula = r.FK_Matricula
            reg.Fk_MatrizCurricular = r.FK_MatrizCurricular
            ' The DTO holds the date as a string; CDateMinha converts it to the date that is
            ' stored.
            reg.Data = UtilService.CDateMinha(r.Data_Medida)
            reg.Modalidade = r.Descricao_Modalidade
            reg.Avaliacao = r.Descricao_Avaliacao
            reg.FaltasJustificadasRecupera = r.RecupFaltas_Justificadas
            reg.FaltasInJustificadasRecupera = r.RecupFaltas_Injust
            reg.Save(UtilizadorLOG)
            ' Returns the record's key as it stands after Save.
            Return reg.Pk_EstatutoAlunoMedidasCorrectivas
        End Function

        ''' <summary>
        ''' Removes the corrective-measure record with that key through the static SubSonic Delete.
        ''' </summary>
        Public Sub ApagaEstatutoAlunoMedidasCorrectivas(IDEstatutoMedida As Integer)
            EstatutoAlunoMedidasCorrectiva.Delete(IDEstatutoMedida)
        End Sub
#End Region

#Region "Provas Recuperação"

        ''' <summary>
        ''' Same as the corrective-measure list method, for recovery exams: newest first, IDMatriz 0
        ''' for all matrix entries, otherwise an in-memory filter on FK_MatrizCurricular.
        ''' </summary>
        Public Function DaListaEstatutoAlunoProvasRecupDisciplina(LpksMatric As List(Of Integer), IDMatriz As Integer) As List(Of DTOEstatutoAlunoProvaRecup)
            Dim Lista As New List(Of DTOEstatutoAlunoProvaRecup)
            Dim tService As New TurmaService

            ' Enrollment-to-class map; enrollments missing from it get class 0.
            Dim DictMatriculaTurma As Dictionary(Of Integer, Integer) = tService.DaIDTurmaPelaMatricula(LpksMatric)
            Dim ds As DataSet = DB.Select(EstatutoAlunoProvasRecuperacao.Columns.Pk_EstatutoAlunoProvasRecuperacao,
                                                EstatutoAlunoProvasRecuperacao.Columns.Data,
                                                EstatutoAlunoProvasRecuperacao.Columns.Modalidade,
                                                EstatutoAlunoProvasRecuperacao.Columns.Avaliacao,
                                                EstatutoAlunoProvasRecuperacao.Columns.FaltasJustificadasRecupera,
                                                EstatutoAlunoProvasRecuperacao.Columns.FaltasInJustificadasRecupera,
                                                EstatutoAlunoProvasRecuperacao.Columns.Fk_MatrizCurricular,
                                                Disciplina.Columns.NomeExtenso,
                                                Disciplina.Columns.Pk_Disciplina,
                                                EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula) _
            .From(EstatutoAlunoProvasRecuperacao.Schema).InnerJoin(
            MatrizCurricular.Pk_MatrizCurricularColumn,
            EstatutoAlunoProvasRecuperacao.Fk_MatrizCurricularColumn) _
            .InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
            .Where(EstatutoAlunoProvasRecuperacao.Columns.Fk_Matricula).In(LpksMatric) _
            .OrderDesc(EstatutoAlunoProvasRecuperacao.Columns.Data) _
                .ExecuteDataSet()
            ' Zero selects every matrix entry; the query itself never filters by matrix.
            If IDMatriz = 0 Then
                For Each Row As DataRow In ds.Tables(0).Rows
                    Dim IDTurma As Integer = 0
                    Dim IDAluno As Integer = Row.Try("FK_Matricula", 0)
                    If DictMatriculaTurma.ContainsKey(IDAluno) Then IDTurma = DictMatriculaTurma(IDAluno)
                    ' Column values go straight to the DTO constructor, with a fallback only for
                    ' the enrollment key.
                    Lista.Add(New DTOEstatutoAlunoProvaRecup(Row("Pk_EstatutoAlunoProvasRecuperacao"), IDAluno, IDTurma, Row("Data"), Row("FK_MatrizCurricular"), Row("PK_Disciplina"), Row("NomeExtenso"), Row("Modalidade"), Row("Avaliacao"), Row("FaltasJustificadasRecupera"), Row("FaltasInJustificadasRecupera")))
                Next
            Else
                ' In-memory filter over rows already fetched for every matrix entry.
                For Each Row As DataRow In ds.Tables(0).Select("FK_MatrizCurricular = " & IDMatriz & "")
                    Dim IDTurma As Integer = 0
                    Dim IDAluno As Integer = Row.Try("FK_Matricula", 0)
                    If DictMatriculaTurma.ContainsKey(IDAluno) Then IDTurma = DictMatriculaTurma(IDAluno)
                    Lista.Add(New DTOEstatutoAlunoProvaRecup(Row("Pk_EstatutoAlunoProvasRecuperacao"), IDAluno, IDTurma, Row("Data"), Row("FK_MatrizCurricular"), Row("PK_Disciplina"), Row("NomeExtenso"), Row("Modalidade"), Row("Avaliacao"), Row("FaltasJustificadasRecupera"), Row("FaltasInJustificadasRecupera")))
                Next
            End If
            Return Lista
        End Function

        ''' <summary>
        ''' Saves each recovery-exam DTO through SaveEstatutoAlunosProvasRecuperacao. The returned
        ''' keys are dropped, and items without a matrix key are skipped.
        ''' </summary>
        Public Sub GravaEstatutoAlunoProvasRecuperacao(Lista As List(Of DTOEstatutoAlunoProvaRecup), UtilizadorLOG As String)
            For Each r As DTOEstatutoAlunoProvaRecup In Lista
                SaveEstatutoAlunosProvasRecuperacao(r, UtilizadorLOG)
            Next
        End Sub

        ''' <summary>
        ''' Same rules as the corrective-measure save: matrix key 0 returns 0 and writes nothing;
        ''' otherwise it loads or creates by the DTO key, copies the fields, saves under the user
        ''' name and returns the key.
        ''' </summary>
        Private Function SaveEstatutoAlunosProvasRecuperacao(r As DTOEstatutoAlunoProvaRecup, UtilizadorLOG As String) As Integer
            If r.FK_MatrizCurricular = 0 Then Return 0
            Dim reg As New EstatutoAlunoProvasRecuperacao(r.PK_EstatutoAlunoProvaRecuperacao)
            reg.Fk_Matricula = r.FK_Matricula
            reg.Fk_MatrizCurricular = r.FK_MatrizCurricular
            reg.Data = UtilService.CDateMinha(r.Data_Medida)
            reg.Modalidade = r.Descricao_Modalidade
            reg.Avaliacao = r.Descricao_Avaliacao
            ' Absence counts come from Faltas_Justificadas and Faltas_Injustificadas on this DTO,
            ' which are named differently from the corrective-measure DTO's fields.
            reg.FaltasJustificadasRecupera = r.Faltas_Justificadas
            reg.FaltasInJustificadasRecupera = r.Faltas_Injustificadas
            reg.Save(UtilizadorLOG)
            Return reg.Pk_EstatutoAlunoProvasRecuperacao
        End Function

        ''' <summary>
        ''' Removes the recovery-exam record with that key through the static SubSonic Delete.
        ''' </summary>
        Public Sub ApagaEstatutoAlunoProvasRecuperacao(IDEstatutoProva As Integer)
            EstatutoAlunoProvasRecuperacao.Delete(IDEstatutoProva)
        End Sub
#End Region


        ''' <summary>
        ''' Calcula o total de faltas à recuperação
        ''' </summary>
        Function DaTotalFaltasRecuperaInjustificadas(IDMatricula As Integer, IDMatriz As Integer, IDTurma As Integer,
                                                     IDAluno As Integer, SoFaltasDoAnoLectivo As Boolean) As Tuple(Of Integer, TimeSpan)
            ' Starts with just the given enrollment, which is all that is searched when
            ' SoFaltasDoAnoLectivo is True.
            Dim listaMatriculas As New List(Of Integer)
            Dim mService As New MatriculaService
            listaMatriculas.Add(IDMatricula)
            ' Otherwise the list is replaced, not extended, by what DaListaIDsMatriculasCursoAluno
            ' returns for the student and class. IDMatricula counts only if that list contains it.
            If Not SoFaltasDoAnoLectivo Then listaMatriculas = mService.DaListaIDsMatriculasCursoAluno(IDAluno, IDTurma)
            ' Hands the work to DaTotalFaltasRecupera_Common with the unjustified fault type, the
            ' enrollment list and IDMatriz, passing Nothing for the last two arguments. The tuple
            ' pairs a count with a TimeSpan as that method produces them.
            Return DaTotalFaltasRecupera_Common(TipoFaltaEnum.INJUSTIFICADA, listaMatriculas, IDMatriz, Nothing, Nothing)
        End Function
    End Class
End Namespace
