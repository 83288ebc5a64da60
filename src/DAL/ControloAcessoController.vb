' Data-access controller for ControloAcesso rows, exposing fetch, insert, update and delete
' methods to data-bound controls through the DataObject attributes. Reads wrap SubSonic queries in
' a typed collection. Writes fill a record and call Save with the user name from UserName. Update
' marks the record old beforehand so that an existing row is changed.
Imports System.Data
Imports System.Data.SqlClient
Imports SubSonic
Imports System.ComponentModel
Imports InovarServices
Imports GalmelioMais.Core
Imports System.ServiceModel


Namespace DAL
'''<summary>
''' Controller class for ControloAcesso
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ControloAcessoController
        ' Preload our schema..
        Private thisSchemaLoad As ControloAcesso = New ControloAcesso()
        Private strUserName As String = String.Empty
        ''' <summary>
        ''' Looks the name up lazily and caches it per instance; an empty result is not cached and
        ''' is looked up again next time.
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

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As ControloAcessoCollection
        Dim coll As New ControloAcessoCollection()
        Dim qry As New Query(ControloAcesso.Schema)
        ' Loads every row and closes the reader in the same call.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
  Public Function FetchByID(ByVal Pk_ControloAcesso As Object) As ControloAcessoCollection
        ' Filters on PK_ControloAcesso; no matching row gives an empty collection.
        Dim coll As ControloAcessoCollection = New ControloAcessoCollection().Where("PK_ControloAcesso", Pk_ControloAcesso).Load()
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
     Public Function FetchByQuery(ByVal qry As Query) As ControloAcessoCollection
        Dim coll As New ControloAcessoCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_ControloAcesso As Object) As Boolean
        ' Succeeds only when exactly one row is affected; a key matching nothing gives False.
        Return (ActiveRecord(Of ControloAcesso).Delete(Pk_ControloAcesso) = 1)
    End Function
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_ControloAcesso As Object) As Boolean
        Return (ActiveRecord(Of ControloAcesso).Destroy(Pk_ControloAcesso) = 1)
    End Function
    ''' <summary>
    ''' Creates a new row with the caller's values; no key is set, and Save inserts because the
    ''' record is new.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_Utilizador As Integer, ByVal TipoUtilizador As String, ByVal EnderecoIP As String, ByVal DataEntrada As Date, ByVal DataSaida As Date, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
        Dim item As New ControloAcesso()

		item.Fk_Utilizador = Fk_Utilizador
		item.TipoUtilizador = TipoUtilizador
		item.EnderecoIP = EnderecoIP
		' DataEntrada and DataSaida are non-nullable Date values here, so a missing time cannot be
		' passed; Nothing becomes the Date default.
		item.DataEntrada = DataEntrada
		item.DataSaida = DataSaida
		item.CreatedOn = CreatedOn
		item.CreatedBy = CreatedBy
		item.ModifiedOn = ModifiedOn
		item.ModifiedBy = ModifiedBy

        item.Save(UserName)
    End Sub

    ''' <summary>
    ''' Rewrites the row keyed by Pk_ControloAcesso with all nine supplied values, so both dates
    ''' must be passed even when only one changes.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_ControloAcesso As Integer, ByVal Fk_Utilizador As Integer, ByVal TipoUtilizador As String, ByVal EnderecoIP As String, ByVal DataEntrada As Date, ByVal DataSaida As Date, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
        Dim item As New ControloAcesso()
        ' Marks the new instance as an existing row; without it Save would insert.
        item.MarkOld()
        item.IsLoaded = True

		item.Pk_ControloAcesso = Pk_ControloAcesso
		item.Fk_Utilizador = Fk_Utilizador
		item.TipoUtilizador = TipoUtilizador
		item.EnderecoIP = EnderecoIP
		item.DataEntrada = DataEntrada
		item.DataSaida = DataSaida
		item.CreatedOn = CreatedOn
		item.CreatedBy = CreatedBy
		item.ModifiedOn = ModifiedOn
		item.ModifiedBy = ModifiedBy

        ' Saves under the resolved user name, as Insert does.
        item.Save(UserName)
    End Sub
End Class
End Namespace
