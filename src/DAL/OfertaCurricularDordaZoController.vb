Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for Inovar.OfertaCurricularDordaZo
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class OfertaCurricularDordaZoController

    ' Preload our schema..
    Dim thisSchemaLoad As OfertaCurricularDordaZo = New OfertaCurricularDordaZo()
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
            ' An empty name, as for an anonymous user, is never cached and is looked up again each
            ' time.
            If strUserName.Length = 0 Then
                ' Outside a web request, the thread principal supplies the name.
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
    Public Function FetchAll() As OfertaCurricularDordaZoCollection
        Dim coll As OfertaCurricularDordaZoCollection = New OfertaCurricularDordaZoCollection()
        Dim qry As Query = New Query(OfertaCurricularDordaZo.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    ''' <param name="Pk_OfertaCurricularDordazo"> Parameter.</param>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_OfertaCurricularDordazo As Object) As OfertaCurricularDordaZoCollection
        ' The column name is a plain string checked only at run time; it must match the table's
        ' key column exactly as written. An unmatched key gives an empty collection.
        Dim coll As OfertaCurricularDordaZoCollection = New OfertaCurricularDordaZoCollection().Where("PK_OfertaCurricularDordazo", Pk_OfertaCurricularDordazo).Load()
        Return coll
    End Function

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    ''' <param name="qry"></param>
    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As OfertaCurricularDordaZoCollection
        Dim coll As OfertaCurricularDordaZoCollection = New OfertaCurricularDordaZoCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Deletes one object from the Inovar database.
    ''' </summary>
    ''' <param name="Pk_OfertaCurricularDordazo"> Parameter.</param>
    ''' <returns>True, if successful; False, if not.</returns>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_OfertaCurricularDordazo As Object) As Boolean
        ' Succeeds only when exactly one row was affected; a key that matches nothing returns
        ' False.
        Return (ActiveRecord(Of OfertaCurricularDordaZo).Delete(Pk_OfertaCurricularDordazo) = 1)
    End Function

    ''' <summary>
    ''' Destroys one object from the Inovar database.
    ''' </summary>
    ''' <param name="Pk_OfertaCurricularDordazo"> Parameter.</param>
    ''' <returns>True, if successful; False, if not.</returns>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_OfertaCurricularDordazo As Object) As Boolean
        ' Data-bound controls call Delete by default, not this method.
        Return (ActiveRecord(Of OfertaCurricularDordaZo).Destroy(Pk_OfertaCurricularDordazo) = 1)
    End Function

    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Id_CursoDordaZo As Integer, ByVal AnoInicial As Integer, ByVal TurmaAno1 As Integer, ByVal TurmaAno2 As Integer, ByVal TurmaAno3 As Integer)
        Dim item As OfertaCurricularDordaZo = New OfertaCurricularDordaZo()
        item.Id_CursoDordaZo = Id_CursoDordaZo
        item.AnoInicial = AnoInicial
        item.TurmaAno1 = TurmaAno1
        item.TurmaAno2 = TurmaAno2
        item.TurmaAno3 = TurmaAno3

        ' Save receives the user name so the change is recorded against that user.
        item.Save(UserName)
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_OfertaCurricularDordazo As Integer, ByVal Id_CursoDordaZo As Integer, ByVal AnoInicial As Integer, ByVal TurmaAno1 As Integer, ByVal TurmaAno2 As Integer, ByVal TurmaAno3 As Integer)
        Dim item As OfertaCurricularDordaZo = New OfertaCurricularDordaZo()

        ' Marks the object as an existing row, so Save updates rather than inserts.
        item.MarkOld()
        item.IsLoaded = True
        ' The key chooses the row. No read happens beforehand, so all five values below overwrite
        ' what is stored.
        item.Pk_OfertaCurricularDordazo = Pk_OfertaCurricularDordazo
        item.Id_CursoDordaZo = Id_CursoDordaZo
        item.AnoInicial = AnoInicial
        item.TurmaAno1 = TurmaAno1
        item.TurmaAno2 = TurmaAno2
        item.TurmaAno3 = TurmaAno3
        item.Save(UserName)
    End Sub

#End Region


End Class
End Namespace
