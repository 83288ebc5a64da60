' Exposes the CronogramaPAP record type through a controller whose public methods an ASP.NET data
' source can bind to for select, insert, update and delete. Reads either run an unfiltered or
' caller-built SubSonic Query, or filter a collection by primary key, and all return a
' CronogramaPAPCollection. Writes build a new CronogramaPAP, copy each parameter onto it and call
' Save with the name from UserName. That cached user name is the only state an instance keeps
' between calls.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports SubSonic


Namespace DAL
	<System.ComponentModel.DataObject()> _
    Public Class CronogramaPAPController
		Private thisSchemaLoad As CronogramaPAP = New CronogramaPAP
		Private strUserName As String = String.Empty
		
		
		''' <summary>
		''' Resolves the acting user lazily: inside a web request it reads the request user's
		''' identity, otherwise the current thread principal. A non-empty name is cached for the
		''' life of the instance, but an empty name (an anonymous caller, say) is looked up again on
		''' the next read.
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
		Public Function FetchAll() As CronogramaPAPCollection
			Dim coll As CronogramaPAPCollection = new CronogramaPAPCollection
	    	' A Query built from the schema alone carries no filter, so every row of the table is
	    	' loaded.
	    	Dim qry As Query = new Query(CronogramaPAP.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_CronogramaPAP As Object) As CronogramaPAPCollection 
			' "PK_CronogramaPAP" is the database column name and must match the schema; a key with
			' no matching row gives an empty collection.
			Dim coll As CronogramaPAPCollection = new CronogramaPAPCollection().Where("PK_CronogramaPAP", Pk_CronogramaPAP).Load()
			Return coll
		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As CronogramaPAPCollection 
			Dim coll As CronogramaPAPCollection = new CronogramaPAPCollection
			coll.LoadAndCloseReader(qry.ExecuteReader())				
			Return coll 
		End Function
	
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_CronogramaPAP As Object) As Boolean
			' True only when exactly one row is affected, so an unknown key (0 rows) returns
			' False.
			Return (CronogramaPAP.Delete(Pk_CronogramaPAP) = 1)
		End Function
		
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_CronogramaPAP As Object) As Boolean
			Return (CronogramaPAP.Destroy(Pk_CronogramaPAP) = 1)
		End Function
		
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Fk_Escola As Integer _
				,AnoLectivo As Integer _
				,Fase As String _
				,Actividade As String _
				,DataLimite As DateTime _
				,CreatedOn As DateTime _
				,CreatedBy As String _
				,ModifiedOn As DateTime _
				,ModifiedBy As String _
				,Fk_Curso As Integer)
		
			Dim item As New CronogramaPAP
			item.Fk_Escola = Fk_Escola
			
			item.AnoLectivo = AnoLectivo
			
			item.Fase = Fase
			
			item.Actividade = Actividade
			
			item.DataLimite = DataLimite
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			item.Fk_Curso = Fk_Curso
			
		
			item.Save(UserName)
		End Sub
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_CronogramaPAP As Integer _
				,Fk_Escola As Integer _
				,AnoLectivo As Integer _
				,Fase As String _
				,Actividade As String _
				,DataLimite As DateTime _
				,CreatedOn As DateTime _
				,CreatedBy As String _
				,ModifiedOn As DateTime _
				,ModifiedBy As String _
				,Fk_Curso As Integer)
		
			Dim item As New CronogramaPAP()
			
			' MarkOld and IsLoaded make Save write an UPDATE keyed on Pk_CronogramaPAP instead of
			' an INSERT. Every column, CreatedOn and CreatedBy included, is then overwritten with
			' the arguments, so callers must pass current values for fields they do not mean to
			' change.
			item.MarkOld
			item.IsLoaded = True
		
			item.Pk_CronogramaPAP = Pk_CronogramaPAP
				
			item.Fk_Escola = Fk_Escola
				
			item.AnoLectivo = AnoLectivo
				
			item.Fase = Fase
				
			item.Actividade = Actividade
				
			item.DataLimite = DataLimite
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
				
			item.Fk_Curso = Fk_Curso
				
			item.Save(UserName)
		End Sub
	End Class
End Namespace
