Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Controller class for LinhaMatriculaRegistoAvaliacao
    ''' </summary>
    <System.ComponentModel.DataObject()> _
    Public Class LinhaMatriculaRegistoAvaliacaoController
        ' Preload our schema..
        Dim thisSchemaLoad As New LinhaMatriculaRegistoAvaliacao()
        ''' <summary>
        ''' Cached audit name. It stays empty, and is looked up again, while the identity name is
        ''' empty.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The first non-empty name is kept for the lifetime of this controller instance
                ' and stamped on every later save.
                If strUserName.Length = 0 Then
                    ' A current web request supplies the user, and without one the thread
                    ' principal does.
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
        ''' Returns a LinhaMatriculaRegistoAvaliacaoCollection object with all of the rows from the table
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As LinhaMatriculaRegistoAvaliacaoCollection
            Dim coll As New LinhaMatriculaRegistoAvaliacaoCollection()
            Dim qry As New Query(LinhaMatriculaRegistoAvaliacao.Schema)
            ' Loads all assessment records with no filter, and the reader is closed once loading
            ' ends.
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

		''' <summary>
		''' Returns a LinhaMatriculaRegistoAvaliacaoCollection object with all of the rows from the table
		'''   filtered by a given WHERE condition
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_LinhaMatriculaRegistoAvaliacao As Object) As LinhaMatriculaRegistoAvaliacaoCollection
			' Returns a collection that is empty when the key matches nothing. The quoted name
			' must equal the key column.
			Dim coll As LinhaMatriculaRegistoAvaliacaoCollection = New LinhaMatriculaRegistoAvaliacaoCollection().Where("PK_LinhaMatriculaRegistoAvaliacao", Pk_LinhaMatriculaRegistoAvaliacao).Load()
			Return coll			
		End Function
        ''' <summary>
        ''' Returns a LinhaMatriculaRegistoAvaliacaoCollection object from the database based on a SubSonic.Query object
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As LinhaMatriculaRegistoAvaliacaoCollection
            Dim coll As New LinhaMatriculaRegistoAvaliacaoCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

        ''' <summary>
        ''' Deletes a row from the database
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_LinhaMatriculaRegistoAvaliacao As Object) As Boolean
            ' A result of True requires exactly one affected row, so a key that matches no row
            ' returns False.
            Dim result As Boolean = (ActiveRecord(Of LinhaMatriculaRegistoAvaliacao).Delete(Pk_LinhaMatriculaRegistoAvaliacao) = 1)

            Return result

        End Function

        ''' <summary>
        ''' Deletes a row from the database 
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_LinhaMatriculaRegistoAvaliacao As Object) As Boolean
            ' Not marked as the default delete, so data-bound controls use Delete.
            Dim result As Boolean = (ActiveRecord(Of LinhaMatriculaRegistoAvaliacao).Destroy(Pk_LinhaMatriculaRegistoAvaliacao) = 1)

            Return result

        End Function


        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_LinhaMatricula As Integer, ByVal DataAvaliacao As DateTime, ByVal TipoAvaliacao As String, ByVal Nota As Double, ByVal Comentarios As String, ByVal Fk_Professor As Integer)
            Dim item As New LinhaMatriculaRegistoAvaliacao()

            item.Fk_LinhaMatricula = Fk_LinhaMatricula
            item.DataAvaliacao = DataAvaliacao
            item.TipoAvaliacao = TipoAvaliacao
            item.Nota = Nota
            item.Comentarios = Comentarios
            item.Fk_Professor = Fk_Professor
            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_LinhaMatriculaRegistoAvaliacao As Integer, ByVal Fk_LinhaMatricula As Integer, ByVal DataAvaliacao As DateTime, ByVal TipoAvaliacao As String, ByVal Nota As Double, ByVal Comentarios As String, ByVal Fk_Professor As Integer)
            Dim item As New LinhaMatriculaRegistoAvaliacao()

            ' Setting these flags first makes Save issue an update for
            ' Pk_LinhaMatriculaRegistoAvaliacao rather than an insert, and the row is not read
            ' beforehand.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_LinhaMatriculaRegistoAvaliacao = Pk_LinhaMatriculaRegistoAvaliacao
            ' Every column is replaced with what the caller passed, including Comentarios.
            item.Fk_LinhaMatricula = Fk_LinhaMatricula
            item.DataAvaliacao = DataAvaliacao
            item.TipoAvaliacao = TipoAvaliacao
            item.Nota = Nota
            item.Comentarios = Comentarios
            item.Fk_Professor = Fk_Professor
            item.Save(UserName)
        End Sub

#End Region

    End Class
End Namespace
