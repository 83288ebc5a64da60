Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Controller class for Log
    ''' </summary>
    <System.ComponentModel.DataObject()> _
    Public Class LogController
        ' Preload our schema..
        Dim thisSchemaLoad As New Log()
        ''' <summary>
        ''' Audit name cache. While the identity name is empty, each access repeats the lookup.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Once non-empty, the name is fixed for this instance and used on every later
                ' save.
                If strUserName.Length = 0 Then
                    ' The web request user comes first, and the thread principal is used outside a
                    ' request.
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
        ''' Returns a LogCollection object with all of the rows from the table
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As LogCollection
            Dim coll As New LogCollection()
            Dim qry As New Query(Log.Schema)
            ' Loads every log entry, Ficheiro bytes included, so memory grows with stored file
            ' sizes. The reader is closed after loading.
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

		''' <summary>
		''' Returns a LogCollection object with all of the rows from the table
		'''   filtered by a given WHERE condition
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_Log As Object) As LogCollection
			' Returns a possibly empty collection. The string must match the key column.
			Dim coll As LogCollection = New LogCollection().Where("PK_Log", Pk_Log).Load()
			Return coll			
		End Function
        ''' <summary>
        ''' Returns a LogCollection object from the database based on a SubSonic.Query object
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As LogCollection
            Dim coll As New LogCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

        ''' <summary>
        ''' Deletes a row from the database
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_Log As Object) As Boolean
            ' True only for exactly one affected row.
            Dim result As Boolean = (ActiveRecord(Of Log).Delete(Pk_Log) = 1)

            Return result

        End Function

        ''' <summary>
        ''' Deletes a row from the database 
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_Log As Object) As Boolean
            ' Destroy is not the data source's default delete method.
            Dim result As Boolean = (ActiveRecord(Of Log).Destroy(Pk_Log) = 1)

            Return result

        End Function


        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Ip As String, ByVal Tipo As String, ByVal Descricao As String, ByVal Ficheiro() as Byte, ByVal NomeFicheiro As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String)
            ' Log rows carry no Modified fields, so only the Created values and the save's user
            ' name describe who wrote them.
            Dim item As New Log()

            item.Ip = Ip
            item.Tipo = Tipo
            item.Descricao = Descricao
            item.Ficheiro = Ficheiro
            item.NomeFicheiro = NomeFicheiro
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_Log As Integer, ByVal Ip As String, ByVal Tipo As String, ByVal Descricao As String, ByVal Ficheiro() as Byte, ByVal NomeFicheiro As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String)
            Dim item As New Log()

            ' Old and loaded flags make Save update the entry keyed by Pk_Log instead of inserting
            ' it.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_Log = Pk_Log
            ' Every column is overwritten, so CreatedOn, CreatedBy and Ficheiro take exactly the
            ' values passed in.
            item.Ip = Ip
            item.Tipo = Tipo
            item.Descricao = Descricao
            item.Ficheiro = Ficheiro
            item.NomeFicheiro = NomeFicheiro
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.Save(UserName)
        End Sub

#End Region

    End Class
End Namespace
