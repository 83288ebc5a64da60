' Lets data-bound web controls read and change ClasseProfissaoMISI rows through SubSonic, and is
' attributed so a data source can find each select, insert, update and delete method. Reads fill a
' ClasseProfissaoMISICollection from a SubSonic query or a key filter. Writes copy the three text
' columns onto a record and call Save with the name from UserName, and Update marks the record as
' stored before saving.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel


Namespace DAL
	<System.ComponentModel.DataObject()>  _
	Public Class ClasseProfissaoMISIController
	    Private thisSchemaLoad As ClasseProfissaoMISI
        ''' <summary>
        ''' Stores the acting user name after the first lookup that finds one.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' While the cache is empty, the name comes from the web request's user or, with no
                ' request, from the thread principal.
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
            thisSchemaLoad = New ClasseProfissaoMISI()
        End Sub

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchAll]() As ClasseProfissaoMISICollection

			Dim coll As New ClasseProfissaoMISICollection()
			' No conditions are added, so this reads all rows and closes the reader after loading.
			Dim qry As New Query(ClasseProfissaoMISI.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())

			Return coll

		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchByID](Pk_ClasseProfissaoMISI As Object) As ClasseProfissaoMISICollection

			' Key filter on PK_ClasseProfissaoMISI; when nothing matches, the collection comes
			' back empty.
			Dim coll As ClasseProfissaoMISICollection = New ClasseProfissaoMISICollection().Where("PK_ClasseProfissaoMISI", Pk_ClasseProfissaoMISI).Load()
			Return coll

		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchByQuery](qry As Query) As ClasseProfissaoMISICollection
			Dim coll As New ClasseProfissaoMISICollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll

		End Function
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)>  _
		Public Function Delete(Pk_ClasseProfissaoMISI As Object) As Boolean
		
			' Exactly one affected row means True; 0 or any other count means False.
			Return (ClasseProfissaoMISI.Delete(Pk_ClasseProfissaoMISI) = 1)

		End Function
		''' <summary>
		''' The non-default delete, checked by the same exactly-one-row rule.
		''' </summary>
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)>  _
	    Public Function Destroy(Pk_ClasseProfissaoMISI As Object) As Boolean

	        Return (ClasseProfissaoMISI.Destroy(Pk_ClasseProfissaoMISI) = 1)

	    End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)>  _
        Public Sub Insert(CodClasseProf As String, Classe_Profissao As String, IDDordazo As String) 

			Dim item As New ClasseProfissaoMISI()
		    
			item.CodClasseProf = CodClasseProf
			
			item.Classe_Profissao = Classe_Profissao
			
			item.IDDordazo = IDDordazo
			
		
		  ' Inserts, since the record was never marked as stored, and passes UserName to Save.
		  item.Save(UserName)
		End  Sub
		
	  
	   <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)>  _
       Public Sub Update(Pk_ClasseProfissaoMISI As Integer, CodClasseProf As String, Classe_Profissao As String, IDDordazo As String) 

			Dim item As New ClasseProfissaoMISI()
		
			' MarkOld turns the Save below into an update of the row keyed by
			' Pk_ClasseProfissaoMISI; skipping it would insert a new row.
			item.MarkOld()
			item.IsLoaded = True
		
			item.Pk_ClasseProfissaoMISI = Pk_ClasseProfissaoMISI
              
			' All three text columns are replaced from the arguments, so the caller supplies
			' current values for any it keeps.
			item.CodClasseProf = CodClasseProf
				
			item.Classe_Profissao = Classe_Profissao
				
			item.IDDordazo = IDDordazo
			
		
		  item.Save(UserName)
		End  Sub		
	End Class
End Namespace
