Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Controller class for LicencaWeb
    ''' </summary>
    <System.ComponentModel.DataObject()> _
    Public Class LicencaWebController
        ' Preload our schema..
        Dim thisSchemaLoad As New LicencaWeb()
        ''' <summary>
        ''' Cache for the audit name. Empty means not yet read, so an empty identity name is looked
        ''' up again on every access.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Once a non-empty name has been read, this controller instance stamps every later
                ' save with it, even if later calls run under another user.
                If strUserName.Length = 0 Then
                    ' Inside a web request the request user is used. Outside one, the thread
                    ' principal supplies the name.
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
        ''' Returns a LicencaWebCollection object with all of the rows from the table
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As LicencaWebCollection
            Dim coll As New LicencaWebCollection()
            Dim qry As New Query(LicencaWeb.Schema)
            ' Loads every row with no filter, and the reader is closed once the collection is
            ' filled.
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

		''' <summary>
		''' Returns a LicencaWebCollection object with all of the rows from the table
		'''   filtered by a given WHERE condition
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_LicencaWeb As Object) As LicencaWebCollection
			' Returns a collection, not a single item. It is empty when no row has this key, and
			' the column name must match the table's key column exactly.
			Dim coll As LicencaWebCollection = New LicencaWebCollection().Where("PK_LicencaWeb", Pk_LicencaWeb).Load()
			Return coll			
		End Function
        ''' <summary>
        ''' Returns a LicencaWebCollection object from the database based on a SubSonic.Query object
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As LicencaWebCollection
            Dim coll As New LicencaWebCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

        ''' <summary>
        ''' Deletes a row from the database
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_LicencaWeb As Object) As Boolean
            ' True only when exactly one row is affected, so a key that matches no row gives
            ' False.
            Dim result As Boolean = (ActiveRecord(Of LicencaWeb).Delete(Pk_LicencaWeb) = 1)

            Return result

        End Function

        ''' <summary>
        ''' Deletes a row from the database 
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_LicencaWeb As Object) As Boolean
            ' Destroy is not the data source's default delete method.
            Dim result As Boolean = (ActiveRecord(Of LicencaWeb).Destroy(Pk_LicencaWeb) = 1)

            Return result

        End Function


        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Escola As Integer, ByVal Licenca As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal Versao As String)
            Dim item As New LicencaWeb()

            item.Fk_Escola = Fk_Escola
            item.Licenca = Licenca
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.Versao = Versao
            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_LicencaWeb As Integer, ByVal Fk_Escola As Integer, ByVal Licenca As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal Versao As String)
            Dim item As New LicencaWeb()

            ' Marking the item old and loaded makes Save update the row keyed by Pk_LicencaWeb
            ' instead of inserting a new one, without reading the row first.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_LicencaWeb = Pk_LicencaWeb
            ' Every column is overwritten with the supplied values, CreatedOn and CreatedBy
            ' included.
            item.Fk_Escola = Fk_Escola
            item.Licenca = Licenca
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.Versao = Versao
            item.Save(UserName)
        End Sub

#End Region

    End Class
End Namespace
