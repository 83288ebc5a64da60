' Exposes create, read, update and delete operations on EquipaPedagogicaActasOutrosElemento rows,
' each recording a Disciplina and Professor pair linked to a parent acta by
' Fk_EquipaPedagogicaActas. Reads run SubSonic queries into an
' EquipaPedagogicaActasOutrosElementoCollection. Insert and Update build an entity from the
' arguments and call Save with the UserName property. Delete and Destroy report success only when
' the static call returns 1.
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
    ''' Controller class for EquipaPedagogicaActasOutrosElementos
    ''' </summary>
	<System.ComponentModel.DataObject()> _
    Public Class EquipaPedagogicaActasOutrosElementoController
        ' Preload our schema..
        Dim thisSchemaLoad As EquipaPedagogicaActasOutrosElemento = New EquipaPedagogicaActasOutrosElemento()
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Stays empty, and so is looked up again, until a non-empty identity name is
                ' found. After that the cached name is returned.
                If strUserName.Length = 0 Then
                    ' Outside a web request HttpContext.Current is Nothing, and the thread
                    ' principal supplies the name.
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
		Public Function FetchAll() As EquipaPedagogicaActasOutrosElementoCollection
		    Dim coll As New EquipaPedagogicaActasOutrosElementoCollection
			' No conditions are added, so rows for all parent actas are returned.
			Dim qry As New Query(EquipaPedagogicaActasOutrosElemento.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_EquipaPedagogicaActasOutrosElementos As Object) As EquipaPedagogicaActasOutrosElementoCollection
		    ' Matches on the column named by the string, which is the row's own key and not the
		    ' parent acta. No match gives an empty collection.
		    Dim coll As EquipaPedagogicaActasOutrosElementoCollection = New EquipaPedagogicaActasOutrosElementoCollection().Where("PK_EquipaPedagogicaActasOutrosElementos", Pk_EquipaPedagogicaActasOutrosElementos).Load()
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry As Query) As EquipaPedagogicaActasOutrosElementoCollection
		    ' The caller decides the filter, for example one acta's other elements, and the rows
		    ' are loaded as EquipaPedagogicaActasOutrosElemento items.
		    Dim coll As New EquipaPedagogicaActasOutrosElementoCollection
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function

		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_EquipaPedagogicaActasOutrosElementos As Object) As Boolean
			' Compares the returned count with 1, so an unknown key gives 0 and False.
			Return (EquipaPedagogicaActasOutrosElemento.Delete(Pk_EquipaPedagogicaActasOutrosElementos) = 1)
		End Function

		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(ByVal Pk_EquipaPedagogicaActasOutrosElementos As Object) As Boolean
			Return (EquipaPedagogicaActasOutrosElemento.Destroy(Pk_EquipaPedagogicaActasOutrosElementos) = 1)
		End Function

		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_EquipaPedagogicaActas As Integer, ByVal Disciplina As String, ByVal Professor As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
			' A newly constructed entity is inserted by Save. Disciplina and Professor are stored
			' as given, with no checks here.
			Dim item As New EquipaPedagogicaActasOutrosElemento()
			
			item.Fk_EquipaPedagogicaActas = Fk_EquipaPedagogicaActas
			
			item.Disciplina = Disciplina
			
			item.Professor = Professor
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
		
			' Save takes the name from UserName, not the CreatedBy or ModifiedBy arguments.
			item.Save(UserName)
		End Sub

		<DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_EquipaPedagogicaActasOutrosElementos As Integer, ByVal Fk_EquipaPedagogicaActas As Integer, ByVal Disciplina As String, ByVal Professor As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
			Dim item As New EquipaPedagogicaActasOutrosElemento()
			
				' Marking the object as old and loaded turns Save into an update keyed on
				' Pk_EquipaPedagogicaActasOutrosElementos. The stored row is never read, so
				' passing only some values would overwrite the rest with the argument defaults.
				item.MarkOld()
				item.IsLoaded = True
			
			item.Pk_EquipaPedagogicaActasOutrosElementos = Pk_EquipaPedagogicaActasOutrosElementos
				
			item.Fk_EquipaPedagogicaActas = Fk_EquipaPedagogicaActas
				
			item.Disciplina = Disciplina
				
			item.Professor = Professor
				
			item.CreatedOn = CreatedOn
				
			item.CreatedBy = CreatedBy
				
			item.ModifiedOn = ModifiedOn
				
			item.ModifiedBy = ModifiedBy
				
			item.Save(UserName)
		End Sub
	End Class
End Namespace
