' Exposes D_Turma rows through instance methods marked for design-time data binding, so an
' ObjectDataSource can list, filter, insert, update and delete Turma records. Creating the
' controller creates a Turma, which builds and registers the table schema before any query or
' column-name filter runs. Reads return TurmaCollection objects. Writes copy every argument onto a
' fresh record and save it under a user name resolved once per controller instance.
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for D_Turma
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class TurmaController
    ' Preload our schema..
    Dim thisSchemaLoad As New Turma()
    ''' <summary>
    ''' Caches the resolved user name for this controller; an empty string means it has not been
    ''' resolved yet.
    ''' </summary>
    Private strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' The name is taken from the web request if there is one, otherwise from the thread
            ' principal. If that name is empty, the lookup repeats on the next read.
            If strUserName.Length = 0 Then
                If System.Web.HttpContext.Current IsNot Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
            End If
            Return strUserName
        End Get
    End Property
	
	''' <summary>
	''' Collection operations
	''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As TurmaCollection		
        ' No filter is added, so every row in D_Turma is loaded. LoadAndCloseReader closes the
        ' reader after filling the collection.
        Dim coll As New TurmaCollection()
        Dim qry As New Query(Turma.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(ByVal Pk_Turma As Object) As TurmaCollection		
        ' Filters on the PK_Turma column name and returns a collection, empty when no row matches,
        ' rather than a single Turma.
        Dim coll As TurmaCollection = New TurmaCollection().Where("PK_Turma", Pk_Turma).Load()
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As TurmaCollection
        ' The caller builds the query and its rows are read as Turma items, so it should select
        ' from D_Turma.
        Dim coll As New TurmaCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_Turma As Object) As Boolean
        ' Returns True only when exactly one row is affected; zero rows gives False.
        Return (Turma.Delete(Pk_Turma) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_Turma As Object) As Boolean
        ' Uses the same one-row test as Delete. It is registered as the non-default delete method,
        ' so data-bound controls pick Delete first.
        Return (Turma.Destroy(Pk_Turma) = 1)
    End Function
  

   
    ''' <summary>
    ''' Insert an item, this can be used with the ObjectDataSource web control
    ''' on an ASP.NET page.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_Ano As Integer, ByVal AnoLectivo As Integer, ByVal Designacao As String, ByVal NumeroOfertaCurso As Integer, ByVal Fk_ProfessorDirectorTurma As Integer, ByVal Fk_ProfessorDirectorCurso As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal DTDiaSemanaAtende As Integer, ByVal Fk_TempoLectivoDTTempoAtende As Integer, ByVal Fk_EscolaAgrupamento As Integer, ByVal ExportarTurmaParaMISI As Boolean, ByVal ExportarFSE As Boolean, ByVal Fk_ProfessorDirectorCurso_Deleted As Integer, ByVal Fk_ProfessorDirectorTurma_Deleted As Integer)
    
		' A new record marked new, with no key set, so Save inserts it and the database assigns
		' Pk_Turma.
		Dim item As New Turma()
    
		item.Fk_Ano = Fk_Ano
    
		item.AnoLectivo = AnoLectivo
    
		item.Designacao = Designacao
    
		item.NumeroOfertaCurso = NumeroOfertaCurso
    
		item.Fk_ProfessorDirectorTurma = Fk_ProfessorDirectorTurma
    
		item.Fk_ProfessorDirectorCurso = Fk_ProfessorDirectorCurso
    
		item.CreatedOn = CreatedOn
    
		' CreatedBy and ModifiedBy come from the arguments. UserName is only handed to Save and
		' does not fill these columns here.
		item.CreatedBy = CreatedBy
    
		item.ModifiedOn = ModifiedOn
    
		item.ModifiedBy = ModifiedBy
    
		item.DTDiaSemanaAtende = DTDiaSemanaAtende
    
		item.Fk_TempoLectivoDTTempoAtende = Fk_TempoLectivoDTTempoAtende
    
		item.Fk_EscolaAgrupamento = Fk_EscolaAgrupamento
    
		item.ExportarTurmaParaMISI = ExportarTurmaParaMISI
    
		item.ExportarFSE = ExportarFSE
    
		item.Fk_ProfessorDirectorCurso_Deleted = Fk_ProfessorDirectorCurso_Deleted
    
		item.Fk_ProfessorDirectorTurma_Deleted = Fk_ProfessorDirectorTurma_Deleted
    
	    ' Saves all 17 assigned values under the cached UserName.
	    item.Save(UserName)
    End Sub
    
   
    ''' <summary>
    ''' Update an item, this can be used with the ObjectDataSource web control
    ''' on an ASP.NET page.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
	Public Sub Update(ByVal Pk_Turma As Integer, ByVal Fk_Ano As Integer, ByVal AnoLectivo As Integer, ByVal Designacao As String, ByVal NumeroOfertaCurso As Integer, ByVal Fk_ProfessorDirectorTurma As Integer, ByVal Fk_ProfessorDirectorCurso As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal DTDiaSemanaAtende As Integer, ByVal Fk_TempoLectivoDTTempoAtende As Integer, ByVal Fk_EscolaAgrupamento As Integer, ByVal ExportarTurmaParaMISI As Boolean, ByVal ExportarFSE As Boolean, ByVal Fk_ProfessorDirectorCurso_Deleted As Integer, ByVal Fk_ProfessorDirectorTurma_Deleted As Integer)

		Dim item As New Turma()

		' The record is marked old and loaded before any value is set, so Save updates the row
		' with Pk_Turma instead of inserting. Every one of the 17 columns is overwritten, so
		' callers pass current values, e.g. the existing CreatedOn, for fields they keep.
		item.MarkOld()
		item.IsLoaded = True

		' The key is set after MarkOld, so it identifies the row to update.
		item.Pk_Turma = Pk_Turma

		item.Fk_Ano = Fk_Ano

		item.AnoLectivo = AnoLectivo

		item.Designacao = Designacao

		item.NumeroOfertaCurso = NumeroOfertaCurso

		item.Fk_ProfessorDirectorTurma = Fk_ProfessorDirectorTurma

		item.Fk_ProfessorDirectorCurso = Fk_ProfessorDirectorCurso

		item.CreatedOn = CreatedOn

		item.CreatedBy = CreatedBy

		item.ModifiedOn = ModifiedOn

		item.ModifiedBy = ModifiedBy

		item.DTDiaSemanaAtende = DTDiaSemanaAtende

		item.Fk_TempoLectivoDTTempoAtende = Fk_TempoLectivoDTTempoAtende

		item.Fk_EscolaAgrupamento = Fk_EscolaAgrupamento

		item.ExportarTurmaParaMISI = ExportarTurmaParaMISI

		item.ExportarFSE = ExportarFSE

		item.Fk_ProfessorDirectorCurso_Deleted = Fk_ProfessorDirectorCurso_Deleted

		item.Fk_ProfessorDirectorTurma_Deleted = Fk_ProfessorDirectorTurma_Deleted

		item.Save(UserName)
	End Sub

    
End Class

End Namespace
