' Gives ASP.NET data-source controls select, delete, insert and update methods over the
' T_Codigos_Postais table through SubSonic. Selects fill a collection from a query reader. Insert
' and Update each build a new entity from their parameters and save it under the name resolved by
' UserName. Update first flags the entity as existing and sets its Id, so Save rewrites that row.
Option Strict Off

Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

    ''' <summary>
    ''' Controller class for dbo.T_Codigos_Postais
    ''' </summary>
    <System.ComponentModel.DataObject()> Public Class T_Codigos_PostaiController

        ' Preload our schema..
        Dim thisSchemaLoad As T_Codigos_Postai = New T_Codigos_Postai()
       
        ''' <summary>
        ''' Empty means the name is unresolved. An empty resolved name leaves it empty, so the
        ''' lookup repeats on the next read.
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
                    ' Assigning to the property name inside its Get sets the getter's return
                    ' value.
                    UserName = strUserName
                Else
                    UserName = strUserName
                End If
            End Get
        End Property

        ''' <summary>
        ''' The query has no conditions, so every postal-code row is loaded. The reader is closed
        ''' after filling.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As T_Codigos_PostaiCollection
            Dim coll As T_Codigos_PostaiCollection = New T_Codigos_PostaiCollection
            Dim qry As Query = New Query(T_Codigos_Postai.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Matches on the ID column. The result is a collection, which is empty when no row has
        ''' that key.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Id As Object) As T_Codigos_PostaiCollection
            Dim coll As T_Codigos_PostaiCollection = New T_Codigos_PostaiCollection().Where("ID", Id).Load
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As T_Codigos_PostaiCollection
            Dim coll As T_Codigos_PostaiCollection = New T_Codigos_PostaiCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Default delete method for binding. It returns True only when exactly one row is reported
        ''' affected.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Id As Object) As Boolean
            Return (ActiveRecord(Of T_Codigos_Postai).Delete(Id) = 1)
        End Function

	    ''' <summary>
	    ''' Applies the same one-row check as Delete, but the attribute marks it as a non-default
	    ''' delete method.
	    ''' </summary>
	    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
	    Public Function Destroy(ByVal Id As Object) As Boolean
		    Return (ActiveRecord(Of T_Codigos_Postai).Destroy(Id) = 1)
	    End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert( _
					ByVal IDCodigoPostal_Dordazo As Integer, _
					ByVal Codigo As String, _
					ByVal CP3 As String, _
					ByVal Localidade As String, _
					ByVal Antigos As Boolean)
            ' Id is not set, and Antigos is a non-nullable Boolean, so an insert always writes
            ' True or False to that column.
            Dim item As T_Codigos_Postai = New T_Codigos_Postai()

            item.IDCodigoPostal_Dordazo = IDCodigoPostal_Dordazo
			item.Codigo = Codigo
			item.CP3 = CP3
			item.Localidade = Localidade
			item.Antigos = Antigos
	
            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update( _
					ByVal Id As Integer, _
					ByVal IDCodigoPostal_Dordazo As Integer, _
					ByVal Codigo As String, _
					ByVal CP3 As String, _
					ByVal Localidade As String, _
					ByVal Antigos As Boolean)
            Dim item As T_Codigos_Postai = New T_Codigos_Postai()

            ' Marking the item old and loaded makes Save issue an update for an existing row
            ' instead of an insert.
            item.MarkOld
	        item.IsLoaded = True

        ' The Id set here selects the row to update. All other columns are overwritten from the
        ' parameters.
        item.Id = Id
			item.IDCodigoPostal_Dordazo = IDCodigoPostal_Dordazo
			item.Codigo = Codigo
			item.CP3 = CP3
			item.Localidade = Localidade
			item.Antigos = Antigos
	
            item.Save(UserName)
        End Sub

    End Class

End Namespace
