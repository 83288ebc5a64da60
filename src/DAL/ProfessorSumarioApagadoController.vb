' Provides SubSonic select, delete, insert and update operations on the ProfessorSumarioApagado
' table. Its rows record a Fk_Sumario key together with the lesson fields, the Fk_Utilizador,
' TipoUtilizador and EnderecoIP values, and audit columns. Reads fill a
' ProfessorSumarioApagadoCollection, and deletes return True only when one row is affected. Insert
' and Update build a fresh entity from their arguments and call Save with the lazily cached
' UserName.
Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for GSPP.ProfessorSumarioApagado
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ProfessorSumarioApagadoController
        ' Preload our schema..
        Dim thisSchemaLoad As New ProfessorSumarioApagado
        Private strUserName As String = String.Empty
        ''' <summary>
        ''' Looks up the acting user only while the cached name is empty: first from the current web
        ''' request's identity, otherwise from the thread principal. A non-empty result is then
        ''' reused by every later Save on this instance.
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' Checked first because HttpContext.Current exists only during an ASP.NET
                    ' request.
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
#Region "Select Queries"
    ''' <summary>
    ''' Returns a ProfessorSumarioApagadoCollection object with all the records in the GSPP.ProfessorSumarioApagado table
    ''' </summary>
		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)>  _
    Public Function FetchAll() As ProfessorSumarioApagadoCollection
        Dim coll As New ProfessorSumarioApagadoCollection

        ' Unfiltered schema query: all rows, or an empty collection for an empty table.
        Dim qry As New Query(ProfessorSumarioApagado.Schema)
        ' Loads every row from the reader and closes it.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    ''' <summary>
    ''' Returns a ProfessorSumarioApagadoCollection object with the records of the GSPP.ProfessorSumarioApagado table that match the given key
    ''' </summary>
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_ProfessorSumarioApagado As Object) As ProfessorSumarioApagadoCollection
        ' Matches on the PK_ProfessorSumarioApagado column. The key is an Object, and no match
        ' gives an empty collection rather than Nothing.
        Dim coll As ProfessorSumarioApagadoCollection = New ProfessorSumarioApagadoCollection().Where("PK_ProfessorSumarioApagado", Pk_ProfessorSumarioApagado).Load()
        Return coll
    End Function
    ''' <summary>
    ''' Returns a ProfessorSumarioApagadoCollection object with the records returned by the given query
    ''' </summary>
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As ProfessorSumarioApagadoCollection
        Dim coll As New ProfessorSumarioApagadoCollection
        ' The query is run as given, so its filters and ordering are up to the caller.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function

#End Region

#Region "Delete Methods"
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
   Public Function Delete(ByVal Pk_ProfessorSumarioApagado As Object) As Boolean
        ' The comparison with 1 turns the affected-row count into success: one row is True, none
        ' is False.
        Return (ActiveRecord(Of ProfessorSumarioApagado).Delete(Pk_ProfessorSumarioApagado) = 1)
    End Function
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
   Public Function Destroy(ByVal Pk_ProfessorSumarioApagado As Object) As Boolean
        ' Destroy counterpart with the same test, offered as a non-default delete.
        Return (ActiveRecord(Of ProfessorSumarioApagado).Destroy(Pk_ProfessorSumarioApagado) = 1)
    End Function
#End Region

#Region "Insert Methods"
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_Sumario As Integer, ByVal Fk_Professor As Integer, ByVal DataSumario As Date, ByVal Fk_TempoLectivo As Integer, ByVal Fk_Turma As Integer, ByVal Fk_OfertaTurno As Integer, ByVal Fk_Disciplina As Integer, ByVal NumeroSumario As Integer, ByVal Descricao As String, ByVal Fk_DistribuicaoModulo As Integer, ByVal HoraInicio As String, ByVal HoraFim As String, ByVal Fk_Utilizador As Integer, ByVal TipoUtilizador As String, ByVal EnderecoIP As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
        ' Not marked old, so Save inserts it; the primary key is not set.
        Dim item As New ProfessorSumarioApagado

        item.Fk_Sumario = Fk_Sumario

        item.Fk_Professor = Fk_Professor

        item.DataSumario = DataSumario

        item.Fk_TempoLectivo = Fk_TempoLectivo

        item.Fk_Turma = Fk_Turma

        item.Fk_OfertaTurno = Fk_OfertaTurno

        item.Fk_Disciplina = Fk_Disciplina

        item.NumeroSumario = NumeroSumario

        item.Descricao = Descricao

        item.Fk_DistribuicaoModulo = Fk_DistribuicaoModulo

        item.HoraInicio = HoraInicio

        item.HoraFim = HoraFim

        item.Fk_Utilizador = Fk_Utilizador

        item.TipoUtilizador = TipoUtilizador

        ' EnderecoIP, TipoUtilizador and the hour fields are strings stored as given, with no
        ' format check here.
        item.EnderecoIP = EnderecoIP

        item.CreatedOn = CreatedOn

        item.CreatedBy = CreatedBy

        item.ModifiedOn = ModifiedOn

        item.ModifiedBy = ModifiedBy

        item.Save(UserName)
    End Sub
#End Region

#Region "Update Methods"
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_ProfessorSumarioApagado As Integer, ByVal Fk_Sumario As Integer, ByVal Fk_Professor As Integer, ByVal DataSumario As Date, ByVal Fk_TempoLectivo As Integer, ByVal Fk_Turma As Integer, ByVal Fk_OfertaTurno As Integer, ByVal Fk_Disciplina As Integer, ByVal NumeroSumario As Integer, ByVal Descricao As String, ByVal Fk_DistribuicaoModulo As Integer, ByVal HoraInicio As String, ByVal HoraFim As String, ByVal Fk_Utilizador As Integer, ByVal TipoUtilizador As String, ByVal EnderecoIP As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
        Dim item As New ProfessorSumarioApagado
        ' MarkOld and IsLoaded = True make Save update the existing row instead of inserting,
        ' without loading it first.
        item.MarkOld()
        item.IsLoaded = True

        ' The key picks the row. All nineteen other columns are then written from the arguments,
        ' so columns meant to stay unchanged must be passed their current values.
        item.Pk_ProfessorSumarioApagado = Pk_ProfessorSumarioApagado

        item.Fk_Sumario = Fk_Sumario

        item.Fk_Professor = Fk_Professor

        item.DataSumario = DataSumario

        item.Fk_TempoLectivo = Fk_TempoLectivo

        item.Fk_Turma = Fk_Turma

        item.Fk_OfertaTurno = Fk_OfertaTurno

        item.Fk_Disciplina = Fk_Disciplina

        item.NumeroSumario = NumeroSumario

        item.Descricao = Descricao

        item.Fk_DistribuicaoModulo = Fk_DistribuicaoModulo

        item.HoraInicio = HoraInicio

        item.HoraFim = HoraFim

        item.Fk_Utilizador = Fk_Utilizador

        item.TipoUtilizador = TipoUtilizador

        item.EnderecoIP = EnderecoIP

        item.CreatedOn = CreatedOn

        item.CreatedBy = CreatedBy

        item.ModifiedOn = ModifiedOn

        item.ModifiedBy = ModifiedBy

        ' Save receives the cached UserName as the acting user.
        item.Save(UserName)
    End Sub
#End Region

End Class
End Namespace
