' Provides bindable fetch, delete, insert and update methods for the CursosENE table through the
' SubSonic entity and its collection. FetchAll, FetchByID and FetchByQuery return collections
' loaded from readers that are closed afterwards. Delete and Destroy return True only for a single
' affected row. Insert and Update write every column from their arguments and call Save with the
' user name held in UserName.
Option Strict Off
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel


Namespace DAL
	''' <summary>
	''' Controller class for CursosENE
	''' </summary>
	<DataObject()> _
	Public Class CursosENEController
		' Preload our schema..
		Dim thisSchemaLoad As CursosENE = New CursosENE()
		''' <summary>
		''' Empty means not yet looked up; an anonymous identity leaves it empty, so the lookup
		''' repeats on every read.
		''' </summary>
		Private strUserName As String = String.Empty
		
		''' <summary>
		''' Reads the web user inside a request and the thread principal outside one, and caches the
		''' first non-empty name for this instance.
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
		Public Function FetchAll() As CursosENECollection
			Dim coll As New CursosENECollection()
			Dim qry as Query = New Query(CursosENE.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
			
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_CursoENES As Object) As CursosENECollection
			' The column name is passed as a string, so it must match the table's key column; an
			' unknown key gives an empty collection.
			Dim coll as CursosENECollection = New CursosENECollection().Where("PK_CursoENES", Pk_CursoENES).Load()
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _ 
		Public Function FetchByQuery(ByVal qry As Query) As CursosENECollection
			Dim coll as New CursosENECollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_CursoENES As Object) As Boolean
			' For example, one row removed gives 1 and True; no matching row gives 0 and False.
			Return  (CursosENE.Delete(Pk_CursoENES) = 1)
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_CursoENES As Object) As Boolean
			' Same one-row rule as Delete; the attribute marks it as the non-default delete for
			' data-source designers.
			Return (CursosENE.Destroy(Pk_CursoENES) = 1)
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Fk_Curso As Int32,CodigoENES As String,CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String)
			Dim item As New CursosENE()
			
					item.Fk_Curso = Fk_Curso
					
					item.CodigoENES = CodigoENES
					
					item.CreatedOn = CreatedOn
					
					item.CreatedBy = CreatedBy
					
					item.ModifiedOn = ModifiedOn
					
					item.ModifiedBy = ModifiedBy
	
			' A new, unloaded item, so Save inserts it; the created and modified fields hold
			' whatever the caller passed.
			item.Save(UserName)
		End Sub
		
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_CursoENES As Int32, Fk_Curso As Int32, CodigoENES As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
			Dim item As New CursosENE()
			' Marks the item as existing without reading it, so Save updates the row by
			' Pk_CursoENES; every other column, including CreatedOn and CreatedBy, is overwritten,
			' so callers must send the original values again to keep them.
			item.MarkOld()
			item.IsLoaded = True

					item.Pk_CursoENES = Pk_CursoENES
					
					item.Fk_Curso = Fk_Curso
					
					item.CodigoENES = CodigoENES
					
					item.CreatedOn = CreatedOn
					
					item.CreatedBy = CreatedBy
					
					item.ModifiedOn = ModifiedOn
					
					item.ModifiedBy = ModifiedBy
	
			' Runs as an update because of the flags set above.
			item.Save(UserName)
		End Sub
		
	End Class
End Namespace
