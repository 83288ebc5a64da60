' Handles data access for EscolaCaracterizacaoMISI records on behalf of ObjectDataSource-style
' binding, through SubSonic's generated record and collection types. Fetches execute a Query, or
' load a collection filtered on the key column, and read the rows into a collection. Insert and
' Update take the thirteen data fields (Update also takes the key), copy them onto a new record
' and call Save with the cached user name. The only difference in their write path is that Update
' first marks the record as existing, so Save updates instead of inserting. Option Strict Off lets
' the untyped key arguments pass without explicit conversions.
Option Strict Off
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel

Namespace DAL
    ''' <summary>
    ''' Controller class for EscolaCaracterizacaoMISI
    ''' </summary>
	<DataObject()> _
    Partial Public Class EscolaCaracterizacaoMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As EscolaCaracterizacaoMISI = New EscolaCaracterizacaoMISI()
        ''' <summary>
        ''' Starts empty so that the first access to UserName resolves the name; the result is then
        ''' reused for this instance.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' An identity whose name is empty is never cached, so each later access repeats
                ' the lookup.
                If strUserName.Length = 0 Then 
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        ' Inside a web request the name comes from the request's user; otherwise
                        ' the thread's current principal is used.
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
        ''' No criteria are added, so all rows are read; LoadAndCloseReader closes the reader once
        ''' the rows are loaded.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EscolaCaracterizacaoMISICollection
            Dim coll As New EscolaCaracterizacaoMISICollection()
            Dim qry As New Query(EscolaCaracterizacaoMISI.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_EscolaCaracterizacaoMISI As Object) As EscolaCaracterizacaoMISICollection
            ' Always returns a collection; when the key is not found it is empty, so callers must
            ' check its count before indexing.
            Dim coll As EscolaCaracterizacaoMISICollection = New EscolaCaracterizacaoMISICollection().Where("PK_EscolaCaracterizacaoMISI", Pk_EscolaCaracterizacaoMISI).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As EscolaCaracterizacaoMISICollection
            Dim coll As New EscolaCaracterizacaoMISICollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_EscolaCaracterizacaoMISI As Object) As Boolean
            ' Compares the affected-row count with 1, so a missing key returns False instead of
            ' raising an error.
            Return (EscolaCaracterizacaoMISI.Delete(Pk_EscolaCaracterizacaoMISI) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_EscolaCaracterizacaoMISI As Object) As Boolean
            Return (EscolaCaracterizacaoMISI.Destroy(Pk_EscolaCaracterizacaoMISI) = 1)
        End Function

		<DataObjectMethod(DataObjectMethodType.Insert, True)> _
		Public Sub Insert(ByVal Fk_Escola As Integer,ByVal TipoEntidade As Integer,ByVal DesignacaoEntidade As String,ByVal DataAutProvisoria As DateTime,ByVal Alvara As String,ByVal DataEmissaoAlvara As DateTime,ByVal AutorDefinitiva As String,ByVal DataEmissaoDefenitiva As DateTime,ByVal LotacaoTurmas As Integer,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String)
    		' A newly constructed record is new to SubSonic, so Save inserts it; the key is not
    		' among the arguments.
    		Dim item As New EscolaCaracterizacaoMISI()
    		
    		item.Fk_Escola = Fk_Escola
    		
    		item.TipoEntidade = TipoEntidade
    		
    		item.DesignacaoEntidade = DesignacaoEntidade
    		
    		item.DataAutProvisoria = DataAutProvisoria
    		
    		item.Alvara = Alvara
    		
    		item.DataEmissaoAlvara = DataEmissaoAlvara
    		
    		item.AutorDefinitiva = AutorDefinitiva
    		
    		item.DataEmissaoDefenitiva = DataEmissaoDefenitiva
    		
    		item.LotacaoTurmas = LotacaoTurmas
    		
    		item.CreatedOn = CreatedOn
    		
    		item.CreatedBy = CreatedBy
    		
    		item.ModifiedOn = ModifiedOn
    		
    		item.ModifiedBy = ModifiedBy
    		
    	  item.Save(UserName)
		End Sub
		
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
    	Public Sub Update(ByVal Pk_EscolaCaracterizacaoMISI As Integer,ByVal Fk_Escola As Integer,ByVal TipoEntidade As Integer,ByVal DesignacaoEntidade As String,ByVal DataAutProvisoria As DateTime,ByVal Alvara As String,ByVal DataEmissaoAlvara As DateTime,ByVal AutorDefinitiva As String,ByVal DataEmissaoDefenitiva As DateTime,ByVal LotacaoTurmas As Integer,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String)
    		Dim item As New EscolaCaracterizacaoMISI()
    		
    			' MarkOld switches Save from insert to update for the key set below; every one of
    			' the thirteen data fields is overwritten, so callers must pass existing values
    			' for any they want unchanged.
    			item.MarkOld()
    			item.IsLoaded = True
    		
    		item.Pk_EscolaCaracterizacaoMISI = Pk_EscolaCaracterizacaoMISI
    		
    		item.Fk_Escola = Fk_Escola
    		
    		item.TipoEntidade = TipoEntidade
    		
    		item.DesignacaoEntidade = DesignacaoEntidade
    		
    		item.DataAutProvisoria = DataAutProvisoria
    		
    		item.Alvara = Alvara
    		
    		item.DataEmissaoAlvara = DataEmissaoAlvara
    		
    		item.AutorDefinitiva = AutorDefinitiva
    		
    		item.DataEmissaoDefenitiva = DataEmissaoDefenitiva
    		
    		item.LotacaoTurmas = LotacaoTurmas
    		
    		item.CreatedOn = CreatedOn
    		
    		item.CreatedBy = CreatedBy
    		
    		item.ModifiedOn = ModifiedOn
    		
    		item.ModifiedBy = ModifiedBy
    		
    		item.Save(UserName)
    	End Sub
    End Class
End Namespace
