' Reads and writes EstatutoAlunoSumarioRecupera rows for ObjectDataSource binding; each row links
' several foreign keys such as Fk_Sumario and Fk_LinhaMatriculaFalta. Fetch methods produce an
' EstatutoAlunoSumarioRecuperaCollection through SubSonic. Insert saves a new record built from
' the arguments. Update marks a record as existing before saving, so it overwrites the row with
' the given key. Every write uses the user name from UserName.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    <System.ComponentModel.DataObjectAttribute()> _
    Public Class EstatutoAlunoSumarioRecuperaController
        ' Preload our schema..
        Dim thisSchemaLoad As EstatutoAlunoSumarioRecupera = New EstatutoAlunoSumarioRecupera()
        ''' <summary>
        ''' Stays blank until the first successful lookup in UserName.
        ''' </summary>
        Private strUserName As String = String.Empty

        ''' <summary>
        ''' Checks HttpContext first, so web requests use the logged-in user; code running without a
        ''' context falls back to the thread principal. A blank name is retried on the next read.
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
        ''' An unfiltered Query over the schema returns all rows; the reader is closed once they are
        ''' loaded.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EstatutoAlunoSumarioRecuperaCollection
            Dim coll As EstatutoAlunoSumarioRecuperaCollection = New EstatutoAlunoSumarioRecuperaCollection()
            Dim qry As Query = New Query(EstatutoAlunoSumarioRecupera.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Filters on the key column by its text name and returns an empty collection when nothing
        ''' matches.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_EstatutoAlunoSumarioRecupera As Object) As EstatutoAlunoSumarioRecuperaCollection
            Dim coll As EstatutoAlunoSumarioRecuperaCollection = New EstatutoAlunoSumarioRecuperaCollection().Where("PK_EstatutoAlunoSumarioRecupera", Pk_EstatutoAlunoSumarioRecupera).Load()
            Return coll
        End Function

        ''' <summary>
        ''' Runs a caller-built Query as is and closes its reader after filling the collection.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As EstatutoAlunoSumarioRecuperaCollection
            Dim coll As EstatutoAlunoSumarioRecuperaCollection = New EstatutoAlunoSumarioRecuperaCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Returns True only when the affected-row count is exactly 1.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_EstatutoAlunoSumarioRecupera As Object) As Boolean
            Return (EstatutoAlunoSumarioRecupera.Delete(Pk_EstatutoAlunoSumarioRecupera) = 1)
        End Function


        ''' <summary>
        ''' The Destroy counterpart of Delete, with the same one-row rule, marked non-default for
        ''' data-source design tools.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_EstatutoAlunoSumarioRecupera As Object) As Boolean
            Return (EstatutoAlunoSumarioRecupera.Destroy(Pk_EstatutoAlunoSumarioRecupera) = 1)
        End Function


        ''' <summary>
        ''' The foreign keys are stored as given; nothing here checks that the referenced rows exist
        ''' before Save inserts.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_MediaCorretiva As Integer, ByVal Fk_MedidaRecuperacao As Integer, ByVal Fk_Sumario As Integer, ByVal Fk_LinhaMatriculaFalta As Integer, ByVal Fk_TempoTipoFalta As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As EstatutoAlunoSumarioRecupera = New EstatutoAlunoSumarioRecupera()

            item.Fk_MediaCorretiva = Fk_MediaCorretiva

            item.Fk_MedidaRecuperacao = Fk_MedidaRecuperacao

            item.Fk_Sumario = Fk_Sumario

            item.Fk_LinhaMatriculaFalta = Fk_LinhaMatriculaFalta

            item.Fk_TempoTipoFalta = Fk_TempoTipoFalta

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy


            item.Save(UserName)
        End Sub

        <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_EstatutoAlunoSumarioRecupera As Integer, ByVal Fk_MediaCorretiva As Integer, ByVal Fk_MedidaRecuperacao As Integer, ByVal Fk_Sumario As Integer, ByVal Fk_LinhaMatriculaFalta As Integer, ByVal Fk_TempoTipoFalta As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As EstatutoAlunoSumarioRecupera = New EstatutoAlunoSumarioRecupera()

            ' MarkOld plus IsLoaded turn Save into an update of the row keyed below; without them,
            ' Save would insert instead.
            item.MarkOld()
            item.IsLoaded = True

            ' The stored row is never read, so every field, the audit fields included, comes from
            ' the arguments.
            item.Pk_EstatutoAlunoSumarioRecupera = Pk_EstatutoAlunoSumarioRecupera

            item.Fk_MediaCorretiva = Fk_MediaCorretiva

            item.Fk_MedidaRecuperacao = Fk_MedidaRecuperacao

            item.Fk_Sumario = Fk_Sumario

            item.Fk_LinhaMatriculaFalta = Fk_LinhaMatriculaFalta

            item.Fk_TempoTipoFalta = Fk_TempoTipoFalta

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub
    End Class
End Namespace
