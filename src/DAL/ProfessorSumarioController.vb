' Exposes SubSonic-backed reads and writes of the ProfessorSumario table to data-bound pages and
' code. FetchAll, FetchByID and FetchByQuery each return a ProfessorSumarioCollection loaded from
' a reader. Delete and Destroy succeed only when exactly one row is affected. Insert and Update
' copy their eighteen column arguments, plus the key for Update, onto a new ProfessorSumario and
' save it under the cached UserName.
Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for GSPP.ProfessorSumario
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ProfessorSumarioController
        ' Preload our schema..
        Dim thisSchemaLoad As New ProfessorSumario
        ''' <summary>
        ''' Holds the resolved name per controller instance; empty means not yet resolved or
        ''' resolved to an empty name.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Resolution runs whenever the cache is empty, so an anonymous identity with an
                ' empty Name is read again on each call; a non-empty name is never refreshed.
                If strUserName.Length = 0 Then
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        ' Used outside an ASP.NET request, where HttpContext.Current is Nothing.
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                    Return strUserName
                Else
                    Return strUserName
                End If

            End Get
        End Property
#Region "Select Queries"
    ''' <summary>
    ''' Returns a ProfessorSumarioCollection object with all the records in the GSPP.ProfessorSumario table
    ''' </summary>
		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)>  _
    Public Function FetchAll() As ProfessorSumarioCollection
        Dim coll As New ProfessorSumarioCollection

        ' With no filter on the schema query, the whole table is read.
        Dim qry As New Query(ProfessorSumario.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    ''' <summary>
    ''' Returns a ProfessorSumarioCollection object with the records of the GSPP.ProfessorSumario table that match the given key
    ''' </summary>
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_ProfessorSumario As Object) As ProfessorSumarioCollection
        ' Filters the string-named column PK_ProfessorSumario by the given key. Zero matches
        ' return an empty collection, so check Count before indexing.
        Dim coll As ProfessorSumarioCollection = New ProfessorSumarioCollection().Where("PK_ProfessorSumario", Pk_ProfessorSumario).Load()
        Return coll
    End Function
    ''' <summary>
    ''' Returns a ProfessorSumarioCollection object with the records returned by the given query
    ''' </summary>
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As ProfessorSumarioCollection
        Dim coll As New ProfessorSumarioCollection
        ' Runs the caller's query unchanged and closes its reader after loading.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function

#End Region

#Region "Delete Methods"
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
   Public Function Delete(ByVal Pk_ProfessorSumario As Object) As Boolean
        ' Example: deleting key 12 when that row exists returns 1, giving True; when it does not,
        ' the call returns 0, giving False.
        Return (ActiveRecord(Of ProfessorSumario).Delete(Pk_ProfessorSumario) = 1)
    End Function
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
   Public Function Destroy(ByVal Pk_ProfessorSumario As Object) As Boolean
        ' Same rule as Delete but calls Destroy, and is not the default delete.
        Return (ActiveRecord(Of ProfessorSumario).Destroy(Pk_ProfessorSumario) = 1)
    End Function
#End Region

#Region "Insert Methods"
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_Professor As Integer, ByVal DataSumario As Date, ByVal Fk_TempoLectivo As Integer, ByVal Fk_Turma As Integer, ByVal Fk_OfertaTurno As Integer, ByVal Fk_Disciplina As Integer, ByVal NumeroSumario As Integer, ByVal DescricaoSumario As String, ByVal DataGravacao As Date, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String, ByVal Fk_DistribuicaoModulo As Integer, ByVal HoraInicio As String, ByVal HoraFim As String, ByVal SumarioAulasConjuntas As String, ByVal TipoSumario As Integer)
        ' A new, unmarked entity, so Save performs an insert with no key assigned.
        Dim item As New ProfessorSumario

        item.Fk_Professor = Fk_Professor

        item.DataSumario = DataSumario

        item.Fk_TempoLectivo = Fk_TempoLectivo

        item.Fk_Turma = Fk_Turma

        item.Fk_OfertaTurno = Fk_OfertaTurno

        item.Fk_Disciplina = Fk_Disciplina

        item.NumeroSumario = NumeroSumario

        item.DescricaoSumario = DescricaoSumario

        ' DataGravacao is a separate Date argument stored as passed, apart from the CreatedOn and
        ' ModifiedOn audit dates.
        item.DataGravacao = DataGravacao

        item.CreatedOn = CreatedOn

        item.CreatedBy = CreatedBy

        item.ModifiedOn = ModifiedOn

        item.ModifiedBy = ModifiedBy

        item.Fk_DistribuicaoModulo = Fk_DistribuicaoModulo

        item.HoraInicio = HoraInicio

        item.HoraFim = HoraFim

        item.SumarioAulasConjuntas = SumarioAulasConjuntas

        item.TipoSumario = TipoSumario

        item.Save(UserName)
    End Sub
#End Region

#Region "Update Methods"
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_ProfessorSumario As Integer, ByVal Fk_Professor As Integer, ByVal DataSumario As Date, ByVal Fk_TempoLectivo As Integer, ByVal Fk_Turma As Integer, ByVal Fk_OfertaTurno As Integer, ByVal Fk_Disciplina As Integer, ByVal NumeroSumario As Integer, ByVal DescricaoSumario As String, ByVal DataGravacao As Date, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String, ByVal Fk_DistribuicaoModulo As Integer, ByVal HoraInicio As String, ByVal HoraFim As String, ByVal SumarioAulasConjuntas As String, ByVal TipoSumario As Integer)
        Dim item As New ProfessorSumario
        ' Without MarkOld and IsLoaded = True, Save would treat this freshly built object as new
        ' and insert another row rather than update the one keyed by Pk_ProfessorSumario.
        item.MarkOld()
        item.IsLoaded = True

        ' Every one of the eighteen other columns is overwritten, so a caller changing only
        ' DescricaoSumario must still pass the current values of the rest.
        item.Pk_ProfessorSumario = Pk_ProfessorSumario

        item.Fk_Professor = Fk_Professor

        item.DataSumario = DataSumario

        item.Fk_TempoLectivo = Fk_TempoLectivo

        item.Fk_Turma = Fk_Turma

        item.Fk_OfertaTurno = Fk_OfertaTurno

        item.Fk_Disciplina = Fk_Disciplina

        item.NumeroSumario = NumeroSumario

        item.DescricaoSumario = DescricaoSumario

        item.DataGravacao = DataGravacao

        item.CreatedOn = CreatedOn

        item.CreatedBy = CreatedBy

        item.ModifiedOn = ModifiedOn

        item.ModifiedBy = ModifiedBy

        item.Fk_DistribuicaoModulo = Fk_DistribuicaoModulo

        item.HoraInicio = HoraInicio

        item.HoraFim = HoraFim

        item.SumarioAulasConjuntas = SumarioAulasConjuntas

        item.TipoSumario = TipoSumario

        ' Save gets the cached UserName, resolved on first use.
        item.Save(UserName)
    End Sub
#End Region

End Class
End Namespace
