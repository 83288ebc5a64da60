' Lets data-bound web controls read and change Averbamento rows through SubSonic, with the
' DataObject attributes marking which method serves select, insert, update and delete. Reads run a
' SubSonic query or collection filter and load the rows into an AverbamentoCollection. Writes fill
' an Averbamento record from loose parameters and call Save with the name from UserName. Update
' first marks a new record as already stored, so Save changes the existing row instead of adding
' one.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel


Namespace DAL
	<System.ComponentModel.DataObject()>  _
	Public Class AverbamentoController
	    Private thisSchemaLoad As Averbamento
        ''' <summary>
        ''' Caches the acting user's name; an empty value means it has not been looked up yet.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Only an empty cache triggers a lookup, so an identity whose name is itself empty
                ' is looked up again on every read. The current web request's user comes first,
                ' and the thread principal is used when there is no request.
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
            thisSchemaLoad = New Averbamento()
        End Sub

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchAll]() As AverbamentoCollection

			Dim coll As New AverbamentoCollection()
			' A query built only from the schema has no conditions, so it reads every row;
			' LoadAndCloseReader fills the collection and closes the reader.
			Dim qry As New Query(Averbamento.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())

			Return coll

		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchByID](Pk_Averbamento As Object) As AverbamentoCollection

			' Filters on the PK_Averbamento column and returns a collection, which is empty when
			' no row has that key.
			Dim coll As AverbamentoCollection = New AverbamentoCollection().Where("PK_Averbamento", Pk_Averbamento).Load()
			Return coll

		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchByQuery](qry As Query) As AverbamentoCollection
			Dim coll As New AverbamentoCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll

		End Function
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)>  _
		Public Function Delete(Pk_Averbamento As Object) As Boolean
		
			' True only when exactly one row is reported, so a key that matches nothing gives 0
			' and returns False.
			Return (Averbamento.Delete(Pk_Averbamento) = 1)

		End Function
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)>  _
	    Public Function Destroy(Pk_Averbamento As Object) As Boolean

	        Return (Averbamento.Destroy(Pk_Averbamento) = 1)

	    End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)>  _
        Public Sub Insert(CodigoInterno As Integer, Abreviatura As String, AverbamentoX As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, _
            ModifiedBy As String) 

			Dim item As New Averbamento()
		    
			item.CodigoInterno = CodigoInterno
			
			item.Abreviatura = Abreviatura
			
			item.AverbamentoX = AverbamentoX
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
		
		  ' The record is new, so Save inserts it and passes UserName as the acting user.
		  item.Save(UserName)
		End  Sub
		
	  
	   <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)>  _
       Public Sub Update(Pk_Averbamento As Integer, CodigoInterno As Integer, Abreviatura As String, AverbamentoX As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, _
           ModifiedBy As String) 

			Dim item As New Averbamento()
		
			' MarkOld flags the record as already stored, so Save updates the row whose key is
			' assigned below. Without it, Save would insert another row.
			item.MarkOld()
			item.IsLoaded = True
		
			item.Pk_Averbamento = Pk_Averbamento
              
			' Every column is assigned from the arguments, so a caller must pass current values
			' for the columns it does not mean to change.
			item.CodigoInterno = CodigoInterno
				
			item.Abreviatura = Abreviatura
				
			item.AverbamentoX = AverbamentoX
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
			
		
		  item.Save(UserName)
		End  Sub		
	End Class
End Namespace
