' Exposes create, read, update and delete operations on DistribuicaoModulo rows to data-bound
' pages through the System.ComponentModel data-object attributes. Reads build a
' DistribuicaoModuloCollection from a SubSonic Query or a Where clause on the key column. Writes
' fill a new DistribuicaoModulo entity and call its Save with the name from UserName. Delete and
' Destroy pass a key to the entity's shared methods. The cached user name is the only state the
' methods share, so they can be called in any order.
Imports SubSonic

Namespace DAL
<System.ComponentModel.DataObject()> _
Public Class DistribuicaoModuloController
    Private thisSchemaLoad As New DistribuicaoModulo()
    Private strUserName As String = String.Empty
    ''' <summary>
    ''' Reads the current user once per controller instance: the web request's user when an
    ''' HttpContext exists, otherwise the thread principal. A non-empty name is cached in
    ''' strUserName. An empty name is looked up again on the next read, because the cache test is on
    ''' length zero.
    ''' </summary>
    Protected ReadOnly Property UserName() As String
        Get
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


    ''' <summary>
    ''' Flagged as a default Select method for designers. It builds an unfiltered query over the
    ''' whole table and loads every row, closing the reader once loading ends.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchAll() As DistribuicaoModuloCollection
        Dim coll As New DistribuicaoModuloCollection()
        Dim qry As New Query(DistribuicaoModulo.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(ByVal Pk_DistribuicaoModulo As Object) As DistribuicaoModuloCollection
        ' Filters on the key column by its name, PK_DistribuicaoModulo, and loads. When no row has
        ' that key, the result is an empty collection.
        Dim coll As DistribuicaoModuloCollection = New DistribuicaoModuloCollection().Where("PK_DistribuicaoModulo", Pk_DistribuicaoModulo).Load()
        Return coll
    End Function

    ''' <summary>
    ''' The caller builds the query, so filters and ordering come from outside. The reader is closed
    ''' after the rows are loaded.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As DistribuicaoModuloCollection
        Dim coll As New DistribuicaoModuloCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_DistribuicaoModulo As Object) As Boolean
        ' True only when the entity call returns exactly 1. Any other result, such as 0, gives
        ' False.
        Return (DistribuicaoModulo.Delete(Pk_DistribuicaoModulo) = 1)
    End Function
    ''' <summary>
    ''' Uses the same result rule as Delete. It is not marked as the default delete method, so
    ''' designers bind deletes to Delete.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_DistribuicaoModulo As Object) As Boolean
        Return (DistribuicaoModulo.Destroy(Pk_DistribuicaoModulo) = 1)
    End Function


    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_OfertaCurricular As Integer, ByVal Fk_ModuloCurricular As Integer, ByVal Ordem As Integer, ByVal Precedencia As Integer, ByVal Numero As Integer, ByVal CargaHoraria As Double, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal CargaHorariaTempos As Double)
        ' Every column, including the CreatedOn/CreatedBy and ModifiedOn/ModifiedBy values, is
        ' taken from the arguments. Save separately receives the cached user name.
        Dim item As New DistribuicaoModulo()

        item.Fk_OfertaCurricular = Fk_OfertaCurricular
            
        item.Fk_ModuloCurricular = Fk_ModuloCurricular
            
        item.Ordem = Ordem
            
        item.Precedencia = Precedencia
            
        item.Numero = Numero
            
        item.CargaHoraria = CargaHoraria
            
        item.CreatedOn = CreatedOn
            
        item.CreatedBy = CreatedBy
            
        item.ModifiedOn = ModifiedOn
            
        item.ModifiedBy = ModifiedBy
            
        item.CargaHorariaTempos = CargaHorariaTempos
        
        item.Save(UserName)
    End Sub

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_DistribuicaoModulo As Integer, ByVal Fk_OfertaCurricular As Integer, ByVal Fk_ModuloCurricular As Integer, ByVal Ordem As Integer, ByVal Precedencia As Integer, ByVal Numero As Integer, ByVal CargaHoraria As Double, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal CargaHorariaTempos As Double)
        Dim item As New DistribuicaoModulo()
        ' MarkOld and IsLoaded make a freshly built entity look like a loaded row, so Save writes
        ' an update for the given key instead of inserting. The current row is never read first,
        ' so the arguments are the only source for each column set here.
        item.MarkOld()
        item.IsLoaded = True
        
        ' The key chooses which row Save updates.
        item.Pk_DistribuicaoModulo = Pk_DistribuicaoModulo
        
        item.Fk_OfertaCurricular = Fk_OfertaCurricular
        
        item.Fk_ModuloCurricular = Fk_ModuloCurricular
        
        item.Ordem = Ordem
        
        item.Precedencia = Precedencia
        
        item.Numero = Numero
        
        item.CargaHoraria = CargaHoraria
        
        item.CreatedOn = CreatedOn
        
        item.CreatedBy = CreatedBy
        
        item.ModifiedOn = ModifiedOn
        
        item.ModifiedBy = ModifiedBy
        
        item.CargaHorariaTempos = CargaHorariaTempos
        item.Save(UserName)
    End Sub


End Class
End Namespace
