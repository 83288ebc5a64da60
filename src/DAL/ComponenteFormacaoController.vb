' Lets data-bound web controls read and change ComponenteFormacao rows through SubSonic, with a
' name, an abbreviation and an Ordem number for each row. The DataObject attributes tell a data
' source which method handles each operation. Reads load rows into a ComponenteFormacaoCollection.
' Writes copy the arguments onto a record and save it under the name from UserName, and Update
' marks the record as stored so the existing row changes.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel


Namespace DAL
	<System.ComponentModel.DataObject()>  _
	Public Class ComponenteFormacaoController
	    Private thisSchemaLoad As ComponenteFormacao
        ''' <summary>
        ''' Cached name of the acting user; empty means the lookup still has to run.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Repeated while empty: the web request's user when there is a request, otherwise
                ' the thread principal.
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
            thisSchemaLoad = New ComponenteFormacao()
        End Sub

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchAll]() As ComponenteFormacaoCollection

			Dim coll As New ComponenteFormacaoCollection()
			' The query has only the schema and no filter, so every row is loaded and the reader
			' is then closed.
			Dim qry As New Query(ComponenteFormacao.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())

			Return coll

		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchByID](Pk_ComponenteFormacao As Object) As ComponenteFormacaoCollection

			' Filters on PK_ComponenteFormacao; with no match, the returned collection is empty.
			Dim coll As ComponenteFormacaoCollection = New ComponenteFormacaoCollection().Where("PK_ComponenteFormacao", Pk_ComponenteFormacao).Load()
			Return coll

		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchByQuery](qry As Query) As ComponenteFormacaoCollection
			Dim coll As New ComponenteFormacaoCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll

		End Function
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)>  _
		Public Function Delete(Pk_ComponenteFormacao As Object) As Boolean
		
			' True only when exactly one row is affected; an unknown key gives 0 and False.
			Return (ComponenteFormacao.Delete(Pk_ComponenteFormacao) = 1)

		End Function
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)>  _
	    Public Function Destroy(Pk_ComponenteFormacao As Object) As Boolean

	        Return (ComponenteFormacao.Destroy(Pk_ComponenteFormacao) = 1)

	    End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)>  _
        Public Sub Insert(Designacao As String, Abreviatura As String, Ordem As Integer) 

			Dim item As New ComponenteFormacao()
		    
			item.Designacao = Designacao
			
			item.Abreviatura = Abreviatura
			
			' Ordem is stored as given; no check for duplicates or order is made here.
			item.Ordem = Ordem
			
		
		  item.Save(UserName)
		End  Sub
		
	  
	   <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)>  _
       Public Sub Update(Pk_ComponenteFormacao As Integer, Designacao As String, Abreviatura As String, Ordem As Integer) 

			Dim item As New ComponenteFormacao()
		
			' MarkOld makes Save update the row keyed by Pk_ComponenteFormacao instead of
			' inserting another.
			item.MarkOld()
			item.IsLoaded = True
		
			item.Pk_ComponenteFormacao = Pk_ComponenteFormacao
              
			item.Designacao = Designacao
				
			item.Abreviatura = Abreviatura
				
			item.Ordem = Ordem
			
		
		  ' Saves with UserName as the acting user; every column assigned above is written from
		  ' the arguments.
		  item.Save(UserName)
		End  Sub		
	End Class
End Namespace
