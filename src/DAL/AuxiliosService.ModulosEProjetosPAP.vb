' Maintenance routines for student enrollment data: they merge grades and remove duplicated module
' lines within one enrollment, clean up PAP project records that have no advisor or that repeat
' the same class, advisor, student and project, clear module grades, and list a student's module
' grades and corrective measures not tied to a matrix. Raw SQL reads go through Q and writes
' through X on the shared connection cnn, while other routines use the DB query builder and entity
' objects with their own Save. RectificaLinhaMatriculaModulo depends on ColocaNotasNosRegistos
' updating both the database and its in-memory DataTable before it picks which line to keep.
' Dependent rows are deleted before the rows they hang from, and enrollment lines are removed only
' once they have no module rows left.
Imports BriteRix.DALDTOs
Imports BriteRix.DALIDENT
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Collections
Namespace DAL
Partial Public Class AuxiliosService
    ''' <summary>
    ''' Deduplicates the lines of one enrollment. When an offer-turn holds the same module
    ''' distribution on more than one line, grades are first merged into its zero-graded rows. One
    ''' line of that offer-turn is then kept, and the others lose their module rows and absences.
    ''' Any line left with no module rows is deleted at the end.
    ''' </summary>
    Private Sub RectificaLinhaMatriculaModulo(IDMatricula As Integer)
        '--------------------------------------------------------------------------------------
        'Correcao de registos de modulos duplicados nas linhas da matricula do aluno
        '--------------------------------------------------------------------------------------
        Dim SQL As String = ""
        Dim LPKsApagar As New List(Of Integer)
        Dim Util As New UtilService
        ' The GROUP BY lists every selected column, including the module row PK, so no rows are
        ' merged, and the HAVING clause filters by enrollment as a WHERE would. Each DT row is one
        ' module row of one line.
        SQL = "SELECT M_LinhaMatricula.PK_LinhaMatricula, M_LinhaMatricula.FK_Matricula, M_LinhaMatricula.FK_OfertaTurno, M_LinhaMatriculaModulo.Nota, M_LinhaMatriculaModulo.DataNota, M_LinhaMatriculaModulo.FK_DistribuicaoModulo, M_LinhaMatriculaModulo.PK_LinhaMatriculaModulo "
        SQL += "FROM M_LinhaMatricula INNER JOIN M_LinhaMatriculaModulo ON M_LinhaMatricula.PK_LinhaMatricula = M_LinhaMatriculaModulo.FK_LinhaMatricula "
        SQL += "GROUP BY M_LinhaMatricula.PK_LinhaMatricula, M_LinhaMatricula.FK_Matricula, M_LinhaMatricula.FK_OfertaTurno, M_LinhaMatriculaModulo.Nota, M_LinhaMatriculaModulo.DataNota, M_LinhaMatriculaModulo.FK_DistribuicaoModulo, M_LinhaMatriculaModulo.PK_LinhaMatriculaModulo "
        SQL += "HAVING (M_LinhaMatricula.FK_Matricula = @IDMatricula) "
        SQL += "ORDER BY M_LinhaMatricula.PK_LinhaMatricula "

        Dim DT As DataTable = Q(cnn, SQL, Parameter("IDMatricula", IDMatricula))

        ' Distinct offer-turn and module-distribution ids seen in DT. Pairs of these are tested
        ' for duplicates below.
        Dim LFK_OfertaTurno As New List(Of Integer)
        Dim LFK_DistribuicaoModulo As New List(Of Integer)

        For Each Dr As DataRow In DT.Rows
            If Not LFK_OfertaTurno.Contains(Dr("FK_OfertaTurno")) Then LFK_OfertaTurno.Add(Dr("FK_OfertaTurno"))
            If Not LFK_DistribuicaoModulo.Contains(Dr("FK_DistribuicaoModulo")) Then LFK_DistribuicaoModulo.Add(Dr("FK_DistribuicaoModulo"))
        Next

        ' Every combination of the two lists is checked, including pairs that never occur
        ' together; those select no rows and are skipped. Example: offer-turns {7} and
        ' distributions {3,4} give the pairs (7,3) and (7,4).
        For i As Integer = 0 To LFK_OfertaTurno.Count - 1
            For j As Integer = 0 To LFK_DistribuicaoModulo.Count - 1
                Dim DRFK As DataRow() = DT.Select("FK_OfertaTurno = " & LFK_OfertaTurno.Item(i) & " AND FK_DistribuicaoModulo = " & LFK_DistribuicaoModulo.Item(j))
                ' Only a pair with two or more rows is a duplicate; a single row is left alone.
                If DRFK.Length > 1 Then
                    ' existe mais que um modulo
                    ' vamos apagar o modulo sem nota
                    ColocaNotasNosRegistos(DT, LFK_OfertaTurno.Item(i), LFK_DistribuicaoModulo.Item(j))
                    ' ColocaNotasNosRegistos has already updated DT at this point, so the "Nota <>
                    ' 0" selects below see merged grades, and a line whose only grade came from
                    ' the merge counts as graded.
                    Dim PK_LinhaMatricula As Integer = 0
                    If Not DT.Select("FK_OfertaTurno = " & LFK_OfertaTurno.Item(i) & " AND Nota <> 0").Length < 1 Then
                        Dim DRLinhaMatriculaModulo As DataRow() = DT.Select("FK_OfertaTurno = " & LFK_OfertaTurno.Item(i) & " AND Nota <> 0")
                        For Each drw As DataRow In DRLinhaMatriculaModulo
                            PK_LinhaMatricula = drw("PK_LinhaMatricula")
                            If LPKsApagar.Contains(PK_LinhaMatricula) Then LPKsApagar.Remove(PK_LinhaMatricula)
                            Exit For
                        Next
                        Dim DRS As DataRow() = DT.Select("FK_OfertaTurno = " & LFK_OfertaTurno.Item(i) & " AND PK_LinhaMatricula <> " & PK_LinhaMatricula)
                        For Each dr As DataRow In DRS
                            If Not LPKsApagar.Contains(dr("PK_LinhaMatricula")) Then LPKsApagar.Add(dr("PK_LinhaMatricula"))
                        Next
                    Else
                        ' No row of the offer-turn is graded, so the first line Select returns is
                        ' kept and all others are marked. Unlike the branch above, this keeper is
                        ' not taken out of LPKsApagar.
                        Dim DRS As DataRow() = DT.Select("FK_OfertaTurno = " & LFK_OfertaTurno.Item(i) & " ")
                        For Each Dr As DataRow In DRS
                            PK_LinhaMatricula = Dr("PK_LinhaMatricula")
                            Exit For
                        Next
                        Dim DRApagar As DataRow() = DT.Select("FK_OfertaTurno = " & LFK_OfertaTurno.Item(i) & " AND PK_LinhaMatricula <> " & PK_LinhaMatricula)
                        For Each drw As DataRow In DRApagar
                            If Not LPKsApagar.Contains(drw("PK_LinhaMatricula")) Then LPKsApagar.Add(drw("PK_LinhaMatricula"))
                        Next
                    End If

                End If
            Next
        Next


        ' Each marked line loses its module rows, then the time rows of its absences, then the
        ' absences. The time rows are found through M_LinhaMatriculaFalta, so deleting the
        ' absences first would leave them behind. The M_LinhaMatricula rows stay for now; the pass
        ' below removes them once they have no module rows.
        For Ix As Integer = 0 To LPKsApagar.Count - 1
            '----------------------------
            SQL = "DELETE FROM M_LinhaMatriculaModulo WHERE (FK_LinhaMatricula = " & LPKsApagar.Item(Ix) & ") "
            X(cnn, SQL, EmptyParam)
            '----------------------------
            SQL = "DELETE FROM  M_TempoTipoFalta WHERE (FK_LinhaMatriculaFalta IN (SELECT PK_LinhaMatriculaFalta FROM M_LinhaMatriculaFalta WHERE (FK_LinhaMatricula = " & LPKsApagar.Item(Ix) & "))) "
            X(cnn, SQL, EmptyParam)
            '----------------------------
            SQL = "DELETE FROM M_LinhaMatriculaFalta WHERE (FK_LinhaMatricula = " & LPKsApagar.Item(Ix) & ") "
            X(cnn, SQL, EmptyParam)
            '----------------------------
        Next
        '-------------------------------------------------------------------
        'Apagar as LinhasMatricula eventualmente sem Modulos
        '-------------------------------------------------------------------
        SQL = "SELECT PK_LinhaMatricula "
        SQL += "FROM M_LinhaMatricula "
        SQL += "WHERE (FK_Matricula = @IDMatricula) "
        ' Re-reads every line of the enrollment, so lines emptied above and lines that never had
        ' module rows are both caught.
        DT = Q(cnn, SQL, Parameter("IDMatricula", IDMatricula))
        For Each Dr As DataRow In DT.Rows
            SQL = "SELECT PK_LinhaMatriculaModulo FROM M_LinhaMatriculaModulo WHERE (FK_LinhaMatricula = " & Dr("PK_LinhaMatricula") & ") GROUP BY PK_LinhaMatriculaModulo"
            Dim DTModulos As DataTable = Q(cnn, SQL, EmptyParam)
            ' Same order as above: time rows first, because their subquery finds them through the
            ' absences, then the absences, then the line itself.
            If DTModulos.Rows.Count = 0 Then
                '--------------------------------------------------------------------------------------------------
                SQL = "DELETE FROM  M_TempoTipoFalta WHERE (FK_LinhaMatriculaFalta IN (SELECT PK_LinhaMatriculaFalta FROM M_LinhaMatriculaFalta WHERE (FK_LinhaMatricula = " & Dr("PK_LinhaMatricula") & "))) "
                X(cnn, SQL, EmptyParam)
                '--------------------------------------------------------------------------------------------------
                SQL = "DELETE FROM M_LinhaMatriculaFalta WHERE (FK_LinhaMatricula = " & Dr("PK_LinhaMatricula") & ") "
                X(cnn, SQL, EmptyParam)
                '' ---Apagar a linha da Matricula
                SQL = "DELETE FROM M_LinhaMatricula WHERE (PK_LinhaMatricula = " & Dr("PK_LinhaMatricula") & ")"
                X(cnn, SQL, EmptyParam)
                ''-------------------------------------------------------------------
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies the highest non-zero grade of one offer-turn/module pair onto every row of that pair
    ''' whose grade is 0, both in the database and in DT. Nothing changes when no row of the pair
    ''' has a grade. Rows holding a different non-zero grade keep it.
    ''' </summary>
    Private Sub ColocaNotasNosRegistos(ByVal DT As DataTable, ByVal IDOfertaTurno As Integer, ByVal IDDistribuicao As Integer)
        ' Proceeds only when at least one row of the pair has a non-zero grade.
        If Not DT.Select("FK_OfertaTurno = " & IDOfertaTurno & " AND FK_DistribuicaoModulo = " & IDDistribuicao & " AND Nota <> 0").Length < 1 Then
            Dim NotaMaisAlta As Double = 0 : Dim DataNota As String = ""
            ' Sorting by "Nota Desc" puts the highest grade first, and only that row's grade and
            ' date are used.
            Dim DRNota As DataRow() = DT.Select("FK_OfertaTurno = " & IDOfertaTurno & " AND FK_DistribuicaoModulo = " & IDDistribuicao & " AND Nota <> 0", "Nota Desc")
            For Each Dr As DataRow In DRNota
                NotaMaisAlta = Dr("Nota")
                ' A null date on the top row leaves DataNota as "". NULLIF turns that into NULL,
                ' so the filled rows get no grade date. CONVERT style 105 reads the string day
                ' first.
                If Not IsDBNull(Dr("DataNota")) Then DataNota = GalmelioMais.Core.Extensions.Dates.To_ddmmyyyyhhmmss(CDate(Dr("DataNota")))
                Exit For
            Next
            Dim DRZero As DataRow() = DT.Select("FK_OfertaTurno = " & IDOfertaTurno & " AND FK_DistribuicaoModulo = " & IDDistribuicao & " AND Nota = 0")
            For Ix As Integer = 0 To DRZero.Length - 1
                Dim IDLinhaMatriculaModulo As Integer = DRZero(Ix)("PK_LinhaMatriculaModulo")
                ' The grade is turned into text with the current culture, and Replace swaps a
                ' comma decimal separator for a dot so the SQL literal parses: 14,5 becomes 14.5.
                Dim SQL As String = "UPDATE M_LinhaMatriculaModulo SET " &
                    "Nota = " & Replace(NotaMaisAlta, ",", ".") & ", " &
                    "DataNota = CONVERT(DATETIME,NULLIF(@DataNota,''),105) " &
                    "WHERE (PK_LinhaMatriculaModulo = " & IDLinhaMatriculaModulo & ")"
                X(cnn, SQL, Parameter("DataNota", DataNota))
                ' The row in DT is updated too, so the later "Nota <> 0" selects in
                ' RectificaLinhaMatriculaModulo see it as graded. AcceptChanges stops the edited
                ' row from staying in the Modified state.
                DRZero(Ix)("Nota") = NotaMaisAlta : DRZero(Ix).AcceptChanges()
            Next
        End If
    End Sub
    Public Function GetProjetosPAPSemProfessor() As List(Of Integer)
        ' Matches records whose Fk_ProfessorOrientador is null; a record holding advisor id 0 is
        ' not matched.
        Dim DS As DataSet = DB.Select(MatriculaAlunoPAP.Columns.Pk_MatriculaAlunoPAP).From(MatriculaAlunoPAP.Schema) _
            .Where(MatriculaAlunoPAP.Columns.Fk_ProfessorOrientador).IsNull() _
            .ExecuteDataSet()
        Return DS.Tables(0).Distinct("Pk_MatriculaAlunoPAP").ToList
    End Function
    Public Sub DeleteProjetosPAPSemProfessor()
        Dim SQL As String = ""
        ' The ids are read once up front, then each one is deleted by its own statement.
        Dim LPKsParaApagar As List(Of Integer) = GetProjetosPAPSemProfessor()
        For i As Integer = 0 To LPKsParaApagar.Count - 1
            SQL = "DELETE FROM M_MatriculaAlunoPAP WHERE (Pk_MatriculaAlunoPAP = " & LPKsParaApagar(i) & ") "
            X(cnn, SQL, EmptyParam)
        Next
    End Sub
    Public Function GetProjetosPAPDuplicados() As List(Of DTOAlunosPAP)
        Dim L As New List(Of DTOAlunosPAP)
        Dim Util As New UtilService
        Dim HabSrv As New HabilitacaoService

        Dim SQL As String = "SELECT FK_Aluno, FK_Turma, FK_ProfessorOrientador, Projecto "
        SQL += "FROM M_MatriculaAlunoPAP "
        SQL += "GROUP BY FK_Turma, FK_ProfessorOrientador, FK_Aluno, Projecto "
        ' COUNT(column) counts only non-null values. A group is therefore reported only when at
        ' least two of its rows have class, advisor, student and project all set, and duplicates
        ' with a null in any of these are never listed. Example: two rows for student 5, class 2,
        ' advisor 9 and project "X" give counts of 2 and qualify.
        SQL += "HAVING (COUNT(FK_Turma) > 1) AND (COUNT(FK_ProfessorOrientador) > 1) AND (COUNT(FK_Aluno) > 1) AND (COUNT(Projecto) > 1)"
        Dim DT As DataTable = Q(cnn, SQL, EmptyParam)

        For Each dr As DataRow In DT.Rows
            Dim FK_Aluno As Integer = dr.Try("FK_Aluno", 0)
            Dim FK_Turma As Integer = dr.Try("FK_Turma", 0)
            Dim FK_ProfessorOrientador As Integer = dr.Try("FK_ProfessorOrientador", 0)
            Dim Projeto As String = dr.Try("Projecto", "")
            ' Re-reads every record of the group, so each duplicate gets its own DTO entry with
            ' its own PK.
            Dim DS As DataSet = DB.Select().From(MatriculaAlunoPAP.Schema) _
            .Where(MatriculaAlunoPAP.Columns.Fk_Turma).IsEqualTo(FK_Turma) _
                .And(MatriculaAlunoPAP.Columns.Fk_ProfessorOrientador).IsEqualTo(FK_ProfessorOrientador) _
                .And(MatriculaAlunoPAP.Columns.Fk_Aluno).IsEqualTo(FK_Aluno) _
                .And(MatriculaAlunoPAP.Columns.Projecto).IsEqualTo(Projeto) _
            .ExecuteDataSet()
            For Each dr2 As DataRow In DS.Tables(0).Rows
                Dim PK_MatriculaAlunoPAP As Integer = dr2.Try("PK_MatriculaAlunoPAP", 0)
                Dim Aluno As New IdentAluno(FK_Aluno)
                Dim Prof As New Professor(FK_ProfessorOrientador)
                Dim DTInsc As String = dr2.Try("CreatedOn", New Date(1900, 1, 1)).ToShortDateString
                Dim DTNota As String = ""
                ' 1900-01-01 is the fallback for a missing DataNota, and the check below turns it
                ' back into an empty DTNota.
                Dim nota_data As Date = dr2.Try("DataNota", New Date(1900, 1, 1)).Date
                If nota_data <> New Date(1900, 1, 1).Date Then
                    DTNota = nota_data.ToShortDateString
                End If
                ' The grade is looked up by student and class, so every duplicate in a group shows
                ' the same value.
                Dim nota As Double = HabSrv.DaNotaPAPAlunoTurma(FK_Aluno, FK_Turma)
                ' Counts the PAP summaries linked through Fk_MatriculaAlunoFCT, the same link
                ' DeleteProjetosPAPDuplicados moves before deleting. The count shows which
                ' duplicates hold summaries.
                Dim DS2 As DataSet = DB.Select(SumarioOrientadorAluno.Columns.Pk_SumarioOrientadorAluno) _
                    .From(SumarioOrientadorAluno.Schema) _
                    .Where(SumarioOrientadorAluno.Columns.Fk_MatriculaAlunoFCT).IsEqualTo(PK_MatriculaAlunoPAP) _
                    .And(SumarioOrientadorAluno.Columns.TipoSumario).IsEqualTo("PAP").ExecuteDataSet
                Dim NumSumarios As Integer = DS2.Tables(0).Rows.Count

                L.Add(New DTOAlunosPAP(PK_MatriculaAlunoPAP, Aluno.NumeroProcesso, NumSumarios, FK_Aluno,
                                       Aluno.Nome, Projeto, FK_ProfessorOrientador, Prof.Nome, DTInsc, nota, DTNota))
            Next
        Next
        Return L
    End Function
    Public Sub DeleteProjetosPAPDuplicados(LPKs As List(Of Integer), EnderecoIP As String, UtilizadorIP As String)
        Dim EmpSrv As New EmpresaService

        Dim oLogService As LogService

        ' Records are handled in list order, so the substitute chosen for one PK may itself appear
        ' later in LPKs and be processed in turn.
        For i = 0 To LPKs.Count - 1
            'apagar as validacoes do Pk_MatriculaAlunoPAP que esta a ser apagado
            Dim DS As DataSet = DB.Select(SumarioOrientadorAluno.Columns.Pk_SumarioOrientadorAluno) _
                .From(SumarioOrientadorAluno.Schema) _
                .Where(SumarioOrientadorAluno.Columns.Fk_MatriculaAlunoFCT).IsEqualTo(LPKs(i)) _
                .And(SumarioOrientadorAluno.Columns.TipoSumario).IsEqualTo("PAP").ExecuteDataSet
            If DS.Tables(0).Rows.Count = 0 Then
                '------------------------------------------------------------------------------------------
                'Nao existe validacao do Pk_MatriculaAlunoPAP que esta a ser apagado
                '------------------------------------------------------------------------------------------
            Else
                '------------------------------------------------------------------------------------------
                ' Existe validacao do Pk_MatriculaAlunoPAP que esta a ser apagado
                ' vai ser alterado validacoes para que seja utilizado o outro Pk_MatriculaAlunoPAP
                '------------------------------------------------------------------------------------------
                Dim MatPap As New MatriculaAlunoPAP(LPKs(i))
                ' These four fields are the key that GetProjetosPAPDuplicados groups by, so the
                ' substitute found below is a duplicate of the record being removed.
                Dim FK_Aluno As Integer = MatPap.Fk_Aluno
                Dim FK_Turma As Integer = MatPap.Fk_Turma
                Dim FK_ProfessorOrient As Integer = MatPap.Fk_ProfessorOrientador
                Dim Projeto As String = MatPap.Projecto
                'ir buscar outro Pk_MatriculaAlunoPAP que nao seja o que esta a ser apagado
                Dim NovoPk_MatriculaAlunoPAP As Integer = DB.Select(MatriculaAlunoPAP.Columns.Pk_MatriculaAlunoPAP).From(MatriculaAlunoPAP.Schema) _
                            .Where(MatriculaAlunoPAP.Columns.Fk_Turma).IsEqualTo(FK_Turma) _
                            .And(MatriculaAlunoPAP.Columns.Fk_ProfessorOrientador).IsEqualTo(FK_ProfessorOrient) _
                            .And(MatriculaAlunoPAP.Columns.Fk_Aluno).IsEqualTo(FK_Aluno) _
                            .And(MatriculaAlunoPAP.Columns.Projecto).IsEqualTo(Projeto) _
                            .And(MatriculaAlunoPAP.Columns.Pk_MatriculaAlunoPAP).IsNotEqualTo(LPKs(i)) _
                        .ExecuteDataSet().Tables(0).FirstCell(Of Integer)(0)
                ' NovoPk_MatriculaAlunoPAP is the first other record found with the same class, advisor,
                ' student and project. A result of 0 leaves the summaries where they are.
                If NovoPk_MatriculaAlunoPAP <> 0 Then
                    'alterar os sumarios para o outro Pk_MatriculaAlunoPAP
                    For Each dr As DataRow In DS.Tables(0).Rows
                        Dim pk_sum_apagar As Integer = dr.Try("Pk_SumarioOrientadorAluno", 0)
                        Dim oSumarioOrientadorAluno As New SumarioOrientadorAluno(pk_sum_apagar)
                        ' Summaries whose object reports IsNew are skipped; only the loaded ones
                        ' are re-pointed and saved.
                        If Not oSumarioOrientadorAluno.IsNew Then
                            oSumarioOrientadorAluno.Fk_MatriculaAlunoFCT = NovoPk_MatriculaAlunoPAP
                            oSumarioOrientadorAluno.Save("AUXILIO PROJETOS DUPLICADOS")
                        End If
                    Next
                End If
                '----------------------------------------------------------------------------------------------
            End If
            ' Runs for every PK, including the cases where there were no summaries or no
            ' substitute was found and the summaries stayed on it.
            EmpSrv.ApagaMatriculaPAP(LPKs.Item(i), EnderecoIP, UtilizadorIP)
        Next

        ' One log entry covers the whole batch and is written only after the loop, listing every
        ' PK in LPKs as CSV. It is not written if any earlier step throws.
        oLogService = New LogService
        oLogService.SaveLog("AUXILIO PROJETOS PAP DUPLICADOS", EnderecoIP, "Apagou PKs:" & LPKs.ToCsv & "", "", Nothing, UtilizadorIP, 0)

    End Sub
    ''' <summary>
    ''' Clears each grade by setting Nota to 0 and removing the date. This is the same zero that
    ''' RectificaLinhaMatriculaModulo treats as "no grade".
    ''' </summary>
    Public Sub DeleteNotasModuloAluno(LPKSLinhaMatriculaModulo As List(Of Integer), NomeUtilizador As String)
        For i As Integer = 0 To LPKSLinhaMatriculaModulo.Count - 1
            Dim oLinhaMatriculaModulo As New LinhaMatriculaModulo(LPKSLinhaMatriculaModulo(i))
            If Not oLinhaMatriculaModulo.IsNew Then
                oLinhaMatriculaModulo.Nota = 0
                oLinhaMatriculaModulo.DataNotaHasValue = False
                ' Mid keeps the first 50 characters of the save label. The suffix is 29
                ' characters, so names up to 21 characters keep it whole, and longer names cut it
                ' short.
                oLinhaMatriculaModulo.Save(Mid(NomeUtilizador & "- AUXILIO APAGA NOTAS MÓDULOS", 1, 50))
            End If
        Next
    End Sub
    Public Function GetListaModulosAluno(IDMatricula As Integer, IDDisciplina As Integer, IDTurma As Integer, IDCompFormT As Integer) As List(Of DTOMatriculaDeAlunoEmModulo)
        Dim L As New List(Of DTOMatriculaDeAlunoEmModulo)
        Dim Util As New UtilService

        ' The joins tie each module row to both its line and its module distribution, and climb
        ' from each side to the same M_OfertaCurricular. That offer's class, and its matrix's
        ' subject and training component, are the filters. Results come in module number order.
        Dim SQL As String = "SELECT C_ModuloCurricular.Codigo, C_ModuloCurricular.Designacao, M_LinhaMatriculaModulo.PK_LinhaMatriculaModulo, M_LinhaMatriculaModulo.Nota, M_LinhaMatriculaModulo.DataNota, M_LinhaMatriculaModulo.NotaObs "
        SQL += "FROM M_LinhaMatricula INNER JOIN "
        SQL += "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN "
        SQL += "C_ModuloCurricular INNER JOIN "
        SQL += "M_DistribuicaoModulo ON C_ModuloCurricular.PK_ModuloCurricular = M_DistribuicaoModulo.FK_ModuloCurricular INNER JOIN "
        SQL += "C_DistribuicaoCurricular INNER JOIN "
        SQL += "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "
        SQL += "M_OfertaCurricular ON C_DistribuicaoCurricular.PK_DistribuicaoCurricular = M_OfertaCurricular.FK_DistribuicaoCurricular ON "
        SQL += "M_DistribuicaoModulo.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular ON "
        SQL += "M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        SQL += "M_LinhaMatriculaModulo ON M_LinhaMatricula.PK_LinhaMatricula = M_LinhaMatriculaModulo.FK_LinhaMatricula AND "
        SQL += "M_DistribuicaoModulo.PK_DistribuicaoModulo = M_LinhaMatriculaModulo.FK_DistribuicaoModulo "
        SQL += "WHERE (M_LinhaMatricula.FK_Matricula = @IDMatricula) AND (C_MatrizCurricular.FK_Disciplina = @IDDisciplina) AND (M_OfertaCurricular.FK_Turma = @IDTurma) AND (C_MatrizCurricular.FK_ComponenteFormacao = @IDCompFormT) "
        SQL += "ORDER BY C_ModuloCurricular.Numero"

        Dim DT As DataTable = Q(cnn, SQL, Parameter("IDMatricula", IDMatricula), Parameter("IDDisciplina", IDDisciplina),
                                    Parameter("IDTurma", IDTurma), Parameter("IDCompFormT", IDCompFormT))

        For Each dr As DataRow In DT.Rows
            Dim PK_LinhaMatriculaModulo As Integer = Util.TryGetValue(Of Integer)(dr("PK_LinhaMatriculaModulo"), 0)
            Dim Cod_Modulo As String = Util.TryGetValue(Of String)(dr("Codigo"), "")
            Dim Des_Modulo As String = Util.TryGetValue(Of String)(dr("Designacao"), "")
            Dim Nota As Double = Util.TryGetValue(Of Double)(dr("Nota"), 0)
            Dim DataNota As String = Util.TryGetValue(Of String)(dr("DataNota"), "")

            Dim NotaObs As String = Util.TryGetValue(Of String)(dr("NotaObs"), "")

            ' Only the module code and name, grade, date and note come from the query; the other
            ' DTO arguments are fixed zeros, False, "" and Nothing.
            L.Add(New DTOMatriculaDeAlunoEmModulo(PK_LinhaMatriculaModulo, Cod_Modulo, Nota, DataNota, 0, False, False, Des_Modulo, 0, 0, "", Nothing, NotaObs))
        Next
        Return L
    End Function
    Public Function GetMedidasCorretivasFKMatrizZero(IDMatricula As Integer) As List(Of DTOMedidasCorretivasRecuperacao)
        Dim L As New List(Of DTOMedidasCorretivasRecuperacao)
        Dim DSMedCorretivas As New DataSet
        Dim Util As New UtilService
        Dim TurmaSrv As New TurmaService

        ' Reads only measures whose Fk_MatrizCurricular equals 0, oldest date first.
        DSMedCorretivas = DB.Select(EstatutoAlunoMedidasCorrectiva.Columns.Pk_EstatutoAlunoMedidasCorrectivas _
            , EstatutoAlunoMedidasCorrectiva.Columns.Data _
            , EstatutoAlunoMedidasCorrectiva.Columns.Modalidade _
            , EstatutoAlunoMedidasCorrectiva.Columns.Avaliacao _
            , EstatutoAlunoMedidasCorrectiva.Columns.FaltasJustificadasRecupera _
            , EstatutoAlunoMedidasCorrectiva.Columns.FaltasInJustificadasRecupera) _
        .From(EstatutoAlunoMedidasCorrectiva.Schema) _
        .Where(EstatutoAlunoMedidasCorrectiva.Columns.Fk_Matricula).IsEqualTo(IDMatricula).And(EstatutoAlunoMedidasCorrectiva.Columns.Fk_MatrizCurricular).IsEqualTo(0).OrderAsc(EstatutoAlunoMedidasCorrectiva.Columns.Data).ExecuteDataSet

        For Each dr As DataRow In DSMedCorretivas.Tables(0).Rows
            ' A missing Data falls back to 1900-01-01 as a short-date string. CDateMinha then
            ' turns the string back into a date, which is formatted again for the DTO.
            Dim STData As String = Util.TryGetValue(Of String)(dr("Data"), New Date(1900, 1, 1).ToShortDateString)
            Dim Modalidade As String = Util.TryGetValue(Of String)(dr("Modalidade"), "")
            Dim Avaliacao As String = Util.TryGetValue(Of String)(dr("Avaliacao"), "")
            Dim FJ As Integer = Util.TryGetValue(Of Integer)(dr("FaltasJustificadasRecupera"), 0)
            Dim FI As Integer = Util.TryGetValue(Of Integer)(dr("FaltasInjustificadasRecupera"), 0)


            ' Every entry is labelled "MC", with zeros and empty text in the positions this query
            ' does not supply.
            L.Add(New DTOMedidasCorretivasRecuperacao(dr("Pk_EstatutoAlunoMedidasCorrectivas") _
            , 0 _
            , 0 _
                 , False _
                 , "MC" _
                 , "" _
             , UtilService.CDateMinha(STData).ToShortDateString _
         , 0 _
     , 0 _
 , "" _
         , Modalidade, Avaliacao, FJ, FI))
        Next
        Return L
    End Function

End Class
End Namespace
