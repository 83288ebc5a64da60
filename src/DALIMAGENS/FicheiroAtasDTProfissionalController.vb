' Exposes FicheiroAtasDTProfissional rows to ASP.NET ObjectDataSource controls through instance
' methods marked with DataObjectMethod for select, insert, update and delete. Selects fill a
' FicheiroAtasDTProfissionalCollection from a SubSonic query. Insert and update build a record
' from the arguments and save it under the caller's user name. The delete methods return True only
' when the record class reports exactly one row.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web


Namespace DALIMAGENS

    ''' <summary>
    ''' DataObject makes the class visible to data source designers; methods marked True are the
    ''' defaults offered for their operation.
    ''' </summary>
    <DataObject()> _
    Public Class FicheiroAtasDTProfissionalController

        ' Preload our schema..
        Dim thisSchemaLoad As New FicheiroAtasDTProfissional()
        ''' <summary>
        ''' Holds the resolved user name; an empty string means it has not been resolved yet.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Resolved on first read and then reused for the controller's lifetime. If the
                ' resolved name is itself empty, the lookup runs again on the next read.
                If strUserName.Length = 0 Then
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                End If
                Return strUserName
            End Get
        End Property

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As FicheiroAtasDTProfissionalCollection
            Dim coll As New FicheiroAtasDTProfissionalCollection()
            ' A Query with no conditions, so all rows of the table are loaded; LoadAndCloseReader
            ' closes the reader after filling the collection.
            Dim qry As New Query(FicheiroAtasDTProfissional.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_FicheiroAtasDTProfissional As Object) As FicheiroAtasDTProfissionalCollection
            ' Filters on the primary key column by its database name, so the returned collection
            ' holds at most one record.
            Dim coll As FicheiroAtasDTProfissionalCollection = New FicheiroAtasDTProfissionalCollection().Where("PK_FicheiroAtasDTProfissional", Pk_FicheiroAtasDTProfissional).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As FicheiroAtasDTProfissionalCollection
            ' The caller's Query runs as given, with whatever conditions it already carries.
            Dim coll As New FicheiroAtasDTProfissionalCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_FicheiroAtasDTProfissional As Object) As Boolean
            ' True only when exactly one row is reported, so a key that matches nothing returns
            ' False.
            Return (FicheiroAtasDTProfissional.Delete(Pk_FicheiroAtasDTProfissional) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_FicheiroAtasDTProfissional As Object) As Boolean
            ' Same single-row test as Delete, applied to the record class's Destroy.
            Return (FicheiroAtasDTProfissional.Destroy(Pk_FicheiroAtasDTProfissional) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_EquipaPedagogicaActas As Integer, ByVal Assunto As String, ByVal NomeFicheiro As String, ByVal FicheiroAnexo As Byte(), ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            ' A new record is marked new, so Save inserts and the key is left to the database.
            Dim item As FicheiroAtasDTProfissional = New FicheiroAtasDTProfissional()

            item.Fk_EquipaPedagogicaActas = Fk_EquipaPedagogicaActas
            item.Assunto = Assunto
            item.NomeFicheiro = NomeFicheiro
            item.FicheiroAnexo = FicheiroAnexo
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_FicheiroAtasDTProfissional As Integer, ByVal Fk_EquipaPedagogicaActas As Integer, ByVal Assunto As String, ByVal NomeFicheiro As String, ByVal FicheiroAnexo As Byte(), ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As FicheiroAtasDTProfissional = New FicheiroAtasDTProfissional()

            ' MarkOld and IsLoaded = True make Save treat the record as an existing, loaded row.
            ' Save then updates by the primary key assigned below instead of inserting, without
            ' reading the row first.
            item.MarkOld()
            item.IsLoaded = True


            item.Pk_FicheiroAtasDTProfissional = Pk_FicheiroAtasDTProfissional
            item.Fk_EquipaPedagogicaActas = Fk_EquipaPedagogicaActas
            item.Assunto = Assunto
            item.NomeFicheiro = NomeFicheiro
            item.FicheiroAnexo = FicheiroAnexo
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy

            ' Saved under UserName, which is resolved once for each controller instance.
            item.Save(UserName)
        End Sub

    End Class

End Namespace
