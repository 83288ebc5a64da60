' Gives SubSonic-based select, delete, insert and update access to the ProfessorSintesesFalta
' table, whose rows carry a Fk_ProfessorSintese key. Fetches load a
' ProfessorSintesesFaltaCollection from a reader, and deletes succeed only on exactly one affected
' row. Writes copy their arguments onto a new entity, which is saved under the cached UserName.
Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for GSPP.ProfessorSintesesFalta
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ProfessorSintesesFaltaController
        ' Preload our schema..
        Dim thisSchemaLoad As New ProfessorSintesesFalta
        Private strUserName As String = String.Empty
        ''' <summary>
        ''' Cached per instance. A non-empty name found once is reused, while an empty one is
        ''' resolved again next time, from the request user if a web request exists, else from the
        ''' thread principal.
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
#Region "Select Queries"
    ''' <summary>
    ''' Returns a ProfessorSintesesFaltaCollection object with all the records in the GSPP.ProfessorSintesesFalta table
    ''' </summary>
		<System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)>  _
    Public Function FetchAll() As ProfessorSintesesFaltaCollection
        Dim coll As New ProfessorSintesesFaltaCollection

        ' No filter is added to the schema query, so every row loads and an empty table gives an
        ' empty collection.
        Dim qry As New Query(ProfessorSintesesFalta.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    ''' <summary>
    ''' Returns a ProfessorSintesesFaltaCollection object with the records of the GSPP.ProfessorSintesesFalta table that match the given key
    ''' </summary>
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_ProfessorSinteseFalta As Object) As ProfessorSintesesFaltaCollection
        ' Filters on the PK_ProfessorSinteseFalta column; an unmatched key returns an empty
        ' collection.
        Dim coll As ProfessorSintesesFaltaCollection = New ProfessorSintesesFaltaCollection().Where("PK_ProfessorSinteseFalta", Pk_ProfessorSinteseFalta).Load()
        Return coll
    End Function
    ''' <summary>
    ''' Returns a ProfessorSintesesFaltaCollection object with the records returned by the given query
    ''' </summary>
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As ProfessorSintesesFaltaCollection
        Dim coll As New ProfessorSintesesFaltaCollection
        ' The reader is closed by LoadAndCloseReader once the rows are loaded.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function

#End Region

#Region "Delete Methods"
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
   Public Function Delete(ByVal Pk_ProfessorSinteseFalta As Object) As Boolean
        ' True only for exactly one affected row; a missing key yields 0, which gives False.
        Return (ActiveRecord(Of ProfessorSintesesFalta).Delete(Pk_ProfessorSinteseFalta) = 1)
    End Function
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
   Public Function Destroy(ByVal Pk_ProfessorSinteseFalta As Object) As Boolean
        ' Destroy variant with the same one-row test; Delete is the default.
        Return (ActiveRecord(Of ProfessorSintesesFalta).Destroy(Pk_ProfessorSinteseFalta) = 1)
    End Function
#End Region

#Region "Insert Methods"
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_ProfessorSintese As Integer, ByVal Fk_TipoFalta As Integer, ByVal Periodo As Integer, ByVal TotalDias As Integer, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
        ' Fresh entity, so Save inserts; Pk_ProfessorSinteseFalta is never set here.
        Dim item As New ProfessorSintesesFalta

        item.Fk_ProfessorSintese = Fk_ProfessorSintese

        item.Fk_TipoFalta = Fk_TipoFalta

        ' Periodo and TotalDias are plain Integer values, stored as passed with no range check.
        item.Periodo = Periodo

        item.TotalDias = TotalDias

        item.CreatedOn = CreatedOn

        item.CreatedBy = CreatedBy

        item.ModifiedOn = ModifiedOn

        item.ModifiedBy = ModifiedBy

        item.Save(UserName)
    End Sub
#End Region

#Region "Update Methods"
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_ProfessorSinteseFalta As Integer, ByVal Fk_ProfessorSintese As Integer, ByVal Fk_TipoFalta As Integer, ByVal Periodo As Integer, ByVal TotalDias As Integer, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
        Dim item As New ProfessorSintesesFalta
        ' Marking the entity old and loaded turns Save into an update of the row whose key is set
        ' below, instead of an insert.
        item.MarkOld()
        item.IsLoaded = True

        ' All eight other columns are overwritten from the arguments, so unchanged values must be
        ' passed back in.
        item.Pk_ProfessorSinteseFalta = Pk_ProfessorSinteseFalta

        item.Fk_ProfessorSintese = Fk_ProfessorSintese

        item.Fk_TipoFalta = Fk_TipoFalta

        item.Periodo = Periodo

        item.TotalDias = TotalDias

        item.CreatedOn = CreatedOn

        item.CreatedBy = CreatedBy

        item.ModifiedOn = ModifiedOn

        item.ModifiedBy = ModifiedBy

        item.Save(UserName)
    End Sub
#End Region

End Class
End Namespace
