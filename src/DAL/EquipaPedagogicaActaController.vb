' Exposes create, read, update and delete operations on EquipaPedagogicaActa rows to data-bound
' callers through DataObjectMethod attributes. Reads load SubSonic query results into an
' EquipaPedagogicaActaCollection. Insert and Update copy all their arguments, including
' ActaBloqueada, onto a fresh entity and call Save with the UserName property. Delete and Destroy
' return True only when the static entity call returns 1.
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
    ''' Controller class for EquipaPedagogicaActas
    ''' </summary>
	<System.ComponentModel.DataObject()> _
    Public Class EquipaPedagogicaActaController
        ' Preload our schema..
        Dim thisSchemaLoad As EquipaPedagogicaActa = New EquipaPedagogicaActa()
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Resolves the name once per controller instance. An empty result keeps this
                ' branch active, so later reads try again.
                If strUserName.Length = 0 Then
                    ' HttpContext.Current is Nothing outside an ASP.NET request, and the thread
                    ' principal is used then.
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
		Public Function FetchAll() As EquipaPedagogicaActaCollection
		    Dim coll As New EquipaPedagogicaActaCollection
			' No conditions are added, so every row is returned.
			Dim qry As New Query(EquipaPedagogicaActa.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_EquipaPedagogicaActas As Object) As EquipaPedagogicaActaCollection
		    ' The filter column is named by the string "PK_EquipaPedagogicaActas", which must
		    ' match the database column. No matching row gives an empty collection.
		    Dim coll As EquipaPedagogicaActaCollection = New EquipaPedagogicaActaCollection().Where("PK_EquipaPedagogicaActas", Pk_EquipaPedagogicaActas).Load()
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As EquipaPedagogicaActaCollection
		    ' Rows from the caller's query are loaded as EquipaPedagogicaActa items, so it should
		    ' select from that table.
		    Dim coll As New EquipaPedagogicaActaCollection
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_EquipaPedagogicaActas As Object) As Boolean
			' A count of 1 gives True; a count of 0 or anything other than 1 gives False.
			Return (EquipaPedagogicaActa.Delete(Pk_EquipaPedagogicaActas) = 1)
		End Function

		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_EquipaPedagogicaActas As Object) As Boolean
			Return (EquipaPedagogicaActa.Destroy(Pk_EquipaPedagogicaActas) = 1)
		End Function

		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Turma As Integer, ByVal Data As Date, ByVal Hora As String, ByVal Fk_Presidente As Integer, ByVal Fk_Secretario As Integer, ByVal Acta As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String, ByVal ActaBloqueada As Boolean)
			' A new entity is saved as an insert. Nothing here checks ActaBloqueada or the foreign
			' keys, so the stored values are exactly the ones passed.
			Dim item As New EquipaPedagogicaActa()
			
			item.Fk_Turma = Fk_Turma
			
			item.Data = Data
			
			item.Hora = Hora
			
			item.Fk_Presidente = Fk_Presidente
			
			item.Fk_Secretario = Fk_Secretario
			
			item.Acta = Acta
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			item.ActaBloqueada = ActaBloqueada
			
		
			' The user name passed to Save comes from UserName, not from the CreatedBy argument.
			item.Save(UserName)
		End Sub

		<DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_EquipaPedagogicaActas As Integer, ByVal Fk_Turma As Integer, ByVal Data As Date, ByVal Hora As String, ByVal Fk_Presidente As Integer, ByVal Fk_Secretario As Integer, ByVal Acta As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String, ByVal ActaBloqueada As Boolean)
			Dim item As New EquipaPedagogicaActa()
			
				' These two calls make Save update the row identified by Pk_EquipaPedagogicaActas
				' instead of inserting one. Because the stored row is never loaded, each column,
				' ActaBloqueada included, takes the argument value.
				item.MarkOld()
				item.IsLoaded = True
			
			item.Pk_EquipaPedagogicaActas = Pk_EquipaPedagogicaActas
				
			item.Fk_Turma = Fk_Turma
				
			item.Data = Data
				
			item.Hora = Hora
				
			item.Fk_Presidente = Fk_Presidente
				
			item.Fk_Secretario = Fk_Secretario
				
			item.Acta = Acta
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
				
			item.ActaBloqueada = ActaBloqueada
				
			item.Save(UserName)
		End Sub
	End Class
End Namespace
