' Exposes SubSonic create, read, update and delete operations on FicheiroAtasDCProfissional
' records in a form an ObjectDataSource can bind to, as marked by the DataObject attributes.
' Creating a controller also constructs one throwaway record, which builds and registers the table
' schema before any query runs. Reads return collections loaded through SubSonic queries. Insert
' and Update fill a record from individual arguments and save it under a user name resolved once
' per controller.
Imports SubSonic
Imports System.ComponentModel

Namespace DALIMAGENS
''' <summary>
''' Controller class for FicheiroAtasDCProfissional
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class FicheiroAtasDCProfissionalController
    ' Preload our schema..
    Dim thisSchemaLoad As New FicheiroAtasDCProfissional()
    ''' <summary>
    ''' The first non-empty name is cached for the controller's lifetime, while an empty name is
    ''' resolved again on every call. The web request's user is preferred, with the thread principal
    ''' as the fallback.
    ''' </summary>
    Private strUserName As String = String.Empty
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

#Region "CRUD Methods"
    ''' <summary>
    ''' Returns a FicheiroAtasDCProfissionalCollection from the DB
    ''' </summary>
    ''' <returns>A FicheiroAtasDCProfissionalCollection.</returns>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
	Public Function FetchAll() As FicheiroAtasDCProfissionalCollection
		Dim coll As FicheiroAtasDCProfissionalCollection = New FicheiroAtasDCProfissionalCollection()
		' The query has no constraints, so every row of the table is loaded; LoadAndCloseReader
		' closes the reader once the rows are read.
		Dim qry As Query = New Query(FicheiroAtasDCProfissional.Schema)
		coll.LoadAndCloseReader(qry.ExecuteReader())
		Return coll
	End Function
    ''' <summary>
    ''' Returns a FicheiroAtasDCProfissional Single instance.
    ''' </summary>
    ''' <param name="Pk_FicheiroAtasDCProfissional"></param>
    ''' <returns>FicheiroAtasDCProfissional.</returns>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_FicheiroAtasDCProfissional As Object) As FicheiroAtasDCProfissionalCollection

        Dim obj As FicheiroAtasDCProfissionalCollection = New FicheiroAtasDCProfissionalCollection
        ' Returns a collection rather than a single record, and the collection is empty when no
        ' row has this key; the filter uses the database spelling PK_.
        obj = obj.Where("PK_FicheiroAtasDCProfissional", Pk_FicheiroAtasDCProfissional).Load

        Return obj

    End Function

    ''' <summary>
    ''' Gets a record from the DB.
    ''' </summary>
    ''' <param name="qry">The query.</param>
    ''' <returns>FicheiroAtasDCProfissionalCollection.</returns>
       <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As FicheiroAtasDCProfissionalCollection
        Dim coll As FicheiroAtasDCProfissionalCollection = New FicheiroAtasDCProfissionalCollection
        ' Runs the caller's query unchanged and closes the reader after loading the rows.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function

    ''' <summary>
    ''' Deletes a record in the DB.
    ''' </summary>
    ''' <returns>bool.</returns>
    ''' <param name="Pk_FicheiroAtasDCProfissional">Pk_FicheiroAtasDCProfissional.</param>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
	Public Function Delete(ByVal Pk_FicheiroAtasDCProfissional As Object) As Boolean
		' Returns True only when the shared call reports exactly one affected row; a key that
		' matches nothing gives False.
		Return FicheiroAtasDCProfissional.Delete(Pk_FicheiroAtasDCProfissional) = 1
	End Function

    ''' <summary>
    ''' Destroys a record in the DB.
    ''' </summary>
    ''' <returns>bool.</returns>
    ''' <param name="Pk_FicheiroAtasDCProfissional">Pk_FicheiroAtasDCProfissional.</param>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
	Public Function Destroy(ByVal Pk_FicheiroAtasDCProfissional As Object) As Boolean
		' Applies the same exactly-one-row test as Delete.
		Return FicheiroAtasDCProfissional.Destroy(Pk_FicheiroAtasDCProfissional) = 1
	End Function


    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_ActaDireccaoCurso As Integer, ByVal Assunto As String, ByVal NomeFicheiro As String, ByVal FicheiroAnexo As Byte(), ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim item As FicheiroAtasDCProfissional = New FicheiroAtasDCProfissional
        item.Fk_ActaDireccaoCurso = Fk_ActaDireccaoCurso
        item.Assunto = Assunto
        item.NomeFicheiro = NomeFicheiro
        item.FicheiroAnexo = FicheiroAnexo
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy

        ' Unlike the shared Insert on the record class, this takes the name from the cached
        ' UserName.
        item.Save(UserName)
    End Sub


    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
     Public Sub Update(ByVal Pk_FicheiroAtasDCProfissional As Integer, ByVal Fk_ActaDireccaoCurso As Integer, ByVal Assunto As String, ByVal NomeFicheiro As String, ByVal FicheiroAnexo As Byte(), ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim item As New FicheiroAtasDCProfissional()
        ' MarkOld and IsLoaded make Save issue an UPDATE keyed by the primary key instead of an
        ' INSERT; every column, including CreatedOn and CreatedBy, is replaced by the arguments.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_FicheiroAtasDCProfissional = Pk_FicheiroAtasDCProfissional
        item.Fk_ActaDireccaoCurso = Fk_ActaDireccaoCurso
        item.Assunto = Assunto
        item.NomeFicheiro = NomeFicheiro
        item.FicheiroAnexo = FicheiroAnexo
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy

        item.Save(UserName)
    End Sub
#End Region


End Class
End Namespace
