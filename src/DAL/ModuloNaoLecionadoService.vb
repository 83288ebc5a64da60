' Keeps, on each ProfessorTurno record, a JSON list of curricular modules with a NaoLecionado
' flag, and reads those lists back in several ways. GetListaModulosParaConfigurar merges the saved
' JSON with the offer's current modules, and SaveConfiguracao writes the edited list back. The
' GetListaModulosBloqueados family collects the ids of modules flagged NaoLecionado: the
' aulas-conjuntas variant calls the per-turma method, which calls the TT variant when turno is 0.
' The two VerificaModuloNaoLecionadoProfessor overloads check given module ids against the saved
' flags within one turma.
Imports GalmelioDb
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]
Imports ServiceStack.Text
Imports ServiceStack
Imports GalmelioMais.Core.SQL

Namespace DAL
  Public Class ModuloNaoLecionadoService
    ''' <summary>
    ''' Row shape filled by ToTypedList from the four columns selected in GetModulosDaOferta.
    ''' </summary>
    Public Class Modulo

      Public Property Pk_ModuloCurricular As Integer
      Public Property Codigo As String
      Public Property Designacao As String
      Public Property Ordem As Integer

    End Class

    ''' <summary>
    ''' Element of the JSON list stored in ProfessorTurno.ModulosNaoLecionados; the property names
    ''' are the JSON keys, so renaming one stops already saved data from filling that property.
    ''' </summary>
    Public Class ModuloNaoLecionado
      Public Property IdModulo As Integer
      Public Property NaoLecionado As Boolean
      Public Property Codigo As String
      Public Property Designacao As String
      Public Property Ordem As Integer
    End Class

    ''' <summary>
    ''' Only modules currently returned by GetModulosDaOferta appear in the result, sorted by their
    ''' database Ordem. A saved entry is reused as it was stored, including its stored Codigo,
    ''' Designacao and Ordem; modules with no saved entry default to NaoLecionado = False; saved
    ''' entries for modules no longer in the offer are dropped. Example: saved [{IdModulo:5,
    ''' NaoLecionado:true}] and database modules 5 and 7 give 5 (true, from JSON) then 7 (false,
    ''' from the database).
    ''' </summary>
    Public Function GetListaModulosParaConfigurar(idOfertaProfessor As Integer) As List(Of ModuloNaoLecionado)
      Dim op As New ProfessorTurno(idOfertaProfessor)
      Dim listaInicial As List(Of ModuloNaoLecionado) = op.ModulosNaoLecionados.FromJson(Of List(Of ModuloNaoLecionado))()
      ' Covers the case where no list is deserialized from the stored text, so the lookups below
      ' work on an empty list.
      If listaInicial Is Nothing Then
        listaInicial = New List(Of ModuloNaoLecionado)
      End If
      Dim listaDB As List(Of Modulo) = GetModulosDaOferta(idOfertaProfessor)

      Dim listaOut As New List(Of ModuloNaoLecionado)
      For Each modulo In listaDB.OrderBy(Function(x) x.Ordem)
        Dim idModulo As Integer = modulo.Pk_ModuloCurricular
        ' Find returns the first match, so if the JSON holds duplicate ids only the first is used.
        Dim res As ModuloNaoLecionado = listaInicial.Find(Function(x) x.IdModulo = idModulo)
        If res Is Nothing Then
          Dim modNaoL As New ModuloNaoLecionado()
          modNaoL.IdModulo = idModulo
          modNaoL.NaoLecionado = False
          modNaoL.Codigo = modulo.Codigo
          modNaoL.Designacao = modulo.Designacao
          modNaoL.Ordem = modulo.Ordem
          listaOut.Add(modNaoL)
        Else
          listaOut.Add(res)
        End If
      Next
      Return listaOut
    End Function

    ''' <summary>
    ''' Walks ProfessorTurno to OfertaTurno to OfertaCurricular to DistribuicaoModulo to
    ''' ModuloCurricular, keeping only modules whose CargaHoraria is above zero.
    ''' </summary>
    Private Function GetModulosDaOferta(idOfertaProfessor As Integer) As List(Of Modulo)

      Dim sql As String = DB.Select(ModuloCurricular.Columns.Pk_ModuloCurricular, ModuloCurricular.CodigoColumn.QualifiedName, ModuloCurricular.DesignacaoColumn.QualifiedName, DistribuicaoModulo.OrdemColumn.QualifiedName).From(ProfessorTurno.Schema) _
                                     .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                                     .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                                     .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                                     .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
                                     .BuildSqlStatement()
      ' The filter is appended as text after the built statement; @idOfertaProfessor is bound by
      ' the Parameter call below.
      sql &= "Where " & ProfessorTurno.Columns.Pk_ProfessorTurno & " = @idOfertaProfessor " &
             " And " & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " > 0 "

      Dim dt = Q(BdItem.GalmelioDb, sql, Parameter("idOfertaProfessor", idOfertaProfessor))
      Return dt.ToTypedList(Of Modulo)()
    End Function

    ''' <summary>
    ''' Writes the list to this record through Save, then copies the same JSON to every other
    ''' ProfessorTurno row with the same Fk_OfertaTurno and Fk_Professor, so all of that teacher's
    ''' rows for the OfertaTurno hold one configuration. The user name is cut to 50 characters for
    ''' both writes.
    ''' </summary>
    Public Sub SaveConfiguracao(idOfertaProfessor As Integer, config As List(Of ModuloNaoLecionado), utilizador As String)
      Dim op As New ProfessorTurno(idOfertaProfessor)
      op.ModulosNaoLecionados = config.ToJson()
      op.Save(Left(utilizador, 50))
      ' Timestamp text with milliseconds, used for ModifiedOn on the copied rows.
      Dim UpdatedOn As String = Now.ToString("yyyyMMdd HH:mm:ss.fff")
      ' Excludes the row just saved, so only the sibling rows are updated here.
      DB.Update(Of ProfessorTurno)() _
        .Set(ProfessorTurno.Columns.ModulosNaoLecionados).EqualTo(op.ModulosNaoLecionados) _
        .Set(ProfessorTurno.Columns.ModifiedBy).EqualTo(Left(utilizador, 50)) _
        .Set(ProfessorTurno.Columns.ModifiedOn).EqualTo(UpdatedOn) _
        .Where(ProfessorTurno.Columns.Pk_ProfessorTurno).IsNotEqualTo(op.Pk_ProfessorTurno) _
        .And(ProfessorTurno.Columns.Fk_OfertaTurno).IsEqualTo(op.Fk_OfertaTurno) _
        .And(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(op.Fk_Professor) _
        .Execute()


    End Sub

    ''' <summary>
    ''' A turno of 0 takes the TT path, which merges every row of the teacher for the matching
    ''' OfertaTurno ids. Any other value restricts the rows to OfertaTurno.Numero = turno and reads
    ''' only the first returned row's JSON.
    ''' </summary>
    Public Function GetListaModulosBloqueados(idTurma As Integer, idDisciplina As Integer, idComponente As Integer, idProfessor As Integer, turno As Integer) As List(Of Integer)
      If turno = 0 Then
        Return GetListaModulosBloqueadosTT(idTurma, idDisciplina, idComponente, idProfessor)
      End If
      Dim tservice As New TurmaService()
      Dim ListaIdOfertaTurno As List(Of Integer) = tservice.DaListaOfertaTurnoDisciplinaTurma(idTurma, idDisciplina, idComponente)
      ' No OfertaTurno ids means nothing to query, so an empty list is returned before an IN
      ' clause is built.
      If Not ListaIdOfertaTurno.Any Then
        Return New List(Of Integer)
      End If


      Dim dt = DB.Select(ProfessorTurno.Columns.Activo, ProfessorTurno.Columns.Inicio, ProfessorTurno.Columns.ModulosNaoLecionados).From(OfertaTurno.Schema) _
      .InnerJoin(ProfessorTurno.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
      .Where(OfertaTurno.Columns.Pk_OfertaTurno).In(ListaIdOfertaTurno) _
      .And(OfertaTurno.Columns.Numero).IsEqualTo(turno) _
      .And(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(idProfessor) _
      .ExecuteDataSet.Tables(0)

      ' No rows give Nothing; a null column is read as "" before deserializing. Other rows beyond
      ' the first are ignored.
      Dim Lista As List(Of ModuloNaoLecionado) = If(dt.Rows.Count = 0, Nothing, dt.Rows(0).Try(Of String)(ProfessorTurno.Columns.ModulosNaoLecionados, "").FromJson(Of List(Of ModuloNaoLecionado))())

      If Lista Is Nothing Then
        Return New List(Of Integer)
      End If
      ' Returns just the ids of entries flagged NaoLecionado.
      Return Lista.Where(Function(x) x.NaoLecionado).Select(Function(x) x.IdModulo).ToList()
    End Function


    ''' <summary>
    ''' Loads the group of the given aulas-conjuntas record, then finds the distinct (Numero,
    ''' Pk_Turma) pairs of the teacher's active ProfessorTurno rows in that group and school year.
    ''' Each pair goes to GetListaModulosBloqueados and the results are concatenated, so one module
    ''' blocked in two turmas appears twice. Example: rows (1, 10) and (2, 11) give two calls, with
    ''' turno 1 and 2.
    ''' </summary>
    Public Function GetListaModulosBloqueadosAulasConjuntas(idAulasConjuntas As Integer, idDisciplina As Integer, idComponente As Integer, idProfessor As Integer, anoLetivo As Integer) As List(Of Integer)
      Dim ac As New GrupoAulasConjunta(idAulasConjuntas)

      Dim dt = DB.Select("DISTINCT " & OfertaTurno.Columns.Numero, Turma.Columns.Pk_Turma).From(ProfessorTurno.Schema) _
      .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
      .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
      .InnerJoin(GrupoAulasConjunta.Fk_OfertaTurnoProfessorColumn, ProfessorTurno.Pk_ProfessorTurnoColumn) _
      .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
      .Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(idProfessor) _
      .And(Turma.Columns.AnoLectivo).IsEqualTo(anoLetivo) _
      .And(GrupoAulasConjunta.Columns.Grupo).IsEqualTo(ac.Grupo) _
      .And(ProfessorTurno.Columns.Activo).IsNotEqualTo(0) _
      .ExecuteDataSet.Tables(0)

      Dim lista As New List(Of Integer)
      For Each r As DataRow In dt.Rows
        ' A null Numero reads as 0, which sends that turma down the TT path covering all of its
        ' OfertaTurno rows.
        lista.AddRange(GetListaModulosBloqueados(r.Try(Turma.Columns.Pk_Turma, 0), idDisciplina, idComponente, idProfessor, r.Try(OfertaTurno.Columns.Numero, 0)))
      Next
      Return lista
    End Function

    ''' <summary>
    ''' Unlike the per-turno path, this reads every ProfessorTurno row of the teacher for those
    ''' OfertaTurno ids, with no Numero or Activo filter, and unions their flagged ids; duplicates
    ''' are kept.
    ''' </summary>
    Private Function GetListaModulosBloqueadosTT(idTurma As Integer, idDisciplina As Integer, idComponente As Integer, idProfessor As Integer) As List(Of Integer)
      Dim tservice As New TurmaService()
      Dim ListaIdOfertaTurno As List(Of Integer) = tservice.DaListaOfertaTurnoDisciplinaTurma(idTurma, idDisciplina, idComponente)
      If Not ListaIdOfertaTurno.Any Then
        Return New List(Of Integer)
      End If
      Dim dt = DB.Select(ProfessorTurno.Columns.ModulosNaoLecionados).From(ProfessorTurno.Schema) _
                                                                      .Where(ProfessorTurno.Columns.Fk_Professor).IsEqualTo(idProfessor) _
                                                                      .And(ProfessorTurno.Columns.Fk_OfertaTurno).In(ListaIdOfertaTurno) _
                                                                      .ExecuteDataSet.Tables(0)

      ' Null columns become "" so each row yields a string to deserialize.
      Dim ListaJson As List(Of String) = dt.Rows.Cast(Of DataRow).Select(Function(r) r.Try(Of String)(ProfessorTurno.Columns.ModulosNaoLecionados, "")).ToList()
      If Not ListaJson.Any Then
        Return New List(Of Integer)
      End If
      Dim listaL As New List(Of ModuloNaoLecionado)
      For Each lista In ListaJson
        Dim listaOBJ As List(Of ModuloNaoLecionado) = lista.FromJson(Of List(Of ModuloNaoLecionado))
        ' Rows whose text gives no list are skipped instead of failing the whole union.
        If listaOBJ Is Nothing Then
          Continue For
        End If
        listaL.AddRange(listaOBJ)
      Next

      Return listaL.Where(Function(x) x.NaoLecionado).Select(Function(x) x.IdModulo).ToList
    End Function

    ''' <summary>
    ''' Maps each requested module id to the NaoLecionado flag saved by this teacher in the turma. A
    ''' module with no matching saved entry is absent from the dictionary rather than mapped to
    ''' False. An empty id list returns at once, before an empty IN clause would be built.
    ''' </summary>
    Public Function VerificaModuloNaoLecionadoProfessor(ListaidModuloCurricular As List(Of Integer), idProfessor As Integer, idTurma As Integer, FKOfertaTurno As Integer) As Dictionary(Of Integer, Boolean)
      Dim lista As New Dictionary(Of Integer, Boolean)
      If ListaidModuloCurricular.Count = 0 Then
        Return lista
      End If
      Dim sql As String
      Dim dt As DataTable

      sql = DB.Select(ProfessorTurno.Columns.Pk_ProfessorTurno, ProfessorTurno.Columns.ModulosNaoLecionados, ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName).From(ProfessorTurno.Schema) _
                                     .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                                     .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                                     .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                                     .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
                                     .BuildSqlStatement()
      sql &= "Where " & OfertaCurricular.Columns.Fk_Turma & " = @idTurma " &
          " And " & ProfessorTurno.Columns.Fk_Professor & " = @idProfessor " &
          " And " & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " > 0 " &
          " And " & ModuloCurricular.Columns.Pk_ModuloCurricular & " IN " & UtilService.BuildIN(ListaidModuloCurricular, "")
      ' FKOfertaTurno 0 means no OfertaTurno filter; otherwise the integer is written straight
      ' into the text.
      If FKOfertaTurno <> 0 Then
        sql &= " AND (" & ProfessorTurno.Fk_OfertaTurnoColumn.QualifiedName & " = " & FKOfertaTurno & ") "
      End If
      dt = Q(BdItem.GalmelioDb, sql, Parameter("idTurma", idTurma), Parameter("idProfessor", idProfessor))
      For Each r As DataRow In dt.Rows
        ' Rows with no ProfessorTurno key are skipped.
        Dim idProfessorTurno As Integer = r.Try("Pk_ProfessorTurno", 0)
        Dim idModuloCurricular As Integer = r.Try("Pk_ModuloCurricular", 0)
        If idProfessorTurno = 0 Then
          Continue For
        End If
        Dim ListaModulos As List(Of ModuloNaoLecionado) = r.Try(Of String)(ProfessorTurno.Columns.ModulosNaoLecionados, "").FromJson(Of List(Of ModuloNaoLecionado))()
        If ListaModulos Is Nothing Then
          Continue For
        End If
        ' Each row carries one module id, so the row's JSON is searched for that module alone.
        Dim ObjModulo As ModuloNaoLecionado = ListaModulos.Find(Function(x) x.IdModulo = idModuloCurricular)
        If ObjModulo Is Nothing Then
          Continue For
        End If
        'AddToDict
        If Not lista.ContainsKey(idModuloCurricular) Then
          ' The first row found for a module wins; later ProfessorTurno rows for the same module
          ' are ignored even if their flag differs.
          lista.Add(idModuloCurricular, ObjModulo.NaoLecionado)

        End If
      Next
      Return lista
    End Function

    ''' <summary>
    ''' Multi-teacher form: maps each requested module id to the Fk_Professor values whose saved
    ''' entry marks it NaoLecionado. Only true flags are collected, so modules nobody blocked are
    ''' absent. A teacher with several matching ProfessorTurno rows is added once per row. Example:
    ''' teachers 3 and 8 both flag module 12 gives {12: [3, 8]}.
    ''' </summary>
    Public Function VerificaModuloNaoLecionadoProfessor(ListaidModuloCurricular As List(Of Integer), LidProfessor As List(Of Integer), idTurma As Integer, FKOfertaTurno As Integer) As Dictionary(Of Integer, List(Of Integer))
      Dim lista As New Dictionary(Of Integer, List(Of Integer))
      If ListaidModuloCurricular.Count = 0 OrElse LidProfessor.Count = 0 Then
        Return lista
      End If
      Dim sql As String
      Dim dt As DataTable
      sql = DB.Select(ProfessorTurno.Columns.Pk_ProfessorTurno, ProfessorTurno.Columns.ModulosNaoLecionados, ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName, ProfessorTurno.Fk_ProfessorColumn.QualifiedName).From(ProfessorTurno.Schema) _
                            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn) _
                            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                            .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                            .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
                            .BuildSqlStatement()
      sql &= "Where " & OfertaCurricular.Columns.Fk_Turma & " = @idTurma " &
    " And " & ProfessorTurno.Columns.Fk_Professor & " IN " & UtilService.BuildIN(LidProfessor, "") &
    "  And " & DistribuicaoModulo.CargaHorariaColumn.QualifiedName & " > 0 " &
    " And " & ModuloCurricular.Columns.Pk_ModuloCurricular & " IN " & UtilService.BuildIN(ListaidModuloCurricular, "")
      If FKOfertaTurno <> 0 Then
        sql &= " AND (" & ProfessorTurno.Fk_OfertaTurnoColumn.QualifiedName & " = " & FKOfertaTurno & ") "
      End If

      ' Only @idTurma is bound; teacher and module ids are already written into the text by
      ' BuildIN.
      dt = Q(BdItem.GalmelioDb, sql, Parameter("idTurma", idTurma))
      For Each r As DataRow In dt.Rows
        Dim idProfessorTurno As Integer = r.Try("Pk_ProfessorTurno", 0)
        Dim idModuloCurricular As Integer = r.Try("Pk_ModuloCurricular", 0)
        If idProfessorTurno = 0 Then
          Continue For
        End If
        Dim ListaModulos As List(Of ModuloNaoLecionado) = r.Try(Of String)(ProfessorTurno.Columns.ModulosNaoLecionados, "").FromJson(Of List(Of ModuloNaoLecionado))()
        If ListaModulos Is Nothing Then
          Continue For
        End If
        Dim ObjModulo As ModuloNaoLecionado = ListaModulos.Find(Function(x) x.IdModulo = idModuloCurricular)
        If ObjModulo Is Nothing Then
          Continue For
        End If
        ' Entries flagged False are skipped here, unlike the single-teacher overload, which
        ' records them.
        If Not ObjModulo.NaoLecionado Then
          Continue For
        End If
        'AddToDict
        If Not lista.ContainsKey(idModuloCurricular) Then
          lista.Add(idModuloCurricular, New List(Of Integer))
        End If
        ' The teacher id comes from the row's Fk_Professor column, defaulting to 0 when it is
        ' null.
        lista(idModuloCurricular).Add(r.Try("Fk_Professor", 0))
      Next
      Return lista
    End Function

  End Class
End Namespace
