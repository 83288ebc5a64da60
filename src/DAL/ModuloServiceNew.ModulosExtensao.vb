' Manages extension modules per school and subject: it records which curricular modules keep being
' offered from a starting school year, and uses those records to filter module lists.
' SaveModulosExtensao soft-deletes every active extension row for the school and subject before
' inserting the new set, so the stored set is replaced as a whole. Both ClearModulosExtensao
' overloads read those same active rows and drop from the caller's list each module whose
' extension started in or before the school year of a given class. CheckModulosAnoLetivoTermo
' prunes module DTOs outside the course's starting year. The remaining functions turn fixed
' internal-code lists into ModuloCurricular primary keys, and every query runs through SQL.Q
' against BdItem.BDeAluno.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
Partial Public Class ModuloServiceNew

    ''' <summary>
    ''' Gravar os módulos de extensão da disciplina, para que possam ser dados em anos letivos subsequentes
    ''' </summary>
    Public Sub SaveModulosExtensao(FKEscola As Integer, FKDisciplina As Integer, AnoInicial As Integer, Ldto As List(Of BriteRix.DALDTOs.DTOModuloExtensao), UtilizadorLOG As String)
        ' Only active rows (DeletedOn null) for this school and subject are read, and each is then
        ' soft-deleted, so no earlier extension of the subject stays active on return, whatever
        ' Ldto holds.
        Dim SQLStr As String = "SELECT " & ModuloCurricularExtensao.Pk_ModuloCurricularExtensaoColumn.QualifiedName & " "
        SQLStr &= "FROM " & Tables.ModuloCurricularExtensao & " "
        SQLStr &= "WHERE (" & ModuloCurricularExtensao.Fk_EscolaColumn.QualifiedName & " = @FKEscola) AND (" & ModuloCurricularExtensao.DeletedOnColumn.QualifiedName & " IS NULL) AND (" & ModuloCurricularExtensao.Fk_DisciplinaColumn.QualifiedName & " = @FKDisciplina) "
        Dim TabelaExtensoes As DataTable = SQL.Q(BdItem.BDeAluno, SQLStr, SQL.Parameter("FKEscola", FKEscola), SQL.Parameter("FKDisciplina", FKDisciplina))
        For Each rowExtensao As DataRow In TabelaExtensoes.Rows
            Dim CodInterno As Integer = DataRows.Try(rowExtensao, ModuloCurricularExtensao.Columns.Pk_ModuloCurricularExtensao, 0)
            Dim ModuloAApagar As New ModuloCurricularExtensao(CodInterno)
            ' A key that loads as a new record, such as the 0 default from DataRows.Try, is
            ' skipped so that Save does not insert it as a new row.
            If ModuloAApagar.IsNew Then
                Continue For
            Else
                ModuloAApagar.DeletedBy = UtilizadorLOG
                ModuloAApagar.DeletedOn = Date.Now
                ModuloAApagar.Save(UtilizadorLOG)
            End If
        Next
        ' With an empty Ldto the method only deletes, which leaves the subject with no active
        ' extensions.
        If Ldto.Count > 0 Then
            ' Codes are deduplicated before they are inlined into the IN clause.
            Dim LCodigos As List(Of String) = Ldto.Select(Function(x) x._CodigoModulo).Distinct.ToList
            ' Finds every module carrying one of those codes that is linked to this subject
            ' through any curricular matrix; GROUP BY collapses a module reached by several
            ' matrices into one row.
            SQLStr = "SELECT " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & " "
            SQLStr &= "FROM " & Tables.ModuloDisciplina & " INNER JOIN "
            SQLStr &= Tables.ModuloCurricular & " ON " & ModuloDisciplina.Fk_ModuloCurricularColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " INNER JOIN "
            SQLStr &= Tables.MatrizCurricular & " ON " & ModuloDisciplina.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " "
            SQLStr &= "WHERE (" & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = @FKDisciplina) AND (" & ModuloCurricular.CodigoColumn.QualifiedName & " IN " & UtilService.BuildIN(LCodigos) & ") "
            SQLStr &= "GROUP BY " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & " "
            Dim TabelaModulos As DataTable = SQL.Q(BdItem.BDeAluno, SQLStr, SQL.Parameter("FKDisciplina", FKDisciplina))
            ' Holds the module keys already inserted during this call, so a module reached both
            ' directly and as a code sibling is saved only once.
            Dim LGravados As New HashSet(Of Integer)
            For Each l As DALDTOs.DTOModuloExtensao In Ldto
                Dim nmec As New ModuloCurricularExtensao(0)
                nmec.Fk_Escola = FKEscola
                nmec.Fk_Disciplina = FKDisciplina
                nmec.Fk_Modulo = l._FKModuloCurricular
                nmec.AnoLetivoInicial = AnoInicial
                ' HashSet.Add returns False for a key that is already present, which suppresses
                ' the second save.
                If LGravados.Add(CInt(l._FKModuloCurricular)) Then nmec.Save(UtilizadorLOG)
                ' Also extends the other modules of this subject that share the DTO's code.
                ' Example: a DTO with code X and module 10, and result rows (10, X) and (12, X),
                ' means module 12 is saved too, with the same AnoInicial. The filter uses the
                ' column names as they come back from the query.
                For Each r As DataRow In TabelaModulos.Select("Codigo = '" & l._CodigoModulo & "' AND Pk_ModuloCurricular <> " & l._FKModuloCurricular)
                    Dim nme As New ModuloCurricularExtensao(0)
                    nme.Fk_Escola = FKEscola
                    nme.Fk_Disciplina = FKDisciplina
                    nme.Fk_Modulo = DataRows.Try(r, ModuloCurricular.Columns.Pk_ModuloCurricular, 0)
                    nme.AnoLetivoInicial = AnoInicial
                    If LGravados.Add(CInt(nme.Fk_Modulo)) Then nme.Save(UtilizadorLOG)
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Obtém os módulos de extensão por defeito para o código MISI indicado, limitados aos módulos da disciplina
    ''' </summary>
    Private Function GetModulosExtensoesDefault(CodMisi As String, LPKSModulosDaDisciplina As List(Of Integer)) As List(Of DALDTOs.DTOModuloExtensao)
        ' Returns an empty list when the MISI code has no defaults, or when none of the matching
        ' modules belongs to the subject.
        Dim L As New List(Of DALDTOs.DTOModuloExtensao)
        Dim LCOD As New List(Of String)
        Dim LPKS As New List(Of Integer)
        Dim SQLStr As String
        ' Only the listed MISI code has defaults; any other code returns before any query runs.
        Select Case CodMisi
            Case "44002" 'Profissional
                LCOD = {"E1.F1", "E2.F1", "E3.F1", "E1.F3", "E2.F3", "E.F4", "E.F6", "E.Q1", "E.Q2", "E.Q3", "E.Q4", "E.Q5", "E1.Q7", "E2.Q7"}.ToList
                LPKS = {4898, 4897, 4894, 4892, 4890, 4888, 4886, 6410, 4884, 4881, 4879, 4878, 4875, 2906, 2905, 131, 130}.ToList
            Case Else
                Return L
        End Select
        ' A module must match both a listed code and a listed internal code. Rows are ordered by
        ' Numero, so for each code the lowest-numbered module that belongs to the subject is the
        ' one kept.
        SQLStr = "SELECT " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & ", " & ModuloCurricular.DesignacaoColumn.QualifiedName & ", " & ModuloCurricular.NumeroColumn.QualifiedName & " "
        SQLStr &= "FROM " & Tables.ModuloCurricular & " "
        SQLStr &= "WHERE (" & ModuloCurricular.CodigoColumn.QualifiedName & " IN " & UtilService.BuildIN(LCOD) & ") AND (" & ModuloCurricular.CodigoInternoColumn.QualifiedName & " IN " & UtilService.BuildIN(LPKS, "") & ") "
        SQLStr &= "ORDER BY " & ModuloCurricular.NumeroColumn.QualifiedName & " "
        Dim TabelaModulos As DataTable = SQL.Q(BdItem.BDeAluno, SQLStr, SQL.EmptyParam)
        For Each rowModulo As DataRow In TabelaModulos.Rows
            Dim FkMNC As Integer = DataRows.Try(rowModulo, ModuloCurricular.Columns.Pk_ModuloCurricular, 0)
            Dim CodMod As String = DataRows.Try(rowModulo, ModuloCurricular.Columns.Codigo, "")
            Dim DesigMNC As String = DataRows.Try(rowModulo, ModuloCurricular.Columns.Designacao, "")
            ' Modules outside LPKSModulosDaDisciplina are ignored.
            If LPKSModulosDaDisciplina.Contains(FkMNC) Then
            Else
                Continue For
            End If
            ' At most one DTO is built per code, so later rows with a code already in L are
            ' dropped.
            If L.Exists(Function(x) x._CodigoModulo = CodMod) Then
            Else
                L.Add(New DALDTOs.DTOModuloExtensao(0, FkMNC, CodMod, DesigMNC, DataRows.Try(rowModulo, ModuloCurricular.Columns.Numero, 0), 0))
            End If
        Next
        Return L
    End Function

    ''' <summary>
    ''' Retira de LModulos as matrículas em módulos de extensão já em vigor e retorna a lista desses módulos
    ''' </summary>
    Public Function ClearModulosExtensao(FKEscola As Integer, LTurmas As List(Of Integer), FKDisciplina As Integer, LModulos As List(Of DALDTOs.DTOMatriculaDeAlunoEmModulo)) As List(Of Integer)
        ' Collects the module keys of the extensions that were matched to an enrolment line in
        ' LModulos.
        Dim LMECaAPAGAR As New List(Of Integer)
        Dim SQLStr As String

        SQLStr = "SELECT " & ModuloCurricularExtensao.Fk_ModuloColumn.QualifiedName & ", " & ModuloCurricularExtensao.AnoLetivoInicialColumn.QualifiedName & " "
        SQLStr &= "FROM " & Tables.ModuloCurricularExtensao & " "
        SQLStr &= "WHERE (" & ModuloCurricularExtensao.Fk_EscolaColumn.QualifiedName & " = @FKEscola) AND (" & ModuloCurricularExtensao.DeletedOnColumn.QualifiedName & " IS NULL) AND (" & ModuloCurricularExtensao.Fk_DisciplinaColumn.QualifiedName & " = @FKDisciplina) "
        Dim TabelaExtensoes As DataTable = SQL.Q(BdItem.BDeAluno, SQLStr, SQL.Parameter("FKEscola", FKEscola), SQL.Parameter("FKDisciplina", FKDisciplina))
        ' With no active extensions, LModulos is left untouched and an empty list is returned.
        If TabelaExtensoes.Rows.Count = 0 Then
            Return LMECaAPAGAR
        End If

        ' Only the first class in LTurmas is used, so the list must hold at least one entry. That
        ' class's school year is the reference year for every extension.
        Dim FKTurmaInicial As Integer = LTurmas.Item(0)
        Dim tInicial As New Turma(FKTurmaInicial)
        ' Maps each enrolment line key in LModulos to its curricular module through
        ' DistribuicaoModulo.
        Dim LFKMV As List(Of Integer) = LModulos.Select(Function(x) x.Pk_LinhaMatriculaModulo).Distinct.ToList
        SQLStr = "SELECT " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & ", " & DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName & " "
        SQLStr &= "FROM " & Tables.LinhaMatriculaModulo & " INNER JOIN "
        SQLStr &= Tables.DistribuicaoModulo & " ON " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " = " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " "
        SQLStr &= "WHERE (" & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " IN " & UtilService.BuildIN(LFKMV, "") & ") "
        Dim TabelaMatModulos As DataTable = SQL.Q(BdItem.BDeAluno, SQLStr, SQL.EmptyParam)
        Dim DMatModulos As Dictionary(Of Integer, Integer) = TabelaMatModulos.ToDictionary(Of Integer, Integer)("Pk_LinhaMatriculaModulo", "Fk_ModuloCurricular") 'chave é pk linha, valor e o fk do modulo
        For Each r As DataRow In TabelaExtensoes.Rows
            Dim FKModulo As Integer = DataRows.Try(r, ModuloCurricularExtensao.Columns.Fk_Modulo, 0)
            Dim AnoLetivoInicial As Integer = DataRows.Try(r, ModuloCurricularExtensao.Columns.AnoLetivoInicial, 0)
            ' Extensions that start after the reference year are not yet in force. Example: a
            ' start value of 7 against a class year of 6 is skipped, while 6 or less goes on.
            If AnoLetivoInicial > tInicial.AnoLectivo Then
                Continue For
            End If
            Dim PKMV As Integer = 0
            ' The scan stops at the first enrolment line whose module matches, so only that line's
            ' DTOs are removed below.
            For Each K As Integer In DMatModulos.Keys 'chave é pk linha, valor e o fk do modulo
                If DMatModulos(K) = FKModulo Then
                    PKMV = K
                    Exit For
                End If
            Next
            ' A key of 0 means no enrolment line refers to this module; then nothing is added or
            ' removed.
            If PKMV <> 0 Then
                LMECaAPAGAR.Add(FKModulo)
                ' Removes every DTO carrying that line key, so duplicates of the line go too.
                LModulos.RemoveAll(Function(x) x.Pk_LinhaMatriculaModulo = PKMV)
            End If
        Next
        Return LMECaAPAGAR
    End Function

    ''' <summary>
    ''' Retira de LFKModulos os módulos de extensão já em vigor no ano letivo da turma inicial
    ''' </summary>
    Public Sub ClearModulosExtensao(FKEscola As Integer, FKDisciplina As Integer, LFKModulos As List(Of Integer), FKTurmaInicial As Integer)
        Dim LMECaAPAGAR As New List(Of Integer)
        Dim SQLStr As String
        SQLStr = "SELECT " & ModuloCurricularExtensao.Fk_ModuloColumn.QualifiedName & ", " & ModuloCurricularExtensao.AnoLetivoInicialColumn.QualifiedName & " "
        SQLStr &= "FROM " & Tables.ModuloCurricularExtensao & " "
        SQLStr &= "WHERE (" & ModuloCurricularExtensao.Fk_EscolaColumn.QualifiedName & " = @FKEscola) AND (" & ModuloCurricularExtensao.DeletedOnColumn.QualifiedName & " IS NULL) AND (" & ModuloCurricularExtensao.Fk_DisciplinaColumn.QualifiedName & " = @FKDisciplina) "
        Dim TabelaExtensoes As DataTable = SQL.Q(BdItem.BDeAluno, SQLStr, SQL.Parameter("FKEscola", FKEscola), SQL.Parameter("FKDisciplina", FKDisciplina))
        ' With no active extensions, LFKModulos is left as it is.
        If TabelaExtensoes.Rows.Count = 0 Then
            Return
        End If

        ' Applies the same year rule as the other overload, but the class is given directly and
        ' only a list of module keys is edited in place.
        Dim tInicial As New Turma(FKTurmaInicial)
        For Each r As DataRow In TabelaExtensoes.Rows
            Dim FKModulo As Integer = DataRows.Try(r, ModuloCurricularExtensao.Columns.Fk_Modulo, 0)
            Dim AnoLetivoInicial As Integer = DataRows.Try(r, ModuloCurricularExtensao.Columns.AnoLetivoInicial, 0)
            If AnoLetivoInicial > tInicial.AnoLectivo Then
                Continue For
            End If
            If LFKModulos.Contains(FKModulo) Then
                ' RemoveAll drops every occurrence of the key, not just the first.
                LFKModulos.RemoveAll(Function(x) x = FKModulo)
            End If
        Next
        Return
    End Sub

    ''' <summary>
    ''' Retira os módulos que terminaram antes ou começaram depois do ano letivo de início do percurso e que não têm tempos nem horas atribuídos.
    ''' </summary>
    Public Sub CheckModulosAnoLetivoTermo(AnoLetivoInicioPercurso As Integer, L As List(Of DALDTOs.DTOModulosDisciplina), OrdemNaturalModulos As Boolean)
        ' Gathers the modules to drop, so that L is not changed while it is being enumerated.
        Dim ModulosForaDoScope As New List(Of Integer)
        For Each m In L
            ' A value of 0 means the module has no end year. A module counts as ended only when
            ' its end year is set and lies before the course start; for example, an end of 3
            ' against a course start of 5 qualifies.
            If m._AnoLetivoFimModulo > 0 AndAlso m._AnoLetivoFimModulo < AnoLetivoInicioPercurso Then
                ' A module qualifies only when it has no time slots and no hours in any of the
                ' three years.
                If m._Tempos1Ano + m._Tempos2Ano + m._Tempos3Ano + m.Horas1Ano + m.Horas2Ano + m.Horas3Ano = 0 Then
                    ' When OrdemNaturalModulos is False, an order value in any year keeps the
                    ' module; when it is True, the order values are ignored.
                    If OrdemNaturalModulos = False Then
                        If m.Ordem1Ano + m.Ordem2Ano + m.Ordem3Ano = 0 Then
                            ModulosForaDoScope.Add(m.FK_ModuloCurricular)
                        End If
                    Else
                        ModulosForaDoScope.Add(m.FK_ModuloCurricular)
                    End If
                End If
            End If
            ' The mirror test for a start year set after the course start. A module that meets
            ' both tests is added twice, which RemoveAll tolerates because it only checks
            ' Contains.
            If m._AnoLetivoInicioModulo > 0 AndAlso m._AnoLetivoInicioModulo > AnoLetivoInicioPercurso Then
                If m._Tempos1Ano + m._Tempos2Ano + m._Tempos3Ano + m.Horas1Ano + m.Horas2Ano + m.Horas3Ano = 0 Then
                    If OrdemNaturalModulos = False Then
                        If m.Ordem1Ano + m.Ordem2Ano + m.Ordem3Ano = 0 Then
                            ModulosForaDoScope.Add(m.FK_ModuloCurricular)
                        End If
                    Else
                        ModulosForaDoScope.Add(m.FK_ModuloCurricular)
                    End If
                End If
            End If
        Next
        If ModulosForaDoScope.Count > 0 Then
            ' Removes every DTO whose module key was gathered, including repeated DTOs for the
            ' same module.
            L.RemoveAll(Function(x) ModulosForaDoScope.Contains(x.FK_ModuloCurricular))
        End If
    End Sub

    ''' <summary>
    ''' Each call builds a new list from the fixed internal codes, so callers may change the result.
    ''' </summary>
    Public Function GetModulosPLNM_Periodos_CodInternos() As List(Of Integer)
        Return {6310, 6311, 6312, 6313, 6314, 6315, 6316, 6317, 6318, 6943, 6944, 6945, 6946, 6947, 6948, 6949, 6950, 6951}.ToList
    End Function
    Public Function GetModulosPLNM_Semestres_CodInternos() As List(Of Integer)
        Return {6937, 6938, 6939, 6940, 6941, 6942}.ToList
    End Function
    ''' <summary>
    ''' Picks one of the two fixed code lists and returns the primary keys of the ModuloCurricular
    ''' rows that carry those internal codes. It returns an empty list when no row matches, and
    ''' codes with no row are simply absent from the result.
    ''' </summary>
    Public Function GetModulosPLNM_PeriodosSemestres_PKs(Semestres As Boolean) As List(Of Integer)
        Dim LCODI As New List(Of Integer)
        If Semestres Then
            LCODI = GetModulosPLNM_Semestres_CodInternos()
        Else
            LCODI = GetModulosPLNM_Periodos_CodInternos()
        End If
        Dim SQLStr As String
        SQLStr = "SELECT " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " "
        SQLStr &= "FROM " & Tables.ModuloCurricular & " "
        SQLStr &= "WHERE (" & ModuloCurricular.CodigoInternoColumn.QualifiedName & " IN " & UtilService.BuildIN(LCODI, "") & ")"
        Dim Tabela As DataTable = SQL.Q(BdItem.BDeAluno, SQLStr, SQL.EmptyParam)
        If Tabela.Rows.Count = 0 Then Return New List(Of Integer)
        Return Tabela.ColumnAsList(ModuloCurricular.Columns.Pk_ModuloCurricular)
    End Function
    ''' <summary>
    ''' Follows the same lookup as the function above for a single fixed list of internal codes. It
    ''' returns the empty L when no ModuloCurricular row matches.
    ''' </summary>
    Public Function GetModulosMatematica_2024() As List(Of Integer)
        Dim L As New List(Of Integer)
        Dim LCODI As New List(Of Integer)
        LCODI = {6955, 6956, 6957, 6958, 6959, 6960, 6961, 6962, 6963, 6964, 6965, 6966, 6967, 6968, 6969, 6970, 6971, 6972, 6973, 6974, 6975, 6976, 6977, 6978, 6979}.ToList
        Dim SQLStr As String
        SQLStr = "SELECT " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " "
        SQLStr &= "FROM " & Tables.ModuloCurricular & " "
        SQLStr &= "WHERE (" & ModuloCurricular.CodigoInternoColumn.QualifiedName & " IN " & UtilService.BuildIN(LCODI, "") & ")"
        Dim Tabela As DataTable = SQL.Q(BdItem.BDeAluno, SQLStr, SQL.EmptyParam)
        If Tabela.Rows.Count = 0 Then Return L
        Return Tabela.ColumnAsList(ModuloCurricular.Columns.Pk_ModuloCurricular)
    End Function

End Class
End Namespace
