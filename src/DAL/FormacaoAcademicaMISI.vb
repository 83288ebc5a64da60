' Maps the D_FormacaoAcademicaMISI table through SubSonic. FormacaoAcademicaMISI builds and
' registers the table schema once, then reads and writes its four columns through GetColumnValue
' and SetColumnValue. The collection class loads lists of these records and can prune them in
' memory, and the controller wraps both as a DataObject for data-bound pages. Every constructor
' runs SetSQLProps first, so the shared schema exists before any column is touched. Nullable
' integer columns appear as Integer with NULL read as 0, and matching HasValue properties test or
' set NULL.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
<Serializable()> _
Public Class FormacaoAcademicaMISICollection
    Inherits ActiveList(Of FormacaoAcademicaMISI, FormacaoAcademicaMISICollection)
	Public Sub New()
	End Sub
    Public Function Filter() As FormacaoAcademicaMISICollection
	' Walks backwards so that removing an item does not shift the indexes still to be visited.
	For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As FormacaoAcademicaMISI = Me(i)
            ' Each Where added to the collection is tested in turn; only the Equals comparison is
            ' handled, so any other comparison leaves the item in place.
            For Each w As Where In wheres
                Dim isMatch As Boolean = False
                ' ColumnName must name a readable public property of the item, and GetProperty
                ' matches that name ignoring case.
                Dim p As Reflection.PropertyInfo = item.GetType.GetProperty(w.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If p.CanRead Then
                    Dim y As Object = p.GetValue(item, Nothing)
                    Select Case w.Comparison
                        Case Comparison.Equals
                            ' An item is removed when its value differs. For example, with a Where
                            ' of CodFormacao = 5, items holding 5 stay and one holding 7 goes. A
                            ' boxed Long 5 is not Equal to an Integer 5, so the parameter's type
                            ' must match the property's.
                            If Not y.Equals(w.ParameterValue) Then isMatch = True
                    End Select
                End If
                If isMatch Then
                    Me.Remove(item)
                    ' The item is already gone, so the remaining Where entries are not checked for
                    ' it.
                    Exit For
                End If
            Next
        Next
        ' The same instance is returned after it has been changed in place, so a call can be
        ' chained.
        Return Me
    End Function
End Class
<Serializable()> _
Public Class FormacaoAcademicaMISI
    Inherits ActiveRecord(Of FormacaoAcademicaMISI)
	#Region ".ctors and Default Settings"
	
	Public Sub New()
		' SetDefaults runs before MarkNew, so the default values are in place when the record is
		' first flagged as new.
		SetSQLProps()
		InitSetDefaults()
		MarkNew()
	End Sub
	
	Public Sub New(ByVal useDatabaseDefaults As Boolean)
		SetSQLProps()
		' With False, neither SetDefaults nor ForceDefaults runs, and the columns start unset.
		If useDatabaseDefaults Then
			ForceDefaults()
        End If
		MarkNew()
	End Sub

    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub


	Public Sub New(ByVal keyID As Object)
		SetSQLProps()
		InitSetDefaults()
		' Loads the row whose primary key equals keyID into this instance.
		LoadByKey(keyID)
	End Sub
	
	Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
		SetSQLProps()
		InitSetDefaults()
		' Loads by an arbitrary column; columnName should be a database name such as those in
		' Columns.
		LoadByParam(columnName,columnValue)
	End Sub
	
	Protected Shared Sub SetSQLProps()
		GetTableSchema()
	End Sub
	

    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Lazy fallback so that reading Schema from shared code works even before any instance
            ' has been constructed.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property


    Private Shared Sub GetTableSchema()
        ' The guard makes the build run once, so repeated constructor calls reuse the same shared
        ' schema.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As New TableSchema.Table("D_FormacaoAcademicaMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            
            Dim colvarPk_FormacaoAcademicaMISI As New TableSchema.TableColumn(schema)
            colvarPk_FormacaoAcademicaMISI.ColumnName = "PK_FormacaoAcademicaMISI"
            colvarPk_FormacaoAcademicaMISI.DataType = DbType.Int32
            colvarPk_FormacaoAcademicaMISI.MaxLength = 0
            ' The key is auto-increment, so an insert can leave Pk_FormacaoAcademicaMISI unset and
            ' the database assigns it.
            colvarPk_FormacaoAcademicaMISI.AutoIncrement = True
            colvarPk_FormacaoAcademicaMISI.IsNullable = False
            colvarPk_FormacaoAcademicaMISI.IsPrimaryKey = True
            colvarPk_FormacaoAcademicaMISI.IsForeignKey = False
            colvarPk_FormacaoAcademicaMISI.IsReadOnly = False
            schema.Columns.Add(colvarPk_FormacaoAcademicaMISI)
            
            Dim colvarCodFormacao As New TableSchema.TableColumn(schema)
            colvarCodFormacao.ColumnName = "CodFormacao"
            colvarCodFormacao.DataType = DbType.Int32
            colvarCodFormacao.MaxLength = 0
            colvarCodFormacao.AutoIncrement = False
            colvarCodFormacao.IsNullable = True
            colvarCodFormacao.IsPrimaryKey = False
            colvarCodFormacao.IsForeignKey = False
            colvarCodFormacao.IsReadOnly = False
            schema.Columns.Add(colvarCodFormacao)
            
            Dim colvarFormacaoAcademica As New TableSchema.TableColumn(schema)
            colvarFormacaoAcademica.ColumnName = "FormacaoAcademica"
            ' AnsiString with a maximum length of 255 describes a non-Unicode text column.
            colvarFormacaoAcademica.DataType = DbType.AnsiString
            colvarFormacaoAcademica.MaxLength = 255
            colvarFormacaoAcademica.AutoIncrement = False
            colvarFormacaoAcademica.IsNullable = True
            colvarFormacaoAcademica.IsPrimaryKey = False
            colvarFormacaoAcademica.IsForeignKey = False
            colvarFormacaoAcademica.IsReadOnly = False
            schema.Columns.Add(colvarFormacaoAcademica)
            
            Dim colvarIDDordazo As New TableSchema.TableColumn(schema)
            colvarIDDordazo.ColumnName = "IDDordazo"
            colvarIDDordazo.DataType = DbType.Int32
            colvarIDDordazo.MaxLength = 0
            colvarIDDordazo.AutoIncrement = False
            colvarIDDordazo.IsNullable = True
            colvarIDDordazo.IsPrimaryKey = False
            colvarIDDordazo.IsForeignKey = False
            colvarIDDordazo.IsReadOnly = False
            schema.Columns.Add(colvarIDDordazo)
            
            ' BaseSchema is set before the provider registration, and the Schema property returns
            ' it from then on.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_FormacaoAcademicaMISI",schema)
        End If
    End Sub
	
	Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
	End Function
	
#End Region

#Region "Columns Struct"
    Public Structure Columns
       		''' <summary>
       		''' A VB Structure must declare at least one instance member, and x meets that rule; the
       		''' shared fields below carry the data.
       		''' </summary>
       		Dim x as Integer

		''' <summary>
		''' The database name of the key is spelled PK_, unlike the Pk_ property, and queries must
		''' use this string.
		''' </summary>
		Public Shared Pk_FormacaoAcademicaMISI As String = "PK_FormacaoAcademicaMISI"
		Public Shared CodFormacao As String = "CodFormacao"
		Public Shared FormacaoAcademica As String = "FormacaoAcademica"
		Public Shared IDDordazo As String = "IDDordazo"
		
	End Structure
#End Region
	
#Region "Querying"
#End Region

#Region "ActiveRecord Support Methods"


    ''' <summary>
    ''' Integer parameters cannot carry NULL, so passing 0 stores 0. To store NULL in CodFormacao or
    ''' IDDordazo, set the matching HasValue property to False before saving.
    ''' </summary>
    Public Overloads Shared Sub Insert(ByVal varCodFormacao As Integer,ByVal varFormacaoAcademica As String,ByVal varIDDordazo As Integer)
        Dim item As New FormacaoAcademicaMISI()
        item.CodFormacao = varCodFormacao
        item.FormacaoAcademica = varFormacaoAcademica
        item.IDDordazo = varIDDordazo
        
        ' Resolves the saving user the same way as the controller's UserName, but without any
        ' caching.
        If System.Web.HttpContext.Current IsNot Nothing Then
	        item.Save(System.Web.HttpContext.Current.User.Identity.Name)
	    Else
	        item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
    End If


    End Sub

    Public Overloads Shared Sub Update(ByVal varPk_FormacaoAcademicaMISI As Integer,ByVal varCodFormacao As Integer,ByVal varFormacaoAcademica As String,ByVal varIDDordazo As Integer)
        Dim item As New FormacaoAcademicaMISI()
        ' The key is set to choose the row to update; the other three columns are overwritten with
        ' the passed values.
        item.Pk_FormacaoAcademicaMISI = varPk_FormacaoAcademicaMISI
        item.CodFormacao = varCodFormacao
        item.FormacaoAcademica = varFormacaoAcademica
        item.IDDordazo = varIDDordazo
        ' The constructor called MarkNew, and clearing IsNew here makes Save update the existing
        ' row instead of inserting one.
        item.IsNew = False
        If System.Web.HttpContext.Current IsNot Nothing Then
        item.Save(System.Web.HttpContext.Current.User.Identity.Name)
	    Else
        item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
    End If
    End Sub


#End Region

#Region "Property Accessors"

    <XmlAttribute("Pk_FormacaoAcademicaMISI")> _
    Public Property Pk_FormacaoAcademicaMISI() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_FormacaoAcademicaMISI)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_FormacaoAcademicaMISI, value)
        End Set
    End Property
      
    <XmlAttribute("CodFormacao")> _
    Public Property CodFormacao() As Integer
        Get
            ' A NULL column reads as 0, so a stored 0 and a NULL look the same here;
            ' CodFormacaoHasValue tells them apart.
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodFormacao)
            If Not result.HasValue Then
                Return 0
            Else
                Return result.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.CodFormacao, value)
        End Set
    End Property
    
    <XmlIgnore()> _
    Public Property CodFormacaoHasValue() As Boolean
    		Get
        		Return GetColumnValue(Of Nullable(Of Integer))(Columns.CodFormacao).HasValue
 			End Get
 			Set(ByVal value As Boolean)
                ' Setting False writes NULL. Setting True writes 0 only when the column is NULL,
                ' so a stored 12 stays 12 and a NULL becomes 0.
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodFormacao)
 				If Not value Then
 		   			SetColumnValue(Columns.CodFormacao, Nothing)
 				ElseIf value And Not valueInDb.HasValue Then
 		   			SetColumnValue(Columns.CodFormacao, 0)
 				End If
 			End Set
    End Property
      
    <XmlAttribute("FormacaoAcademica")> _
    Public Property FormacaoAcademica() As String
        Get
            ' NULL comes back as Nothing, since String needs no HasValue companion.
            Return GetColumnValue(Of String)(Columns.FormacaoAcademica)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.FormacaoAcademica, value)
        End Set
    End Property
      
    <XmlAttribute("IDDordazo")> _
    Public Property IDDordazo() As Integer
        Get
            ' The same NULL-as-0 rule applies as for CodFormacao, and IDDordazoHasValue tells them
            ' apart.
            Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDDordazo)
            If Not result.HasValue Then
                Return 0
            Else
                Return result.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.IDDordazo, value)
        End Set
    End Property
    
    <XmlIgnore()> _
    Public Property IDDordazoHasValue() As Boolean
    		Get
        		Return GetColumnValue(Of Nullable(Of Integer))(Columns.IDDordazo).HasValue
 			End Get
 			Set(ByVal value As Boolean)
                ' The same rules apply as for CodFormacaoHasValue: False writes NULL, and True
                ' turns a NULL into 0 and leaves any other value unchanged.
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDDordazo)
 				If Not value Then
 		   			SetColumnValue(Columns.IDDordazo, Nothing)
 				ElseIf value And Not valueInDb.HasValue Then
 		   			SetColumnValue(Columns.IDDordazo, 0)
 				End If
 			End Set
    End Property

#End Region

	



    ''' <summary>
    ''' These indexes follow the order columns are added in GetTableSchema: 0 key, 1 CodFormacao, 2
    ''' FormacaoAcademica, 3 IDDordazo. Reordering the Add calls shifts them.
    ''' </summary>
    Public Shared ReadOnly Property Pk_FormacaoAcademicaMISIColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    
    Public Shared ReadOnly Property CodFormacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    
    Public Shared ReadOnly Property FormacaoAcademicaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    
    Public Shared ReadOnly Property IDDordazoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    

	
End Class
End Namespace
#Region " Controller Class "
Namespace DAL
<System.ComponentModel.DataObject()> _
Public Class FormacaoAcademicaMISIController
    
    ' Preload our schema..
    Dim thisSchemaLoad As New FormacaoAcademicaMISI()
    Private strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get

            ' Only a non-empty name is cached, so an empty identity name is looked up again on
            ' every read.
            If strUserName.Length = 0 Then
                If System.Web.HttpContext.Current IsNot Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
            End If
            Return strUserName

        End Get
    End Property
    
#Region " Built in Select Methods "

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As FormacaoAcademicaMISICollection

        Dim coll As New FormacaoAcademicaMISICollection()
        Dim qry As New Query(FormacaoAcademicaMISI.Schema)
        ' No constraints are set, so every row is loaded, and the reader is closed after filling.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll

    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_FormacaoAcademicaMISI As Object) As FormacaoAcademicaMISICollection

        ' Uses the database column name PK_FormacaoAcademicaMISI; a key that matches no row gives
        ' an empty collection.
        Dim coll As FormacaoAcademicaMISICollection = New FormacaoAcademicaMISICollection().Where("PK_FormacaoAcademicaMISI", Pk_FormacaoAcademicaMISI).Load
        Return coll

    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As FormacaoAcademicaMISICollection

        Dim coll As New FormacaoAcademicaMISICollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll

    End Function

#End Region


#Region " Built in Delete Methods "

    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_FormacaoAcademicaMISI As Object) As Boolean

        ' True only when exactly one row is reported; 0 for an unknown key gives False.
        Return ActiveRecord(Of FormacaoAcademicaMISI).Delete(Pk_FormacaoAcademicaMISI) = 1
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_FormacaoAcademicaMISI As Object) As Boolean
		
        ' Calls the Destroy inherited from ActiveRecord through the record class, the same target
        ' as ActiveRecord(Of FormacaoAcademicaMISI).Destroy.
        Return FormacaoAcademicaMISI.Destroy(Pk_FormacaoAcademicaMISI) = 1
    End Function
    

    
#End Region
	
#Region " Built in Insert Method "
    '''<summary>
    '''Inserts a record, can be used with the Object Data Source
    '''</summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public  Sub Insert(ByVal CodFormacao As Integer, ByVal FormacaoAcademica As String, ByVal IDDordazo As Integer)
        ' The parameterless constructor applies SetDefaults and MarkNew, so Save inserts a row and
        ' the database assigns the key.
        Dim item As New FormacaoAcademicaMISI()
        item.CodFormacao = CodFormacao
        item.FormacaoAcademica = FormacaoAcademica
        item.IDDordazo = IDDordazo
        item.Save(UserName)
	    
    End Sub
#End Region

#Region " Built in Update Method "
    '''<summary>
    '''Updates a record, can be used with the Object Data Source
    '''</summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public  Sub Update(ByVal Pk_FormacaoAcademicaMISI As Integer, ByVal CodFormacao As Integer, ByVal FormacaoAcademica As String, ByVal IDDordazo As Integer)


	    Dim item As New FormacaoAcademicaMISI()
	        ' MarkOld and IsLoaded = True make Save treat this fresh object as an existing row.
	        ' All three columns are overwritten from the parameters, so 0 is stored rather than
	        ' NULL for the integer ones.
	        item.MarkOld()
	        item.IsLoaded = True
		item.Pk_FormacaoAcademicaMISI = Pk_FormacaoAcademicaMISI
        item.CodFormacao = CodFormacao
        item.FormacaoAcademica = FormacaoAcademica
        item.IDDordazo = IDDordazo
	    item.Save(UserName)
	    
    End Sub
#End Region
	

End Class
End Namespace
#End Region
