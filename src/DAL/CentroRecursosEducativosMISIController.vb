' Lets data-bound web controls read and change CentroRecursosEducativosMISI rows through SubSonic,
' each row tied to a school by Fk_Escola. The DataObject attributes expose the fetch, insert,
' update and delete methods to a data source. Fetches load rows into a
' CentroRecursosEducativosMISICollection. Insert and Update copy their arguments onto a record and
' call Save with the resolved user name, and Update marks the record as stored first so the
' existing row is changed.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel


Namespace DAL
	<System.ComponentModel.DataObject()>  _
	Public Class CentroRecursosEducativosMISIController
	    Private thisSchemaLoad As CentroRecursosEducativosMISI
        ''' <summary>
        ''' Cached acting user name; empty until the first lookup finds a name.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Looks the name up while the cache is empty: from the web request's user if there
                ' is a request, else from the thread principal.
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
            thisSchemaLoad = New CentroRecursosEducativosMISI()
        End Sub

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchAll]() As CentroRecursosEducativosMISICollection

			Dim coll As New CentroRecursosEducativosMISICollection()
			' A schema-only query has no filter, so the whole table is loaded and the reader is
			' closed afterwards.
			Dim qry As New Query(CentroRecursosEducativosMISI.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())

			Return coll

		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchByID](Pk_CentroRecursoEducativoMISI As Object) As CentroRecursosEducativosMISICollection

			' The filter column is PK_CentroRecursoEducativoMISI; an unknown key gives an empty
			' collection.
			Dim coll As CentroRecursosEducativosMISICollection = New CentroRecursosEducativosMISICollection().Where("PK_CentroRecursoEducativoMISI", Pk_CentroRecursoEducativoMISI).Load()
			Return coll

		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchByQuery](qry As Query) As CentroRecursosEducativosMISICollection
			Dim coll As New CentroRecursosEducativosMISICollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll

		End Function
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)>  _
		Public Function Delete(Pk_CentroRecursoEducativoMISI As Object) As Boolean
		
			' True only if exactly one row was affected; for example, a key with no row yields 0
			' and False.
			Return (CentroRecursosEducativosMISI.Delete(Pk_CentroRecursoEducativoMISI) = 1)

		End Function
		''' <summary>
		''' Flagged as non-default, so a data source calls Delete; the return rule is the same.
		''' </summary>
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)>  _
	    Public Function Destroy(Pk_CentroRecursoEducativoMISI As Object) As Boolean

	        Return (CentroRecursosEducativosMISI.Destroy(Pk_CentroRecursoEducativoMISI) = 1)

	    End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)>  _
        Public Sub Insert(Fk_Escola As Integer, Tipo As Integer, Designacao As String, Area As Integer, CapacidadeAcolhimento As Integer, MediaUtentes As Integer, _
            Funcionamento As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String) 

			Dim item As New CentroRecursosEducativosMISI()
		    
			' The numeric fields such as Area, CapacidadeAcolhimento and MediaUtentes are copied
			' without any range check.
			item.Fk_Escola = Fk_Escola
			
			item.Tipo = Tipo
			
			item.Designacao = Designacao
			
			item.Area = Area
			
			item.CapacidadeAcolhimento = CapacidadeAcolhimento
			
			item.MediaUtentes = MediaUtentes
			
			item.Funcionamento = Funcionamento
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
		
		  ' The record is new, so Save inserts it under UserName.
		  item.Save(UserName)
		End  Sub
		
	  
	   <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)>  _
       Public Sub Update(Pk_CentroRecursoEducativoMISI As Integer, Fk_Escola As Integer, Tipo As Integer, Designacao As String, Area As Integer, CapacidadeAcolhimento As Integer, MediaUtentes As Integer, _
           Funcionamento As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String) 

			Dim item As New CentroRecursosEducativosMISI()
		
			' Marking the record old before Save makes it an update of the row whose key is set
			' below; otherwise a new row would be inserted.
			item.MarkOld()
			item.IsLoaded = True
		
			item.Pk_CentroRecursoEducativoMISI = Pk_CentroRecursoEducativoMISI
              
			' All columns are taken from the arguments, so a caller that omits a value overwrites
			' the stored one.
			item.Fk_Escola = Fk_Escola
				
			item.Tipo = Tipo
				
			item.Designacao = Designacao
				
			item.Area = Area
				
			item.CapacidadeAcolhimento = CapacidadeAcolhimento
				
			item.MediaUtentes = MediaUtentes
				
			item.Funcionamento = Funcionamento
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
			
		
		  ' Same save call as Insert, but it acts as an update because of MarkOld.
		  item.Save(UserName)
		End  Sub		
	End Class
End Namespace
