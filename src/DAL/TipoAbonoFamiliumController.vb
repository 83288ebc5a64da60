' Gives ASP.NET data-source controls select, delete, insert and update methods over the
' D_TipoAbonoFamilia table. Creating the controller constructs a TipoAbonoFamilium, whose
' constructor builds and registers the table schema before any method runs. Selects fill a
' collection from a query reader. Insert and Update build an entity from their parameters and save
' it under the cached UserName, and Update marks the entity as existing so Save rewrites the keyed
' row.
Option Strict Off

Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

    ''' <summary>
    ''' Controller class for dbo.D_TipoAbonoFamilia
    ''' </summary>
    <System.ComponentModel.DataObject()> Public Class TipoAbonoFamiliumController

        ' Preload our schema..
        Dim thisSchemaLoad As TipoAbonoFamilium = New TipoAbonoFamilium()
       
        ''' <summary>
        ''' Empty means unresolved. An empty resolved name is looked up again on the next read.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' First time this property has been called in this HTTP request - get the UserName.
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                    ' Assigning the property name inside Get sets the value the getter returns.
                    UserName = strUserName
                Else
                    UserName = strUserName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Schema is already built by the field initializer. The query has no conditions, so every
        ''' row is loaded and the reader is then closed.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As TipoAbonoFamiliumCollection
            Dim coll As TipoAbonoFamiliumCollection = New TipoAbonoFamiliumCollection
            Dim qry As Query = New Query(TipoAbonoFamilium.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Matches on PK_TipoAbonoFamilia and returns a collection, which is empty for an unknown
        ''' key.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_TipoAbonoFamilia As Object) As TipoAbonoFamiliumCollection
            Dim coll As TipoAbonoFamiliumCollection = New TipoAbonoFamiliumCollection().Where("PK_TipoAbonoFamilia", Pk_TipoAbonoFamilia).Load
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As TipoAbonoFamiliumCollection
            Dim coll As TipoAbonoFamiliumCollection = New TipoAbonoFamiliumCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Default delete method. It returns True only when exactly one row is reported affected.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_TipoAbonoFamilia As Object) As Boolean
            Return (ActiveRecord(Of TipoAbonoFamilium).Delete(Pk_TipoAbonoFamilia) = 1)
        End Function

	    ''' <summary>
	    ''' Applies the same one-row check, exposed as a non-default delete method.
	    ''' </summary>
	    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
	    Public Function Destroy(ByVal Pk_TipoAbonoFamilia As Object) As Boolean
		    Return (ActiveRecord(Of TipoAbonoFamilium).Destroy(Pk_TipoAbonoFamilia) = 1)
	    End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert( _
					ByVal Tipo As Integer, _
					ByVal Descricao As String)
            ' The parameterless constructor marks the entity new, so Save inserts it. Tipo is an
            ' Integer here, so this path never stores null.
            Dim item As TipoAbonoFamilium = New TipoAbonoFamilium()

            item.Tipo = Tipo
			item.Descricao = Descricao
	
            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update( _
					ByVal Pk_TipoAbonoFamilia As Integer, _
					ByVal Tipo As Integer, _
					ByVal Descricao As String)
            Dim item As TipoAbonoFamilium = New TipoAbonoFamilium()

            ' Marking the item old and loaded makes Save update the row with the key set below,
            ' instead of inserting.
            item.MarkOld
	        item.IsLoaded = True

        ' The key selects the row. Tipo and Descricao are overwritten, and Tipo cannot be set to
        ' null through this method.
        item.Pk_TipoAbonoFamilia = Pk_TipoAbonoFamilia
			item.Tipo = Tipo
			item.Descricao = Descricao
	
            item.Save(UserName)
        End Sub

    End Class

End Namespace
