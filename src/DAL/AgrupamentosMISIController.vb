' Lets ObjectDataSource controls read and change rows of the AgrupamentosMISI table through
' SubSonic. Reads return collections. Deletes return whether exactly one row went. Insert and
' Update save a record built from a code and a name, passing the user name cached by UserName.
Imports System
Imports System.Linq
Imports System.Web
Imports System.ComponentModel

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	''' <summary>
	''' Controller class for AgrupamentosMISI
	''' </summary>
	<DataObject()> _
	Public Class AgrupamentosMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As AgrupamentosMISI = New AgrupamentosMISI()
		''' <summary>
		''' Empty means unresolved. A blank identity leaves it empty, so it is looked up again next
		''' time.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				If strUserName.Length = 0 Then
					' The web request's user is used when present, otherwise the thread principal.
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
        ''' Returns a AgrupamentosMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As AgrupamentosMISICollection
            Dim coll As New AgrupamentosMISICollection()
            ' An unfiltered schema query, so all rows are returned.
            Dim qry As New Query(AgrupamentosMISI.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Returns a AgrupamentosMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_AgrupamentoMISI As Object) As AgrupamentosMISICollection
            ' Filters on the PK_AgrupamentoMISI column. No match gives an empty collection.
            Dim coll As AgrupamentosMISICollection = New AgrupamentosMISICollection().Where("PK_AgrupamentoMISI", Pk_AgrupamentoMISI).Load
            Return coll
        End Function
        ''' <summary>
        ''' Returns a AgrupamentosMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As AgrupamentosMISICollection
            Dim coll As New AgrupamentosMISICollection()
            ' Loads whatever the caller's query selects, then closes the reader.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function
        ''' <summary>
        ''' Deletes one AgrupamentosMISI
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_AgrupamentoMISI As Object) As Boolean
            ' True only when exactly one row was affected.
            Return (AgrupamentosMISI.Delete(Pk_AgrupamentoMISI) = 1)
        End Function
        ''' <summary>
        ''' Destroys one AgrupamentosMISI
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_AgrupamentoMISI As Object) As Boolean
            ' Same test as Delete, but it is not the data source's default delete method.
            Return (AgrupamentosMISI.Destroy(Pk_AgrupamentoMISI) = 1)
        End Function
        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Cod_Agrupamento As Integer, ByVal Nome_Agrupamento As String)
            ' Without a primary key the object is new, so Save inserts it.
            Dim item As New AgrupamentosMISI()
            item.Cod_Agrupamento = Cod_Agrupamento

            item.Nome_Agrupamento = Nome_Agrupamento


            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_AgrupamentoMISI As Integer, ByVal Cod_Agrupamento As Integer, ByVal Nome_Agrupamento As String)
            Dim item As New AgrupamentosMISI()
            ' Flagging the object as old and loaded makes Save update the row with this key,
            ' without reading it first.
            item.MarkOld()
            item.IsLoaded = True
            item.Pk_AgrupamentoMISI = Pk_AgrupamentoMISI


            ' Both columns are replaced from the arguments, so any value left out would overwrite
            ' the stored one.
            item.Cod_Agrupamento = Cod_Agrupamento

            item.Nome_Agrupamento = Nome_Agrupamento

            item.Save(UserName)
        End Sub


	End Class
End Namespace
