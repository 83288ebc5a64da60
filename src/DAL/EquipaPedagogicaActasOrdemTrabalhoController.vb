' Exposes create, read, update and delete operations on EquipaPedagogicaActasOrdemTrabalho rows,
' each holding an OrdemTrabalhos text linked to a parent acta through Fk_EquipaPedagogicaActas.
' Select methods load SubSonic query results into an EquipaPedagogicaActasOrdemTrabalhoCollection.
' Insert and Update copy their arguments onto a new entity and call Save with the UserName
' property. Delete and Destroy return True only when the static call returns 1.
Option Strict Off
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common

Namespace DAL
	''' <summary>
    ''' Controller class for EquipaPedagogicaActasOrdemTrabalho
    ''' </summary>
	<System.ComponentModel.DataObject()> _
    Public Class EquipaPedagogicaActasOrdemTrabalhoController
        ' Preload our schema..
        Dim thisSchemaLoad As EquipaPedagogicaActasOrdemTrabalho = New EquipaPedagogicaActasOrdemTrabalho()
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The name is cached after the first non-empty lookup and reused for later saves
                ' by this instance.
                If strUserName.Length = 0 Then
                    ' Uses the request user during an ASP.NET request, and otherwise the thread's
                    ' principal.
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                End If
                Return strUserName
            End Get
        End Property
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As EquipaPedagogicaActasOrdemTrabalhoCollection
		    Dim coll As New EquipaPedagogicaActasOrdemTrabalhoCollection
			' A query built from the schema alone selects the whole table, for every parent acta.
			Dim qry As New Query(EquipaPedagogicaActasOrdemTrabalho.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_EquipaPedagogicaActasOrdemTrabalhos As Object) As EquipaPedagogicaActasOrdemTrabalhoCollection
		    ' Filters by this table's own key column, given as text. It does not filter by parent
		    ' acta, and an unknown key gives an empty collection.
		    Dim coll As EquipaPedagogicaActasOrdemTrabalhoCollection = New EquipaPedagogicaActasOrdemTrabalhoCollection().Where("PK_EquipaPedagogicaActasOrdemTrabalhos", Pk_EquipaPedagogicaActasOrdemTrabalhos).Load()
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As EquipaPedagogicaActasOrdemTrabalhoCollection
		    ' Any filter, such as rows for one Fk_EquipaPedagogicaActas, must be set on the query
		    ' by the caller.
		    Dim coll As New EquipaPedagogicaActasOrdemTrabalhoCollection
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_EquipaPedagogicaActasOrdemTrabalhos As Object) As Boolean
			' Exactly one affected row means success; 0 gives False.
			Return (EquipaPedagogicaActasOrdemTrabalho.Delete(Pk_EquipaPedagogicaActasOrdemTrabalhos) = 1)
		End Function

		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_EquipaPedagogicaActasOrdemTrabalhos As Object) As Boolean
			Return (EquipaPedagogicaActasOrdemTrabalho.Destroy(Pk_EquipaPedagogicaActasOrdemTrabalhos) = 1)
		End Function

		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_EquipaPedagogicaActas As Integer, ByVal OrdemTrabalhos As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
			' No key is set on the new entity, so Save inserts it under the parent given by
			' Fk_EquipaPedagogicaActas.
			Dim item As New EquipaPedagogicaActasOrdemTrabalho()
			
			item.Fk_EquipaPedagogicaActas = Fk_EquipaPedagogicaActas
			
			item.OrdemTrabalhos = OrdemTrabalhos
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
		
			item.Save(UserName)
		End Sub

		<DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_EquipaPedagogicaActasOrdemTrabalhos As Integer, ByVal Fk_EquipaPedagogicaActas As Integer, ByVal OrdemTrabalhos As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
			Dim item As New EquipaPedagogicaActasOrdemTrabalho()
			
				' Flags the object as existing so that Save updates by
				' Pk_EquipaPedagogicaActasOrdemTrabalhos. The row is not read first, so all six
				' columns are overwritten with the arguments.
				item.MarkOld()
				item.IsLoaded = True
			
			item.Pk_EquipaPedagogicaActasOrdemTrabalhos = Pk_EquipaPedagogicaActasOrdemTrabalhos
				
			item.Fk_EquipaPedagogicaActas = Fk_EquipaPedagogicaActas
				
			item.OrdemTrabalhos = OrdemTrabalhos
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
				
			item.Save(UserName)
		End Sub
	End Class
End Namespace
