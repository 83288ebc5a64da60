Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Controller class for LinhaMatriculaFalta
    ''' </summary>
    <System.ComponentModel.DataObject()> _
    Public Class LinhaMatriculaFaltumController
        ' Preload our schema..
        Dim thisSchemaLoad As New LinhaMatriculaFaltum()
        ''' <summary>
        ''' Holds the audit name once known. An empty value triggers a fresh lookup on each access.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' A non-empty name, once read, sticks to this controller instance for all later
                ' saves.
                If strUserName.Length = 0 Then
                    ' The request user is used inside a web request, and the thread principal
                    ' otherwise.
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
        ''' Returns a LinhaMatriculaFaltumCollection object with all of the rows from the table
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As LinhaMatriculaFaltumCollection
            Dim coll As New LinhaMatriculaFaltumCollection()
            Dim qry As New Query(LinhaMatriculaFaltum.Schema)
            ' Every absence row is loaded, and the reader is closed afterwards.
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

		''' <summary>
		''' Returns a LinhaMatriculaFaltumCollection object with all of the rows from the table
		'''   filtered by a given WHERE condition
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_LinhaMatriculaFalta As Object) As LinhaMatriculaFaltumCollection
			' No match yields an empty collection rather than Nothing from this method.
			Dim coll As LinhaMatriculaFaltumCollection = New LinhaMatriculaFaltumCollection().Where("PK_LinhaMatriculaFalta", Pk_LinhaMatriculaFalta).Load()
			Return coll			
		End Function
        ''' <summary>
        ''' Returns a LinhaMatriculaFaltumCollection object from the database based on a SubSonic.Query object
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As LinhaMatriculaFaltumCollection
            Dim coll As New LinhaMatriculaFaltumCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

        ''' <summary>
        ''' Deletes a row from the database
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_LinhaMatriculaFalta As Object) As Boolean
            ' True only when exactly one row is affected, and False for a missing key.
            Dim result As Boolean = (ActiveRecord(Of LinhaMatriculaFaltum).Delete(Pk_LinhaMatriculaFalta) = 1)

            Return result

        End Function

        ''' <summary>
        ''' Deletes a row from the database 
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_LinhaMatriculaFalta As Object) As Boolean
            ' Destroy is not the data source's default delete method.
            Dim result As Boolean = (ActiveRecord(Of LinhaMatriculaFaltum).Destroy(Pk_LinhaMatriculaFalta) = 1)

            Return result

        End Function


        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_LinhaMatricula As Integer, ByVal DataFalta As DateTime)
            ' No Created or Modified values are passed here, so the row gets only the enrolment
            ' line and date.
            Dim item As New LinhaMatriculaFaltum()

            item.Fk_LinhaMatricula = Fk_LinhaMatricula
            item.DataFalta = DataFalta
            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_LinhaMatriculaFalta As Integer, ByVal Fk_LinhaMatricula As Integer, ByVal DataFalta As DateTime)
            Dim item As New LinhaMatriculaFaltum()

            ' Old and loaded flags make Save update the row keyed by Pk_LinhaMatriculaFalta
            ' instead of inserting.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_LinhaMatriculaFalta = Pk_LinhaMatriculaFalta
            ' Both columns are overwritten, and a DateTime left unset is DateTime.MinValue.
            item.Fk_LinhaMatricula = Fk_LinhaMatricula
            item.DataFalta = DataFalta
            item.Save(UserName)
        End Sub

#End Region

    End Class
End Namespace
