' Exposes the AccoesFormacaoMISI table to data-bound pages through SubSonic. Each method either
' builds a query or a record object, runs it, and returns a collection or a success flag. The
' DataObject and DataObjectMethod attributes let an ObjectDataSource find the default select,
' insert, update and delete methods. Insert and Update both write through Save, passing the user
' name that UserName resolves once and then keeps for the life of the controller.
Imports System
Imports System.Linq
Imports System.Web
Imports System.ComponentModel

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Controller class for AccoesFormacaoMISI
	''' </summary>
	<DataObject()> _
	Public Class AccoesFormacaoMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As AccoesFormacaoMISI = New AccoesFormacaoMISI()
		''' <summary>
		''' Cached user name. Empty means it has not been resolved yet, so a lookup that yields an
		''' empty name is tried again on the next read.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				If strUserName.Length = 0 Then
					' Inside a web request the request's user is taken. Outside one, such as on a
					' background thread, the thread principal is used instead.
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
        ''' Returns a AccoesFormacaoMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As AccoesFormacaoMISICollection
            Dim coll As New AccoesFormacaoMISICollection()
            ' A query built only from the schema has no constraints, so every row of the table is
            ' read.
            Dim qry As New Query(AccoesFormacaoMISI.Schema)
            ' LoadAndCloseReader copies the rows into the collection and closes the reader.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Returns a AccoesFormacaoMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_AccaoFormacaoMISI As Object) As AccoesFormacaoMISICollection
            ' Filters on the PK_AccaoFormacaoMISI column by name. The result is a collection,
            ' which is empty when no row has that key, rather than a single record.
            Dim coll As AccoesFormacaoMISICollection = New AccoesFormacaoMISICollection().Where("PK_AccaoFormacaoMISI", Pk_AccaoFormacaoMISI).Load
            Return coll
        End Function
        ''' <summary>
        ''' Returns a AccoesFormacaoMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As AccoesFormacaoMISICollection
            Dim coll As New AccoesFormacaoMISICollection()
            ' The caller decides the table, filters and order. The collection holds whatever rows
            ' that query returns.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function
        ''' <summary>
        ''' Deletes one AccoesFormacaoMISI
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_AccaoFormacaoMISI As Object) As Boolean
            ' Returns True only when exactly one row was affected. A key that matches nothing
            ' gives 0 and so False.
            Return (AccoesFormacaoMISI.Delete(Pk_AccaoFormacaoMISI) = 1)
        End Function
        ''' <summary>
        ''' Destroys one AccoesFormacaoMISI
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_AccaoFormacaoMISI As Object) As Boolean
            ' Uses the same one-row test as Delete, but it is not marked as the default delete
            ' method, so a data source picks Delete.
            Return (AccoesFormacaoMISI.Destroy(Pk_AccaoFormacaoMISI) = 1)
        End Function
        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Escola As Integer, ByVal Tipo As String, ByVal DataInicio As DateTime, ByVal DataFim As DateTime, ByVal Designacao As String, ByVal Entidade As String, ByVal Duracao As Integer, ByVal Objectivos As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal AccaoRealizada As Boolean)
            ' No primary key is supplied, so the object stays new and Save inserts a row.
            Dim item As New AccoesFormacaoMISI()
            item.Fk_Escola = Fk_Escola

            item.Tipo = Tipo

            item.DataInicio = DataInicio

            item.DataFim = DataFim

            item.Designacao = Designacao

            item.Entidade = Entidade

            item.Duracao = Duracao

            item.Objectivos = Objectivos

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.AccaoRealizada = AccaoRealizada


            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_AccaoFormacaoMISI As Integer, ByVal Fk_Escola As Integer, ByVal Tipo As String, ByVal DataInicio As DateTime, ByVal DataFim As DateTime, ByVal Designacao As String, ByVal Entidade As String, ByVal Duracao As Integer, ByVal Objectivos As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal AccaoRealizada As Boolean)
            Dim item As New AccoesFormacaoMISI()
            ' Rather than loading the row first, the object is flagged as existing and loaded.
            ' Save then updates the row keyed by Pk_AccaoFormacaoMISI instead of inserting one.
            item.MarkOld()
            item.IsLoaded = True
            item.Pk_AccaoFormacaoMISI = Pk_AccaoFormacaoMISI


            item.Fk_Escola = Fk_Escola

            item.Tipo = Tipo

            item.DataInicio = DataInicio

            item.DataFim = DataFim

            item.Designacao = Designacao

            item.Entidade = Entidade

            item.Duracao = Duracao

            item.Objectivos = Objectivos

            ' Every column, including the creation fields, is overwritten from the arguments, so
            ' callers must pass the original CreatedOn and CreatedBy to keep them.
            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.AccaoRealizada = AccaoRealizada

            item.Save(UserName)
        End Sub


	End Class
End Namespace
