' Gives data-bound controls select, delete, insert and update access to UtilizadorEmPerfil rows,
' each holding an Fk_Utilizador and an Fk_Perfil pair. Every method creates and runs its own query
' or entity. The only state carried between calls is the user name cached by UserName, which each
' Save receives.
Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for UtilizadorEmPerfil
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class UtilizadorEmPerfilController
    
    Dim thisSchemaLoad As UtilizadorEmPerfil = New UtilizadorEmPerfil
    Dim strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' An empty cache triggers the lookup. Once a non-empty name has been read, it is
            ' reused for as long as this controller instance lives.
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
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As UtilizadorEmPerfilCollection
        Dim coll As UtilizadorEmPerfilCollection = New UtilizadorEmPerfilCollection()
        Dim qry As Query = New Query(UtilizadorEmPerfil.Schema)
        ' The reader is consumed and closed here, so the returned collection is already fully
        ' loaded.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_UtilizadorEmPerfil As Object) As UtilizadorEmPerfilCollection
        ' Returns a collection rather than a single item. It holds zero items when no row has the
        ' given key.
        Dim coll As UtilizadorEmPerfilCollection = (New UtilizadorEmPerfilCollection()).Where("PK_UtilizadorEmPerfil", Pk_UtilizadorEmPerfil).Load()
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As UtilizadorEmPerfilCollection
        ' The caller's query chooses the filters and ordering. This method only runs it and loads
        ' the rows into the collection.
        Dim coll As UtilizadorEmPerfilCollection = New UtilizadorEmPerfilCollection
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Overloads Function Delete(ByVal Pk_UtilizadorEmPerfil As Object) As Boolean
        ' True only when the delete reports exactly one affected row. A missing key gives 0 and
        ' therefore False.
        Return (UtilizadorEmPerfil.Delete(Pk_UtilizadorEmPerfil) = 1)
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Overloads Function Destroy(ByVal Pk_UtilizadorEmPerfil As Object) As Boolean
        Return (UtilizadorEmPerfil.Destroy(Pk_UtilizadorEmPerfil) = 1)
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Overloads Sub Insert(ByVal Fk_Utilizador As Integer, ByVal Fk_Perfil As Integer)
        Dim item As New UtilizadorEmPerfil()
        item.Fk_Utilizador = Fk_Utilizador
        ' The key is left unset, so Save performs an insert. No lookup for an existing user and
        ' profile pair is made before saving.
        item.Fk_Perfil = Fk_Perfil
        
        item.Save(UserName)
    End Sub
    
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Overloads Sub Update(ByVal Pk_UtilizadorEmPerfil As Integer, ByVal Fk_Utilizador As Integer, ByVal Fk_Perfil As Integer)
        Dim item As New UtilizadorEmPerfil()
        ' Marking the new object as old and loaded switches Save to an update of the row whose key
        ' is Pk_UtilizadorEmPerfil. Both foreign keys are overwritten with the supplied values.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_UtilizadorEmPerfil = Pk_UtilizadorEmPerfil
        item.Fk_Utilizador = Fk_Utilizador
        item.Fk_Perfil = Fk_Perfil
        
        item.Save(UserName)
    End Sub
    
End Class
End Namespace
