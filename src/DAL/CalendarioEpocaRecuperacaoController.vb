' Lets data-bound web controls read and change CalendarioEpocaRecuperacao rows through SubSonic,
' one row for each test date, time and room, linked by key columns. The DataObject attributes tell
' a data source which method serves each of select, insert, update and delete. Reads load rows
' into a CalendarioEpocaRecuperacaoCollection, and writes fill a record from the arguments and
' save it under the name from UserName. Update depends on MarkOld being called before Save so that
' the existing row is changed.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel


Namespace DAL
	<System.ComponentModel.DataObject()>  _
	Public Class CalendarioEpocaRecuperacaoController
	    Private thisSchemaLoad As CalendarioEpocaRecuperacao
        ''' <summary>
        ''' Holds the resolved user name; empty means not yet resolved.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' An empty cache leads to a lookup, from the web request's user when a request
                ' exists and otherwise from the thread principal. A name that resolves to empty is
                ' looked up again next time.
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
            thisSchemaLoad = New CalendarioEpocaRecuperacao()
        End Sub

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchAll]() As CalendarioEpocaRecuperacaoCollection

			Dim coll As New CalendarioEpocaRecuperacaoCollection()
			' With no conditions on the query, every row is read, loaded into the collection, and
			' the reader is closed.
			Dim qry As New Query(CalendarioEpocaRecuperacao.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())

			Return coll

		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchByID](Pk_CalendarioEpocaRecuperacao As Object) As CalendarioEpocaRecuperacaoCollection

			' Filters on PK_CalendarioEpocaRecuperacao and returns a collection that is empty when
			' the key is unknown.
			Dim coll As CalendarioEpocaRecuperacaoCollection = New CalendarioEpocaRecuperacaoCollection().Where("PK_CalendarioEpocaRecuperacao", Pk_CalendarioEpocaRecuperacao).Load()
			Return coll

		End Function

		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)>  _
		Public Function [FetchByQuery](qry As Query) As CalendarioEpocaRecuperacaoCollection
			Dim coll As New CalendarioEpocaRecuperacaoCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll

		End Function
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)>  _
		Public Function Delete(Pk_CalendarioEpocaRecuperacao As Object) As Boolean
		
			' Returns True only for exactly one affected row; any other count, including 0, gives
			' False.
			Return (CalendarioEpocaRecuperacao.Delete(Pk_CalendarioEpocaRecuperacao) = 1)

		End Function
		''' <summary>
		''' Non-default delete method, with the same exactly-one-row test as Delete.
		''' </summary>
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)>  _
	    Public Function Destroy(Pk_CalendarioEpocaRecuperacao As Object) As Boolean

	        Return (CalendarioEpocaRecuperacao.Destroy(Pk_CalendarioEpocaRecuperacao) = 1)

	    End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)>  _
        Public Sub Insert(Fk_EpocaRecuperacao As Integer, Fk_Disciplina As Integer, Fk_Modulo As Integer, DataProva As DateTime, HoraProva As String, _
            Fk_Professor As Integer, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, SalaProva As String) 

			Dim item As New CalendarioEpocaRecuperacao()
		    
			' The Fk_ values are stored as given; nothing here checks that the rows they point to
			' exist.
			item.Fk_EpocaRecuperacao = Fk_EpocaRecuperacao
			
			item.Fk_Disciplina = Fk_Disciplina
			
			item.Fk_Modulo = Fk_Modulo
			
			item.DataProva = DataProva
			
			item.HoraProva = HoraProva
			
			item.Fk_Professor = Fk_Professor
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			item.SalaProva = SalaProva
			
		
		  ' The record was never marked as stored, so Save inserts it, with UserName as the acting
		  ' user.
		  item.Save(UserName)
		End  Sub
		
	  
	   <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)>  _
       Public Sub Update(Pk_CalendarioEpocaRecuperacao As Integer, Fk_EpocaRecuperacao As Integer, Fk_Disciplina As Integer, Fk_Modulo As Integer, DataProva As DateTime, HoraProva As String, _
           Fk_Professor As Integer, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, SalaProva As String) 

			Dim item As New CalendarioEpocaRecuperacao()
		
			' MarkOld makes Save update rather than insert, and the key assigned next selects
			' which row changes.
			item.MarkOld()
			item.IsLoaded = True
		
			item.Pk_CalendarioEpocaRecuperacao = Pk_CalendarioEpocaRecuperacao
              
			' Each column is overwritten from the arguments, so callers pass current values for
			' the fields they keep.
			item.Fk_EpocaRecuperacao = Fk_EpocaRecuperacao
				
			item.Fk_Disciplina = Fk_Disciplina
				
			item.Fk_Modulo = Fk_Modulo
				
			item.DataProva = DataProva
				
			item.HoraProva = HoraProva
				
			item.Fk_Professor = Fk_Professor
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
				
			item.SalaProva = SalaProva
			
		
		  ' Saves under UserName, as Insert does.
		  item.Save(UserName)
		End  Sub		
	End Class
End Namespace
