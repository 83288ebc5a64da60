Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for Inovar.NivelEnsino
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class NivelEnsinoController

    ' Preload our schema..
    Dim thisSchemaLoad As NivelEnsino = New NivelEnsino()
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
            ' An empty name, such as an anonymous user's, never counts as cached, so it is looked
            ' up again on every access.
            If strUserName.Length = 0 Then
                ' Outside a web request, the thread principal supplies the name instead.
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
    Public Function FetchAll() As NivelEnsinoCollection
        Dim coll As NivelEnsinoCollection = New NivelEnsinoCollection()
        Dim qry As Query = New Query(NivelEnsino.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    ''' <param name="Pk_NivelEnsino"> Parameter.</param>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_NivelEnsino As Object) As NivelEnsinoCollection
        ' Returns a collection, empty when no row has this key, rather than a single record.
        Dim coll As NivelEnsinoCollection = New NivelEnsinoCollection().Where("PK_NivelEnsino", Pk_NivelEnsino).Load()
        Return coll
    End Function

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    ''' <param name="qry"></param>
    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As NivelEnsinoCollection
        Dim coll As NivelEnsinoCollection = New NivelEnsinoCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Deletes one object from the Inovar database.
    ''' </summary>
    ''' <param name="Pk_NivelEnsino"> Parameter.</param>
    ''' <returns>True, if successful; False, if not.</returns>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_NivelEnsino As Object) As Boolean
        ' True only when exactly one row was affected; an unknown key gives False.
        Return (ActiveRecord(Of NivelEnsino).Delete(Pk_NivelEnsino) = 1)
    End Function

    ''' <summary>
    ''' Destroys one object from the Inovar database.
    ''' </summary>
    ''' <param name="Pk_NivelEnsino"> Parameter.</param>
    ''' <returns>True, if successful; False, if not.</returns>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_NivelEnsino As Object) As Boolean
        ' Not the default delete for data-bound controls; Delete above is.
        Return (ActiveRecord(Of NivelEnsino).Destroy(Pk_NivelEnsino) = 1)
    End Function

    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Designacao As String, ByVal Abreviatura As String, ByVal Tipo As String, ByVal Ordem As Integer)
        Dim item As NivelEnsino = New NivelEnsino()
        item.Designacao = Designacao
        item.Abreviatura = Abreviatura
        item.Tipo = Tipo
        item.Ordem = Ordem

        ' The user name goes to Save so the change is recorded against that user.
        item.Save(UserName)
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_NivelEnsino As Integer, ByVal Designacao As String, ByVal Abreviatura As String, ByVal Tipo As String, ByVal Ordem As Integer)
        Dim item As NivelEnsino = New NivelEnsino()

        ' Marks the new object as an existing row so that Save updates rather than inserts.
        item.MarkOld()
        item.IsLoaded = True
        ' The key picks the row. No read happens first, so the row takes exactly the values set
        ' below.
        item.Pk_NivelEnsino = Pk_NivelEnsino
        item.Designacao = Designacao
        item.Abreviatura = Abreviatura
        item.Tipo = Tipo
        item.Ordem = Ordem
        item.Save(UserName)
    End Sub

#End Region


End Class
End Namespace
