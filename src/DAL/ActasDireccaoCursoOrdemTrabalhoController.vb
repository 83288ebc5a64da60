' Data-access controller for the ActasDireccaoCursoOrdemTrabalho table, built on SubSonic and
' marked for use by ObjectDataSource controls. Select methods return collections loaded from a
' schema query, a key filter, or a caller-made query. Delete and Destroy report success only when
' exactly one row was affected. Insert and Update copy their arguments onto a record object and
' persist it with Save, stamping the user name that UserName caches on the controller.
Imports System
Imports System.Linq
Imports System.Web
Imports System.ComponentModel

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Controller class for ActasDireccaoCursoOrdemTrabalho
	''' </summary>
	<DataObject()> _
	Public Class ActasDireccaoCursoOrdemTrabalhoController
        ' Preload our schema..
        Dim thisSchemaLoad As ActasDireccaoCursoOrdemTrabalho = New ActasDireccaoCursoOrdemTrabalho()
		''' <summary>
		''' Empty until first resolved. A blank identity leaves it empty, so the next read repeats
		''' the lookup.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				If strUserName.Length = 0 Then
					' The HTTP request's identity is preferred. The thread principal is the
					' fallback when no request is running.
					If System.Web.HttpContext.Current IsNot Nothing Then
						strUserName = System.Web.HttpContext.Current.User.Identity.Name
					Else
						strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
					End If
					Return strUserName
				Else
					Return strUserName
				End If
			End Get
		End Property
        ''' <summary>
        ''' Returns a ActasDireccaoCursoOrdemTrabalho Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As ActasDireccaoCursoOrdemTrabalhoCollection
            Dim coll As New ActasDireccaoCursoOrdemTrabalhoCollection()
            ' The query has no Where clause, so it reads all rows.
            Dim qry As New Query(ActasDireccaoCursoOrdemTrabalho.Schema)
            ' The reader is closed once the rows are loaded.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Returns a ActasDireccaoCursoOrdemTrabalho Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_ActaDireccaoCursoOrdemTrabalhos As Object) As ActasDireccaoCursoOrdemTrabalhoCollection
            ' Matches the PK_ActaDireccaoCursoOrdemTrabalhos column given as a string. An unknown
            ' key yields an empty collection, not Nothing.
            Dim coll As ActasDireccaoCursoOrdemTrabalhoCollection = New ActasDireccaoCursoOrdemTrabalhoCollection().Where("PK_ActaDireccaoCursoOrdemTrabalhos", Pk_ActaDireccaoCursoOrdemTrabalhos).Load
            Return coll
        End Function
        ''' <summary>
        ''' Returns a ActasDireccaoCursoOrdemTrabalho Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As ActasDireccaoCursoOrdemTrabalhoCollection
            Dim coll As New ActasDireccaoCursoOrdemTrabalhoCollection()
            ' Runs the caller's query as given. The controller adds nothing to it.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function
        ''' <summary>
        ''' Deletes one ActasDireccaoCursoOrdemTrabalho
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_ActaDireccaoCursoOrdemTrabalhos As Object) As Boolean
            ' True only when one row was removed. Zero rows, as with an unknown key, gives False.
            Return (ActasDireccaoCursoOrdemTrabalho.Delete(Pk_ActaDireccaoCursoOrdemTrabalhos) = 1)
        End Function
        ''' <summary>
        ''' Destroys one ActasDireccaoCursoOrdemTrabalho
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_ActaDireccaoCursoOrdemTrabalhos As Object) As Boolean
            ' Same one-row check as Delete. It is not the default delete method advertised to data
            ' sources.
            Return (ActasDireccaoCursoOrdemTrabalho.Destroy(Pk_ActaDireccaoCursoOrdemTrabalhos) = 1)
        End Function
        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_ActaDireccaoCurso As Integer, ByVal OrdemTrabalhos As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New ActasDireccaoCursoOrdemTrabalho()
            ' Fk_ActaDireccaoCurso links the new item to its parent record. No own key is passed,
            ' so Save inserts.
            item.Fk_ActaDireccaoCurso = Fk_ActaDireccaoCurso

            item.OrdemTrabalhos = OrdemTrabalhos

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy


            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_ActaDireccaoCursoOrdemTrabalhos As Integer, ByVal Fk_ActaDireccaoCurso As Integer, ByVal OrdemTrabalhos As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New ActasDireccaoCursoOrdemTrabalho()
            ' Flagged as an existing, loaded record so that Save updates the row with this key
            ' rather than inserting. The row is never read first, so every column comes from the
            ' arguments.
            item.MarkOld()
            item.IsLoaded = True
            item.Pk_ActaDireccaoCursoOrdemTrabalhos = Pk_ActaDireccaoCursoOrdemTrabalhos


            item.Fk_ActaDireccaoCurso = Fk_ActaDireccaoCurso

            item.OrdemTrabalhos = OrdemTrabalhos

            ' The creation fields are overwritten too. Pass the stored values to keep them.
            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub


	End Class
End Namespace
