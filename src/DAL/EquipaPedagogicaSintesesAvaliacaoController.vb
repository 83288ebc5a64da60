' Exposes EquipaPedagogicaSintesesAvaliacao rows to data-bound controls through SubSonic, using
' the same pattern as the other controllers. Fetch methods execute a Query, or a collection
' filtered on the key column, and load the rows from a data reader. Insert and Update build a new
' record object, copy every argument onto it and pass it to Save together with the caller's user
' name. What makes Update write over an existing row instead of adding one is the MarkOld call
' made before any field is set.
Option Strict Off
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel

Namespace DAL
    ''' <summary>
    ''' Controller class for EquipaPedagogicaSintesesAvaliacao
    ''' </summary>
	<DataObject()> _
    Partial Public Class EquipaPedagogicaSintesesAvaliacaoController
        ' Preload our schema..
        Dim thisSchemaLoad As EquipaPedagogicaSintesesAvaliacao = New EquipaPedagogicaSintesesAvaliacao()
        ''' <summary>
        ''' Caches the user name per controller instance; the empty initial value means "not yet
        ''' looked up".
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Only a non-empty name is ever kept: if the identity name comes back empty, the
                ' next access looks it up again.
                If strUserName.Length = 0 Then 
                    ' A web request takes the name from the request's user; any other caller, such
                    ' as a background thread, falls back to the thread's current principal.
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

        ''' <summary>
        ''' No filter is added to the Query, so every row is loaded; the reader is closed once the
        ''' collection is filled.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EquipaPedagogicaSintesesAvaliacaoCollection
            Dim coll As New EquipaPedagogicaSintesesAvaliacaoCollection()
            Dim qry As New Query(EquipaPedagogicaSintesesAvaliacao.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Filters on the column named "PK_EquipaPedagogicaSintesesAvaliacao"; no match gives an
        ''' empty collection rather than an error.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_EquipaPedagogicaSintesesAvaliacao As Object) As EquipaPedagogicaSintesesAvaliacaoCollection
            Dim coll As EquipaPedagogicaSintesesAvaliacaoCollection = New EquipaPedagogicaSintesesAvaliacaoCollection().Where("PK_EquipaPedagogicaSintesesAvaliacao", Pk_EquipaPedagogicaSintesesAvaliacao).Load()
            Return coll
        End Function

        ''' <summary>
        ''' Runs the caller's Query exactly as built, with no filter added here, so the caller
        ''' chooses which rows come back.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As EquipaPedagogicaSintesesAvaliacaoCollection
            Dim coll As New EquipaPedagogicaSintesesAvaliacaoCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_EquipaPedagogicaSintesesAvaliacao As Object) As Boolean
            ' Any affected-row count other than 1, such as 0 for a key that is not found, makes
            ' the method return False.
            Return (EquipaPedagogicaSintesesAvaliacao.Delete(Pk_EquipaPedagogicaSintesesAvaliacao) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_EquipaPedagogicaSintesesAvaliacao As Object) As Boolean
            Return (EquipaPedagogicaSintesesAvaliacao.Destroy(Pk_EquipaPedagogicaSintesesAvaliacao) = 1)
        End Function

		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_EquipaPedagogicaSinteses As Integer,ByVal Fk_AvaliacaoQualitativa As Integer,ByVal Fk_TipoAvaliacaoQualitativa As Integer,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String)
    		' A newly constructed record counts as new, so the Save at the end performs an insert;
    		' no key argument is taken.
    		Dim item As New EquipaPedagogicaSintesesAvaliacao()
    		
    		item.Fk_EquipaPedagogicaSinteses = Fk_EquipaPedagogicaSinteses
    		
    		item.Fk_AvaliacaoQualitativa = Fk_AvaliacaoQualitativa
    		
    		item.Fk_TipoAvaliacaoQualitativa = Fk_TipoAvaliacaoQualitativa
    		
    		item.CreatedOn = CreatedOn
    		
    		item.CreatedBy = CreatedBy
    		
    		item.ModifiedOn = ModifiedOn
    		
    		item.ModifiedBy = ModifiedBy
    		
    	  item.Save(UserName)
		End Sub
		
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
    	Public Sub Update(ByVal Pk_EquipaPedagogicaSintesesAvaliacao As Integer,ByVal Fk_EquipaPedagogicaSinteses As Integer,ByVal Fk_AvaliacaoQualitativa As Integer,ByVal Fk_TipoAvaliacaoQualitativa As Integer,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String)
    		Dim item As New EquipaPedagogicaSintesesAvaliacao()
    		
    			' Marks the record as already persisted so Save updates the row whose key is set
    			' below; all fields are overwritten from the arguments.
    			item.MarkOld()
    			item.IsLoaded = True
    		
    		item.Pk_EquipaPedagogicaSintesesAvaliacao = Pk_EquipaPedagogicaSintesesAvaliacao
    		
    		item.Fk_EquipaPedagogicaSinteses = Fk_EquipaPedagogicaSinteses
    		
    		item.Fk_AvaliacaoQualitativa = Fk_AvaliacaoQualitativa
    		
    		item.Fk_TipoAvaliacaoQualitativa = Fk_TipoAvaliacaoQualitativa
    		
    		item.CreatedOn = CreatedOn
    		
    		item.CreatedBy = CreatedBy
    		
    		item.ModifiedOn = ModifiedOn
    		
    		item.ModifiedBy = ModifiedBy
    		
    		item.Save(UserName)
    	End Sub
    End Class
End Namespace
