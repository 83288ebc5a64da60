' Exposes D_SistemaSaude records to ASP.NET data-bound controls: each select, delete, insert and
' update method wraps the SistemaSaude record type or its collection. Writes are saved under a
' user name that is cached per controller instance.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web


Imports SubSonic
Imports SubSonic.Utilities
' ReSharper disable CheckNamespace
Namespace DAL
' ReSharper restore CheckNamespace
	<DataObject()> _
	Public Class SistemaSaudeController
		
		
		''' <summary>
		''' Constructing a record runs SistemaSaude's schema setup, so the table is registered with
		''' the provider as soon as a controller exists.
		''' </summary>
		Private thisSchemaLoad As SistemaSaude = New SistemaSaude()
        Private strUserName As String = String.Empty
#Region "OBJECT DATA SOURCE SUPPORT - FETCH ALL, PAGED, AND BY QUERY"
		
		
		Protected ReadOnly Property UserName() As String
			Get
				' The name is cached only once it is non-empty. An empty identity name is looked
				' up again on every access.
				If strUserName.Length = 0 then
					If HttpContext.Current IsNot Nothing Then
						strUserName = HttpContext.Current.User.Identity.Name
					Else
						strUserName = Threading.Thread.CurrentPrincipal.Identity.Name
					End If 
					Return strUserName
				Else
					Return strUserName
					
				End If
			End Get
		End Property
		
		
		<DataObjectMethod(DataObjectMethodType.Select, true)> _
		Public Function FetchAll() As SistemaSaudeCollection
			Dim coll As New SistemaSaudeCollection()
			' A query with no conditions, so every row of the table is loaded. LoadAndCloseReader
			' consumes the reader.
			Dim qry as Query = new Query(SistemaSaude.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function        
		
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(Byval Pk_SistemaSaude As Object) As SistemaSaudeCollection
			' Filters on the key column name and returns a collection rather than a single record;
			' it is empty when nothing matches.
			Return (New SistemaSaudeCollection()).Where("PK_SistemaSaude", Pk_SistemaSaude).Load()
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As SistemaSaudeCollection
			Dim coll As New SistemaSaudeCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function        
		
#End Region
		
#Region "act SERIAL SELECT/DELETE/DESTROY FUNCS"
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Byval Pk_SistemaSaude As Object) As Boolean
			' True only when the delete reports exactly one row; any other count gives False.
			Return  (SistemaSaude.Delete(Pk_SistemaSaude) = 1) 
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Byval Pk_SistemaSaude As Object) As Boolean
			' Marked as the non-default delete, so data sources that pick a default use Delete
			' above.
			Return (SistemaSaude.Destroy(Pk_SistemaSaude) = 1)
		End Function
		
#End Region

#Region "act INSERT TYPED INSERT/UPDATE"
		
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Byval Codigo_SistemaSaude_Dordazo As Integer,Byval Nome As String,Byval Sigla As String)
			Dim item As SistemaSaude = New SistemaSaude()
			
			
			item.Codigo_SistemaSaude_Dordazo = Codigo_SistemaSaude_Dordazo
			
			
			
			item.Nome = Nome
			
			
			
			item.Sigla = Sigla
			
			
			item.Save(UserName)
		End Sub
		
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(Byval Pk_SistemaSaude As Integer, Byval Codigo_SistemaSaude_Dordazo As Integer, Byval Nome As String, Byval Sigla As String)
			Dim item As SistemaSaude = New SistemaSaude()
        
			' MarkOld and IsLoaded make Save treat this in-memory record as an existing row. It
			' therefore updates the row named by the key instead of inserting a new one.
			item.MarkOld()
			item.IsLoaded = True
			
			item.Pk_SistemaSaude = Pk_SistemaSaude
			
			
			item.Codigo_SistemaSaude_Dordazo = Codigo_SistemaSaude_Dordazo
			
			
			
			item.Nome = Nome
			
			
			
			item.Sigla = Sigla
			
			
			item.Save(UserName)
		End Sub
		
#End Region
		
	End Class
End Namespace
