' Wraps the TempoTipoFalta table for ASP.NET data-source controls with SubSonic-backed select,
' delete, insert and update methods. Selects fill a collection from a query reader. Insert and
' Update build an entity from their parameters and save it under the user name cached by UserName.
' Update marks the entity as existing and sets its key, so Save changes that row.
Option Strict Off

Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

    ''' <summary>
    ''' Controller class for dbo.TempoTipoFalta
    ''' </summary>
    <System.ComponentModel.DataObject()> Public Class TempoTipoFaltumController

        ' Preload our schema..
        Dim thisSchemaLoad As TempoTipoFaltum = New TempoTipoFaltum()
       
        ''' <summary>
        ''' Empty means unresolved. If the resolved name is itself empty, the lookup is repeated on
        ''' the next read.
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
                    ' Setting the property name inside Get supplies the getter's return value.
                    UserName = strUserName
                Else
                    UserName = strUserName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Runs an unconditioned query, loading every row, and closes the reader afterwards.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As TempoTipoFaltumCollection
            Dim coll As TempoTipoFaltumCollection = New TempoTipoFaltumCollection
            Dim qry As Query = New Query(TempoTipoFaltum.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Matches on PK_TempoTipoFalta and returns a collection, which is empty when nothing
        ''' matches.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_TempoTipoFalta As Object) As TempoTipoFaltumCollection
            Dim coll As TempoTipoFaltumCollection = New TempoTipoFaltumCollection().Where("PK_TempoTipoFalta", Pk_TempoTipoFalta).Load
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As TempoTipoFaltumCollection
            Dim coll As TempoTipoFaltumCollection = New TempoTipoFaltumCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Default delete method. It returns True only for exactly one affected row.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_TempoTipoFalta As Object) As Boolean
            Return (ActiveRecord(Of TempoTipoFaltum).Delete(Pk_TempoTipoFalta) = 1)
        End Function

	    ''' <summary>
	    ''' Applies the same one-row check, exposed as a non-default delete method.
	    ''' </summary>
	    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
	    Public Function Destroy(ByVal Pk_TempoTipoFalta As Object) As Boolean
		    Return (ActiveRecord(Of TempoTipoFaltum).Destroy(Pk_TempoTipoFalta) = 1)
	    End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert( _
					ByVal Fk_LinhaMatriculaFalta As Integer, _
					ByVal Fk_TipoFalta As Integer, _
					ByVal Tempo As Integer)
            ' All three values are plain Integers, so a zero foreign key is written as 0, not as
            ' null.
            Dim item As TempoTipoFaltum = New TempoTipoFaltum()

            item.Fk_LinhaMatriculaFalta = Fk_LinhaMatriculaFalta
			item.Fk_TipoFalta = Fk_TipoFalta
			item.Tempo = Tempo
	
            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update( _
					ByVal Pk_TempoTipoFalta As Integer, _
					ByVal Fk_LinhaMatriculaFalta As Integer, _
					ByVal Fk_TipoFalta As Integer, _
					ByVal Tempo As Integer)
            Dim item As TempoTipoFaltum = New TempoTipoFaltum()

            ' Marking the item old and loaded turns Save into an update of the row whose key is
            ' set below.
            item.MarkOld
	        item.IsLoaded = True

        ' Every non-key column is overwritten with the parameters, since nothing is read from the
        ' database first.
        item.Pk_TempoTipoFalta = Pk_TempoTipoFalta
			item.Fk_LinhaMatriculaFalta = Fk_LinhaMatriculaFalta
			item.Fk_TipoFalta = Fk_TipoFalta
			item.Tempo = Tempo
	
            item.Save(UserName)
        End Sub

    End Class

End Namespace
