Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for Inovar.OfertaTurno
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class OfertaTurnoController

    ' Preload our schema..
    Dim thisSchemaLoad As OfertaTurno = New OfertaTurno()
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
            ' An empty name, as for an anonymous user, is looked up again on each access because
            ' it is never kept.
            If strUserName.Length = 0 Then
                ' When there is no web request, the thread principal provides the name.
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
    Public Function FetchAll() As OfertaTurnoCollection
        Dim coll As OfertaTurnoCollection = New OfertaTurnoCollection()
        Dim qry As Query = New Query(OfertaTurno.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    ''' <param name="Pk_OfertaTurno"> Parameter.</param>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_OfertaTurno As Object) As OfertaTurnoCollection
        ' Returns a collection that is empty when no row has this key.
        Dim coll As OfertaTurnoCollection = New OfertaTurnoCollection().Where("PK_OfertaTurno", Pk_OfertaTurno).Load()
        Return coll
    End Function

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    ''' <param name="qry"></param>
    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As OfertaTurnoCollection
        Dim coll As OfertaTurnoCollection = New OfertaTurnoCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Deletes one object from the Inovar database.
    ''' </summary>
    ''' <param name="Pk_OfertaTurno"> Parameter.</param>
    ''' <returns>True, if successful; False, if not.</returns>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_OfertaTurno As Object) As Boolean
        ' True only if exactly one row was affected; a missing key yields False.
        Return (ActiveRecord(Of OfertaTurno).Delete(Pk_OfertaTurno) = 1)
    End Function

    ''' <summary>
    ''' Destroys one object from the Inovar database.
    ''' </summary>
    ''' <param name="Pk_OfertaTurno"> Parameter.</param>
    ''' <returns>True, if successful; False, if not.</returns>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_OfertaTurno As Object) As Boolean
        ' Data-bound controls call Delete by default, not this method.
        Return (ActiveRecord(Of OfertaTurno).Destroy(Pk_OfertaTurno) = 1)
    End Function

    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_OfertaCurricular As Integer, ByVal Numero As Integer)
        Dim item As OfertaTurno = New OfertaTurno()
        item.Fk_OfertaCurricular = Fk_OfertaCurricular
        item.Numero = Numero

        ' Save receives the user name so the change is recorded against that user.
        item.Save(UserName)
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_OfertaTurno As Integer, ByVal Fk_OfertaCurricular As Integer, ByVal Numero As Integer)
        Dim item As OfertaTurno = New OfertaTurno()

        ' Treats the new object as an existing row, so Save updates it instead of inserting.
        item.MarkOld()
        item.IsLoaded = True
        ' The key chooses the row. No prior read takes place, so the values set below fully
        ' replace the stored ones.
        item.Pk_OfertaTurno = Pk_OfertaTurno
        item.Fk_OfertaCurricular = Fk_OfertaCurricular
        item.Numero = Numero
        item.Save(UserName)
    End Sub

#End Region


End Class
End Namespace
