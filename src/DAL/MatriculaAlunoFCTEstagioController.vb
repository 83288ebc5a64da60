' Supports data-bound create, read, update and delete over MatriculaAlunoFCTEstagio rows through
' SubSonic. Reads return a MatriculaAlunoFCTEstagioCollection holding all rows, the row matching a
' key, or the result of a caller-supplied Query. Insert and Update assign Fk_MatriculaAlunoFCT,
' Fk_Empresa, Fk_Monitor and Fk_ProfessorOrientador plus the audit fields, then Save under
' UserName.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DAL

Namespace DAL
	''' <summary>
	''' Controller class for MatriculaAlunoFCTEstagio
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class MatriculaAlunoFCTEstagioController
		' Preload our schema..
		Dim thisSchemaLoad As MatriculaAlunoFCTEstagio = New MatriculaAlunoFCTEstagio()
		''' <summary>
		''' Holds the resolved user name so later reads of UserName skip the identity lookup.
		''' </summary>
		Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' Prefers the web request user when a request is active, otherwise falls back
                    ' to Thread.CurrentPrincipal.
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
		Public Function FetchAll() As MatriculaAlunoFCTEstagioCollection
			Dim coll As New MatriculaAlunoFCTEstagioCollection()
			Dim qry As New Query(MatriculaAlunoFCTEstagio.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
	
		''' <summary>
		''' PK_MatriculaAlunoFCTEstagio is matched against the given Object value; the collection
		''' holds the match or nothing.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_MatriculaAlunoFCTEstagio As Object) As MatriculaAlunoFCTEstagioCollection
			Dim coll As MatriculaAlunoFCTEstagioCollection = New MatriculaAlunoFCTEstagioCollection().Where("PK_MatriculaAlunoFCTEstagio", Pk_MatriculaAlunoFCTEstagio).Load()
			Return coll
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry as Query) As MatriculaAlunoFCTEstagioCollection
			Dim coll As New MatriculaAlunoFCTEstagioCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		''' <summary>
		''' Delete succeeds only if exactly one row is affected; zero affected rows returns False.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_MatriculaAlunoFCTEstagio As Object) As Boolean
			Return (MatriculaAlunoFCTEstagio.Delete(Pk_MatriculaAlunoFCTEstagio) = 1)
		End Function
		
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, false)> _
		Public Function Destroy(ByVal Pk_MatriculaAlunoFCTEstagio As Object) As Boolean
			Return (MatriculaAlunoFCTEstagio.Destroy(Pk_MatriculaAlunoFCTEstagio) = 1)
		End Function
		
	
		
		''' <summary>
		''' The new entity has not been marked old, so Save performs an insert with these values.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_MatriculaAlunoFCT As Integer _
		    ,ByVal Fk_Empresa As Integer _
		    ,ByVal Fk_Monitor As Integer _
		    ,ByVal Fk_ProfessorOrientador As Integer _
		    ,ByVal CreatedOn As DateTime _
		    ,ByVal CreatedBy As String _
		    ,ByVal ModifiedOn As DateTime _
		    ,ByVal ModifiedBy As String)
		
			Dim item As New MatriculaAlunoFCTEstagio()
			
			item.Fk_MatriculaAlunoFCT = Fk_MatriculaAlunoFCT
			
			item.Fk_Empresa = Fk_Empresa
			
			item.Fk_Monitor = Fk_Monitor
			
			item.Fk_ProfessorOrientador = Fk_ProfessorOrientador
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
	
			item.Save(UserName)
		End Sub
		
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(ByVal Pk_MatriculaAlunoFCTEstagio As Integer _
		    ,ByVal Fk_MatriculaAlunoFCT As Integer _
		    ,ByVal Fk_Empresa As Integer _
		    ,ByVal Fk_Monitor As Integer _
		    ,ByVal Fk_ProfessorOrientador As Integer _
		    ,ByVal CreatedOn As DateTime _
		    ,ByVal CreatedBy As String _
		    ,ByVal ModifiedOn As DateTime _
		    ,ByVal ModifiedBy As String)
		
			Dim item As New MatriculaAlunoFCTEstagio()
            ' These two calls make Save treat the entity as an existing row; leaving them out
            ' would make Save insert instead of update.
            item.MarkOld()
            item.IsLoaded = True
		
			' The key is set before Save because it selects which MatriculaAlunoFCTEstagio row
			' receives the values below.
			item.Pk_MatriculaAlunoFCTEstagio = Pk_MatriculaAlunoFCTEstagio
			
			item.Fk_MatriculaAlunoFCT = Fk_MatriculaAlunoFCT
			
			item.Fk_Empresa = Fk_Empresa
			
			item.Fk_Monitor = Fk_Monitor
			
			item.Fk_ProfessorOrientador = Fk_ProfessorOrientador
			
			' CreatedOn and CreatedBy are written too, so passing fresh values here replaces the
			' original creation record.
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
	        ' Save receives UserName alongside the explicit Modified fields set above.
	        item.Save(UserName)
		End Sub
		
	End Class
End Namespace
