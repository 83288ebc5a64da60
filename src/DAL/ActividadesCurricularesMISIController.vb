' Wraps the ActividadesCurricularesMISI table for data-bound pages using SubSonic. The fetch
' methods return collections for the whole table, a single key or a caller-built query. The delete
' methods turn the affected-row count into a Boolean. Insert and Update build a record from their
' arguments and persist it with Save, passing the user name that UserName works out once per
' controller instance.
Imports System
Imports System.Linq
Imports System.Web
Imports System.ComponentModel

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Controller class for ActividadesCurricularesMISI
	''' </summary>
	<DataObject()> _
	Public Class ActividadesCurricularesMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As ActividadesCurricularesMISI = New ActividadesCurricularesMISI()
		''' <summary>
		''' Stays empty until a non-blank name is found. While empty, every read of UserName repeats
		''' the lookup.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				If strUserName.Length = 0 Then
					' In a web request the request's user is taken. Otherwise the name comes from
					' the thread principal.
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
        ''' Returns a ActividadesCurricularesMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As ActividadesCurricularesMISICollection
            Dim coll As New ActividadesCurricularesMISICollection()
            ' The schema-only query has no conditions, so all rows are loaded.
            Dim qry As New Query(ActividadesCurricularesMISI.Schema)
            ' Fills the collection from the reader and then closes the reader.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Returns a ActividadesCurricularesMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_ActividadeCurricularMISI As Object) As ActividadesCurricularesMISICollection
            ' Filters on the PK_ActividadeCurricularMISI column named as a string. The returned
            ' collection has no items when the key is absent.
            Dim coll As ActividadesCurricularesMISICollection = New ActividadesCurricularesMISICollection().Where("PK_ActividadeCurricularMISI", Pk_ActividadeCurricularMISI).Load
            Return coll
        End Function
        ''' <summary>
        ''' Returns a ActividadesCurricularesMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As ActividadesCurricularesMISICollection
            Dim coll As New ActividadesCurricularesMISICollection()
            ' The query passed in fully controls which rows come back.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function
        ''' <summary>
        ''' Deletes one ActividadesCurricularesMISI
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_ActividadeCurricularMISI As Object) As Boolean
            ' Succeeds only on exactly one affected row. Zero gives False.
            Return (ActividadesCurricularesMISI.Delete(Pk_ActividadeCurricularMISI) = 1)
        End Function
        ''' <summary>
        ''' Destroys one ActividadesCurricularesMISI
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_ActividadeCurricularMISI As Object) As Boolean
            ' Same check as Delete. It is flagged as a non-default delete method for data sources.
            Return (ActividadesCurricularesMISI.Destroy(Pk_ActividadeCurricularMISI) = 1)
        End Function
        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Escola As Integer, ByVal DataInicio As DateTime, ByVal DataFim As DateTime, ByVal Designacao As String, ByVal Objectivos As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New ActividadesCurricularesMISI()
            ' No primary key is set on the new object, so Save inserts it as a new row.
            item.Fk_Escola = Fk_Escola

            item.DataInicio = DataInicio

            item.DataFim = DataFim

            item.Designacao = Designacao

            item.Objectivos = Objectivos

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
        Public Sub Update(ByVal Pk_ActividadeCurricularMISI As Integer, ByVal Fk_Escola As Integer, ByVal DataInicio As DateTime, ByVal DataFim As DateTime, ByVal Designacao As String, ByVal Objectivos As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New ActividadesCurricularesMISI()
            ' The object is marked as old and loaded without being fetched, so Save updates the
            ' row with Pk_ActividadeCurricularMISI instead of inserting.
            item.MarkOld()
            item.IsLoaded = True
            item.Pk_ActividadeCurricularMISI = Pk_ActividadeCurricularMISI


            item.Fk_Escola = Fk_Escola

            ' DataInicio and DataFim are stored as given. Nothing here checks that the start
            ' precedes the end.
            item.DataInicio = DataInicio

            item.DataFim = DataFim

            item.Designacao = Designacao

            item.Objectivos = Objectivos

            ' The creation columns are overwritten as well, so the original values must be passed
            ' back in.
            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub


	End Class
End Namespace
