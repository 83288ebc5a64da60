' Maps the dbo.M_SumarioOrientadorAluno table onto a SubSonic ActiveRecord, where each instance
' holds one row. Constructors and the Schema property first build the shared table schema and
' register it with the SubSonicProvider. Only after that do they set defaults or load a row. Every
' typed property reads or writes its column by name through GetColumnValue and SetColumnValue,
' using the names in the Columns structure. Nullable integer and date columns are exposed as plain
' values with substitute values for NULL, each paired with a HasValue property. The shared Insert
' and Update methods build a fresh record from their parameters and save it under the current
' user's name.
Imports System
Imports SubSonic
Imports SubSonic.Schema
Imports SubSonic.DataService
Imports SubSonic.SqlGeneration.Schema
Imports System.Data
Imports System.Data.Common
Imports System.Xml.Serialization

Namespace DAL

	''' <summary>
	''' One instance per row; the table schema is built once, kept in BaseSchema and reused by every
	''' instance and by the shared members.
	''' </summary>
	<Serializable> _
	Public Class SumarioOrientadorAluno
		Inherits ActiveRecord(Of SumarioOrientadorAluno)
	
	#Region ".ctors and Default Settings"
	
		''' <summary>
		''' Builds the schema if needed, applies SetDefaults, then marks the record new so that Save
		''' treats it as a row still to be inserted.
		''' </summary>
		Public Sub New()
			SetSQLProps
			InitSetDefaults
			MarkNew
		End Sub
		
		''' <summary>
		''' Never calls SetDefaults; with True it calls ForceDefaults instead, and with False no
		''' defaults step runs at all before MarkNew.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
				SetSQLProps
			If useDatabaseDefaults Then
				ForceDefaults
			End If
			
			MarkNew
		End Sub
	
		Private Sub InitSetDefaults()
		SetDefaults
		End Sub
	
		''' <summary>
		''' Defaults are applied before LoadByKey, so the values read from the row overwrite them;
		''' keyID is matched against the primary key PK_SumarioOrientadorAluno.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps
			InitSetDefaults
			LoadByKey(keyID)
		End Sub
		 
		''' <summary>
		''' columnName must be a database column name, such as the strings held in Columns, because
		''' LoadByParam matches on it directly.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps
			InitSetDefaults
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Every constructor calls this first, so the schema exists before any column is read or
		''' written.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
	#End Region
	
	
	#Region "Schema and Query Accessor"
	
		''' <summary>
		''' Builds the schema on demand when BaseSchema is still Nothing, so CreateQuery and the
		''' typed column properties work even before any instance has been constructed.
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
		''' Guarded by IsSchemaInitialized, so the columns are added only once. The order of the Add
		''' calls fixes each column's index: PK_SumarioOrientadorAluno is 0 and FK_TipoSumario is
		''' 11, and the typed column properties below read those positions. Reordering or inserting
		''' a column here means renumbering them.
		''' </summary>
		Private Shared Sub GetTableSchema() 
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schema As TableSchema.Table = New TableSchema.Table("M_SumarioOrientadorAluno", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				
				Dim colvarPkSumarioOrientadorAluno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarPkSumarioOrientadorAluno.ColumnName = "PK_SumarioOrientadorAluno"
				colvarPkSumarioOrientadorAluno.DataType = DbType.Int32
				colvarPkSumarioOrientadorAluno.MaxLength = 0
				' The key is auto-increment, which is why Insert never assigns
				' Pk_SumarioOrientadorAluno and the database supplies it.
				colvarPkSumarioOrientadorAluno.AutoIncrement = True
				colvarPkSumarioOrientadorAluno.IsNullable = False
				colvarPkSumarioOrientadorAluno.IsPrimaryKey = True
				colvarPkSumarioOrientadorAluno.IsForeignKey = False
				colvarPkSumarioOrientadorAluno.IsReadOnly = False
				schema.Columns.Add(colvarPkSumarioOrientadorAluno)
				
				Dim colvarFkMatriculaAlunoFCT As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkMatriculaAlunoFCT.ColumnName = "FK_MatriculaAlunoFCT"
				colvarFkMatriculaAlunoFCT.DataType = DbType.Int32
				colvarFkMatriculaAlunoFCT.MaxLength = 0
				colvarFkMatriculaAlunoFCT.AutoIncrement = False
				colvarFkMatriculaAlunoFCT.IsNullable = True
				colvarFkMatriculaAlunoFCT.IsPrimaryKey = False
				colvarFkMatriculaAlunoFCT.IsForeignKey = False
				colvarFkMatriculaAlunoFCT.IsReadOnly = False
				schema.Columns.Add(colvarFkMatriculaAlunoFCT)
				
				Dim colvarDataSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarDataSumario.ColumnName = "DataSumario"
				colvarDataSumario.DataType = DbType.DateTime
				colvarDataSumario.MaxLength = 0
				colvarDataSumario.AutoIncrement = False
				colvarDataSumario.IsNullable = True
				colvarDataSumario.IsPrimaryKey = False
				colvarDataSumario.IsForeignKey = False
				colvarDataSumario.IsReadOnly = False
				schema.Columns.Add(colvarDataSumario)
				
				Dim colvarSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarSumario.ColumnName = "Sumario"
				colvarSumario.DataType = DbType.AnsiString
				' Integer.MaxValue as the length marks Sumario as unbounded text, unlike the
				' 50-character string columns.
				colvarSumario.MaxLength = Integer.MaxValue
				colvarSumario.AutoIncrement = False
				colvarSumario.IsNullable = True
				colvarSumario.IsPrimaryKey = False
				colvarSumario.IsForeignKey = False
				colvarSumario.IsReadOnly = False
				schema.Columns.Add(colvarSumario)
				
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
				colvarCreatedBy.DataType = DbType.AnsiString
				' CreatedBy, ModifiedBy, TipoSumario, HoraInicioSumario and HoraFimSumario are all
				' 50-character AnsiString columns; the two Hora columns hold text, not DateTime
				' values.
				colvarCreatedBy.MaxLength = 50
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
				colvarModifiedBy.MaxLength = 50
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False
				schema.Columns.Add(colvarModifiedBy)
				
				Dim colvarTipoSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarTipoSumario.ColumnName = "TipoSumario"
				colvarTipoSumario.DataType = DbType.AnsiString
				colvarTipoSumario.MaxLength = 50
				colvarTipoSumario.AutoIncrement = False
				colvarTipoSumario.IsNullable = True
				colvarTipoSumario.IsPrimaryKey = False
				colvarTipoSumario.IsForeignKey = False
				colvarTipoSumario.IsReadOnly = False
				schema.Columns.Add(colvarTipoSumario)
				
				Dim colvarHoraInicioSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarHoraInicioSumario.ColumnName = "HoraInicioSumario"
				colvarHoraInicioSumario.DataType = DbType.AnsiString
				colvarHoraInicioSumario.MaxLength = 50
				colvarHoraInicioSumario.AutoIncrement = False
				colvarHoraInicioSumario.IsNullable = True
				colvarHoraInicioSumario.IsPrimaryKey = False
				colvarHoraInicioSumario.IsForeignKey = False
				colvarHoraInicioSumario.IsReadOnly = False
				schema.Columns.Add(colvarHoraInicioSumario)
				
				Dim colvarHoraFimSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarHoraFimSumario.ColumnName = "HoraFimSumario"
				colvarHoraFimSumario.DataType = DbType.AnsiString
				colvarHoraFimSumario.MaxLength = 50
				colvarHoraFimSumario.AutoIncrement = False
				colvarHoraFimSumario.IsNullable = True
				colvarHoraFimSumario.IsPrimaryKey = False
				colvarHoraFimSumario.IsForeignKey = False
				colvarHoraFimSumario.IsReadOnly = False
				schema.Columns.Add(colvarHoraFimSumario)
				
				Dim colvarFkTipoSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkTipoSumario.ColumnName = "FK_TipoSumario"
				colvarFkTipoSumario.DataType = DbType.Int32
				colvarFkTipoSumario.MaxLength = 0
				colvarFkTipoSumario.AutoIncrement = False
				colvarFkTipoSumario.IsNullable = True
				colvarFkTipoSumario.IsPrimaryKey = False
				colvarFkTipoSumario.IsForeignKey = False
				colvarFkTipoSumario.IsReadOnly = False
				schema.Columns.Add(colvarFkTipoSumario)
				
				' BaseSchema is assigned before registration, so the Schema property no longer
				' rebuilds it. The provider can then resolve later queries against
				' "M_SumarioOrientadorAluno" by name.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_SumarioOrientadorAluno",schema)
			End If
		End Sub
		
		''' <summary>
		''' Goes through the Schema property, so a query can be created before any instance exists.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		
	#End Region
	
		
	#Region "Props"
	  
		<XmlAttribute("Pk_SumarioOrientadorAluno")> _
		Public Property Pk_SumarioOrientadorAluno() As Integer
			Get
				' The key column is not nullable, so it is read directly as Integer with no NULL
				' handling.
				Return GetColumnValue(Of Integer)(Columns.Pk_SumarioOrientadorAluno)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_SumarioOrientadorAluno, value)
			End Set
		End Property
		  
		<XmlAttribute("Fk_MatriculaAlunoFCT")> _
		Public Property Fk_MatriculaAlunoFCT() As Integer
			Get
				' A NULL column reads as 0, so this getter cannot tell NULL from a stored 0; use
				' Fk_MatriculaAlunoFCTHasValue for that.
				Dim columnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCT)
				If Not columnValue.HasValue Then
					Return 0
				Else
					Return columnValue.Value
				End If
			End Get
			Set(ByVal value As Integer)
				' Always stores a concrete integer; only Fk_MatriculaAlunoFCTHasValue = False can
				' set the column back to NULL.
				SetColumnValue(Columns.Fk_MatriculaAlunoFCT, value)
			End Set
		End Property
		
		<XmlIgnore()> _
        Public Property Fk_MatriculaAlunoFCTHasValue As Boolean
            Get
				Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCT).HasValue
			End Get
            Set(ByVal value As Boolean)
				' False writes Nothing, which makes the column NULL. True only fills in 0 when the
				' column is currently NULL. For example, NULL set to True becomes 0, while 7 set
				' to True stays 7.
				If value = False Then
					SetColumnValue(Columns.Fk_MatriculaAlunoFCT, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCT).HasValue Then
					SetColumnValue(Columns.Fk_MatriculaAlunoFCT, 0)
				End If
			End Set
        End Property
        
		<XmlAttribute("DataSumario")> _
		Public Property DataSumario() As DateTime
			Get
				Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataSumario)
				If Not columnValue.HasValue Then
					' A NULL date reads as 1 January 1900, the same value DataSumarioHasValue =
					' True writes. A real 1900-01-01 and NULL therefore look identical here, and
					' only DataSumarioHasValue separates them.
					Return New DateTime(1900,1,1)
				Else
					Return columnValue.Value
				End If
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.DataSumario, value)
			End Set
		End Property
		
		<XmlIgnore()> _
        Public Property DataSumarioHasValue As Boolean
            Get
				Return GetColumnValue(Of Nullable(Of DateTime))(Columns.DataSumario).HasValue
			End Get
            Set(ByVal value As Boolean)
				' Same rule as the integer flag: False clears to NULL, and True substitutes
				' 1900-01-01 only when the column is NULL.
				If value = False Then
					SetColumnValue(Columns.DataSumario, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of DateTime))(Columns.DataSumario).HasValue Then
					SetColumnValue(Columns.DataSumario, New DateTime(1900,1,1))
				End If
			End Set
        End Property
        
		<XmlAttribute("Sumario")> _
		Public Property Sumario() As String
			Get
				' String columns have no substitute value or HasValue companion; NULL comes back
				' as Nothing.
				Return GetColumnValue(Of String)(Columns.Sumario)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Sumario, value)
			End Set
		End Property
		  
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As DateTime
			Get
				' Same NULL-to-1900-01-01 substitution as DataSumario; CreatedOnHasValue tells
				' NULL apart from that date.
				Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If Not columnValue.HasValue Then
					Return New DateTime(1900,1,1)
				Else
					Return columnValue.Value
				End If
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> _
        Public Property CreatedOnHasValue As Boolean
            Get
				Return GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue
			End Get
            Set(ByVal value As Boolean)
				If value = False Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
					SetColumnValue(Columns.CreatedOn, New DateTime(1900,1,1))
				End If
			End Set
        End Property
        
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property
		  
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn() As DateTime
			Get
				' Same substitution rule as CreatedOn; check ModifiedOnHasValue before trusting a
				' 1900-01-01 result.
				Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				If Not columnValue.HasValue Then
					Return New DateTime(1900,1,1)
				Else
					Return columnValue.Value
				End If
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> _
        Public Property ModifiedOnHasValue As Boolean
            Get
				Return GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue
			End Get
            Set(ByVal value As Boolean)
				If value = False Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900,1,1))
				End If
			End Set
        End Property
        
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property
		  
		<XmlAttribute("TipoSumario")> _
		Public Property TipoSumario() As String
			Get
				Return GetColumnValue(Of String)(Columns.TipoSumario)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.TipoSumario, value)
			End Set
		End Property
		  
		<XmlAttribute("HoraInicioSumario")> _
		Public Property HoraInicioSumario() As String
			Get
				Return GetColumnValue(Of String)(Columns.HoraInicioSumario)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.HoraInicioSumario, value)
			End Set
		End Property
		  
		<XmlAttribute("HoraFimSumario")> _
		Public Property HoraFimSumario() As String
			Get
				Return GetColumnValue(Of String)(Columns.HoraFimSumario)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.HoraFimSumario, value)
			End Set
		End Property
		  
		<XmlAttribute("Fk_TipoSumario")> _
		Public Property Fk_TipoSumario() As Integer
			Get
				' Same pattern as Fk_MatriculaAlunoFCT: NULL reads as 0, and
				' Fk_TipoSumarioHasValue distinguishes the two.
				Dim columnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoSumario)
				If Not columnValue.HasValue Then
					Return 0
				Else
					Return columnValue.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_TipoSumario, value)
			End Set
		End Property
		
		<XmlIgnore()> _
        Public Property Fk_TipoSumarioHasValue As Boolean
            Get
				Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoSumario).HasValue
			End Get
            Set(ByVal value As Boolean)
				' False clears to NULL; True writes 0 only if the column is currently NULL.
				If value = False Then
					SetColumnValue(Columns.Fk_TipoSumario, Nothing)
				ElseIf value And Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_TipoSumario).HasValue Then
					SetColumnValue(Columns.Fk_TipoSumario, 0)
				End If
			End Set
        End Property
        
	#End Region
	
	
	
	'no foreign key tables defined (0)
	
	
		
		#Region "Update PK Collections"
		
		
		#End Region
		
		#Region "Deep Save"
		
		
		#End Region
		
	#Region "Methods"
	
	
		''' <summary>
		''' Builds a record through New(), which applies SetDefaults and MarkNew, so Save inserts
		''' it. Every parameter is copied except the auto-increment key. Because the Integer and
		''' DateTime setters always store a value, this method never writes NULL to those columns;
		''' passing 0 stores 0.
		''' </summary>
		Public Overloads Shared Sub Insert( varFk_MatriculaAlunoFCT as Integer , varDataSumario as DateTime , varSumario as String , varCreatedOn as DateTime , varCreatedBy as String , varModifiedOn as DateTime , varModifiedBy as String , varTipoSumario as String , varHoraInicioSumario as String , varHoraFimSumario as String , varFk_TipoSumario as Integer )
            Dim item As New SumarioOrientadorAluno()
            
			item.Fk_MatriculaAlunoFCT = varFk_MatriculaAlunoFCT
			item.DataSumario = varDataSumario
			item.Sumario = varSumario
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			item.TipoSumario = varTipoSumario
			item.HoraInicioSumario = varHoraInicioSumario
			item.HoraFimSumario = varHoraFimSumario
			item.Fk_TipoSumario = varFk_TipoSumario
		
            ' Inside a web request the request user's identity name is passed to Save; outside
            ' one, the current thread principal's name is used instead.
            If System.Web.HttpContext.Current IsNot Nothing Then
               item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
               item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
		End Sub
		
	
		''' <summary>
		''' Does not load the existing row. Every column is overwritten from the parameters,
		''' including CreatedOn and CreatedBy, so callers must pass the current values of fields
		''' they do not mean to change.
		''' </summary>
		Public Overloads Shared Sub Update( varPk_SumarioOrientadorAluno as Integer , varFk_MatriculaAlunoFCT as Integer , varDataSumario as DateTime , varSumario as String , varCreatedOn as DateTime , varCreatedBy as String , varModifiedOn as DateTime , varModifiedBy as String , varTipoSumario as String , varHoraInicioSumario as String , varHoraFimSumario as String , varFk_TipoSumario as Integer )
			Dim item As New SumarioOrientadorAluno()
			
				item.Pk_SumarioOrientadorAluno = varPk_SumarioOrientadorAluno
			
				item.Fk_MatriculaAlunoFCT = varFk_MatriculaAlunoFCT
			
				item.DataSumario = varDataSumario
			
				item.Sumario = varSumario
			
				item.CreatedOn = varCreatedOn
			
				item.CreatedBy = varCreatedBy
			
				item.ModifiedOn = varModifiedOn
			
				item.ModifiedBy = varModifiedBy
			
				item.TipoSumario = varTipoSumario
			
				item.HoraInicioSumario = varHoraInicioSumario
			
				item.HoraFimSumario = varHoraFimSumario
			
				item.Fk_TipoSumario = varFk_TipoSumario
			
			' Clearing IsNew makes Save update the row whose key equals
			' varPk_SumarioOrientadorAluno instead of inserting a new one.
			item.IsNew = False
			
		    If System.Web.HttpContext.Current IsNot Nothing Then
		        item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		    Else
		        item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
		End Sub
	
	#End Region
	
	
	#Region "Typed Columns"
	
		''' <summary>
		''' Each typed column property returns the column at the position given by the Add order in
		''' GetTableSchema, from 0 for the key through 11 for FK_TipoSumario.
		''' </summary>
		Public Shared ReadOnly Property Pk_SumarioOrientadorAlunoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_MatriculaAlunoFCTColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataSumarioColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property SumarioColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoSumarioColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property
		
		Public Shared ReadOnly Property HoraInicioSumarioColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(9)
			End Get
		End Property
		
		Public Shared ReadOnly Property HoraFimSumarioColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(10)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_TipoSumarioColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(11)
			End Get
		End Property
		
	#End Region
	
		
		#Region "Columns Struct"
		''' <summary>
		''' Holds the exact database column names used by every getter and setter; for example
		''' Pk_SumarioOrientadorAluno maps to "PK_SumarioOrientadorAluno", so the strings, not the
		''' member spellings, must match the schema.
		''' </summary>
		Public Structure Columns
			Dim x As Integer
			
			Shared Pk_SumarioOrientadorAluno As String = "PK_SumarioOrientadorAluno"
			Shared Fk_MatriculaAlunoFCT As String = "FK_MatriculaAlunoFCT"
			Shared DataSumario As String = "DataSumario"
			Shared Sumario As String = "Sumario"
			Shared CreatedOn As String = "CreatedOn"
			Shared CreatedBy As String = "CreatedBy"
			Shared ModifiedOn As String = "ModifiedOn"
			Shared ModifiedBy As String = "ModifiedBy"
			Shared TipoSumario As String = "TipoSumario"
			Shared HoraInicioSumario As String = "HoraInicioSumario"
			Shared HoraFimSumario As String = "HoraFimSumario"
			Shared Fk_TipoSumario As String = "FK_TipoSumario"
		End Structure
		#End Region
		
	End Class
	
End Namespace
