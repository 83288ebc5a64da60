' Exposes the D_ModuloDisciplina table to data-bound pages as a DataObject. Each public method
' carries a DataObjectMethodType, so a data source control can pick it for select, insert, update
' or delete. Reads either run a SubSonic Query or filter a collection, and return a
' ModuloDisciplinaCollection. Writes fill a fresh ModuloDisciplina and hand it to Save together
' with the name from UserName. The constructor builds one ModuloDisciplina before any method can
' run.
Imports System
Imports System.Data
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Controller class for D_ModuloDisciplina table.
    ''' </summary>
    <System.ComponentModel.DataObject()> _
    Public Class ModuloDisciplinaController
        ' Preload our schema..
        Dim thisSchemaLoad As ModuloDisciplina
        ''' <summary>
        ''' Per-instance cache of the acting user's name. An empty string means it has not been
        ''' resolved yet.
        ''' </summary>
        Dim strUserName As String = String.Empty
        Public Sub New()
            thisSchemaLoad = New ModuloDisciplina()
        End Sub

        Protected ReadOnly Property UserName() As String
            Get
                ' Only an empty cache triggers a lookup, so an identity whose name is itself empty
                ' is looked up again on every read. A web request's user wins; outside a request
                ' the thread principal is used.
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
        Public Function FetchAll() As ModuloDisciplinaCollection
            Dim coll As New ModuloDisciplinaCollection()
            Dim qry As New Query(ModuloDisciplina.Schema)
            ' LoadAndCloseReader fills the collection and closes the reader. The query has no
            ' conditions, so every row is returned, and an empty table gives an empty collection.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_ModuloDisciplina As Object) As ModuloDisciplinaCollection
            ' The column is named by the literal "PK_ModuloDisciplina", which must track the table
            ' if it is renamed. A key with no row yields an empty collection, not Nothing.
            Dim coll As ModuloDisciplinaCollection = New ModuloDisciplinaCollection().Where("PK_ModuloDisciplina", Pk_ModuloDisciplina).Load()
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As ModuloDisciplinaCollection
            Dim coll As New ModuloDisciplinaCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_ModuloDisciplina As Object) As Boolean
            ' Returns True only when the call reports exactly one affected row. A key that matches
            ' nothing gives False.
            Return (ModuloDisciplina.Delete(Pk_ModuloDisciplina) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_ModuloDisciplina As Object) As Boolean
            ' The attribute marks this method as non-default, so a data source choosing its delete
            ' method by default takes Delete instead. The same one-row rule decides the result.
            Return (ModuloDisciplina.Destroy(Pk_ModuloDisciplina) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_ModuloCurricular As Integer, ByVal Fk_MatrizCurricular As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            ' No key is assigned, so the database supplies it. CreatedOn, CreatedBy, ModifiedOn
            ' and ModifiedBy are stored as the caller passes them, and Save also receives
            ' UserName.
            Dim item As New ModuloDisciplina()

            item.Fk_ModuloCurricular = Fk_ModuloCurricular
            item.Fk_MatrizCurricular = Fk_MatrizCurricular
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.Save(UserName)
        End Sub

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_ModuloDisciplina As Integer, ByVal Fk_ModuloCurricular As Integer, ByVal Fk_MatrizCurricular As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New ModuloDisciplina()

            ' A freshly built item would be inserted by Save. Marking it old and loaded turns Save
            ' into an update of the row whose key is set below. The row is never read first, so
            ' every column assigned below is overwritten, and callers must pass the stored
            ' CreatedOn and CreatedBy to keep them.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_ModuloDisciplina = Pk_ModuloDisciplina
            item.Fk_ModuloCurricular = Fk_ModuloCurricular
            item.Fk_MatrizCurricular = Fk_MatrizCurricular
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.Save(UserName)
        End Sub
    End Class
End Namespace
