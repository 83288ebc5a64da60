' Reads and writes rows of the ProfessorSintese table through SubSonic for data-bound pages and
' other callers. Each fetch method fills a ProfessorSinteseCollection from a reader. Delete and
' Destroy report success only when exactly one row is affected. Insert and Update copy their
' arguments onto a fresh ProfessorSintese and pass it to Save with the cached UserName. The
' DataObject attributes let data-source designers find these methods, and they name Delete as the
' default delete.
Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for GSPP.ProfessorSintese
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ProfessorSinteseController
        ' Preload our schema..
        Dim thisSchemaLoad As New ProfessorSintese
        ''' <summary>
        ''' Stays empty until UserName resolves a non-empty name, then keeps that name for the life
        ''' of this controller instance.
        ''' </summary>
        Private strUserName As String = String.Empty
        ''' <summary>
        ''' Resolves the user name passed to Save on first use. The cache test is Length = 0, so an
        ''' identity whose Name is empty is looked up again on every call. A non-empty name is kept
        ''' even if later calls run as another user.
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' HttpContext.Current is Nothing outside an ASP.NET request, so the thread's
                    ' principal is the fallback source of the name.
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
#Region "Select Queries"
    ''' <summary>
    ''' Returns a ProfessorSinteseCollection object with all the records in the GSPP.ProfessorSintese table
    ''' </summary>
		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)>  _
    Public Function FetchAll() As ProfessorSinteseCollection
        Dim coll As New ProfessorSinteseCollection

        ' A Query built from the schema alone has no filter, so every row is returned, and an
        ' empty table gives an empty collection.
        Dim qry As New Query(ProfessorSintese.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    ''' <summary>
    ''' Returns a ProfessorSinteseCollection object with the records of the GSPP.ProfessorSintese table that match the given key
    ''' </summary>
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_ProfessorSintese As Object) As ProfessorSinteseCollection
        ' The column name is a string and must match the key column exactly. The result is a
        ' collection, so a key with no matching row gives zero items rather than Nothing.
        Dim coll As ProfessorSinteseCollection = New ProfessorSinteseCollection().Where("PK_ProfessorSintese", Pk_ProfessorSintese).Load()
        Return coll
    End Function
    ''' <summary>
    ''' Returns a ProfessorSinteseCollection object with the records returned by the given query
    ''' </summary>
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As ProfessorSinteseCollection
        Dim coll As New ProfessorSinteseCollection
        ' Only executes the caller's query; its filters and ordering are the caller's.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function

#End Region

#Region "Delete Methods"
    ''' <summary>
    ''' Returns True only when ActiveRecord.Delete reports exactly one row. A key matching no row
    ''' returns 0, and 0 = 1 is False.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
   Public Function Delete(ByVal Pk_ProfessorSintese As Object) As Boolean
        Return (ActiveRecord(Of ProfessorSintese).Delete(Pk_ProfessorSintese) = 1)
    End Function
    ''' <summary>
    ''' Same one-row test, through ActiveRecord.Destroy; not the default delete.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
   Public Function Destroy(ByVal Pk_ProfessorSintese As Object) As Boolean
        Return (ActiveRecord(Of ProfessorSintese).Destroy(Pk_ProfessorSintese) = 1)
    End Function
#End Region

#Region "Insert Methods"
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_Professor As Integer, ByVal Fk_Matricula As Integer, ByVal Fk_LinhaMatricula As Integer, ByVal Fk_Turma As Integer, ByVal Fk_OfertaTurno As Integer, ByVal Fk_Disciplina As Integer, ByVal Dificuldade1Periodo As String, ByVal Estrategia1Periodo As String, ByVal Dificuldade2Periodo As String, ByVal Estrategia2Periodo As String, ByVal Dificuldade3Periodo As String, ByVal Estrategia3Periodo As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String, ByVal Fk_Professor_Deleted As Integer, ByVal Observacoes1Periodo As String, ByVal Observacoes2Periodo As String, ByVal Observacoes3Periodo As String)
        ' A new record is saved as an insert, and its key is not assigned here.
        Dim item As New ProfessorSintese

        item.Fk_Professor = Fk_Professor

        item.Fk_Matricula = Fk_Matricula

        item.Fk_LinhaMatricula = Fk_LinhaMatricula

        item.Fk_Turma = Fk_Turma

        item.Fk_OfertaTurno = Fk_OfertaTurno

        item.Fk_Disciplina = Fk_Disciplina

        item.Dificuldade1Periodo = Dificuldade1Periodo

        item.Estrategia1Periodo = Estrategia1Periodo

        item.Dificuldade2Periodo = Dificuldade2Periodo

        item.Estrategia2Periodo = Estrategia2Periodo

        item.Dificuldade3Periodo = Dificuldade3Periodo

        item.Estrategia3Periodo = Estrategia3Periodo

        item.CreatedOn = CreatedOn

        item.CreatedBy = CreatedBy

        item.ModifiedOn = ModifiedOn

        item.ModifiedBy = ModifiedBy

        item.Fk_Professor_Deleted = Fk_Professor_Deleted

        item.Observacoes1Periodo = Observacoes1Periodo

        item.Observacoes2Periodo = Observacoes2Periodo

        item.Observacoes3Periodo = Observacoes3Periodo

        item.Save(UserName)
    End Sub
#End Region

#Region "Update Methods"
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_ProfessorSintese As Integer, ByVal Fk_Professor As Integer, ByVal Fk_Matricula As Integer, ByVal Fk_LinhaMatricula As Integer, ByVal Fk_Turma As Integer, ByVal Fk_OfertaTurno As Integer, ByVal Fk_Disciplina As Integer, ByVal Dificuldade1Periodo As String, ByVal Estrategia1Periodo As String, ByVal Dificuldade2Periodo As String, ByVal Estrategia2Periodo As String, ByVal Dificuldade3Periodo As String, ByVal Estrategia3Periodo As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String, ByVal Fk_Professor_Deleted As Integer, ByVal Observacoes1Periodo As String, ByVal Observacoes2Periodo As String, ByVal Observacoes3Periodo As String)
        Dim item As New ProfessorSintese
        ' MarkOld and IsLoaded = True make Save issue an update keyed by Pk_ProfessorSintese
        ' instead of an insert, without reading the row first.
        item.MarkOld()
        item.IsLoaded = True

        ' Every column, CreatedOn and CreatedBy included, is overwritten from the arguments, so
        ' callers must pass current values for any column they mean to keep.
        item.Pk_ProfessorSintese = Pk_ProfessorSintese

        item.Fk_Professor = Fk_Professor

        item.Fk_Matricula = Fk_Matricula

        item.Fk_LinhaMatricula = Fk_LinhaMatricula

        item.Fk_Turma = Fk_Turma

        item.Fk_OfertaTurno = Fk_OfertaTurno

        item.Fk_Disciplina = Fk_Disciplina

        item.Dificuldade1Periodo = Dificuldade1Periodo

        item.Estrategia1Periodo = Estrategia1Periodo

        item.Dificuldade2Periodo = Dificuldade2Periodo

        item.Estrategia2Periodo = Estrategia2Periodo

        item.Dificuldade3Periodo = Dificuldade3Periodo

        item.Estrategia3Periodo = Estrategia3Periodo

        item.CreatedOn = CreatedOn

        item.CreatedBy = CreatedBy

        item.ModifiedOn = ModifiedOn

        item.ModifiedBy = ModifiedBy

        item.Fk_Professor_Deleted = Fk_Professor_Deleted

        item.Observacoes1Periodo = Observacoes1Periodo

        item.Observacoes2Periodo = Observacoes2Periodo

        item.Observacoes3Periodo = Observacoes3Periodo

        item.Save(UserName)
    End Sub
#End Region

End Class
End Namespace
