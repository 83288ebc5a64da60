Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Controller class for LinhaMatricula
    ''' </summary>
    <System.ComponentModel.DataObject()> _
    Public Class LinhaMatriculaController
        ' Preload our schema..
        Dim thisSchemaLoad As New LinhaMatricula()
        ''' <summary>
        ''' Cache for the audit name. An empty identity name leaves it empty, so the lookup repeats
        ''' on the next access.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' After the first non-empty name, this instance reuses it for every save, whoever
                ' the current user is by then.
                If strUserName.Length = 0 Then
                    ' A web request's user takes precedence, and the thread principal is used only
                    ' when there is no current request.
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
        ''' Returns a LinhaMatriculaCollection object with all of the rows from the table
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As LinhaMatriculaCollection
            Dim coll As New LinhaMatriculaCollection()
            Dim qry As New Query(LinhaMatricula.Schema)
            ' Reads all enrolment lines unfiltered, and the reader is closed after loading.
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

		''' <summary>
		''' Returns a LinhaMatriculaCollection object with all of the rows from the table
		'''   filtered by a given WHERE condition
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_LinhaMatricula As Object) As LinhaMatriculaCollection
			' Always a collection, possibly empty. The string must match the key column name for
			' the filter to apply.
			Dim coll As LinhaMatriculaCollection = New LinhaMatriculaCollection().Where("PK_LinhaMatricula", Pk_LinhaMatricula).Load()
			Return coll			
		End Function
        ''' <summary>
        ''' Returns a LinhaMatriculaCollection object from the database based on a SubSonic.Query object
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As LinhaMatriculaCollection
            Dim coll As New LinhaMatriculaCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

        ''' <summary>
        ''' Deletes a row from the database
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_LinhaMatricula As Object) As Boolean
            ' Only an affected count of exactly 1 yields True, and an unknown key returns False.
            Dim result As Boolean = (ActiveRecord(Of LinhaMatricula).Delete(Pk_LinhaMatricula) = 1)

            Return result

        End Function

        ''' <summary>
        ''' Deletes a row from the database 
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_LinhaMatricula As Object) As Boolean
            ' Not the default delete for data-bound controls, which call Delete.
            Dim result As Boolean = (ActiveRecord(Of LinhaMatricula).Destroy(Pk_LinhaMatricula) = 1)

            Return result

        End Function


        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Matricula As Integer, ByVal Fk_OfertaTurno As Integer, ByVal Fk_SituacaoMatricula As Integer, ByVal DataSituacao As DateTime, ByVal ClassificacaoFinal As Double, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New LinhaMatricula()

            item.Fk_Matricula = Fk_Matricula
            item.Fk_OfertaTurno = Fk_OfertaTurno
            item.Fk_SituacaoMatricula = Fk_SituacaoMatricula
            item.DataSituacao = DataSituacao
            item.ClassificacaoFinal = ClassificacaoFinal
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_LinhaMatricula As Integer, ByVal Fk_Matricula As Integer, ByVal Fk_OfertaTurno As Integer, ByVal Fk_SituacaoMatricula As Integer, ByVal DataSituacao As DateTime, ByVal ClassificacaoFinal As Double, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New LinhaMatricula()

            ' Flagged old and loaded before the assignments, so Save updates the existing row
            ' identified by Pk_LinhaMatricula rather than inserting one.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_LinhaMatricula = Pk_LinhaMatricula
            ' All columns are replaced, including the Created fields, so callers must resend
            ' stored values for anything they do not mean to change.
            item.Fk_Matricula = Fk_Matricula
            item.Fk_OfertaTurno = Fk_OfertaTurno
            item.Fk_SituacaoMatricula = Fk_SituacaoMatricula
            item.DataSituacao = DataSituacao
            item.ClassificacaoFinal = ClassificacaoFinal
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.Save(UserName)
        End Sub

#End Region

    End Class
End Namespace
