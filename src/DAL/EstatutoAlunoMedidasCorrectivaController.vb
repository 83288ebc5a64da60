' Gives ASP.NET data-bound controls select, insert, update and delete operations over
' EstatutoAlunoMedidasCorrectiva rows, marked with DataObject attributes so an ObjectDataSource
' can find them. Reads build a SubSonic query or filtered collection and load the rows into an
' EstatutoAlunoMedidasCorrectivaCollection. Writes fill a fresh record from the arguments and call
' Save with the name from UserName. Delete and Destroy pass the key to the record type and turn
' the affected-row count into a Boolean.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    <System.ComponentModel.DataObjectAttribute()> _
    Public Class EstatutoAlunoMedidasCorrectivaController
        ' Preload our schema..
        Dim thisSchemaLoad As EstatutoAlunoMedidasCorrectiva = New EstatutoAlunoMedidasCorrectiva()
        ''' <summary>
        ''' Stays empty until UserName resolves a name, so the empty string is the not-yet-resolved
        ''' marker.
        ''' </summary>
        Private strUserName As String = String.Empty

        ''' <summary>
        ''' The first non-empty name is kept for this instance's life. An empty name, as for an
        ''' anonymous user, is looked up again on every read. Outside a web request the thread
        ''' principal is used.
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
        ''' The Query has no conditions, so every row is loaded; LoadAndCloseReader closes the
        ''' reader after filling the collection.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EstatutoAlunoMedidasCorrectivaCollection
            Dim coll As EstatutoAlunoMedidasCorrectivaCollection = New EstatutoAlunoMedidasCorrectivaCollection()
            Dim qry As Query = New Query(EstatutoAlunoMedidasCorrectiva.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Returns a collection, which is empty when no row has this key. The key column is named
        ''' as text, so a column rename must be mirrored here.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_EstatutoAlunoMedidasCorrectivas As Object) As EstatutoAlunoMedidasCorrectivaCollection
            Dim coll As EstatutoAlunoMedidasCorrectivaCollection = New EstatutoAlunoMedidasCorrectivaCollection().Where("PK_EstatutoAlunoMedidasCorrectivas", Pk_EstatutoAlunoMedidasCorrectivas).Load()
            Return coll
        End Function

        ''' <summary>
        ''' Runs the caller's query without checking that it reads this table, and closes its reader
        ''' once the collection is loaded.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As EstatutoAlunoMedidasCorrectivaCollection
            Dim coll As EstatutoAlunoMedidasCorrectivaCollection = New EstatutoAlunoMedidasCorrectivaCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' True only when exactly one row was affected: a key with no row gives 0, and so False.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_EstatutoAlunoMedidasCorrectivas As Object) As Boolean
            Return (EstatutoAlunoMedidasCorrectiva.Delete(Pk_EstatutoAlunoMedidasCorrectivas) = 1)
        End Function


        ''' <summary>
        ''' Uses the same one-row test as Delete. It is marked as the non-default delete, so design
        ''' tools choosing a default delete method pick Delete.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_EstatutoAlunoMedidasCorrectivas As Object) As Boolean
            Return (EstatutoAlunoMedidasCorrectiva.Destroy(Pk_EstatutoAlunoMedidasCorrectivas) = 1)
        End Function


        ''' <summary>
        ''' A new record has no key and counts as unsaved, so Save inserts. The audit fields are
        ''' taken from the caller's arguments.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Matricula As Integer, ByVal Fk_MatrizCurricular As Integer, ByVal Data As DateTime, ByVal Modalidade As String, ByVal Avaliacao As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal FaltasJustificadasRecupera As Integer, ByVal FaltasInJustificadasRecupera As Integer)
            Dim item As EstatutoAlunoMedidasCorrectiva = New EstatutoAlunoMedidasCorrectiva()

            item.Fk_Matricula = Fk_Matricula

            item.Fk_MatrizCurricular = Fk_MatrizCurricular

            item.Data = Data

            item.Modalidade = Modalidade

            item.Avaliacao = Avaliacao

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.FaltasJustificadasRecupera = FaltasJustificadasRecupera

            item.FaltasInJustificadasRecupera = FaltasInJustificadasRecupera


            item.Save(UserName)
        End Sub

        <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_EstatutoAlunoMedidasCorrectivas As Integer, ByVal Fk_Matricula As Integer, ByVal Fk_MatrizCurricular As Integer, ByVal Data As DateTime, ByVal Modalidade As String, ByVal Avaliacao As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal FaltasJustificadasRecupera As Integer, ByVal FaltasInJustificadasRecupera As Integer)
            Dim item As EstatutoAlunoMedidasCorrectiva = New EstatutoAlunoMedidasCorrectiva()

            ' MarkOld and IsLoaded make Save update the row keyed below instead of inserting,
            ' without reading that row first, so all fields must be passed in.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_EstatutoAlunoMedidasCorrectivas = Pk_EstatutoAlunoMedidasCorrectivas

            item.Fk_Matricula = Fk_Matricula

            item.Fk_MatrizCurricular = Fk_MatrizCurricular

            item.Data = Data

            item.Modalidade = Modalidade

            item.Avaliacao = Avaliacao

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.FaltasJustificadasRecupera = FaltasJustificadasRecupera

            item.FaltasInJustificadasRecupera = FaltasInJustificadasRecupera

            item.Save(UserName)
        End Sub
    End Class
End Namespace
