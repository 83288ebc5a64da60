' Reads, saves and applies course plannings (PlanificacaoCurso with its PlanificacaoCursoHora
' rows) and builds or copies course structures: matrices, yearly curricular distributions, class
' offerings and module distributions. Planning data travels as a dictionary keyed by
' MatrizCurricular key, where each value lists one DTOModuloDisciplinaConfigAnoPeriodo per module
' with hours and tempos for three years and three periods each. GetPlanificacaoCursoHoras fills
' that dictionary, SavePlanificacaoCurso stores it, and UpdateCargaHorarioCursoPelaPlanificacao
' pushes it into DistribuicaoModulo and OfertaCurricular. Applying a planning runs in a fixed
' order: module orders are renumbered on the DTOs first, then hours are written year by year, then
' the planning is flagged as the last one applied. Most reads are SQL text built from qualified
' column names and run through Q with named parameters.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.SQL
Imports GalmelioMais.Core.shared
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports SubSonic

Imports BriteRix.DALDTOs

Namespace DAL
''' <summary>
''' Holds no instance state, so every method works only from its arguments and the database; an
''' instance can be reused or created per call.
''' </summary>
Public Class CursoServiceNew

    ''' <summary>
    ''' Builds a fresh list on each access, so a caller that changes the returned list cannot affect
    ''' later reads or other callers.
    ''' </summary>
    Public Shared ReadOnly Property CodigosMisiDisciplinasTecnicasBase As List(Of Integer)
        Get
            Return New List(Of Integer) From {-999991, -999992, -999993, -999994, -999995, -999996}
        End Get
    End Property

    ''' <summary>
    ''' True only when codMisi equals one of the six values listed in
    ''' CodigosMisiDisciplinasTecnicasBase; any other value, including zero, gives False.
    ''' </summary>
    Public Shared Function IsCodigoMisiDisciplinaTecnicaBase(codMisi As Integer) As Boolean
        Return CodigosMisiDisciplinasTecnicasBase.Contains(codMisi)
    End Function

    ''' <summary>
    ''' Gives exactly the same result as IsCodigoMisiDisciplinaTecnicaBase for every input, because
    ''' it only forwards the call.
    ''' </summary>
    Public Shared Function IsCodigoMisiPlaceholderDisciplinaTecnica(codMisi As Integer) As Boolean

        Return IsCodigoMisiDisciplinaTecnicaBase(codMisi)
    End Function
    ''' <summary>
    ''' Returns the distinct MatrizCurricular keys in component 14 that are reached from at least
    ''' one DistribuicaoModulo of the class's offerings. With SoAnoLetivoAtual it looks only at
    ''' IDTurma; otherwise it looks at every class that shares IDTurma's NumeroOfertaCurso. The
    ''' FCTService check decides whether discipline 323 may appear in the result.
    ''' </summary>
    Public Function GetListaPKMatrizComponenteTecnica(ByVal IDTurma As Integer, ByVal SoAnoLetivoAtual As Boolean) As List(Of Integer)
        Dim svcFCT As New FCTService()
        Dim CheckFCT As Boolean = svcFCT.CheckFCTComUFCDs(IDTurma)
        ' The chain of inner joins starts at DistribuicaoModulo, so a matrix whose offerings have
        ' no module distributions never appears in the result.
        Dim strSql As String = "SELECT DISTINCT " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " "
        strSql &= "FROM " & Tables.DistribuicaoModulo & " INNER JOIN "
        strSql &= Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
        strSql &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
        strSql &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
        strSql &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " "
        strSql &= "WHERE (" & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & " = @Comp) "
        ' Discipline 323 is filtered out unless CheckFCTComUFCDs returns True for this class.
        If CheckFCT = False Then
            '*** Não permite disciplinas de FCT com UFCD nestes pontos da aplicação
            strSql &= "AND (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " <> 323) "
        End If

        Dim Lparam As New List(Of SqlClient.SqlParameter)

        ' The IDTurma parameter is added to Lparam only in this branch, so the parameter array
        ' passed to Q below holds either one entry or none.
        If SoAnoLetivoAtual Then
            '*** IDTurma é do ano letivo atual 
            strSql &= "AND (" & Turma.Pk_TurmaColumn.QualifiedName & " = @IDTurma) "
            Lparam.Add(SQL.Parameter("IDTurma", IDTurma))
        Else
            '*** Todas as Turmas que foram a IDTurma, independentemente do ano letivo
            Dim objT As New Turma(IDTurma)
            ' The NumeroOfertaCurso value is placed into the SQL text itself rather than passed as
            ' a parameter, and it comes from loading the Turma record for IDTurma.
            strSql &= "AND (" & Turma.NumeroOfertaCursoColumn.QualifiedName & " = " & objT.NumeroOfertaCurso & ") "
        End If

        Dim e As Double = 0
        Dim cp As Double = 0
        ' The component filter always uses the value 14, and the optional parameters follow it in
        ' the call.
        Dim dt As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("Comp", 14), Lparam.ToArray)

        ' Removes duplicates again on the client by column name, so the result has each matrix key
        ' once; if no rows match, the list is empty.
        Return dt.Distinct("Pk_MatrizCurricular").ToList
    End Function
    ''' <summary>
    ''' Maps a list of MISI codes to the distinct Disciplina keys that have one of those codes.
    ''' Codes with no matching discipline simply add nothing, so the result can be shorter than the
    ''' input.
    ''' </summary>
    Public Function GetPKDisciplinaPeloCodigoMISI(ByVal LcodMisi As List(Of Integer)) As List(Of Integer)
        Dim strSql As String = "SELECT DISTINCT " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " "
        strSql &= "FROM " & Tables.Disciplina & " "
        ' The IN list is built by UtilService.BuildIN from the integer values and placed into the
        ' SQL text, so this query takes no parameters.
        strSql &= "WHERE (" & Disciplina.Cod_MisiColumn.QualifiedName & " IN " & UtilService.BuildIN(LcodMisi, "") & ") "
        Dim dt As DataTable = Q(BdItem.Principal, strSql, SQL.EmptyParam)

        Return dt.Distinct("Pk_Disciplina").ToList
    End Function
    ''' <summary>
    ''' Lists the plannings that match all three class keys exactly and are not soft-deleted, newest
    ''' first, as key and name pairs. A planning stored with a different value in any of the three
    ''' slots is not matched.
    ''' </summary>
    Public Function GetPlanificacaoCurso(FKTurma1 As Integer, FKTurma2 As Integer, FKTurma3 As Integer) As List(Of DTOGenericoPK_Valor)
        Dim Lres As New List(Of DTOGenericoPK_Valor)
        Dim strSql As String = "SELECT " & PlanificacaoCurso.Pk_PlanificacaoCursoColumn.QualifiedName & ", " & PlanificacaoCurso.NomePlanificacaoColumn.QualifiedName & " "
        strSql &= "FROM " & Tables.PlanificacaoCurso & " "
        strSql &= "WHERE (" & PlanificacaoCurso.Fk_Turma1Column.QualifiedName & " = @FKTurma1) AND (" & PlanificacaoCurso.Fk_Turma2Column.QualifiedName & " = @FKTurma2) "
        strSql &= "AND (" & PlanificacaoCurso.Fk_Turma3Column.QualifiedName & " = @FKTurma3) AND (" & PlanificacaoCurso.DeletedOnColumn.QualifiedName & " IS NULL) "
        ' Sorting by CreatedOn descending puts the most recently created planning first in the
        ' returned list.
        strSql &= "ORDER BY " & PlanificacaoCurso.CreatedOnColumn.QualifiedName & " DESC"

        Dim dt As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("FKTurma1", FKTurma1), SQL.Parameter("FKTurma2", FKTurma2), SQL.Parameter("FKTurma3", FKTurma3))
        For Each dr As DataRow In dt.Rows
            ' Null or missing values become 0 for the key and an empty string for the name.
            Lres.Add(New DTOGenericoPK_Valor(dr.Try("Pk_PlanificacaoCurso", 0), dr.Try("NomePlanificacao", "")))
        Next dr

        Return Lres
    End Function
    ''' <summary>
    ''' Finds a live planning by its three class keys plus an exact name. Returns 0 when nothing
    ''' matches, so callers can treat 0 as "no such planning".
    ''' </summary>
    Public Function GetPKPlanificacaoCurso(FKTurma1 As Integer, FKTurma2 As Integer, FKTurma3 As Integer, NomePlanif As String) As Integer
        Dim strSql As String = "SELECT " & PlanificacaoCurso.Pk_PlanificacaoCursoColumn.QualifiedName & " "
        strSql &= "FROM " & Tables.PlanificacaoCurso & " "
        strSql &= "WHERE (" & PlanificacaoCurso.Fk_Turma1Column.QualifiedName & " = @FKTurma1) AND (" & PlanificacaoCurso.Fk_Turma2Column.QualifiedName & " = @FKTurma2) "
        strSql &= "AND (" & PlanificacaoCurso.Fk_Turma3Column.QualifiedName & " = @FKTurma3) AND (" & PlanificacaoCurso.DeletedOnColumn.QualifiedName & " IS NULL) "
        strSql &= "AND (" & PlanificacaoCurso.NomePlanificacaoColumn.QualifiedName & " = @NomePlanif) "

        ' A Nothing name is sent as an empty string, so it only matches plannings whose stored
        ' name is an empty string.
        Dim dt As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("FKTurma1", FKTurma1), SQL.Parameter("FKTurma2", FKTurma2), SQL.Parameter("FKTurma3", FKTurma3), SQL.Parameter("NomePlanif", If(NomePlanif, "")))
        ' If several rows match, the first row returned by the query is used.
        If dt.Rows.Count = 0 Then Return 0
        Return dt.Rows(0).Try("Pk_PlanificacaoCurso", 0)
    End Function
    ''' <summary>
    ''' Returns the key of the live planning flagged as last applied for this trio of classes, or 0
    ''' if none is flagged. UpdateUltimaPlanificacaoAplicada keeps the flag on one planning per trio
    ''' when a planning is applied.
    ''' </summary>
    Public Function GetPKPlanificacaoCurso_UltimaAplicacao(FKTurma1 As Integer, FKTurma2 As Integer, FKTurma3 As Integer) As Integer
        Dim strSql As String = "SELECT " & PlanificacaoCurso.Pk_PlanificacaoCursoColumn.QualifiedName & " "
        strSql &= "FROM " & Tables.PlanificacaoCurso & " "
        strSql &= "WHERE (" & PlanificacaoCurso.Fk_Turma1Column.QualifiedName & " = @FKTurma1) AND (" & PlanificacaoCurso.Fk_Turma2Column.QualifiedName & " = @FKTurma2) "
        strSql &= "AND (" & PlanificacaoCurso.Fk_Turma3Column.QualifiedName & " = @FKTurma3) AND (" & PlanificacaoCurso.DeletedOnColumn.QualifiedName & " IS NULL) "
        ' ISNULL turns a null flag into 0, so a planning that was never flagged is treated the
        ' same as one that was explicitly cleared.
        strSql &= "AND (ISNULL(" & PlanificacaoCurso.UltimaPlanificacaoAplicadaColumn.QualifiedName & ", 0) <> 0) "

        Dim dt As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("FKTurma1", FKTurma1), SQL.Parameter("FKTurma2", FKTurma2), SQL.Parameter("FKTurma3", FKTurma3))
        If dt.Rows.Count = 0 Then Return 0
        Return dt.Rows(0).Try("Pk_PlanificacaoCurso", 0)
    End Function
    ''' <summary>
    ''' Returns an empty string for a key that loads no record, otherwise ModifiedOn formatted by
    ''' the To_ddmmyyyyhhmmss extension.
    ''' </summary>
    Public Function GetDataAlteracaoPlanificacao(PKPlanif As Integer) As String
        Dim objPlanif As New PlanificacaoCurso(PKPlanif)
        If objPlanif.IsNew Then Return ""
        Return objPlanif.ModifiedOn.To_ddmmyyyyhhmmss
    End Function
    ''' <summary>
    ''' Rebuilds the dictionary that SavePlanificacaoCurso stores: one entry per MatrizCurricular
    ''' key, each holding a DTO per saved hour row. The per-year module order is looked up from the
    ''' referenced DistribuicaoModulo rows, not from the hour rows. A soft-deleted planning yields
    ''' an empty dictionary because the header's DeletedOn is checked.
    ''' </summary>
    Public Function GetPlanificacaoCursoHoras(FKPlanificacaoCurso As Integer) As Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo))
        Dim Dres As New Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo))
        ' Takes every column of PlanificacaoCursoHora plus the module's number, code, designation
        ' and workload from ModuloCurricular, so the DTO can be built without a second lookup per
        ' module.
        Dim strSql As String = "SELECT " & Tables.PlanificacaoCursoHora & ".*, " & ModuloCurricular.NumeroColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & ", "
        strSql &= ModuloCurricular.DesignacaoColumn.QualifiedName & ", " & ModuloCurricular.CargaHorariaColumn.QualifiedName & " "
        strSql &= "FROM " & Tables.PlanificacaoCurso & " INNER JOIN "
        strSql &= Tables.PlanificacaoCursoHora & " ON " & PlanificacaoCurso.Pk_PlanificacaoCursoColumn.QualifiedName & " = " & PlanificacaoCursoHora.Fk_PlanificacaoCursoColumn.QualifiedName & " INNER JOIN "
        strSql &= Tables.ModuloCurricular & " ON " & PlanificacaoCursoHora.Fk_ModuloColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " "
        strSql &= "WHERE (" & PlanificacaoCurso.DeletedOnColumn.QualifiedName & " IS NULL) "
        strSql &= " AND (" & PlanificacaoCursoHora.Fk_PlanificacaoCursoColumn.QualifiedName & " = @FKPlanificacaoCurso) "

        Dim dtC As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("FKPlanificacaoCurso", FKPlanificacaoCurso))
        ' Returning early here also means the second query never runs with an empty IN list.
        If dtC.Rows.Count = 0 Then Return Dres
        ' The matrix keys that appear in the hour rows become the dictionary keys; a matrix with
        ' no saved hour rows gets no entry.
        Dim LPKMatriz As List(Of Integer) = dtC.Distinct("FK_MatrizCurricular").ToList
        '*** Lista de modulos (coloca-se os diferentes ciclos)
        Dim lModulos As List(Of Integer) = dtC.Distinct("FK_DistribuicaoModulo1").ToList
        ' The three distribution columns are merged into one lookup list. It can hold 0 for slots
        ' that are not set and the same key more than once, which the IN query below tolerates.
        lModulos.AddRange(dtC.Distinct("FK_DistribuicaoModulo2").ToList)
        lModulos.AddRange(dtC.Distinct("FK_DistribuicaoModulo3").ToList)
        '*** Informação das ordens dos modulos
        strSql = "SELECT " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & ", " & DistribuicaoModulo.OrdemColumn.QualifiedName & " "
        strSql &= "FROM " & Tables.DistribuicaoModulo & " "
        ' Only the key and Ordem are needed; the rows are matched in memory to each hour row in
        ' the loop below.
        strSql &= "WHERE (" & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " IN " & UtilService.BuildIN(lModulos, "") & ")"

        Dim dtModulo As DataTable = Q(BdItem.Principal, strSql, SQL.EmptyParam)

        '*** Composição final por disciplina, potencialmente com 3 ciclos de modulos
        For Each PKMatriz As Integer In LPKMatriz
            Dim l As New List(Of DTOModuloDisciplinaConfigAnoPeriodo)
            ' DataTable.Select filters the rows already loaded, so this does not query the
            ' database again for each matrix.
            Dim ldr() As DataRow = dtC.Select("FK_MatrizCurricular = " & PKMatriz & "")
            For Each dr As DataRow In ldr
                Dim PKDistr1 As Integer = dr.Try("FK_DistribuicaoModulo1", 0)
                Dim PKDistr2 As Integer = dr.Try("FK_DistribuicaoModulo2", 0)
                Dim PKDistr3 As Integer = dr.Try("FK_DistribuicaoModulo3", 0)
                Dim Ordem1Ano As Integer = 0
                Dim Ordem2Ano As Integer = 0
                Dim Ordem3Ano As Integer = 0

                ' A zero key or a distribution that was not found leaves that year's order at 0.
                ' For example, with FK_DistribuicaoModulo2 = 0, Ordem2Ano stays 0 and no lookup is
                ' done.
                If PKDistr1 <> 0 Then
                    Dim drDistr1() As DataRow = dtModulo.Select("Pk_DistribuicaoModulo = " & PKDistr1 & "")
                    If drDistr1 IsNot Nothing AndAlso drDistr1.Count > 0 Then
                        Ordem1Ano = drDistr1(0).Try("Ordem", 0)
                    End If
                End If
                If PKDistr2 <> 0 Then
                    Dim drDistr2() As DataRow = dtModulo.Select("Pk_DistribuicaoModulo = " & PKDistr2 & "")
                    If drDistr2 IsNot Nothing AndAlso drDistr2.Count > 0 Then
                        Ordem2Ano = drDistr2(0).Try("Ordem", 0)
                    End If
                End If
                If PKDistr3 <> 0 Then
                    Dim drDistr3() As DataRow = dtModulo.Select("Pk_DistribuicaoModulo = " & PKDistr3 & "")
                    If drDistr3 IsNot Nothing AndAlso drDistr3.Count > 0 Then
                        Ordem3Ano = drDistr3(0).Try("Ordem", 0)
                    End If
                End If

                ' Both values are always passed as 0 by this method, whatever the stored hours
                ' hold.
                Dim FatorFormPT As Double = 0
                Dim VFF As Double = 0
                l.Add(New DTOModuloDisciplinaConfigAnoPeriodo(dr.Try("PK_PlanificacaoCursoHoras", 0), dr.Try("FK_Modulo", 0), _
                                                                dr.Try("Numero", 0), dr.Try("Codigo", ""), dr.Try("Designacao", ""), dr.Try("CargaHoraria", 0.0), Ordem1Ano, _
                                                                dr.Try("Horas1Ano1P", 0.0), dr.Try("Horas1Ano2P", 0.0), dr.Try("Horas1Ano3P", 0.0), _
                                                                dr.Try("Tempos1Ano1P", 0.0), dr.Try("Tempos1Ano2P", 0.0), dr.Try("Tempos1Ano3P", 0.0), _
                                                              Ordem2Ano, _
                                                                dr.Try("Horas2Ano1P", 0.0), dr.Try("Horas2Ano2P", 0.0), dr.Try("Horas2Ano3P", 0.0), _
                                                                dr.Try("Tempos2Ano1P", 0.0), dr.Try("Tempos2Ano2P", 0.0), dr.Try("Tempos2Ano3P", 0.0), _
                                                                Ordem3Ano, _
                                                                dr.Try("Horas3Ano1P", 0.0), dr.Try("Horas3Ano2P", 0.0), dr.Try("Horas3Ano3P", 0.0), _
                                                                dr.Try("Tempos3Ano1P", 0.0), dr.Try("Tempos3Ano2P", 0.0), dr.Try("Tempos3Ano3P", 0.0), _
                                                                FatorFormPT, VFF, PKDistr1, PKDistr2, PKDistr3))
            Next dr

            ' Each matrix key is added once, since LPKMatriz comes from a distinct list.
            Dres.Add(PKMatriz, l)
        Next PKMatriz

        Return Dres
    End Function
    ''' <summary>
    ''' Upserts the planning header and each hour row in the dictionary, using each DTO's
    ''' _PKPlanificacaoCursoHora key (0 creates a new row). Hour rows already in the database but
    ''' absent from DictDisc are left as they are. Module orders in the DTOs are not written here.
    ''' </summary>
    Public Sub SavePlanificacaoCurso(PKPlanificacao As Integer, FKTurma1 As Integer, FKTurma2 As Integer, FKTurma3 As Integer, NomePlanificacao As String, DictDisc As Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo)), UtilizadorLOG As String)
        '*** BD
        Dim objPlanificacao As New PlanificacaoCurso(PKPlanificacao)
        ' The header is saved before its hour rows so that a newly created planning has its
        ' Pk_PlanificacaoCurso available as the hour rows' foreign key.
        objPlanificacao.Fk_Turma1 = FKTurma1
        objPlanificacao.Fk_Turma2 = FKTurma2
        objPlanificacao.Fk_Turma3 = FKTurma3
        objPlanificacao.NomePlanificacao = NomePlanificacao
        objPlanificacao.Save(UtilizadorLOG)
        '*** Modulos da turma
        For Each PKmatriz As Integer In DictDisc.Keys
            For Each objmod As DTOModuloDisciplinaConfigAnoPeriodo In DictDisc(PKmatriz)
                ' Loading by the DTO's own key means that a DTO read by GetPlanificacaoCursoHoras
                ' updates its existing row instead of adding a duplicate.
                Dim objPCursoH As New PlanificacaoCursoHora(objmod._PKPlanificacaoCursoHora)
                ' Every hour row is re-pointed to this planning and to the dictionary key it was
                ' listed under, whatever it held before.
                objPCursoH.Fk_PlanificacaoCurso = objPlanificacao.Pk_PlanificacaoCurso
                objPCursoH.Fk_MatrizCurricular = PKmatriz
                objPCursoH.Fk_DistribuicaoModulo1 = objmod._PKDistribuicaoModulo1
                objPCursoH.Fk_DistribuicaoModulo2 = objmod._PKDistribuicaoModulo2
                objPCursoH.Fk_DistribuicaoModulo3 = objmod._PKDistribuicaoModulo3
                objPCursoH.Fk_Modulo = objmod._FKModuloCurricular
                objPCursoH.Horas1Ano1P = objmod._Horas1Ano1P
                objPCursoH.Horas1Ano2P = objmod._Horas1Ano2P
                objPCursoH.Horas1Ano3P = objmod._Horas1Ano3P
                objPCursoH.Tempos1Ano1P = objmod._Tempos1Ano1P
                objPCursoH.Tempos1Ano2P = objmod._Tempos1Ano2P
                objPCursoH.Tempos1Ano3P = objmod._Tempos1Ano3P
                objPCursoH.Horas2Ano1P = objmod._Horas2Ano1P
                objPCursoH.Horas2Ano2P = objmod._Horas2Ano2P
                objPCursoH.Horas2Ano3P = objmod._Horas2Ano3P
                objPCursoH.Tempos2Ano1P = objmod._Tempos2Ano1P
                objPCursoH.Tempos2Ano2P = objmod._Tempos2Ano2P
                objPCursoH.Tempos2Ano3P = objmod._Tempos2Ano3P
                objPCursoH.Horas3Ano1P = objmod._Horas3Ano1P
                objPCursoH.Horas3Ano2P = objmod._Horas3Ano2P
                objPCursoH.Horas3Ano3P = objmod._Horas3Ano3P
                objPCursoH.Tempos3Ano1P = objmod._Tempos3Ano1P
                objPCursoH.Tempos3Ano2P = objmod._Tempos3Ano2P
                objPCursoH.Tempos3Ano3P = objmod._Tempos3Ano3P
                objPCursoH.Save(UtilizadorLOG)
            Next objmod
        Next PKmatriz
    End Sub
    ''' <summary>
    ''' Soft-deletes only the header by stamping DeletedOn and DeletedBy. Its hour rows stay, but
    ''' every planning query here filters on the header's DeletedOn, so the planning drops out of
    ''' all of them.
    ''' </summary>
    Public Sub DeletePlanificacaoCurso(PKPlanificacao As Integer, UtilizadorLOG As String)
        Dim objPlanifCurso As New PlanificacaoCurso(PKPlanificacao)
        objPlanifCurso.DeletedOn = Date.Now
        objPlanifCurso.DeletedBy = UtilizadorLOG
        objPlanifCurso.Save(UtilizadorLOG)
    End Sub
    ''' <summary>
    ''' Applies a planning to the live course: for each matrix and each year it writes the summed
    ''' hours and tempos into each DistribuicaoModulo, then the year's total into the offering, logs
    ''' one entry per matrix, and flags the planning as last applied. It returns validation messages
    ''' for modules whose hours could not be set to zero; those modules are skipped and processing
    ''' continues.
    ''' </summary>
    Public Function UpdateCargaHorarioCursoPelaPlanificacao(PKPlanificacao As Integer, ValorFormulaTempos1Ano As Double, ValorFormulaTempos2Ano As Double, ValorFormulaTempos3Ano As Double, DicDisciplinas As Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo)), LOGUtilizador As String, EnderecoIP As String) As List(Of String)
        Dim ErrosValidacoes As New List(Of String)

        Dim svcLog As New LogService()
        ' The "U.P.C.-" prefix marks these changes in audit fields, and Left keeps the result
        ' within 50 characters.
        Dim UtilizadorLOg As String = Left("U.P.C.-" & LOGUtilizador, 50)

        '*** Apaga a ordem dos modulos das disciplinas
        UpdateOrdemModulosPlanificacaoCurso(DicDisciplinas)
        ' UpdateOrdemModulosPlanificacaoCurso runs before this loop and overwrites _Ordem1Ano,
        ' _Ordem2Ano and _Ordem3Ano on these DTOs; the loops below read those renumbered values,
        ' not the ones passed in.
        For Each PKMatriz As Integer In DicDisciplinas.Keys
            '*** Atualização na oferta curricular, onde por turma, atualiza a disciplina/modulo
            Dim objMatriz1 As New MatrizCurricular(PKMatriz)
            Dim objDisc As New Disciplina(objMatriz1.Fk_Disciplina)
            Dim LOGString As String = "##PKMatriz:" & PKMatriz & "; Disciplina:" & objDisc.NomeExtenso
            '*** ANO1
            Dim Ano1OrdemUltima As Integer = 0
            Dim Ano1HorasTotal As Double = 0
            ' Only modules with a year-1 distribution are processed, in module number order, so
            ' the last processed module is the one with the highest number.
            For Each objmodulo1 As DTOModuloDisciplinaConfigAnoPeriodo In From x As DTOModuloDisciplinaConfigAnoPeriodo In DicDisciplinas(PKMatriz) Where x._PKDistribuicaoModulo1 <> 0 Order By x._NumeroModulo
                ' The private overload returns the Fk_OfertaCurricular of the distribution it
                ' handled, so after the loop this variable holds the offering key of the last
                ' processed module, not an order.
                Ano1OrdemUltima = UpdateCargaHorarioCursoPelaPlanificacao(objmodulo1._Horas1Ano1P, objmodulo1._Horas1Ano2P, objmodulo1._Horas1Ano3P, _
                                                                  objmodulo1._PKDistribuicaoModulo1, ValorFormulaTempos1Ano, objDisc.NomeExtenso, _
                                                                          objmodulo1._CodigoModulo, objmodulo1._Ordem1Ano, ErrosValidacoes, _
                                                                          LOGString, UtilizadorLOg)
                ' The year total sums the raw hours without rounding, including hours of modules
                ' whose update was refused by validation.
                Ano1HorasTotal += objmodulo1._Horas1Ano1P + objmodulo1._Horas1Ano2P + objmodulo1._Horas1Ano3P
            Next objmodulo1

            ' When no module has a year-1 distribution, the key is still 0, OfertaCurricular(0) is
            ' new, and the offering update does nothing.
            UpdateCargaHorarioOfertaPelaPlanificacao(Ano1OrdemUltima, Ano1HorasTotal, UtilizadorLOg)
            '*** ANO2
            Dim Ano2OrdemUltima As Integer = 0
            Dim Ano2HorasTotal As Double = 0
            For Each objmodulo2 As DTOModuloDisciplinaConfigAnoPeriodo In From x As DTOModuloDisciplinaConfigAnoPeriodo In DicDisciplinas(PKMatriz) Where x._PKDistribuicaoModulo2 <> 0 Order By x._NumeroModulo
                Ano2OrdemUltima = UpdateCargaHorarioCursoPelaPlanificacao(objmodulo2._Horas2Ano1P, objmodulo2._Horas2Ano2P, objmodulo2._Horas2Ano3P, _
                                                                 objmodulo2._PKDistribuicaoModulo2, ValorFormulaTempos2Ano, objDisc.NomeExtenso, _
                                                                         objmodulo2._CodigoModulo, objmodulo2._Ordem2Ano, ErrosValidacoes, _
                                                                         LOGString, UtilizadorLOg)
                Ano2HorasTotal += objmodulo2._Horas2Ano1P + objmodulo2._Horas2Ano2P + objmodulo2._Horas2Ano3P
            Next objmodulo2

            UpdateCargaHorarioOfertaPelaPlanificacao(Ano2OrdemUltima, Ano2HorasTotal, UtilizadorLOg)
            '*** ANO3
            Dim Ano3OrdemUltima As Integer = 0
            Dim Ano3HorasTotal As Double = 0
            For Each objmodulo3 As DTOModuloDisciplinaConfigAnoPeriodo In From x As DTOModuloDisciplinaConfigAnoPeriodo In DicDisciplinas(PKMatriz) Where x._PKDistribuicaoModulo3 <> 0 Order By x._NumeroModulo
                Ano3OrdemUltima = UpdateCargaHorarioCursoPelaPlanificacao(objmodulo3._Horas3Ano1P, objmodulo3._Horas3Ano2P, objmodulo3._Horas3Ano3P, _
                                                                    objmodulo3._PKDistribuicaoModulo3, ValorFormulaTempos3Ano, objDisc.NomeExtenso, _
                                                                             objmodulo3._CodigoModulo, objmodulo3._Ordem3Ano, ErrosValidacoes, _
                                                                             LOGString, UtilizadorLOg)
                Ano3HorasTotal += objmodulo3._Horas3Ano1P + objmodulo3._Horas3Ano2P + objmodulo3._Horas3Ano3P
            Next objmodulo3
            UpdateCargaHorarioOfertaPelaPlanificacao(Ano3OrdemUltima, Ano3HorasTotal, UtilizadorLOg)
            '*** Escreve log
            svcLog.SaveLog("ALTERACAO CARGA HORARIA MODULOS PELA PLANIFICACAO", EnderecoIP, LOGString, "", Nothing, UtilizadorLOg, 0)
        Next PKMatriz
        ' Runs after all matrices, so the planning is flagged even when ErrosValidacoes is not
        ' empty.
        UpdateUltimaPlanificacaoAplicada(PKPlanificacao, UtilizadorLOg)

        Return ErrosValidacoes
    End Function
    ''' <summary>
    ''' Renumbers module order per matrix with one counter that keeps counting across years. A
    ''' module gets a year-1 order if it has year-1 hours in period 1, then 2, then 3; only modules
    ''' with no year-1 order can get a year-2 order, and only those with neither can get a year-3
    ''' order. Each pass goes in module number order.
    ''' </summary>
    Private Sub UpdateOrdemModulosPlanificacaoCurso(DicDisciplinas As Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo)))
        '*** Apaga a ordem
        For Each PKmatriz As Integer In DicDisciplinas.Keys
            For Each objmod As DTOModuloDisciplinaConfigAnoPeriodo In DicDisciplinas(PKmatriz)
                objmod._Ordem1Ano = 0
                objmod._Ordem2Ano = 0
                objmod._Ordem3Ano = 0
            Next objmod
        Next PKmatriz
        '*** Coloca alguma ordem pelos modulos
        For Each PKmatriz As Integer In DicDisciplinas.Keys
            ' The counter starts at 1 for each matrix and is never reset between years, so year-2
            ' orders continue after the last year-1 order.
            Dim OrdemModulo As Integer = 1
            Dim lres As List(Of DTOModuloDisciplinaConfigAnoPeriodo) = DicDisciplinas(PKmatriz)
            ' Example: modules 1, 2 and 3, where 2 has year-1 period-1 hours, 1 has only year-1
            ' period-2 hours, and 3 has only year-2 period-1 hours. The results are module 2
            ' Ordem1Ano 1, module 1 Ordem1Ano 2, and module 3 Ordem2Ano 3.
            Dim l As IEnumerable(Of DTOModuloDisciplinaConfigAnoPeriodo) = From k As DTOModuloDisciplinaConfigAnoPeriodo In lres Where k._Horas1Ano1P <> 0
            If l IsNot Nothing AndAlso l.Count > 0 Then
                For Each objmod As DTOModuloDisciplinaConfigAnoPeriodo In From x As DTOModuloDisciplinaConfigAnoPeriodo In l Order By x._NumeroModulo
                    objmod._Ordem1Ano = OrdemModulo
                    OrdemModulo += 1
                Next objmod
            End If
            '*** Se ainda assim não tiver ordem
            l = From k As DTOModuloDisciplinaConfigAnoPeriodo In lres Where k._Horas1Ano2P <> 0 AndAlso k._Ordem1Ano = 0
            If l IsNot Nothing AndAlso l.Count > 0 Then
                For Each objmod As DTOModuloDisciplinaConfigAnoPeriodo In From x As DTOModuloDisciplinaConfigAnoPeriodo In l Order By x._NumeroModulo
                    objmod._Ordem1Ano = OrdemModulo
                    OrdemModulo += 1
                Next objmod
            End If
            '*** Se ainda assim não tiver ordem
            l = From k As DTOModuloDisciplinaConfigAnoPeriodo In lres Where k._Horas1Ano3P <> 0 AndAlso k._Ordem1Ano = 0
            If l IsNot Nothing AndAlso l.Count > 0 Then
                For Each objmod As DTOModuloDisciplinaConfigAnoPeriodo In From x As DTOModuloDisciplinaConfigAnoPeriodo In l Order By x._NumeroModulo
                    objmod._Ordem1Ano = OrdemModulo
                    OrdemModulo += 1
                Next objmod
            End If
            '*** ANO2
            l = From k As DTOModuloDisciplinaConfigAnoPeriodo In lres Where k._Horas2Ano1P <> 0 AndAlso k._Ordem1Ano = 0
            ' A module already given a year-1 order is excluded here, so a module with hours in
            ' two years keeps only its year-1 order and its year-2 order stays 0.
            If l IsNot Nothing AndAlso l.Count > 0 Then
                For Each objmod As DTOModuloDisciplinaConfigAnoPeriodo In From x As DTOModuloDisciplinaConfigAnoPeriodo In l Order By x._NumeroModulo
                    objmod._Ordem2Ano = OrdemModulo
                    OrdemModulo += 1
                Next objmod
            End If
            '*** Se ainda assim não tiver ordem
            l = From k As DTOModuloDisciplinaConfigAnoPeriodo In lres Where k._Horas2Ano2P <> 0 AndAlso k._Ordem1Ano = 0 AndAlso k._Ordem2Ano = 0
            ' The Ordem2Ano = 0 check stops a module that already got an order in year-2 period 1
            ' from being numbered again for period 2.
            If l IsNot Nothing AndAlso l.Count > 0 Then
                For Each objmod As DTOModuloDisciplinaConfigAnoPeriodo In From x As DTOModuloDisciplinaConfigAnoPeriodo In l Order By x._NumeroModulo
                    objmod._Ordem2Ano = OrdemModulo
                    OrdemModulo += 1
                Next objmod
            End If
            '*** Se ainda assim não tiver ordem
            l = From k As DTOModuloDisciplinaConfigAnoPeriodo In lres Where k._Horas2Ano3P <> 0 AndAlso k._Ordem1Ano = 0 AndAlso k._Ordem2Ano = 0
            If l IsNot Nothing AndAlso l.Count > 0 Then
                For Each objmod As DTOModuloDisciplinaConfigAnoPeriodo In From x As DTOModuloDisciplinaConfigAnoPeriodo In l Order By x._NumeroModulo
                    objmod._Ordem2Ano = OrdemModulo
                    OrdemModulo += 1
                Next objmod
            End If
            '*** ANO3
            l = From k As DTOModuloDisciplinaConfigAnoPeriodo In lres Where k._Horas3Ano1P <> 0 AndAlso k._Ordem1Ano = 0 AndAlso k._Ordem2Ano = 0
            ' Only modules still without any order reach the year-3 passes, and they take the
            ' counter's next value.
            If l IsNot Nothing AndAlso l.Count > 0 Then
                For Each objmod As DTOModuloDisciplinaConfigAnoPeriodo In From x As DTOModuloDisciplinaConfigAnoPeriodo In l Order By x._NumeroModulo
                    objmod._Ordem3Ano = OrdemModulo
                    OrdemModulo += 1
                Next objmod
            End If
            '*** Se ainda assim não tiver ordem
            l = From k As DTOModuloDisciplinaConfigAnoPeriodo In lres Where k._Horas3Ano2P <> 0 AndAlso k._Ordem1Ano = 0 AndAlso k._Ordem2Ano = 0 AndAlso k._Ordem3Ano = 0
            If l IsNot Nothing AndAlso l.Count > 0 Then
                For Each objmod As DTOModuloDisciplinaConfigAnoPeriodo In From x As DTOModuloDisciplinaConfigAnoPeriodo In l Order By x._NumeroModulo
                    objmod._Ordem3Ano = OrdemModulo
                    OrdemModulo += 1
                Next objmod
            End If
            '*** Se ainda assim não tiver ordem
            l = From k As DTOModuloDisciplinaConfigAnoPeriodo In lres Where k._Horas3Ano3P <> 0 AndAlso k._Ordem1Ano = 0 AndAlso k._Ordem2Ano = 0 AndAlso k._Ordem3Ano = 0
            If l IsNot Nothing AndAlso l.Count > 0 Then
                For Each objmod As DTOModuloDisciplinaConfigAnoPeriodo In From x As DTOModuloDisciplinaConfigAnoPeriodo In l Order By x._NumeroModulo
                    objmod._Ordem3Ano = OrdemModulo
                    OrdemModulo += 1
                Next objmod
            End If


        Next PKmatriz
    End Sub
    ''' <summary>
    ''' Writes one module distribution for one year. The hours are the rounded sum of the three
    ''' periods, and the tempos are the ceiling of hours divided by the year's formula value. A
    ''' distribution key that loads nothing returns 0 and changes nothing. Validation messages are
    ''' appended to ListaErros, and a change line is appended to Log, both through ByRef.
    ''' </summary>
    Private Function UpdateCargaHorarioCursoPelaPlanificacao(HorasAno1P As Double, HorasAno2P As Double, HorasAno3P As Double, PKDistribuicaoModulo As Integer, ValorFormulaTemposAno As Double, NomeDisciplina As String, CodigoModulo As String, Ordem As Integer, ByRef ListaErros As List(Of String), ByRef Log As String, UtilizadorLog As String) As Integer
        ' Rounded to two decimals, so for example 20 + 12.5 + 0 gives 32.5.
        Dim CargaHoraria As Double = Math.Round(HorasAno1P + HorasAno2P + HorasAno3P, 2)
        Dim TempoHorario As Integer = 0

        Dim objDistrMod As New DistribuicaoModulo(PKDistribuicaoModulo)
        ' A 0 return reaches UpdateCargaHorarioOfertaPelaPlanificacao as an offering key, which
        ' then loads nothing and does nothing.
        If objDistrMod.IsNew Then Return 0
        If CargaHoraria <> 0 Then
            ' With 32.5 hours and a formula value of 0.75, the result is Ceiling(43.33) = 44
            ' tempos. A formula value of 0, or zero hours, leaves tempos at 0.
            If ValorFormulaTemposAno <> 0 Then TempoHorario = CInt(Math.Ceiling(CargaHoraria / ValorFormulaTemposAno))
        End If
        '*** Valida alguns casos que não permitem colocar horas a zero
        '*** Pode existir notas e/ou professor associado a um modulo. 
        If objDistrMod.CargaHoraria <> 0 AndAlso CargaHoraria = 0 Then
            ' The check only runs when hours that are currently set would drop to zero; lowering
            ' them to any value other than zero is never validated.
            Dim LErros = CheckValidacoesParaUpdateHorasModulos(PKDistribuicaoModulo, NomeDisciplina, CodigoModulo)
            If LErros.Count > 0 Then
                ListaErros.AddRange(LErros)
                ' On validation errors the record is not saved, but the offering key is still
                ' returned so the caller keeps its running value.
                Return objDistrMod.Fk_OfertaCurricular
            End If
        End If

        ' The previous workload is read before it is overwritten, so the log line can show old and
        ' new values.
        Dim HorasAtual As Double = objDistrMod.CargaHoraria
        Log &= vbNewLine & "#PKDistr1:" & PKDistribuicaoModulo & "; HorasAtual:" & HorasAtual & "; HorasNovas:" & CargaHoraria
        ' Ordem, CargaHoraria and CargaHorariaTempos are saved together in one Save call.
        objDistrMod.Ordem = Ordem
        objDistrMod.CargaHoraria = CargaHoraria
        objDistrMod.CargaHorariaTempos = TempoHorario
        objDistrMod.Save(UtilizadorLog)
        Return objDistrMod.Fk_OfertaCurricular
    End Function
    ''' <summary>
    ''' Sets the offering's CargaHoraria to the given total rounded to two decimals. A key that
    ''' loads nothing, including 0, is ignored.
    ''' </summary>
    Private Sub UpdateCargaHorarioOfertaPelaPlanificacao(PKOfertaCurricular As Integer, TotalHoras As Double, UtilizadorLog As String)
        Dim objOferta As New OfertaCurricular(PKOfertaCurricular)
        If objOferta.IsNew Then Return
        objOferta.CargaHoraria = Math.Round(TotalHoras, 2)
        objOferta.Save(UtilizadorLog)
    End Sub
    ''' <summary>
    ''' Makes this planning the only live one flagged UltimaPlanificacaoAplicada among plannings
    ''' with the same three class keys. The flag is cleared on the others first, then set here, and
    ''' a key that loads nothing does nothing.
    ''' </summary>
    Private Sub UpdateUltimaPlanificacaoAplicada(PKPlanificacao As Integer, UtilizadorLOG As String)
        Dim objPlanif As New PlanificacaoCurso(PKPlanificacao)
        If objPlanif.IsNew Then Return

        '*** coloca a ultima planificacao aplicada a zero no caso de existir
        Dim strSql As String = "SELECT " & PlanificacaoCurso.Pk_PlanificacaoCursoColumn.QualifiedName & " "
        strSql &= "FROM " & Tables.PlanificacaoCurso & " "
        strSql &= "WHERE (" & PlanificacaoCurso.Fk_Turma1Column.QualifiedName & " = @PFk_Turma1) AND (" & PlanificacaoCurso.Fk_Turma2Column.QualifiedName & " = @PFk_Turma2) "
        strSql &= "AND (" & PlanificacaoCurso.Fk_Turma3Column.QualifiedName & " = @PFk_Turma3) AND (" & PlanificacaoCurso.DeletedOnColumn.QualifiedName & " IS NULL) "
        ' The planning's own key is put into the SQL text to exclude it, while the three class
        ' keys are passed as parameters.
        strSql &= "AND (" & PlanificacaoCurso.Pk_PlanificacaoCursoColumn.QualifiedName & " <> " & PKPlanificacao & ") "
        Dim dtL As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("PFk_Turma1", objPlanif.Fk_Turma1), SQL.Parameter("PFk_Turma2", objPlanif.Fk_Turma2), SQL.Parameter("PFk_Turma3", objPlanif.Fk_Turma3))
        For Each dr As DataRow In dtL.Rows
            Dim pk As Integer = dr.Try("Pk_PlanificacaoCurso", 0)
            ' Each other planning's flag is cleared by a direct UPDATE, one row at a time.
            Dim sqlU As String = "UPDATE " & Tables.PlanificacaoCurso & " SET " & PlanificacaoCurso.Columns.UltimaPlanificacaoAplicada & " = 0 WHERE (" & PlanificacaoCurso.Columns.Pk_PlanificacaoCurso & " = @PK)"
            X(BdItem.Principal, sqlU, SQL.Parameter("PK", pk))
        Next dr
        ' The flag is set only after the others are cleared, so
        ' GetPKPlanificacaoCurso_UltimaAplicacao then finds this planning.
        objPlanif.UltimaPlanificacaoAplicada = True
        objPlanif.Save(UtilizadorLOG)
    End Sub
    ''' <summary>
    ''' Collects the reasons a module distribution's hours may not be set to zero: one message per
    ''' entry that VerificaDistribuicaoModuloJaTemNotas returns, or, only when there are none, one
    ''' message if a teacher is linked. An empty list means the change is allowed.
    ''' </summary>
    Private Function CheckValidacoesParaUpdateHorasModulos(PKDistribuicao As Integer, NomeDisciplina As String, CodigoMoculo As String) As List(Of String)
        Dim LErros As New List(Of String)
        Dim svcMod As New ModuloService
        Dim svcProfwebService As New ProfessorWebServise

        '*** Valida se existe notas lançadas nas atas para o modulo
        Dim lista As List(Of Integer) = svcMod.VerificaDistribuicaoModuloJaTemNotas(PKDistribuicao)
        ' Each returned integer is put into the message as the student value shown in parentheses.
        If lista.Count <> 0 Then
            For i As Integer = 0 To lista.Count - 1
                LErros.Add("Aluno (" & lista(i) & ") com notas ao módulo '" & CodigoMoculo & "' de '" & NomeDisciplina & "' ")
            Next

        End If
        '*** Verifica se existe professor associado ao modulo
        If lista.Count = 0 Then
            ' Only reached when no grades were found, so at most one teacher message is added and
            ' never together with grade messages.
            If svcProfwebService.checkProfessorAssociadoDisciplinaModulo(PKDistribuicao) Then
                LErros.Add("Existe(m) professor(es) ao módulo '" & CodigoMoculo & "' de '" & NomeDisciplina & "' ")
            End If
        End If

        Return LErros
    End Function

    ''' <summary>
    ''' True when the class has at least one offering whose matrix matches. A positive FKMatriz
    ''' selects by matrix key and FKDisciplina is ignored; otherwise the discipline key is used.
    ''' </summary>
    Public Function CheckTurmaExisteNaOfertaCurricular(FKTurma As Integer, FKDisciplina As Integer, FKMatriz As Integer) As Boolean
        Dim strSql As String = "SELECT " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " "
        strSql &= "FROM " & Tables.OfertaCurricular & " INNER JOIN "
        strSql &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
        strSql &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
        strSql &= Tables.Disciplina & " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " "
        strSql &= "WHERE (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = @FKTurma) AND "
        Dim LpParam As New List(Of SqlClient.SqlParameter)
        ' Zero or a negative value switches to the discipline filter, which can match several
        ' matrices of different courses.
        If FKMatriz > 0 Then
            strSql &= "(" & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " = @FKMatriz) "
            LpParam.Add(SQL.Parameter("FKMatriz", FKMatriz))
        Else
            strSql &= "(" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = @FKDisciplina) "
            LpParam.Add(SQL.Parameter("FKDisciplina", FKDisciplina))
        End If
        ' GROUP BY returns each offering key once; only whether any row exists is used.
        strSql &= "GROUP BY " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " "

        Dim dt As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("FKTurma", FKTurma), LpParam.ToArray)
        ' Returns False when nothing matches, including for a class key that does not exist.
        Return dt.Rows.Count > 0
    End Function
    ''' <summary>
    ''' Chooses the year value from the school's NIF: 2017 when the NIF is in the fixed list.
    ''' Otherwise it returns 2018, or 9999 when only listed schools should qualify. An empty NIF is
    ''' replaced by the NIF of Escola record 1 when that record exists and has one.
    ''' </summary>
    Public Function GetAnoLetivoParaPortaria235(NIFEscola As String, VerificarApenasEscolasFlexibi As Boolean) As Integer
        ' Only an empty string triggers this fallback; a Nothing NIF would go to the IsNumeric
        ' check instead.
        If NIFEscola = "" Then
            Dim objE As New Escola(1)
            If Not objE.IsNew AndAlso objE.NifHasValue Then NIFEscola = CStr(objE.Nif)
        End If

        ' A value that is still empty or contains non-digits returns 2018 before the list is
        ' checked, even when VerificarApenasEscolasFlexibi is True.
        If Not IsNumeric(NIFEscola) Then Return 2018
        Dim ListaFlexibilizacao As New List(Of Integer)
        ' The list is built again on each call from these three literal groups.
        ListaFlexibilizacao.AddRange({600068480, 600079554, 600013901, 680013687, 600083381, 600077594}.ToList)
        ListaFlexibilizacao.AddRange({600074579, 600077110, 600017753, 600085627, 503017728}.ToList)
        ListaFlexibilizacao.AddRange({600077241}.ToList)
        ' The two branches differ only in the value returned for NIFs that are not in the list.
        If VerificarApenasEscolasFlexibi Then
            If ListaFlexibilizacao.Contains(CInt(NIFEscola)) Then
                Return 2017
            Else
                Return 9999 'Se não for vai ficar com um ano muito "nao existente" nao aparece em nada
            End If

        Else
            If ListaFlexibilizacao.Contains(CInt(NIFEscola)) Then
                Return 2017
            Else
                Return 2018
            End If
        End If

    End Function
    ''' <summary>
    ''' Returns the curricular distribution of a matrix for one course year, or 0 when there is
    ''' none. With several matches, the first row returned is used.
    ''' </summary>
    Public Function GetPKDistribuicaoCurricular(FKMatriz As Integer, Ano As Integer) As Integer
        Dim strSql As String = "SELECT " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " "
        strSql &= "FROM " & Tables.DistribuicaoCurricular & " "
        strSql &= "WHERE (" & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = @FKMatriz) AND (" & DistribuicaoCurricular.AnoColumn.QualifiedName & " = @Ano) "

        Dim dt As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("FKMatriz", FKMatriz), SQL.Parameter("Ano", Ano))
        ' Returns 0 both when the matrix does not exist and when it has no distribution for that
        ' year.
        If dt.Rows.Count = 0 Then Return 0
        Return dt.Rows(0).Try("Pk_DistribuicaoCurricular", 0)
    End Function
    ''' <summary>
    ''' Reads Fk_OfertaCurricular from the OfertaTurno record loaded by this key.
    ''' </summary>
    Public Function GetIDOfertaCurricularPelaOfertaTurno(IDOfertaTurno As Integer) As Integer
        Dim objOT As New OfertaTurno(IDOfertaTurno)
        Return objOT.Fk_OfertaCurricular
    End Function


    ''' <summary>
    ''' Creates a copy of a course with its matrices, discipline links to modules and curricular
    ''' distributions, and moves the offerings of the listed classes onto the copied distributions.
    ''' In component 14, disciplines are duplicated unless their MISI code is in the base list or
    ''' their key is 323; those are shared with the original course.
    ''' </summary>
    Public Sub CopyNovoCursoComEstrutura(FKCursoInicial As Integer, ListaNovasTurmas As List(Of Integer), UtilizadorLOG As String)
        ' The "C.N.C. - " prefix marks every record created or changed by this copy, and Left
        ' keeps it within 50 characters.
        Dim UtilizadorLogCNC As String = Left("C.N.C. - " & UtilizadorLOG, 50)
        '*** para a disciplina de PAP nao altera o nome - part do presuposto que tem as UFCDs associadas
        Dim lpkDisciplinaCodMisi As List(Of Integer) = GetPKDisciplinaPeloCodigoMISI(CodigosMisiDisciplinasTecnicasBase)
        ' 323 is a Disciplina key added to the list of disciplines that are reused instead of
        ' copied.
        lpkDisciplinaCodMisi.Add(323)
        '*** Copia cursos
        Dim objCursoInicial As New Curso(FKCursoInicial)
        ' The copy is saved first so its Pk_Curso exists before matrices are attached to it.
        Dim objCursoNovo As New Curso()
        ' CopyFrom copies the original's values into the new course before CreatedOn and CreatedBy
        ' are set here.
        objCursoNovo.CopyFrom(objCursoInicial)
        objCursoNovo.CreatedOn = Date.Now
        objCursoNovo.CreatedBy = UtilizadorLogCNC
        objCursoNovo.Save(UtilizadorLogCNC)


        ' Reads every matrix of the original course, whatever its component.
        Dim strSql As String = "SELECT " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & ", " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & " "
        strSql &= "FROM " & Tables.MatrizCurricular & " "
        strSql &= "WHERE (" & MatrizCurricular.Fk_CursoColumn.QualifiedName & " = @FKCursoInicial) "

        Dim dt As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("FKCursoInicial", FKCursoInicial))

        For Each dr As DataRow In dt.Rows
            Dim PKMatrizInicial As Integer = dr.Try("Pk_MatrizCurricular", 0)
            Dim FKDisciplinaInicial As Integer = dr.Try("Fk_Disciplina", 0)
            Dim FKDisciplina As Integer = FKDisciplinaInicial
            Dim FKComp As Integer = dr.Try("Fk_ComponenteFormacao", 0)
            ' Disciplines outside component 14 are never copied; the new matrix points to the same
            ' discipline.
            If FKComp = 14 Then
                ' Disciplines in the reuse list keep FKDisciplina equal to the original key.
                If lpkDisciplinaCodMisi.Contains(FKDisciplinaInicial) Then
                Else
                    ' A copied discipline gets a new key, and only the new matrix points to it;
                    ' the original course keeps the old one.
                    Dim objDisc As New Disciplina(FKDisciplinaInicial)
                    Dim objDiscNova As New Disciplina()
                    objDiscNova.CopyFrom(objDisc)
                    objDiscNova.CreatedOn = Date.Now
                    objDiscNova.CreatedBy = UtilizadorLogCNC
                    objDiscNova.Save(UtilizadorLogCNC)
                    FKDisciplina = objDiscNova.Pk_Disciplina
                End If
            End If
          
            '*** Associa a disciplina (nova e antiga) ao curso novo -- DETENTORA
            Dim objMat As New MatrizCurricular(PKMatrizInicial)
            ' The new matrix copies the original's values, then is re-pointed to the new course
            ' and to the kept or copied discipline.
            Dim objMatD As New MatrizCurricular()
            objMatD.CopyFrom(objMat)
            ' Uses the new course key saved earlier in this method.
            objMatD.Fk_Curso = objCursoNovo.Pk_Curso
            objMatD.Fk_Disciplina = FKDisciplina
            objMatD.CreatedOn = Date.Now
            objMatD.CreatedBy = UtilizadorLogCNC
            objMatD.Save(UtilizadorLogCNC)

            '*** Associa os modulos do componente -- DETENTORA
            strSql = "SELECT " & ModuloDisciplina.Fk_ModuloCurricularColumn.QualifiedName & " "
            strSql &= "FROM " & Tables.ModuloDisciplina & " "
            strSql &= "WHERE (" & ModuloDisciplina.Fk_MatrizCurricularColumn.QualifiedName & " = @FKMatrizInicial)"
            Dim dtd As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("FKMatrizInicial", PKMatrizInicial))
            ' Each module linked to the original matrix is linked again to the new matrix;
            ' ModuloCurricular rows are shared, not copied.
            For Each drd As DataRow In dtd.Rows
                Dim FKModulo As Integer = drd.Try("Fk_ModuloCurricular", 0)
                Dim objM As New ModuloDisciplina()
                objM.Fk_MatrizCurricular = objMatD.Pk_MatrizCurricular
                objM.Fk_ModuloCurricular = FKModulo
                objM.Save(UtilizadorLogCNC)
            Next drd


            '*** Cria as ofertas curriculares para as turmas selecionadas
            strSql = "SELECT " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & ", " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " "
            strSql &= "FROM " & Tables.OfertaCurricular & " INNER JOIN "
            strSql &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " "
            ' Only offerings of the listed classes that use a distribution of the original matrix
            ' are moved; offerings of other classes keep pointing to the original course.
            strSql &= "WHERE (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " IN " & UtilService.BuildIN(ListaNovasTurmas, "") & ") AND (" & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = @FKMatrizInicial) "

            ' The result replaces the module table loaded earlier for this matrix.
            dtd = Q(BdItem.Principal, strSql, SQL.Parameter("FKMatrizInicial", PKMatrizInicial))
            For Each drd As DataRow In dtd.Rows
                Dim PkOferta As Integer = drd.Try("Pk_OfertaCurricular", 0)
                Dim PKDistri As Integer = drd.Try("Fk_DistribuicaoCurricular", 0)
                '*** Cria uma nova distribuicao curricular
                Dim objDistM As New DistribuicaoCurricular(PKDistri)
                ' A separate distribution is created for each moved offering, even when several
                ' offerings shared one original distribution.
                Dim objDistC As New DistribuicaoCurricular()
                objDistC.CopyFrom(objDistM)
                ' The new distribution keeps the copied year and values but belongs to the new
                ' matrix.
                objDistC.Fk_MatrizCurricular = objMatD.Pk_MatrizCurricular
                objDistC.CreatedOn = Date.Now
                objDistC.CreatedBy = UtilizadorLogCNC
                objDistC.Save(UtilizadorLogCNC)
                '*** Associa a oferta curricular à nova distribuicao curricular
                Dim objOfM As New OfertaCurricular(PkOferta)
                ' Re-points the existing offering, so its DistribuicaoModulo and OfertaTurno rows
                ' follow it to the new course without being copied.
                objOfM.Fk_DistribuicaoCurricular = objDistC.Pk_DistribuicaoCurricular
                objOfM.CreatedOn = Date.Now
                objOfM.CreatedBy = UtilizadorLogCNC
                objOfM.Save(UtilizadorLogCNC)
            Next drd

            '*** Nao cria ofertas turno porque não existe ainda o ano letivo


        Next dr

    End Sub


    ''' <summary>
    ''' Reads the flag from Configuracao record 1 and returns False when the value is not set.
    ''' </summary>
    Public Function CheckUsaCursosAngola() As Boolean
        Dim objConfig As New Configuracao(1)
        ' The HasValue check avoids reading a flag that has no value.
        If objConfig.UsaCursosAngolaHasValue Then Return objConfig.UsaCursosAngola
        Return False
    End Function
    ''' <summary>
    ''' Returns a new fixed list of three course codes on each call.
    ''' </summary>
    Public Function GetCodigosCursosAngola() As List(Of Integer)
        Return {6000, 6001, 6002}.ToList
    End Function

    ''' <summary>
    ''' Adds a discipline with its modules to a course and creates the missing offerings for the
    ''' classes involved. The matrix and its three yearly distributions are found or created first.
    ''' Then, for each class of the course in AnoLetivo, every class with the same NumeroOfertaCurso
    ''' gets an offering, one turno and zeroed module distributions. Classes that already have an
    ''' offering for that year's distribution are skipped, so repeated calls do not create
    ''' duplicates.
    ''' </summary>
    Public Sub InsertNovaDisciplinaNoCurso_AuxCriaDisciplina(IDEscola As Integer, AnoLetivo As Integer, IDCurso As Integer, IDDisciplina As Integer, CargaHoraria As Integer, Ordem As Integer, IdComponenteFormacao As Integer, ListaModulos As List(Of DTOModulosDisciplina), UtilizadorLOG As String)
        Dim ds As New DataSet()

        Dim svcUtil As New UtilService()
        ' Keeps the first DTO for each FK_ModuloCurricular, so a module listed twice is linked and
        ' distributed only once.
        ListaModulos = ListaModulos.GroupBy(Function(x) x.FK_ModuloCurricular).Select(Function(g) g.First).ToList
        '*** 1. Verifica se a disciplina já está associada à matriz.. Caso não esteja, cria
        Dim PkMatriz As Integer = 0
        ' Grouping by course and matrix key returns each matrix once; only the first row's key is
        ' used.
        ds = DB.Select(New Aggregate() {New Aggregate(MatrizCurricular.Fk_CursoColumn, "PK_Curso", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Pk_MatrizCurricularColumn, "PK_Matriz", AggregateFunction.GroupBy)}).From(MatrizCurricular.Schema).Where(MatrizCurricular.Columns.Fk_Curso).IsEqualTo(IDCurso).And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina).ExecuteDataSet()

        ' When no matrix exists, PkMatriz stays 0 and the creation branch below runs.
        If ds.Tables(0).Rows.Count > 0 Then
            PkMatriz = ds.Tables(0).Rows(0).Try("PK_Matriz", 0)
        End If

        Dim IDDistribuicaoAno1 As Integer = 0
        Dim IDDistribuicaoAno2 As Integer = 0
        Dim IDDistribuicaoAno3 As Integer = 0
        If PkMatriz = 0 Then
            '*** Cria matriz curricular e distribuicao curricular para os 3 anos
            Dim objMat As New MatrizCurricular(0)
            ' The new matrix takes the given order, workload, discipline and component from the
            ' arguments.
            objMat.Fk_Curso = IDCurso
            objMat.Ordem = Ordem
            objMat.CargaHorariaTotal = CargaHoraria
            objMat.Fk_Disciplina = IDDisciplina
            objMat.Fk_ComponenteFormacao = IdComponenteFormacao
            objMat.TemAvaliacaoExterna = False
            ' Evaluation type 2 and TemAvaliacaoExterna = False are fixed for every matrix created
            ' here.
            objMat.Fk_TipoAvaliacao = 2
            objMat.Save(UtilizadorLOG)
            PkMatriz = objMat.Pk_MatrizCurricular

            ' Creates one distribution for each year 1, 2 and 3, all with the same order, maximum
            ' workload and school, and keeps each key for the year mapping below.
            For i As Integer = 1 To 3
                Dim objDist As New DistribuicaoCurricular(0)
                objDist.Fk_MatrizCurricular = PkMatriz
                objDist.Ano = i
                objDist.Ordem = Ordem
                objDist.CargaHorariaMaxima = CargaHoraria
                objDist.Fk_Escola = IDEscola
                objDist.Save(UtilizadorLOG)
                Select Case i
                    Case 1
                        IDDistribuicaoAno1 = objDist.Pk_DistribuicaoCurricular
                    Case 2
                        IDDistribuicaoAno2 = objDist.Pk_DistribuicaoCurricular
                    Case 3
                        IDDistribuicaoAno3 = objDist.Pk_DistribuicaoCurricular
                End Select
            Next i

            '*** Liga os modulos ao componente de formacao
            For Each dto As DTOModulosDisciplina In ListaModulos
                ' Module links are created only together with a new matrix; when the matrix
                ' already exists, no links are added.
                Dim objM As New ModuloDisciplina(0)
                objM.Fk_ModuloCurricular = dto.FK_ModuloCurricular
                objM.Fk_MatrizCurricular = PkMatriz
                objM.Save(UtilizadorLOG)
            Next dto

        Else
            '*** A distribuicao curricular ja existe. Vai buscar o id da distribuicao
            For i As Integer = 1 To 3
                ' The year number is placed into the SQL text; only the matrix key is passed as a
                ' parameter.
                Dim strSql As String = "SELECT " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " "
                strSql &= "FROM " & Tables.DistribuicaoCurricular & " "
                strSql &= "WHERE (" & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = @FKMatrizCurricular) AND (" & DistribuicaoCurricular.AnoColumn.QualifiedName & " = " & i & ")"
                Dim dt As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("FKMatrizCurricular", PkMatriz))
                ' A year with no existing distribution keeps key 0, and classes of that year are
                ' skipped later.
                If dt.Rows.Count > 0 Then
                    Select Case i
                        Case 1
                            IDDistribuicaoAno1 = dt.Rows(0).Try("Pk_DistribuicaoCurricular", 0)
                        Case 2
                            IDDistribuicaoAno2 = dt.Rows(0).Try("Pk_DistribuicaoCurricular", 0)
                        Case 3
                            IDDistribuicaoAno3 = dt.Rows(0).Try("Pk_DistribuicaoCurricular", 0)
                    End Select
                End If
            Next i
        End If

        '*** Os modulos nao tem ordenacao. Coloca por ordem crescente do ID
        '*** Para cada turma (tanto ano 1, 2 ou 3), cria oferta curricular e oferta turno com os modulos associados

        ds = DB.Select(New Aggregate() {New Aggregate(Turma.Pk_TurmaColumn, "PK_Turma", AggregateFunction.GroupBy), New Aggregate(Turma.Fk_AnoColumn, "PK_Ano", AggregateFunction.GroupBy)}).From(Turma.Schema).InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn).Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLetivo).And(MatrizCurricular.Columns.Fk_Curso).IsEqualTo(IDCurso).ExecuteDataSet()
        ' Each class of this course in the given school year is a starting point for finding the
        ' same class group in other years.
        For Each dr As DataRow In ds.Tables(0).Rows
            Dim objTurmaInicial As New Turma(dr.Try("PK_Turma", 0))
            If objTurmaInicial.IsNew Then Return

            '*** Copia a turma inicial para todos os anos para onde deve ser criada a disciplina
            Dim ds_FutureYears As DataSet = DB.Select(New Aggregate() {New Aggregate(Turma.Pk_TurmaColumn, "PK_Turma", AggregateFunction.GroupBy), New Aggregate(Turma.Fk_AnoColumn, "PK_Ano", AggregateFunction.GroupBy)}).From(Turma.Schema).Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(objTurmaInicial.NumeroOfertaCurso).ExecuteDataSet()
            ' Selects every class with the same NumeroOfertaCurso in any year and any course, so
            ' each year's class of the group is reached.
            For Each dr_FutureYear As DataRow In ds_FutureYears.Tables(0).Rows
                Dim PKDistrCurricular As Integer = 0
                ' Classes in 10º, 11º and 12º map to the distributions of years 1, 2 and 3; any
                ' other year leaves the key at 0.
                Select Case dr_FutureYear.Try("PK_Ano", 0)
                    Case Ano._10ºAno
                        PKDistrCurricular = IDDistribuicaoAno1
                    Case Ano._11ºAno
                        PKDistrCurricular = IDDistribuicaoAno2
                    Case Ano._12ºAno
                        PKDistrCurricular = IDDistribuicaoAno3
                End Select

                ' Skips classes whose year has no distribution, either because the year is not
                ' mapped or because that distribution was not found.
                If PKDistrCurricular = 0 Then Continue For

                Dim IDTurmaNovoAno As Integer = dr_FutureYear.Try("PK_Turma", 0)

                '***  Verifica se a Oferta já existe
                Dim strSql As String = "SELECT " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " "
                strSql &= "FROM " & Tables.OfertaCurricular & " "
                strSql &= "WHERE (" & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = @FKDist) AND (" & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = @FKTurma)"
                ' Checks for an existing offering with this distribution and class, so several
                ' starting classes of one group, or a repeated call, never create it twice.
                Dim dtOfertaExistente As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("FKDist", PKDistrCurricular), SQL.Parameter("FKTurma", IDTurmaNovoAno))
                ' When the offering exists, its turno and module distributions are not checked or
                ' completed.
                If dtOfertaExistente.Rows.Count > 0 Then Continue For

                '*** Cria a oferta curricular
                Dim objOC As New OfertaCurricular(0)
                ' New offerings start with zero workload and zero absence limits and take the
                ' given order.
                objOC.Fk_DistribuicaoCurricular = PKDistrCurricular
                objOC.CargaHoraria = 0
                objOC.Ordem = Ordem
                objOC.NumMaximoFaltas = 0
                objOC.Fk_Turma = IDTurmaNovoAno
                objOC.Fk_Escola = IDEscola
                objOC.NumMaxFaltInjustificadas = 0
                objOC.Save(UtilizadorLOG)
                '*** Cria a oferta turno
                Dim objOT As New OfertaTurno(0)
                ' A single turno numbered 1 is created for each new offering.
                objOT.Fk_OfertaCurricular = objOC.Pk_OfertaCurricular
                objOT.Numero = 1
                objOT.Save(UtilizadorLOG)
                '*** Criando as respetivas distribuicoes modulos

                For Each dto As DTOModulosDisciplina In ListaModulos
                    '*** Cria a distribuicao do modulo
                    Dim objDM As New DistribuicaoModulo(0)
                    ' One distribution is created for each deduplicated module; its order and
                    ' workload start at 0 until a planning is applied through
                    ' UpdateCargaHorarioCursoPelaPlanificacao.
                    objDM.Fk_OfertaCurricular = objOC.Pk_OfertaCurricular
                    objDM.Fk_ModuloCurricular = dto.FK_ModuloCurricular
                    ' Number comes from the DTO, while order stays 0.
                    objDM.Ordem = 0
                    objDM.Numero = dto.Numero
                    objDM.CargaHoraria = 0
                    objDM.Save(UtilizadorLOG)
                Next dto
            Next dr_FutureYear
        Next dr

    End Sub
    ''' <summary>
    ''' True when the offering's discipline, reached through the distribution and matrix, has
    ''' CodigoInternoDiscipExtra equal to '3'; False for any other value or an offering key that
    ''' does not exist.
    ''' </summary>
    Public Function CheckDisciplina_PLNM(FKOfertaCurricular As Integer) As Boolean
        Dim strSql As String = "SELECT " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " "
        strSql &= "FROM " & Tables.OfertaCurricular & " INNER JOIN "
        strSql &= Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
        strSql &= Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
        strSql &= Tables.Disciplina & " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " "
        ' The code is compared as the string '3', so only a stored value of exactly '3' matches.
        strSql &= "WHERE (" & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " = @PKOfertaC) AND (" & Disciplina.CodigoInternoDiscipExtraColumn.QualifiedName & " = '3')"

        Dim dt As DataTable = Q(BdItem.Principal, strSql, SQL.Parameter("PKOfertaC", FKOfertaCurricular))
        ' Only whether a row exists is used; the selected discipline key is not read.
        If dt.Rows.Count > 0 Then Return True
        Return False

    End Function
End Class
End Namespace
