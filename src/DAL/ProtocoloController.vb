' Serves Protocolo rows to data-bound pages and code. FetchAll, FetchByID and FetchByQuery each
' fill a ProtocoloCollection, while Delete and Destroy forward a key and turn the entity's result
' into a Boolean. Insert and Update build a Protocolo from their arguments and call Save with
' UserName. UserName is resolved from the web request or the thread principal on first use and
' cached in strUserName.
Option Strict Off

Imports SubSonic
Imports System
Imports System.ComponentModel
Imports SubSonic.Utilities


Namespace DAL


#Region "Controller"
''' <summary>
''' Controller class for Protocolo
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ProtocoloController
		
		Private thisSchemaLoad As Protocolo
    Private strUserName As String = String.Empty
    
    
    Public Sub New()
        thisSchemaLoad = New Protocolo()
    End Sub
    
    
    Protected ReadOnly Property UserName() As String
        Get
		
        ' Only an empty cache triggers the lookup, so a name once found is never refreshed for
        ' this instance.
        If strUserName.Length = 0
            
            If System.Web.HttpContext.Current IsNot Nothing Then
            
                strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Return strUserName
                
            Else
            
                strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                Return strUserName
                
            End If
		
        Else
		
        Return strUserName
		
        End If
		End Get
        
    End Property
  
      
    <DataObjectMethodAttribute(DataObjectMethodType.Select, true)> _
    Public Function FetchAll() As ProtocoloCollection
    
        Dim coll As New ProtocoloCollection()
        Dim qry As New Query(Protocolo.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        
        Return coll
        
    End Function

     
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(Pk_Protocolo as Object) As ProtocoloCollection
		
        ' Filters on PK_Protocolo. The result is a collection, empty when no row has that key.
        Dim coll = New ProtocoloCollection().Where("PK_Protocolo", Pk_Protocolo).Load()
        Return coll
        
    End Function

    
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As ProtocoloCollection
    
        Dim coll As New ProtocoloCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
        
    End Function
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, true)> _
    Public Function Delete(Pk_Protocolo as Object) As Boolean
        ' Returns True only when Protocolo.Delete yields exactly 1.
        Return (Protocolo.Delete(Pk_Protocolo) = 1)
    End Function
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, false)> _
    Public Function Destroy(Pk_Protocolo as Object) As Boolean
        Return (Protocolo.Destroy(Pk_Protocolo) = 1)
    End Function
    
	
	
	
	
    <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
    Public Sub Insert( _
		ByVal Fk_Empresa As  Integer, _
		ByVal ProtocoloX As  String, _
		ByVal CreatedOn As  DateTime, _
		ByVal CreatedBy As  String, _
		ByVal ModifiedOn As  DateTime, _
		ByVal ModifiedBy As  String _
	)
    
	    Dim item As New Protocolo()
		
		item.Fk_Empresa = Fk_Empresa
		
		' ProtocoloX is assigned as given; the controller does no checks on it.
		item.ProtocoloX = ProtocoloX
		
		item.CreatedOn = CreatedOn
		
		item.CreatedBy = CreatedBy
		
		item.ModifiedOn = ModifiedOn
		
		item.ModifiedBy = ModifiedBy
		
	    ' A never-marked object is saved as a new row, with UserName passed as the acting user.
	    item.Save(UserName)
    End Sub
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
   Public Sub Update( _
		ByVal Pk_Protocolo As Integer, _
		ByVal Fk_Empresa As  Integer, _
		ByVal ProtocoloX As  String, _
		ByVal CreatedOn As  DateTime, _
		ByVal CreatedBy As  String, _
		ByVal ModifiedOn As  DateTime, _
		ByVal ModifiedBy As  String _
	)
   
	    Dim item As New Protocolo()
		
		' MarkOld plus IsLoaded make Save update the row keyed by Pk_Protocolo instead of
		' inserting. Since nothing is read first, CreatedOn, CreatedBy and the other columns all
		' take the values passed in.
		item.MarkOld()
		item.IsLoaded = True
		
		item.Pk_Protocolo = Pk_Protocolo
		
		item.Fk_Empresa = Fk_Empresa
		
		item.ProtocoloX = ProtocoloX
		
		item.CreatedOn = CreatedOn
		
		item.CreatedBy = CreatedBy
		
		item.ModifiedOn = ModifiedOn
		
		item.ModifiedBy = ModifiedBy
		
	    item.Save(UserName)
    End Sub
    
		
End Class
#End Region

End Namespace
