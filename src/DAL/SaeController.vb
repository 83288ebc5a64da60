' Gives data source controls select, delete, insert and update over Sae records, which hold a key
' and a description. Reads go through SubSonic queries into a SaeCollection. Writes build a Sae,
' set its description, and key it as well when updating, then save under the cached user name.
Imports SubSonic
Namespace DAL
''' <summary>
''' Controller class for Sae
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class SaeController
        ' Preload our schema..
        Dim thisSchemaLoad As Sae = New Sae()
        ''' <summary>
        ''' Starts empty and holds the user name once UserName has found a non-empty one.
        ''' </summary>
        Private strUserName As String = String.Empty
        ''' <summary>
        ''' INTERNAL USE ONLY--DO NOT USE IN CODE!
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                ' The HTTP request's user is used when there is a request, otherwise the thread
                ' principal. An empty result is looked up again on later reads.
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
        Public Function FetchAll() As SaeCollection
            Dim coll As New SaeCollection()
            ' An unconditioned schema query, so every Sae row is loaded.
            Dim qry As New Query(Sae.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchByID(ByVal Pk_Sae As Object) As SaeCollection
            ' The filter names the column as PK_SAE; that string, not the property name, must
            ' match the column. A missing key gives an empty collection.
            Dim coll As SaeCollection = new SaeCollection().Where("PK_SAE", Pk_Sae).Load()
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(ByVal qry As Query) As SaeCollection
            Dim coll As New SaeCollection()
            ' Reads every row of the caller's query and closes the reader.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_Sae As Object) As Boolean
            ' True only for exactly one affected row.
            Return (ActiveRecord(Of Sae).Delete(Pk_Sae) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_Sae As Object) As Boolean
            ' The same one-row test, on the non-default delete method.
            Return (ActiveRecord(Of Sae).Destroy(Pk_Sae) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Descricao As String)
            ' Only the description is set, so Save inserts a row with no key assigned here.
            Dim item As New Sae()

            item.Descricao = Descricao

            item.Save(UserName)
        End Sub

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_Sae As Integer, ByVal Descricao As String)
            Dim item As New Sae()

            ' Marking the object old and loaded makes Save update the row with key Pk_Sae. The
            ' description is overwritten with the argument, even when it is empty.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_Sae = Pk_Sae

            item.Descricao = Descricao

            item.Save(UserName)
        End Sub
End Class
End Namespace
