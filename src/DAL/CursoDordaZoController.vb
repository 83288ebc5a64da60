' Wraps the CursoDordaZo entity and its collection in methods that ObjectDataSource-style binding
' can find through the DataObject attributes. Reads fill a collection from a reader that is closed
' after loading. Deletes report success only when exactly one row is affected. Insert and Update
' build an entity in memory and pass it to Save along with the cached user name, which is the only
' state kept between calls.
Option Strict Off
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel


Namespace DAL
	''' <summary>
	''' Controller class for CursoDordaZo
	''' </summary>
	<DataObject()> _
	Public Class CursoDordaZoController
		' Preload our schema..
		Dim thisSchemaLoad As CursoDordaZo = New CursoDordaZo()
		''' <summary>
		''' Empty means the name has not been found yet; if the identity name is also empty, the
		''' field stays empty and the lookup runs again on the next read.
		''' </summary>
		Private strUserName As String = String.Empty
		
		''' <summary>
		''' Uses the web request's user when there is an HttpContext and the thread principal
		''' otherwise; once a non-empty name is found, it is kept for the life of this controller
		''' instance.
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
		Public Function FetchAll() As CursoDordaZoCollection
			Dim coll As New CursoDordaZoCollection()
			Dim qry as Query = New Query(CursoDordaZo.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
			
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_CursoDordaZo As Object) As CursoDordaZoCollection
			' Matches on the column named in the string, so at most the row with that key comes
			' back; if no row matches, the result is an empty collection.
			Dim coll as CursoDordaZoCollection = New CursoDordaZoCollection().Where("PK_CursoDordaZo", Pk_CursoDordaZo).Load()
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _ 
		Public Function FetchByQuery(ByVal qry As Query) As CursoDordaZoCollection
			Dim coll as New CursoDordaZoCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_CursoDordaZo As Object) As Boolean
			' Returns True only when the entity reports exactly one affected row; a missing key
			' gives 0 and so False.
			Return  (CursoDordaZo.Delete(Pk_CursoDordaZo) = 1)
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_CursoDordaZo As Object) As Boolean
			Return (CursoDordaZo.Destroy(Pk_CursoDordaZo) = 1)
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Fk_Curso As Int32,Fk_SistemaEnsino As Int32,IdCursoDordaZo As Int32)
			Dim item As New CursoDordaZo()
			
					item.Fk_Curso = Fk_Curso
					
					item.Fk_SistemaEnsino = Fk_SistemaEnsino
					
					item.IdCursoDordaZo = IdCursoDordaZo
	
			' The item was never loaded, so Save inserts it; no key is set here.
			item.Save(UserName)
		End Sub
		
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_CursoDordaZo As Int32, Fk_Curso As Int32, Fk_SistemaEnsino As Int32, IdCursoDordaZo As Int32)
			Dim item As New CursoDordaZo()
			' Without reading the row, this marks it as existing so Save updates by Pk_CursoDordaZo;
			' all three other columns are overwritten.
			item.MarkOld()
			item.IsLoaded = True

					item.Pk_CursoDordaZo = Pk_CursoDordaZo
					
					item.Fk_Curso = Fk_Curso
					
					item.Fk_SistemaEnsino = Fk_SistemaEnsino
					
					item.IdCursoDordaZo = IdCursoDordaZo
	
			' Saves with the same user name as Insert, but the flags set above make this an
			' update.
			item.Save(UserName)
		End Sub
		
	End Class
End Namespace
