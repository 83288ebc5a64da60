' Exposes create, read, update and delete operations on EpocasRecuperacao rows to data-bound
' callers through DataObjectMethod attributes. Selects run a SubSonic query and load the reader
' into an EpocasRecuperacaoCollection. Insert and Update copy their arguments onto a new entity
' and call Save with the lazily resolved UserName. Delete and Destroy return True only when the
' entity's static call returns 1.
Option Strict Off
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common

Namespace DAL
	''' <summary>
    ''' Controller class for EpocasRecuperacao
    ''' </summary>
	<System.ComponentModel.DataObject()> _
    Public Class EpocasRecuperacaoController
        ' Preload our schema..
        Dim thisSchemaLoad As EpocasRecuperacao = New EpocasRecuperacao()
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The name is resolved on first use and then cached. An empty identity name is
                ' never cached, so the lookup repeats.
                If strUserName.Length = 0 Then
                    ' Prefers the ASP.NET request user and falls back to the thread principal
                    ' outside a web request.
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
		Public Function FetchAll() As EpocasRecuperacaoCollection
		    Dim coll As New EpocasRecuperacaoCollection
			' A schema-only query has no filter, so every row is returned; LoadAndCloseReader
			' closes the reader after loading.
			Dim qry As New Query(EpocasRecuperacao.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_EpocaRecuperacao As Object) As EpocasRecuperacaoCollection
		    ' "PK_EpocaRecuperacao" is matched as a column name. A key with no row gives an empty
		    ' collection, not Nothing.
		    Dim coll As EpocasRecuperacaoCollection = New EpocasRecuperacaoCollection().Where("PK_EpocaRecuperacao", Pk_EpocaRecuperacao).Load()
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As EpocasRecuperacaoCollection
		    Dim coll As New EpocasRecuperacaoCollection
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_EpocaRecuperacao As Object) As Boolean
			' Success means a returned count of exactly 1; 0 for an unknown key gives False.
			Return (EpocasRecuperacao.Delete(Pk_EpocaRecuperacao) = 1)
		End Function

		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_EpocaRecuperacao As Object) As Boolean
			' Destroy is the non-default delete method and uses the same test of exactly 1.
			Return (EpocasRecuperacao.Destroy(Pk_EpocaRecuperacao) = 1)
		End Function

		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Escola As Integer, ByVal Ano As Integer, ByVal AnoLectivo As String, ByVal NomeEpoca As String, ByVal Activo As Boolean, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
			' The new entity has no key set, so Save inserts it. Activo and the audit columns are
			' stored exactly as passed.
			Dim item As New EpocasRecuperacao()
			
			item.Fk_Escola = Fk_Escola
			
			item.Ano = Ano
			
			item.AnoLectivo = AnoLectivo
			
			item.NomeEpoca = NomeEpoca
			
			item.Activo = Activo
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
		
			item.Save(UserName)
		End Sub

		<DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_EpocaRecuperacao As Integer, ByVal Fk_Escola As Integer, ByVal Ano As Integer, ByVal AnoLectivo As String, ByVal NomeEpoca As String, ByVal Activo As Boolean, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
			Dim item As New EpocasRecuperacao()
			
				' Without MarkOld and IsLoaded, Save would treat the object as new and insert a
				' duplicate row. With them it updates by Pk_EpocaRecuperacao without reading the
				' row, so every column is overwritten.
				item.MarkOld()
				item.IsLoaded = True
			
			item.Pk_EpocaRecuperacao = Pk_EpocaRecuperacao
				
			item.Fk_Escola = Fk_Escola
				
			item.Ano = Ano
				
			item.AnoLectivo = AnoLectivo
				
			item.NomeEpoca = NomeEpoca
				
			item.Activo = Activo
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
				
			item.Save(UserName)
		End Sub
	End Class
End Namespace
