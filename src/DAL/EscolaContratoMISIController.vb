' Gives data-bound pages SubSonic-backed fetch, insert, update and delete calls for
' EscolaContratoMISI records. Fetch methods fill a typed collection from a data reader. Writes
' build a new record, assign Fk_Escola, Contrato and the audit fields, and save it under the
' cached user name. Update marks the record as existing before saving, so Save updates the row
' with the given key.
Option Strict Off
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel

Namespace DAL
    ''' <summary>
    ''' Controller class for EscolaContratoMISI
    ''' </summary>
	<DataObject()> _
    Partial Public Class EscolaContratoMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As EscolaContratoMISI = New EscolaContratoMISI()
        ''' <summary>
        ''' Cached per controller instance; empty means the name has not been found yet.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' If the resolved name is itself empty, the cache stays empty and the lookup runs
                ' again on the next access.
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
        ''' Selects every row, because no conditions are added to the Query; the reader is closed
        ''' after loading.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EscolaContratoMISICollection
            Dim coll As New EscolaContratoMISICollection()
            Dim qry As New Query(EscolaContratoMISI.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Returns an empty collection, not Nothing, when the key matches no row.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_EscolaContratoMISI As Object) As EscolaContratoMISICollection
            Dim coll As EscolaContratoMISICollection = New EscolaContratoMISICollection().Where("PK_EscolaContratoMISI", Pk_EscolaContratoMISI).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As EscolaContratoMISICollection
            Dim coll As New EscolaContratoMISICollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_EscolaContratoMISI As Object) As Boolean
            ' Returns True only for exactly one affected row; 0 affected rows gives False.
            Return (EscolaContratoMISI.Delete(Pk_EscolaContratoMISI) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_EscolaContratoMISI As Object) As Boolean
            ' Marked as the non-default delete method; apart from that it uses the same
            ' exactly-one-row test as Delete.
            Return (EscolaContratoMISI.Destroy(Pk_EscolaContratoMISI) = 1)
        End Function

		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_Escola As Integer,ByVal Contrato As Integer,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String)
    		' New records are treated as new by Save, so this path always inserts.
    		Dim item As New EscolaContratoMISI()
    		
    		item.Fk_Escola = Fk_Escola
    		
    		item.Contrato = Contrato
    		
    		item.CreatedOn = CreatedOn
    		
    		item.CreatedBy = CreatedBy
    		
    		item.ModifiedOn = ModifiedOn
    		
    		item.ModifiedBy = ModifiedBy
    		
    	  item.Save(UserName)
		End Sub
		
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
    	Public Sub Update(ByVal Pk_EscolaContratoMISI As Integer,ByVal Fk_Escola As Integer,ByVal Contrato As Integer,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String)
    		Dim item As New EscolaContratoMISI()
    		
    			' MarkOld makes Save update the row keyed by Pk_EscolaContratoMISI; without it a
    			' duplicate row would be inserted.
    			item.MarkOld()
    			item.IsLoaded = True
    		
    		item.Pk_EscolaContratoMISI = Pk_EscolaContratoMISI
    		
    		item.Fk_Escola = Fk_Escola
    		
    		item.Contrato = Contrato
    		
    		item.CreatedOn = CreatedOn
    		
    		item.CreatedBy = CreatedBy
    		
    		item.ModifiedOn = ModifiedOn
    		
    		item.ModifiedBy = ModifiedBy
    		
    		item.Save(UserName)
    	End Sub
    End Class
End Namespace
