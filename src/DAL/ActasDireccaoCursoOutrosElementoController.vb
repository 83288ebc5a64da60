' Controller over the ActasDireccaoCursoOutrosElemento table that lets ObjectDataSource controls
' list, filter, insert, update and delete its rows through SubSonic. Each fetch fills a collection
' from a query and closes the reader. Each delete compares the affected-row count with one. Insert
' and Update set every column from their parameters and call Save with UserName, whose value is
' looked up once and then cached on the instance.
Imports System
Imports System.Linq
Imports System.Web
Imports System.ComponentModel

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Controller class for ActasDireccaoCursoOutrosElemento
	''' </summary>
	<DataObject()> _
	Public Class ActasDireccaoCursoOutrosElementoController
        ' Preload our schema..
        Dim thisSchemaLoad As ActasDireccaoCursoOutrosElemento = New ActasDireccaoCursoOutrosElemento()
		''' <summary>
		''' Cache for the user name. A zero-length value triggers a fresh lookup, so blank
		''' identities are looked up again on every read.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				If strUserName.Length = 0 Then
					' Active web requests supply the user. Code running outside a request falls
					' back to the current thread's principal.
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
        ''' Returns a ActasDireccaoCursoOutrosElemento Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As ActasDireccaoCursoOutrosElementoCollection
            Dim coll As New ActasDireccaoCursoOutrosElementoCollection()
            ' No filter is added, so the collection receives every row.
            Dim qry As New Query(ActasDireccaoCursoOutrosElemento.Schema)
            ' Rows are read into the collection and the reader is closed.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Returns a ActasDireccaoCursoOutrosElemento Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_ActaDireccaoCursoOutrosElementos As Object) As ActasDireccaoCursoOutrosElementoCollection
            ' Uses the column name PK_ActaDireccaoCursoOutrosElementos as a string. The collection
            ' is empty if the key does not exist and holds one item otherwise.
            Dim coll As ActasDireccaoCursoOutrosElementoCollection = New ActasDireccaoCursoOutrosElementoCollection().Where("PK_ActaDireccaoCursoOutrosElementos", Pk_ActaDireccaoCursoOutrosElementos).Load
            Return coll
        End Function
        ''' <summary>
        ''' Returns a ActasDireccaoCursoOutrosElemento Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As ActasDireccaoCursoOutrosElementoCollection
            Dim coll As New ActasDireccaoCursoOutrosElementoCollection()
            ' The caller's query alone decides which rows are loaded and in what order.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function
        ''' <summary>
        ''' Deletes one ActasDireccaoCursoOutrosElemento
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_ActaDireccaoCursoOutrosElementos As Object) As Boolean
            ' A return of exactly 1 means success. Anything else, such as 0 for an unknown key,
            ' yields False.
            Return (ActasDireccaoCursoOutrosElemento.Delete(Pk_ActaDireccaoCursoOutrosElementos) = 1)
        End Function
        ''' <summary>
        ''' Destroys one ActasDireccaoCursoOutrosElemento
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_ActaDireccaoCursoOutrosElementos As Object) As Boolean
            ' Applies the same test as Delete. Because it is not the default delete method, data
            ' sources bind to Delete.
            Return (ActasDireccaoCursoOutrosElemento.Destroy(Pk_ActaDireccaoCursoOutrosElementos) = 1)
        End Function
        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_ActaDireccaoCurso As Integer, ByVal Disciplina As String, ByVal Professor As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New ActasDireccaoCursoOutrosElemento()
            ' Only the parent link Fk_ActaDireccaoCurso is given, not the record's own key, so
            ' Save inserts a new row.
            item.Fk_ActaDireccaoCurso = Fk_ActaDireccaoCurso

            item.Disciplina = Disciplina

            item.Professor = Professor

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
        Public Sub Update(ByVal Pk_ActaDireccaoCursoOutrosElementos As Integer, ByVal Fk_ActaDireccaoCurso As Integer, ByVal Disciplina As String, ByVal Professor As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New ActasDireccaoCursoOutrosElemento()
            ' These two flags make the fresh object look like a loaded, existing record, so Save
            ' writes an update for the given key instead of an insert.
            item.MarkOld()
            item.IsLoaded = True
            item.Pk_ActaDireccaoCursoOutrosElementos = Pk_ActaDireccaoCursoOutrosElementos


            item.Fk_ActaDireccaoCurso = Fk_ActaDireccaoCurso

            item.Disciplina = Disciplina

            item.Professor = Professor

            ' All columns, creation fields included, take the argument values. Callers must resend
            ' the originals to preserve them.
            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub


	End Class
End Namespace
