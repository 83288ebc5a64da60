' Gives ObjectDataSource controls read, insert, update and delete access to the ActasDireccaoCurso
' table via SubSonic. Reads build a Query or a Where filter and load a collection. Deletes report
' whether exactly one row changed. Writes fill a record object and call Save with the user name
' resolved by UserName, which is worked out on first use and then reused by later calls on the
' same controller.
Imports System
Imports System.Linq
Imports System.Web
Imports System.ComponentModel

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Controller class for ActasDireccaoCurso
	''' </summary>
	<DataObject()> _
	Public Class ActasDireccaoCursoController
        ' Preload our schema..
        Dim thisSchemaLoad As ActasDireccaoCurso = New ActasDireccaoCurso()
		''' <summary>
		''' Holds the resolved user name. While it is empty the getter resolves it again, so an
		''' anonymous or blank identity is looked up on every read.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				If strUserName.Length = 0 Then
					' The web request's user is used when a request is active. Otherwise the
					' thread's principal supplies the name.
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
        ''' Returns a ActasDireccaoCurso Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As ActasDireccaoCursoCollection
            Dim coll As New ActasDireccaoCursoCollection()
            ' With no conditions added, the query returns the whole table.
            Dim qry As New Query(ActasDireccaoCurso.Schema)
            ' Rows are copied into the collection before the reader is closed.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Returns a ActasDireccaoCurso Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_ActaDireccaoCurso As Object) As ActasDireccaoCursoCollection
            ' The column is named as a string, PK_ActaDireccaoCurso. Callers get back a collection
            ' holding zero or one record, not the record itself.
            Dim coll As ActasDireccaoCursoCollection = New ActasDireccaoCursoCollection().Where("PK_ActaDireccaoCurso", Pk_ActaDireccaoCurso).Load
            Return coll
        End Function
        ''' <summary>
        ''' Returns a ActasDireccaoCurso Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As ActasDireccaoCursoCollection
            Dim coll As New ActasDireccaoCursoCollection()
            ' Whatever table, filters and order the caller built into qry decide the contents.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function
        ''' <summary>
        ''' Deletes one ActasDireccaoCurso
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_ActaDireccaoCurso As Object) As Boolean
            ' The result is True only for a count of exactly 1, so a missing key returns False.
            Return (ActasDireccaoCurso.Delete(Pk_ActaDireccaoCurso) = 1)
        End Function
        ''' <summary>
        ''' Destroys one ActasDireccaoCurso
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_ActaDireccaoCurso As Object) As Boolean
            ' Behaves like Delete, but the attribute's False flag keeps data sources from picking
            ' it by default.
            Return (ActasDireccaoCurso.Destroy(Pk_ActaDireccaoCurso) = 1)
        End Function
        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Curso As Integer, ByVal Data As DateTime, ByVal Hora As String, ByVal Fk_Presidente As Integer, ByVal Fk_Secretario As Integer, ByVal Acta As String, ByVal ActaBloqueada As Boolean, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal AnoLectivo As Integer)
            ' Insert takes no primary key, so the object is new and Save inserts it.
            Dim item As New ActasDireccaoCurso()
            item.Fk_Curso = Fk_Curso

            item.Data = Data

            item.Hora = Hora

            item.Fk_Presidente = Fk_Presidente

            item.Fk_Secretario = Fk_Secretario

            item.Acta = Acta

            item.ActaBloqueada = ActaBloqueada

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.AnoLectivo = AnoLectivo


            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_ActaDireccaoCurso As Integer, ByVal Fk_Curso As Integer, ByVal Data As DateTime, ByVal Hora As String, ByVal Fk_Presidente As Integer, ByVal Fk_Secretario As Integer, ByVal Acta As String, ByVal ActaBloqueada As Boolean, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal AnoLectivo As Integer)
            Dim item As New ActasDireccaoCurso()
            ' Marking the object old and loaded makes Save update the existing row with
            ' Pk_ActaDireccaoCurso instead of adding a new one, without reading the row first.
            item.MarkOld()
            item.IsLoaded = True
            item.Pk_ActaDireccaoCurso = Pk_ActaDireccaoCurso


            item.Fk_Curso = Fk_Curso

            item.Data = Data

            item.Hora = Hora

            item.Fk_Presidente = Fk_Presidente

            item.Fk_Secretario = Fk_Secretario

            item.Acta = Acta

            ' ActaBloqueada is written like any other column here. Nothing in this method checks
            ' it before saving.
            item.ActaBloqueada = ActaBloqueada

            ' The creation columns are replaced with the values passed in, so the caller must pass
            ' the stored ones to keep them unchanged.
            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.AnoLectivo = AnoLectivo

            item.Save(UserName)
        End Sub


	End Class
End Namespace
