' Serves Cursos_Ufcd_Profissional rows to data-bound pages. Each row describes a training unit by
' code, title, hourly load, area, framework, qualification levels, component and abbreviation,
' plus a RegistoManual flag and audit columns. Fetch methods load a
' Cursos_Ufcd_ProfissionalCollection from a SubSonic Query or a key filter. Insert and Update copy
' their arguments onto a new record and call Save with the cached UserName. Delete and Destroy
' turn the affected-row count into a Boolean that is True only for exactly one row.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports SubSonic


Namespace DAL
	<System.ComponentModel.DataObject()> _
    Public Class Cursos_Ufcd_ProfissionalController
		Private thisSchemaLoad As Cursos_Ufcd_Profissional = New Cursos_Ufcd_Profissional
		Private strUserName As String = String.Empty
		
		
		''' <summary>
		''' Caches the acting user for this controller: the first non-empty name, from the web
		''' request or else the thread principal, is used for all later saves.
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
		Public Function FetchAll() As Cursos_Ufcd_ProfissionalCollection
			Dim coll As Cursos_Ufcd_ProfissionalCollection = new Cursos_Ufcd_ProfissionalCollection
	    	' The schema-only Query reads every training-unit row without filtering or paging.
	    	Dim qry As Query = new Query(Cursos_Ufcd_Profissional.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_Curso_Ufcd_Profissional As Object) As Cursos_Ufcd_ProfissionalCollection 
			' Filter column "PK_Curso_UFCD_Profissional" takes the key as given; no match returns
			' an empty collection, and a match returns a single item.
			Dim coll As Cursos_Ufcd_ProfissionalCollection = new Cursos_Ufcd_ProfissionalCollection().Where("PK_Curso_UFCD_Profissional", Pk_Curso_Ufcd_Profissional).Load()
			Return coll
		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As Cursos_Ufcd_ProfissionalCollection 
			Dim coll As Cursos_Ufcd_ProfissionalCollection = new Cursos_Ufcd_ProfissionalCollection
			' The caller's Query decides filters and order; this method only runs it and closes
			' the reader once the rows are loaded.
			coll.LoadAndCloseReader(qry.ExecuteReader())				
			Return coll 
		End Function
	
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_Curso_Ufcd_Profissional As Object) As Boolean
			Return (Cursos_Ufcd_Profissional.Delete(Pk_Curso_Ufcd_Profissional) = 1)
		End Function
		
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_Curso_Ufcd_Profissional As Object) As Boolean
			' Only Delete is marked as the default delete method; Destroy must be called by name.
			' Both return False when the key matches no row.
			Return (Cursos_Ufcd_Profissional.Destroy(Pk_Curso_Ufcd_Profissional) = 1)
		End Function
		
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
		Public Sub Insert(CodigoUFCD As String _
				,Ufcd As String _
				,CargaHorariaUnidade As Double _
				,CodigoReferencia As String _
				,CodigoArea As String _
				,Area As String _
				,Referencial As String _
				,NivelQNQ As String _
				,NivelQEQ As String _
				,Componente As String _
				,Sigla As String _
				,CreatedOn As DateTime _
				,CreatedBy As String _
				,ModifiedOn As DateTime _
				,ModifiedBy As String _
				,RegistoManual As Boolean)
		
			Dim item As New Cursos_Ufcd_Profissional
			item.CodigoUFCD = CodigoUFCD
			
			item.Ufcd = Ufcd
			
			' CargaHorariaUnidade is a Double, so fractional hours such as 12.5 are kept as
			' passed.
			item.CargaHorariaUnidade = CargaHorariaUnidade
			
			item.CodigoReferencia = CodigoReferencia
			
			item.CodigoArea = CodigoArea
			
			item.Area = Area
			
			item.Referencial = Referencial
			
			item.NivelQNQ = NivelQNQ
			
			item.NivelQEQ = NivelQEQ
			
			item.Componente = Componente
			
			item.Sigla = Sigla
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			' RegistoManual is stored as passed; nothing here sets it on its own.
			item.RegistoManual = RegistoManual
			
		
			' With no key set and the record not marked old, Save performs an INSERT.
			item.Save(UserName)
		End Sub
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_Curso_Ufcd_Profissional As Integer _
				,CodigoUFCD As String _
				,Ufcd As String _
				,CargaHorariaUnidade As Double _
				,CodigoReferencia As String _
				,CodigoArea As String _
				,Area As String _
				,Referencial As String _
				,NivelQNQ As String _
				,NivelQEQ As String _
				,Componente As String _
				,Sigla As String _
				,CreatedOn As DateTime _
				,CreatedBy As String _
				,ModifiedOn As DateTime _
				,ModifiedBy As String _
				,RegistoManual As Boolean)
		
			Dim item As New Cursos_Ufcd_Profissional()
			
			' MarkOld plus IsLoaded make Save write an UPDATE for Pk_Curso_Ufcd_Profissional.
			' Without them the record would be saved as new. No row is read first, so all sixteen
			' columns take the values passed in, and a column that should stay unchanged needs its
			' stored value supplied.
			item.MarkOld
			item.IsLoaded = True
		
			item.Pk_Curso_Ufcd_Profissional = Pk_Curso_Ufcd_Profissional
				
			item.CodigoUFCD = CodigoUFCD
				
			item.Ufcd = Ufcd
				
			item.CargaHorariaUnidade = CargaHorariaUnidade
				
			item.CodigoReferencia = CodigoReferencia
				
			item.CodigoArea = CodigoArea
				
			item.Area = Area
				
			item.Referencial = Referencial
				
			item.NivelQNQ = NivelQNQ
				
			item.NivelQEQ = NivelQEQ
				
			item.Componente = Componente
				
			item.Sigla = Sigla
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
				
			item.RegistoManual = RegistoManual
				
			item.Save(UserName)
		End Sub
	End Class
End Namespace
