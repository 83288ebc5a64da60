' Provides the data-source methods for MatriculaAlunoFCT rows, built on SubSonic queries and the
' entity's own Save, Delete and Destroy. Select methods fill a MatriculaAlunoFCTCollection and
' close the reader. Insert and Update copy their ten or eleven arguments onto a new entity and
' save it under the UserName cached on this instance. Update depends on MarkOld to make Save
' overwrite an existing row.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DAL

Namespace DAL
	''' <summary>
	''' Controller class for MatriculaAlunoFCT
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class MatriculaAlunoFCTController
		' Preload our schema..
		Dim thisSchemaLoad As MatriculaAlunoFCT = New MatriculaAlunoFCT()
		''' <summary>
		''' Cached identity name for this controller; a shared instance keeps writing under the
		''' first name it resolved even if the current user changes.
		''' </summary>
		Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The lookup runs whenever the cache is empty, including after a lookup that
                ' returned an empty name.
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
		''' <summary>
		''' Default select method: an unfiltered Query over the table schema, so all rows are loaded
		''' at once.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As MatriculaAlunoFCTCollection
			Dim coll As New MatriculaAlunoFCTCollection()
			Dim qry As New Query(MatriculaAlunoFCT.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
	
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_MatriculaAlunoFCT As Object) As MatriculaAlunoFCTCollection
			Dim coll As MatriculaAlunoFCTCollection = New MatriculaAlunoFCTCollection().Where("PK_MatriculaAlunoFCT", Pk_MatriculaAlunoFCT).Load()
			Return coll
		End Function
		
		''' <summary>
		''' Lets a caller pass a custom Query; results are loaded into a MatriculaAlunoFCTCollection
		''' and the reader is closed afterwards.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry as Query) As MatriculaAlunoFCTCollection
			Dim coll As New MatriculaAlunoFCTCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_MatriculaAlunoFCT As Object) As Boolean
			Return (MatriculaAlunoFCT.Delete(Pk_MatriculaAlunoFCT) = 1)
		End Function
		
		
		''' <summary>
		''' Returns False unless the entity's Destroy reports exactly one row; the attribute marks
		''' it as a non-default delete.
		''' </summary>
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, false)> _
		Public Function Destroy(ByVal Pk_MatriculaAlunoFCT As Object) As Boolean
			Return (MatriculaAlunoFCT.Destroy(Pk_MatriculaAlunoFCT) = 1)
		End Function
		
	
		
		''' <summary>
		''' Every argument, including the _Unused and _Deleted foreign keys, is copied onto the new
		''' entity, so Save inserts all of them.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_Turma As Integer _
		    ,ByVal Fk_Aluno As Integer _
		    ,ByVal Fk_Empresa_Unused As Integer _
		    ,ByVal Fk_Monitor_Unused As Integer _
		    ,ByVal Fk_ProfessorOrientador_Unused As Integer _
		    ,ByVal CreatedOn As DateTime _
		    ,ByVal CreatedBy As String _
		    ,ByVal ModifiedOn As DateTime _
		    ,ByVal ModifiedBy As String _
		    ,ByVal Fk_ProfessorOrientador_Deleted As Integer)
		
			Dim item As New MatriculaAlunoFCT()
			
			item.Fk_Turma = Fk_Turma
			
			item.Fk_Aluno = Fk_Aluno
			
			item.Fk_Empresa_Unused = Fk_Empresa_Unused
			
			item.Fk_Monitor_Unused = Fk_Monitor_Unused
			
			item.Fk_ProfessorOrientador_Unused = Fk_ProfessorOrientador_Unused
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			item.Fk_ProfessorOrientador_Deleted = Fk_ProfessorOrientador_Deleted
			
	
			item.Save(UserName)
		End Sub
		
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(ByVal Pk_MatriculaAlunoFCT As Integer _
		    ,ByVal Fk_Turma As Integer _
		    ,ByVal Fk_Aluno As Integer _
		    ,ByVal Fk_Empresa_Unused As Integer _
		    ,ByVal Fk_Monitor_Unused As Integer _
		    ,ByVal Fk_ProfessorOrientador_Unused As Integer _
		    ,ByVal CreatedOn As DateTime _
		    ,ByVal CreatedBy As String _
		    ,ByVal ModifiedOn As DateTime _
		    ,ByVal ModifiedBy As String _
		    ,ByVal Fk_ProfessorOrientador_Deleted As Integer)
		
			' Creating a new entity and marking it old avoids a fetch before the update;
			' Pk_MatriculaAlunoFCT then tells Save which row to overwrite.
			Dim item As New MatriculaAlunoFCT()
            item.MarkOld()
            item.IsLoaded = True
		
			item.Pk_MatriculaAlunoFCT = Pk_MatriculaAlunoFCT
			
			item.Fk_Turma = Fk_Turma
			
			item.Fk_Aluno = Fk_Aluno
			
			item.Fk_Empresa_Unused = Fk_Empresa_Unused
			
			item.Fk_Monitor_Unused = Fk_Monitor_Unused
			
			item.Fk_ProfessorOrientador_Unused = Fk_ProfessorOrientador_Unused
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			item.Fk_ProfessorOrientador_Deleted = Fk_ProfessorOrientador_Deleted
			
	        ' Any exception from Save is not caught here and reaches the data-bound caller.
	        item.Save(UserName)
		End Sub
		
	End Class
End Namespace
