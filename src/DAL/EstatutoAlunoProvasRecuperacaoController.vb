' Provides the ObjectDataSource-facing data operations for EstatutoAlunoProvasRecuperacao records
' through SubSonic. Selects return an EstatutoAlunoProvasRecuperacaoCollection filled from a
' reader that is closed afterwards. Insert and Update build a record from their arguments and
' persist it with Save, passing the name resolved by UserName. Delete and Destroy hand the key to
' the record type's static methods and check the row count.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    <System.ComponentModel.DataObjectAttribute()> _
    Public Class EstatutoAlunoProvasRecuperacaoController
        ' Preload our schema..
        Dim thisSchemaLoad As EstatutoAlunoProvasRecuperacao = New EstatutoAlunoProvasRecuperacao()
        ''' <summary>
        ''' Filled lazily by UserName and reused by every Save on this instance.
        ''' </summary>
        Private strUserName As String = String.Empty

        ''' <summary>
        ''' Whether an HttpContext exists decides the source: the request user in a web request, the
        ''' thread principal elsewhere. Only a non-empty name is kept.
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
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
        ''' <summary>
        ''' Loads the whole table, since a Query built from the schema alone carries no conditions.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EstatutoAlunoProvasRecuperacaoCollection
            Dim coll As EstatutoAlunoProvasRecuperacaoCollection = New EstatutoAlunoProvasRecuperacaoCollection()
            Dim qry As Query = New Query(EstatutoAlunoProvasRecuperacao.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' The key may be any Object the filter accepts; if no row matches, the result is an empty
        ''' collection.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_EstatutoAlunoProvasRecuperacao As Object) As EstatutoAlunoProvasRecuperacaoCollection
            Dim coll As EstatutoAlunoProvasRecuperacaoCollection = New EstatutoAlunoProvasRecuperacaoCollection().Where("PK_EstatutoAlunoProvasRecuperacao", Pk_EstatutoAlunoProvasRecuperacao).Load()
            Return coll
        End Function

        ''' <summary>
        ''' Lets callers pass a prebuilt Query. Its result is loaded here and the reader closed,
        ''' with no check that the query targets this table.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As EstatutoAlunoProvasRecuperacaoCollection
            Dim coll As EstatutoAlunoProvasRecuperacaoCollection = New EstatutoAlunoProvasRecuperacaoCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Success means exactly one row was affected, so a missing key returns False.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_EstatutoAlunoProvasRecuperacao As Object) As Boolean
            Return (EstatutoAlunoProvasRecuperacao.Delete(Pk_EstatutoAlunoProvasRecuperacao) = 1)
        End Function


        ''' <summary>
        ''' Calls the record type's Destroy with the same one-row test. It is flagged as
        ''' non-default, so design tools pick Delete.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_EstatutoAlunoProvasRecuperacao As Object) As Boolean
            Return (EstatutoAlunoProvasRecuperacao.Destroy(Pk_EstatutoAlunoProvasRecuperacao) = 1)
        End Function


        ''' <summary>
        ''' Starts from a new record, so Save inserts; the key is not set here.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Matricula As Integer, ByVal Fk_MatrizCurricular As Integer, ByVal Data As DateTime, ByVal Modalidade As String, ByVal Avaliacao As String, ByVal FaltasJustificadasRecupera As Integer, ByVal FaltasInJustificadasRecupera As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As EstatutoAlunoProvasRecuperacao = New EstatutoAlunoProvasRecuperacao()

            item.Fk_Matricula = Fk_Matricula

            item.Fk_MatrizCurricular = Fk_MatrizCurricular

            item.Data = Data

            item.Modalidade = Modalidade

            item.Avaliacao = Avaliacao

            item.FaltasJustificadasRecupera = FaltasJustificadasRecupera

            item.FaltasInJustificadasRecupera = FaltasInJustificadasRecupera

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy


            ' Save receives the current user's name, not the CreatedBy or ModifiedBy arguments.
            item.Save(UserName)
        End Sub

        <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_EstatutoAlunoProvasRecuperacao As Integer, ByVal Fk_Matricula As Integer, ByVal Fk_MatrizCurricular As Integer, ByVal Data As DateTime, ByVal Modalidade As String, ByVal Avaliacao As String, ByVal FaltasJustificadasRecupera As Integer, ByVal FaltasInJustificadasRecupera As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As EstatutoAlunoProvasRecuperacao = New EstatutoAlunoProvasRecuperacao()

            ' Without MarkOld and IsLoaded, Save would treat this fresh object as new and insert a
            ' row instead of updating one.
            item.MarkOld()
            item.IsLoaded = True

            ' The key picks the row to update. Because that row is not read first, the other
            ' fields come only from the arguments.
            item.Pk_EstatutoAlunoProvasRecuperacao = Pk_EstatutoAlunoProvasRecuperacao

            item.Fk_Matricula = Fk_Matricula

            item.Fk_MatrizCurricular = Fk_MatrizCurricular

            item.Data = Data

            item.Modalidade = Modalidade

            item.Avaliacao = Avaliacao

            item.FaltasJustificadasRecupera = FaltasJustificadasRecupera

            item.FaltasInJustificadasRecupera = FaltasInJustificadasRecupera

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub
    End Class
End Namespace
