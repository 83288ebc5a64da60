' Wraps MatriculaAlunoAssiduidadeFCT rows for data-bound controls. Fetches load a
' MatriculaAlunoAssiduidadeFCTCollection, and Delete and Destroy report success only for a single
' affected row. Insert and Update fill an entity from their arguments before calling Save with the
' cached UserName. Update skips reading the row first by marking its new entity as already
' persisted.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DAL

Namespace DAL
	''' <summary>
	''' Controller class for MatriculaAlunoAssiduidadeFCT
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class MatriculaAlunoAssiduidadeFCTController
		' Preload our schema..
		Dim thisSchemaLoad As MatriculaAlunoAssiduidadeFCT = New MatriculaAlunoAssiduidadeFCT()
		''' <summary>
		''' Filled on the first non-empty lookup in UserName and reused by every later Save from
		''' this instance.
		''' </summary>
		Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' HttpContext.Current is Nothing outside a web request, and then the thread's
                    ' principal supplies the name instead.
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
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As MatriculaAlunoAssiduidadeFCTCollection
			Dim coll As New MatriculaAlunoAssiduidadeFCTCollection()
			Dim qry As New Query(MatriculaAlunoAssiduidadeFCT.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
	
		''' <summary>
		''' Filters on the PK_MatriculaAlunoAssiduidadeFCT column; an unmatched key gives an empty
		''' collection.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_MatriculaAlunoAssiduidadeFCT As Object) As MatriculaAlunoAssiduidadeFCTCollection
			Dim coll As MatriculaAlunoAssiduidadeFCTCollection = New MatriculaAlunoAssiduidadeFCTCollection().Where("PK_MatriculaAlunoAssiduidadeFCT", Pk_MatriculaAlunoAssiduidadeFCT).Load()
			Return coll
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry as Query) As MatriculaAlunoAssiduidadeFCTCollection
			Dim coll As New MatriculaAlunoAssiduidadeFCTCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		''' <summary>
		''' The entity's Delete returns a row count; for example 1 gives True, while 0 for a missing
		''' key gives False.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_MatriculaAlunoAssiduidadeFCT As Object) As Boolean
			Return (MatriculaAlunoAssiduidadeFCT.Delete(Pk_MatriculaAlunoAssiduidadeFCT) = 1)
		End Function
		
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, false)> _
		Public Function Destroy(ByVal Pk_MatriculaAlunoAssiduidadeFCT As Object) As Boolean
			Return (MatriculaAlunoAssiduidadeFCT.Destroy(Pk_MatriculaAlunoAssiduidadeFCT) = 1)
		End Function
		
	
		
		''' <summary>
		''' Fk_MatriculaAlunoFCT_Unused is still written on insert, like every other argument, so
		''' callers must supply a value for it.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_MatriculaAlunoFCT_Unused As Integer _
		    ,ByVal Data As DateTime _
		    ,ByVal Horas As Double _
		    ,ByVal CreatedOn As DateTime _
		    ,ByVal CreatedBy As String _
		    ,ByVal ModifiedOn As DateTime _
		    ,ByVal ModifiedBy As String _
		    ,ByVal Faltou As Boolean _
		    ,ByVal Fk_MatriculaAlunoFCTEstagio As Integer)
		
			Dim item As New MatriculaAlunoAssiduidadeFCT()
			
			item.Fk_MatriculaAlunoFCT_Unused = Fk_MatriculaAlunoFCT_Unused
			
			item.Data = Data
			
			item.Horas = Horas
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			item.Faltou = Faltou
			
			item.Fk_MatriculaAlunoFCTEstagio = Fk_MatriculaAlunoFCTEstagio
			
	
			' Save receives UserName, resolved from the web or thread identity, for the row it
			' inserts.
			item.Save(UserName)
		End Sub
		
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(ByVal Pk_MatriculaAlunoAssiduidadeFCT As Integer _
		    ,ByVal Fk_MatriculaAlunoFCT_Unused As Integer _
		    ,ByVal Data As DateTime _
		    ,ByVal Horas As Double _
		    ,ByVal CreatedOn As DateTime _
		    ,ByVal CreatedBy As String _
		    ,ByVal ModifiedOn As DateTime _
		    ,ByVal ModifiedBy As String _
		    ,ByVal Faltou As Boolean _
		    ,ByVal Fk_MatriculaAlunoFCTEstagio As Integer)
		
			Dim item As New MatriculaAlunoAssiduidadeFCT()
            ' Flagging the entity as old and loaded is what turns Save into an update of the row
            ' with Pk_MatriculaAlunoAssiduidadeFCT rather than an insert.
            item.MarkOld()
            item.IsLoaded = True
		
			item.Pk_MatriculaAlunoAssiduidadeFCT = Pk_MatriculaAlunoAssiduidadeFCT
			
			item.Fk_MatriculaAlunoFCT_Unused = Fk_MatriculaAlunoFCT_Unused
			
			item.Data = Data
			
			item.Horas = Horas
			
			' Creation audit values are overwritten from the arguments as well, so they must be
			' passed through unchanged to keep them.
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			item.Faltou = Faltou
			
			item.Fk_MatriculaAlunoFCTEstagio = Fk_MatriculaAlunoFCTEstagio
			
	        item.Save(UserName)
		End Sub
		
	End Class
End Namespace
