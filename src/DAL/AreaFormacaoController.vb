' Offers data-binding friendly access to the AreaFormacao table, whose rows carry
' Fk_SistemaEnsino, Designacao and CodigoME. Lookups return AreaFormacaoCollection objects filled
' from a data reader that is closed after loading. Inserts and updates build an AreaFormacao, set
' its three data columns and call Save with the user name that the UserName property resolves and
' caches. Deletes go through ActiveRecord by key and report whether exactly one row was counted.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

    ''' <summary>
    ''' The class is found by ObjectDataSource through DataObject. The attribute on each method
    ''' marks which one is the default for select, insert, update or delete.
    ''' </summary>
    <DataObject()> _
    Public Class AreaFormacaoController
        ' Preload our schema..
        Private thisSchemaLoad As AreaFormacao = New AreaFormacao()
        ''' <summary>
        ''' The field starts empty, which means the name has not been looked up yet.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The name is looked up only while the cache is empty. An empty identity name
                ' therefore keeps triggering the lookup.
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
        Public Function FetchAll() As AreaFormacaoCollection
            Dim coll As AreaFormacaoCollection = New AreaFormacaoCollection()
            Dim qry As Query = New Query(AreaFormacao.Schema)
            ' The reader is consumed and closed here, so the returned collection holds all rows of
            ' the table.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByID(Pk_AreaFormacao As Object) As AreaFormacaoCollection
            ' The filter is on PK_AreaFormacao, and no match leaves the collection empty.
            Dim coll As AreaFormacaoCollection = New AreaFormacaoCollection().Where("PK_AreaFormacao", Pk_AreaFormacao).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(qry As Query) As AreaFormacaoCollection
            Dim coll As AreaFormacaoCollection = New AreaFormacaoCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_AreaFormacao As Object) As Boolean
            ' True only for a reported count of exactly 1; 0 or any other count gives False.
            Return (ActiveRecord(Of AreaFormacao).Delete(Pk_AreaFormacao) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_AreaFormacao As Object) As Boolean
            Return (ActiveRecord(Of AreaFormacao).Destroy(Pk_AreaFormacao) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(Fk_SistemaEnsino As Integer, Designacao As String, CodigoME As String)
            Dim item As AreaFormacao = New AreaFormacao()

            item.Fk_SistemaEnsino = Fk_SistemaEnsino
            item.Designacao = Designacao
            item.CodigoME = CodigoME

            ' Save inserts because the entity was never marked as stored. The new key is not
            ' returned.
            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(Pk_AreaFormacao As Integer, Fk_SistemaEnsino As Integer, Designacao As String, CodigoME As String)
            Dim item As AreaFormacao = New AreaFormacao()

            ' Without MarkOld, Save would treat this entity as new and insert a duplicate instead
            ' of updating Pk_AreaFormacao.
            item.MarkOld()
            item.IsLoaded = True

            ' Fk_SistemaEnsino, Designacao and CodigoME are all replaced, so a caller changing one
            ' of them must pass the current values of the others.
            item.Pk_AreaFormacao = Pk_AreaFormacao
            item.Fk_SistemaEnsino = Fk_SistemaEnsino
            item.Designacao = Designacao
            item.CodigoME = CodigoME

            item.Save(UserName)
        End Sub
    End Class

End Namespace
