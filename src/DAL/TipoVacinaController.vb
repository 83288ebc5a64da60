' Exposes MACL_TipoVacina rows through instance methods marked for design-time data binding, so an
' ObjectDataSource can list, filter, insert, update and delete them as TipoVacina records.
' Creating the controller creates a TipoVacina, so its schema is ready before any query runs.
' Writes build a fresh record from the arguments and save it under a user name resolved once per
' controller instance.
Imports Model, System.Transactions, System.Web.HttpContext
Imports GalmelioMais.Core, GalmelioMais.Core.Ext
Imports SubSonic
Imports System.Web, System.Threading

Namespace DAL
''' <summary>
''' Controller class for MACL_TipoVacina
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class TipoVacinaController
    ' Preload our schema..
    Dim thisSchemaLoad As New TipoVacina()
    ''' <summary>
    ''' Caches the resolved user name; an empty string means it has not been resolved yet.
    ''' </summary>
    Private strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' Takes the name from the web request when one exists, else from the thread principal.
            ' An empty result is looked up again on the next read.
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
    Public Function FetchAll() As TipoVacinaCollection
        ' Loads every row, with no filter. LoadAndCloseReader closes the reader once the
        ' collection is filled.
        Dim coll As New TipoVacinaCollection()
        Dim qry As New Query(TipoVacina.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(ByVal Pk_TipoVacina As Object) As TipoVacinaCollection
        ' Filters on the PK_TipoVacina column name and returns a collection, which is empty when
        ' no row has that key.
        Dim coll As TipoVacinaCollection = New TipoVacinaCollection().Where("PK_TipoVacina", Pk_TipoVacina).Load()
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As TipoVacinaCollection
        ' The caller builds the query, and its rows are read as TipoVacina items, so it should
        ' select from that table.
        Dim coll As New TipoVacinaCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_TipoVacina As Object) As Boolean
        ' Returns True only when exactly one row is affected.
        Return (TipoVacina.Delete(Pk_TipoVacina) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_TipoVacina As Object) As Boolean
        ' Same one-row check as Delete, registered as the non-default delete method.
        Return (TipoVacina.Destroy(Pk_TipoVacina) = 1)
    End Function




    ''' <summary>
    ''' Insert an item, this can be used with the ObjectDataSource web control
    ''' on an ASP.NET page.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Vacina As String, ByVal Obrigatoria As Boolean, ByVal Id_Utilizador As Integer, ByVal Id_Posto As Integer, ByVal Data_Hora_Alt As Date)

        ' A new record with no key set, so Save inserts it.
        Dim item As New TipoVacina()

        item.Vacina = Vacina

        item.Obrigatoria = Obrigatoria

        ' Id_Utilizador comes from the caller and is independent of the UserName passed to Save.
        item.Id_Utilizador = Id_Utilizador

        item.Id_Posto = Id_Posto

        ' Data_Hora_Alt is stored exactly as passed; nothing here sets it to the current time.
        item.Data_Hora_Alt = Data_Hora_Alt

        item.Save(UserName)

    End Sub


    ''' <summary>
    ''' Update an item, this can be used with the ObjectDataSource web control
    ''' on an ASP.NET page.
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_TipoVacina As Integer, ByVal Vacina As String, ByVal Obrigatoria As Boolean, ByVal Id_Utilizador As Integer, ByVal Id_Posto As Integer, ByVal Data_Hora_Alt As Date)

        Dim item As New TipoVacina()

        ' The record is marked old and loaded before values are set, so Save updates the row with
        ' Pk_TipoVacina. Every column, including Data_Hora_Alt, is overwritten with the arguments.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_TipoVacina = Pk_TipoVacina

        item.Vacina = Vacina

        item.Obrigatoria = Obrigatoria

        item.Id_Utilizador = Id_Utilizador

        item.Id_Posto = Id_Posto

        item.Data_Hora_Alt = Data_Hora_Alt

        item.Save(UserName)

    End Sub


End Class
End Namespace
