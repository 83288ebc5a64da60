' Wraps one row of the M_LinhaMatriculaFalta table as a SubSonic ActiveRecord. The table schema is
' built lazily into the shared BaseSchema and registered with the "SubSonicProvider" provider.
' Every constructor calls SetSQLProps first, so the schema exists before defaults are applied or a
' row is loaded. Typed properties read and write through GetColumnValue and SetColumnValue, keyed
' by the names in the Columns structure. Nullable columns come back as sentinel values, each
' paired with a HasValue flag. The shared Insert and Update helpers build a fresh instance and
' save it under the current user's name.
Imports System
Imports System.Linq
Imports SubSonic
Imports SubSonic.Schema
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL
	''' <summary>
    ''' This is an ActiveRecord class which wraps the M_LinhaMatriculaFalta table.
    ''' </summary>
	<Serializable()> _
	Public Class LinhaMatriculaFaltum
        Inherits ActiveRecord(Of LinhaMatriculaFaltum)
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' Defaults come from SetDefaults, and MarkNew flags the record so that a later Save
		''' inserts a row rather than updating one.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' When useDatabaseDefaults is True, ForceDefaults is applied. When it is False, no
		''' defaults are applied at all, because InitSetDefaults is skipped on both paths.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults = True
				ForceDefaults()
			End If
			MarkNew()
		End Sub
		
		
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub
		
		''' <summary>
		''' Loads an existing row through its primary key. MarkNew is not called, so the record
		''' keeps whatever state LoadByKey gives it.
		''' </summary>
		Public Sub New(keyID as Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads the first matching row by any column name and value pair rather than by the key.
		''' </summary>
		Public Sub New(columnName As String, columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		''' <summary>
		''' Touching Schema builds the table definition on first use, so shared members such as
		''' CreateQuery and the typed column accessors work before any instance exists.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
               If BaseSchema Is Nothing
					SetSQLProps()
				End If
				Return BaseSchema
            End Get
		End Property
		
		Private Shared Sub GetTableSchema()
           
			' The guard skips rebuilding, and registering again, once the schema has been
			' initialized.
			If Not IsSchemaInitialized
				'Schema declaration
				Dim schema As TableSchema.Table = New TableSchema.Table("M_LinhaMatriculaFalta", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				' Columns must be added in exactly this order, because the typed column accessors
				' further down read Schema.Columns by position, from 0 for the key to 6 for
				' ModifiedBy.
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns
				
				Dim colvarPkLinhaMatriculaFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarPkLinhaMatriculaFalta.ColumnName = "PK_LinhaMatriculaFalta"
				colvarPkLinhaMatriculaFalta.DataType = DbType.Int32
				colvarPkLinhaMatriculaFalta.MaxLength = 0
				' The key is auto-incremented by the database, which is why Insert never assigns
				' Pk_LinhaMatriculaFalta.
				colvarPkLinhaMatriculaFalta.AutoIncrement = true
				colvarPkLinhaMatriculaFalta.IsNullable = false
				colvarPkLinhaMatriculaFalta.IsPrimaryKey = true
				colvarPkLinhaMatriculaFalta.IsForeignKey = false
				colvarPkLinhaMatriculaFalta.IsReadOnly = false
				
				schema.Columns.Add(colvarPkLinhaMatriculaFalta)
				
				Dim colvarFkLinhaMatricula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkLinhaMatricula.ColumnName = "FK_LinhaMatricula"
				colvarFkLinhaMatricula.DataType = DbType.Int32
				colvarFkLinhaMatricula.MaxLength = 0
				colvarFkLinhaMatricula.AutoIncrement = false
				colvarFkLinhaMatricula.IsNullable = true
				colvarFkLinhaMatricula.IsPrimaryKey = false
				colvarFkLinhaMatricula.IsForeignKey = true
				colvarFkLinhaMatricula.IsReadOnly = false
				
					' This links the column to M_LinhaMatricula, which is the table the
					' LinhaMatricula property fetches from.
					colvarFkLinhaMatricula.ForeignKeyTableName = "M_LinhaMatricula"
				schema.Columns.Add(colvarFkLinhaMatricula)
				
				Dim colvarDataFalta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarDataFalta.ColumnName = "DataFalta"
				colvarDataFalta.DataType = DbType.DateTime
				colvarDataFalta.MaxLength = 0
				colvarDataFalta.AutoIncrement = false
				colvarDataFalta.IsNullable = true
				colvarDataFalta.IsPrimaryKey = false
				colvarDataFalta.IsForeignKey = false
				colvarDataFalta.IsReadOnly = false
				
				schema.Columns.Add(colvarDataFalta)
				
				Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = false
				colvarCreatedOn.IsNullable = true
				colvarCreatedOn.IsPrimaryKey = false
				colvarCreatedOn.IsForeignKey = false
				colvarCreatedOn.IsReadOnly = false
				
				schema.Columns.Add(colvarCreatedOn)
				
				Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				' The audit name columns are non-Unicode strings limited to 100 characters.
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 100
				colvarCreatedBy.AutoIncrement = false
				colvarCreatedBy.IsNullable = true
				colvarCreatedBy.IsPrimaryKey = false
				colvarCreatedBy.IsForeignKey = false
				colvarCreatedBy.IsReadOnly = false
				
				schema.Columns.Add(colvarCreatedBy)
				
				Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = false
				colvarModifiedOn.IsNullable = true
				colvarModifiedOn.IsPrimaryKey = false
				colvarModifiedOn.IsForeignKey = false
				colvarModifiedOn.IsReadOnly = false
				
				schema.Columns.Add(colvarModifiedOn)
				
				Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 100
				colvarModifiedBy.AutoIncrement = false
				colvarModifiedBy.IsNullable = true
				colvarModifiedBy.IsPrimaryKey = false
				colvarModifiedBy.IsForeignKey = false
				colvarModifiedBy.IsReadOnly = false
				
				schema.Columns.Add(colvarModifiedBy)
				
				' BaseSchema is assigned before registration. The Schema property tests BaseSchema
				' to decide whether to build.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_LinhaMatriculaFalta",schema)
			End If
		End Sub
		
		#End Region

		#Region "Query Accessor"
		''' <summary>
		''' Passing Schema rather than BaseSchema forces lazy schema creation before the query is
		''' built.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		#End Region
		
		#Region "Props"
		
		<XmlAttribute("Pk_LinhaMatriculaFalta")> _
		Public Property Pk_LinhaMatriculaFalta As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_LinhaMatriculaFalta)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_LinhaMatriculaFalta, value)
            End Set
		End Property
		
		<XmlAttribute("Fk_LinhaMatricula")> _
		Public Property Fk_LinhaMatricula As Integer
			Get
				' A database null comes back as 0, so null and a stored 0 look the same here. Use
				' Fk_LinhaMatriculaHasValue to tell them apart.
				Dim dataValue as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatricula)
				If dataValue.HasValue Then
					Return dataValue.Value
				Else
					Return 0
				End If
			End Get
			Set(value As Integer)
					SetColumnValue(Columns.Fk_LinhaMatricula, value)
			End Set
		End Property
		
		<XmlIgnore> _
		Public Property Fk_LinhaMatriculaHasValue As Boolean
			Get
							Dim dataValue as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatricula)
							Return dataValue.HasValue
			End Get
			Set(value As Boolean)
				' Setting False writes a database null. Setting True writes 0 only when the column
				' is currently null, so an existing value such as 17 is kept unchanged.
				Dim dataValue as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatricula)
				If Not value
					SetColumnValue(Columns.Fk_LinhaMatricula, Nothing)
                ElseIf value And Not dataValue.HasValue Then
					SetColumnValue(Columns.Fk_LinhaMatricula, 0)
                End If
			End Set
		End Property
		
		<XmlAttribute("DataFalta")> _
		Public Property DataFalta As DateTime
			Get
				Dim dataValue as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataFalta)
				If dataValue.HasValue Then
					Return dataValue.Value
				Else
					' A null DataFalta is reported as 1 January 1900. The same sentinel is used by
					' CreatedOn and ModifiedOn, and by their HasValue setters when they turn a
					' null on.
					Return New DateTime(1900, 1, 1)
				End If
			End Get
			Set(value As DateTime)
					SetColumnValue(Columns.DataFalta, value)
			End Set
		End Property
		
		<XmlIgnore> _
		Public Property DataFaltaHasValue As Boolean
			Get
							Dim dataValue as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataFalta)
							Return dataValue.HasValue
			End Get
			Set(value As Boolean)
				Dim dataValue as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataFalta)
				If Not value
					SetColumnValue(Columns.DataFalta, Nothing)
                ElseIf value And Not dataValue.HasValue Then
					SetColumnValue(Columns.DataFalta, New DateTime(1900, 1, 1))
                End If
			End Set
		End Property
		
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn As DateTime
			Get
				Dim dataValue as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If dataValue.HasValue Then
					Return dataValue.Value
				Else
					Return New DateTime(1900, 1, 1)
				End If
			End Get
			Set(value As DateTime)
					SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		
		<XmlIgnore> _
		Public Property CreatedOnHasValue As Boolean
			Get
							Dim dataValue as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
							Return dataValue.HasValue
			End Get
			Set(value As Boolean)
				Dim dataValue as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If Not value
					SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not dataValue.HasValue Then
					SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
			End Set
		End Property
		
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy As String
			Get
				' String columns need no sentinel: a database null is returned as is.
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.CreatedBy, value)
            End Set
		End Property
		
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn As DateTime
			Get
				Dim dataValue as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				If dataValue.HasValue Then
					Return dataValue.Value
				Else
					Return New DateTime(1900, 1, 1)
				End If
			End Get
			Set(value As DateTime)
					SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		
		<XmlIgnore> _
		Public Property ModifiedOnHasValue As Boolean
			Get
							Dim dataValue as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
							Return dataValue.HasValue
			End Get
			Set(value As Boolean)
				Dim dataValue as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				If Not value
					SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not dataValue.HasValue Then
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                End If
			End Set
		End Property
		
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.ModifiedBy, value)
            End Set
		End Property
		
		#End Region
		

        ''' <summary>
        ''' Returns a TempoTipoFaltumCollection ActiveList collection from the TempoTipoFalta table.
        ''' </summary>
        Public Function TempoTipoFalta() As TempoTipoFaltumCollection
            ' Runs a new query on every call, loading TempoTipoFaltum rows whose
            ' Fk_LinhaMatriculaFalta equals this record's primary key.
            Return New TempoTipoFaltumCollection().Where(TempoTipoFaltum.Columns.Fk_LinhaMatriculaFalta, Pk_LinhaMatriculaFalta).Load()
        End Function
		
		#Region "ForeignKey Properties"
		
		''' <summary>
		''' Returns a LinhaMatricula ActiveRecord object related to this LinhaMatriculaFaltum
		''' 
		''' </summary>
		Public Property LinhaMatricula() As LinhaMatricula
			Get
				' Each read fetches from the database again. When the foreign key is null, the
				' lookup is made with 0.
				Return LinhaMatricula.FetchByID(Me.Fk_LinhaMatricula)
			End Get
			Set
				' Only the given record's key is stored, so value must not be Nothing, since its
				' Pk_LinhaMatricula is read.
				SetColumnValue("FK_LinhaMatricula", value.Pk_LinhaMatricula)
			End Set
		End Property
		
		
		#End Region
		
		
		
		
		
		#Region "Create and Update Helper Static Methods"
		''' <summary>
		''' Every non-key column is assigned from the arguments. A non-nullable argument therefore
		''' always writes a value, never a database null.
		''' </summary>
		Public Overloads Shared Sub Insert(varFk_LinhaMatricula As Integer,varDataFalta As DateTime,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String)
			Dim item As LinhaMatriculaFaltum = New LinhaMatriculaFaltum()
			
			item.Fk_LinhaMatricula = varFk_LinhaMatricula
			
			item.DataFalta = varDataFalta
			
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
' Inside a web request the saving user is the request's identity. Elsewhere it is the current
' thread principal.
If HttpContext.Current IsNot Nothing Then
			item.Save(HttpContext.Current.User.Identity.Name)
Else
			item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
End If
		End Sub
		
		
		''' <summary>
		''' Builds the record from the arguments without loading it first. All six data columns are
		''' overwritten with the given values, so each argument must carry the intended final value.
		''' </summary>
		Public Overloads Shared Sub Update(varPk_LinhaMatriculaFalta As Integer,varFk_LinhaMatricula As Integer,varDataFalta As DateTime,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String)
			Dim item As LinhaMatriculaFaltum = New LinhaMatriculaFaltum()
			
				item.Pk_LinhaMatriculaFalta = varPk_LinhaMatriculaFalta
				
				item.Fk_LinhaMatricula = varFk_LinhaMatricula
				
				item.DataFalta = varDataFalta
				
				item.CreatedOn = varCreatedOn
				
				item.CreatedBy = varCreatedBy
				
				item.ModifiedOn = varModifiedOn
				
				item.ModifiedBy = varModifiedBy
				
			' Without this, the instance keeps the new-record state set by its constructor, and
			' Save would insert a duplicate row instead of updating the row with this key.
			item.IsNew = False
			
If HttpContext.Current IsNot Nothing Then
			item.Save(HttpContext.Current.User.Identity.Name)
Else
			item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
End If
		End Sub
		
		#End Region
		
		
		#Region "Typed Columns"
		
		
		
		''' <summary>
		''' Each typed accessor returns the column at a fixed index, which depends on the add order
		''' in GetTableSchema.
		''' </summary>
		Public Shared ReadOnly Property Pk_LinhaMatriculaFaltaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		
		
		Public Shared ReadOnly Property Fk_LinhaMatriculaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		
		
		Public Shared ReadOnly Property DataFaltaColumn() As TableSchema.TableColumn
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
		''' <summary>
		''' Holds the database column names used as keys for GetColumnValue and SetColumnValue. The
		''' instance field x exists because a Visual Basic structure must declare at least one
		''' non-shared member.
		''' </summary>
		Public Structure Columns
			 Dim x As Integer
			
			
			 Public shared Pk_LinhaMatriculaFalta As String = "PK_LinhaMatriculaFalta"
			 Public shared Fk_LinhaMatricula As String = "FK_LinhaMatricula"
			 Public shared DataFalta As String = "DataFalta"
			 Public shared CreatedOn As String = "CreatedOn"
			 Public shared CreatedBy As String = "CreatedBy"
			 Public shared ModifiedOn As String = "ModifiedOn"
			 Public shared ModifiedBy As String = "ModifiedBy"
			
		End Structure
		#End Region
		
		Public   Sub SetPKValues()
		
		End Sub
		
		''' <summary>
		''' Saves only this record. Related TempoTipoFaltum rows and the LinhaMatricula parent are
		''' not saved.
		''' </summary>
		Public Sub DeepSave()
			
			Save()
			
		End Sub
	End Class
End Namespace
