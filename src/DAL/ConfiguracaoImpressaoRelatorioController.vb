' Provides select, insert, update and delete operations for ConfiguracaoImpressaoRelatorio rows,
' with the DataObject attributes letting ObjectDataSource-style designers bind to them. Reads run
' SubSonic queries into a typed collection. Writes fill a record in memory and call Save with the
' name from UserName. Update first marks the record old so that Save updates rather than inserts.
Imports System.Data
Imports System.Data.SqlClient
Imports SubSonic
Imports System.ComponentModel
Imports InovarServices
Imports GalmelioMais.Core
Imports System.ServiceModel


Namespace DAL
'''<summary>
''' Controller class for ConfiguracaoImpressaoRelatorio
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ConfiguracaoImpressaoRelatorioController
        ' Preload our schema..
        Private thisSchemaLoad As ConfiguracaoImpressaoRelatorio = New ConfiguracaoImpressaoRelatorio()
        ''' <summary>
        ''' Cached user name, left empty until a non-empty identity name has been found.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' The web user is preferred when a request is active; otherwise the current
                    ' thread principal supplies the name.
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
    ''' No conditions are added, so the whole table is loaded.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As ConfiguracaoImpressaoRelatorioCollection
        Dim coll As New ConfiguracaoImpressaoRelatorioCollection()
        Dim qry As New Query(ConfiguracaoImpressaoRelatorio.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
  Public Function FetchByID(ByVal Pk_ConfiguracaoImpressaoRelatorio As Object) As ConfiguracaoImpressaoRelatorioCollection
        ' Matches on the PK_ConfiguracaoImpressaoRelatorio column; an unmatched key returns the
        ' empty collection rather than Nothing.
        Dim coll As ConfiguracaoImpressaoRelatorioCollection = New ConfiguracaoImpressaoRelatorioCollection().Where("PK_ConfiguracaoImpressaoRelatorio", Pk_ConfiguracaoImpressaoRelatorio).Load()
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
     Public Function FetchByQuery(ByVal qry As Query) As ConfiguracaoImpressaoRelatorioCollection
        Dim coll As New ConfiguracaoImpressaoRelatorioCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_ConfiguracaoImpressaoRelatorio As Object) As Boolean
        ' True only for exactly one affected row, so a missing key yields False.
        Return (ActiveRecord(Of ConfiguracaoImpressaoRelatorio).Delete(Pk_ConfiguracaoImpressaoRelatorio) = 1)
    End Function
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_ConfiguracaoImpressaoRelatorio As Object) As Boolean
        ' Destroy path with the same one-row test, flagged as the non-default delete.
        Return (ActiveRecord(Of ConfiguracaoImpressaoRelatorio).Destroy(Pk_ConfiguracaoImpressaoRelatorio) = 1)
    End Function
    ''' <summary>
    ''' Builds a new record, which Save therefore inserts; the key is not set here.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_Escola As Integer, ByVal NomeRelatorio As String, ByVal NomeBarraImpressao As String, ByVal MostrarRelatorio As Boolean, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String, ByVal Certificacao As String)
        Dim item As New ConfiguracaoImpressaoRelatorio()

		item.Fk_Escola = Fk_Escola
		item.NomeRelatorio = NomeRelatorio
		item.NomeBarraImpressao = NomeBarraImpressao
		item.MostrarRelatorio = MostrarRelatorio
		item.CreatedOn = CreatedOn
		item.CreatedBy = CreatedBy
		item.ModifiedOn = ModifiedOn
		item.ModifiedBy = ModifiedBy
		' Certificacao is the last parameter, after the audit fields, so positional callers must
		' keep that order.
		item.Certificacao = Certificacao

        item.Save(UserName)
    End Sub

    ''' <summary>
    ''' Updates the row whose key is passed, overwriting all nine other fields with the arguments
    ''' given.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_ConfiguracaoImpressaoRelatorio As Integer, ByVal Fk_Escola As Integer, ByVal NomeRelatorio As String, ByVal NomeBarraImpressao As String, ByVal MostrarRelatorio As Boolean, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String, ByVal Certificacao As String)
        Dim item As New ConfiguracaoImpressaoRelatorio()
        ' Without MarkOld the Save below would insert a new row instead of updating.
        item.MarkOld()
        item.IsLoaded = True

		item.Pk_ConfiguracaoImpressaoRelatorio = Pk_ConfiguracaoImpressaoRelatorio
		item.Fk_Escola = Fk_Escola
		item.NomeRelatorio = NomeRelatorio
		item.NomeBarraImpressao = NomeBarraImpressao
		item.MostrarRelatorio = MostrarRelatorio
		item.CreatedOn = CreatedOn
		item.CreatedBy = CreatedBy
		item.ModifiedOn = ModifiedOn
		item.ModifiedBy = ModifiedBy
		item.Certificacao = Certificacao

        ' Saved under the resolved user name; an empty name is passed through unchanged.
        item.Save(UserName)
    End Sub
End Class
End Namespace
