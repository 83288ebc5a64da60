' Exposes academic-year records as a data-object class whose attributes tell data-source binding
' which method serves select, insert, update and delete. Reads fill an AnoLectivoCollection from a
' whole-table query, a primary-key filter or a query the caller builds. Writes build an AnoLectivo
' in memory from every column value passed in, then call Save with the name resolved by UserName.
' That name is cached per controller instance after the first non-empty lookup.
Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for D_AnoLectivo
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class AnoLectivoController

    ' Preload our schema..
    Dim thisSchemaLoad As New AnoLectivo()
    ''' <summary>
    ''' Cache behind UserName; an empty string means the name has not been resolved yet.
    ''' </summary>
    Private strUserName As String = String.Empty
    ''' <summary>
    ''' Takes the acting user's name from the current web request when one exists, otherwise from
    ''' the thread's principal. A non-empty result is kept, so later calls on this instance return
    ''' it without looking again. An empty name is never cached and is looked up again on the next
    ''' call.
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
    ''' Runs an unfiltered query over the AnoLectivo schema, so every row of the table is loaded.
    ''' LoadAndCloseReader closes the reader once the collection is filled.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As AnoLectivoCollection
        Dim coll As New AnoLectivoCollection()
        Dim qry As New Query(AnoLectivo.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_AnoLectivo As Object) As AnoLectivoCollection
        ' Filters on the PK_AnoLectivo column. The result holds the one matching row, or is empty
        ' when no row has that key.
        Dim coll As AnoLectivoCollection = New AnoLectivoCollection().Where("PK_AnoLectivo", Pk_AnoLectivo).Load()
        Return coll
    End Function

    ''' <summary>
    ''' Filtering, ordering and paging all come from the query the caller passes in. This method
    ''' only runs it and closes the reader after loading.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As AnoLectivoCollection
        Dim coll As New AnoLectivoCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_AnoLectivo As Object) As Boolean
        ' Returns True only when exactly one row was affected. A key with no matching row gives 0
        ' and so False.
        Return (AnoLectivo.Delete(Pk_AnoLectivo) = 1)
    End Function

    ''' <summary>
    ''' Uses the same exactly-one-row rule as Delete but goes through AnoLectivo.Destroy. Its
    ''' attribute marks it as the non-default delete method.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_AnoLectivo As Object) As Boolean
        Return (AnoLectivo.Destroy(Pk_AnoLectivo) = 1)
    End Function

    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_Escola As Integer, ByVal Ano As Integer, ByVal AnoLectivoX As String, ByVal Activo As Boolean, ByVal PeriodoActivo As Integer, ByVal P1DataInicio As DateTime, ByVal P1DataFim As DateTime, ByVal P2DataInicio As DateTime, ByVal P2DataFim As DateTime, ByVal P3DataInicio As DateTime, ByVal P3DataFim As DateTime, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal NumMinutosTempoLetivo As Double, ByVal DisponivelParaConsulta As Boolean, ByVal PublicarNotas1P As Boolean, ByVal PublicarNotas2P As Boolean, ByVal PublicarNotas3P As Boolean, ByVal BloquearNotasPelaAssiduidade As Boolean, ByVal ValorMinimoAssiduidadeParaNotas As Double, ByVal ValorMaximoFaltasParaNotas As Double)
        ' A freshly constructed item counts as new, so Save inserts it. The audit columns receive
        ' whatever the caller passed.
        Dim item As New AnoLectivo()
        item.Fk_Escola = Fk_Escola
        item.Ano = Ano
        item.AnoLectivoX = AnoLectivoX
        item.Activo = Activo
        item.PeriodoActivo = PeriodoActivo
        item.P1DataInicio = P1DataInicio
        item.P1DataFim = P1DataFim
        item.P2DataInicio = P2DataInicio
        item.P2DataFim = P2DataFim
        item.P3DataInicio = P3DataInicio
        item.P3DataFim = P3DataFim
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        item.NumMinutosTempoLetivo = NumMinutosTempoLetivo
        item.DisponivelParaConsulta = DisponivelParaConsulta
        item.PublicarNotas1P = PublicarNotas1P
        item.PublicarNotas2P = PublicarNotas2P
        item.PublicarNotas3P = PublicarNotas3P
        item.BloquearNotasPelaAssiduidade = BloquearNotasPelaAssiduidade
        item.ValorMinimoAssiduidadeParaNotas = ValorMinimoAssiduidadeParaNotas
        item.ValorMaximoFaltasParaNotas = ValorMaximoFaltasParaNotas
        ' The name from UserName goes to Save along with the values set above.
        item.Save(UserName)
    End Sub

    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_AnoLectivo As Integer, ByVal Fk_Escola As Integer, ByVal Ano As Integer, ByVal AnoLectivoX As String, ByVal Activo As Boolean, ByVal PeriodoActivo As Integer, ByVal P1DataInicio As DateTime, ByVal P1DataFim As DateTime, ByVal P2DataInicio As DateTime, ByVal P2DataFim As DateTime, ByVal P3DataInicio As DateTime, ByVal P3DataFim As DateTime, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal NumMinutosTempoLetivo As Double, ByVal DisponivelParaConsulta As Boolean, ByVal PublicarNotas1P As Boolean, ByVal PublicarNotas2P As Boolean, ByVal PublicarNotas3P As Boolean, ByVal BloquearNotasPelaAssiduidade As Boolean, ByVal ValorMinimoAssiduidadeParaNotas As Double, ByVal ValorMaximoFaltasParaNotas As Double)
        ' The row is not read from the database first. MarkOld and IsLoaded make Save treat the
        ' item as the existing row with Pk_AnoLectivo, and every column is written from the
        ' arguments. Callers must therefore pass all current values, not only the ones that
        ' changed.
        Dim item As New AnoLectivo()
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_AnoLectivo = Pk_AnoLectivo
        item.Fk_Escola = Fk_Escola
        item.Ano = Ano
        item.AnoLectivoX = AnoLectivoX
        item.Activo = Activo
        item.PeriodoActivo = PeriodoActivo
        item.P1DataInicio = P1DataInicio
        item.P1DataFim = P1DataFim
        item.P2DataInicio = P2DataInicio
        item.P2DataFim = P2DataFim
        item.P3DataInicio = P3DataInicio
        item.P3DataFim = P3DataFim
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        item.NumMinutosTempoLetivo = NumMinutosTempoLetivo
        item.DisponivelParaConsulta = DisponivelParaConsulta
        item.PublicarNotas1P = PublicarNotas1P
        item.PublicarNotas2P = PublicarNotas2P
        item.PublicarNotas3P = PublicarNotas3P
        item.BloquearNotasPelaAssiduidade = BloquearNotasPelaAssiduidade
        item.ValorMinimoAssiduidadeParaNotas = ValorMinimoAssiduidadeParaNotas
        item.ValorMaximoFaltasParaNotas = ValorMaximoFaltasParaNotas
        item.Save(UserName)
    End Sub
End Class
End Namespace
