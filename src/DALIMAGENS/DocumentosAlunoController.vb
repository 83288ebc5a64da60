' Exposes DocumentosAluno records to data-bound controls through methods tagged with
' DataObjectMethod for select, insert, update and delete. Each method works on a fresh record or
' collection instead of keeping state. The only per-instance state is a cached user name handed to
' Save. Constructing the controller also constructs a DocumentosAluno, which builds the shared
' schema before any query runs.
Imports System
Imports System.Linq
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Namespace DALIMAGENS
	<DataObject()> _
	Public Class DocumentosAlunoController
		' Preload our schema..
		Dim thisSchemaLoad As DocumentosAluno = New DocumentosAluno()
		''' <summary>
		''' Caches the resolved user name for the life of this controller instance.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				' The name is looked up again on every call while it is empty. If the current
				' identity has an empty name, each call resolves it anew instead of caching.
				If strUserName.Length = 0 Then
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


		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As DocumentosAlunoCollection
			Dim coll As DocumentosAlunoCollection = New DocumentosAlunoCollection()
			Dim qry As Query = New Query(DocumentosAluno.Schema)
			' Runs an unfiltered query over the whole table; LoadAndCloseReader closes the reader
			' once the rows are loaded.
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_DocumentoAluno As Object) As DocumentosAlunoCollection
			' Filters on the key column by name and returns a collection, which is empty when no
			' row matches.
			Dim coll As DocumentosAlunoCollection = New DocumentosAlunoCollection().Where("PK_DocumentoAluno", Pk_DocumentoAluno).Load()
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As DocumentosAlunoCollection
			Dim coll As DocumentosAlunoCollection = New DocumentosAlunoCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll

		End Function

		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_DocumentoAluno As Object) As Boolean
			' Returns True only when the shared Delete returns exactly 1; any other result, such
			' as 0 for a missing key, gives False.
			Return (DocumentosAluno.Delete(Pk_DocumentoAluno) = 1)
		End Function


		''' <summary>
		''' Marked as a non-default delete method, so data-bound controls pick Delete unless told
		''' otherwise. It uses the same exactly-1 test.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_DocumentoAluno As Object) As Boolean
			Return (DocumentosAluno.Destroy(Pk_DocumentoAluno) = 1)
		End Function


		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_Aluno As Int32, ByVal DataDocumento As DateTime, ByVal Entidade As String, ByVal Assunto As String, ByVal Documento() As Byte, ByVal NomeFicheiro As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
			Dim item As DocumentosAluno = New DocumentosAluno()

			item.Fk_Aluno = Fk_Aluno

			item.DataDocumento = DataDocumento

			item.Entidade = Entidade

			item.Assunto = Assunto

			item.Documento = Documento

			item.NomeFicheiro = NomeFicheiro

			item.CreatedOn = CreatedOn

			item.CreatedBy = CreatedBy

			item.ModifiedOn = ModifiedOn

			item.ModifiedBy = ModifiedBy

			' The key is not set; the new item is saved as an insert under the cached user name.
			item.Save(UserName)
		End Sub

		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(ByVal Pk_DocumentoAluno As Int32, ByVal Fk_Aluno As Int32, ByVal DataDocumento As DateTime, ByVal Entidade As String, ByVal Assunto As String, ByVal Documento() As Byte, ByVal NomeFicheiro As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
			Dim item As DocumentosAluno = New DocumentosAluno()
			' MarkOld and IsLoaded make Save treat the item as an existing row and update it by
			' Pk_DocumentoAluno instead of inserting. Every column is then overwritten from the
			' parameters.
			item.MarkOld()
			item.IsLoaded = True

			item.Pk_DocumentoAluno = Pk_DocumentoAluno

			item.Fk_Aluno = Fk_Aluno

			item.DataDocumento = DataDocumento

			item.Entidade = Entidade

			item.Assunto = Assunto

			item.Documento = Documento

			item.NomeFicheiro = NomeFicheiro

			item.CreatedOn = CreatedOn

			item.CreatedBy = CreatedBy

			item.ModifiedOn = ModifiedOn

			item.ModifiedBy = ModifiedBy

			item.Save(UserName)
		End Sub

	End Class
End Namespace
