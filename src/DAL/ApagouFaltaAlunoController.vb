' Maps the ApagouFaltaAluno table onto methods an ObjectDataSource can find by attribute: three
' selects, two deletes, an insert and an update. Each select returns an ApagouFaltaAlunoCollection
' loaded from a SubSonic Query or a column filter. The insert and the update build a new entity
' from positional arguments and persist it through Save, stamped with the caller's identity from
' the UserName property. The update depends on marking that new entity as already stored, so no
' read comes before the write.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

    ''' <summary>
    ''' Attributes on this class and its methods are what let an ObjectDataSource pick its default
    ''' select, insert, update and delete methods without configuration.
    ''' </summary>
    <DataObject()> _
    Public Class ApagouFaltaAlunoController
        ' Preload our schema..
        Private thisSchemaLoad As ApagouFaltaAluno = New ApagouFaltaAluno()
        ''' <summary>
        ''' Caches the resolved identity for the life of the controller instance.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The cache only holds a non-empty name, so an anonymous identity is looked up
                ' again on each access.
                If strUserName.Length = 0 Then
                    ' Inside a web request the HTTP user is used. Otherwise the name comes from
                    ' the current thread's principal.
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
        Public Function FetchAll() As ApagouFaltaAlunoCollection
            Dim coll As ApagouFaltaAlunoCollection = New ApagouFaltaAlunoCollection()
            Dim qry As Query = New Query(ApagouFaltaAluno.Schema)
            ' The whole table is read, with no filter or paging, and the reader is closed once the
            ' collection is filled.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByID(Pk_ApagouFaltaAluno As Object) As ApagouFaltaAlunoCollection
            ' Matches the key against the PK_ApagouFaltaAluno column. The result is still a
            ' collection, and it is empty when no row matches.
            Dim coll As ApagouFaltaAlunoCollection = New ApagouFaltaAlunoCollection().Where("PK_ApagouFaltaAluno", Pk_ApagouFaltaAluno).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(qry As Query) As ApagouFaltaAlunoCollection
            Dim coll As ApagouFaltaAlunoCollection = New ApagouFaltaAlunoCollection()
            ' The caller's Query decides the table and the filter. This method only runs it and
            ' closes the reader after loading.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_ApagouFaltaAluno As Object) As Boolean
            ' Compares the reported row count with 1. For example, a count of 0 for an unknown key
            ' returns False.
            Return (ActiveRecord(Of ApagouFaltaAluno).Delete(Pk_ApagouFaltaAluno) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_ApagouFaltaAluno As Object) As Boolean
            ' Same count check as Delete, but goes through ActiveRecord.Destroy. It is not the
            ' default delete for data binding.
            Return (ActiveRecord(Of ApagouFaltaAluno).Destroy(Pk_ApagouFaltaAluno) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(Fk_LinhaMatriculaFalta As Integer, Fk_TempoTipoFalta As Integer, Fk_TipoFalta As Integer, Tempo As Integer, Fk_LinhaMatricula As Integer, DataFalta As DateTime, TipoPrograma As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
            Dim item As ApagouFaltaAluno = New ApagouFaltaAluno()

            item.Fk_LinhaMatriculaFalta = Fk_LinhaMatriculaFalta
            item.Fk_TempoTipoFalta = Fk_TempoTipoFalta
            item.Fk_TipoFalta = Fk_TipoFalta
            item.Tempo = Tempo
            item.Fk_LinhaMatricula = Fk_LinhaMatricula
            item.DataFalta = DataFalta
            item.TipoPrograma = TipoPrograma
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy

            ' Saving an unmarked new entity inserts a row. The eleven values supplied are all that
            ' this method writes.
            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(Pk_ApagouFaltaAluno As Integer, Fk_LinhaMatriculaFalta As Integer, Fk_TempoTipoFalta As Integer, Fk_TipoFalta As Integer, Tempo As Integer, Fk_LinhaMatricula As Integer, DataFalta As DateTime, TipoPrograma As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
            Dim item As ApagouFaltaAluno = New ApagouFaltaAluno()

            ' MarkOld together with IsLoaded makes the unread entity look like a stored row, so
            ' Save sends an UPDATE for Pk_ApagouFaltaAluno.
            item.MarkOld()
            item.IsLoaded = True

            ' All eleven non-key columns take the argument values. A caller that omits the current
            ' CreatedOn or CreatedBy replaces them with whatever it does pass.
            item.Pk_ApagouFaltaAluno = Pk_ApagouFaltaAluno
            item.Fk_LinhaMatriculaFalta = Fk_LinhaMatriculaFalta
            item.Fk_TempoTipoFalta = Fk_TempoTipoFalta
            item.Fk_TipoFalta = Fk_TipoFalta
            item.Tempo = Tempo
            item.Fk_LinhaMatricula = Fk_LinhaMatricula
            item.DataFalta = DataFalta
            item.TipoPrograma = TipoPrograma
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub
    End Class

End Namespace
