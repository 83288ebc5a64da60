' Gives data-bound pages access to the Disciplina table through a SubSonic entity and its
' collection. The read methods build or accept a Query, load a DisciplinaCollection from its
' reader, and close the reader once loading finishes. The delete methods report success only when
' exactly one row changes. Insert and Update copy all eleven non-key columns from their parameters
' onto an entity and call Save with the user name cached in UserName.
Option Strict Off
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel


Namespace DAL
	''' <summary>
	''' Controller class for Disciplina
	''' </summary>
	<DataObject()> _
	Public Class DisciplinaController
		' Preload our schema..
		Dim thisSchemaLoad As Disciplina = New Disciplina()
		''' <summary>
		''' Cache for the user name; it stays empty until a non-empty identity name is found.
		''' </summary>
		Private strUserName As String = String.Empty
		
		''' <summary>
		''' Inside a web request the HttpContext user wins; outside one, the thread principal is
		''' used. A found name is reused for the rest of this instance's life.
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
		Public Function FetchAll() As DisciplinaCollection
			Dim coll As New DisciplinaCollection()
			Dim qry as Query = New Query(Disciplina.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
			
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_Disciplina As Object) As DisciplinaCollection
			' Filters by the key column named in the string; no match returns an empty collection.
			Dim coll as DisciplinaCollection = New DisciplinaCollection().Where("PK_Disciplina", Pk_Disciplina).Load()
			Return coll
		End Function

		''' <summary>
		''' The caller owns the query's filters and ordering; the method only runs it and closes the
		''' reader once loading ends.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _ 
		Public Function FetchByQuery(ByVal qry As Query) As DisciplinaCollection
			Dim coll as New DisciplinaCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_Disciplina As Object) As Boolean
			' The result is True only if exactly one row is affected, so a key that is not there
			' gives False.
			Return  (Disciplina.Delete(Pk_Disciplina) = 1)
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_Disciplina As Object) As Boolean
			' The attribute flags this as the non-default delete; it uses the same one-row test as
			' Delete.
			Return (Disciplina.Destroy(Pk_Disciplina) = 1)
		End Function
		
		''' <summary>
		''' Binding matches these parameters by name, so renaming one breaks pages that supply it;
		''' Cod_Misi, PodeMexerCodMISI and ParametroDisciplinaMISI are stored as passed.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(NomeExtenso As String,NomeReduzido As String,Sigla As String,Fk_Escola As Int32,CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String,Cod_Misi As Int32,PodeMexerCodMISI As Boolean,ParametroDisciplinaMISI As String)
			Dim item As New Disciplina()
			
					item.NomeExtenso = NomeExtenso
					
					item.NomeReduzido = NomeReduzido
					
					item.Sigla = Sigla
					
					item.Fk_Escola = Fk_Escola
					
					item.CreatedOn = CreatedOn
					
					item.CreatedBy = CreatedBy
					
					item.ModifiedOn = ModifiedOn
					
					item.ModifiedBy = ModifiedBy
					
					item.Cod_Misi = Cod_Misi
					
					item.PodeMexerCodMISI = PodeMexerCodMISI
					
					item.ParametroDisciplinaMISI = ParametroDisciplinaMISI
	
			' Save inserts because the item was never loaded or marked old.
			item.Save(UserName)
		End Sub
		
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_Disciplina As Int32, NomeExtenso As String, NomeReduzido As String, Sigla As String, Fk_Escola As Int32, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, Cod_Misi As Int32, PodeMexerCodMISI As Boolean, ParametroDisciplinaMISI As String)
			Dim item As New Disciplina()
			' Marks the new item as an existing row without reading it, so Save updates by
			' Pk_Disciplina and overwrites all eleven other columns, including the created audit
			' fields.
			item.MarkOld()
			item.IsLoaded = True

					item.Pk_Disciplina = Pk_Disciplina
					
					item.NomeExtenso = NomeExtenso
					
					item.NomeReduzido = NomeReduzido
					
					item.Sigla = Sigla
					
					item.Fk_Escola = Fk_Escola
					
					item.CreatedOn = CreatedOn
					
					item.CreatedBy = CreatedBy
					
					item.ModifiedOn = ModifiedOn
					
					item.ModifiedBy = ModifiedBy
					
					item.Cod_Misi = Cod_Misi
					
					item.PodeMexerCodMISI = PodeMexerCodMISI
					
					item.ParametroDisciplinaMISI = ParametroDisciplinaMISI
	
			' Passes the same cached user name that Insert uses.
			item.Save(UserName)
		End Sub
		
	End Class
End Namespace
