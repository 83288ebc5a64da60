' Lets data-bound web controls read and change Cae rows through SubSonic, and is attributed so a
' data source can find its select, insert, update and delete methods. Reads load rows into a
' CaeCollection. Writes build a Cae record from the arguments and save it under the name that
' UserName resolves.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel


Namespace DAL
	<System.ComponentModel.DataObject()>  _
	Public Class CaeController
	    Private thisSchemaLoad As Cae
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The lookup runs while the cached name is empty, taking it from the web request's
                ' user or, outside a request, from the thread principal.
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

        Public Sub New()
            thisSchemaLoad = New Cae()
        End Sub

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchAll]() As CaeCollection

			Dim coll As New CaeCollection()
			' Unfiltered query: every Cae row is loaded, and the reader is closed once the
			' collection is filled.
			Dim qry As New Query(Cae.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())

			Return coll

		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchByID](Pk_Cae As Object) As CaeCollection

			' Matches the PK_CAE column; no match yields an empty collection, not Nothing.
			Dim coll As CaeCollection = New CaeCollection().Where("PK_CAE", Pk_Cae).Load()
			Return coll

		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchByQuery](qry As Query) As CaeCollection
			Dim coll As New CaeCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll

		End Function
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)>  _
		Public Function Delete(Pk_Cae As Object) As Boolean
		
			' Success means exactly one affected row; 0 for an unknown key returns False.
			Return (Cae.Delete(Pk_Cae) = 1)

		End Function
		''' <summary>
		''' Marked as the non-default delete, so a data source binds Delete unless told otherwise.
		''' </summary>
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)>  _
	    Public Function Destroy(Pk_Cae As Object) As Boolean

	        Return (Cae.Destroy(Pk_Cae) = 1)

	    End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)>  _
        Public Sub Insert(Descricao As String, Fk_Dre As Integer) 

			Dim item As New Cae()
		    
			item.Descricao = Descricao
			
			item.Fk_Dre = Fk_Dre
			
		
		  ' Saves a new record, so this inserts, with UserName as the acting user.
		  item.Save(UserName)
		End  Sub
		
	  
	   <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)>  _
       Public Sub Update(Pk_Cae As Integer, Descricao As String, Fk_Dre As Integer) 

			Dim item As New Cae()
		
			' Without MarkOld, the Save below would insert instead of updating the row that Pk_Cae
			' identifies.
			item.MarkOld()
			item.IsLoaded = True
		
			item.Pk_Cae = Pk_Cae
              
			item.Descricao = Descricao
				
			item.Fk_Dre = Fk_Dre
			
		
		  item.Save(UserName)
		End  Sub		
	End Class
End Namespace
