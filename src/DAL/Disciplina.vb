' Maps the C_Disciplina table in the dbo schema onto a SubSonic ActiveRecord, so each instance is
' one row whose column values are read and written through typed properties. The table schema is
' built once, stored in BaseSchema and registered with the "SubSonicProvider" provider. The
' constructors, the Schema property and the column accessors all reach it through SetSQLProps or
' Schema first. Nullable integer, date and boolean columns are exposed as plain values with a
' substitute for NULL, each paired with a HasValue property that reports or sets the NULL. Shared
' Insert and Update build a record from their arguments and save it under the current user's name.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	#Region "Disciplina Structure"
	''' <summary>
	''' Serializable plus XmlAttribute on each column property lets a record be serialized with its
	''' columns as attributes, while the HasValue companions are marked XmlIgnore and stay out of
	''' the output.
	''' </summary>
	<Serializable()> _
	Public Class Disciplina
		Inherits ActiveRecord(Of Disciplina)
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' Creates a blank record: the schema is ensured first, SetDefaults then fills the column
		''' values, and MarkNew flags the record so a later Save treats it as a new row.
		''' </summary>
		Public Sub New()
		  SetSQLProps()
		  InitSetDefaults()
		  MarkNew()
		End Sub
		
		''' <summary>
		''' Creates a blank record without calling SetDefaults; when useDatabaseDefaults is True
		''' ForceDefaults is applied instead, otherwise the column values are left as they are
		''' before MarkNew.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
            End If
			MarkNew()
		End Sub
		
		''' <summary>
		''' Shared by the parameterless constructor and both loading constructors so they apply
		''' defaults the same way.
		''' </summary>
		Private Sub InitSetDefaults()
            SetDefaults()
		End Sub
		
		''' <summary>
		''' Loads an existing row by primary key; defaults are applied before LoadByKey, and unlike
		''' the blank-record constructors MarkNew is not called.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
		   SetSQLProps()
		   InitSetDefaults()
		   LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads the row where columnName equals columnValue through LoadByParam; columnName is a
		''' database column name such as those in the Columns structure, e.g. Columns.Sigla.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Every constructor calls this before touching column values, so the schema exists by the
		''' time SetDefaults, ForceDefaults or a load runs.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		''' <summary>
		''' Builds the schema on demand when BaseSchema is still Nothing, so shared callers such as
		''' CreateQuery and the column accessors work even before any instance has been constructed.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				If BaseSchema Is Nothing Then
					SetSQLProps()
				End If
				Return BaseSchema
			 End Get
		End Property
		
		''' <summary>
		''' Builds the column list only while IsSchemaInitialized is False; the order of the Add
		''' calls fixes each column's index, which the column accessors further down read by
		''' position (PK_Disciplina is 0, CodigoInternoDiscipExtra is 12), so inserting or
		''' reordering a column here shifts every later index.
		''' </summary>
		Private Shared Sub GetTableSchema()
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schema as TableSchema.Table = New TableSchema.Table("C_Disciplina", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns
				
				Dim colvarPk_Disciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarPk_Disciplina.ColumnName = "PK_Disciplina"
				colvarPk_Disciplina.DataType = DbType.Int32
				colvarPk_Disciplina.MaxLength = 0
				' The key is generated by the database, so Insert never assigns Pk_Disciplina,
				' while Update has to be given it explicitly.
				colvarPk_Disciplina.AutoIncrement = True
				colvarPk_Disciplina.IsNullable = False
				colvarPk_Disciplina.IsPrimaryKey = True
				colvarPk_Disciplina.IsForeignKey = False
				colvarPk_Disciplina.IsReadOnly = False
				
				schema.Columns.Add(colvarPk_Disciplina)
				
				Dim colvarNomeExtenso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarNomeExtenso.ColumnName = "NomeExtenso"
				colvarNomeExtenso.DataType = DbType.AnsiString
				' NomeExtenso is the only column besides the key that is declared not nullable.
				colvarNomeExtenso.MaxLength = 255
				colvarNomeExtenso.AutoIncrement = False
				colvarNomeExtenso.IsNullable = False
				colvarNomeExtenso.IsPrimaryKey = False
				colvarNomeExtenso.IsForeignKey = False
				colvarNomeExtenso.IsReadOnly = False
				
				schema.Columns.Add(colvarNomeExtenso)
				
				' NomeReduzido, Sigla, CreatedBy, ModifiedBy and CodigoInternoDiscipExtra are
				' nullable AnsiString columns limited to 50 characters; NomeExtenso and
				' ParametroDisciplinaMISI allow 255.
				Dim colvarNomeReduzido As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarNomeReduzido.ColumnName = "NomeReduzido"
				colvarNomeReduzido.DataType = DbType.AnsiString
				colvarNomeReduzido.MaxLength = 50
				colvarNomeReduzido.AutoIncrement = False
				colvarNomeReduzido.IsNullable = True
				colvarNomeReduzido.IsPrimaryKey = False
				colvarNomeReduzido.IsForeignKey = False
				colvarNomeReduzido.IsReadOnly = False
				
				schema.Columns.Add(colvarNomeReduzido)
				
				Dim colvarSigla As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarSigla.ColumnName = "Sigla"
				colvarSigla.DataType = DbType.AnsiString
				colvarSigla.MaxLength = 50
				colvarSigla.AutoIncrement = False
				colvarSigla.IsNullable = True
				colvarSigla.IsPrimaryKey = False
				colvarSigla.IsForeignKey = False
				colvarSigla.IsReadOnly = False
				
				schema.Columns.Add(colvarSigla)
				
				' FK_Escola is an Int32 that may be NULL; the Fk_Escola property maps NULL to 0.
				Dim colvarFk_Escola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFk_Escola.ColumnName = "FK_Escola"
				colvarFk_Escola.DataType = DbType.Int32
				colvarFk_Escola.MaxLength = 0
				colvarFk_Escola.AutoIncrement = False
				colvarFk_Escola.IsNullable = True
				colvarFk_Escola.IsPrimaryKey = False
				colvarFk_Escola.IsForeignKey = False
				colvarFk_Escola.IsReadOnly = False
				
				schema.Columns.Add(colvarFk_Escola)
				
				Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = False
				colvarCreatedOn.IsNullable = True
				colvarCreatedOn.IsPrimaryKey = False
				colvarCreatedOn.IsForeignKey = False
				colvarCreatedOn.IsReadOnly = False
				' Database default expression for the column; ModifiedOn carries the same one, and
				' no other column declares a default.
				colvarCreatedOn.DefaultSetting = "(getdate())"
				
				schema.Columns.Add(colvarCreatedOn)
				
				Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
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
				colvarModifiedOn.DefaultSetting = "(getdate())"
				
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
				
				' The database spells this column Cod_MISI, and the matching entry in the Columns
				' structure keeps that spelling, not the property's Cod_Misi.
				Dim colvarCod_Misi As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCod_Misi.ColumnName = "Cod_MISI"
				colvarCod_Misi.DataType = DbType.Int32
				colvarCod_Misi.MaxLength = 0
				colvarCod_Misi.AutoIncrement = False
				colvarCod_Misi.IsNullable = True
				colvarCod_Misi.IsPrimaryKey = False
				colvarCod_Misi.IsForeignKey = False
				colvarCod_Misi.IsReadOnly = False
				
				schema.Columns.Add(colvarCod_Misi)
				
				' Nullable bit column; the PodeMexerCodMISI property maps NULL to False.
				Dim colvarPodeMexerCodMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarPodeMexerCodMISI.ColumnName = "PodeMexerCodMISI"
				colvarPodeMexerCodMISI.DataType = DbType.Boolean
				colvarPodeMexerCodMISI.MaxLength = 0
				colvarPodeMexerCodMISI.AutoIncrement = False
				colvarPodeMexerCodMISI.IsNullable = True
				colvarPodeMexerCodMISI.IsPrimaryKey = False
				colvarPodeMexerCodMISI.IsForeignKey = False
				colvarPodeMexerCodMISI.IsReadOnly = False
				
				schema.Columns.Add(colvarPodeMexerCodMISI)
				
				Dim colvarParametroDisciplinaMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarParametroDisciplinaMISI.ColumnName = "ParametroDisciplinaMISI"
				colvarParametroDisciplinaMISI.DataType = DbType.AnsiString
				colvarParametroDisciplinaMISI.MaxLength = 255
				colvarParametroDisciplinaMISI.AutoIncrement = False
				colvarParametroDisciplinaMISI.IsNullable = True
				colvarParametroDisciplinaMISI.IsPrimaryKey = False
				colvarParametroDisciplinaMISI.IsForeignKey = False
				colvarParametroDisciplinaMISI.IsReadOnly = False
				
				schema.Columns.Add(colvarParametroDisciplinaMISI)
				
				Dim colvarCodigoInternoDiscipExtra As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCodigoInternoDiscipExtra.ColumnName = "CodigoInternoDiscipExtra"
				colvarCodigoInternoDiscipExtra.DataType = DbType.AnsiString
				colvarCodigoInternoDiscipExtra.MaxLength = 50
				colvarCodigoInternoDiscipExtra.AutoIncrement = False
				colvarCodigoInternoDiscipExtra.IsNullable = True
				colvarCodigoInternoDiscipExtra.IsPrimaryKey = False
				colvarCodigoInternoDiscipExtra.IsForeignKey = False
				colvarCodigoInternoDiscipExtra.IsReadOnly = False
				
				schema.Columns.Add(colvarCodigoInternoDiscipExtra)
				
				' Assigned only after all thirteen columns have been added, so the schema stored
				' here is complete.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("C_Disciplina",schema)
			End If
		End Sub
		
		''' <summary>
		''' Returns a new SubSonic Query over C_Disciplina; going through Schema ensures the table
		''' has been built and registered first.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		#End Region
		
		#Region "Props"
        <XmlAttribute("Pk_Disciplina")> _
		Public Property Pk_Disciplina() As Integer
			Get
				' Values are read and written by the name strings in the Columns structure, which
				' must match the ColumnName values set in GetTableSchema.
				Return GetColumnValue(Of Integer)(Columns.Pk_Disciplina)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_Disciplina, value)
			End Set
		End Property
		
        <XmlAttribute("NomeExtenso")> _
		Public Property NomeExtenso() As String
			Get
				Return GetColumnValue(Of String)(Columns.NomeExtenso)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.NomeExtenso, value)
			End Set
		End Property
		
        <XmlAttribute("NomeReduzido")> _
		Public Property NomeReduzido() As String
			Get
				Return GetColumnValue(Of String)(Columns.NomeReduzido)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.NomeReduzido, value)
			End Set
		End Property
		
        <XmlAttribute("Sigla")> _
		Public Property Sigla() As String
			Get
				Return GetColumnValue(Of String)(Columns.Sigla)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Sigla, value)
			End Set
		End Property
		
        <XmlAttribute("Fk_Escola")> _
		Public Property Fk_Escola() As Integer
			Get
				' A NULL FK_Escola is returned as 0, so 0 and NULL look the same here and only
				' Fk_EscolaHasValue tells them apart; the setter always stores an integer and
				' cannot write NULL.
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Escola, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_EscolaHasValue() As Boolean
			Get
					' True exactly when the stored FK_Escola is not NULL.
					If Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola) Is Nothing Then
						Return True
					Else
						Return False
					End If
			End Get
			Set(ByVal value As Boolean)
				' Setting False clears the column to NULL; setting True stores 0 only when the
				' column is currently NULL and leaves an existing value alone, e.g. 7 stays 7.
				Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
				if Not value Then
					SetColumnValue(Columns.Fk_Escola, Nothing)
				ElseIf value And Not current.HasValue Then
					SetColumnValue(Columns.Fk_Escola, 0)
				end if
			End Set
		End Property
        <XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As DateTime
			Get
				Dim result As DateTime
				' A NULL CreatedOn is returned as the fixed literal below rather than failing, so
				' callers that must distinguish NULL check CreatedOnHasValue.
				Dim current As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If Not current.HasValue Then
					result = #1/1/1900#
				Else
					result = current.Value
				End If
				Return result
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean
			Get
					If Not GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
						Return True
					Else
						Return False
					End If
			End Get
			Set(ByVal value As Boolean)
				Dim current As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				if Not value Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf value And Not current.HasValue Then
					' Setting True on a NULL CreatedOn stores the same literal the getter already
					' returns for NULL, so CreatedOn reads the same but CreatedOnHasValue becomes
					' True.
					SetColumnValue(Columns.CreatedOn, CType(#1/1/1900#,DateTime))
				end if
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
				Dim result As DateTime
				' Same NULL handling as CreatedOn, paired with ModifiedOnHasValue.
				Dim current As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				If Not current.HasValue Then
					result = #1/1/1900#
				Else
					result = current.Value
				End If
				Return result
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean
			Get
					If Not GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
						Return True
					Else
						Return False
					End If
			End Get
			Set(ByVal value As Boolean)
				Dim current As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				if Not value Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf value And Not current.HasValue Then
					SetColumnValue(Columns.ModifiedOn, CType(#1/1/1900#,DateTime))
				end if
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
		
        <XmlAttribute("Cod_Misi")> _
		Public Property Cod_Misi() As Integer
			Get
				' Cod_MISI follows the same scheme as FK_Escola: NULL reads as 0, and
				' Cod_MisiHasValue tells the two apart.
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Cod_Misi)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Cod_Misi, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Cod_MisiHasValue() As Boolean
			Get
					If Not GetColumnValue(Of Nullable(Of Integer))(Columns.Cod_Misi) Is Nothing Then
						Return True
					Else
						Return False
					End If
			End Get
			Set(ByVal value As Boolean)
				Dim current As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Cod_Misi)
				if Not value Then
					SetColumnValue(Columns.Cod_Misi, Nothing)
				ElseIf value And Not current.HasValue Then
					SetColumnValue(Columns.Cod_Misi, 0)
				end if
			End Set
		End Property
        <XmlAttribute("PodeMexerCodMISI")> _
		Public Property PodeMexerCodMISI() As Boolean
			Get
				' NULL reads as False, the same as a stored False; PodeMexerCodMISIHasValue
				' reports which one is stored.
				Dim result As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.PodeMexerCodMISI)
				If Not result.HasValue Then
					Return False
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Boolean)
				SetColumnValue(Columns.PodeMexerCodMISI, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property PodeMexerCodMISIHasValue() As Boolean
			Get
					If Not GetColumnValue(Of Nullable(Of Boolean))(Columns.PodeMexerCodMISI) Is Nothing Then
						Return True
					Else
						Return False
					End If
			End Get
			Set(ByVal value As Boolean)
				Dim current As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.PodeMexerCodMISI)
				if Not value Then
					SetColumnValue(Columns.PodeMexerCodMISI, Nothing)
				ElseIf value And Not current.HasValue Then
					' CType(0, Boolean) is False, so setting HasValue to True on a NULL column
					' stores False.
					SetColumnValue(Columns.PodeMexerCodMISI, CType(0,Boolean))
				end if
			End Set
		End Property
        <XmlAttribute("ParametroDisciplinaMISI")> _
		Public Property ParametroDisciplinaMISI() As String
			Get
				Return GetColumnValue(Of String)(Columns.ParametroDisciplinaMISI)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.ParametroDisciplinaMISI, value)
			End Set
		End Property
		
        <XmlAttribute("CodigoInternoDiscipExtra")> _
		Public Property CodigoInternoDiscipExtra() As String
			Get
				Return GetColumnValue(Of String)(Columns.CodigoInternoDiscipExtra)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.CodigoInternoDiscipExtra, value)
			End Set
		End Property
		
		#End Region
		
		#Region "PrimaryKey Methods"
		
		Public Function MatrizCurricularRecords() As MatrizCurricularCollection
			' Loads every MatrizCurricular row whose Fk_Disciplina equals this record's
			' Pk_Disciplina, querying the database again on each call.
			Return New MatrizCurricularCollection().Where(MatrizCurricular.Columns.Fk_Disciplina, Pk_Disciplina).Load()
		End Function
		
		#End Region
		
	
		#Region "ObjectDataSource support"
		
		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		Public Shared Sub Insert(varNomeExtenso As String,varNomeReduzido As String,varSigla As String,varFk_Escola As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varCod_Misi As Integer,varPodeMexerCodMISI As Boolean,varParametroDisciplinaMISI As String,varCodigoInternoDiscipExtra As String)
			' The parameterless constructor runs SetDefaults and MarkNew, so the Save below writes
			' a new row and Pk_Disciplina is left to the database.
			Dim item As Disciplina = New Disciplina()
			
			item.NomeExtenso = varNomeExtenso
			
			item.NomeReduzido = varNomeReduzido
			
			item.Sigla = varSigla
			
			' Fk_Escola, Cod_Misi and PodeMexerCodMISI are always assigned plain values here, so
			' Insert stores 0 or False for them and never NULL.
			item.Fk_Escola = varFk_Escola
			
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
			item.Cod_Misi = varCod_Misi
			
			item.PodeMexerCodMISI = varPodeMexerCodMISI
			
			item.ParametroDisciplinaMISI = varParametroDisciplinaMISI
			
			item.CodigoInternoDiscipExtra = varCodigoInternoDiscipExtra
			
			    ' Outside a web request HttpContext.Current is Nothing, so the user name comes
			    ' from the thread's current principal instead; either name is passed to Save.
			    If (System.Web.HttpContext.Current IsNot Nothing) Then
                    item.Save(System.Web.HttpContext.Current.User.Identity.Name) 
                Else 
                    item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name) 
                End If
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Data Source
		''' </summary>
		Public Shared Sub Update(varPk_Disciplina As Integer,varNomeExtenso As String,varNomeReduzido As String,varSigla As String,varFk_Escola As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varCod_Misi As Integer,varPodeMexerCodMISI As Boolean,varParametroDisciplinaMISI As String,varCodigoInternoDiscipExtra As String)
			' Builds a fresh record rather than loading the existing row, and every column,
			' including CreatedOn and CreatedBy, is then set from the arguments.
			Dim item As Disciplina = New Disciplina()
			
				item.Pk_Disciplina = varPk_Disciplina
			
				item.NomeExtenso = varNomeExtenso
			
				item.NomeReduzido = varNomeReduzido
			
				item.Sigla = varSigla
			
				item.Fk_Escola = varFk_Escola
			
				item.CreatedOn = varCreatedOn
			
				item.CreatedBy = varCreatedBy
			
				item.ModifiedOn = varModifiedOn
			
				item.ModifiedBy = varModifiedBy
			
				item.Cod_Misi = varCod_Misi
			
				item.PodeMexerCodMISI = varPodeMexerCodMISI
			
				item.ParametroDisciplinaMISI = varParametroDisciplinaMISI
			
				item.CodigoInternoDiscipExtra = varCodigoInternoDiscipExtra
			' Clearing IsNew after the constructor's MarkNew makes Save treat the record as the
			' existing row identified by varPk_Disciplina rather than as a new one.
			item.IsNew = False
			
			    If (System.Web.HttpContext.Current IsNot Nothing) Then
                    item.Save(System.Web.HttpContext.Current.User.Identity.Name) 
                Else 
                    item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name) 
                End If
		End Sub
		
		#End Region
		
        #Region "Columns Struct"
        ''' <summary>
        ''' Each of these accessors returns a column by its position in the list built by
        ''' GetTableSchema, so the index must follow the Add order there.
        ''' </summary>
        Public Shared ReadOnly Property Pk_DisciplinaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property
        
		Public Shared ReadOnly Property NomeExtensoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property
        
		Public Shared ReadOnly Property NomeReduzidoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property
        
		Public Shared ReadOnly Property SiglaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property
        
		Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property
        
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property
        
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property
        
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property
        
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property
        
		Public Shared ReadOnly Property Cod_MisiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property
        
		Public Shared ReadOnly Property PodeMexerCodMISIColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property
        
		Public Shared ReadOnly Property ParametroDisciplinaMISIColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property
        
		Public Shared ReadOnly Property CodigoInternoDiscipExtraColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property
        
		#End Region	
		
		#Region "Columns Struct"
		''' <summary>
		''' Column name strings used with GetColumnValue, SetColumnValue, LoadByParam and Where;
		''' e.g. Columns.Fk_Escola is "FK_Escola" and Columns.Cod_Misi is "Cod_MISI", whose case
		''' differs from the property names.
		''' </summary>
		Public Structure Columns
		
			 ''' <summary>
			 ''' A Visual Basic structure must declare at least one instance member, and this field
			 ''' supplies it.
			 ''' </summary>
			 Dim x As Integer
			 Public Shared Pk_Disciplina As String = "PK_Disciplina"
			 Public Shared NomeExtenso As String = "NomeExtenso"
			 Public Shared NomeReduzido As String = "NomeReduzido"
			 Public Shared Sigla As String = "Sigla"
			 Public Shared Fk_Escola As String = "FK_Escola"
			 Public Shared CreatedOn As String = "CreatedOn"
			 Public Shared CreatedBy As String = "CreatedBy"
			 Public Shared ModifiedOn As String = "ModifiedOn"
			 Public Shared ModifiedBy As String = "ModifiedBy"
			 Public Shared Cod_Misi As String = "Cod_MISI"
			 Public Shared PodeMexerCodMISI As String = "PodeMexerCodMISI"
			 Public Shared ParametroDisciplinaMISI As String = "ParametroDisciplinaMISI"
			 Public Shared CodigoInternoDiscipExtra As String = "CodigoInternoDiscipExtra"
		End Structure		
		#End Region	
		
        Public Sub SetPKValues()
        End Sub
		
        ''' <summary>
        ''' Saves only this record; the MatrizCurricular rows returned by MatrizCurricularRecords
        ''' are not saved through it.
        ''' </summary>
        Public Sub DeepSave()
            Save()
        End Sub
		
		
	End Class
	#End Region	
End Namespace
