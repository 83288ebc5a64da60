' Exposes the DisciplinaDordaZo table, which pairs an Fk_Disciplina value with a string
' IdDisciplinaDordaZo, to data-bound pages. Fetches load collections from readers that are closed
' after use. Deletes succeed only when one row is affected. Insert and Update call Save on an
' entity built from their arguments and pass the user name resolved by UserName.
Option Strict Off
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel


Namespace DAL
	''' <summary>
	''' Controller class for DisciplinaDordaZo
	''' </summary>
	<DataObject()> _
	Public Class DisciplinaDordaZoController
		' Preload our schema..
		Dim thisSchemaLoad As DisciplinaDordaZo = New DisciplinaDordaZo()
		''' <summary>
		''' Empty until a non-empty identity name is found; while it stays empty, every read of
		''' UserName looks the name up again.
		''' </summary>
		Private strUserName As String = String.Empty
		
		''' <summary>
		''' Prefers the HttpContext user during a request and falls back to the thread principal;
		''' the first non-empty result is cached on this instance.
		''' </summary>
		Protected ReadOnly Property UserName() As String
			Get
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
		
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As DisciplinaDordaZoCollection
			Dim coll As New DisciplinaDordaZoCollection()
			Dim qry as Query = New Query(DisciplinaDordaZo.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
			
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_DisciplinaDordaZo As Object) As DisciplinaDordaZoCollection
			' The key column is named as a string; a key with no row gives an empty collection.
			Dim coll as DisciplinaDordaZoCollection = New DisciplinaDordaZoCollection().Where("PK_DisciplinaDordaZo", Pk_DisciplinaDordaZo).Load()
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _ 
		Public Function FetchByQuery(ByVal qry As Query) As DisciplinaDordaZoCollection
			' Runs a query the caller built; loading closes the reader.
			Dim coll as New DisciplinaDordaZoCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_DisciplinaDordaZo As Object) As Boolean
			' True only when exactly one row is reported, for example 1 for an existing key and 0,
			' so False, for a missing one.
			Return  (DisciplinaDordaZo.Delete(Pk_DisciplinaDordaZo) = 1)
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_DisciplinaDordaZo As Object) As Boolean
			' The attribute marks this as the non-default delete; it applies the same one-row
			' test.
			Return (DisciplinaDordaZo.Destroy(Pk_DisciplinaDordaZo) = 1)
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Fk_Disciplina As Int32,IdDisciplinaDordaZo As String)
			Dim item As New DisciplinaDordaZo()
			
					item.Fk_Disciplina = Fk_Disciplina
					
					item.IdDisciplinaDordaZo = IdDisciplinaDordaZo
	
			' The item has never been loaded, so Save inserts a new row with no key set.
			item.Save(UserName)
		End Sub
		
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_DisciplinaDordaZo As Int32, Fk_Disciplina As Int32, IdDisciplinaDordaZo As String)
			Dim item As New DisciplinaDordaZo()
			' Treated as already loaded so Save updates by Pk_DisciplinaDordaZo instead of
			' inserting; both other columns take the passed values.
			item.MarkOld()
			item.IsLoaded = True

					item.Pk_DisciplinaDordaZo = Pk_DisciplinaDordaZo
					
					item.Fk_Disciplina = Fk_Disciplina
					
					item.IdDisciplinaDordaZo = IdDisciplinaDordaZo
	
			' Saves under the cached user name; the flags set above make this an update.
			item.Save(UserName)
		End Sub
		
	End Class
End Namespace
