' Maps rows of the D_ActividadesCurricularesMISI table onto a SubSonic ActiveRecord entity. A
' shared table schema is built once and registered with the SubSonicProvider data provider. Every
' constructor builds it before touching column values, and it is also built on the first read of
' Schema. Typed properties read and write values through the database column names held in the
' Columns structure. Nullable integer and date columns get a paired HasValue flag, because their
' getters substitute a placeholder for null. Shared Insert and Update methods fill an entity from
' parameters and save it under the current user name, and the typed column accessors return schema
' columns by position.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

	''' <summary>
	''' This is an ActiveRecord class which wraps the D_ActividadesCurricularesMISI table.
	''' </summary>
	<Serializable()> _
	Public Class ActividadesCurricularesMISI
			Inherits ActiveRecord(Of ActividadesCurricularesMISI)
        #Region ".ctors and Default Settings"
		''' <summary>
		''' Builds the schema first so that SetDefaults and MarkNew work against a known column set.
		''' The record starts out marked new, so a later Save inserts it rather than updating an
		''' existing row.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' Unlike the parameterless constructor, this one never calls InitSetDefaults. Database
		''' defaults are applied only when useDatabaseDefaults is True; when it is False, no
		''' defaults are applied at all before the record is marked new.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub
        
        ''' <summary>
        ''' Shared by the parameterless and loading constructors, so defaults are in place before
        ''' any row is loaded over them.
        ''' </summary>
        Private Sub InitSetDefaults()
SetDefaults()
        End Sub
        
        ''' <summary>
        ''' Loads the row whose primary key equals keyID, once the schema and defaults are in place.
        ''' </summary>
        Public Sub New(keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
				
		''' <summary>
		''' columnName is a database column name as held in Columns, for example Columns.Fk_Escola,
		''' whose value is "FK_Escola". It is not the property name.
		''' </summary>
		Public Sub New(columnName As String, columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Called by every constructor and by Schema. Repeated calls cost little, because
		''' GetTableSchema does nothing once the schema is initialized.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		''' <summary>
		''' Builds the schema lazily when BaseSchema is still Nothing. This lets shared callers such
		''' as CreateQuery and the typed column accessors work before any instance has been
		''' constructed.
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
			' The guard stops the schema from being rebuilt and registered again on every
			' construction.
			If Not IsSchemaInitialized Then			
				'Schema declaration
				Dim schema As New TableSchema.Table("D_ActividadesCurricularesMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns
				
				Dim colvarPk_ActividadeCurricularMISI As New TableSchema.TableColumn(schema)
				' Columns are added in a fixed order, and the typed column accessors read them by
				' index: 0 for this key through 9 for ModifiedBy. Reordering or inserting a column
				' here shifts what every accessor returns.
				colvarPk_ActividadeCurricularMISI.ColumnName = "PK_ActividadeCurricularMISI"
				colvarPk_ActividadeCurricularMISI.DataType = DbType.Int32
				colvarPk_ActividadeCurricularMISI.MaxLength = 0
				' The key is generated by the database, which is why Insert never assigns it.
				colvarPk_ActividadeCurricularMISI.AutoIncrement = True
				colvarPk_ActividadeCurricularMISI.IsNullable = False
				colvarPk_ActividadeCurricularMISI.IsPrimaryKey = True
				colvarPk_ActividadeCurricularMISI.IsForeignKey = False
				colvarPk_ActividadeCurricularMISI.IsReadOnly = False
				
				schema.Columns.Add(colvarPk_ActividadeCurricularMISI)
				
				Dim colvarFk_Escola As New TableSchema.TableColumn(schema)
				colvarFk_Escola.ColumnName = "FK_Escola"
				colvarFk_Escola.DataType = DbType.Int32
				colvarFk_Escola.MaxLength = 0
				colvarFk_Escola.AutoIncrement = False
				colvarFk_Escola.IsNullable = True
				colvarFk_Escola.IsPrimaryKey = False
				colvarFk_Escola.IsForeignKey = False
				colvarFk_Escola.IsReadOnly = False
				
				schema.Columns.Add(colvarFk_Escola)
				
				Dim colvarDataInicio As New TableSchema.TableColumn(schema)
				colvarDataInicio.ColumnName = "DataInicio"
				colvarDataInicio.DataType = DbType.DateTime
				colvarDataInicio.MaxLength = 0
				colvarDataInicio.AutoIncrement = False
				colvarDataInicio.IsNullable = True
				colvarDataInicio.IsPrimaryKey = False
				colvarDataInicio.IsForeignKey = False
				colvarDataInicio.IsReadOnly = False
				
				schema.Columns.Add(colvarDataInicio)
				
				Dim colvarDataFim As New TableSchema.TableColumn(schema)
				colvarDataFim.ColumnName = "DataFim"
				colvarDataFim.DataType = DbType.DateTime
				colvarDataFim.MaxLength = 0
				colvarDataFim.AutoIncrement = False
				colvarDataFim.IsNullable = True
				colvarDataFim.IsPrimaryKey = False
				colvarDataFim.IsForeignKey = False
				colvarDataFim.IsReadOnly = False
				
				schema.Columns.Add(colvarDataFim)
				
				Dim colvarDesignacao As New TableSchema.TableColumn(schema)
				colvarDesignacao.ColumnName = "Designacao"
				colvarDesignacao.DataType = DbType.AnsiString
				' AnsiString with MaxLength 255 records a non-Unicode text column limited to 255
				' characters; Objectivos has the same shape.
				colvarDesignacao.MaxLength = 255
				colvarDesignacao.AutoIncrement = False
				colvarDesignacao.IsNullable = True
				colvarDesignacao.IsPrimaryKey = False
				colvarDesignacao.IsForeignKey = False
				colvarDesignacao.IsReadOnly = False
				
				schema.Columns.Add(colvarDesignacao)
				
				Dim colvarObjectivos As New TableSchema.TableColumn(schema)
				colvarObjectivos.ColumnName = "Objectivos"
				colvarObjectivos.DataType = DbType.AnsiString
				colvarObjectivos.MaxLength = 255
				colvarObjectivos.AutoIncrement = False
				colvarObjectivos.IsNullable = True
				colvarObjectivos.IsPrimaryKey = False
				colvarObjectivos.IsForeignKey = False
				colvarObjectivos.IsReadOnly = False
				
				schema.Columns.Add(colvarObjectivos)
				
				Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = False
				colvarCreatedOn.IsNullable = True
				colvarCreatedOn.IsPrimaryKey = False
				colvarCreatedOn.IsForeignKey = False
				colvarCreatedOn.IsReadOnly = False
				
				schema.Columns.Add(colvarCreatedOn)
				
				Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				' CreatedBy and ModifiedBy are limited to 50 characters, which bounds the user
				' name passed to Save.
				colvarCreatedBy.MaxLength = 50
				colvarCreatedBy.AutoIncrement = False
				colvarCreatedBy.IsNullable = True
				colvarCreatedBy.IsPrimaryKey = False
				colvarCreatedBy.IsForeignKey = False
				colvarCreatedBy.IsReadOnly = False
				
				schema.Columns.Add(colvarCreatedBy)
				
				Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = False
				colvarModifiedOn.IsNullable = True
				colvarModifiedOn.IsPrimaryKey = False
				colvarModifiedOn.IsForeignKey = False
				colvarModifiedOn.IsReadOnly = False
				
				schema.Columns.Add(colvarModifiedOn)
				
				Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 50
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False
				
				schema.Columns.Add(colvarModifiedBy)
				
				' Once BaseSchema is assigned, Schema stops calling SetSQLProps.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("D_ActividadesCurricularesMISI",schema)
			End If
		End Sub
		
		''' <summary>
		''' Reading Schema here guarantees the schema exists before the query is built.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		#End Region
		
		#Region "Props"
		  
		<XmlAttribute("Pk_ActividadeCurricularMISI")> _
		Public Property Pk_ActividadeCurricularMISI As Integer
			Get
				' Read as a plain Integer because the key column is declared non-nullable.
				Return GetColumnValue(Of Integer)(Columns.Pk_ActividadeCurricularMISI)
			End Get
			Set 
				SetColumnValue(Columns.Pk_ActividadeCurricularMISI, value)
			End Set
		End Property
		  
		<XmlAttribute("Fk_Escola")> _
		Public Property Fk_Escola As Integer
			Get
				' A null FK_Escola reads as 0, so 0 here cannot be told apart from a missing
				' value; check Fk_EscolaHasValue instead.
				Dim tmpGet As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
				If Not tmpGet.HasValue Then
					Return 0
				Else
					Return tmpGet.Value
				End If
			End Get
			Set 
				' Any Integer assigned here, 0 included, is stored as a non-null value. Only
				' setting Fk_EscolaHasValue to False stores null.
				SetColumnValue(Columns.Fk_Escola, value)
			End Set
		End Property
		  
		<XmlIgnore()> _
		Public Property Fk_EscolaHasValue As Boolean
			Get
				Return Not GetColumnValue(Of Integer?)(Columns.Fk_Escola) Is Nothing
			End Get
			Set(value As Boolean)
				Dim obj As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
				' False clears the column to null. True on a null column stores the placeholder 0,
				' so the getter and the flag agree. True on a column that already has a value
				' leaves that value unchanged.
				If Not value Then
					SetColumnValue(Columns.Fk_Escola, Nothing)
				ElseIf value And Not obj.HasValue Then
					SetColumnValue(Columns.Fk_Escola, 0)
				End If
			End Set
		End Property
		  
		<XmlAttribute("DataInicio")> _
		Public Property DataInicio As DateTime
			Get
				Dim tmpReturn As DateTime 
				' A null DataInicio reads as the fixed placeholder DateTime built below. That is
				' the same value DataInicioHasValue = True writes, so a real date equal to the
				' placeholder looks the same as a missing one.
				Dim tmpGet As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataInicio)
				If tmpGet Is Nothing Then
					tmpReturn = New DateTime(1900,1,1)
				Else
					tmpReturn = tmpGet.Value
				End If
				Return tmpReturn
			End Get
			Set 
				SetColumnValue(Columns.DataInicio, value)
			End Set
		End Property
		  
		<XmlIgnore()> _
		Public Property DataInicioHasValue As Boolean
			Get
				Return Not GetColumnValue(Of DateTime?)(Columns.DataInicio) Is Nothing
			End Get
			Set(value As Boolean)
				Dim obj As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataInicio)
				' Same three cases as Fk_EscolaHasValue, with the placeholder DateTime in place of
				' 0.
				If Not value Then
					SetColumnValue(Columns.DataInicio, Nothing)
				ElseIf value And Not obj.HasValue Then
					SetColumnValue(Columns.DataInicio,  New DateTime(1900,1,1))
				End If
			End Set
		End Property
		  
		<XmlAttribute("DataFim")> _
		Public Property DataFim As DateTime
			Get
				Dim tmpReturn As DateTime 
				' Same null-to-placeholder rule as DataInicio; use DataFimHasValue to detect null.
				Dim tmpGet As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataFim)
				If tmpGet Is Nothing Then
					tmpReturn = New DateTime(1900,1,1)
				Else
					tmpReturn = tmpGet.Value
				End If
				Return tmpReturn
			End Get
			Set 
				SetColumnValue(Columns.DataFim, value)
			End Set
		End Property
		  
		<XmlIgnore()> _
		Public Property DataFimHasValue As Boolean
			Get
				Return Not GetColumnValue(Of DateTime?)(Columns.DataFim) Is Nothing
			End Get
			Set(value As Boolean)
				Dim obj As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataFim)
				If Not value Then
					SetColumnValue(Columns.DataFim, Nothing)
				ElseIf value And Not obj.HasValue Then
					SetColumnValue(Columns.DataFim,  New DateTime(1900,1,1))
				End If
			End Set
		End Property
		  
		<XmlAttribute("Designacao")> _
		Public Property Designacao As String
			Get
				' Strings come back as Nothing for a null column. No placeholder is substituted,
				' so Designacao, Objectivos, CreatedBy and ModifiedBy have no HasValue flag.
				Return GetColumnValue(Of String)(Columns.Designacao)
			End Get
			Set 
				SetColumnValue(Columns.Designacao, value)
			End Set
		End Property
		  
		<XmlAttribute("Objectivos")> _
		Public Property Objectivos As String
			Get
				Return GetColumnValue(Of String)(Columns.Objectivos)
			End Get
			Set 
				SetColumnValue(Columns.Objectivos, value)
			End Set
		End Property
		  
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn As DateTime
			Get
				Dim tmpReturn As DateTime 
				' Same null-to-placeholder rule as DataInicio.
				Dim tmpGet As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				If tmpGet Is Nothing Then
					tmpReturn = New DateTime(1900,1,1)
				Else
					tmpReturn = tmpGet.Value
				End If
				Return tmpReturn
			End Get
			Set 
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		  
		<XmlIgnore()> _
		Public Property CreatedOnHasValue As Boolean
			Get
				Return Not GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing
			End Get
			Set(value As Boolean)
				' True only fills a null CreatedOn with the placeholder and never overwrites an
				' existing timestamp.
				Dim obj As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				If Not value Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf value And Not obj.HasValue Then
					SetColumnValue(Columns.CreatedOn,  New DateTime(1900,1,1))
				End If
			End Set
		End Property
		  
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy As String
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set 
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property
		  
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn As DateTime
			Get
				Dim tmpReturn As DateTime 
				' Same null-to-placeholder rule as DataInicio; ModifiedOnHasValue tells null apart
				' from the placeholder.
				Dim tmpGet As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				If tmpGet Is Nothing Then
					tmpReturn = New DateTime(1900,1,1)
				Else
					tmpReturn = tmpGet.Value
				End If
				Return tmpReturn
			End Get
			Set 
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		  
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue As Boolean
			Get
				Return Not GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing
			End Get
			Set(value As Boolean)
				Dim obj As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				If Not value Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf value And Not obj.HasValue Then
					SetColumnValue(Columns.ModifiedOn,  New DateTime(1900,1,1))
				End If
			End Set
		End Property
		  
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set 
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property
		#End Region
        

		#Region "ObjectDataSource support"
		
		''' <summary>
		''' The parameters are non-nullable, so every nullable column receives a concrete value.
		''' FK_Escola gets 0 rather than null, and each date is stored exactly as passed. The key is
		''' left for the database to generate.
		''' </summary>
		Public Shared Sub Insert(varFk_Escola As Integer, varDataInicio As DateTime, varDataFim As DateTime, varDesignacao As String, varObjectivos As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
			Dim item As New ActividadesCurricularesMISI()
			item.Fk_Escola = varFk_Escola
			item.DataInicio = varDataInicio
			item.DataFim = varDataFim
			item.Designacao = varDesignacao
			item.Objectivos = varObjectivos
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			' Save receives the name of whoever made the change: the web request's user when
			' running inside ASP.NET, otherwise the current thread principal's name.
			If Not System.Web.HttpContext.Current Is Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		''' <summary>
		''' Overwrites every column of the row whose key is varPk_ActividadeCurricularMISI. Nothing
		''' is loaded first, so current column values are not preserved, and the caller must pass
		''' all of them.
		''' </summary>
		Public Shared Sub Update(varPk_ActividadeCurricularMISI As Integer, varFk_Escola As Integer, varDataInicio As DateTime, varDataFim As DateTime, varDesignacao As String, varObjectivos As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
			Dim item As New ActividadesCurricularesMISI()
			item.Pk_ActividadeCurricularMISI = varPk_ActividadeCurricularMISI
			item.Fk_Escola = varFk_Escola
			item.DataInicio = varDataInicio
			item.DataFim = varDataFim
			item.Designacao = varDesignacao
			item.Objectivos = varObjectivos
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			' Clearing IsNew makes Save update the existing row identified by the key instead of
			' inserting a new one.
			item.IsNew = False
			If Not System.Web.HttpContext.Current Is Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		#End Region
		
		#Region "Typed Columns"
		
		Public Shared ReadOnly Property Pk_ActividadeCurricularMISIColumn() As TableSchema.TableColumn
			Get
				' Index 0 is the first column added in GetTableSchema; each accessor below relies
				' on that same order.
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataInicioColumn() As TableSchema.TableColumn
			Get
				' Index 2 is DataInicio because it was the third column added.
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataFimColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		Public Shared ReadOnly Property ObjectivosColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				' Index 6 is CreatedOn.
				Return Schema.Columns(6)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				' Index 9 is ModifiedBy, the last column added.
				Return Schema.Columns(9)
			End Get
		End Property
		
		#End Region
        
		#Region "Columns Struct"
        'BELOW HERE IS CANNED - NOTHING TO ADJUST

		Public Structure Columns
			''' <summary>
			''' A Visual Basic structure must declare at least one instance member, and this field
			''' supplies it.
			''' </summary>
			Dim x As Integer
			''' <summary>
			''' These hold database column names, so PK_ and FK_ keep the database capitalization
			''' while the matching properties are spelled Pk_ and Fk_.
			''' </summary>
			Public Shared Pk_ActividadeCurricularMISI As String = "PK_ActividadeCurricularMISI"
			Public Shared Fk_Escola As String = "FK_Escola"
			Public Shared DataInicio As String = "DataInicio"
			Public Shared DataFim As String = "DataFim"
			Public Shared Designacao As String = "Designacao"
			Public Shared Objectivos As String = "Objectivos"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
		End Structure
		#End Region
	End Class
End Namespace
