Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for Inovar.OfertaCurricular
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class OfertaCurricularController

    ' Preload our schema..
    Dim thisSchemaLoad As OfertaCurricular = New OfertaCurricular()
    ''' <summary>
    ''' Per-instance cache of the acting user's name; empty means it has not been read yet.
    ''' </summary>
    Private strUserName As String = String.Empty
    ''' <summary>
    ''' Gets the name of the user.
    ''' </summary>
    ''' <value>The name of the user.</value>
    Protected ReadOnly Property UserName() As String
        Get
            ' An empty name, as for an anonymous user, is never cached and is fetched again each
            ' time.
            If strUserName.Length = 0 Then
                ' Outside a web request, the thread principal gives the name.
                If System.Web.HttpContext.Current IsNot Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
            End If
            Return strUserName
        End Get
    End Property

#Region "CRUD Methods"

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As OfertaCurricularCollection
        Dim coll As OfertaCurricularCollection = New OfertaCurricularCollection()
        Dim qry As Query = New Query(OfertaCurricular.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    ''' <param name="Pk_OfertaCurricular"> Parameter.</param>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_OfertaCurricular As Object) As OfertaCurricularCollection
        ' Yields a collection that is empty when the key matches no row.
        Dim coll As OfertaCurricularCollection = New OfertaCurricularCollection().Where("PK_OfertaCurricular", Pk_OfertaCurricular).Load()
        Return coll
    End Function

    ''' <summary>
    ''' Returns a  object.
    ''' </summary>
    ''' <param name="qry"></param>
    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As OfertaCurricularCollection
        Dim coll As OfertaCurricularCollection = New OfertaCurricularCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Deletes one object from the Inovar database.
    ''' </summary>
    ''' <param name="Pk_OfertaCurricular"> Parameter.</param>
    ''' <returns>True, if successful; False, if not.</returns>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_OfertaCurricular As Object) As Boolean
        ' Succeeds only when exactly one row was affected; an unknown key returns False.
        Return (ActiveRecord(Of OfertaCurricular).Delete(Pk_OfertaCurricular) = 1)
    End Function

    ''' <summary>
    ''' Destroys one object from the Inovar database.
    ''' </summary>
    ''' <param name="Pk_OfertaCurricular"> Parameter.</param>
    ''' <returns>True, if successful; False, if not.</returns>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_OfertaCurricular As Object) As Boolean
        ' Data-bound controls use Delete by default, not this method.
        Return (ActiveRecord(Of OfertaCurricular).Destroy(Pk_OfertaCurricular) = 1)
    End Function

    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_DistribuicaoCurricular As Integer, ByVal CargaHoraria As Double, ByVal Ordem As Integer, ByVal NumMaximoFaltas As Integer, ByVal Fk_Turma As Integer, ByVal Fk_Escola As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal NumMaxFaltInjustificadas As Integer)
        Dim item As OfertaCurricular = New OfertaCurricular()
        item.Fk_DistribuicaoCurricular = Fk_DistribuicaoCurricular
        item.CargaHoraria = CargaHoraria
        item.Ordem = Ordem
        item.NumMaximoFaltas = NumMaximoFaltas
        item.Fk_Turma = Fk_Turma
        item.Fk_Escola = Fk_Escola
        ' The audit values come from the caller here, while Save separately receives the current
        ' user name.
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        item.NumMaxFaltInjustificadas = NumMaxFaltInjustificadas

        ' Save receives the acting user's name in addition to the CreatedBy and ModifiedBy
        ' arguments.
        item.Save(UserName)
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_OfertaCurricular As Integer, ByVal Fk_DistribuicaoCurricular As Integer, ByVal CargaHoraria As Double, ByVal Ordem As Integer, ByVal NumMaximoFaltas As Integer, ByVal Fk_Turma As Integer, ByVal Fk_Escola As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal NumMaxFaltInjustificadas As Integer)
        Dim item As OfertaCurricular = New OfertaCurricular()

        ' Makes Save issue an update for an existing row instead of inserting a new one.
        item.MarkOld()
        item.IsLoaded = True
        ' The key picks the row, and nothing is read first.
        item.Pk_OfertaCurricular = Pk_OfertaCurricular
        item.Fk_DistribuicaoCurricular = Fk_DistribuicaoCurricular
        item.CargaHoraria = CargaHoraria
        item.Ordem = Ordem
        item.NumMaximoFaltas = NumMaximoFaltas
        item.Fk_Turma = Fk_Turma
        item.Fk_Escola = Fk_Escola
        ' CreatedOn and CreatedBy are written like any other column, so the caller must pass the
        ' stored values to keep them.
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        item.NumMaxFaltInjustificadas = NumMaxFaltInjustificadas
        item.Save(UserName)
    End Sub

#End Region


End Class
End Namespace
