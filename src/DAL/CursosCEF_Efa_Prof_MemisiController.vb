' Maps the CursosCEF_Efa_Prof_Memisi table, a short list pairing a numeric CodigoMISI with a
' description plus audit columns, to bindable select, insert, update and delete methods. Reads
' return a CursosCEF_Efa_Prof_MemisiCollection, and writes copy their arguments onto a new record
' before calling Save with the UserName value. UserName is resolved once per instance and then
' reused.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports SubSonic


Namespace DAL
	<System.ComponentModel.DataObject()> _
    Public Class CursosCEF_Efa_Prof_MemisiController
		Private thisSchemaLoad As CursosCEF_Efa_Prof_Memisi = New CursosCEF_Efa_Prof_Memisi
		Private strUserName As String = String.Empty
		
		
		''' <summary>
		''' Returns the cached name when one exists; otherwise it takes the web request user, or the
		''' thread principal outside a request, and caches that result.
		''' </summary>
		Protected ReadOnly Property UserName() As string
			Get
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
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As CursosCEF_Efa_Prof_MemisiCollection
			Dim coll As CursosCEF_Efa_Prof_MemisiCollection = new CursosCEF_Efa_Prof_MemisiCollection
	    	Dim qry As Query = new Query(CursosCEF_Efa_Prof_Memisi.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_CursoCEF_Efa_Prof_Memisi As Object) As CursosCEF_Efa_Prof_MemisiCollection 
			' The column string "PK_CursoCEF_EFA_Prof_MEMISI" is spelled differently from the
			' property name and must match the database schema, not the class.
			Dim coll As CursosCEF_Efa_Prof_MemisiCollection = new CursosCEF_Efa_Prof_MemisiCollection().Where("PK_CursoCEF_EFA_Prof_MEMISI", Pk_CursoCEF_Efa_Prof_Memisi).Load()
			Return coll
		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As CursosCEF_Efa_Prof_MemisiCollection 
			Dim coll As CursosCEF_Efa_Prof_MemisiCollection = new CursosCEF_Efa_Prof_MemisiCollection
			' The reader is consumed and closed here, so a Query object should be executed once
			' per call.
			coll.LoadAndCloseReader(qry.ExecuteReader())				
			Return coll 
		End Function
	
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_CursoCEF_Efa_Prof_Memisi As Object) As Boolean
			' A result of 1 affected row maps to True; a missing key (0 rows) gives False.
			Return (CursosCEF_Efa_Prof_Memisi.Delete(Pk_CursoCEF_Efa_Prof_Memisi) = 1)
		End Function
		
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_CursoCEF_Efa_Prof_Memisi As Object) As Boolean
			Return (CursosCEF_Efa_Prof_Memisi.Destroy(Pk_CursoCEF_Efa_Prof_Memisi) = 1)
		End Function
		
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
		Public Sub Insert(CodigoMISI As Integer _
				,Descricao As String _
				,CreatedOn As DateTime _
				,CreatedBy As String _
				,ModifiedOn As DateTime _
				,ModifiedBy As String)
		
			Dim item As New CursosCEF_Efa_Prof_Memisi
			item.CodigoMISI = CodigoMISI
			
			item.Descricao = Descricao
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
		
			' Inserting leaves the key for the database to assign; the CreatedOn and ModifiedOn
			' arguments are stored exactly as passed.
			item.Save(UserName)
		End Sub
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_CursoCEF_Efa_Prof_Memisi As Integer _
				,CodigoMISI As Integer _
				,Descricao As String _
				,CreatedOn As DateTime _
				,CreatedBy As String _
				,ModifiedOn As DateTime _
				,ModifiedBy As String)
		
			Dim item As New CursosCEF_Efa_Prof_Memisi()
			
			' Makes Save treat the instance as existing, so it updates the row with
			' Pk_CursoCEF_Efa_Prof_Memisi instead of inserting a new one. Both audit pairs are
			' overwritten from the arguments, so passing a zero date for CreatedOn replaces the
			' stored creation date.
			item.MarkOld
			item.IsLoaded = True
		
			item.Pk_CursoCEF_Efa_Prof_Memisi = Pk_CursoCEF_Efa_Prof_Memisi
				
			item.CodigoMISI = CodigoMISI
				
			item.Descricao = Descricao
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
				
			item.Save(UserName)
		End Sub
	End Class
End Namespace
