' Wraps EstatutoAlunoMesesBloqueado rows, each holding a school, a year, a month and a Bloqueado
' flag, in ObjectDataSource-ready methods. Fetch methods load rows into an
' EstatutoAlunoMesesBloqueadoCollection through SubSonic. Insert and Update copy their arguments
' onto a new record and save it under the current user name. Delete and Destroy report success
' only for a single affected row.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    <System.ComponentModel.DataObjectAttribute()> _
    Public Class EstatutoAlunoMesesBloqueadoController
        ' Preload our schema..
        Dim thisSchemaLoad As EstatutoAlunoMesesBloqueado = New EstatutoAlunoMesesBloqueado()
        ''' <summary>
        ''' Caches the user name; an empty value means it still has to be resolved.
        ''' </summary>
        Private strUserName As String = String.Empty

        ''' <summary>
        ''' Uses the request user when an HttpContext exists and the thread principal otherwise. An
        ''' empty result is not cached, so it is retried on each read.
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
        ''' There is no filter on the Query, so the whole table is read into the collection, and the
        ''' reader is then closed.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EstatutoAlunoMesesBloqueadoCollection
            Dim coll As EstatutoAlunoMesesBloqueadoCollection = New EstatutoAlunoMesesBloqueadoCollection()
            Dim qry As Query = New Query(EstatutoAlunoMesesBloqueado.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Filters by the key column, which is named in text; when nothing matches, the collection
        ''' is left empty.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_EstatutoAlunoMesesBloqueados As Object) As EstatutoAlunoMesesBloqueadoCollection
            Dim coll As EstatutoAlunoMesesBloqueadoCollection = New EstatutoAlunoMesesBloqueadoCollection().Where("PK_EstatutoAlunoMesesBloqueados", Pk_EstatutoAlunoMesesBloqueados).Load()
            Return coll
        End Function

        ''' <summary>
        ''' Runs the caller's query as given and closes its reader after loading.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As EstatutoAlunoMesesBloqueadoCollection
            Dim coll As EstatutoAlunoMesesBloqueadoCollection = New EstatutoAlunoMesesBloqueadoCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Compares the affected-row count with 1, so 0 rows, as for an unknown key, returns False.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_EstatutoAlunoMesesBloqueados As Object) As Boolean
            Return (EstatutoAlunoMesesBloqueado.Delete(Pk_EstatutoAlunoMesesBloqueados) = 1)
        End Function


        ''' <summary>
        ''' Uses the same count test as Delete; the False flag keeps Delete as the default delete
        ''' for data sources.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_EstatutoAlunoMesesBloqueados As Object) As Boolean
            Return (EstatutoAlunoMesesBloqueado.Destroy(Pk_EstatutoAlunoMesesBloqueados) = 1)
        End Function


        ''' <summary>
        ''' Nothing here checks the range of Mes or AnoLetivo: any integers passed in are saved as a
        ''' new row.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Escola As Integer, ByVal AnoLetivo As Integer, ByVal Mes As Integer, ByVal Bloqueado As Boolean, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As EstatutoAlunoMesesBloqueado = New EstatutoAlunoMesesBloqueado()

            item.Fk_Escola = Fk_Escola

            item.AnoLetivo = AnoLetivo

            item.Mes = Mes

            item.Bloqueado = Bloqueado

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy


            item.Save(UserName)
        End Sub

        <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_EstatutoAlunoMesesBloqueados As Integer, ByVal Fk_Escola As Integer, ByVal AnoLetivo As Integer, ByVal Mes As Integer, ByVal Bloqueado As Boolean, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As EstatutoAlunoMesesBloqueado = New EstatutoAlunoMesesBloqueado()

            ' Marking the new object old makes Save update the row with the key below instead of
            ' inserting one. The stored row is not read first, so all fields come from the
            ' arguments.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_EstatutoAlunoMesesBloqueados = Pk_EstatutoAlunoMesesBloqueados

            item.Fk_Escola = Fk_Escola

            item.AnoLetivo = AnoLetivo

            item.Mes = Mes

            item.Bloqueado = Bloqueado

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub
    End Class
End Namespace
