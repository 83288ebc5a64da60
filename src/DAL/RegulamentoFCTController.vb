' Offers data source controls select, delete, insert and update over RegulamentoFCT records.
' FetchAll, FetchByID and FetchByQuery differ only in the query they run before reading rows into
' a RegulamentoFCTCollection. Insert and Update copy the school key, clause, title, description
' and audit columns onto a new RegulamentoFCT and save it under the user name from UserName. For
' Update, the object must be marked old before saving so that Save updates the existing row.
Imports SubSonic
Namespace DAL
''' <summary>
''' Controller class for RegulamentoFCT
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class RegulamentoFCTController
        ' Preload our schema..
        Dim thisSchemaLoad As RegulamentoFCT = New RegulamentoFCT()
        ''' <summary>
        ''' Per-instance cache for UserName, so the identity is looked up at most once while it is
        ''' non-empty.
        ''' </summary>
        Private strUserName As String = String.Empty
        ''' <summary>
        ''' INTERNAL USE ONLY--DO NOT USE IN CODE!
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                ' Checks the cache first. When it is empty, the HTTP context's user wins over the
                ' thread principal, and the value is stored and returned.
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
        ''' The attribute lets a data source control list this method as its default select.
        ''' </summary>
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchAll() As RegulamentoFCTCollection
            Dim coll As New RegulamentoFCTCollection()
            Dim qry As New Query(RegulamentoFCT.Schema)
            ' The reader comes from an unconditioned Query over the schema, so every
            ' RegulamentoFCT row is loaded.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchByID(ByVal Pk_RegulamentoFCT As Object) As RegulamentoFCTCollection
            ' Filters on the key column with an equality match, giving at most the rows that have
            ' that key, or none.
            Dim coll As RegulamentoFCTCollection = new RegulamentoFCTCollection().Where("PK_RegulamentoFCT", Pk_RegulamentoFCT).Load()
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(ByVal qry As Query) As RegulamentoFCTCollection
            Dim coll As New RegulamentoFCTCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_RegulamentoFCT As Object) As Boolean
            ' The Boolean is True only when the call reports exactly one affected row.
            Return (ActiveRecord(Of RegulamentoFCT).Delete(Pk_RegulamentoFCT) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_RegulamentoFCT As Object) As Boolean
            ' Reports success the same way as Delete, but is not the default delete method for
            ' data source controls.
            Return (ActiveRecord(Of RegulamentoFCT).Destroy(Pk_RegulamentoFCT) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Escola As Integer, ByVal Clausula As String, ByVal Titulo As String, ByVal Descricao As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            ' A fresh object has no key. Save inserts it and records UserName as the user.
            Dim item As New RegulamentoFCT()

            item.Fk_Escola = Fk_Escola

            item.Clausula = Clausula

            item.Titulo = Titulo

            item.Descricao = Descricao

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_RegulamentoFCT As Integer, ByVal Fk_Escola As Integer, ByVal Clausula As String, ByVal Titulo As String, ByVal Descricao As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New RegulamentoFCT()

            ' Marks the object as existing, so Save updates rather than inserts. All eight data
            ' columns are then overwritten from the arguments, so none of them can be left out.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_RegulamentoFCT = Pk_RegulamentoFCT

            item.Fk_Escola = Fk_Escola

            item.Clausula = Clausula

            item.Titulo = Titulo

            item.Descricao = Descricao

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub
End Class
End Namespace
