' Exposes EmailEnviadoAnexo rows to data-bound controls through select, insert, update and delete
' methods marked for an object data source. Each method builds or loads EmailEnviadoAnexo records
' or an EmailEnviadoAnexoCollection and leaves the database work to them. Saves run under a user
' name that the controller looks up once and caches per instance.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web
Imports BriteRix.DALIMAGENS

Namespace DALIMAGENS
#Region " EmailEnviadoAnexo "
''' <summary>
''' Controller class for EmailEnviadoAnexos
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class EmailEnviadoAnexoController
	
    ''' <summary>
    ''' Constructing a record here runs its schema setup, so the table schema is in place before any
    ''' controller method queries it.
    ''' </summary>
    Private thisSchemaLoad As New EmailEnviadoAnexo()
    Private strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' The name is looked up only while the cached value is empty. A non-empty name is kept
            ' for the controller's lifetime, while an empty one is looked up again on each read.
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
    
    
    
	' <summary>
	' Builds a EmailEnviadoAnexoCollection 
	' </summary>
	' <returns></returns>
	<DataObjectMethod(DataObjectMethodType.Select, True)> _
	Public Function FetchAll() As EmailEnviadoAnexoCollection 
	   Dim coll As New EmailEnviadoAnexoCollection()
	   Dim qry As New Query(EmailEnviadoAnexo.Schema)
       ' LoadAndCloseReader fills the collection from the reader and closes it, so no reader stays
       ' open after the call.
       coll.LoadAndCloseReader(qry.ExecuteReader())
       Return coll
	End Function
    
     ' <summary>
    ' Builds a EmailEnviadoAnexoCollection 
    ' </summary>
    ' <returns></returns>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
	Public Function FetchByID(ByVal Pk_EmailEnviadoAnexo As Object) As EmailEnviadoAnexoCollection 
		' Filters on the key column and loads, returning a collection rather than a single record.
		Dim coll As EmailEnviadoAnexoCollection = New EmailEnviadoAnexoCollection().Where("PK_EmailEnviadoAnexo", Pk_EmailEnviadoAnexo).Load()
	    Return coll
	End Function

    ' <summary>
    ' Builds a EmailEnviadoAnexoCollection 
    ' </summary>
    ' <returns></returns>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
	Public Function FetchByQuery(ByVal qry As Query) As EmailEnviadoAnexoCollection 
		Dim coll As New EmailEnviadoAnexoCollection
		coll.LoadAndCloseReader(qry.ExecuteReader())
		Return coll
	End Function
		
	' <summary>
	' Deletes one EmailEnviadoAnexo
	' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
	Public Function Delete(ByVal Pk_EmailEnviadoAnexo As Object) As Boolean
        ' Returns True only when exactly one row is reported as affected; zero rows, such as for
        ' an unknown key, gives False.
        Return (EmailEnviadoAnexo.Delete(Pk_EmailEnviadoAnexo) = 1)
	End Function
	
	' <summary>
	' Destroys one EmailEnviadoAnexo
	' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
	Public Function Destroy(ByVal Pk_EmailEnviadoAnexo As Object) As Boolean
        ' Follows the same result rule as Delete: True only when exactly one row is affected.
        Return (EmailEnviadoAnexo.Destroy(Pk_EmailEnviadoAnexo) = 1)
	End Function
	
	' <summary>
	' Inserts a record, can be used with the Object Data Source
	' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_EmailEnviado As System.Int32, ByVal NomeAnexo As System.String, ByVal FicheiroAnexo As System.Byte(), ByVal CreatedOn As System.DateTime, ByVal CreatedBy As System.String, ByVal ModifiedOn As System.DateTime, ByVal ModifiedBy As System.String) 
		' A new record starts in the new state, so Save inserts it under the cached UserName.
		Dim item As New EmailEnviadoAnexo()
		
		item.Fk_EmailEnviado = Fk_EmailEnviado
		
		item.NomeAnexo = NomeAnexo
		
		item.FicheiroAnexo = FicheiroAnexo
		
		item.CreatedOn = CreatedOn
		
		item.CreatedBy = CreatedBy
		
		item.ModifiedOn = ModifiedOn
		
		item.ModifiedBy = ModifiedBy
		
		
        item.Save(UserName)
    End Sub
	
	' <summary>
	' Updates a record, can be used with the Object Data Source
	' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_EmailEnviadoAnexo As System.Int32, ByVal Fk_EmailEnviado As System.Int32, ByVal NomeAnexo As System.String, ByVal FicheiroAnexo As System.Byte(), ByVal CreatedOn As System.DateTime, ByVal CreatedBy As System.String, ByVal ModifiedOn As System.DateTime, ByVal ModifiedBy As System.String) 
		Dim item As New EmailEnviadoAnexo()
		' MarkOld and IsLoaded make Save treat this unread record as existing, so it updates the
		' row with the given key. Every column is written from the arguments, including any the
		' caller did not mean to change.
		item.MarkOld()
		item.IsLoaded = True
		
		item.Pk_EmailEnviadoAnexo = Pk_EmailEnviadoAnexo
		
		item.Fk_EmailEnviado = Fk_EmailEnviado
		
		item.NomeAnexo = NomeAnexo
		
		item.FicheiroAnexo = FicheiroAnexo
		
		item.CreatedOn = CreatedOn
		
		item.CreatedBy = CreatedBy
		
		item.ModifiedOn = ModifiedOn
		
		item.ModifiedBy = ModifiedBy
		
		
        item.Save(UserName)
    End Sub
	
End Class

#End Region

End Namespace
