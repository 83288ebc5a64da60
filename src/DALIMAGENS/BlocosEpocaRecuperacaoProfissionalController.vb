Imports System
Imports System.Linq
Imports System.ComponentModel
Imports SubSonic.Utilities
Imports System.Web
Imports SubSonic

Namespace DALIMAGENS

	''' <summary>
	''' Controller class for BlocosEpocaRecuperacaoProfissional
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class BlocosEpocaRecuperacaoProfissionalController
        ' Preload our schema..
		Dim thisSchemaLoad As BlocosEpocaRecuperacaoProfissional = New BlocosEpocaRecuperacaoProfissional()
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
		''' Fetches all BlocosEpocaRecuperacaoProfissional records
		''' </summary>
		''' <returns></returns>
	    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
		Public Function FetchAll() As BlocosEpocaRecuperacaoProfissionalCollection
		    ' Loads every row, including each row's Relatorio bytes.
		    Dim coll As BlocosEpocaRecuperacaoProfissionalCollection = New BlocosEpocaRecuperacaoProfissionalCollection()
            Dim qry As Query = New Query(BlocosEpocaRecuperacaoProfissional.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
		End Function
		
		''' <summary>
		''' Fetches a single BlocosEpocaRecuperacaoProfissional item by Pk_BlocoEpocaRecuperacaoProfissional
		''' </summary>
		''' <param name="Pk_BlocoEpocaRecuperacaoProfissional"></param>
		''' <returns></returns>
		<DataObjectMethod(DataObjectMethodType.[Select], True)> _
		Public Function FetchByID(Pk_BlocoEpocaRecuperacaoProfissional As Object) As BlocosEpocaRecuperacaoProfissionalCollection		    
            ' Returns a collection, which is empty when no row has this key, rather than a single
            ' item.
            Dim coll As BlocosEpocaRecuperacaoProfissionalCollection = New BlocosEpocaRecuperacaoProfissionalCollection().Where("PK_BlocoEpocaRecuperacaoProfissional", Pk_BlocoEpocaRecuperacaoProfissional).Load()
            Return coll

        End Function
		
		''' <summary>
		''' Fetches BlocosEpocaRecuperacaoProfissional items using a Query object
		''' </summary>
		''' <param name="qry">Use a Query object</param>
		''' <returns></returns>
		<DataObjectMethod(DataObjectMethodType.[Select], True)> _
		Public Function FetchByQuery(qry As Query) As BlocosEpocaRecuperacaoProfissionalCollection
		    Dim coll as BlocosEpocaRecuperacaoProfissionalCollection = New BlocosEpocaRecuperacaoProfissionalCollection()
		    coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
		End Function
		
		
		''' <summary>
		''' Deletes a record, can be used with ODS/ObjectDataSource
        ''' Return Type Boolean (if true, record successfully deleted)
		''' </summary>
		''' <param name="Pk_BlocoEpocaRecuperacaoProfissional"></param>
		<DataObjectMethod(DataObjectMethodType.Delete, True)> _
		Public Function Delete(Pk_BlocoEpocaRecuperacaoProfissional As Object) As Boolean
            ' Returns True only when exactly one row was affected; zero rows gives False.
            Return BlocosEpocaRecuperacaoProfissional.Delete(Pk_BlocoEpocaRecuperacaoProfissional) = 1
		End Function
		
		''' <summary>
		''' Destroys a record, can be used with ODS/ObjectDataSource
        ''' Return Type Boolean (if true, record successfully deleted)
		''' </summary>
		''' <param name="Pk_BlocoEpocaRecuperacaoProfissional"></param>
		<DataObjectMethod(DataObjectMethodType.Delete, False)> _
		Public Function Destroy(Pk_BlocoEpocaRecuperacaoProfissional As Object) As Boolean
            ' Registered as the non-default delete method for data sources (False in the
            ' attribute). Returns True only when exactly one row was affected.
            Return BlocosEpocaRecuperacaoProfissional.Destroy(Pk_BlocoEpocaRecuperacaoProfissional) = 1
		End Function
		
		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		''' <param name="Fk_EpocaRecuperacao"></param>
		''' <param name="Relatorio"></param>
		''' <param name="CreatedOn"></param>
		''' <param name="CreatedBy"></param>
		''' <param name="ModifiedOn"></param>
		''' <param name="ModifiedBy"></param>
		<DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(Fk_EpocaRecuperacao As Int32, Relatorio As Byte(), CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
		    Dim item As BlocosEpocaRecuperacaoProfissional = New BlocosEpocaRecuperacaoProfissional()
		    
            item.Fk_EpocaRecuperacao = Fk_EpocaRecuperacao
				
            item.Relatorio = Relatorio
				
            item.CreatedOn = CreatedOn
				
            item.CreatedBy = CreatedBy
				
            item.ModifiedOn = ModifiedOn
				
            item.ModifiedBy = ModifiedBy
	    
		    ' No key is set, so Save inserts and the database assigns the identity value.
		    item.Save(UserName)
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Data Source
		''' </summary>
		''' <param name="Pk_BlocoEpocaRecuperacaoProfissional"></param>
		''' <param name="Fk_EpocaRecuperacao"></param>
		''' <param name="Relatorio"></param>
		''' <param name="CreatedOn"></param>
		''' <param name="CreatedBy"></param>
		''' <param name="ModifiedOn"></param>
		''' <param name="ModifiedBy"></param>
		<DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
		Public Sub Update(Pk_BlocoEpocaRecuperacaoProfissional As Int32, Fk_EpocaRecuperacao As Int32, Relatorio As Byte(), CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
			Dim item As BlocosEpocaRecuperacaoProfissional = New BlocosEpocaRecuperacaoProfissional()
			
            ' MarkOld and IsLoaded make Save issue an update keyed by the given key without
            ' reading the row first. All columns take the values passed in, so callers must supply
            ' the current CreatedOn and CreatedBy to keep them.
            item.MarkOld()
            item.IsLoaded = True
				
            item.Pk_BlocoEpocaRecuperacaoProfissional = Pk_BlocoEpocaRecuperacaoProfissional
				
            item.Fk_EpocaRecuperacao = Fk_EpocaRecuperacao
				
            item.Relatorio = Relatorio
				
            item.CreatedOn = CreatedOn
				
            item.CreatedBy = CreatedBy
				
            item.ModifiedOn = ModifiedOn
				
            item.ModifiedBy = ModifiedBy
	    
	        item.Save(UserName)
		End Sub
	End Class
End Namespace
