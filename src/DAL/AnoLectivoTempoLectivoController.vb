' Gives an ASP.NET ObjectDataSource create, read, update and delete access to the
' AnoLectivoTempoLectivo table through SubSonic. Reads fill an AnoLectivoTempoLectivoCollection
' from a SubSonic Query or a Where filter. Writes build a fresh entity, copy every argument onto
' it and call Save with the current user's name. Deletes pass the key straight to ActiveRecord.
' The only state an instance keeps between calls is the cached user name.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

    ''' <summary>
    ''' DataObject lets design-time data source tools list this class. Each method's
    ''' DataObjectMethod attribute names its role and whether it is the default method for that
    ''' role.
    ''' </summary>
    <DataObject()> _
    Public Class AnoLectivoTempoLectivoController
        ' Preload our schema..
        Private thisSchemaLoad As AnoLectivoTempoLectivo = New AnoLectivoTempoLectivo()
        ''' <summary>
        ''' Empty means the name has not been resolved yet. Once it is set, every later Save on this
        ''' instance reuses it.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' If the resolved name is itself empty, as for an anonymous user, the field stays
                ' empty and the lookup runs again on the next call.
                If strUserName.Length = 0 Then
                    ' Outside a web request there is no HttpContext, so the thread principal
                    ' supplies the name instead, for example in a batch job or a test.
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
        Public Function FetchAll() As AnoLectivoTempoLectivoCollection
            Dim coll As AnoLectivoTempoLectivoCollection = New AnoLectivoTempoLectivoCollection()
            Dim qry As Query = New Query(AnoLectivoTempoLectivo.Schema)
            ' LoadAndCloseReader fills the collection and then closes the reader, so the
            ' connection is not left open after the call.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByID(Pk_AnoLectivoTempoLectivo As Object) As AnoLectivoTempoLectivoCollection
            ' Filters on the PK_AnoLectivoTempoLectivo column. A key that matches nothing gives
            ' back the new, empty collection rather than Nothing.
            Dim coll As AnoLectivoTempoLectivoCollection = New AnoLectivoTempoLectivoCollection().Where("PK_AnoLectivoTempoLectivo", Pk_AnoLectivoTempoLectivo).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(qry As Query) As AnoLectivoTempoLectivoCollection
            Dim coll As AnoLectivoTempoLectivoCollection = New AnoLectivoTempoLectivoCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_AnoLectivoTempoLectivo As Object) As Boolean
            ' Returns True only when the call reports exactly 1 row, so a key with no row (a count
            ' of 0) gives False.
            Return (ActiveRecord(Of AnoLectivoTempoLectivo).Delete(Pk_AnoLectivoTempoLectivo) = 1)
        End Function

        ''' <summary>
        ''' Marked False, so a bound data source calls Delete unless it is told to use this method.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_AnoLectivoTempoLectivo As Object) As Boolean
            Return (ActiveRecord(Of AnoLectivoTempoLectivo).Destroy(Pk_AnoLectivoTempoLectivo) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(Fk_AnoLectivo As Integer, Tempo As Integer, HoraInicio As String, HoraTermo As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
            Dim item As AnoLectivoTempoLectivo = New AnoLectivoTempoLectivo()

            item.Fk_AnoLectivo = Fk_AnoLectivo
            item.Tempo = Tempo
            item.HoraInicio = HoraInicio
            item.HoraTermo = HoraTermo
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy

            ' The entity is new and unmarked, so Save inserts a row. No key is passed in, and none
            ' is handed back to the caller.
            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(Pk_AnoLectivoTempoLectivo As Integer, Fk_AnoLectivo As Integer, Tempo As Integer, HoraInicio As String, HoraTermo As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
            Dim item As AnoLectivoTempoLectivo = New AnoLectivoTempoLectivo()

            ' MarkOld makes Save issue an UPDATE keyed on Pk_AnoLectivoTempoLectivo instead of an
            ' INSERT; without it, a second row would be added.
            item.MarkOld()
            item.IsLoaded = True

            ' Every column, CreatedOn and CreatedBy included, is overwritten from the arguments.
            ' Callers must pass the stored values for anything they do not mean to change.
            item.Pk_AnoLectivoTempoLectivo = Pk_AnoLectivoTempoLectivo
            item.Fk_AnoLectivo = Fk_AnoLectivo
            item.Tempo = Tempo
            item.HoraInicio = HoraInicio
            item.HoraTermo = HoraTermo
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub
    End Class

End Namespace
