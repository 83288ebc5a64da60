' Lets an ObjectDataSource read and change AvaliacaoQualitativa rows, each holding Tipo, Descricao
' and Fk_Escola under a key, through SubSonic. Fetch methods return an
' AvaliacaoQualitativaCollection loaded from a Query or a key filter, and the reader is closed
' after use. Insert and Update build a new entity from their arguments and call Save with the
' caller's identity, cached by UserName. Update marks that entity as already stored first, which
' is what turns the Save into an update.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

    ''' <summary>
    ''' Binding tools find this class through DataObject. Each method's attribute states its
    ''' operation and whether it is that operation's default.
    ''' </summary>
    <DataObject()> _
    Public Class AvaliacaoQualitativaController
        ' Preload our schema..
        Private thisSchemaLoad As AvaliacaoQualitativa = New AvaliacaoQualitativa()
        ''' <summary>
        ''' Caches the name used by Save. An empty value means it has not yet been resolved.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Only a non-empty name is kept, so anonymous callers trigger the lookup on every
                ' access.
                If strUserName.Length = 0 Then
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                End If
                Return strUserName
            End Get
        End Property

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchAll() As AvaliacaoQualitativaCollection
            Dim coll As AvaliacaoQualitativaCollection = New AvaliacaoQualitativaCollection()
            Dim qry As Query = New Query(AvaliacaoQualitativa.Schema)
            ' Reads all rows and closes the reader once loading is finished.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByID(Pk_AvaliacaoQualitativa As Object) As AvaliacaoQualitativaCollection
            ' Filters on PK_AvaliacaoQualitativa. No match leaves an empty collection.
            Dim coll As AvaliacaoQualitativaCollection = New AvaliacaoQualitativaCollection().Where("PK_AvaliacaoQualitativa", Pk_AvaliacaoQualitativa).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(qry As Query) As AvaliacaoQualitativaCollection
            Dim coll As AvaliacaoQualitativaCollection = New AvaliacaoQualitativaCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_AvaliacaoQualitativa As Object) As Boolean
            ' The reported count must equal 1 for True. For example, a count of 0 from a missing
            ' key returns False.
            Return (ActiveRecord(Of AvaliacaoQualitativa).Delete(Pk_AvaliacaoQualitativa) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_AvaliacaoQualitativa As Object) As Boolean
            Return (ActiveRecord(Of AvaliacaoQualitativa).Destroy(Pk_AvaliacaoQualitativa) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(Tipo As Integer, Descricao As String, Fk_Escola As Integer)
            Dim item As AvaliacaoQualitativa = New AvaliacaoQualitativa()

            item.Tipo = Tipo
            item.Descricao = Descricao
            item.Fk_Escola = Fk_Escola

            ' Save inserts because the entity is new. No key is given or returned.
            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(Pk_AvaliacaoQualitativa As Integer, Tipo As Integer, Descricao As String, Fk_Escola As Integer)
            Dim item As AvaliacaoQualitativa = New AvaliacaoQualitativa()

            ' Without MarkOld, Save would insert a fresh row instead of updating
            ' Pk_AvaliacaoQualitativa.
            item.MarkOld()
            item.IsLoaded = True

            ' Tipo, Descricao and Fk_Escola are all overwritten, so callers must pass the current
            ' values for any field they keep.
            item.Pk_AvaliacaoQualitativa = Pk_AvaliacaoQualitativa
            item.Tipo = Tipo
            item.Descricao = Descricao
            item.Fk_Escola = Fk_Escola

            item.Save(UserName)
        End Sub
    End Class

End Namespace
