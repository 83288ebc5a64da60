' Exposes the HorarioData table to data-bound controls through SubSonic. Reads load collections
' from a query reader, and deletes act on the PK_HorarioDatas key through ActiveRecord. Insert and
' Update copy all their arguments into a fresh record and call Save with UserName, which is
' resolved once from the request or thread principal and cached per instance.
Namespace DAL
<System.ComponentModel.DataObject()> _
Public Class HorarioDataController
    ' Preload the schema...
    Dim thisSchemaLoad As HorarioData = New HorarioData()
    Dim strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' The cache is filled on first use only. An empty result leaves it empty, so the
            ' principal is read again next time.
            If strUserName.Length = 0 Then
                ' HttpContext.Current is Nothing outside an ASP.NET request, which sends the
                ' lookup to the thread principal instead.
                If System.Web.HttpContext.Current IsNot Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
            End If
            Return strUserName
        End Get
    End Property
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchAll() As HorarioDataCollection
        Dim coll As New HorarioDataCollection()
        Dim qry As New SubSonic.Query(HorarioData.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(Pk_HorarioDatas As Object) As HorarioDataCollection
        ' The key column is named in a string, so it must match the schema; a key with no row
        ' yields an empty collection.
        Dim coll As HorarioDataCollection = New HorarioDataCollection().Where("PK_HorarioDatas", Pk_HorarioDatas).Load()
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As SubSonic.Query) As HorarioDataCollection
        Dim coll As New HorarioDataCollection()
        ' Rows come from whatever query the caller supplies; the reader is closed after loading.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(Pk_HorarioDatas As Object) As Boolean
        ' True only for exactly one affected row. For example, a count of 0 for an unknown key
        ' returns False.
        Return (SubSonic.ActiveRecord(Of HorarioData).Delete(Pk_HorarioDatas) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(Pk_HorarioDatas As Object) As Boolean
        Return (SubSonic.ActiveRecord(Of HorarioData).Destroy(Pk_HorarioDatas) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(Data As DateTime, TempoLectivo As Integer, Fk_OfertaTurno As Integer, Fk_Sala As Integer, Fk_Turma As Integer, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, Fk_OfertaCurricular As Integer, Fk_DoProfessor_Unused As Integer)
        Dim item As New HorarioData()
        item.Data = Data
        item.TempoLectivo = TempoLectivo
        item.Fk_OfertaTurno = Fk_OfertaTurno
        item.Fk_Sala = Fk_Sala
        item.Fk_Turma = Fk_Turma
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        item.Fk_OfertaCurricular = Fk_OfertaCurricular
        ' Fk_DoProfessor_Unused is still written, so inserts store whatever value the caller
        ' passes.
        item.Fk_DoProfessor_Unused = Fk_DoProfessor_Unused
        item.Save(UserName)
    End Sub
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(Pk_HorarioDatas As Integer, Data As DateTime, TempoLectivo As Integer, Fk_OfertaTurno As Integer, Fk_Sala As Integer, Fk_Turma As Integer, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, Fk_OfertaCurricular As Integer, Fk_DoProfessor_Unused As Integer)
        Dim item As New HorarioData()
        ' Marking the new object old and loaded makes Save update the row with Pk_HorarioDatas
        ' rather than insert. Since nothing is read first, all eleven other columns are
        ' overwritten with the arguments.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_HorarioDatas = Pk_HorarioDatas
        item.Data = Data
        item.TempoLectivo = TempoLectivo
        item.Fk_OfertaTurno = Fk_OfertaTurno
        item.Fk_Sala = Fk_Sala
        item.Fk_Turma = Fk_Turma
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        item.Fk_OfertaCurricular = Fk_OfertaCurricular
        item.Fk_DoProfessor_Unused = Fk_DoProfessor_Unused
        item.Save(UserName)
    End Sub
End Class
End Namespace
