' Maps rows of the dbo.M_HabilitacaoDisciplina table to objects through SubSonic's ActiveRecord
' base, so each instance holds one row whose column values are read and written by column name.
' The table schema is shared. It is built on first need, stored in the base class's BaseSchema and
' registered with the SubSonicProvider. Every constructor, query and column accessor reaches it
' through SetSQLProps or Schema. Typed properties turn a database NULL into a fixed placeholder
' (0, False or 1 January 1900), and companion HasValue properties read and control the NULL state.
' Shared Insert and Update helpers fill a fresh instance from a full argument list and save it
' under the current user's name.
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace DAL
	''' <summary>
	''' ActiveRecord class which wraps the M_HabilitacaoDisciplina table.
	''' </summary>
	<Serializable()> _
	Public Class HabilitacaoDisciplina
		Inherits ActiveRecord(Of HabilitacaoDisciplina)
		''' <summary>
		''' Creates an unsaved row. SetSQLProps runs first in every constructor so the shared schema
		''' is in place before any base-class call that works on columns, and MarkNew makes the next
		''' Save an insert.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' Creates an unsaved row. When useDatabaseDefaults is True, ForceDefaults is called. When
		''' it is False, no defaults are applied at all, unlike the parameterless constructor, which
		''' always goes through InitSetDefaults.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub
		
		''' <summary>
		''' Lets the constructors share a single call to the base SetDefaults.
		''' </summary>
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub
		
		''' <summary>
		''' Loads the row whose primary key equals keyID, after the same schema and default setup as
		''' the parameterless constructor. Unlike the constructors that create rows, it does not
		''' call MarkNew.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads a row by matching columnName against columnValue. Passing one of the Columns
		''' names, such as Columns.Ordem, keeps the name in step with the schema's ColumnName
		''' spelling.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub 
		
		''' <summary>
		''' Makes sure the table schema exists. It is cheap to call repeatedly because
		''' GetTableSchema does nothing once the base class reports the schema as initialized.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		''' <summary>
		''' Returns the TableSchema.Table object for this object.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				' BaseSchema stays Nothing until GetTableSchema has run once, so the first read of
				' Schema, even before any instance exists, builds it.
				If BaseSchema Is Nothing Then
					SetSQLProps()
				End If
				Return BaseSchema
			End Get
		End Property

		''' <summary>
		''' Builds the table definition only while the base class reports it as uninitialized. The
		''' order of the Add calls fixes each column's index, from PK_HabilitacaoDisciplina at 0 to
		''' DeletedBy at 16, and the *Column properties further down depend on exactly that order.
		''' </summary>
		Private Shared Sub GetTableSchema()           
			If Not IsSchemaInitialized Then        		
				'Schema declaration
				Dim schema As New TableSchema.Table("M_HabilitacaoDisciplina", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns
				
				Dim colvarPkHabilitacaoDisciplina As New TableSchema.TableColumn(schema)
				colvarPkHabilitacaoDisciplina.ColumnName = "PK_HabilitacaoDisciplina"
				colvarPkHabilitacaoDisciplina.DataType = DbType.Int32
				colvarPkHabilitacaoDisciplina.MaxLength = 0
				colvarPkHabilitacaoDisciplina.AutoIncrement = true
				colvarPkHabilitacaoDisciplina.IsNullable = false
				colvarPkHabilitacaoDisciplina.IsPrimaryKey = true
				colvarPkHabilitacaoDisciplina.IsForeignKey = false
				colvarPkHabilitacaoDisciplina.IsReadOnly = false
				schema.Columns.Add(colvarPkHabilitacaoDisciplina)
				
				' The three FK_ columns are nullable Int32. Their properties read NULL as 0, so a
				' stored 0 and a NULL look the same unless the HasValue companion is checked.
				Dim colvarFkHabilitacao As New TableSchema.TableColumn(schema)
				colvarFkHabilitacao.ColumnName = "FK_Habilitacao"
				colvarFkHabilitacao.DataType = DbType.Int32
				colvarFkHabilitacao.MaxLength = 0
				colvarFkHabilitacao.AutoIncrement = false
				colvarFkHabilitacao.IsNullable = true
				colvarFkHabilitacao.IsPrimaryKey = false
				colvarFkHabilitacao.IsForeignKey = false
				colvarFkHabilitacao.IsReadOnly = false
				schema.Columns.Add(colvarFkHabilitacao)
				
				Dim colvarFkDisciplina As New TableSchema.TableColumn(schema)
				colvarFkDisciplina.ColumnName = "FK_Disciplina"
				colvarFkDisciplina.DataType = DbType.Int32
				colvarFkDisciplina.MaxLength = 0
				colvarFkDisciplina.AutoIncrement = false
				colvarFkDisciplina.IsNullable = true
				colvarFkDisciplina.IsPrimaryKey = false
				colvarFkDisciplina.IsForeignKey = false
				colvarFkDisciplina.IsReadOnly = false
				schema.Columns.Add(colvarFkDisciplina)
				
				Dim colvarFkComponenteFormacao As New TableSchema.TableColumn(schema)
				colvarFkComponenteFormacao.ColumnName = "FK_ComponenteFormacao"
				colvarFkComponenteFormacao.DataType = DbType.Int32
				colvarFkComponenteFormacao.MaxLength = 0
				colvarFkComponenteFormacao.AutoIncrement = false
				colvarFkComponenteFormacao.IsNullable = true
				colvarFkComponenteFormacao.IsPrimaryKey = false
				colvarFkComponenteFormacao.IsForeignKey = false
				colvarFkComponenteFormacao.IsReadOnly = false
				schema.Columns.Add(colvarFkComponenteFormacao)
				
				' String columns use AnsiString with the MaxLength given here: 255 for the
				' discipline name and both grades, 10 for Componente and 250 for the audit user
				' names. MaxLength is 0 for the non-string columns.
				Dim colvarNomeDisciplina As New TableSchema.TableColumn(schema)
				colvarNomeDisciplina.ColumnName = "NomeDisciplina"
				colvarNomeDisciplina.DataType = DbType.AnsiString
				colvarNomeDisciplina.MaxLength = 255
				colvarNomeDisciplina.AutoIncrement = false
				colvarNomeDisciplina.IsNullable = true
				colvarNomeDisciplina.IsPrimaryKey = false
				colvarNomeDisciplina.IsForeignKey = false
				colvarNomeDisciplina.IsReadOnly = false
				schema.Columns.Add(colvarNomeDisciplina)
				
				' Both grade columns are stored as text, while the average in Media (index 9) is a
				' nullable Double.
				Dim colvarNotaFinal As New TableSchema.TableColumn(schema)
				colvarNotaFinal.ColumnName = "NotaFinal"
				colvarNotaFinal.DataType = DbType.AnsiString
				colvarNotaFinal.MaxLength = 255
				colvarNotaFinal.AutoIncrement = false
				colvarNotaFinal.IsNullable = true
				colvarNotaFinal.IsPrimaryKey = false
				colvarNotaFinal.IsForeignKey = false
				colvarNotaFinal.IsReadOnly = false
				schema.Columns.Add(colvarNotaFinal)
				
				Dim colvarNotaExame As New TableSchema.TableColumn(schema)
				colvarNotaExame.ColumnName = "NotaExame"
				colvarNotaExame.DataType = DbType.AnsiString
				colvarNotaExame.MaxLength = 255
				colvarNotaExame.AutoIncrement = false
				colvarNotaExame.IsNullable = true
				colvarNotaExame.IsPrimaryKey = false
				colvarNotaExame.IsForeignKey = false
				colvarNotaExame.IsReadOnly = false
				schema.Columns.Add(colvarNotaExame)
				
				Dim colvarOrdem As New TableSchema.TableColumn(schema)
				colvarOrdem.ColumnName = "Ordem"
				colvarOrdem.DataType = DbType.Int32
				colvarOrdem.MaxLength = 0
				colvarOrdem.AutoIncrement = false
				colvarOrdem.IsNullable = true
				colvarOrdem.IsPrimaryKey = false
				colvarOrdem.IsForeignKey = false
				colvarOrdem.IsReadOnly = false
				schema.Columns.Add(colvarOrdem)
				
				Dim colvarRegistoManual As New TableSchema.TableColumn(schema)
				colvarRegistoManual.ColumnName = "RegistoManual"
				' Nullable Boolean, so the column has three states (True, False, NULL), and the
				' typed property below can only show two of them.
				colvarRegistoManual.DataType = DbType.Boolean
				colvarRegistoManual.MaxLength = 0
				colvarRegistoManual.AutoIncrement = false
				colvarRegistoManual.IsNullable = true
				colvarRegistoManual.IsPrimaryKey = false
				colvarRegistoManual.IsForeignKey = false
				colvarRegistoManual.IsReadOnly = false
				schema.Columns.Add(colvarRegistoManual)
				
				Dim colvarMedia As New TableSchema.TableColumn(schema)
				colvarMedia.ColumnName = "Media"
				colvarMedia.DataType = DbType.Double
				colvarMedia.MaxLength = 0
				colvarMedia.AutoIncrement = false
				colvarMedia.IsNullable = true
				colvarMedia.IsPrimaryKey = false
				colvarMedia.IsForeignKey = false
				colvarMedia.IsReadOnly = false
				schema.Columns.Add(colvarMedia)
				
				Dim colvarComponente As New TableSchema.TableColumn(schema)
				colvarComponente.ColumnName = "Componente"
				colvarComponente.DataType = DbType.AnsiString
				colvarComponente.MaxLength = 10
				colvarComponente.AutoIncrement = false
				colvarComponente.IsNullable = true
				colvarComponente.IsPrimaryKey = false
				colvarComponente.IsForeignKey = false
				colvarComponente.IsReadOnly = false
				schema.Columns.Add(colvarComponente)
				
				' The six audit columns from CreatedOn to DeletedBy are all nullable. Their date
				' properties read NULL as 1 January 1900.
				Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = false
				colvarCreatedOn.IsNullable = true
				colvarCreatedOn.IsPrimaryKey = false
				colvarCreatedOn.IsForeignKey = false
				colvarCreatedOn.IsReadOnly = false
				schema.Columns.Add(colvarCreatedOn)
				
				Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 250
				colvarCreatedBy.AutoIncrement = false
				colvarCreatedBy.IsNullable = true
				colvarCreatedBy.IsPrimaryKey = false
				colvarCreatedBy.IsForeignKey = false
				colvarCreatedBy.IsReadOnly = false
				schema.Columns.Add(colvarCreatedBy)
				
				Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = false
				colvarModifiedOn.IsNullable = true
				colvarModifiedOn.IsPrimaryKey = false
				colvarModifiedOn.IsForeignKey = false
				colvarModifiedOn.IsReadOnly = false
				schema.Columns.Add(colvarModifiedOn)
				
				Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 250
				colvarModifiedBy.AutoIncrement = false
				colvarModifiedBy.IsNullable = true
				colvarModifiedBy.IsPrimaryKey = false
				colvarModifiedBy.IsForeignKey = false
				colvarModifiedBy.IsReadOnly = false
				schema.Columns.Add(colvarModifiedBy)
				
				Dim colvarDeletedOn As New TableSchema.TableColumn(schema)
				colvarDeletedOn.ColumnName = "DeletedOn"
				colvarDeletedOn.DataType = DbType.DateTime
				colvarDeletedOn.MaxLength = 0
				colvarDeletedOn.AutoIncrement = false
				colvarDeletedOn.IsNullable = true
				colvarDeletedOn.IsPrimaryKey = false
				colvarDeletedOn.IsForeignKey = false
				colvarDeletedOn.IsReadOnly = false
				schema.Columns.Add(colvarDeletedOn)
				
				Dim colvarDeletedBy As New TableSchema.TableColumn(schema)
				colvarDeletedBy.ColumnName = "DeletedBy"
				colvarDeletedBy.DataType = DbType.AnsiString
				colvarDeletedBy.MaxLength = 250
				colvarDeletedBy.AutoIncrement = false
				colvarDeletedBy.IsNullable = true
				colvarDeletedBy.IsPrimaryKey = false
				colvarDeletedBy.IsForeignKey = false
				colvarDeletedBy.IsReadOnly = false
				schema.Columns.Add(colvarDeletedBy)
				
				' BaseSchema is assigned before the provider registration, so Schema returns this
				' same object from here on.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_HabilitacaoDisciplina",schema)
			End If
		End Sub
		
		#Region "Querying"
		''' <summary>
		''' Starts a SubSonic Query over this table. Reading Schema here builds the schema if
		''' nothing has built it yet.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function	
		#End Region

		#Region "Properties"
	  
		''' <summary>
		''' The primary key is read as a plain Integer. The column is not nullable, so it has no
		''' HasValue companion.
		''' </summary>
		<XmlAttribute("Pk_HabilitacaoDisciplina")> _
		Public Property [Pk_HabilitacaoDisciplina]() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_HabilitacaoDisciplina)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_HabilitacaoDisciplina, value)
			End Set
		End Property
			  
		''' <summary>
		''' A NULL FK_Habilitacao reads as 0. The setter always stores a real value, so assigning 0
		''' writes 0, not NULL; Fk_HabilitacaoHasValue is the way to clear the column or to tell the
		''' two cases apart.
		''' </summary>
		<XmlAttribute("Fk_Habilitacao")> _
		Public Property [Fk_Habilitacao]() As Integer
			Get
				Dim l_nullable As Nullable(Of Integer) 
				l_nullable = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Habilitacao)
				If l_nullable.HasValue Then
					Return l_nullable.Value
				Else
					Return 0
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Habilitacao, value)
			End Set
		End Property
		
		''' <summary>
		''' Reports whether FK_Habilitacao holds a value. Setting False stores NULL. Setting True
		''' acts only when the column is NULL and then stores 0 as a placeholder, leaving any
		''' existing value alone. Example: a column holding 7, set True, stays 7; a NULL column, set
		''' True, becomes 0.
		''' </summary>
		<XmlIgnore()> _
		Public Property [Fk_HabilitacaoHasValue]() As Boolean
			Get
				Dim l_nullable As Nullable(Of Integer)
				l_nullable = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Habilitacao)
				If l_nullable.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				Dim l_nullable As Nullable(Of Integer)
				l_nullable = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Habilitacao)
				' The current value is read first because the True branch must not overwrite a
				' real value.
				If Not value Then
					SetColumnValue(Columns.Fk_Habilitacao, Nothing)
				ElseIf value And Not l_nullable.HasValue Then
					SetColumnValue(Columns.Fk_Habilitacao, 0)
				End If
			End Set
		End Property
			  
		''' <summary>
		''' Same NULL-to-0 mapping as Fk_Habilitacao, applied to FK_Disciplina.
		''' </summary>
		<XmlAttribute("Fk_Disciplina")> _
		Public Property [Fk_Disciplina]() As Integer
			Get
				Dim l_nullable As Nullable(Of Integer) 
				l_nullable = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina)
				If l_nullable.HasValue Then
					Return l_nullable.Value
				Else
					Return 0
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Disciplina, value)
			End Set
		End Property
		
		''' <summary>
		''' Same three-way setter as Fk_HabilitacaoHasValue: False clears to NULL, True fills a NULL
		''' with 0 and otherwise changes nothing.
		''' </summary>
		<XmlIgnore()> _
		Public Property [Fk_DisciplinaHasValue]() As Boolean
			Get
				Dim l_nullable As Nullable(Of Integer)
				l_nullable = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina)
				If l_nullable.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				Dim l_nullable As Nullable(Of Integer)
				l_nullable = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina)
				If Not value Then
					SetColumnValue(Columns.Fk_Disciplina, Nothing)
				ElseIf value And Not l_nullable.HasValue Then
					SetColumnValue(Columns.Fk_Disciplina, 0)
				End If
			End Set
		End Property
			  
		''' <summary>
		''' Same NULL-to-0 mapping, applied to FK_ComponenteFormacao.
		''' </summary>
		<XmlAttribute("Fk_ComponenteFormacao")> _
		Public Property [Fk_ComponenteFormacao]() As Integer
			Get
				Dim l_nullable As Nullable(Of Integer) 
				l_nullable = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ComponenteFormacao)
				If l_nullable.HasValue Then
					Return l_nullable.Value
				Else
					Return 0
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_ComponenteFormacao, value)
			End Set
		End Property
		
		''' <summary>
		''' False clears FK_ComponenteFormacao to NULL, and True on a NULL column stores 0.
		''' </summary>
		<XmlIgnore()> _
		Public Property [Fk_ComponenteFormacaoHasValue]() As Boolean
			Get
				Dim l_nullable As Nullable(Of Integer)
				l_nullable = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ComponenteFormacao)
				If l_nullable.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				Dim l_nullable As Nullable(Of Integer)
				l_nullable = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ComponenteFormacao)
				If Not value Then
					SetColumnValue(Columns.Fk_ComponenteFormacao, Nothing)
				ElseIf value And Not l_nullable.HasValue Then
					SetColumnValue(Columns.Fk_ComponenteFormacao, 0)
				End If
			End Set
		End Property
			  
		''' <summary>
		''' Strings pass through unchanged in both directions, so NULL needs no placeholder and the
		''' property has no HasValue companion.
		''' </summary>
		<XmlAttribute("NomeDisciplina")> _
		Public Property [NomeDisciplina]() As String
			Get
				Return GetColumnValue(Of String)(Columns.NomeDisciplina)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.NomeDisciplina, value)
			End Set
		End Property
			  
		''' <summary>
		''' The final grade is kept as free text of up to 255 characters in the schema. No numeric
		''' format is checked here.
		''' </summary>
		<XmlAttribute("NotaFinal")> _
		Public Property [NotaFinal]() As String
			Get
				Return GetColumnValue(Of String)(Columns.NotaFinal)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.NotaFinal, value)
			End Set
		End Property
			  
		''' <summary>
		''' The exam grade is handled the same way as NotaFinal: text passed through as is.
		''' </summary>
		<XmlAttribute("NotaExame")> _
		Public Property [NotaExame]() As String
			Get
				Return GetColumnValue(Of String)(Columns.NotaExame)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.NotaExame, value)
			End Set
		End Property
			  
		''' <summary>
		''' NULL reads as 0, so a row with no position and one at position 0 look alike unless
		''' OrdemHasValue is checked. Sorting on this property therefore groups NULL rows with the 0
		''' rows.
		''' </summary>
		<XmlAttribute("Ordem")> _
		Public Property [Ordem]() As Integer
			Get
				Dim l_nullable As Nullable(Of Integer) 
				l_nullable = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
				If l_nullable.HasValue Then
					Return l_nullable.Value
				Else
					Return 0
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Ordem, value)
			End Set
		End Property
		
		''' <summary>
		''' False clears Ordem to NULL, and True on a NULL column stores 0.
		''' </summary>
		<XmlIgnore()> _
		Public Property [OrdemHasValue]() As Boolean
			Get
				Dim l_nullable As Nullable(Of Integer)
				l_nullable = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
				If l_nullable.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				Dim l_nullable As Nullable(Of Integer)
				l_nullable = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
				If Not value Then
					SetColumnValue(Columns.Ordem, Nothing)
				ElseIf value And Not l_nullable.HasValue Then
					SetColumnValue(Columns.Ordem, 0)
				End If
			End Set
		End Property
			  
		''' <summary>
		''' NULL reads as False, the same as a stored False. RegistoManualHasValue separates the
		''' two.
		''' </summary>
		<XmlAttribute("RegistoManual")> _
		Public Property [RegistoManual]() As Boolean
			Get
				Dim l_nullable As Nullable(Of Boolean) 
				l_nullable = GetColumnValue(Of Nullable(Of Boolean))(Columns.RegistoManual)
				If l_nullable.HasValue Then
					Return l_nullable.Value
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				SetColumnValue(Columns.RegistoManual, value)
			End Set
		End Property
		
		''' <summary>
		''' Setting True on a NULL column stores False as the placeholder, not True. To store True,
		''' assign it through RegistoManual.
		''' </summary>
		<XmlIgnore()> _
		Public Property [RegistoManualHasValue]() As Boolean
			Get
				Dim l_nullable As Nullable(Of Boolean)
				l_nullable = GetColumnValue(Of Nullable(Of Boolean))(Columns.RegistoManual)
				If l_nullable.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				Dim l_nullable As Nullable(Of Boolean)
				l_nullable = GetColumnValue(Of Nullable(Of Boolean))(Columns.RegistoManual)
				If Not value Then
					SetColumnValue(Columns.RegistoManual, Nothing)
				ElseIf value And Not l_nullable.HasValue Then
					SetColumnValue(Columns.RegistoManual, False)
				End If
			End Set
		End Property
			  
		''' <summary>
		''' NULL reads as 0. For example, a row with no average yet and one whose average is exactly
		''' 0 both return 0 here.
		''' </summary>
		<XmlAttribute("Media")> _
		Public Property [Media]() As Double
			Get
				Dim l_nullable As Nullable(Of Double) 
				l_nullable = GetColumnValue(Of Nullable(Of Double))(Columns.Media)
				If l_nullable.HasValue Then
					Return l_nullable.Value
				Else
					Return 0
				End If
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.Media, value)
			End Set
		End Property
		
		''' <summary>
		''' False clears Media to NULL, and True on a NULL column stores 0.
		''' </summary>
		<XmlIgnore()> _
		Public Property [MediaHasValue]() As Boolean
			Get
				Dim l_nullable As Nullable(Of Double)
				l_nullable = GetColumnValue(Of Nullable(Of Double))(Columns.Media)
				If l_nullable.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				Dim l_nullable As Nullable(Of Double)
				l_nullable = GetColumnValue(Of Nullable(Of Double))(Columns.Media)
				If Not value Then
					SetColumnValue(Columns.Media, Nothing)
				ElseIf value And Not l_nullable.HasValue Then
					SetColumnValue(Columns.Media, 0)
				End If
			End Set
		End Property
			  
		''' <summary>
		''' Text of up to 10 characters in the schema, passed through unchanged.
		''' </summary>
		<XmlAttribute("Componente")> _
		Public Property [Componente]() As String
			Get
				Return GetColumnValue(Of String)(Columns.Componente)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Componente, value)
			End Set
		End Property
			  
		''' <summary>
		''' NULL reads as 1 January 1900, a fixed placeholder, rather than Date's default value.
		''' Assigning that same date writes a real value, not NULL.
		''' </summary>
		<XmlAttribute("CreatedOn")> _
		Public Property [CreatedOn]() As Date
			Get
				Dim result as Date
				Dim l_nullable As Nullable(Of Date) 
				l_nullable = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
				If l_nullable.HasValue Then
					result = l_nullable.Value
				Else
					result = New Date(1900, 1, 1)
				End If
				Return result
			End Get
			Set(ByVal value As Date)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		
		''' <summary>
		''' Setting True on a NULL column stores 1 January 1900. That matches what CreatedOn already
		''' returned for NULL, so reads look the same before and after, but the column is no longer
		''' NULL.
		''' </summary>
		<XmlIgnore()> _
		Public Property [CreatedOnHasValue]() As Boolean
			Get
				Dim l_nullable As Nullable(Of Date)
				l_nullable = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
				If l_nullable.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				Dim l_nullable As Nullable(Of Date)
				l_nullable = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
				If Not value Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf value And Not l_nullable.HasValue Then
					SetColumnValue(Columns.CreatedOn, New Date(1900, 1, 1))
				End If
			End Set
		End Property
			  
		''' <summary>
		''' Plain string pass-through, up to 250 characters in the schema.
		''' </summary>
		<XmlAttribute("CreatedBy")> _
		Public Property [CreatedBy]() As String
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property
			  
		''' <summary>
		''' Same 1 January 1900 placeholder for a NULL ModifiedOn.
		''' </summary>
		<XmlAttribute("ModifiedOn")> _
		Public Property [ModifiedOn]() As Date
			Get
				Dim result as Date
				Dim l_nullable As Nullable(Of Date) 
				l_nullable = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
				If l_nullable.HasValue Then
					result = l_nullable.Value
				Else
					result = New Date(1900, 1, 1)
				End If
				Return result
			End Get
			Set(ByVal value As Date)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		
		''' <summary>
		''' False clears ModifiedOn to NULL, and True on a NULL column stores 1 January 1900.
		''' </summary>
		<XmlIgnore()> _
		Public Property [ModifiedOnHasValue]() As Boolean
			Get
				Dim l_nullable As Nullable(Of Date)
				l_nullable = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
				If l_nullable.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				Dim l_nullable As Nullable(Of Date)
				l_nullable = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
				If Not value Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf value And Not l_nullable.HasValue Then
					SetColumnValue(Columns.ModifiedOn, New Date(1900, 1, 1))
				End If
			End Set
		End Property
			  
		<XmlAttribute("ModifiedBy")> _
		Public Property [ModifiedBy]() As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property
			  
		''' <summary>
		''' Same 1 January 1900 placeholder for a NULL DeletedOn. Callers that test for a deletion
		''' date should use DeletedOnHasValue, since this getter never returns an empty value.
		''' </summary>
		<XmlAttribute("DeletedOn")> _
		Public Property [DeletedOn]() As Date
			Get
				Dim result as Date
				Dim l_nullable As Nullable(Of Date) 
				l_nullable = GetColumnValue(Of Nullable(Of Date))(Columns.DeletedOn)
				If l_nullable.HasValue Then
					result = l_nullable.Value
				Else
					result = New Date(1900, 1, 1)
				End If
				Return result
			End Get
			Set(ByVal value As Date)
				SetColumnValue(Columns.DeletedOn, value)
			End Set
		End Property
		
		''' <summary>
		''' False clears DeletedOn to NULL, and True on a NULL column stores 1 January 1900.
		''' </summary>
		<XmlIgnore()> _
		Public Property [DeletedOnHasValue]() As Boolean
			Get
				Dim l_nullable As Nullable(Of Date)
				l_nullable = GetColumnValue(Of Nullable(Of Date))(Columns.DeletedOn)
				If l_nullable.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				Dim l_nullable As Nullable(Of Date)
				l_nullable = GetColumnValue(Of Nullable(Of Date))(Columns.DeletedOn)
				If Not value Then
					SetColumnValue(Columns.DeletedOn, Nothing)
				ElseIf value And Not l_nullable.HasValue Then
					SetColumnValue(Columns.DeletedOn, New Date(1900, 1, 1))
				End If
			End Set
		End Property
			  
		<XmlAttribute("DeletedBy")> _
		Public Property [DeletedBy]() As String
			Get
				Return GetColumnValue(Of String)(Columns.DeletedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.DeletedBy, value)
			End Set
		End Property
			  
		#End Region
    
		#Region "Shared Finders"
		''' <summary>
		''' Creates and saves a row from every non-key column, leaving the key for the database.
		''' Each argument goes through the typed setters, so every nullable column receives a value.
		''' For example, passing 0 for an FK or 1 January 1900 for DeletedOn stores those values
		''' rather than NULL.
		''' </summary>
		Public Shared Sub Insert(ByVal varFk_Habilitacao As Integer, ByVal varFk_Disciplina As Integer, ByVal varFk_ComponenteFormacao As Integer, ByVal varNomeDisciplina As String, ByVal varNotaFinal As String, ByVal varNotaExame As String, ByVal varOrdem As Integer, ByVal varRegistoManual As Boolean, ByVal varMedia As Double, ByVal varComponente As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varDeletedOn As Date, ByVal varDeletedBy As String)
			' The parameterless constructor marks the item as new, so the Save below performs an
			' insert.
			Dim item As New HabilitacaoDisciplina()
			
			item.Fk_Habilitacao = varFk_Habilitacao
			
			item.Fk_Disciplina = varFk_Disciplina
			
			item.Fk_ComponenteFormacao = varFk_ComponenteFormacao
			
			item.NomeDisciplina = varNomeDisciplina
			
			item.NotaFinal = varNotaFinal
			
			item.NotaExame = varNotaExame
			
			item.Ordem = varOrdem
			
			item.RegistoManual = varRegistoManual
			
			item.Media = varMedia
			
			item.Componente = varComponente
			
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
			item.DeletedOn = varDeletedOn
			
			item.DeletedBy = varDeletedBy
			
		    ' HttpContext.Current is Nothing outside a web request, so the name then comes from
		    ' the thread's principal instead. Either way, the name is passed to Save as the user
		    ' making the change.
		    If Not System.Web.HttpContext.Current Is Nothing Then
			    item.Save(System.Web.HttpContext.Current.User.Identity.Name)			
            Else
	            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)			
            End If
		End Sub
		
		''' <summary>
		''' Overwrites the row whose key is varPk_HabilitacaoDisciplina without loading it first,
		''' setting every column from the arguments. A caller that wants a column unchanged must
		''' pass its current value. This method cannot put NULL into the nullable Integer, Boolean,
		''' Double or Date columns.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_HabilitacaoDisciplina As Integer, ByVal varFk_Habilitacao As Integer, ByVal varFk_Disciplina As Integer, ByVal varFk_ComponenteFormacao As Integer, ByVal varNomeDisciplina As String, ByVal varNotaFinal As String, ByVal varNotaExame As String, ByVal varOrdem As Integer, ByVal varRegistoManual As Boolean, ByVal varMedia As Double, ByVal varComponente As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varDeletedOn As Date, ByVal varDeletedBy As String)
			Dim item As New HabilitacaoDisciplina()
			
				' The key must identify an existing row, since it is the only thing that links
				' this fresh object to the stored record.
				item.Pk_HabilitacaoDisciplina = varPk_HabilitacaoDisciplina
			
				item.Fk_Habilitacao = varFk_Habilitacao
			
				item.Fk_Disciplina = varFk_Disciplina
			
				item.Fk_ComponenteFormacao = varFk_ComponenteFormacao
			
				item.NomeDisciplina = varNomeDisciplina
			
				item.NotaFinal = varNotaFinal
			
				item.NotaExame = varNotaExame
			
				item.Ordem = varOrdem
			
				item.RegistoManual = varRegistoManual
			
				item.Media = varMedia
			
				item.Componente = varComponente
			
				item.CreatedOn = varCreatedOn
			
				item.CreatedBy = varCreatedBy
			
				item.ModifiedOn = varModifiedOn
			
				item.ModifiedBy = varModifiedBy
			
				item.DeletedOn = varDeletedOn
			
				item.DeletedBy = varDeletedBy
			
		    ' Clearing IsNew after the values are set makes Save run an update keyed on the
		    ' primary key. Without it, the item would still be marked new from the constructor and
		    ' Save would insert another row.
		    item.IsNew = false
		    If Not System.Web.HttpContext.Current Is Nothing Then
			    item.Save(System.Web.HttpContext.Current.User.Identity.Name)			
            Else
	            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)			
            End If
		End Sub
		
		#End Region
	
		#Region "Columns Struct"
		''' <summary>
		''' Each *Column property returns the schema column at a fixed position that follows the
		''' order of the Add calls in GetTableSchema. Reordering those calls would make these
		''' properties return the wrong column.
		''' </summary>
		Public Shared ReadOnly Property Pk_HabilitacaoDisciplinaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_HabilitacaoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_ComponenteFormacaoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		Public Shared ReadOnly Property NomeDisciplinaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		Public Shared ReadOnly Property NotaFinalColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		Public Shared ReadOnly Property NotaExameColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property
		
		Public Shared ReadOnly Property OrdemColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property
		
		Public Shared ReadOnly Property RegistoManualColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property
		
		Public Shared ReadOnly Property MediaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(9)
			End Get
		End Property
		
		Public Shared ReadOnly Property ComponenteColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(10)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(11)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(12)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(13)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(14)
			End Get
		End Property
		
		Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(15)
			End Get
		End Property
		
		Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(16)
			End Get
		End Property
		
		''' <summary>
		''' Column names as strings for GetColumnValue, SetColumnValue and LoadByParam. Each one
		''' must equal the ColumnName set in GetTableSchema, including the upper-case PK_ and FK_
		''' prefixes, even though the property names here use Pk_ and Fk_.
		''' </summary>
		Public Structure Columns
			Public x As Integer
			Public Shared Pk_HabilitacaoDisciplina As String = "PK_HabilitacaoDisciplina"
			Public Shared Fk_Habilitacao As String = "FK_Habilitacao"
			Public Shared Fk_Disciplina As String = "FK_Disciplina"
			Public Shared Fk_ComponenteFormacao As String = "FK_ComponenteFormacao"
			Public Shared NomeDisciplina As String = "NomeDisciplina"
			Public Shared NotaFinal As String = "NotaFinal"
			Public Shared NotaExame As String = "NotaExame"
			Public Shared Ordem As String = "Ordem"
			Public Shared RegistoManual As String = "RegistoManual"
			Public Shared Media As String = "Media"
			Public Shared Componente As String = "Componente"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
			Public Shared DeletedOn As String = "DeletedOn"
			Public Shared DeletedBy As String = "DeletedBy"
		End Structure			
		#End Region	
	End Class
End Namespace
