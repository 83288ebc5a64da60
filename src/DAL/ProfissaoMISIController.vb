' Data-source controller for ProfissaoMISI rows, shaped like the other controllers in DAL. Three
' fetches fill a ProfissaoMISICollection, and Delete and Destroy report whether the entity's
' static call returned 1. Insert and Update copy five column values onto a new ProfissaoMISI
' before saving it with the cached UserName.
Option Strict Off

Imports SubSonic
Imports System
Imports System.ComponentModel
Imports SubSonic.Utilities


Namespace DAL


#Region "Controller"
''' <summary>
''' Controller class for ProfissaoMISI
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ProfissaoMISIController
		
		Private thisSchemaLoad As ProfissaoMISI
    Private strUserName As String = String.Empty
    
    
    Public Sub New()
        thisSchemaLoad = New ProfissaoMISI()
    End Sub
    
    
    ''' <summary>
    ''' strUserName is filled on the first call that finds a name and reused after that. An empty
    ''' name is read again each time.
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
    Public Function FetchAll() As ProfissaoMISICollection
    
        Dim coll As New ProfissaoMISICollection()
        Dim qry As New Query(ProfissaoMISI.Schema)
        ' Loads every row the schema query returns and closes the reader.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        
        Return coll
        
    End Function

     
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(Pk_ProfissaoMISI as Object) As ProfissaoMISICollection
		
        ' Matches rows whose PK_ProfissaoMISI equals the argument. The argument is typed Object,
        ' so any key type compiles here.
        Dim coll = New ProfissaoMISICollection().Where("PK_ProfissaoMISI", Pk_ProfissaoMISI).Load()
        Return coll
        
    End Function

    
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As ProfissaoMISICollection
    
        Dim coll As New ProfissaoMISICollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
        
    End Function
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, true)> _
    Public Function Delete(Pk_ProfissaoMISI as Object) As Boolean
        Return (ProfissaoMISI.Delete(Pk_ProfissaoMISI) = 1)
    End Function
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, false)> _
    Public Function Destroy(Pk_ProfissaoMISI as Object) As Boolean
        ' Destroy is the non-default delete for data-bound tools. It returns True only for a
        ' result of exactly 1.
        Return (ProfissaoMISI.Destroy(Pk_ProfissaoMISI) = 1)
    End Function
    
	
	
	
	
    <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
    Public Sub Insert( _
		ByVal CodProf As  String, _
		ByVal Profissao As  String, _
		ByVal Classe_Id As  String, _
		ByVal IDDordazoN As  Integer, _
		ByVal IDDordazoT As  String _
	)
    
	    ' The five values are copied as given; no column here is filled by the controller itself.
	    Dim item As New ProfissaoMISI()
		
		item.CodProf = CodProf
		
		item.Profissao = Profissao
		
		item.Classe_Id = Classe_Id
		
		item.IDDordazoN = IDDordazoN
		
		item.IDDordazoT = IDDordazoT
		
	    item.Save(UserName)
    End Sub
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
   Public Sub Update( _
		ByVal Pk_ProfissaoMISI As Integer, _
		ByVal CodProf As  String, _
		ByVal Profissao As  String, _
		ByVal Classe_Id As  String, _
		ByVal IDDordazoN As  Integer, _
		ByVal IDDordazoT As  String _
	)
   
	    Dim item As New ProfissaoMISI()
		
		' Marking the new object old and loaded makes Save update the row keyed by
		' Pk_ProfissaoMISI instead of inserting. All five columns take the passed values, as
		' nothing is read first.
		item.MarkOld()
		item.IsLoaded = True
		
		item.Pk_ProfissaoMISI = Pk_ProfissaoMISI
		
		item.CodProf = CodProf
		
		item.Profissao = Profissao
		
		item.Classe_Id = Classe_Id
		
		item.IDDordazoN = IDDordazoN
		
		item.IDDordazoT = IDDordazoT
		
	    item.Save(UserName)
    End Sub
    
		
End Class
#End Region

End Namespace
