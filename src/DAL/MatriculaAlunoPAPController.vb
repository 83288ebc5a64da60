' Exposes MatriculaAlunoPAP rows to data-bound controls via SubSonic. Fetch methods fill a
' MatriculaAlunoPAPCollection, and Delete and Destroy turn the entity's affected-row count into a
' Boolean. Insert and Update copy Fk_Turma, Fk_Aluno, Fk_ProfessorOrientador, Projecto, DataNota
' and the audit fields onto an entity and save it under the per-instance UserName.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DAL

Namespace DAL
	''' <summary>
	''' Controller class for MatriculaAlunoPAP
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class MatriculaAlunoPAPController
		' Preload our schema..
		Dim thisSchemaLoad As MatriculaAlunoPAP = New MatriculaAlunoPAP()
		''' <summary>
		''' Empty until UserName first finds a non-empty identity name.
		''' </summary>
		Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Once cached, the name is returned without consulting HttpContext or the thread
                ' principal again.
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
		''' Loads the whole table through a condition-free Query.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchAll() As MatriculaAlunoPAPCollection
			Dim coll As New MatriculaAlunoPAPCollection()
			Dim qry As New Query(MatriculaAlunoPAP.Schema)
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
	
		''' <summary>
		''' Key lookup on PK_MatriculaAlunoPAP returning a collection, so a caller gets an empty
		''' collection for an unknown key.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByID(ByVal Pk_MatriculaAlunoPAP As Object) As MatriculaAlunoPAPCollection
			Dim coll As MatriculaAlunoPAPCollection = New MatriculaAlunoPAPCollection().Where("PK_MatriculaAlunoPAP", Pk_MatriculaAlunoPAP).Load()
			Return coll
		End Function
		
		<DataObjectMethod(DataObjectMethodType.Select, True)> _
		Public Function FetchByQuery(ByVal qry as Query) As MatriculaAlunoPAPCollection
			Dim coll As New MatriculaAlunoPAPCollection()
			coll.LoadAndCloseReader(qry.ExecuteReader())
			Return coll
		End Function
		
		''' <summary>
		''' Comparing with 1 means, for example, that a key matching no row returns False.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(ByVal Pk_MatriculaAlunoPAP As Object) As Boolean
			Return (MatriculaAlunoPAP.Delete(Pk_MatriculaAlunoPAP) = 1)
		End Function
		
		
		<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, false)> _
		Public Function Destroy(ByVal Pk_MatriculaAlunoPAP As Object) As Boolean
			Return (MatriculaAlunoPAP.Destroy(Pk_MatriculaAlunoPAP) = 1)
		End Function
		
	
		
		''' <summary>
		''' Projecto is a String and DataNota a DateTime; both are stored exactly as passed, with no
		''' checks in this method.
		''' </summary>
		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_Turma As Integer _
		    ,ByVal Fk_Aluno As Integer _
		    ,ByVal Fk_ProfessorOrientador As Integer _
		    ,ByVal Projecto As String _
		    ,ByVal CreatedOn As DateTime _
		    ,ByVal CreatedBy As String _
		    ,ByVal ModifiedOn As DateTime _
		    ,ByVal ModifiedBy As String _
		    ,ByVal DataNota As DateTime)
		
			Dim item As New MatriculaAlunoPAP()
			
			item.Fk_Turma = Fk_Turma
			
			item.Fk_Aluno = Fk_Aluno
			
			item.Fk_ProfessorOrientador = Fk_ProfessorOrientador
			
			item.Projecto = Projecto
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			item.DataNota = DataNota
			
	
			' UserName is resolved lazily here on the first save from this controller if no
			' earlier call filled it.
			item.Save(UserName)
		End Sub
		
		<DataObjectMethod(DataObjectMethodType.Update, True)> _
		Public Sub Update(ByVal Pk_MatriculaAlunoPAP As Integer _
		    ,ByVal Fk_Turma As Integer _
		    ,ByVal Fk_Aluno As Integer _
		    ,ByVal Fk_ProfessorOrientador As Integer _
		    ,ByVal Projecto As String _
		    ,ByVal CreatedOn As DateTime _
		    ,ByVal CreatedBy As String _
		    ,ByVal ModifiedOn As DateTime _
		    ,ByVal ModifiedBy As String _
		    ,ByVal DataNota As DateTime)
		
			Dim item As New MatriculaAlunoPAP()
            ' MarkOld with IsLoaded = True lets Save update the row named by Pk_MatriculaAlunoPAP
            ' without first loading it.
            item.MarkOld()
            item.IsLoaded = True
		
			item.Pk_MatriculaAlunoPAP = Pk_MatriculaAlunoPAP
			
			item.Fk_Turma = Fk_Turma
			
			item.Fk_Aluno = Fk_Aluno
			
			item.Fk_ProfessorOrientador = Fk_ProfessorOrientador
			
			item.Projecto = Projecto
			
			item.CreatedOn = CreatedOn
			
			item.CreatedBy = CreatedBy
			
			item.ModifiedOn = ModifiedOn
			
			item.ModifiedBy = ModifiedBy
			
			' All fields, DataNota included, are assigned before Save, so the stored row matches
			' the arguments in full.
			item.DataNota = DataNota
			
	        item.Save(UserName)
		End Sub
		
	End Class
End Namespace
