' Handles data access for DistribuicaoCurricular rows, which hold Fk_MatrizCurricular, Ano, Ordem,
' CargaHorariaMaxima and Fk_Escola together with audit fields, for data-bound pages. Fetch methods
' load a collection from a reader that is closed after reading. Deletes report True only for a
' single affected row. Insert and Update copy every column from their integer and audit parameters
' onto an entity, then call Save with the user name cached by UserName.
Option Strict Off
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel


Namespace DAL
	''' <summary>
	''' Controller class for DistribuicaoCurricular
	''' </summary>
	<DataObject()> _
	Public Class DistribuicaoCurricularController
		' Preload our schema..
		Dim thisSchemaLoad As DistribuicaoCurricular = New DistribuicaoCurricular()
		''' <summary>
		''' Empty means no name has been found yet; an empty identity name keeps it empty, so the
		''' lookup repeats.
		''' </summary>
		Private strUserName As String = String.Empty
		
		''' <summary>
		''' A request's HttpContext user takes priority and the thread principal is the fallback;
		''' the first non-empty name is kept for as long as the instance lives.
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
		Public Function FetchAll() As DistribuicaoCurricularCollection
			Dim coll As New DistribuicaoCurricularCollection()
			' Without constraints the query returns the whole table.
			Dim qry as Query = New Query(DistribuicaoCurricular.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
			
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Pk_DistribuicaoCurricular As Object) As DistribuicaoCurricularCollection
			' Matches the key column named in the string; a missing key gives an empty collection.
			Dim coll as DistribuicaoCurricularCollection = New DistribuicaoCurricularCollection().Where("PK_DistribuicaoCurricular", Pk_DistribuicaoCurricular).Load()
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _ 
		Public Function FetchByQuery(ByVal qry As Query) As DistribuicaoCurricularCollection
			' Runs a caller-built query, and the reader is closed once the collection is filled.
			Dim coll as New DistribuicaoCurricularCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_DistribuicaoCurricular As Object) As Boolean
			' Only a count of exactly one gives True; 0 for an absent key gives False.
			Return  (DistribuicaoCurricular.Delete(Pk_DistribuicaoCurricular) = 1)
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_DistribuicaoCurricular As Object) As Boolean
			' The attribute marks this as the non-default delete, and it uses the same one-row
			' test.
			Return (DistribuicaoCurricular.Destroy(Pk_DistribuicaoCurricular) = 1)
		End Function
		
		''' <summary>
		''' Parameters bind by name; Ano, Ordem and CargaHorariaMaxima are stored exactly as passed,
		''' with no range checks here.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Fk_MatrizCurricular As Int32,Ano As Int32,Ordem As Int32,CargaHorariaMaxima As Int32,Fk_Escola As Int32,CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String)
			Dim item As New DistribuicaoCurricular()
			
					item.Fk_MatrizCurricular = Fk_MatrizCurricular
					
					item.Ano = Ano
					
					item.Ordem = Ordem
					
					item.CargaHorariaMaxima = CargaHorariaMaxima
					
					item.Fk_Escola = Fk_Escola
					
					item.CreatedOn = CreatedOn
					
					item.CreatedBy = CreatedBy
					
					item.ModifiedOn = ModifiedOn
					
					item.ModifiedBy = ModifiedBy
	
			' Save inserts because the item was never loaded, so the key is left unset.
			item.Save(UserName)
		End Sub
		
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_DistribuicaoCurricular As Int32, Fk_MatrizCurricular As Int32, Ano As Int32, Ordem As Int32, CargaHorariaMaxima As Int32, Fk_Escola As Int32, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
			Dim item As New DistribuicaoCurricular()
			' Marks the item as an existing row without reading it, so Save updates by
			' Pk_DistribuicaoCurricular and replaces all nine other columns, including CreatedOn
			' and CreatedBy, with the values passed in.
			item.MarkOld()
			item.IsLoaded = True

					item.Pk_DistribuicaoCurricular = Pk_DistribuicaoCurricular
					
					item.Fk_MatrizCurricular = Fk_MatrizCurricular
					
					item.Ano = Ano
					
					item.Ordem = Ordem
					
					item.CargaHorariaMaxima = CargaHorariaMaxima
					
					item.Fk_Escola = Fk_Escola
					
					item.CreatedOn = CreatedOn
					
					item.CreatedBy = CreatedBy
					
					item.ModifiedOn = ModifiedOn
					
					item.ModifiedBy = ModifiedBy
	
			' The flags above make this an update, and it passes the same cached user name as
			' Insert.
			item.Save(UserName)
		End Sub
		
	End Class
End Namespace
