' Exposes the profile table to data-bound web controls through SubSonic, loading rows into a
' PerfilCollection on reads and turning a Perfil object into a row on writes. Reads either run a
' query over the whole table or filter the collection on the key column. Writes build the object
' in memory and pass it to Save along with the caller's name, which UserName looks up once per
' controller instance.
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.Sql
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web

Namespace DAL

#Region "Table Controller"
<DataObject()>
Public Class PerfilController
    Dim thisSchemaLoad As New Perfil()
    Dim strUserName As String = String.Empty

    ''' <summary>
    ''' Takes the name from the web request's user inside ASP.NET, otherwise from the thread
    ''' principal. A non-empty name is cached for this instance's life, while an empty one is looked
    ''' up again on every access.
    ''' </summary>
    Protected ReadOnly Property UserName() As String
        Get
            If strUserName.Length = 0 Then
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

    <DataObjectMethod(DataObjectMethodType.Select, True)>
    Public Function FetchAll() As PerfilCollection
        Dim coll As New PerfilCollection()
        Dim qry As New Query(Perfil.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)>
    Public Function FetchByID(Pk_Perfil As Object) As PerfilCollection
        ' An unknown key yields an empty collection, not Nothing, so callers test the count.
        Dim coll As PerfilCollection = New PerfilCollection().Where("PK_Perfil", Pk_Perfil).Load()
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)>
    Public Function FetchByQuery(qry As Query) As PerfilCollection
        Dim coll As New PerfilCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, True)>
    Public Function Delete(Pk_Perfil As Object) As Boolean
        ' True only when exactly one row is reported affected; an unknown key reports 0 and gives
        ' False.
        Return (Perfil.Delete(Pk_Perfil) = 1)
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, False)>
    Public Function Destroy(Pk_Perfil As Object) As Boolean
        Return (Perfil.Destroy(Pk_Perfil) = 1)
    End Function

	
	
    <DataObjectMethod(DataObjectMethodType.Insert, True)>
    Public Sub Insert(Designacao As String)
	
        Dim item As New Perfil()
		
        item.Designacao = Designacao
		

        item.Save(UserName)

    End Sub
	
	
    <DataObjectMethod(DataObjectMethodType.Update, True)>
    Public Sub Update(Pk_Perfil As Int32, Designacao As String)
	
        Dim item As New Perfil()
		
        ' Marking the fresh object as old and loaded makes Save update the row carrying Pk_Perfil
        ' instead of inserting a new one.
        item.MarkOld()
        item.IsLoaded = True
		
        item.Pk_Perfil = Pk_Perfil
		
        item.Designacao = Designacao
		
        item.Save(UserName)

    End Sub
	
End Class
#End Region
End Namespace
