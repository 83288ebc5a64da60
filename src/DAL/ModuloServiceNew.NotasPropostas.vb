' Stores and reviews proposed module grades on enrolment module lines (LinhaMatriculaModulo) for a
' class's course. Two list builders each run one grouped SQL query over the modules of the classes
' from TurmaService.DaLista3TurmasCurso. They regroup its rows in memory into a dictionary from a
' "subject##name##component" key to "module##designation##code-or-order" strings, which callers
' must split on "##". The single-line writers store a proposal in NotaProvisoria or, in the _V2
' variants, in PropostaDeNota, the field the import list filters on. The two batch writers copy
' proposals into Nota, log each change before saving, and call
' MatriculaService.VerificaGravaNotaModuloDisciplinasAtrasadas only after the save.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DALDTOs
Imports SisoDb
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    Partial Public Class ModuloServiceNew


        ''' <summary>
        ''' Lists the modules with enrolment lines for the grade authorization screen, grouped by
        ''' subject and training component over the course's classes. With SoPorAutorizar only lines
        ''' still awaiting authorization count. OrdemNaturalModulos chooses whether modules are
        ''' sorted and labelled by their curricular Numero and Codigo or by their Ordem in the
        ''' distribution.
        ''' </summary>
        Public Function GetListaDisciplinasModulosParaAutorizar(ByVal IDTurma As Integer, ByVal IdEscola As Integer, ByVal SoPorAutorizar As Boolean, ByVal OrdemNaturalModulos As Boolean) As Dictionary(Of String, List(Of String))
            Dim _ts As New TurmaService
            Dim _Dic As New Dictionary(Of String, List(Of String))


            ' The SQL below restricts offers to exactly the classes in this list, written into an
            ' IN clause.
            Dim _LIDTurmasCurso As List(Of Integer) = _ts.DaLista3TurmasCurso(IDTurma, IdEscola)


            Dim _sql As String = ""
            _sql = "SELECT " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & ", "
            _sql = _sql & ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & ", " & DistribuicaoModulo.OrdemColumn.QualifiedName & ", "
            _sql = _sql & ModuloCurricular.NumeroColumn.QualifiedName & ", " & MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName & " "
            _sql = _sql & "FROM " & Tables.LinhaMatriculaModulo & " INNER JOIN "
            _sql = _sql & Tables.DistribuicaoModulo & " ON " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "
            _sql = _sql & Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
            _sql = _sql & Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            _sql = _sql & Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
            _sql = _sql & Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
            _sql = _sql & Tables.Disciplina & " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " "
            ' Distributions with a zero load are left out; a NULL CargaHoraria also fails the <>
            ' test in SQL, so those rows drop out as well.
            _sql = _sql & "WHERE (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0)  AND (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " IN " & UtilService.BuildIN(_LIDTurmasCurso, "") & ") "
            If SoPorAutorizar Then
                ' ISNULL makes a missing value count as 0. A line qualifies when it is not
                ' authorized (NULL or 0), has a non-zero provisional grade and has no final grade
                ' (NULL or 0).
                _sql = _sql & "AND (ISNULL(" & LinhaMatriculaModulo.AutorizouNotaColumn.QualifiedName & ",0) = 0) AND (ISNULL(" & LinhaMatriculaModulo.NotaProvisoriaColumn.QualifiedName & ",0) <> 0) AND (ISNULL(" & LinhaMatriculaModulo.NotaColumn.QualifiedName & ",0) = 0) "
            End If
            ' Grouping turns the many module lines of a module into one row per subject,
            ' component, module, order and option group. MatrizCurricular.Ordem is grouped too, so
            ' the ORDER BY on it stays valid.
            _sql = _sql & "GROUP BY " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & ", "
            _sql = _sql & ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & ", " & DistribuicaoModulo.OrdemColumn.QualifiedName & ", "
            _sql = _sql & ModuloCurricular.NumeroColumn.QualifiedName & ", " & MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName & ", " & MatrizCurricular.OrdemColumn.QualifiedName & " "
            _sql = _sql & "ORDER BY " & MatrizCurricular.OrdemColumn.QualifiedName & " "
            Dim dataW As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, _sql, SQL.EmptyParam)
            ' Rows arrive in matrix order, and each subject group is built from the first row that
            ' reaches it; later rows with the same key stop at the ContainsKey check.
            For Each _dr As DataRow In dataW.Rows
                Dim _ID As Integer = _dr.Try("PK_Disciplina", 0)
                Dim _Nome As String = _dr.Try("NomeExtenso", "")

                Dim _fkComponente As Integer = _dr.Try("FK_ComponenteFormacao", 0)

                ' Only component 14 with a non-null option group gets the suffix, so the same
                ' subject can yield two keys that differ only in the name.
                If _fkComponente = 14 And _dr("FK_GrupoOpcaoDisciplinar") IsNot DBNull.Value Then
                    _Nome = _Nome & " - F. Técnica"
                End If

                ' The key is "ID##Name##Component". For example, subject 31 "Física" in component
                ' 14 with an option group gives "31##Física - F. Técnica##14".
                Dim _key As String = _ID & "##" & _Nome & "##" & _fkComponente
                If _Dic.ContainsKey(_key) Then
                    Continue For
                End If

                ' Sort expression for the DataTable.Select below: the module's Numero, or its
                ' Ordem in the distribution when natural order is off.
                Dim _OrdemBy As String = "Numero"
                If OrdemNaturalModulos = False Then
                    _OrdemBy = "Ordem"
                End If



                'Modulos
                Dim _lModulos As New List(Of String)
                ' Filters the same in-memory result by subject and component only, not by option
                ' group, so every key of that subject and component gets the same module list.
                For Each _drModulo As DataRow In dataW.Select("PK_Disciplina = " & _ID & " AND FK_ComponenteFormacao = " & _fkComponente & "", _OrdemBy)
                    Dim _IDModulo As Integer = _drModulo.Try("PK_ModuloCurricular", 0)
                    Dim _DesignacaoModulo As String = _drModulo.Try("Designacao", "")
                    Dim _CodigoModulo As String = _drModulo.Try("Codigo", "")

                    If OrdemNaturalModulos = False Then
                        ' In distribution-order mode the third part holds Ordem instead of the
                        ' code. Module 57 "Ondas" with Codigo "M3" and Ordem 2 gives
                        ' "57##Ondas##2".
                        _CodigoModulo = _drModulo.try("Ordem", "")
                    End If


                    Dim _keyM As String = _IDModulo & "##" & _DesignacaoModulo & "##" & _CodigoModulo

                    ' A module given in several classes with the same label collapses to one
                    ' entry. A different Ordem in another class gives a second entry for the same
                    ' module.
                    If _lModulos.Contains(_keyM) = False Then
                        _lModulos.Add(_keyM)
                    End If
                Next
                If _lModulos.Count > 0 Then
                    _Dic.Add(_key, _lModulos)
                End If
            Next

            Return _Dic
        End Function

        ''' <summary>
        ''' Same shape as GetListaDisciplinasModulosParaAutorizar, for importing proposals. Only
        ''' lines with a non-zero PropostaDeNota count, the key also carries the option group, and
        ''' the enrolment-line situation decides which rows are used. FKImportacaoPropostas and
        ''' FKMomentoProposta choose which already imported lines still appear.
        ''' </summary>
        Public Function GetListaDisciplinasModulosParaImportarPropostas(ByVal IDTurma As Integer, ByVal IdEscola As Integer, ByVal OrdemNaturalModulos As Boolean, ByVal ApenasPropostasPorImportar As Boolean, ByVal FKImportacaoPropostas As Integer, FKMomentoProposta As Integer) As Dictionary(Of String, List(Of String))
            Dim _ts As New TurmaService
            Dim _Dic As New Dictionary(Of String, List(Of String))


            Dim _LIDTurmasCurso As List(Of Integer) = _ts.DaLista3TurmasCurso(IDTurma, IdEscola)


            Dim _sql As String = ""
            _sql = "SELECT " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & ", "
            _sql = _sql & ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & ", " & DistribuicaoModulo.OrdemColumn.QualifiedName & ", "
            ' FK_Turma is not grouped, so MAX gives the highest class key among the grouped lines.
            ' Situation is grouped, so a module gets one row per enrolment situation.
            _sql = _sql & ModuloCurricular.NumeroColumn.QualifiedName & ", " & MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName & ", " & LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & ", MAX(FK_Turma) AS FK_Turma "
            _sql = _sql & "FROM " & Tables.LinhaMatriculaModulo & " INNER JOIN "
            _sql = _sql & Tables.DistribuicaoModulo & " ON " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "
            _sql = _sql & Tables.ModuloCurricular & " ON " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
            _sql = _sql & Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
            _sql = _sql & Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
            _sql = _sql & Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
            _sql = _sql & Tables.Disciplina & " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " INNER JOIN "
            _sql = _sql & Tables.LinhaMatricula & " ON " & LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " "
            _sql = _sql & "WHERE (" & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " <> 0)  AND (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " IN " & UtilService.BuildIN(_LIDTurmasCurso, "") & ") "
            _sql = _sql & "AND (ISNULL(" & LinhaMatriculaModulo.PropostaDeNotaColumn.QualifiedName & ",0) <> 0) "
            ' There are four cases. The two ApenasPropostasPorImportar cases keep lines never
            ' imported (Nota 0 or NULL and no import date); when FKImportacaoPropostas is set,
            ' they also keep ungraded lines with a positive proposal already tied to that import.
            ' The other two cases keep never-imported lines plus every line of the import,
            ' whatever its grade.
            If ApenasPropostasPorImportar Then
                If FKImportacaoPropostas <> 0 Then
                    _sql &= "AND ("
                    _sql = _sql & "((ISNULL(" & LinhaMatriculaModulo.NotaColumn.QualifiedName & ",0) = 0) AND (" & LinhaMatriculaModulo.DataImportouPropostaDeNotaColumn.QualifiedName & " IS NULL)) "
                    _sql = _sql & "OR ((ISNULL(" & LinhaMatriculaModulo.NotaColumn.QualifiedName & ", 0) = 0) AND (isnull(" & LinhaMatriculaModulo.PropostaDeNotaColumn.QualifiedName & ",0) > 0) AND (" & LinhaMatriculaModulo.Fk_ImportacaoPropostaColumn.QualifiedName & " = " & FKImportacaoPropostas & ")) "
                    _sql &= ") "
                Else
                    _sql = _sql & "AND (ISNULL(" & LinhaMatriculaModulo.NotaColumn.QualifiedName & ",0) = 0) AND (" & LinhaMatriculaModulo.DataImportouPropostaDeNotaColumn.QualifiedName & " IS NULL) "
                End If
            Else
                If FKImportacaoPropostas <> 0 Then
                    _sql &= "AND ("
                    _sql = _sql & "((ISNULL(" & LinhaMatriculaModulo.NotaColumn.QualifiedName & ",0) = 0) AND (" & LinhaMatriculaModulo.DataImportouPropostaDeNotaColumn.QualifiedName & " IS NULL)) OR (" & LinhaMatriculaModulo.Fk_ImportacaoPropostaColumn.QualifiedName & " = " & FKImportacaoPropostas & ") "
                    _sql &= ") "
                Else
                    _sql &= "AND ("
                    ' Without an import key, the import is looked up by GetPKImportacaoProposta
                    ' for the class and proposal moment, and its key is written into the SQL.
                    _sql = _sql & "((ISNULL(" & LinhaMatriculaModulo.NotaColumn.QualifiedName & ",0) = 0) AND (" & LinhaMatriculaModulo.DataImportouPropostaDeNotaColumn.QualifiedName & " IS NULL)) OR (" & LinhaMatriculaModulo.Fk_ImportacaoPropostaColumn.QualifiedName & " = " & GetPKImportacaoProposta(IDTurma, FKMomentoProposta) & ") "
                    _sql &= ") "
                End If
            End If
            _sql = _sql & "GROUP BY " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & ", " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & ", "
            _sql = _sql & ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & ", " & DistribuicaoModulo.OrdemColumn.QualifiedName & ", "
            _sql = _sql & ModuloCurricular.NumeroColumn.QualifiedName & ", " & MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName & ", " & MatrizCurricular.OrdemColumn.QualifiedName & ", " & LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " "
            _sql = _sql & "ORDER BY " & MatrizCurricular.OrdemColumn.QualifiedName & " "
            ' Unlike the authorization list, this query runs against the connection named by
            ' BdItem.Profissional.
            Dim dataW As DataTable = SQL.Q(GalmelioMais.Core.[Shared].BdItem.Profissional, _sql, SQL.EmptyParam)
            For Each _dr As DataRow In dataW.Rows
                ' Rows in situation 1 always pass. With ApenasPropostasPorImportar every other
                ' situation is dropped; otherwise such a row is kept only when the highest class
                ' of its group is IDTurma. For example, a situation-2 row whose MAX(FK_Turma) is
                ' another class of the course is skipped.
                Dim _situacao As Integer = _dr.Try("Fk_SituacaoMatricula", 0)
                If ApenasPropostasPorImportar Then
                    If _situacao <> 1 Then
                        Continue For
                    End If
                Else
                    If _situacao <> 1 Then
                        If _dr.Try("FK_Turma", 0) <> IDTurma Then
                            Continue For
                        End If
                    End If
                End If
                Dim _ID As Integer = _dr.Try("PK_Disciplina", 0)
                Dim _Nome As String = _dr.Try("NomeExtenso", "")

                Dim _fkComponente As Integer = _dr.Try("FK_ComponenteFormacao", 0)

                If _fkComponente = 14 And _dr("FK_GrupoOpcaoDisciplinar") IsNot DBNull.Value Then
                    _Nome = _Nome & " - F. Técnica"
                End If

                ' The key is "ID##Name##Component##Group", with the group as 0 when NULL, e.g.
                ' "31##Física##12##0".
                Dim _key As String = _ID & "##" & _Nome & "##" & _fkComponente & "##" & _dr.Try("FK_GrupoOpcaoDisciplinar", 0)
                If _Dic.ContainsKey(_key) Then
                    Continue For
                End If

                Dim _OrdemBy As String = "Numero"
                If OrdemNaturalModulos = False Then
                    _OrdemBy = "Ordem"
                End If



                'Modulos
                Dim _lModulos As New List(Of String)
                ' The Select is not filtered by situation, so the situation and class rule is
                ' repeated inside the loop. When ApenasPropostasPorImportar is True no check is
                ' made here, so rows of any situation for that subject and component are listed.
                For Each _drModulo As DataRow In dataW.Select("PK_Disciplina = " & _ID & " AND FK_ComponenteFormacao = " & _fkComponente & "", _OrdemBy)
                    If ApenasPropostasPorImportar = False Then
                        If _drModulo.Try("Fk_SituacaoMatricula", 0) <> 1 Then
                            If _drModulo.Try("FK_Turma", 0) <> IDTurma Then
                                Continue For
                            End If
                        End If
                    End If
                    Dim _IDModulo As Integer = _drModulo.Try("PK_ModuloCurricular", 0)
                    Dim _DesignacaoModulo As String = _drModulo.Try("Designacao", "")
                    Dim _CodigoModulo As String = _drModulo.Try("Codigo", "")

                    If OrdemNaturalModulos = False Then
                        _CodigoModulo = _drModulo.try("Ordem", "")
                    End If


                    Dim _keyM As String = _IDModulo & "##" & _DesignacaoModulo & "##" & _CodigoModulo

                    If _lModulos.Contains(_keyM) = False Then
                        _lModulos.Add(_keyM)
                    End If
                Next
                If _lModulos.Count > 0 Then
                    _Dic.Add(_key, _lModulos)
                End If
            Next

            Return _Dic
        End Function
        ''' <summary>
        ''' Stores a provisional grade and its date on one module line. The log call receives the
        ''' loaded record before any field changes, and the line is then saved with an audit string
        ''' of at most 50 characters.
        ''' </summary>
        Public Sub GravaNotaPropostaLinhaMatriculaModulo(ByVal PK_LinhaMatriculaModulo As Integer, MenuDeOrigem As String, ByVal NotaP As Double, ByVal DataNota As String, ByVal EnderecoIP As String, Utilizador As String)
            Dim _linhamatriculaModulo As New LinhaMatriculaModulo(PK_LinhaMatriculaModulo)

            Dim _ls As New LogService
            _ls.SaveLogAlteracaoNotas(_linhamatriculaModulo, NotaP, DataNota, "ALTEROU REGISTO NOTA PROPOSTA MODULO - " & MenuDeOrigem, EnderecoIP, Utilizador, Nothing)

            _linhamatriculaModulo.NotaProvisoria = NotaP
            ' An empty date clears DataNotaProvisoria; any other text goes through
            ' UtilService.CDateMinha and only the date part is kept.
            If DataNota = "" Then
                _linhamatriculaModulo.DataNotaProvisoriaHasValue = False
            Else
                _linhamatriculaModulo.DataNotaProvisoria = UtilService.CDateMinha(DataNota).Date
            End If

            ' Mid keeps the first 50 characters of "IP»user", so long user names are cut.
            _linhamatriculaModulo.Save(Mid(EnderecoIP & "»" & Utilizador, 1, 50))
        End Sub
        ''' <summary>
        ''' Follows the same steps as GravaNotaPropostaLinhaMatriculaModulo but writes
        ''' PropostaDeNota and DataPropostaDeNota, the field the import list requires to be
        ''' non-zero.
        ''' </summary>
        Public Sub GravaNotaPropostaLinhaMatriculaModulo_V2(ByVal PK_LinhaMatriculaModulo As Integer, MenuDeOrigem As String, ByVal NotaP As Double, ByVal DataNota As String, ByVal EnderecoIP As String, Utilizador As String)
            Dim _linhamatriculaModulo As New LinhaMatriculaModulo(PK_LinhaMatriculaModulo)

            Dim _ls As New LogService
            _ls.SaveLogAlteracaoNotas(_linhamatriculaModulo, NotaP, DataNota, "ALTEROU REGISTO NOTA PROPOSTA V2 MODULO - " & MenuDeOrigem, EnderecoIP, Utilizador, Nothing)

            _linhamatriculaModulo.PropostaDeNota = NotaP
            If DataNota = "" Then
                _linhamatriculaModulo.DataPropostaDeNotaHasValue = False
            Else
                _linhamatriculaModulo.DataPropostaDeNota = UtilService.CDateMinha(DataNota).Date
            End If

            _linhamatriculaModulo.Save(Mid(EnderecoIP & "»" & Utilizador, 1, 50))
        End Sub
        ''' <summary>
        ''' Imports proposals into final grades. Each DTO with a line key is loaded, and lines
        ''' already claimed by another import are left alone. Nota is replaced only when it differs
        ''' from the proposal, and the import stamp is always written. DataAvaliacao is the date
        ''' stored as DataNota.
        ''' </summary>
        Public Sub SaveImportacaoNotasPropostas(ByVal LNotas As List(Of DALDTOs.DTONotaPorModuloAluno), ByVal FKImportacaoProposta As Integer, DataAvaliacao As DateTime, ByVal EnderecoIP As String, LogUtilizadorIP As String)
            Dim _ms As New MatriculaService
            Dim _ls As New LogService
            For Each _dto As DALDTOs.DTONotaPorModuloAluno In LNotas
                If _dto._PKLinhaMatriculaModulo = 0 Then
                    Continue For
                End If

                Dim lmm As New LinhaMatriculaModulo(_dto._PKLinhaMatriculaModulo)

                ' A line with no Nota counts as 0, so a zero proposal on an ungraded line writes
                ' no log and leaves Nota untouched.
                Dim _NotaAtual As Double = 0
                Dim _DataImportacaoInicialAtual As String = ""
                If lmm.NotaHasValue Then
                    _NotaAtual = lmm.Nota
                End If
                If lmm.DataImportouPropostaDeNotaHasValue Then
                    _DataImportacaoInicialAtual = lmm.DataImportouPropostaDeNota.To_ddmmyyyy_ZeroPadded
                End If
                ' A NULL or 0 import key means the line is free; any other key must equal
                ' FKImportacaoProposta. For example, a line stamped with import 7 is skipped when
                ' importing 9 and processed when importing 7 again.
                If lmm.Fk_ImportacaoPropostaHasValue Then
                    If lmm.Fk_ImportacaoProposta <> 0 Then
                        If lmm.Fk_ImportacaoProposta <> FKImportacaoProposta Then
                            Continue For
                        End If
                    End If
                End If

                ' The Double comparison is exact. A current grade of 12 and a proposal of 14 log
                ' the change and set Nota to 14; 14 and 14 skip both.
                If _NotaAtual <> _dto._NotaProposta Then
                    Dim _log As String = "Alterou PKLMM:" & _dto._PKLinhaMatriculaModulo & ", FKLinhaMatricula:" & _dto._FKLinhaMatricula & ", NotaP:" & _dto._NotaProposta & ", NotaF:" & _dto._NotaFinal & ", DataImportacaoInicial:" & _DataImportacaoInicialAtual & " "
                    _ls.SaveLog("ALTEROU REGISTO IMPORTACAO NOTA PROPOSTA MODULO", EnderecoIP, _log, "", Nothing, LogUtilizadorIP, _dto._PKLinhaMatriculaModulo)

                    lmm.Nota = _dto._NotaProposta
                    ' The DTO's proposal date only decides whether a date is set at all. The
                    ' stored value is DataAvaliacao, and a proposal without a date leaves Nota
                    ' with no date.
                    If _dto._DataNotaProposta.IsDate Then
                        lmm.DataNota = DataAvaliacao.Date
                    Else
                        lmm.DataNotaHasValue = False
                    End If
                End If

                ' The stamp is written even when Nota was unchanged. It sets
                ' DataImportouPropostaDeNota, which takes the line out of the never-imported
                ' filters of GetListaDisciplinasModulosParaImportarPropostas.
                lmm.Fk_ImportacaoProposta = FKImportacaoProposta
                lmm.NotaImportadaPorProposta = True
                lmm.DataImportouPropostaDeNota = Date.Now.Date
                lmm.UtilizadorImportouProposta = LogUtilizadorIP

                lmm.Save(LogUtilizadorIP)

                ' Runs after Save, only for a non-zero proposal with a date, and passes the DTO's
                ' _DataNota rather than DataAvaliacao.
                If _dto._NotaProposta <> 0 AndAlso _dto._DataNotaProposta.IsDate Then
                    _ms.VerificaGravaNotaModuloDisciplinasAtrasadas(lmm.Fk_LinhaMatricula, _dto._PKLinhaMatriculaModulo, _dto._NotaProposta, _dto._DataNota)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Works as GravaNotaPropostaLinhaMatriculaModulo plus the criteria grade. Here the parsed
        ''' date is stored with its time part kept.
        ''' </summary>
        Public Sub GravaNotaPropostaLinhaMatriculaModuloComNotaCriterio(ByVal PK_LinhaMatriculaModulo As Integer, MenuDeOrigem As String, ByVal NotaP As Double, ByVal DataNota As String, ByVal NotaCriterios As Double?, ByVal EnderecoIP As String, Utilizador As String)
            Dim _linhamatriculaModulo As New LinhaMatriculaModulo(PK_LinhaMatriculaModulo)

            Dim _ls As New LogService
            _ls.SaveLogAlteracaoNotas(_linhamatriculaModulo, NotaP, DataNota, "ALTEROU REGISTO NOTA PROPOSTA MODULO - " & MenuDeOrigem, EnderecoIP, Utilizador, Nothing)

            _linhamatriculaModulo.NotaProvisoria = NotaP
            If DataNota = "" Then
                _linhamatriculaModulo.DataNotaProvisoriaHasValue = False
            Else
                _linhamatriculaModulo.DataNotaProvisoria = UtilService.CDateMinha(DataNota)
            End If
            ' Nothing marks NotaCriterios as having no value instead of writing 0.
            If NotaCriterios.HasValue Then
                _linhamatriculaModulo.NotaCriterios = NotaCriterios.Value
            Else
                _linhamatriculaModulo.NotaCriteriosHasValue = False
            End If

            _linhamatriculaModulo.Save(Mid(EnderecoIP & "»" & Utilizador, 1, 50))
        End Sub
        ''' <summary>
        ''' The _V2 counterpart writes PropostaDeNota and a date-only DataPropostaDeNota plus the
        ''' criteria grade, under its own log label.
        ''' </summary>
        Public Sub GravaNotaPropostaLinhaMatriculaModuloComNotaCriterio_V2(ByVal PK_LinhaMatriculaModulo As Integer, MenuDeOrigem As String, ByVal NotaP As Double, ByVal DataNota As String, ByVal NotaCriterios As Double?, ByVal EnderecoIP As String, Utilizador As String)
            Dim _linhamatriculaModulo As New LinhaMatriculaModulo(PK_LinhaMatriculaModulo)

            Dim _ls As New LogService
            _ls.SaveLogAlteracaoNotas(_linhamatriculaModulo, NotaP, DataNota, "ALTEROU REGISTO NOTA PROPOSTA V2 MODULO - " & MenuDeOrigem, EnderecoIP, Utilizador, Nothing)

            _linhamatriculaModulo.PropostaDeNota = NotaP
            If DataNota = "" Then
                _linhamatriculaModulo.DataPropostaDeNotaHasValue = False
            Else
                _linhamatriculaModulo.DataPropostaDeNota = UtilService.CDateMinha(DataNota).Date
            End If
            If NotaCriterios.HasValue Then
                _linhamatriculaModulo.NotaCriterios = NotaCriterios.Value
            Else
                _linhamatriculaModulo.NotaCriteriosHasValue = False
            End If

            _linhamatriculaModulo.Save(Mid(EnderecoIP & "»" & Utilizador, 1, 50))
        End Sub

        ''' <summary>
        ''' Applies authorization toggles. Only DTOs whose flag changed from _AutorizouNotaInicial
        ''' are touched, and each is logged before its line is loaded and saved. Authorizing copies
        ''' the DTO's proposal and its date into Nota; withdrawing sets Nota to 0 and clears its
        ''' date.
        ''' </summary>
        Public Sub GravaAutorizacaoNotas(ByVal LNotas As List(Of DALDTOs.DTONotaPorModuloAluno), ByVal EnderecoIP As String, LogUtilizadorIP As String)
            Dim _ms As New MatriculaService
            Dim _ls As New LogService
            For Each _dto As DALDTOs.DTONotaPorModuloAluno In LNotas
                If _dto._PKLinhaMatriculaModulo = 0 Then
                    Continue For
                End If

                ' Unchanged flags are skipped, so their lines keep their earlier DataAutorizouNota
                ' and user.
                If _dto._AutorizouNotaInicial = _dto._AutorizouNota Then
                    Continue For
                End If

                Dim _log As String = "Alterou PKLMM:" & _dto._PKLinhaMatriculaModulo & ", FKLinhaMatricula:" & _dto._FKLinhaMatricula & ", NotaP:" & _dto._NotaProposta & ", NotaF:" & _dto._NotaFinal & ", AutorizacaoInicial:" & _dto._AutorizouNotaInicial & ", Autorizacao:" & _dto._AutorizouNota & ""
                _ls.SaveLog("ALTEROU REGISTO AUTORIZACAO NOTA MODULO", EnderecoIP, _log, "", Nothing, LogUtilizadorIP, _dto._PKLinhaMatriculaModulo)

                Dim lmm As New LinhaMatriculaModulo(_dto._PKLinhaMatriculaModulo)

                ' For example, authorizing a proposal of 15 with a valid date writes Nota 15 and
                ' that date. The same proposal with no valid date is marked authorized but stores
                ' Nota 0.
                If _dto._AutorizouNota Then
                    If _dto._DataNotaProposta.IsDate Then
                        lmm.Nota = _dto._NotaProposta
                        lmm.DataNota = UtilService.CDateMinha(_dto._DataNotaProposta).Date
                    Else
                        lmm.Nota = 0
                        lmm.DataNotaHasValue = False
                    End If
                Else
                    lmm.Nota = 0
                    lmm.DataNotaHasValue = False
                End If
                lmm.AutorizouNota = _dto._AutorizouNota
                ' Date.Now keeps the time of day, unlike the date-only stamps written by the
                ' import.
                lmm.DataAutorizouNota = Date.Now
                lmm.UtilizadorAutorizouNota = LogUtilizadorIP

                lmm.Save(LogUtilizadorIP)

                ' The follow-up runs only for an authorized non-zero proposal, after Save; a
                ' withdrawal triggers nothing.
                If _dto._AutorizouNota Then
                    If _dto._NotaProposta <> 0 Then
                        _ms.VerificaGravaNotaModuloDisciplinasAtrasadas(lmm.Fk_LinhaMatricula, _dto._PKLinhaMatriculaModulo, _dto._NotaProposta, _dto._DataNota)
                    End If
                End If
            Next
        End Sub
    End Class
End Namespace
