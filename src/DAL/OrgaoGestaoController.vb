Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for Inovar.OrgaoGestao
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class OrgaoGestaoController

    ' Preload our schema..
    Dim thisSchemaLoad As OrgaoGestao = New OrgaoGestao()
    ''' <summary>
    ''' Per-instance cache of the acting user's name; empty means it has not been read yet.
    ''' </summary>
    Private strUserName As String = String.Empty
    ''' <summary>
    ''' Gets the name of the user.
    ''' </summary>
    ''' <value>The name of the user.</value>
    Protected ReadOnly Property UserName() As String
        Get
            ' An empty name, as for an anonymous user, is never kept, so the lookup repeats on
            ' every access.
            If strUserName.Length = 0 Then
                ' Without a web request, the name comes from the thread principal.
                If System.Web.HttpContext.Current IsNot Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
            End If
            Return strUserName
        End Get
    End Property

#Region "CRUD Methods"

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As OrgaoGestaoCollection
        Dim coll As OrgaoGestaoCollection = New OrgaoGestaoCollection()
        Dim qry As Query = New Query(OrgaoGestao.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    ''' <param name="Pk_OrgaoGestao"> Parameter.</param>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_OrgaoGestao As Object) As OrgaoGestaoCollection
        ' Returns a collection that is empty when no row has this key.
        Dim coll As OrgaoGestaoCollection = New OrgaoGestaoCollection().Where("PK_OrgaoGestao", Pk_OrgaoGestao).Load()
        Return coll
    End Function

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    ''' <param name="qry"></param>
    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As OrgaoGestaoCollection
        Dim coll As OrgaoGestaoCollection = New OrgaoGestaoCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Deletes one object from the Inovar database.
    ''' </summary>
    ''' <param name="Pk_OrgaoGestao"> Parameter.</param>
    ''' <returns>True, if successful; False, if not.</returns>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_OrgaoGestao As Object) As Boolean
        ' True only when exactly one row was affected; an unknown key gives False.
        Return (ActiveRecord(Of OrgaoGestao).Delete(Pk_OrgaoGestao) = 1)
    End Function

    ''' <summary>
    ''' Destroys one object from the Inovar database.
    ''' </summary>
    ''' <param name="Pk_OrgaoGestao"> Parameter.</param>
    ''' <returns>True, if successful; False, if not.</returns>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_OrgaoGestao As Object) As Boolean
        ' Not the default delete for data-bound controls; Delete above is.
        Return (ActiveRecord(Of OrgaoGestao).Destroy(Pk_OrgaoGestao) = 1)
    End Function

    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Descricao As String, ByVal CodigoDAPP As Integer)
        Dim item As OrgaoGestao = New OrgaoGestao()
        item.Descricao = Descricao
        item.CodigoDAPP = CodigoDAPP

        ' The user name goes to Save so the change is recorded against that user.
        item.Save(UserName)
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_OrgaoGestao As Integer, ByVal Descricao As String, ByVal CodigoDAPP As Integer)
        Dim item As OrgaoGestao = New OrgaoGestao()

        ' Without this call, Save would insert a new row rather than update the existing one.
        item.MarkOld()
        item.IsLoaded = True
        ' The key selects the row. There is no read first, so Descricao and CodigoDAPP fully
        ' replace the stored values.
        item.Pk_OrgaoGestao = Pk_OrgaoGestao
        item.Descricao = Descricao
        item.CodigoDAPP = CodigoDAPP
        item.Save(UserName)
    End Sub

#End Region


End Class
End Namespace
