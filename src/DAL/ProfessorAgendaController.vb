' Gives data-bound web pages read and write access to the professor agenda table via SubSonic.
' Each entry ties together a class, a professor, a subject, a term period and a date, all passed
' as plain integer keys and a DateTime. Fetch methods fill a ProfessorAgendaCollection from a
' reader that is closed once loading ends. Insert and Update build a ProfessorAgenda in memory and
' call Save with the name from UserName, which is read on first use and kept for the instance.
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
Public Class ProfessorAgendaController
    Dim thisSchemaLoad As New ProfessorAgenda()
    Dim strUserName As String = String.Empty

    ''' <summary>
    ''' The web user is preferred, with the thread principal used outside a request. Only a
    ''' non-empty name is cached, so an anonymous caller is looked up anew each time.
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
    Public Function FetchAll() As ProfessorAgendaCollection
        Dim coll As New ProfessorAgendaCollection()
        ' A query built from only the schema has no filter, so every row in the table is loaded.
        Dim qry As New Query(ProfessorAgenda.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)>
    Public Function FetchByID(Pk_ProfessorAgenda As Object) As ProfessorAgendaCollection
        ' The filter names the key column as "PK_ProfessorAgenda", so renaming that column breaks
        ' this lookup.
        Dim coll As ProfessorAgendaCollection = New ProfessorAgendaCollection().Where("PK_ProfessorAgenda", Pk_ProfessorAgenda).Load()
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)>
    Public Function FetchByQuery(qry As Query) As ProfessorAgendaCollection
        Dim coll As New ProfessorAgendaCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, True)>
    Public Function Delete(Pk_ProfessorAgenda As Object) As Boolean
        ' The result is True only when exactly one row is reported affected. For example, a key
        ' that matches nothing reports 0 and returns False.
        Return (ProfessorAgenda.Delete(Pk_ProfessorAgenda) = 1)
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, False)>
    Public Function Destroy(Pk_ProfessorAgenda As Object) As Boolean
        Return (ProfessorAgenda.Destroy(Pk_ProfessorAgenda) = 1)
    End Function

	
	
    <DataObjectMethod(DataObjectMethodType.Insert, True)>
    Public Sub Insert(Fk_Turma As Int32, Fk_Professor As Int32, Fk_Disciplina As Int32, Fk_AnoLectivoTempoLectivo As Int32, Data As DateTime)
	
        Dim item As New ProfessorAgenda()
		
        item.Fk_Turma = Fk_Turma
		
        item.Fk_Professor = Fk_Professor
		
        item.Fk_Disciplina = Fk_Disciplina
		
        item.Fk_AnoLectivoTempoLectivo = Fk_AnoLectivoTempoLectivo
		
        item.Data = Data
		

        ' No key is assigned, so Save inserts a new row with the four foreign keys and the date as
        ' given.
        item.Save(UserName)

    End Sub
	
	
    <DataObjectMethod(DataObjectMethodType.Update, True)>
    Public Sub Update(Pk_ProfessorAgenda As Int32, Fk_Turma As Int32, Fk_Professor As Int32, Fk_Disciplina As Int32, Fk_AnoLectivoTempoLectivo As Int32, Data As DateTime)
	
        Dim item As New ProfessorAgenda()
		
        ' These two calls must come before Save so that it issues an update of the row keyed by
        ' Pk_ProfessorAgenda rather than an insert; every column is then overwritten with the
        ' values passed in.
        item.MarkOld()
        item.IsLoaded = True
		
        item.Pk_ProfessorAgenda = Pk_ProfessorAgenda
		
        item.Fk_Turma = Fk_Turma
		
        item.Fk_Professor = Fk_Professor
		
        item.Fk_Disciplina = Fk_Disciplina
		
        item.Fk_AnoLectivoTempoLectivo = Fk_AnoLectivoTempoLectivo
		
        item.Data = Data
		
        item.Save(UserName)

    End Sub
	
End Class
#End Region
End Namespace
