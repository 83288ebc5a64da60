' Maps one row of the dbo.D_FreguesiasMISI table onto a SubSonic ActiveRecord object. One shared
' table schema backs every instance. GetTableSchema builds it once and registers it with the
' SubSonicProvider data service, and each constructor and the Schema property reach it through
' SetSQLProps before any column is touched. Typed properties read and write row values by the
' names in the Columns structure, and those names must match the ColumnName values set in the
' schema. The shared Insert and Update methods build a fresh object, fill every column and call
' Save with the current web or thread user name.
Imports System
Imports System.Collections.ObjectModel
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL

    ''' <summary>
	''' This is an ActiveRecord class which wraps the D_FreguesiasMISI table.
	''' </summary>
	<Serializable()> _
	Public Class FreguesiasMISI
		Inherits ActiveRecord(Of FreguesiasMISI)
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' For a new row the steps run in this order: build the schema so the columns exist, apply
		''' the code defaults through SetDefaults, then call MarkNew so that Save inserts.
		''' </summary>
		Public Sub New()
			SetSQLProps
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' With False, neither SetDefaults nor ForceDefaults runs, so unlike the other constructors
		''' the object starts with no defaults applied. With True, ForceDefaults applies the
		''' database defaults instead. Either way the object is marked new.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
			SetSQLProps
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub
		
		
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub
		
		''' <summary>
		''' Loads the row whose primary key equals keyID. MarkNew is not called here, so the record
		''' state after loading is whatever LoadByKey leaves.
		''' </summary>
		Public Sub New(keyID As Object)
			SetSQLProps
			InitSetDefaults
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Works like the key constructor but matches on any column by name, e.g. New
		''' FreguesiasMISI(Columns.CodFreg, code). Pass a Columns string so that the name matches
		''' the schema.
		''' </summary>
		Public Sub New(columnName As String, columnValue As Object)
			SetSQLProps
			InitSetDefaults
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Cheap to repeat, because GetTableSchema does nothing once the schema is initialized,
		''' which is why every constructor can call it.
		''' </summary>
		Protected Shared Sub SetSQLProps()
            GetTableSchema()
		End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		''' <summary>
		''' Builds the shared schema on first access, so shared callers such as CreateQuery and the
		''' column accessors work before any instance exists.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				If BaseSchema Is Nothing Then
					SetSQLProps
				End If
				Return BaseSchema
			End Get
		End Property
		
        ''' <summary>
        ''' The body runs only while IsSchemaInitialized is false. The finished table is kept in
        ''' BaseSchema, which Schema and the column accessors return. It is also registered with the
        ''' provider under its table name, so queries that name D_FreguesiasMISI can resolve it.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If (Not IsSchemaInitialized) Then

                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("D_FreguesiasMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns

                Dim colvarPkFreguesiasMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPkFreguesiasMISI.ColumnName = "PK_FreguesiasMISI"
                colvarPkFreguesiasMISI.DataType = DbType.Int32
                colvarPkFreguesiasMISI.MaxLength = 0
                ' The database generates the key on insert. It is the only non-nullable column,
                ' and the other four accept NULL.
                colvarPkFreguesiasMISI.AutoIncrement = True
                colvarPkFreguesiasMISI.IsNullable = False
                colvarPkFreguesiasMISI.IsPrimaryKey = True
                colvarPkFreguesiasMISI.IsForeignKey = False
                colvarPkFreguesiasMISI.IsReadOnly = False
                schema.Columns.Add(colvarPkFreguesiasMISI)

                Dim colvarCodFreg As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarCodFreg.ColumnName = "CodFreg"
                ' AnsiString is a non-Unicode string type. CodFreg is declared at 50 characters,
                ' while Freguesia and FreguesiaAscii allow 255.
                colvarCodFreg.DataType = DbType.AnsiString
                colvarCodFreg.MaxLength = 50
                colvarCodFreg.AutoIncrement = False
                colvarCodFreg.IsNullable = True
                colvarCodFreg.IsPrimaryKey = False
                colvarCodFreg.IsForeignKey = False
                colvarCodFreg.IsReadOnly = False
                schema.Columns.Add(colvarCodFreg)

                Dim colvarFreguesia As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFreguesia.ColumnName = "Freguesia"
                colvarFreguesia.DataType = DbType.AnsiString
                colvarFreguesia.MaxLength = 255
                colvarFreguesia.AutoIncrement = False
                colvarFreguesia.IsNullable = True
                colvarFreguesia.IsPrimaryKey = False
                colvarFreguesia.IsForeignKey = False
                colvarFreguesia.IsReadOnly = False
                schema.Columns.Add(colvarFreguesia)

                Dim colvarFreguesiaAscii As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFreguesiaAscii.ColumnName = "FreguesiaAscii"
                colvarFreguesiaAscii.DataType = DbType.AnsiString
                colvarFreguesiaAscii.MaxLength = 255
                colvarFreguesiaAscii.AutoIncrement = False
                colvarFreguesiaAscii.IsNullable = True
                colvarFreguesiaAscii.IsPrimaryKey = False
                colvarFreguesiaAscii.IsForeignKey = False
                colvarFreguesiaAscii.IsReadOnly = False
                schema.Columns.Add(colvarFreguesiaAscii)

                Dim colvarIDDordazo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarIDDordazo.ColumnName = "IDDordazo"
                ' This is a nullable Int32, which is why the IDDordazo property reads through
                ' Nullable(Of Integer) and has a HasValue companion.
                colvarIDDordazo.DataType = DbType.Int32
                colvarIDDordazo.MaxLength = 0
                colvarIDDordazo.AutoIncrement = False
                colvarIDDordazo.IsNullable = True
                colvarIDDordazo.IsPrimaryKey = False
                colvarIDDordazo.IsForeignKey = False
                colvarIDDordazo.IsReadOnly = False
                schema.Columns.Add(colvarIDDordazo)

                BaseSchema = schema
                ' add this schema to the provider
                ' so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_FreguesiasMISI", schema)
            End If
        End Sub
		
		''' <summary>
		''' Returns a query over this table for callers to filter. Going through Schema makes sure
		''' the table has been built first.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		
		#End Region
		
		#Region "Props"
		
		<XmlAttribute("Pk_FreguesiasMISI")> _
		Public Property Pk_FreguesiasMISI As Integer
			Get
				' Each property keeps its value in the record's column values under its Columns
				' name, not in a field, so the schema and the name strings must agree.
				Return GetColumnValue(Of Integer)(Columns.Pk_FreguesiasMISI)
			End Get
			Set (ByVal value As Integer)
				SetColumnValue(Columns.Pk_FreguesiasMISI, value)
			End Set
		End Property
		
		<XmlAttribute("CodFreg")> _
		Public Property CodFreg As String
			Get
				Return GetColumnValue(Of String)(Columns.CodFreg)
			End Get
			Set (ByVal value As String)
				SetColumnValue(Columns.CodFreg, value)
			End Set
		End Property
		
		<XmlAttribute("Freguesia")> _
		Public Property Freguesia As String
			Get
				Return GetColumnValue(Of String)(Columns.Freguesia)
			End Get
			Set (ByVal value As String)
				SetColumnValue(Columns.Freguesia, value)
			End Set
		End Property
		
		<XmlAttribute("FreguesiaAscii")> _
		Public Property FreguesiaAscii As String
			Get
				Return GetColumnValue(Of String)(Columns.FreguesiaAscii)
			End Get
			Set (ByVal value As String)
				SetColumnValue(Columns.FreguesiaAscii, value)
			End Set
		End Property
		
		<XmlAttribute("IDDordazo")> _
		Public Property IDDordazo As Integer
			Get
				' A NULL IDDordazo reads as 0, so 0 here cannot be told apart from a missing value.
				' Check IDDordazoHasValue when that matters.
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDDordazo)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set (ByVal value As Integer)
				SetColumnValue(Columns.IDDordazo, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property IDDordazoHasValue As Boolean
			Get
				' True whenever the column holds a number, including 0, so it separates a stored 0
				' from NULL.
				If GetColumnValue(Of Nullable(Of Integer))(Columns.IDDordazo) IsNot Nothing Then
					Return True
				Else
					Return False
				End If
			End Get
			Set (ByVal value As Boolean)
				' False writes NULL. True writes 0 only when the column is currently NULL and
				' keeps any existing number. Example: with 7 stored, True leaves 7, while False
				' makes IDDordazo read 0 and IDDordazoHasValue read False.
				Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDDordazo)
				If Not value Then
					SetColumnValue(Columns.IDDordazo, Nothing)
				ElseIf value And Not current.HasValue Then
					SetColumnValue(Columns.IDDordazo,0)
				End If
			End Set
		End Property
		
		#End Region
		
		
		#Region "Shared Methods"
		
		''' <summary>
		''' Always inserts. The constructor marks the object new, and the key is left for the
		''' database to generate.
		''' </summary>
		Public Shared Sub Insert(varCodFreg As String,varFreguesia As String,varFreguesiaAscii As String,varIDDordazo As Integer)
			Dim item As FreguesiasMISI = New FreguesiasMISI()
			
			item.CodFreg = varCodFreg
			
			item.Freguesia = varFreguesia
			
			item.FreguesiaAscii = varFreguesiaAscii
			
			' An Integer argument always stores a number, so this path can never leave IDDordazo
			' NULL.
			item.IDDordazo = varIDDordazo
			
        	
			' Save gets the web request's user name when a request is running, and otherwise the
			' name of the thread's principal.
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		''' <summary>
		''' Writes the row by key without reading it first. Each column takes its argument's value,
		''' and IDDordazo cannot be set to NULL through this path.
		''' </summary>
		Public Shared Sub Update(varPk_FreguesiasMISI As Integer,varCodFreg As String,varFreguesia As String,varFreguesiaAscii As String,varIDDordazo As Integer)
			Dim item As FreguesiasMISI = New FreguesiasMISI()
			
				item.Pk_FreguesiasMISI = varPk_FreguesiasMISI
			
				item.CodFreg = varCodFreg
			
				item.Freguesia = varFreguesia
			
				item.FreguesiaAscii = varFreguesiaAscii
			
				item.IDDordazo = varIDDordazo
			
        	    ' The constructor marked the object new. Clearing IsNew here is what makes Save
        	    ' update the row with this key instead of inserting another one.
        	    item.IsNew = False
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		#End Region
		
		#Region "Columns Struct"
		''' <summary>
		''' Holds the column names the properties use. Each must equal the ColumnName given in
		''' GetTableSchema; for example, the key property is spelled Pk_ but its column is PK_.
		''' </summary>
		Public Structure Columns
			
			''' <summary>
			''' Visual Basic requires a Structure to declare at least one instance member, and every
			''' name below is Shared, so this field meets that rule.
			''' </summary>
			Dim x As Integer
			
			Public Shared Pk_FreguesiasMISI As String = "PK_FreguesiasMISI"
			
			Public Shared CodFreg As String = "CodFreg"
			
			Public Shared Freguesia As String = "Freguesia"
			
			Public Shared FreguesiaAscii As String = "FreguesiaAscii"
			
			Public Shared IDDordazo As String = "IDDordazo"
			
		End Structure
		
		#End Region		
		
		#Region "Columns Properties"
		
		Public Shared ReadOnly Property Pk_FreguesiasMISIColumn As TableSchema.TableColumn
			Get
				' These indexes follow the order of Columns.Add in GetTableSchema (0 key, 1
				' CodFreg, 2 Freguesia, 3 FreguesiaAscii, 4 IDDordazo). Reordering the adds shifts
				' every accessor.
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodFregColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property FreguesiaColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property FreguesiaAsciiColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		Public Shared ReadOnly Property IDDordazoColumn As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		
		#End Region
		
	End Class
End Namespace
