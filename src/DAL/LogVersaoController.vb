' Data-source controller for LogVersao rows, marked as a DataObject so that designer-bound data
' sources can call its select, delete, insert and update methods. Creating a controller constructs
' a LogVersao, which builds and registers the table schema before any query is run. Reads load a
' LogVersaoCollection from a Query or a key filter; writes fill a LogVersao and save it under a
' user name that the controller caches.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic

Namespace DAL
    ''' <summary>
    ''' Controller class for D_LogVersao
    ''' </summary>
    <System.ComponentModel.DataObject()> _
    Public Class LogVersaoController
        ' Preload our schema..
        Dim thisSchemaLoad As LogVersao = New LogVersao()
        ''' <summary>
        ''' Cache for UserName; empty means it has not been resolved yet.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get

                ' The name is cached only once it is non-empty; an anonymous user with an empty
                ' name is looked up again on every call.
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


        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchAll() As LogVersaoCollection
            Dim coll As New LogVersaoCollection
            Dim qry As New Query(LogVersao.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader)
            Return coll
        End Function

        ''' <summary>
        ''' Returns a collection rather than one record; it is empty when no row has that key.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByID(Pk_LogVersao As Object) As LogVersaoCollection
            Dim coll As LogVersaoCollection = New LogVersaoCollection().Where("PK_LogVersao", Pk_LogVersao).Load
            Return coll
        End Function

        ''' <summary>
        ''' Runs whatever Query the caller built, for example one from LogVersao.CreateQuery, and
        ''' closes the reader after loading.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(ByVal qry As Query) As LogVersaoCollection
            Dim coll As New LogVersaoCollection
            coll.LoadAndCloseReader(qry.ExecuteReader)
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_LogVersao As Object) As Boolean
            ' True only when exactly one row was affected; zero rows, for example with an unknown
            ' key, gives False.
            Return (LogVersao.Delete(Pk_LogVersao) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_LogVersao As Object) As Boolean
            ' Same one-row check as Delete, but through LogVersao.Destroy.
            Return (LogVersao.Destroy(Pk_LogVersao) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(Fk_Escola As Integer, Dia As DateTime, Versao As String, LogURL As String, Erro As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, DeletedOn As DateTime, DeletedBy As String)
            Dim item As New LogVersao()

            item.Fk_Escola = Fk_Escola

            item.Dia = Dia

            item.Versao = Versao

            item.LogURL = LogURL

            item.Erro = Erro

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.DeletedOn = DeletedOn

            item.DeletedBy = DeletedBy



            ' The new record's primary key is assigned by the database during Save.
            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(Pk_LogVersao As Integer, Fk_Escola As Integer, Dia As DateTime, Versao As String, LogURL As String, Erro As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, DeletedOn As DateTime, DeletedBy As String)
            Dim item As New LogVersao()
            ' These two calls make a fresh object count as an existing, loaded record, so Save
            ' updates the row with the given key instead of inserting; every column is written
            ' from the arguments.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_LogVersao = Pk_LogVersao

            item.Fk_Escola = Fk_Escola

            item.Dia = Dia

            item.Versao = Versao

            item.LogURL = LogURL

            item.Erro = Erro

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.DeletedOn = DeletedOn

            item.DeletedBy = DeletedBy

            item.Save(UserName)
        End Sub
    End Class
End Namespace
