' Reads and writes a teacher's per-subject synthesis records (difficulties, strategies and
' observations for three periods), their absence totals per period, the teaching team's
' qualitative assessment of a student per period, and meeting minutes with their agenda, extra
' participants, linked classes and attached files. Reads build SubSonic queries against DB, copy
' each DataRow into a DTO list or a DataTable, and give back an empty list when nothing matches.
' Writes share one upsert pattern: construct the active-record object from a key, set its columns
' and call Save with the user name passed as UtilizadorLOG. Keys returned by the read methods,
' such as DaPKEquipaPedagogicaSinteses or the PKs inside the DTOs, are the keys the matching save
' methods expect back.
Imports System.Data
Imports BriteRix.DALDTOs
Imports BriteRix.DALIDENT
Imports BriteRix.DALIMAGENS
Imports SubSonic
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL
Partial Public Class ProfessorService

#Region "Sintese Avaliacao"

    ''' <summary>
    ''' Loads every synthesis row for the given enrolment and subject, with both filters combined by
    ''' And, and maps each row to a DTOSinteses. Each column goes through row.Try, with 0 as the
    ''' fallback for the key and an empty string for each text field. The result is an empty list
    ''' rather than Nothing when no row matches.
    ''' </summary>
    Public Function DaDadosSintesesEquipaPedagogica(ByVal IDMatricula As Integer, ByVal IDDisciplina As Integer) As List(Of DTOSinteses)

        Dim _lista As New List(Of DTOSinteses)
        Dim _ds As New DataSet

        _ds = DB.Select(
            ).From(ProfessorSintese.Schema
            ).Where(ProfessorSintese.Columns.Fk_Matricula
            ).IsEqualTo(IDMatricula
            ).And(ProfessorSintese.Columns.Fk_Disciplina
            ).IsEqualTo(IDDisciplina
            ).ExecuteDataSet()

        For Each row As DataRow In _ds.Tables(0).Rows
            ' The constructor takes the key, then difficulty and strategy for periods 1 to 3 in
            ' alternation, then the three observation fields. DaDadosSinteses passes them in the
            ' same order, so any change to the DTO constructor must be mirrored there.
            _lista.Add(New DTOSinteses(row.Try(ProfessorSintese.Columns.Pk_ProfessorSintese, 0),
                                       row.Try(ProfessorSintese.Columns.Dificuldade1Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Estrategia1Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Dificuldade2Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Estrategia2Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Dificuldade3Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Estrategia3Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Observacoes1Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Observacoes2Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Observacoes3Periodo, "")))
        Next

        Return _lista

    End Function

    ''' <summary>
    ''' Uses the same mapping as DaDadosSintesesEquipaPedagogica, but the query filters only on
    ''' Fk_LinhaMatricula.
    ''' </summary>
    Public Function DaDadosSinteses(ByVal IDLinhaMatricula As Integer, ByVal IDProfessor As Integer) As List(Of DTOSinteses)

        Dim _lista As New List(Of DTOSinteses)
        Dim _ds As New DataSet

        _ds = DB.Select(
            ).From(ProfessorSintese.Schema
            ).Where(ProfessorSintese.Columns.Fk_LinhaMatricula
            ).IsEqualTo(IDLinhaMatricula
            ).ExecuteDataSet()

        For Each row As DataRow In _ds.Tables(0).Rows
            _lista.Add(New DTOSinteses(row.Try(ProfessorSintese.Columns.Pk_ProfessorSintese, 0),
                                       row.Try(ProfessorSintese.Columns.Dificuldade1Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Estrategia1Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Dificuldade2Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Estrategia2Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Dificuldade3Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Estrategia3Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Observacoes1Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Observacoes2Periodo, ""),
                                       row.Try(ProfessorSintese.Columns.Observacoes3Periodo, "")))
        Next

        Return _lista

    End Function

    ''' <summary>
    ''' Builds a DataTable for binding by running DaDadosSinteses and copying each DTO into a row.
    ''' The column names are declared here, so anything bound to this table depends on these exact
    ''' spellings.
    ''' </summary>
    Public Function DaDadosSintesesDataTable(ByVal IDLinhaMatricula As Integer, ByVal IDProfessor As Integer) As DataTable

        Dim _table As New DataTable
        _table.Columns.Add("PK_ProfessorSintese", GetType(Integer))
        _table.Columns.Add("Dificuldades1Periodo", GetType(String))
        _table.Columns.Add("Estrategia1Periodo", GetType(String))
        _table.Columns.Add("Dificuldades2Periodo", GetType(String))
        _table.Columns.Add("Estrategia2Periodo", GetType(String))
        _table.Columns.Add("Dificuldades3Periodo", GetType(String))
        _table.Columns.Add("Estrategia3Periodo", GetType(String))
        _table.Columns.Add("Observacoes1Periodo", GetType(String))
        _table.Columns.Add("Observacoes2Periodo", GetType(String))
        _table.Columns.Add("Observacoes3Periodo", GetType(String))

        ' AcceptChanges on the empty schema leaves nothing pending. Rows added afterwards are
        ' still in the Added state.
        _table.AcceptChanges()

        For Each sintese In DaDadosSinteses(IDLinhaMatricula, IDProfessor)

            ' Values are positional and must follow the column order declared above.
            _table.Rows.Add(sintese.PK_ProfessorSintese,
                            sintese.Dificuldades1Periodo,
                            sintese.Estrategia1Periodo,
                            sintese.Dificuldades2Periodo,
                            sintese.Estrategia2Periodo,
                            sintese.Dificuldades3Periodo,
                            sintese.Estrategia3Periodo,
                            sintese._Observacoes1Periodo,
                            sintese._Observacoes2Periodo,
                            sintese._Observacoes3Periodo)

        Next
        Return _table

    End Function

    ''' <summary>
    ''' Returns the absence totals for one synthesis and period as a dictionary. Each key is the
    ''' TipoFalta value of the joined TipoFaltum row and each value is its TotalDias. Dictionary.Add
    ''' throws if two rows for the same synthesis and period share a TipoFalta value. The table is
    ''' therefore expected to hold at most one row per type, which GravaSintesesFaltas keeps by
    ''' updating the existing row when it finds one.
    ''' </summary>
    Public Function DaDadosSintesesFaltas(ByVal IDProfessorSintese As Integer, ByVal Periodo As Integer) As Dictionary(Of Integer, Integer)

        Dim _lista As New Dictionary(Of Integer, Integer)

        Dim _ds As DataSet = DB.Select(TipoFaltum.Columns.TipoFalta, ProfessorSintesesFalta.Columns.TotalDias
            ).From(ProfessorSintesesFalta.Schema
            ).InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, ProfessorSintesesFalta.Fk_TipoFaltaColumn
            ).Where(ProfessorSintesesFalta.Columns.Fk_ProfessorSintese
            ).IsEqualTo(IDProfessorSintese
            ).And(ProfessorSintesesFalta.Columns.Periodo
            ).IsEqualTo(Periodo
            ).ExecuteDataSet()

        For Each row As DataRow In _ds.Tables(0).Rows
            ' Columns are read by name, so the select must keep the names TipoFalta and TotalDias.
            ' CInt raises on a null total.
            _lista.Add(CInt(row("TipoFalta")), CInt(row("TotalDias")))
        Next

        Return _lista

    End Function

    ''' <summary>
    ''' Upserts one ProfessorSintese by loading the record for IDProfessorSintese and overwriting
    ''' every foreign key and text field with the arguments. Callers must therefore pass all fields,
    ''' not only the changed ones. The key is read after Save, which is how a caller learns the key
    ''' of a newly created synthesis before passing it to GravaSintesesFaltas.
    ''' </summary>
    Public Function GravaSinteses(ByVal IDProfessorSintese As Integer,
                                ByVal FK_Professor As Integer,
                                ByVal FK_Matricula As Integer,
                                ByVal FK_LinhaMatricula As Integer,
                                ByVal FK_Turma As Integer,
                                ByVal FK_OfertaTurno As Integer,
                                ByVal FK_Disciplina As Integer,
                                ByVal Dificuldade1Periodo As String,
                                ByVal Estrategia1Periodo As String,
                                ByVal Dificuldade2Periodo As String,
                                ByVal Estrategia2Periodo As String,
                                ByVal Dificuldade3Periodo As String,
                                ByVal Estrategia3Periodo As String,
                                ByVal Observacoes1Periodo As String,
                                ByVal Observacoes2Periodo As String,
                                ByVal Observacoes3Periodo As String,
                                ByVal UtilizadorLOG As String) As Integer

        Dim _sinteses As New ProfessorSintese(IDProfessorSintese)

        _sinteses.Fk_Professor = FK_Professor
        _sinteses.Fk_Matricula = FK_Matricula
        _sinteses.Fk_LinhaMatricula = FK_LinhaMatricula
        _sinteses.Fk_Turma = FK_Turma
        _sinteses.Fk_OfertaTurno = FK_OfertaTurno
        _sinteses.Fk_Disciplina = FK_Disciplina
        _sinteses.Dificuldade1Periodo = Dificuldade1Periodo
        _sinteses.Estrategia1Periodo = Estrategia1Periodo
        _sinteses.Dificuldade2Periodo = Dificuldade2Periodo
        _sinteses.Estrategia2Periodo = Estrategia2Periodo
        _sinteses.Dificuldade3Periodo = Dificuldade3Periodo
        _sinteses.Estrategia3Periodo = Estrategia3Periodo
        _sinteses.Observacoes1Periodo = Observacoes1Periodo
        _sinteses.Observacoes2Periodo = Observacoes2Periodo
        _sinteses.Observacoes3Periodo = Observacoes3Periodo

        ' UtilizadorLOG is handed to Save as the acting user's name.
        _sinteses.Save(UtilizadorLOG)

        Return _sinteses.Pk_ProfessorSintese

    End Function

    ''' <summary>
    ''' Upserts the four absence totals of one synthesis and period in four matching blocks. Each
    ''' block looks up the existing row's key for one TipoFalta value from 1 to 4, using 0 when
    ''' there is none. It then loads the record for that key, sets the synthesis, type, period and
    ''' total, and saves. Each Save is separate, so an exception part way through leaves the earlier
    ''' types already written. The order of the blocks, not the parameter order, decides which total
    ''' is written first.
    ''' </summary>
    Public Sub GravaSintesesFaltas(ByVal IDProfessorSintese As Integer,
                                ByVal Periodo As Integer,
                                ByVal FJustificada As Integer,
                                ByVal FInjustificada As Integer,
                                ByVal FMaterial As Integer,
                                ByVal FDisciplinar As Integer,
                                ByVal UtilizadorLOG As String)

        Dim _ds As New DataSet
        Dim _idSintesesFalta As Integer = 0

        ' The lookup matches on the joined TipoFaltum.TipoFalta value 1, while the record below is
        ' written with Fk_TipoFalta set to TipoFaltaEnum.Injustificada. Both must refer to the
        ' same type for the row found here to be the one updated; otherwise a second row is
        ' inserted on each save.
        _ds = DB.Select(ProfessorSintesesFalta.Columns.Pk_ProfessorSinteseFalta
            ).From(ProfessorSintesesFalta.Schema
            ).InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, ProfessorSintesesFalta.Fk_TipoFaltaColumn
            ).Where(ProfessorSintesesFalta.Columns.Fk_ProfessorSintese
            ).IsEqualTo(IDProfessorSintese
            ).And(ProfessorSintesesFalta.Columns.Periodo
            ).IsEqualTo(Periodo
            ).And(TipoFaltum.Columns.TipoFalta
            ).IsEqualTo(1
            ).ExecuteDataSet()
        If _ds.Tables(0).Rows.Count = 0 Then
            _idSintesesFalta = 0
        Else
            ' Item(0) is the only selected column, Pk_ProfessorSinteseFalta. If several rows
            ' match, only the first is updated.
            _idSintesesFalta = CInt(_ds.Tables(0).Rows(0).Item(0))
        End If

        ' Fk_ProfessorSintese and Periodo are reassigned even when an existing row is loaded, so
        ' the record always ends up tied to the arguments.
        Dim _sintesesFalta As New ProfessorSintesesFalta(_idSintesesFalta)
        _sintesesFalta.Fk_ProfessorSintese = IDProfessorSintese
        _sintesesFalta.Fk_TipoFalta = TipoFaltaEnum.Injustificada
        _sintesesFalta.Periodo = Periodo
        _sintesesFalta.TotalDias = FInjustificada
        _sintesesFalta.Save(UtilizadorLOG)

        ' Same lookup for TipoFalta value 2, written as TipoFaltaEnum.Material. _ds and
        ' _sintesesFalta are reused, and _idSintesesFalta is set in both branches so no key
        ' carries over from the previous type.
        _ds = DB.Select(ProfessorSintesesFalta.Columns.Pk_ProfessorSinteseFalta
           ).From(ProfessorSintesesFalta.Schema
           ).InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, ProfessorSintesesFalta.Fk_TipoFaltaColumn
           ).Where(ProfessorSintesesFalta.Columns.Fk_ProfessorSintese
           ).IsEqualTo(IDProfessorSintese
           ).And(ProfessorSintesesFalta.Columns.Periodo
           ).IsEqualTo(Periodo
           ).And(TipoFaltum.Columns.TipoFalta
           ).IsEqualTo(2
           ).ExecuteDataSet()
        If _ds.Tables(0).Rows.Count = 0 Then
            _idSintesesFalta = 0
        Else
            _idSintesesFalta = CInt(_ds.Tables(0).Rows(0).Item(0))
        End If

        _sintesesFalta = New ProfessorSintesesFalta(_idSintesesFalta)
        _sintesesFalta.Fk_ProfessorSintese = IDProfessorSintese
        _sintesesFalta.Fk_TipoFalta = TipoFaltaEnum.Material
        _sintesesFalta.Periodo = Periodo
        _sintesesFalta.TotalDias = FMaterial
        _sintesesFalta.Save(UtilizadorLOG)

        ' TipoFalta value 3 pairs with TipoFaltaEnum.Disciplinar in this block.
        _ds = DB.Select(ProfessorSintesesFalta.Columns.Pk_ProfessorSinteseFalta
           ).From(ProfessorSintesesFalta.Schema
           ).InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, ProfessorSintesesFalta.Fk_TipoFaltaColumn
           ).Where(ProfessorSintesesFalta.Columns.Fk_ProfessorSintese
           ).IsEqualTo(IDProfessorSintese
           ).And(ProfessorSintesesFalta.Columns.Periodo
           ).IsEqualTo(Periodo
           ).And(TipoFaltum.Columns.TipoFalta
           ).IsEqualTo(3
           ).ExecuteDataSet()
        If _ds.Tables(0).Rows.Count = 0 Then
            _idSintesesFalta = 0
        Else
            _idSintesesFalta = CInt(_ds.Tables(0).Rows(0).Item(0))
        End If

        _sintesesFalta = New ProfessorSintesesFalta(_idSintesesFalta)
        _sintesesFalta.Fk_ProfessorSintese = IDProfessorSintese
        _sintesesFalta.Fk_TipoFalta = TipoFaltaEnum.Disciplinar
        _sintesesFalta.Periodo = Periodo
        _sintesesFalta.TotalDias = FDisciplinar
        _sintesesFalta.Save(UtilizadorLOG)

        ' TipoFalta value 4 pairs with TipoFaltaEnum.Justificada. This is why FJustificada, the
        ' first total parameter, is written last.
        _ds = DB.Select(ProfessorSintesesFalta.Columns.Pk_ProfessorSinteseFalta
           ).From(ProfessorSintesesFalta.Schema
           ).InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, ProfessorSintesesFalta.Fk_TipoFaltaColumn
           ).Where(ProfessorSintesesFalta.Columns.Fk_ProfessorSintese
           ).IsEqualTo(IDProfessorSintese
           ).And(ProfessorSintesesFalta.Columns.Periodo
           ).IsEqualTo(Periodo
           ).And(TipoFaltum.Columns.TipoFalta
           ).IsEqualTo(4
           ).ExecuteDataSet()
        If _ds.Tables(0).Rows.Count = 0 Then
            _idSintesesFalta = 0
        Else
            _idSintesesFalta = CInt(_ds.Tables(0).Rows(0).Item(0))
        End If

        _sintesesFalta = New ProfessorSintesesFalta(_idSintesesFalta)
        _sintesesFalta.Fk_ProfessorSintese = IDProfessorSintese
        _sintesesFalta.Fk_TipoFalta = TipoFaltaEnum.Justificada
        _sintesesFalta.Periodo = Periodo
        _sintesesFalta.TotalDias = FJustificada
        _sintesesFalta.Save(UtilizadorLOG)

    End Sub

#End Region

#Region "Equipa pedagogica sintese"

    ''' <summary>
    ''' Finds the key of the team synthesis header for a student, class and period, or returns 0
    ''' when none exists. If several headers match, the key of the first returned row is used. The
    ''' result is the PKEquipaPedagogica argument for the read and save methods below.
    ''' </summary>
    Public Function DaPKEquipaPedagogicaSinteses(ByVal IDAluno As Integer, ByVal IDTurma As Integer, ByVal Periodo As Integer) As Integer

        Dim _dt As DataSet = DB.Select(EquipaPedagogicaSintese.Columns.Pk_EquipaPedagogicaSinteses
            ).From(EquipaPedagogicaSintese.Schema
            ).Where(EquipaPedagogicaSintese.Columns.Fk_Aluno
            ).IsEqualTo(IDAluno
            ).And(EquipaPedagogicaSintese.Columns.Fk_Turma
            ).IsEqualTo(IDTurma
            ).And(EquipaPedagogicaSintese.Columns.Periodo
            ).IsEqualTo(Periodo
            ).ExecuteDataSet()

        If _dt.Tables(0).Rows.Count = 0 Then
            Return 0
        End If

        Return CInt(_dt.Tables(0).Rows(0).Item(0))

    End Function

    ''' <summary>
    ''' Returns the qualitative assessment lines of one team synthesis, each carrying four flags of
    ''' which at most one is set. Lines come from EquipaPedagogicaSintesesAvaliacao joined to
    ''' AvaliacaoQualitativa for the description, ordered by the assessment's Tipo. For each line a
    ''' further query loads the TipoAvaliacaoQualitativa row its stored key points to, and the flag
    ''' matching that row's Tipo is set. When the synthesis has no lines, the school's assessment
    ''' items are returned instead, with key 0 and no flag set.
    ''' </summary>
    Public Function DaDadosAvaliacaoEquipaPedagogica(ByVal PKEquipaPedagogica As Integer, ByVal IDEscola As Integer) As List(Of DTOAvaliacaoQualitativa)

        Dim _lista As New List(Of DTOAvaliacaoQualitativa)
        Dim _ds As New DataSet

        ' These fixed TipoAvaliacaoQualitativa keys are given to every DTO, and
        ' GravaDadosEquipaPedagogica stores the one that matches the set flag. For a saved choice
        ' to read back as the same flag, the type row with key 1 must have Tipo 1, and likewise
        ' for keys 2, 3 and 4.
        Dim _fkNaoRevela As Integer = 1
        Dim _fkRevelaPorVezes As Integer = 2
        Dim _fkRevela As Integer = 3
        Dim _fkObs As Integer = 4

        _ds = DB.Select(EquipaPedagogicaSintesesAvaliacao.Columns.Pk_EquipaPedagogicaSintesesAvaliacao,
                        EquipaPedagogicaSintesesAvaliacao.Columns.Fk_AvaliacaoQualitativa,
                        AvaliacaoQualitativa.Columns.Descricao,
                        EquipaPedagogicaSintesesAvaliacao.Columns.Fk_TipoAvaliacaoQualitativa
            ).From(EquipaPedagogicaSintesesAvaliacao.Schema
            ).InnerJoin(AvaliacaoQualitativa.Pk_AvaliacaoQualitativaColumn, EquipaPedagogicaSintesesAvaliacao.Fk_AvaliacaoQualitativaColumn
            ).Where(EquipaPedagogicaSintesesAvaliacao.Columns.Fk_EquipaPedagogicaSinteses
            ).IsEqualTo(PKEquipaPedagogica
            ).OrderAsc(AvaliacaoQualitativa.Columns.Tipo
            ).ExecuteDataSet()

        For Each row As DataRow In _ds.Tables(0).Rows
            Dim _naoRevela As Boolean = False
            Dim _revelaPorVezes As Boolean = False
            Dim _Revela As Boolean = False
            Dim _Obs As Boolean = False

            ' Runs one extra query per line. A stored key that matches no type row leaves all four
            ' flags False.
            Dim _dsTipoAvaliacao = DB.Select(
                ).From(TipoAvaliacaoQualitativa.Schema
                ).Where(TipoAvaliacaoQualitativa.Columns.Pk_TipoAvaliacaoQualitativa
                ).IsEqualTo(row.Item(EquipaPedagogicaSintesesAvaliacao.Columns.Fk_TipoAvaliacaoQualitativa)
                ).ExecuteDataSet()

            If _dsTipoAvaliacao.Tables(0).Rows.Count <> 0 Then
                ' Example: a line saved with Fk_TipoAvaliacaoQualitativa 3 loads the type row with
                ' key 3, and if that row's Tipo is 3, _Revela is set. A Tipo outside 1 to 4 sets
                ' no flag.
                Select Case CInt(_dsTipoAvaliacao.Tables(0).Rows(0).Item(TipoAvaliacaoQualitativa.Columns.Tipo))
                    Case 1
                        _naoRevela = True
                    Case 2
                        _revelaPorVezes = True
                    Case 3
                        _Revela = True
                    Case 4
                        _Obs = True
                End Select
            End If

            ' Columns are read by name, and CStr raises on a null Descricao.
            _lista.Add(New DTOAvaliacaoQualitativa(CInt(row.Item("PK_EquipaPedagogicaSintesesAvaliacao")),
                                                   CInt(row.Item("Fk_AvaliacaoQualitativa")),
                                                   CStr(row.Item("Descricao")),
                                                   _naoRevela,
                                                   _revelaPorVezes,
                                                   _Revela,
                                                   _Obs,
                                                   _fkNaoRevela, _fkRevelaPorVezes, _fkRevela, _fkObs))

        Next

        ' The fallback lists every AvaliacaoQualitativa item of the school, ordered by Tipo. Each
        ' gets key 0, so each line is written as a new record when saved.
        If _lista.Count = 0 Then

            _ds = DB.Select(
            ).From(AvaliacaoQualitativa.Schema
            ).Where(AvaliacaoQualitativa.Columns.Fk_Escola
            ).IsEqualTo(IDEscola
            ).OrderAsc(AvaliacaoQualitativa.Columns.Tipo
            ).ExecuteDataSet()

            For Each row As DataRow In _ds.Tables(0).Rows
                Dim _naoRevela As Boolean = False
                Dim _revelaPorVezes As Boolean = False
                Dim _Revela As Boolean = False
                Dim _Obs As Boolean = False

                _lista.Add(New DTOAvaliacaoQualitativa(0,
                                                       CInt(row.Item("Pk_AvaliacaoQualitativa")),
                                                       CStr(row.Item("Descricao")),
                                                       _naoRevela,
                                                   _revelaPorVezes,
                                                   _Revela,
                                                   _Obs,
                                                       _fkNaoRevela, _fkRevelaPorVezes, _fkRevela, _fkObs))
            Next

        End If

        Return _lista

    End Function

    ''' <summary>
    ''' Saves the team synthesis header first, then one EquipaPedagogicaSintesesAvaliacao row per
    ''' DTO. The header must be saved before the loop because its key, read after Save, becomes the
    ''' foreign key of every line. Stored lines that are not in Lista are left untouched, since
    ''' nothing here deletes.
    ''' </summary>
    Public Sub GravaDadosEquipaPedagogica(ByVal PKEquipaPedagogica As Integer,
                                          ByVal Lista As List(Of DTOAvaliacaoQualitativa),
                                          ByVal IDAluno As Integer,
                                          ByVal IDTurma As Integer,
                                          ByVal IDMatricula As Integer,
                                          ByVal Periodo As Integer,
                                          ByVal Observacoes As String,
                                          ByVal UtilizadorLOG As String)

        Dim _equipaPedagogica As New EquipaPedagogicaSintese(PKEquipaPedagogica)
        _equipaPedagogica.Fk_Matricula = IDMatricula
        _equipaPedagogica.Fk_Turma = IDTurma
        _equipaPedagogica.Fk_Aluno = IDAluno
        _equipaPedagogica.Periodo = Periodo
        _equipaPedagogica.Observacoes = Observacoes
        _equipaPedagogica.Save(UtilizadorLOG)

        For Each avaliacao In Lista

            ' The DTO key picks the line to load. Keys of 0 come from the fallback in
            ' DaDadosAvaliacaoEquipaPedagogica, while other keys come from lines read earlier.
            Dim _equipaAV As New EquipaPedagogicaSintesesAvaliacao(avaliacao.PK_EquipaPedagogicaSintesesAvaliacao)
            Dim _Fk_TipoAvaliacaoQualitativa As Integer = 0

            ' Select Case True takes the first True flag in the order NaoRevela, RevelaPorVezes,
            ' Revela, NaoObservado. If a DTO has both Revela and NaoObservado set, the Revela key
            ' is stored. With no flag set, the stored key stays 0.
            Select Case True
                Case avaliacao.NaoRevela
                    _Fk_TipoAvaliacaoQualitativa = avaliacao.FK_NaoRevela
                Case avaliacao.RevelaPorVezes
                    _Fk_TipoAvaliacaoQualitativa = avaliacao.FK_RevelaPorVezes
                Case avaliacao.Revela
                    _Fk_TipoAvaliacaoQualitativa = avaliacao.FK_Revela
                Case avaliacao.NaoObservado
                    _Fk_TipoAvaliacaoQualitativa = avaliacao.FK_NaoObservado
            End Select

            _equipaAV.Fk_EquipaPedagogicaSinteses = _equipaPedagogica.Pk_EquipaPedagogicaSinteses
            _equipaAV.Fk_AvaliacaoQualitativa = avaliacao.FK_AvaliacaoQualitativa
            _equipaAV.Fk_TipoAvaliacaoQualitativa = _Fk_TipoAvaliacaoQualitativa
            _equipaAV.Save(UtilizadorLOG)

        Next

    End Sub

#End Region

#Region "Equipa Pedagogica Actas"

    ''' <summary>
    ''' Lists the minutes linked to one class, ordered by meeting date. Each entry carries the
    ''' presiding and secretary teachers' names, the lock state and whether any file is attached.
    ''' Attachments are read through DALIMAGENS.DB rather than DB, so they are fetched in one In
    ''' query over all minute keys and matched to each row in memory instead of by a join.
    ''' </summary>
    Public Function DaListaActasEquipaPedagogica(ByVal IDTurma As Integer) As List(Of DTOActasEquipaPedagogica)

        Dim _lista As New List(Of DTOActasEquipaPedagogica)

        Dim _ds As DataSet = DB.Select(
            ).From(EquipaPedagogicaActa.Schema
            ).InnerJoin(EquipaPedagogicaActasTurma.Fk_EquipaPedagogicaActasColumn, EquipaPedagogicaActa.Pk_EquipaPedagogicaActasColumn
            ).Where(EquipaPedagogicaActasTurma.Fk_TurmaColumn
            ).IsEqualTo(IDTurma
            ).OrderAsc(EquipaPedagogicaActa.Columns.Data
            ).ExecuteDataSet()

        ' When the class has no minutes, -1 is added so the In clause below always receives at
        ' least one value.
        Dim _idsActas As List(Of Integer) = _ds.Tables(0).Distinct("Pk_EquipaPedagogicaActas")
        If _idsActas.Count = 0 Then
            _idsActas.Add(-1)
        End If

        Dim _dsFicheiros As DataSet = DALIMAGENS.DB.Select(
            ).From(FicheiroAtasDTProfissional.Schema
            ).Where(FicheiroAtasDTProfissional.Columns.Fk_EquipaPedagogicaActas
            ).In(_idsActas
            ).ExecuteDataSet()

        For Each row As DataRow In _ds.Tables(0).Rows

            ' Each row builds two DALIDENT.Professor objects from its foreign keys only to read
            ' their Nome.
            Dim _presidente As New DALIDENT.Professor(row.Item("FK_Presidente"))
            Dim _secretario As New DALIDENT.Professor(row.Item("FK_Secretario"))

            Dim _Bloq As Boolean = False
            Dim _temFicheiro As Boolean = False

            ' A null ActaBloqueada counts as unlocked.
            If row.Item("ActaBloqueada") IsNot System.DBNull.Value Then
                _Bloq = CBool(row.Item("ActaBloqueada"))
            End If

            ' DataTable.Select filters the already loaded file rows in memory. Example: for minute
            ' key 42 the filter is "Fk_EquipaPedagogicaActas = 42", and any matching file row sets
            ' _temFicheiro.
            Dim foundRows As Integer = _dsFicheiros.Tables(0).Select("Fk_EquipaPedagogicaActas = " & CStr(row.Try("Pk_EquipaPedagogicaActas", 0))).Length

            If foundRows > 0 Then
                _temFicheiro = True
            End If

            ' ToShortDateString formats the date in the current culture's short format. The Try
            ' fallback of 1/1/1900 is formatted the same way. Numero is read through Try without a
            ' fallback.
            _lista.Add(New DTOActasEquipaPedagogica(row.Try("Pk_EquipaPedagogicaActas", 0),
                                                    row.Try("Data", #1/1/1900#).ToShortDateString,
                                                    row.Try("Hora", ""),
                                                    row.Try("FK_Presidente", 0),
                                                    _presidente.Nome,
                                                    row.Try("FK_Secretario", 0),
                                                    _secretario.Nome,
                                                    _Bloq, _temFicheiro,
                                                    row.Try(EquipaPedagogicaActa.Columns.Numero)))

        Next

        Return _lista

    End Function

    ''' <summary>
    ''' Returns the agenda items of one minute in whatever order the database returns them, since no
    ''' sort is applied. CStr raises on a null OrdemTrabalhos.
    ''' </summary>
    Public Function DaListaActasOrdemTrabalhos(ByVal IDActa As Integer) As List(Of DTOActasOrdemTrabalho)

        Dim _lista As New List(Of DTOActasOrdemTrabalho)

        Dim _ds As DataSet = DB.Select(
            ).From(EquipaPedagogicaActasOrdemTrabalho.Schema
            ).Where(EquipaPedagogicaActasOrdemTrabalho.Columns.Fk_EquipaPedagogicaActas
            ).IsEqualTo(IDActa
            ).ExecuteDataSet()

        For Each row As DataRow In _ds.Tables(0).Rows
            _lista.Add(New DTOActasOrdemTrabalho(CInt(row.Item("PK_EquipaPedagogicaActasOrdemTrabalhos")),
                                                 CStr(row.Item("OrdemTrabalhos"))))
        Next

        Return _lista

    End Function

    ''' <summary>
    ''' Returns the extra participants of one minute sorted by subject. Each column is read through
    ''' row.Try with 0 or an empty string as the fallback.
    ''' </summary>
    Public Function DaListaActasOutrosElementos(ByVal IDActa As Integer) As List(Of DTOActasOutrosElementos)
        Dim _lista As New List(Of DTOActasOutrosElementos)

        Dim _ds As DataSet = DB.Select(
        ).From(EquipaPedagogicaActasOutrosElemento.Schema
        ).Where(EquipaPedagogicaActasOutrosElemento.Columns.Fk_EquipaPedagogicaActas
        ).IsEqualTo(IDActa
        ).OrderAsc(EquipaPedagogicaActasOutrosElemento.Columns.Disciplina
        ).ExecuteDataSet()

        For Each row As DataRow In _ds.Tables(0).Rows
            _lista.Add(New DTOActasOutrosElementos(row.Try(EquipaPedagogicaActasOutrosElemento.Columns.Pk_EquipaPedagogicaActasOutrosElementos, 0),
                                                   row.Try(EquipaPedagogicaActasOutrosElemento.Columns.Disciplina, ""),
                                                   row.Try(EquipaPedagogicaActasOutrosElemento.Columns.Professor, ""),
                                                   row.Try(EquipaPedagogicaActasOutrosElemento.Columns.Fk_Utilizador, 0),
                                                   row.Try(EquipaPedagogicaActasOutrosElemento.Columns.EMail, "")
                                                   ))
        Next

        Return _lista
    End Function

    ''' <summary>
    ''' Builds display labels for the classes linked to one minute. The distinct class keys from
    ''' EquipaPedagogicaActasTurma are loaded as Turma records, and each designation gets a prefix
    ''' taken from its year.
    ''' </summary>
    Public Function DaListaTurmasDaActa(idActa As Integer) As List(Of String)


        Dim actasTurma = (New EquipaPedagogicaActasTurmaCollection()).Where(EquipaPedagogicaActasTurma.Columns.Fk_EquipaPedagogicaActas, idActa).Load()

        Dim idsTurma = actasTurma.Select(Function(x) x.Fk_Turma).Distinct().ToList()
        ' Adding -1 keeps the In list non-empty when the minute has no linked classes.
        If idsTurma.Count = 0 Then
            idsTurma.Add(-1)
        End If


        Dim turmas = (New TurmaCollection()).Where(Turma.Columns.Pk_Turma, SubSonic.Comparison.In, idsTurma).Load()

        Dim lista As New List(Of String)

        For Each t In turmas
            Dim pre As String = ""

            ' Example: a class of Ano._11ºAno designated B becomes "2(11) B", while years other
            ' than 10 to 12 get no prefix. The list follows the load order of the Turma
            ' collection, which is not sorted here.
            Select Case t.Fk_Ano
                Case Ano._10ºAno
                    pre = "1(10) "
                Case Ano._11ºAno
                    pre = "2(11) "
                Case Ano._12ºAno
                    pre = "3(12) "
            End Select

            lista.Add(pre & t.Designacao)
        Next

        Return lista

    End Function

#End Region

End Class
End Namespace
