' Provides create, read, update and delete calls over EscolaAutonomiaMISI records for data-bound
' pages, each delegating to SubSonic. Reads load a typed collection from a data reader, either for
' the whole table, for one key or for a caller-built Query. Writes populate a new record and call
' Save with the current user's name. Update marks its record as existing first, which turns that
' Save into an update of the given key.
Option Strict Off
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel

Namespace DAL
    ''' <summary>
    ''' Controller class for EscolaAutonomiaMISI
    ''' </summary>
	<DataObject()> _
    Partial Public Class EscolaAutonomiaMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As EscolaAutonomiaMISI = New EscolaAutonomiaMISI()
        ''' <summary>
        ''' Per-instance cache for UserName, filled on first use and reused by every later Save on
        ''' this controller.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' An empty cached value forces a fresh lookup, so an identity with an empty name
                ' is looked up again each time.
                If strUserName.Length = 0 Then 
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                    Return strUserName
                Else
                    Return strUserName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Loads the whole table: the Query has no conditions, and LoadAndCloseReader closes the
        ''' reader after reading.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EscolaAutonomiaMISICollection
            Dim coll As New EscolaAutonomiaMISICollection()
            Dim qry As New Query(EscolaAutonomiaMISI.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Yields a collection; callers expecting one record must handle the empty case when the
        ''' key is absent.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_EscolaAutonomiaMISI As Object) As EscolaAutonomiaMISICollection
            Dim coll As EscolaAutonomiaMISICollection = New EscolaAutonomiaMISICollection().Where("PK_EscolaAutonomiaMISI", Pk_EscolaAutonomiaMISI).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As EscolaAutonomiaMISICollection
            Dim coll As New EscolaAutonomiaMISICollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Success means the library reported exactly one affected row; zero affected rows returns
        ''' False.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_EscolaAutonomiaMISI As Object) As Boolean
            Return (EscolaAutonomiaMISI.Delete(Pk_EscolaAutonomiaMISI) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_EscolaAutonomiaMISI As Object) As Boolean
            Return (EscolaAutonomiaMISI.Destroy(Pk_EscolaAutonomiaMISI) = 1)
        End Function

		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_Escola As Integer,ByVal Autonomia As String,ByVal NivelEnsino As Integer,ByVal DataAutonomia As DateTime,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String)
    		' A fresh record is flagged as new, so Save inserts it; the date arguments such as
    		' DataAutonomia are stored as passed.
    		Dim item As New EscolaAutonomiaMISI()
    		
    		item.Fk_Escola = Fk_Escola
    		
    		item.Autonomia = Autonomia
    		
    		item.NivelEnsino = NivelEnsino
    		
    		item.DataAutonomia = DataAutonomia
    		
    		item.CreatedOn = CreatedOn
    		
    		item.CreatedBy = CreatedBy
    		
    		item.ModifiedOn = ModifiedOn
    		
    		item.ModifiedBy = ModifiedBy
    		
    	  item.Save(UserName)
		End Sub
		
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
    	Public Sub Update(ByVal Pk_EscolaAutonomiaMISI As Integer,ByVal Fk_Escola As Integer,ByVal Autonomia As String,ByVal NivelEnsino As Integer,ByVal DataAutonomia As DateTime,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String)
    		Dim item As New EscolaAutonomiaMISI()
    		
    			' Without MarkOld the record would still count as new and Save would insert a
    			' second row instead of updating Pk_EscolaAutonomiaMISI.
    			item.MarkOld()
    			item.IsLoaded = True
    		
    		item.Pk_EscolaAutonomiaMISI = Pk_EscolaAutonomiaMISI
    		
    		item.Fk_Escola = Fk_Escola
    		
    		item.Autonomia = Autonomia
    		
    		item.NivelEnsino = NivelEnsino
    		
    		item.DataAutonomia = DataAutonomia
    		
    		item.CreatedOn = CreatedOn
    		
    		item.CreatedBy = CreatedBy
    		
    		item.ModifiedOn = ModifiedOn
    		
    		item.ModifiedBy = ModifiedBy
    		
    		item.Save(UserName)
    	End Sub
    End Class
End Namespace
