' Maps the BlocosEpocaRecuperacaoProfissional table of the "SubSonicProviderImagens" provider to a
' SubSonic ActiveRecord class, plus a typed list that can prune its loaded items in memory. Every
' constructor and the shared Schema property go through SetSQLProps, so the column metadata is
' built once, kept in BaseSchema and registered with the provider before any row is read or
' written. Properties read and write values by the column-name strings in the Columns structure.
' Nullable columns get HasValue companions and return fallback values (0, 1 Jan 1900) when the
' value is NULL. The shared Insert and Update fill a new instance and save it under the current
' web or thread identity.
Imports System
Imports System.Data
Imports System.Reflection
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DALIMAGENS

	''' <summary>
	''' Strongly-typed collection for the BlocosEpocaRecuperacaoProfissional class.
	''' </summary>
	<Serializable()> _
	Public Class BlocosEpocaRecuperacaoProfissionalCollection
		Inherits ActiveList(Of BlocosEpocaRecuperacaoProfissional, BlocosEpocaRecuperacaoProfissionalCollection)		
		''' <summary>
		''' Removes, in place, each loaded item that fails any Where condition; only
		''' Comparison.Equals is evaluated, so conditions using other comparisons never remove
		''' anything. The loop runs from Count - 1 down to 0 so that removing item i leaves the
		''' indices of the not-yet-visited items 0..i-1 unchanged; with 3 items, removing item 1
		''' still lets the loop reach item 0 correctly.
		''' </summary>
		Public Function Filter() As BlocosEpocaRecuperacaoProfissionalCollection
			For i as Integer = Me.Count - 1 To 0 Step -1
				Dim item as BlocosEpocaRecuperacaoProfissional = Me(i)
				For Each Where As Where In wheres
					Dim remove as Boolean = False
					' The lookup ignores case, so a Where on "FK_EpocaRecuperacao" finds the
					' Fk_EpocaRecuperacao property.
					Dim p As PropertyInfo = item.GetType.GetProperty(where.ColumnName, BindingFlags.IgnoreCase Or BindingFlags.Public Or BindingFlags.Instance)

					If p.CanRead Then						
						Dim value As Object = p.GetValue(item, Nothing)
						Select Case Where.Comparison
							Case Comparison.Equals
								' Object.Equals on boxed values also compares types, so a Long 5
								' filter value does not equal an Integer 5 property and the item
								' is removed.
								If Object.Equals(value, Where.ParameterValue) = False Then
									remove = True
								End If					
						End Select
					End If
				
					If remove Then
						Me.Remove(item)
						' One failed condition is enough, so the remaining conditions are skipped
						' for this item.
						Exit For
					End If
				Next
			Next
			' Returns the same list instance it pruned, not a copy.
			Return Me
		End Function
		
	End Class
		
	''' <summary>
	''' ActiveRecord class which wraps the BlocosEpocaRecuperacaoProfissional table.
	''' </summary>
	<Serializable()> _
	Public Class BlocosEpocaRecuperacaoProfissional
		Inherits ActiveRecord(Of BlocosEpocaRecuperacaoProfissional)
	
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' Builds a blank record: schema first, then column defaults, then MarkNew so that Save
		''' issues an insert.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub
		
		''' <summary>
		''' When useDatabaseDefaults is False, neither SetDefaults nor ForceDefaults runs, so
		''' columns start unset apart from what the base class provides.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub

		''' <summary>
		''' Loads the row whose primary key equals keyID, after defaults have been applied.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		 
		''' <summary>
		''' Loads from the row where columnName equals columnValue, using the schema built by
		''' SetSQLProps.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Each constructor calls this first, because column access and loading need the table
		''' schema to exist.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		

		''' <summary>
		''' Builds the schema on first access, so shared callers such as CreateQuery and the column
		''' accessors work before any instance exists.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				If BaseSchema Is Nothing Then
					SetSQLProps()
				End If
				Return BaseSchema
			End Get
		End Property
		
		Private Shared Sub GetTableSchema() 
			' The IsSchemaInitialized guard makes repeated calls do nothing, so the schema is
			' created and registered only once.
			If(Not IsSchemaInitialized)Then
				'Schema declaration
				Dim schema As TableSchema.Table = New TableSchema.Table("BlocosEpocaRecuperacaoProfissional", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
				schema.Columns = New TableSchema.TableColumnCollection
				schema.SchemaName = "dbo"
				'columns
				
				Dim colvarPkBlocoEpocaRecuperacaoProfissional As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Auto-increment primary key: the database supplies the value on insert, which is
				' why Insert never sets it.
				colvarPkBlocoEpocaRecuperacaoProfissional.ColumnName = "PK_BlocoEpocaRecuperacaoProfissional"
				colvarPkBlocoEpocaRecuperacaoProfissional.DataType = DbType.Int32
				colvarPkBlocoEpocaRecuperacaoProfissional.MaxLength = 0
				colvarPkBlocoEpocaRecuperacaoProfissional.AutoIncrement = True
				colvarPkBlocoEpocaRecuperacaoProfissional.IsNullable = False
				colvarPkBlocoEpocaRecuperacaoProfissional.IsPrimaryKey = True
				colvarPkBlocoEpocaRecuperacaoProfissional.IsForeignKey = False
				colvarPkBlocoEpocaRecuperacaoProfissional.IsReadOnly = False			
				schema.Columns.Add(colvarPkBlocoEpocaRecuperacaoProfissional)

				
				Dim colvarFkEpocaRecuperacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Nullable and flagged as not a foreign key; Fk_EpocaRecuperacaoHasValue separates
				' NULL from a stored 0.
				colvarFkEpocaRecuperacao.ColumnName = "FK_EpocaRecuperacao"
				colvarFkEpocaRecuperacao.DataType = DbType.Int32
				colvarFkEpocaRecuperacao.MaxLength = 0
				colvarFkEpocaRecuperacao.AutoIncrement = False
				colvarFkEpocaRecuperacao.IsNullable = True
				colvarFkEpocaRecuperacao.IsPrimaryKey = False
				colvarFkEpocaRecuperacao.IsForeignKey = False
				colvarFkEpocaRecuperacao.IsReadOnly = False							
				schema.Columns.Add(colvarFkEpocaRecuperacao)
				
				Dim colvarRelatorio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarRelatorio.ColumnName = "Relatorio"
				colvarRelatorio.DataType = DbType.Binary
				' A MaxLength of Int32.MaxValue marks an unbounded binary column, which is read
				' and written whole as a Byte array.
				colvarRelatorio.MaxLength = 2147483647
				colvarRelatorio.AutoIncrement = False
				colvarRelatorio.IsNullable = True
				colvarRelatorio.IsPrimaryKey = False
				colvarRelatorio.IsForeignKey = False
				colvarRelatorio.IsReadOnly = False							
				schema.Columns.Add(colvarRelatorio)
				
				Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = False
				colvarCreatedOn.IsNullable = True
				colvarCreatedOn.IsPrimaryKey = False
				colvarCreatedOn.IsForeignKey = False
				colvarCreatedOn.IsReadOnly = False							
				schema.Columns.Add(colvarCreatedOn)
				
				Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				' AnsiString means non-Unicode text, limited to 100 characters by MaxLength.
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 100
				colvarCreatedBy.AutoIncrement = False
				colvarCreatedBy.IsNullable = True
				colvarCreatedBy.IsPrimaryKey = False
				colvarCreatedBy.IsForeignKey = False
				colvarCreatedBy.IsReadOnly = False							
				schema.Columns.Add(colvarCreatedBy)
				
				Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = False
				colvarModifiedOn.IsNullable = True
				colvarModifiedOn.IsPrimaryKey = False
				colvarModifiedOn.IsForeignKey = False
				colvarModifiedOn.IsReadOnly = False							
				schema.Columns.Add(colvarModifiedOn)
				
				Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 100
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False							
				schema.Columns.Add(colvarModifiedBy)
				
				' BaseSchema is set before the provider registration, so Schema never rebuilds the
				' table once this block has run.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProviderImagens").AddSchema("BlocosEpocaRecuperacaoProfissional",schema)
			End If
		End Sub
		
		#Region "Query Accessor"
	    ''' <summary>
	    ''' Returns a new Query bound to this table's schema, building that schema first if needed.
	    ''' </summary>
	    Public Shared Function CreateQuery() As Query
	        Return New Query(Schema)
	    End Function
	    #End Region
	    
	#Region "Properties"
	<XmlAttribute("Pk_BlocoEpocaRecuperacaoProfissional")> _
	Public Property Pk_BlocoEpocaRecuperacaoProfissional As Integer
		Get
			' The key is not nullable, so it is read directly as Integer.
			Return GetColumnValue(Of Integer)(Columns.Pk_BlocoEpocaRecuperacaoProfissional)
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.Pk_BlocoEpocaRecuperacaoProfissional, value)
		End Set
	End Property
	
	<XmlAttribute("Fk_EpocaRecuperacao")> _
	Public Property Fk_EpocaRecuperacao As Integer
		Get
			' NULL is reported as 0, so callers cannot tell NULL from a stored 0 without
			' Fk_EpocaRecuperacaoHasValue.
			Dim valueInDb As Global.System.Nullable(Of Integer) = GetColumnValue(Of Global.System.Nullable(Of Integer))(Columns.Fk_EpocaRecuperacao)
			If Not valueInDb.HasValue Then
				Return 0
			Else
				Return valueInDb.Value
			End If
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.Fk_EpocaRecuperacao, value)
		End Set
	End Property
	
	<XmlIgnore()> _
	Public Property Fk_EpocaRecuperacaoHasValue As Boolean
		Get
			Return (Not ((GetColumnValue(Of Global.System.Nullable(Of Integer))(Columns.Fk_EpocaRecuperacao)) Is Nothing))
		End Get
		Set(value As Boolean)
			' Setting False writes NULL; setting True writes 0 only if the value is currently
			' NULL, so an existing value is kept.
			If (value = False) Then
				SetColumnValue(Columns.Fk_EpocaRecuperacao, Nothing)
			ElseIf (value = True) And (GetColumnValue(Of Global.System.Nullable(Of Integer))(Columns.Fk_EpocaRecuperacao) Is Nothing) Then
				SetColumnValue(Columns.Fk_EpocaRecuperacao, 0)
			End If
		End Set
	End Property
	
	<XmlAttribute("Relatorio")> _
	Public Property Relatorio As Byte()
		Get
			Return GetColumnValue(Of Byte())(Columns.Relatorio)
		End Get
		Set(value As Byte())
			SetColumnValue(Columns.Relatorio, value)
		End Set
	End Property
	
	<XmlAttribute("CreatedOn")> _
	Public Property CreatedOn As Date
		Get
			Dim result As Date
			' NULL is reported as 1 Jan 1900; CreatedOnHasValue tells this apart from a real
			' stored date.
			Dim valueInDb As Global.System.Nullable(Of Date) = GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.CreatedOn)
			If Not valueInDb.HasValue Then
				result = New Date(1900, 1, 1)
			Else
				result = valueInDb.Value
			End If
			Return result
		End Get
		Set(value As Date)
			SetColumnValue(Columns.CreatedOn, value)
		End Set
	End Property
	
	<XmlIgnore()> _
	Public Property CreatedOnHasValue As Boolean
		Get
			Return (Not ((GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.CreatedOn)) Is Nothing))
		End Get
		Set(value As Boolean)
			If (value = False) Then
				' Setting False writes NULL; setting True fills in 1 Jan 1900 only when the value
				' is NULL, matching the getter's fallback.
				SetColumnValue(Columns.CreatedOn, Nothing)
			ElseIf (value = True) And (GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.CreatedOn) Is Nothing) Then
				SetColumnValue(Columns.CreatedOn, New Date(1900, 1, 1))
			End If
		End Set
	End Property
	
	<XmlAttribute("CreatedBy")> _
	Public Property CreatedBy As String
		Get
			Return GetColumnValue(Of String)(Columns.CreatedBy)
		End Get
		Set(value As String)
			SetColumnValue(Columns.CreatedBy, value)
		End Set
	End Property
	
	<XmlAttribute("ModifiedOn")> _
	Public Property ModifiedOn As Date
		Get
			Dim result As Date
			' NULL is reported as 1 Jan 1900, the same fallback as CreatedOn.
			Dim valueInDb As Global.System.Nullable(Of Date) = GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.ModifiedOn)
			If Not valueInDb.HasValue Then
				result = New Date(1900, 1, 1)
			Else
				result = valueInDb.Value
			End If
			Return result
		End Get
		Set(value As Date)
			SetColumnValue(Columns.ModifiedOn, value)
		End Set
	End Property
	
	<XmlIgnore()> _
	Public Property ModifiedOnHasValue As Boolean
		Get
			Return (Not ((GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.ModifiedOn)) Is Nothing))
		End Get
		Set(value As Boolean)
			If (value = False) Then
				' False clears the column to NULL; True writes 1 Jan 1900 only if it is currently
				' NULL.
				SetColumnValue(Columns.ModifiedOn, Nothing)
			ElseIf (value = True) And (GetColumnValue(Of Global.System.Nullable(Of Date))(Columns.ModifiedOn) Is Nothing) Then
				SetColumnValue(Columns.ModifiedOn, New Date(1900, 1, 1))
			End If
		End Set
	End Property
	
	<XmlAttribute("ModifiedBy")> _
	Public Property ModifiedBy As String
		Get
			Return GetColumnValue(Of String)(Columns.ModifiedBy)
		End Get
		Set(value As String)
			SetColumnValue(Columns.ModifiedBy, value)
		End Set
	End Property
	
	#End Region
    
	#Region "ForeignKey Properties"
	
	#End Region	
    
	#Region "ActiveRecord Support Methods"	
	
		
		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		''' <param name="varFk_EpocaRecuperacao"></param>
		''' <param name="varRelatorio"></param>
		''' <param name="varCreatedOn"></param>
		''' <param name="varCreatedBy"></param>
		''' <param name="varModifiedOn"></param>
		''' <param name="varModifiedBy"></param>
		Public Shared Sub Insert(varFk_EpocaRecuperacao As Integer, varRelatorio As Byte(), varCreatedOn As Date, varCreatedBy As String, varModifiedOn As Date, varModifiedBy As String)
			' The parameterless constructor marks the item new, so Save inserts a row; the key is
			' left for the database to assign.
			Dim item As New BlocosEpocaRecuperacaoProfissional()
			
			item.Fk_EpocaRecuperacao = varFk_EpocaRecuperacao
			
			item.Relatorio = varRelatorio
			
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
		
			' The audit user passed to Save is the web request's identity when an HttpContext
			' exists, otherwise the thread's current principal.
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Data Source
		''' </summary>
		''' <param name="varPk_BlocoEpocaRecuperacaoProfissional"></param>
		''' <param name="varFk_EpocaRecuperacao"></param>
		''' <param name="varRelatorio"></param>
		''' <param name="varCreatedOn"></param>
		''' <param name="varCreatedBy"></param>
		''' <param name="varModifiedOn"></param>
		''' <param name="varModifiedBy"></param>
		Public Shared Sub Update(varPk_BlocoEpocaRecuperacaoProfissional As Integer, varFk_EpocaRecuperacao As Integer, varRelatorio As Byte(), varCreatedOn As Date, varCreatedBy As String, varModifiedOn As Date, varModifiedBy As String)
			Dim item As New BlocosEpocaRecuperacaoProfissional()
			
				' Every column is overwritten with the given values, including CreatedOn and
				' CreatedBy, so callers must pass the existing values to keep them.
				item.Pk_BlocoEpocaRecuperacaoProfissional = varPk_BlocoEpocaRecuperacaoProfissional
				
				item.Fk_EpocaRecuperacao = varFk_EpocaRecuperacao
				
				item.Relatorio = varRelatorio
				
				item.CreatedOn = varCreatedOn
				
				item.CreatedBy = varCreatedBy
				
				item.ModifiedOn = varModifiedOn
				
				item.ModifiedBy = varModifiedBy
				
			' IsNew = False makes Save issue an update matched on the primary key instead of an
			' insert.
			item.IsNew = False
			
		
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
	#End Region
	
	
		
	#Region "Columns Struct"
	Public Shared ReadOnly Property Pk_BlocoEpocaRecuperacaoProfissionalColumn() As TableSchema.TableColumn
        Get
            ' The indices 0 to 6 follow the order of the Columns.Add calls in GetTableSchema;
            ' changing that order changes what each of these accessors returns.
            Return Schema.Columns(0)
        End Get
	End Property
	
	Public Shared ReadOnly Property Fk_EpocaRecuperacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
	End Property
	
	Public Shared ReadOnly Property RelatorioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
	End Property
	
	Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
	End Property
	
	Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
	End Property
	
	Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
	End Property
	
	Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
	End Property
	
	
	#End Region	
	
	#Region "Columns Struct"
	Public Structure Columns
		
		 Public x As Integer
		 ''' <summary>
		 ''' These strings are the keys used by GetColumnValue and SetColumnValue and must match the
		 ''' ColumnName values in GetTableSchema, including the "PK_" and "FK_" capitalisation.
		 ''' </summary>
		 Public Shared Pk_BlocoEpocaRecuperacaoProfissional As String = "PK_BlocoEpocaRecuperacaoProfissional"
		 Public Shared Fk_EpocaRecuperacao As String = "FK_EpocaRecuperacao"
		 Public Shared Relatorio As String = "Relatorio"
		 Public Shared CreatedOn As String = "CreatedOn"
		 Public Shared CreatedBy As String = "CreatedBy"
		 Public Shared ModifiedOn As String = "ModifiedOn"
		 Public Shared ModifiedBy As String = "ModifiedBy"
	End Structure
	#End Region
	
	
End Class

End Namespace
