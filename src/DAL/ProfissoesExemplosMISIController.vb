' Gives data-bound pages access to ProfissoesExemplosMISI rows through the same pattern as the
' other DAL controllers. Fetches by table, key or caller Query return a
' ProfissoesExemplosMISICollection, and the delete pair forwards the key to the entity's static
' methods. Insert and Update set Id_Prof_5, Profissao, Id_Prof_4 and Id_Prof_2 on a fresh object
' before saving it under UserName.
Option Strict Off

Imports SubSonic
Imports System
Imports System.ComponentModel
Imports SubSonic.Utilities


Namespace DAL


#Region "Controller"
''' <summary>
''' Controller class for ProfissoesExemplosMISI
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ProfissoesExemplosMISIController
		
		Private thisSchemaLoad As ProfissoesExemplosMISI
    Private strUserName As String = String.Empty
    
    
    Public Sub New()
        thisSchemaLoad = New ProfissoesExemplosMISI()
    End Sub
    
    
    ''' <summary>
    ''' Reads the acting user's name from the web request if there is one, otherwise from the
    ''' current thread's principal. It keeps the name for later calls on this instance.
    ''' </summary>
    Protected ReadOnly Property UserName() As String
        Get
		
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
    Public Function FetchAll() As ProfissoesExemplosMISICollection
    
        Dim coll As New ProfissoesExemplosMISICollection()
        Dim qry As New Query(ProfissoesExemplosMISI.Schema)
        ' The reader from ExecuteReader is consumed and closed by LoadAndCloseReader, so the
        ' collection is complete on return.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        
        Return coll
        
    End Function

     
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(Pk_ProfissoesExemplosMISI as Object) As ProfissoesExemplosMISICollection
		
        Dim coll = New ProfissoesExemplosMISICollection().Where("PK_ProfissoesExemplosMISI", Pk_ProfissoesExemplosMISI).Load()
        Return coll
        
    End Function

    
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As ProfissoesExemplosMISICollection
    
        Dim coll As New ProfissoesExemplosMISICollection()
        ' Whatever table and filters the caller put in qry decide the rows, yet the result is
        ' still typed as this entity's collection.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
        
    End Function
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, true)> _
    Public Function Delete(Pk_ProfissoesExemplosMISI as Object) As Boolean
        ' Example: a return of 1 gives True, and 0 gives False.
        Return (ProfissoesExemplosMISI.Delete(Pk_ProfissoesExemplosMISI) = 1)
    End Function
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, false)> _
    Public Function Destroy(Pk_ProfissoesExemplosMISI as Object) As Boolean
        Return (ProfissoesExemplosMISI.Destroy(Pk_ProfissoesExemplosMISI) = 1)
    End Function
    
	
	
	
	
    <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
    Public Sub Insert( _
		ByVal Id_Prof_5 As  String, _
		ByVal Profissao As  String, _
		ByVal Id_Prof_4 As  String, _
		ByVal Id_Prof_2 As  String _
	)
    
	    ' All four columns are strings, so Nothing or empty values pass straight through to the
	    ' item.
	    Dim item As New ProfissoesExemplosMISI()
		
		item.Id_Prof_5 = Id_Prof_5
		
		item.Profissao = Profissao
		
		item.Id_Prof_4 = Id_Prof_4
		
		item.Id_Prof_2 = Id_Prof_2
		
	    item.Save(UserName)
    End Sub
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
   Public Sub Update( _
		ByVal Pk_ProfissoesExemplosMISI As Integer, _
		ByVal Id_Prof_5 As  String, _
		ByVal Profissao As  String, _
		ByVal Id_Prof_4 As  String, _
		ByVal Id_Prof_2 As  String _
	)
   
	    Dim item As New ProfissoesExemplosMISI()
		
		' The object is flagged as stored and loaded, so Save writes an update for the row with
		' Pk_ProfissoesExemplosMISI rather than adding a new row.
		item.MarkOld()
		item.IsLoaded = True
		
		item.Pk_ProfissoesExemplosMISI = Pk_ProfissoesExemplosMISI
		
		item.Id_Prof_5 = Id_Prof_5
		
		item.Profissao = Profissao
		
		item.Id_Prof_4 = Id_Prof_4
		
		item.Id_Prof_2 = Id_Prof_2
		
	    item.Save(UserName)
    End Sub
    
		
End Class
#End Region

End Namespace
