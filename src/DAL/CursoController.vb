' Data-access controller for Curso, the widest record in this group: 24 settable columns covering
' naming, duration, several foreign keys, legal references, audit fields and official codes.
' Select methods read either the whole table, one key or a caller-supplied SubSonic Query into a
' CursoCollection. Insert and Update take one argument per column, copy each onto a new Curso and
' call Save with the caller name from UserName. The data-object attributes let
' ObjectDataSource-style controls find each method by role without extra wiring. UserName caches
' its result per instance, so a controller shared across requests keeps the first non-empty user
' it resolved.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports SubSonic


Namespace DAL
	<System.ComponentModel.DataObject()> _
    Public Class CursoController
		Private thisSchemaLoad As Curso = New Curso
		Private strUserName As String = String.Empty
		
		
		''' <summary>
		''' Prefers the web request's user and falls back to the thread principal when no
		''' HttpContext exists, as in background or test code. Because the result is cached per
		''' instance, create a new controller when the acting user can change.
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
		Public Function FetchAll() As CursoCollection
			Dim coll As CursoCollection = new CursoCollection
	    	' With no Where clause the query reads every Curso row; large tables are loaded in
	    	' full into memory.
	    	Dim qry As Query = new Query(Curso.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_Curso As Object) As CursoCollection 
			' Looks up by the "PK_Curso" column; even a unique key comes back as a collection,
			' holding one item or none.
			Dim coll As CursoCollection = new CursoCollection().Where("PK_Curso", Pk_Curso).Load()
			Return coll
		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As CursoCollection 
			Dim coll As CursoCollection = new CursoCollection
			coll.LoadAndCloseReader(qry.ExecuteReader())				
			Return coll 
		End Function
	
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_Curso As Object) As Boolean
			' Returns the affected-row comparison rather than the count, so a key that matches
			' nothing gives False and raises no error.
			Return (Curso.Delete(Pk_Curso) = 1)
		End Function
		
		
		''' <summary>
		''' Destroy carries False as its default flag, leaving Delete as the method bound controls
		''' call for deletes.
		''' </summary>
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_Curso As Object) As Boolean
			Return (Curso.Destroy(Pk_Curso) = 1)
		End Function
		
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Nome As String _
				,Abreviatura As String _
				,AnoInicial As Integer _
				,Duracao As Integer _
				,Fk_SistemaEnsino As Integer _
				,Fk_NivelEnsino As Integer _
				,Fk_TipoAvaliacao As Integer _
				,Fk_TipologiaCurso As Integer _
				,Fk_AreaFormacao As Integer _
				,Fk_AreaFormacaoMisi As Integer _
				,SaidaProfissional As String _
				,FamiliaProfissional As String _
				,Portaria As String _
				,DataPortaria As String _
				,Fk_Escola As Integer _
				,CreatedOn As DateTime _
				,CreatedBy As String _
				,ModifiedOn As DateTime _
				,ModifiedBy As String _
				,Cod_Me As Integer _
				,AreaFormacaoUFCD As String _
				,CodigoReferenciaUFCD As String _
				,CursoOficial As Boolean _
				,CodigoInternoCurso As Integer)
		
			' Every column is assigned, so an argument left at its default (0 for a foreign key,
			' Nothing for a string) is written as given.
			Dim item As New Curso
			item.Nome = Nome
			
			item.Abreviatura = Abreviatura
			
			item.AnoInicial = AnoInicial
			
			item.Duracao = Duracao
			
			item.Fk_SistemaEnsino = Fk_SistemaEnsino
			
			item.Fk_NivelEnsino = Fk_NivelEnsino
			
			item.Fk_TipoAvaliacao = Fk_TipoAvaliacao
			
			item.Fk_TipologiaCurso = Fk_TipologiaCurso
			
			item.Fk_AreaFormacao = Fk_AreaFormacao
			
			item.Fk_AreaFormacaoMisi = Fk_AreaFormacaoMisi
			
			item.SaidaProfissional = SaidaProfissional
			
			item.FamiliaProfissional = FamiliaProfissional
			
			item.Portaria = Portaria
			
			' DataPortaria is stored as a string, so no date parsing or validation happens here.
			item.DataPortaria = DataPortaria
			
			item.Fk_Escola = Fk_Escola
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			item.Cod_Me = Cod_Me
			
			item.AreaFormacaoUFCD = AreaFormacaoUFCD
			
			item.CodigoReferenciaUFCD = CodigoReferenciaUFCD
			
			item.CursoOficial = CursoOficial
			
			item.CodigoInternoCurso = CodigoInternoCurso
			
		
			' Saving a record that was never loaded or marked old makes SubSonic insert it; the
			' caller's name from UserName is handed to Save.
			item.Save(UserName)
		End Sub
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_Curso As Integer _
				,Nome As String _
				,Abreviatura As String _
				,AnoInicial As Integer _
				,Duracao As Integer _
				,Fk_SistemaEnsino As Integer _
				,Fk_NivelEnsino As Integer _
				,Fk_TipoAvaliacao As Integer _
				,Fk_TipologiaCurso As Integer _
				,Fk_AreaFormacao As Integer _
				,Fk_AreaFormacaoMisi As Integer _
				,SaidaProfissional As String _
				,FamiliaProfissional As String _
				,Portaria As String _
				,DataPortaria As String _
				,Fk_Escola As Integer _
				,CreatedOn As DateTime _
				,CreatedBy As String _
				,ModifiedOn As DateTime _
				,ModifiedBy As String _
				,Cod_Me As Integer _
				,AreaFormacaoUFCD As String _
				,CodigoReferenciaUFCD As String _
				,CursoOficial As Boolean _
				,CodigoInternoCurso As Integer)
		
			Dim item As New Curso()
			
			' These two calls turn the new instance into what looks like a record read from the
			' database, so Save updates the row with key Pk_Curso instead of inserting. No read
			' occurs first, so each of the 24 columns, audit fields included, takes the value
			' passed in, even where the stored value differs.
			item.MarkOld
			item.IsLoaded = True
		
			item.Pk_Curso = Pk_Curso
				
			item.Nome = Nome
				
			item.Abreviatura = Abreviatura
				
			item.AnoInicial = AnoInicial
				
			item.Duracao = Duracao
				
			item.Fk_SistemaEnsino = Fk_SistemaEnsino
				
			item.Fk_NivelEnsino = Fk_NivelEnsino
				
			item.Fk_TipoAvaliacao = Fk_TipoAvaliacao
				
			item.Fk_TipologiaCurso = Fk_TipologiaCurso
				
			item.Fk_AreaFormacao = Fk_AreaFormacao
				
			item.Fk_AreaFormacaoMisi = Fk_AreaFormacaoMisi
				
			item.SaidaProfissional = SaidaProfissional
				
			item.FamiliaProfissional = FamiliaProfissional
				
			item.Portaria = Portaria
				
			item.DataPortaria = DataPortaria
				
			item.Fk_Escola = Fk_Escola
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
				
			item.Cod_Me = Cod_Me
				
			item.AreaFormacaoUFCD = AreaFormacaoUFCD
				
			item.CodigoReferenciaUFCD = CodigoReferenciaUFCD
				
			item.CursoOficial = CursoOficial
				
			item.CodigoInternoCurso = CodigoInternoCurso
				
			item.Save(UserName)
		End Sub
	End Class
End Namespace
