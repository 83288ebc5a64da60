' Exposes DistritosMISI rows to data-bound pages. Reads load a DistritosMISICollection, writes
' fill a DistritosMISI entity and Save it with the cached user name, and deletes go through the
' entity's shared methods by key.
Imports SubSonic

Namespace DAL
<System.ComponentModel.DataObject()> _
Public Class DistritosMISIController
    ''' <summary>
    ''' Constructing the entity runs its schema build and provider registration, so the schema is
    ''' ready as soon as the controller exists.
    ''' </summary>
    Private thisSchemaLoad As New DistritosMISI()
    Private strUserName As String = String.Empty
    ''' <summary>
    ''' Cached per instance. An empty name is not kept and is looked up again on each read.
    ''' </summary>
    Protected ReadOnly Property UserName() As String
        Get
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


    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchAll() As DistritosMISICollection
        Dim coll As New DistritosMISICollection()
        ' Schema builds the table schema on first use if needed. The reader is closed after
        ' loading.
        Dim qry As New Query(DistritosMISI.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(ByVal Pk_DistritosMISI As Object) As DistritosMISICollection
        ' The key column name matches the schema's PK_DistritosMISI. A key with no row yields an
        ' empty collection.
        Dim coll As DistritosMISICollection = New DistritosMISICollection().Where("PK_DistritosMISI", Pk_DistritosMISI).Load()
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As DistritosMISICollection
        Dim coll As New DistritosMISICollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_DistritosMISI As Object) As Boolean
        ' True only when the entity method returns exactly 1.
        Return (DistritosMISI.Delete(Pk_DistritosMISI) = 1)
    End Function
    ''' <summary>
    ''' Not marked as the default, so designers bind deletes to Delete.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_DistritosMISI As Object) As Boolean
        Return (DistritosMISI.Destroy(Pk_DistritosMISI) = 1)
    End Function


    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal CodDist As String, ByVal Distrito As String, ByVal DistritoAscii As String, ByVal IDDordazo As Integer)
        Dim item As New DistritosMISI()

        item.CodDist = CodDist

        item.Distrito = Distrito

        item.DistritoAscii = DistritoAscii

        ' IDDordazo is an Integer here, so a null cannot be inserted; 0 is stored instead.
        item.IDDordazo = IDDordazo

        item.Save(UserName)
    End Sub

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_DistritosMISI As Integer, ByVal CodDist As String, ByVal Distrito As String, ByVal DistritoAscii As String, ByVal IDDordazo As Integer)
        Dim item As New DistritosMISI()
        ' Marks the new entity as an existing, loaded row, so Save issues an update for
        ' Pk_DistritosMISI. The row is not read first, so every column set here comes from the
        ' arguments.
        item.MarkOld()
        item.IsLoaded = True

        item.Pk_DistritosMISI = Pk_DistritosMISI

        item.CodDist = CodDist

        item.Distrito = Distrito

        item.DistritoAscii = DistritoAscii

        ' An Integer argument cannot carry null, so this update always writes a value into
        ' IDDordazo, 0 included.
        item.IDDordazo = IDDordazo
        item.Save(UserName)
    End Sub


End Class
End Namespace
