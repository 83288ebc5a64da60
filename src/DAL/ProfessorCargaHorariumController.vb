' Serves the professor workload table to data-bound web controls through SubSonic. Each record
' links a professor, class, subject and shift offer, and carries a workload value held as a Double
' plus created and modified audit columns. Fetches load a ProfessorCargaHorariumCollection, and
' deletions report success only for a single affected row. Insert and Update build an object field
' by field and call Save with the name from UserName, which is cached on this instance once it is
' non-empty.
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.Sql
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web

Namespace DAL

#Region "Table Controller"
<DataObject()>
Public Class ProfessorCargaHorariumController
    Dim thisSchemaLoad As New ProfessorCargaHorarium()
    Dim strUserName As String = String.Empty

    ''' <summary>
    ''' Inside an ASP.NET request the name comes from the request's user, elsewhere from the thread
    ''' principal. The cache holds only a non-empty value, so an empty name is fetched again on
    ''' later calls.
    ''' </summary>
    Protected ReadOnly Property UserName() As String
        Get
            If strUserName.Length = 0 Then
                If HttpContext.Current IsNot Nothing Then
                    strUserName = HttpContext.Current.User.Identity.Name
                Else
                    strUserName = Threading.Thread.CurrentPrincipal.Identity.Name
                End If
                Return strUserName
            Else
                Return strUserName
            End If
        End Get
    End Property

    <DataObjectMethod(DataObjectMethodType.Select, True)>
    Public Function FetchAll() As ProfessorCargaHorariumCollection
        Dim coll As New ProfessorCargaHorariumCollection()
        Dim qry As New Query(ProfessorCargaHorarium.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)>
    Public Function FetchByID(Pk_ProfessorCargaHoraria As Object) As ProfessorCargaHorariumCollection
        ' The key is matched against the "PK_ProfessorCargaHoraria" column, and no match gives an
        ' empty collection.
        Dim coll As ProfessorCargaHorariumCollection = New ProfessorCargaHorariumCollection().Where("PK_ProfessorCargaHoraria", Pk_ProfessorCargaHoraria).Load()
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)>
    Public Function FetchByQuery(qry As Query) As ProfessorCargaHorariumCollection
        Dim coll As New ProfessorCargaHorariumCollection()
        ' The caller builds the query, so any filter or ordering comes from it; the reader is
        ' closed after the rows are loaded.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, True)>
    Public Function Delete(Pk_ProfessorCargaHoraria As Object) As Boolean
        ' A key matching no row reports 0 affected rows and so returns False rather than throwing.
        Return (ProfessorCargaHorarium.Delete(Pk_ProfessorCargaHoraria) = 1)
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, False)>
    Public Function Destroy(Pk_ProfessorCargaHoraria As Object) As Boolean
        Return (ProfessorCargaHorarium.Destroy(Pk_ProfessorCargaHoraria) = 1)
    End Function

	
	
    <DataObjectMethod(DataObjectMethodType.Insert, True)>
    Public Sub Insert(Fk_Professor As Int32, Fk_Turma As Int32, Fk_Disciplina As Int32, Fk_OfertaTurno As Int32, CargaHoraria As Double, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
	
        Dim item As New ProfessorCargaHorarium()
		
        item.Fk_Professor = Fk_Professor
		
        item.Fk_Turma = Fk_Turma
		
        item.Fk_Disciplina = Fk_Disciplina
		
        item.Fk_OfertaTurno = Fk_OfertaTurno
		
        ' CargaHoraria is a Double, so fractional amounts such as 1.5 are kept as given.
        item.CargaHoraria = CargaHoraria
		
        ' The audit columns are taken from the caller's arguments as passed, while Save separately
        ' receives the name read by UserName.
        item.CreatedOn = CreatedOn
		
        item.CreatedBy = CreatedBy
		
        item.ModifiedOn = ModifiedOn
		
        item.ModifiedBy = ModifiedBy
		

        item.Save(UserName)

    End Sub
	
	
    <DataObjectMethod(DataObjectMethodType.Update, True)>
    Public Sub Update(Pk_ProfessorCargaHoraria As Int32, Fk_Professor As Int32, Fk_Turma As Int32, Fk_Disciplina As Int32, Fk_OfertaTurno As Int32, CargaHoraria As Double, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
	
        Dim item As New ProfessorCargaHorarium()
		
        ' Marking the object old and loaded makes Save write an update for
        ' Pk_ProfessorCargaHoraria instead of a new row. Every column, CreatedOn and CreatedBy
        ' included, is set from the arguments, so callers must pass the existing creation values
        ' to keep them.
        item.MarkOld()
        item.IsLoaded = True
		
        item.Pk_ProfessorCargaHoraria = Pk_ProfessorCargaHoraria
		
        item.Fk_Professor = Fk_Professor
		
        item.Fk_Turma = Fk_Turma
		
        item.Fk_Disciplina = Fk_Disciplina
		
        item.Fk_OfertaTurno = Fk_OfertaTurno
		
        item.CargaHoraria = CargaHoraria
		
        item.CreatedOn = CreatedOn
		
        item.CreatedBy = CreatedBy
		
        item.ModifiedOn = ModifiedOn
		
        item.ModifiedBy = ModifiedBy
		
        item.Save(UserName)

    End Sub
	
End Class
#End Region
End Namespace
