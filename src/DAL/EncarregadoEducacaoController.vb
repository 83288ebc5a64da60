' Exposes create, read, update and delete operations on EncarregadoEducacao rows to data-bound
' callers, which find them through the DataObject and DataObjectMethod attributes. Reads build a
' SubSonic Query or a collection filter and load the resulting reader into an
' EncarregadoEducacaoCollection. Writes build an entity, copy every argument onto it and call Save
' with the UserName property. Delete and Destroy pass the key to static entity methods and report
' success from the returned count.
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
    ''' Controller class for EncarregadoEducacao
    ''' </summary>
	<System.ComponentModel.DataObject()> _
    Public Class EncarregadoEducacaoController
        ' Preload our schema..
        Dim thisSchemaLoad As EncarregadoEducacao = New EncarregadoEducacao()
        ''' <summary>
        ''' Holds the current user's name once UserName has found one, and keeps it for the life of
        ''' this controller instance.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' An empty string means the name has not been found yet. If the identity name is
                ' itself empty, the lookup runs again on every read.
                If strUserName.Length = 0 Then
                    ' Inside an ASP.NET request the request's user is used; anywhere else the
                    ' thread's principal is used.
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
		Public Function FetchAll() As EncarregadoEducacaoCollection
		    Dim coll As New EncarregadoEducacaoCollection
			' A Query built only from the schema has no conditions, so it returns every row in the
			' table.
			Dim qry As New Query(EncarregadoEducacao.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_EncarregadoEducacao As Object) As EncarregadoEducacaoCollection
		    ' Filters on the column name given as text, so the string must match the database
		    ' column. The result is a collection, which is empty when no row has the key.
		    Dim coll As EncarregadoEducacaoCollection = New EncarregadoEducacaoCollection().Where("PK_EncarregadoEducacao", Pk_EncarregadoEducacao).Load()
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As EncarregadoEducacaoCollection
		    ' The caller supplies the conditions. The rows are loaded as EncarregadoEducacao
		    ' items, so the query should select from that table.
		    Dim coll As New EncarregadoEducacaoCollection
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_EncarregadoEducacao As Object) As Boolean
			' Returns True only when the static call returns exactly 1; a key with no row gives 0
			' and returns False.
			Return (EncarregadoEducacao.Delete(Pk_EncarregadoEducacao) = 1)
		End Function

		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_EncarregadoEducacao As Object) As Boolean
			Return (EncarregadoEducacao.Destroy(Pk_EncarregadoEducacao) = 1)
		End Function

		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Tipo As Integer, ByVal Nome As String, ByVal Residencia As String, ByVal Fk_CodigoPostal As Integer, ByVal Telefone As String, ByVal Telemovel As String, ByVal Fax As String, ByVal Email As String, ByVal Nif As Integer, ByVal Fk_Nacionalidade As Integer, ByVal Fk_Naturalidade As Integer, ByVal Fk_Distrito As Integer, ByVal Fk_Concelho As Integer, ByVal Fk_Freguesia As Integer, ByVal Fk_FormacaoProfissional As Integer, ByVal Fk_Profissao As Integer, ByVal Fk_SituacaoEmprego As Integer, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
			' A newly constructed entity is new, so the Save below inserts a row. Every column,
			' including the audit fields, comes from the arguments.
			Dim item As New EncarregadoEducacao()
			
			item.Tipo = Tipo
			
			item.Nome = Nome
			
			item.Residencia = Residencia
			
			item.Fk_CodigoPostal = Fk_CodigoPostal
			
			item.Telefone = Telefone
			
			item.Telemovel = Telemovel
			
			item.Fax = Fax
			
			item.Email = Email
			
			item.Nif = Nif
			
			item.Fk_Nacionalidade = Fk_Nacionalidade
			
			item.Fk_Naturalidade = Fk_Naturalidade
			
			item.Fk_Distrito = Fk_Distrito
			
			item.Fk_Concelho = Fk_Concelho
			
			item.Fk_Freguesia = Fk_Freguesia
			
			item.Fk_FormacaoProfissional = Fk_FormacaoProfissional
			
			item.Fk_Profissao = Fk_Profissao
			
			item.Fk_SituacaoEmprego = Fk_SituacaoEmprego
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
		
			' Save is given the name resolved by UserName, not the CreatedBy or ModifiedBy
			' arguments.
			item.Save(UserName)
		End Sub

		<DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_EncarregadoEducacao As Integer, ByVal Tipo As Integer, ByVal Nome As String, ByVal Residencia As String, ByVal Fk_CodigoPostal As Integer, ByVal Telefone As String, ByVal Telemovel As String, ByVal Fax As String, ByVal Email As String, ByVal Nif As Integer, ByVal Fk_Nacionalidade As Integer, ByVal Fk_Naturalidade As Integer, ByVal Fk_Distrito As Integer, ByVal Fk_Concelho As Integer, ByVal Fk_Freguesia As Integer, ByVal Fk_FormacaoProfissional As Integer, ByVal Fk_Profissao As Integer, ByVal Fk_SituacaoEmprego As Integer, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
			Dim item As New EncarregadoEducacao()
			
				' Marking the object as old and loaded before Save makes it update the row with
				' this primary key instead of inserting one. The row is never read first, so every
				' column is overwritten with the arguments and callers must pass them all.
				item.MarkOld()
				item.IsLoaded = True
			
			item.Pk_EncarregadoEducacao = Pk_EncarregadoEducacao
				
			item.Tipo = Tipo
				
			item.Nome = Nome
				
			item.Residencia = Residencia
				
			item.Fk_CodigoPostal = Fk_CodigoPostal
				
			item.Telefone = Telefone
				
			item.Telemovel = Telemovel
				
			item.Fax = Fax
				
			item.Email = Email
				
			item.Nif = Nif
				
			item.Fk_Nacionalidade = Fk_Nacionalidade
				
			item.Fk_Naturalidade = Fk_Naturalidade
				
			item.Fk_Distrito = Fk_Distrito
				
			item.Fk_Concelho = Fk_Concelho
				
			item.Fk_Freguesia = Fk_Freguesia
				
			item.Fk_FormacaoProfissional = Fk_FormacaoProfissional
				
			item.Fk_Profissao = Fk_Profissao
				
			item.Fk_SituacaoEmprego = Fk_SituacaoEmprego
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
				
			item.Save(UserName)
		End Sub
	End Class
End Namespace
