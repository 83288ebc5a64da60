' Wraps D_NacionalidadeFSE for ASP.NET data-source binding. Methods marked with
' DataObjectMethodType select, insert, update and delete rows. Selection returns
' NacionalidadeFSECollection objects, loaded from a SubSonic Query or from a filter on the key
' column. Insert and Update populate a new NacionalidadeFSE from their arguments and persist it
' with Save, passing the user name cached by UserName. Constructing the controller first builds
' one NacionalidadeFSE.
Imports System
Imports System.Data
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Controller class for D_NacionalidadeFSE table.
    ''' </summary>
    <System.ComponentModel.DataObject()> _
    Public Class NacionalidadeFSEController
        ' Preload our schema..
        Dim thisSchemaLoad As NacionalidadeFSE
        ''' <summary>
        ''' Cached user name. String.Empty is the "not resolved" marker tested by UserName.
        ''' </summary>
        Dim strUserName As String = String.Empty
        Public Sub New()
            thisSchemaLoad = New NacionalidadeFSE()
        End Sub

        Protected ReadOnly Property UserName() As String
            Get
                ' The first non-empty name found sticks for this instance. The HTTP context is
                ' checked before the thread principal, and an empty result is retried on later
                ' reads.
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

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As NacionalidadeFSECollection
            Dim coll As New NacionalidadeFSECollection()
            Dim qry As New Query(NacionalidadeFSE.Schema)
            ' No filter is added, so the collection receives all rows. The reader is closed by
            ' LoadAndCloseReader once the rows are copied.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_NacionalidadeFSE As Object) As NacionalidadeFSECollection
            ' Uses the literal column name "PK_NacionalidadeFSE". The result is a collection,
            ' empty when the key is not found.
            Dim coll As NacionalidadeFSECollection = New NacionalidadeFSECollection().Where("PK_NacionalidadeFSE", Pk_NacionalidadeFSE).Load()
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As NacionalidadeFSECollection
            Dim coll As New NacionalidadeFSECollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_NacionalidadeFSE As Object) As Boolean
            ' Success means the call reported exactly one affected row. Any other count, including
            ' zero for a missing key, is False.
            Return (NacionalidadeFSE.Delete(Pk_NacionalidadeFSE) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_NacionalidadeFSE As Object) As Boolean
            ' Registered as a non-default delete method, leaving Delete as the one a data source
            ' selects by default. The result is still True only for one affected row.
            Return (NacionalidadeFSE.Destroy(Pk_NacionalidadeFSE) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal CodigoFSE As String, ByVal Designacao As String, ByVal Fk_Misi As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            ' The primary key stays unset so the database generates it. CodigoFSE, Designacao,
            ' Fk_Misi and the four audit fields come straight from the caller.
            Dim item As New NacionalidadeFSE()

            item.CodigoFSE = CodigoFSE
            item.Designacao = Designacao
            item.Fk_Misi = Fk_Misi
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.Save(UserName)
        End Sub

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_NacionalidadeFSE As Integer, ByVal CodigoFSE As String, ByVal Designacao As String, ByVal Fk_Misi As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New NacionalidadeFSE()

            ' Without these calls Save would insert a new row. With them it updates the row
            ' identified by Pk_NacionalidadeFSE. Because the row is not loaded first, all fields
            ' assigned below, including CreatedOn and CreatedBy, replace the stored values.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_NacionalidadeFSE = Pk_NacionalidadeFSE
            item.CodigoFSE = CodigoFSE
            item.Designacao = Designacao
            item.Fk_Misi = Fk_Misi
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.Save(UserName)
        End Sub
    End Class
End Namespace
