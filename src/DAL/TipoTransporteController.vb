' Exposes D_TipoTransporte rows through instance methods marked for design-time data binding, so
' an ObjectDataSource can select, insert, update and delete them. Creating the controller creates
' a TipoTransporte, which builds and registers the table schema before any query runs. Reads
' return TipoTransporteCollection objects. Writes build a fresh record from the arguments and save
' it under a user name resolved once per controller.
Imports Model, System.Transactions, System.Web.HttpContext
Imports GalmelioMais.Core, GalmelioMais.Core.Ext
Imports SubSonic
Imports System.Web, System.Threading

Namespace DAL

''' <summary>
''' Controller class for D_TipoTransporte
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class TipoTransporteController
    ' Preload our schema..
    Dim thisSchemaLoad As New TipoTransporte()
    ''' <summary>
    ''' Caches the resolved user name; an empty string means it has not been resolved yet.
    ''' </summary>
    Private strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' Takes the name from the web request when one exists, else from the thread principal.
            ' If the resolved name is itself empty, the lookup runs again on the next read.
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
    ''' Collection operations
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As TipoTransporteCollection
        ' No filter is added, so every row in the table is loaded. LoadAndCloseReader closes the
        ' reader after filling the collection.
        Dim coll As New TipoTransporteCollection()
        Dim qry As New Query(TipoTransporte.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(ByVal Pk_TipoTransporte As Object) As TipoTransporteCollection
        ' Filters on the PK_TipoTransporte column name and returns a collection rather than a
        ' single record. The collection is empty when no row matches.
        Dim coll As TipoTransporteCollection = New TipoTransporteCollection().Where("PK_TipoTransporte", Pk_TipoTransporte).Load()
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As TipoTransporteCollection
        ' Rows are read into TipoTransporte items, so qry is expected to select from this table.
        Dim coll As New TipoTransporteCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_TipoTransporte As Object) As Boolean
        ' Returns True only when exactly one row is affected; zero rows gives False.
        Return (TipoTransporte.Delete(Pk_TipoTransporte) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_TipoTransporte As Object) As Boolean
        ' Uses the same one-row test as Delete. It is registered as the non-default delete method
        ' for data binding.
        Return (TipoTransporte.Destroy(Pk_TipoTransporte) = 1)
    End Function




    ''' <summary>
    ''' Insert an item, this can be used with the ObjectDataSource web control
    ''' on an ASP.NET page.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Codigo_Transporte_Dordazo As String, ByVal Ordem As Integer, ByVal Designacao As String, ByVal Id_Dapp As Integer)

        ' A new record with defaults applied and marked new, so Save inserts it and the database
        ' supplies the key.
        Dim item As New TipoTransporte()

        item.Codigo_Transporte_Dordazo = Codigo_Transporte_Dordazo

        item.Ordem = Ordem

        item.Designacao = Designacao

        item.Id_Dapp = Id_Dapp

        item.Save(UserName)

    End Sub


    ''' <summary>
    ''' Update an item, this can be used with the ObjectDataSource web control
    ''' on an ASP.NET page.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_TipoTransporte As Integer, ByVal Codigo_Transporte_Dordazo As String, ByVal Ordem As Integer, ByVal Designacao As String, ByVal Id_Dapp As Integer)

        Dim item As New TipoTransporte()

        ' MarkOld and IsLoaded are set before any value, so the record counts as an existing
        ' loaded row and Save updates the row with this key. Every column is written from the
        ' arguments, so callers must pass current values for the fields they keep.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_TipoTransporte = Pk_TipoTransporte

        item.Codigo_Transporte_Dordazo = Codigo_Transporte_Dordazo

        item.Ordem = Ordem

        item.Designacao = Designacao

        item.Id_Dapp = Id_Dapp

        item.Save(UserName)

    End Sub


End Class

End Namespace
