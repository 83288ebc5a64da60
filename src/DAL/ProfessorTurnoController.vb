' Reads and writes ProfessorTurno rows for data-bound pages. Fetches return a
' ProfessorTurnoCollection from the whole table, from a key filter or from a caller's Query, and
' deletes hand the key to ProfessorTurno's static methods. Insert saves a new ProfessorTurno built
' from its arguments. Update builds one with the same arguments plus the key and marks it as
' already stored before saving. Both saves pass UserName, which is looked up on first use and then
' cached in strUserName.
Option Strict Off

Imports SubSonic
Imports System
Imports System.ComponentModel
Imports SubSonic.Utilities


Namespace DAL


#Region "Controller"
''' <summary>
''' Controller class for ProfessorTurno
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ProfessorTurnoController
		
		Private thisSchemaLoad As ProfessorTurno
    Private strUserName As String = String.Empty
    
    
    Public Sub New()
        thisSchemaLoad = New ProfessorTurno()
    End Sub
    
    
    ''' <summary>
    ''' Looked up only while strUserName is empty: the web request's user when HttpContext.Current
    ''' exists, else the thread principal's name.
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
    Public Function FetchAll() As ProfessorTurnoCollection
    
        Dim coll As New ProfessorTurnoCollection()
        Dim qry As New Query(ProfessorTurno.Schema)
        ' An unfiltered query over the schema, so all rows are loaded, and the reader is closed
        ' once the collection is filled.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        
        Return coll
        
    End Function

     
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(Pk_ProfessorTurno as Object) As ProfessorTurnoCollection
		
        ' Filters on column PK_ProfessorTurno and yields an empty collection, not Nothing, when
        ' nothing matches.
        Dim coll = New ProfessorTurnoCollection().Where("PK_ProfessorTurno", Pk_ProfessorTurno).Load()
        Return coll
        
    End Function

    
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As ProfessorTurnoCollection
    
        Dim coll As New ProfessorTurnoCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
        
    End Function
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, true)> _
    Public Function Delete(Pk_ProfessorTurno as Object) As Boolean
        ' Success means the static call returned exactly 1. Any other value is False.
        Return (ProfessorTurno.Delete(Pk_ProfessorTurno) = 1)
    End Function
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, false)> _
    Public Function Destroy(Pk_ProfessorTurno as Object) As Boolean
        Return (ProfessorTurno.Destroy(Pk_ProfessorTurno) = 1)
    End Function
    
	
	
	
	
    ''' <summary>
    ''' Fk_ProfessorSubstitui is an Integer, so passing Nothing for it arrives here as 0.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
    Public Sub Insert( _
		ByVal Fk_OfertaTurno As  Integer, _
		ByVal Fk_Professor As  Integer, _
		ByVal Inicio As  DateTime, _
		ByVal Fim As  DateTime, _
		ByVal Activo As  Boolean, _
		ByVal Fk_ProfessorSubstitui As  Integer, _
		ByVal CreatedOn As  DateTime, _
		ByVal CreatedBy As  String, _
		ByVal ModifiedOn As  DateTime, _
		ByVal ModifiedBy As  String _
	)
    
	    Dim item As New ProfessorTurno()
		
		item.Fk_OfertaTurno = Fk_OfertaTurno
		
		item.Fk_Professor = Fk_Professor
		
		item.Inicio = Inicio
		
		item.Fim = Fim
		
		item.Activo = Activo
		
		item.Fk_ProfessorSubstitui = Fk_ProfessorSubstitui
		
		item.CreatedOn = CreatedOn
		
		item.CreatedBy = CreatedBy
		
		item.ModifiedOn = ModifiedOn
		
		item.ModifiedBy = ModifiedBy
		
	    ' Save runs on an object never marked old, so it is written as a new row.
	    item.Save(UserName)
    End Sub
    
    
    <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
   Public Sub Update( _
		ByVal Pk_ProfessorTurno As Integer, _
		ByVal Fk_OfertaTurno As  Integer, _
		ByVal Fk_Professor As  Integer, _
		ByVal Inicio As  DateTime, _
		ByVal Fim As  DateTime, _
		ByVal Activo As  Boolean, _
		ByVal Fk_ProfessorSubstitui As  Integer, _
		ByVal CreatedOn As  DateTime, _
		ByVal CreatedBy As  String, _
		ByVal ModifiedOn As  DateTime, _
		ByVal ModifiedBy As  String _
	)
   
	    Dim item As New ProfessorTurno()
		
		' Without MarkOld and IsLoaded, Save would treat this fresh object as new and insert it.
		' With them it updates the row keyed by Pk_ProfessorTurno.
		item.MarkOld()
		item.IsLoaded = True
		
		item.Pk_ProfessorTurno = Pk_ProfessorTurno
		
		item.Fk_OfertaTurno = Fk_OfertaTurno
		
		item.Fk_Professor = Fk_Professor
		
		item.Inicio = Inicio
		
		item.Fim = Fim
		
		item.Activo = Activo
		
		item.Fk_ProfessorSubstitui = Fk_ProfessorSubstitui
		
		' CreatedOn and CreatedBy are overwritten with whatever the caller passes, since the
		' stored row is never read first.
		item.CreatedOn = CreatedOn
		
		item.CreatedBy = CreatedBy
		
		item.ModifiedOn = ModifiedOn
		
		item.ModifiedBy = ModifiedBy
		
	    item.Save(UserName)
    End Sub
    
		
End Class
#End Region

End Namespace
