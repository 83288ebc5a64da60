' Data-bound create, read, update and delete entry point for Dre rows, which carry a key and a
' Descricao text. Reads return a DreCollection. Inserts and updates fill a Dre entity and Save it
' with the cached user name. Deletes pass a key to Dre's shared methods and report whether the
' result was exactly 1.
Imports SubSonic

Namespace DAL
<System.ComponentModel.DataObject()> _
Public Class DreController
    Private thisSchemaLoad As New Dre()
    Private strUserName As String = String.Empty
    ''' <summary>
    ''' Uses the web request's user when an HttpContext exists, otherwise the thread principal. A
    ''' non-empty result is kept for the life of this instance.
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
    Public Function FetchAll() As DreCollection
        Dim coll As New DreCollection()
        Dim qry As New Query(Dre.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(ByVal Pk_Dre As Object) As DreCollection
        ' Filters on column PK_DRE; an unknown key gives an empty collection.
        Dim coll As DreCollection = New DreCollection().Where("PK_DRE", Pk_Dre).Load()
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As DreCollection
        Dim coll As New DreCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_Dre As Object) As Boolean
        ' True only for a result of exactly 1.
        Return (Dre.Delete(Pk_Dre) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_Dre As Object) As Boolean
        Return (Dre.Destroy(Pk_Dre) = 1)
    End Function


    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Descricao As String)
        ' Only Descricao is set; the key is left for Save's insert to produce.
        Dim item As New Dre()

        item.Descricao = Descricao

        item.Save(UserName)
    End Sub

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_Dre As Integer, ByVal Descricao As String)
        Dim item As New Dre()
        ' MarkOld plus IsLoaded make Save update the row with key Pk_Dre instead of inserting.
        ' Besides the key, Descricao is the only value set.
        item.MarkOld()
        item.IsLoaded = True

        item.Pk_Dre = Pk_Dre

        item.Descricao = Descricao
        item.Save(UserName)
    End Sub


End Class
End Namespace
