' Gives data-bound pages select, insert, update and delete access to CursoContratoFormacao rows.
' Each row carries a clause, its title and contract text, tied to a course and a school over a
' range of school years. Selections load a CursoContratoFormacaoCollection from a SubSonic reader
' or a key filter. Inserts and updates copy their arguments onto a fresh record and call Save with
' the user name resolved by UserName, which is the only state each instance keeps. Delete and
' Destroy both report success only when exactly one row was affected.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports SubSonic


Namespace DAL
	<System.ComponentModel.DataObject()> _
    Public Class CursoContratoFormacaoController
		Private thisSchemaLoad As CursoContratoFormacao = New CursoContratoFormacao
		Private strUserName As String = String.Empty
		
		
		''' <summary>
		''' A name found once is reused for every later Save on this instance; only an empty result
		''' is retried, first from the web request when one exists and otherwise from the thread
		''' principal.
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
		Public Function FetchAll() As CursoContratoFormacaoCollection
			Dim coll As CursoContratoFormacaoCollection = new CursoContratoFormacaoCollection
	    	Dim qry As Query = new Query(CursoContratoFormacao.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_CursoContratoFormacao As Object) As CursoContratoFormacaoCollection 
			' Filters on column "PK_CursoContratoFormacao" by the given key; the key is typed
			' Object and is passed to the filter unconverted.
			Dim coll As CursoContratoFormacaoCollection = new CursoContratoFormacaoCollection().Where("PK_CursoContratoFormacao", Pk_CursoContratoFormacao).Load()
			Return coll
		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As CursoContratoFormacaoCollection 
			Dim coll As CursoContratoFormacaoCollection = new CursoContratoFormacaoCollection
			' LoadAndCloseReader fills the collection and closes the reader, so the caller's Query
			' needs no further cleanup here. The filtering and ordering in the result are whatever
			' the caller built into qry.
			coll.LoadAndCloseReader(qry.ExecuteReader())				
			Return coll 
		End Function
	
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_CursoContratoFormacao As Object) As Boolean
			Return (CursoContratoFormacao.Delete(Pk_CursoContratoFormacao) = 1)
		End Function
		
		
		''' <summary>
		''' Flagged as a non-default delete method, so a designer binding a data source picks Delete
		''' instead; like Delete it returns True only when one row is affected.
		''' </summary>
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_CursoContratoFormacao As Object) As Boolean
			Return (CursoContratoFormacao.Destroy(Pk_CursoContratoFormacao) = 1)
		End Function
		
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Fk_Curso As Integer _
				,Fk_Escola As Integer _
				,Clausula As String _
				,TituloClausula As String _
				,Contrato As String _
				,CreatedOn As DateTime _
				,CreatedBy As String _
				,ModifiedOn As DateTime _
				,ModifiedBy As String _
				,AnoLectivoInicio As Integer _
				,AnoLectivoFim As Integer)
		
			Dim item As New CursoContratoFormacao
			item.Fk_Curso = Fk_Curso
			
			item.Fk_Escola = Fk_Escola
			
			item.Clausula = Clausula
			
			item.TituloClausula = TituloClausula
			
			item.Contrato = Contrato
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			item.AnoLectivoInicio = AnoLectivoInicio
			
			item.AnoLectivoFim = AnoLectivoFim
			
		
			' Save on a never-loaded record inserts a new row, whose key is left to the database
			' because no Pk_CursoContratoFormacao is set.
			item.Save(UserName)
		End Sub
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_CursoContratoFormacao As Integer _
				,Fk_Curso As Integer _
				,Fk_Escola As Integer _
				,Clausula As String _
				,TituloClausula As String _
				,Contrato As String _
				,CreatedOn As DateTime _
				,CreatedBy As String _
				,ModifiedOn As DateTime _
				,ModifiedBy As String _
				,AnoLectivoInicio As Integer _
				,AnoLectivoFim As Integer)
		
			Dim item As New CursoContratoFormacao()
			
			' Marks the record as already persisted so Save writes an UPDATE for
			' Pk_CursoContratoFormacao; without these two lines the same call would insert a
			' duplicate row. All eleven data columns are replaced with the arguments, including
			' AnoLectivoInicio and AnoLectivoFim.
			item.MarkOld
			item.IsLoaded = True
		
			item.Pk_CursoContratoFormacao = Pk_CursoContratoFormacao
				
			item.Fk_Curso = Fk_Curso
				
			item.Fk_Escola = Fk_Escola
				
			item.Clausula = Clausula
				
			item.TituloClausula = TituloClausula
				
			item.Contrato = Contrato
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
				
			item.AnoLectivoInicio = AnoLectivoInicio
				
			item.AnoLectivoFim = AnoLectivoFim
				
			item.Save(UserName)
		End Sub
	End Class
End Namespace
