' Exposes DocumentosSumariosProfissional to data-bound callers such as an ObjectDataSource,
' through methods tagged with DataObjectMethod for select, delete, insert and update. Each
' controller instance creates one throwaway entity so that the shared table schema is registered
' before any query runs. Reads build SubSonic queries and fill a
' DocumentosSumariosProfissionalCollection. Writes fill a fresh entity and save it under a user
' name that the controller resolves and caches.
Imports System.ComponentModel
Imports SubSonic

Namespace DALIMAGENS
    ''' <summary>
    ''' Controller class for DocumentosSumariosProfissional
    ''' </summary>
    <DataObject()> _
    Public Class DocumentosSumariosProfissionalController
        ' Preload our schema..
        Dim thisSchemaLoad As DocumentosSumariosProfissional = New DocumentosSumariosProfissional()
        ''' <summary>
        ''' Cache for UserName; an empty string means the name has not been resolved yet.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Resolves the name once and then reuses it. If the resolved name is itself empty,
                ' the lookup simply runs again on the next call. The web request user is preferred
                ' when an HTTP context exists, and the thread principal is used otherwise.
                If strUserName.Length = 0 Then
                    If System.Web.HttpContext.Current Is Nothing Then
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    Else
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    End If
                End If
                Return strUserName
            End Get
        End Property

#Region " CRUD Methods "
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As DocumentosSumariosProfissionalCollection
            Dim coll As DocumentosSumariosProfissionalCollection = New DocumentosSumariosProfissionalCollection()
            Dim qry As Query = New Query(DocumentosSumariosProfissional.Schema)
            ' LoadAndCloseReader fills the collection and closes the reader, so no reader stays
            ' open after return. With no filter this reads every row, each Documento blob
            ' included.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(Pk_DocumentoSumarioProfissional As Object) As DocumentosSumariosProfissionalCollection
            ' Filters on the key column by its database name; a key that matches nothing gives an
            ' empty collection.
            Dim coll As DocumentosSumariosProfissionalCollection = New DocumentosSumariosProfissionalCollection().Where("PK_DocumentoSumarioProfissional", Pk_DocumentoSumarioProfissional).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(qry As Query) As DocumentosSumariosProfissionalCollection
            Dim coll As DocumentosSumariosProfissionalCollection = New DocumentosSumariosProfissionalCollection()
            ' The caller builds the query, for example from
            ' DocumentosSumariosProfissional.CreateQuery(), and the reader is closed after
            ' loading.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_DocumentoSumarioProfissional As Object) As Boolean
            ' True only when exactly one row was affected; a missing key affects 0 rows and gives
            ' False.
            Return DocumentosSumariosProfissional.Delete(Pk_DocumentoSumarioProfissional) = 1
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_DocumentoSumarioProfissional As Object) As Boolean
            ' Same one-row rule as Delete, but through the entity's Destroy.
            Return DocumentosSumariosProfissional.Destroy(Pk_DocumentoSumarioProfissional) = 1
        End Function

        <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(Fk_Sumario As Int32, NomeFicheiro As String, Descricao As String, Documento As Byte(), CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, _
            ModifiedBy As String)
            ' The constructor marks the entity new, so Save inserts it and the database assigns
            ' the key.
            Dim item As DocumentosSumariosProfissional = New DocumentosSumariosProfissional()
            item.Fk_Sumario = Fk_Sumario
            item.NomeFicheiro = NomeFicheiro
            item.Descricao = Descricao
            item.Documento = Documento
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub

        <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
        Public Sub Update(Pk_DocumentoSumarioProfissional As Int32, Fk_Sumario As Int32, NomeFicheiro As String, Descricao As String, Documento As Byte(), CreatedOn As DateTime, _
            CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
            Dim item As DocumentosSumariosProfissional = New DocumentosSumariosProfissional()
            ' MarkOld and IsLoaded make Save treat this unloaded object as an existing row and
            ' update it by key. Nothing is read from the database, so every argument, CreatedOn
            ' and CreatedBy included, replaces the stored value.
            item.MarkOld()
            item.IsLoaded = True
            item.Pk_DocumentoSumarioProfissional = Pk_DocumentoSumarioProfissional
            item.Fk_Sumario = Fk_Sumario
            item.NomeFicheiro = NomeFicheiro
            item.Descricao = Descricao
            item.Documento = Documento
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub
#End Region
    End Class
End Namespace
