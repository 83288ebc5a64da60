Imports System
Imports System.Linq
Imports System.ComponentModel
Imports SubSonic.Utilities
Imports System.Web
Imports SubSonic

Namespace DALIMAGENS

	''' <summary>
	''' Controller class for AnexosNotificacoesProfessore
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class AnexosNotificacoesProfessoreController
        ' Preload our schema..
		Dim thisSchemaLoad As AnexosNotificacoesProfessore = New AnexosNotificacoesProfessore()
        ''' <summary>
        ''' The name is resolved on first use and cached for this controller instance. An empty name
        ''' is looked up again on every call.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' Outside a web request the thread principal supplies the name.
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                End If
                Return strUserName
            End Get
        End Property
		
		''' <summary>
		''' Fetches all TestAnexosNotificacoesProfessoreRecords
		''' </summary>
		''' <returns></returns>
	    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
		Public Function FetchAll() As AnexosNotificacoesProfessoreCollection
		    ' Loads every row, including each row's FicheiroAnexo bytes.
		    Dim coll As AnexosNotificacoesProfessoreCollection = New AnexosNotificacoesProfessoreCollection()
            Dim qry As Query = New Query(AnexosNotificacoesProfessore.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
		End Function
		
		''' <summary>
		''' Fetches a single TestAnexosNotificacoesProfessoreItem by Pk_AnexosNotificacoesProfessores
		''' </summary>
		''' <param name="Pk_AnexosNotificacoesProfessores"></param>
		''' <returns></returns>
		<DataObjectMethod(DataObjectMethodType.[Select], True)> _
		Public Function FetchByID(Pk_AnexosNotificacoesProfessores As Object) As AnexosNotificacoesProfessoreCollection		    
            ' Returns a collection, which is empty when no row matches, not a single item. The
            ' column name is PK_AnexosNotificacoesProfessores.
            Dim coll As AnexosNotificacoesProfessoreCollection = New AnexosNotificacoesProfessoreCollection().Where("PK_AnexosNotificacoesProfessores", Pk_AnexosNotificacoesProfessores).Load()
            Return coll

        End Function
		
		''' <summary>
		''' Fetches a single TestAnexosNotificacoesProfessoreItem using a Query object
		''' </summary>
		''' <param name="qry">Use a Query object</param>
		''' <returns></returns>
		<DataObjectMethod(DataObjectMethodType.[Select], True)> _
		Public Function FetchByQuery(qry As Query) As AnexosNotificacoesProfessoreCollection
		    Dim coll as AnexosNotificacoesProfessoreCollection = New AnexosNotificacoesProfessoreCollection()
		    coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
		End Function
		
		
		''' <summary>
		''' Deletes a record, can be used with ODS/ObjectDataSource
        ''' Return Type Boolean (if true, record successfully deleted)
		''' </summary>
		''' <param name="Pk_AnexosNotificacoesProfessores"></param>
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_AnexosNotificacoesProfessores As Object) As Boolean
            ' Returns True only when exactly one row was affected; zero rows gives False.
            Return AnexosNotificacoesProfessore.Delete(Pk_AnexosNotificacoesProfessores) = 1
		End Function
		
		''' <summary>
		''' Destroys a record, can be used with ODS/ObjectDataSource
        ''' Return Type Boolean (if true, record successfully deleted)
		''' </summary>
		''' <param name="Pk_AnexosNotificacoesProfessores"></param>
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_AnexosNotificacoesProfessores As Object) As Boolean
            ' Registered as the non-default delete method for data sources (False in the
            ' attribute). Returns True only when exactly one row was affected.
            Return AnexosNotificacoesProfessore.Destroy(Pk_AnexosNotificacoesProfessores) = 1
		End Function
		
		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		''' <param name="Fk_NotificacaoProfessor"></param>
		''' <param name="NomeAnexo"></param>
		''' <param name="FicheiroAnexo"></param>
		''' <param name="CreatedOn"></param>
		''' <param name="CreatedBy"></param>
		''' <param name="ModifiedOn"></param>
		''' <param name="ModifiedBy"></param>
		<DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Fk_NotificacaoProfessor As Int32, NomeAnexo As String, FicheiroAnexo As Byte(), CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
		    Dim item As AnexosNotificacoesProfessore = New AnexosNotificacoesProfessore()
		    
            item.Fk_NotificacaoProfessor = Fk_NotificacaoProfessor
				
            item.NomeAnexo = NomeAnexo
				
            item.FicheiroAnexo = FicheiroAnexo
				
            item.CreatedOn = CreatedOn
				
            item.CreatedBy = CreatedBy
				
            item.ModifiedOn = ModifiedOn
				
            item.ModifiedBy = ModifiedBy
	    
		    ' No key is set, so Save inserts a new row under the current user's name.
		    item.Save(UserName)
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Data Source
		''' </summary>
		''' <param name="Pk_AnexosNotificacoesProfessores"></param>
		''' <param name="Fk_NotificacaoProfessor"></param>
		''' <param name="NomeAnexo"></param>
		''' <param name="FicheiroAnexo"></param>
		''' <param name="CreatedOn"></param>
		''' <param name="CreatedBy"></param>
		''' <param name="ModifiedOn"></param>
		''' <param name="ModifiedBy"></param>
		<DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_AnexosNotificacoesProfessores As Int32, Fk_NotificacaoProfessor As Int32, NomeAnexo As String, FicheiroAnexo As Byte(), CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
			Dim item As AnexosNotificacoesProfessore = New AnexosNotificacoesProfessore()
			
            ' MarkOld and IsLoaded make Save issue an update keyed by the given key without
            ' reading the row first. Every column, including NomeAnexo, FicheiroAnexo and the
            ' audit fields, is overwritten with the values passed in.
            item.MarkOld()
            item.IsLoaded = True
				
            item.Pk_AnexosNotificacoesProfessores = Pk_AnexosNotificacoesProfessores
				
            item.Fk_NotificacaoProfessor = Fk_NotificacaoProfessor
				
            item.NomeAnexo = NomeAnexo
				
            item.FicheiroAnexo = FicheiroAnexo
				
            item.CreatedOn = CreatedOn
				
            item.CreatedBy = CreatedBy
				
            item.ModifiedOn = ModifiedOn
				
            item.ModifiedBy = ModifiedBy
	    
	        item.Save(UserName)
		End Sub
	End Class
End Namespace
