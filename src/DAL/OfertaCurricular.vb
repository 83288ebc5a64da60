' Maps rows of the M_OfertaCurricular table to objects through SubSonic's ActiveRecord base.
' GetTableSchema builds the column schema once, stores it in BaseSchema and registers it with the
' "SubSonicProvider" provider. Every constructor and the shared Schema property pass through that
' step before anything else. The properties read and write values through GetColumnValue and
' SetColumnValue, keyed by the names in the Columns structure. Each nullable column is exposed as
' a plain value plus a companion HasValue flag. The shared Insert and Update helpers fill a fresh
' instance and save it under the current identity name, while the typed column accessors index
' Schema.Columns by position.
Option Strict On
Option Explicit On

Imports System
Imports SubSonic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' This is an ActiveRecord class which wraps the M_OfertaCurricular table.
''' </summary>
<Serializable()> _
Public Class OfertaCurricular
    Inherits ActiveRecord(Of OfertaCurricular)
	#Region ".ctors and Default Settings"
	
	''' <summary>
	''' Builds a new, unsaved record: the schema is ensured first, then SetDefaults is applied, then
	''' the record is flagged new so a later Save inserts it.
	''' </summary>
	Public Sub New()
		SetSQLProps
		InitSetDefaults
		MarkNew
	End Sub
	
	''' <summary>
	''' Unlike the parameterless constructor, this never calls SetDefaults; passing True applies
	''' ForceDefaults instead, and passing False leaves the columns without any defaults at all.
	''' </summary>
	Public Sub New(ByVal useDatabaseDefaults As Boolean)
		SetSQLProps
		if useDatabaseDefaults then
			ForceDefaults
		end if
		MarkNew
	End Sub
 
	Private Sub InitSetDefaults()
		SetDefaults
	End Sub
	
	''' <summary>
	''' Loads an existing row by primary key; SetSQLProps must run first because loading needs the
	''' column schema to map the row.
	''' </summary>
	Public Sub New(ByVal keyID As Object)
		SetSQLProps
		InitSetDefaults
		LoadByKey(keyID)
	End Sub
		 
	''' <summary>
	''' Loads the row matched by one column and value, for example ("FK_Turma", 12), after the same
	''' schema and default steps as the other constructors.
	''' </summary>
	Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
		SetSQLProps
		InitSetDefaults
		LoadByParam(columnName,columnValue)
	End Sub
	
	''' <summary>
	''' Shared entry point used by every constructor; repeated calls stay cheap because
	''' GetTableSchema does nothing once IsSchemaInitialized is true.
	''' </summary>
	Protected Shared Sub SetSQLProps()
		GetTableSchema
	End Sub
	
	#End Region
	
	#Region ".Schema Access"
	''' <summary>
	''' Return a TableSchema.Table object based on this class.
	''' </summary>
	Public Shared ReadOnly Property Schema() As TableSchema.Table
		Get
			' Lets callers such as CreateQuery or the typed column accessors reach the schema
			' before any instance has been constructed.
			If BaseSchema Is Nothing Then
				SetSQLProps
			End If
			Return BaseSchema
		End Get
	End Property
	
	''' <summary>
	''' Runs its body only while the schema is uninitialized, so the table definition is built and
	''' registered once per type rather than once per instance.
	''' </summary>
	Private Shared Sub GetTableSchema()
		If (Not IsSchemaInitialized) Then
			'Schema declaration
			Dim schema As TableSchema.Table = New TableSchema.Table("M_OfertaCurricular", TableType.Table, DataService.GetInstance("SubSonicProvider"))
			schema.Columns = New TableSchema.TableColumnCollection()
			schema.SchemaName = "dbo"
			'columns
			
			Dim colvarPkOfertaCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarPkOfertaCurricular.ColumnName = "PK_OfertaCurricular"
			colvarPkOfertaCurricular.DataType = DbType.Int32
			colvarPkOfertaCurricular.MaxLength = 0
			' The key is an identity column, so inserts leave its value to the database and it is
			' not filled in beforehand.
			colvarPkOfertaCurricular.AutoIncrement = true
			colvarPkOfertaCurricular.IsNullable = false
			colvarPkOfertaCurricular.IsPrimaryKey = true
			colvarPkOfertaCurricular.IsForeignKey = false
			colvarPkOfertaCurricular.IsReadOnly = false
			
			schema.Columns.Add(colvarPkOfertaCurricular)
			
			Dim colvarFkDistribuicaoCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarFkDistribuicaoCurricular.ColumnName = "FK_DistribuicaoCurricular"
			colvarFkDistribuicaoCurricular.DataType = DbType.Int32
			colvarFkDistribuicaoCurricular.MaxLength = 0
			colvarFkDistribuicaoCurricular.AutoIncrement = false
			colvarFkDistribuicaoCurricular.IsNullable = true
			colvarFkDistribuicaoCurricular.IsPrimaryKey = false
			colvarFkDistribuicaoCurricular.IsForeignKey = true
			colvarFkDistribuicaoCurricular.IsReadOnly = false
			
				' Declares the relation to C_DistribuicaoCurricular; the column is still nullable,
				' so a record may exist without one.
				colvarFkDistribuicaoCurricular.ForeignKeyTableName = "C_DistribuicaoCurricular"
			schema.Columns.Add(colvarFkDistribuicaoCurricular)
			
			Dim colvarCargaHoraria As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarCargaHoraria.ColumnName = "CargaHoraria"
			colvarCargaHoraria.DataType = DbType.Double
			colvarCargaHoraria.MaxLength = 0
			colvarCargaHoraria.AutoIncrement = false
			colvarCargaHoraria.IsNullable = true
			colvarCargaHoraria.IsPrimaryKey = false
			colvarCargaHoraria.IsForeignKey = false
			colvarCargaHoraria.IsReadOnly = false
			
			schema.Columns.Add(colvarCargaHoraria)
			
			Dim colvarOrdem As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarOrdem.ColumnName = "Ordem"
			colvarOrdem.DataType = DbType.Int32
			colvarOrdem.MaxLength = 0
			colvarOrdem.AutoIncrement = false
			colvarOrdem.IsNullable = true
			colvarOrdem.IsPrimaryKey = false
			colvarOrdem.IsForeignKey = false
			colvarOrdem.IsReadOnly = false
			
			schema.Columns.Add(colvarOrdem)
			
			Dim colvarNumMaximoFaltas As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarNumMaximoFaltas.ColumnName = "NumMaximoFaltas"
			colvarNumMaximoFaltas.DataType = DbType.Double
			colvarNumMaximoFaltas.MaxLength = 0
			colvarNumMaximoFaltas.AutoIncrement = false
			colvarNumMaximoFaltas.IsNullable = true
			colvarNumMaximoFaltas.IsPrimaryKey = false
			colvarNumMaximoFaltas.IsForeignKey = false
			colvarNumMaximoFaltas.IsReadOnly = false
			
			schema.Columns.Add(colvarNumMaximoFaltas)
			
			Dim colvarFkTurma As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarFkTurma.ColumnName = "FK_Turma"
			colvarFkTurma.DataType = DbType.Int32
			colvarFkTurma.MaxLength = 0
			colvarFkTurma.AutoIncrement = false
			colvarFkTurma.IsNullable = true
			colvarFkTurma.IsPrimaryKey = false
			colvarFkTurma.IsForeignKey = true
			colvarFkTurma.IsReadOnly = false
			
				' Declares the relation to M_Turma, nullable like the other links.
				colvarFkTurma.ForeignKeyTableName = "M_Turma"
			schema.Columns.Add(colvarFkTurma)
			
			Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarFkEscola.ColumnName = "FK_Escola"
			colvarFkEscola.DataType = DbType.Int32
			colvarFkEscola.MaxLength = 0
			colvarFkEscola.AutoIncrement = false
			colvarFkEscola.IsNullable = true
			colvarFkEscola.IsPrimaryKey = false
			' Unlike FK_Turma and FK_DistribuicaoCurricular, this column is not marked as a
			' foreign key and names no target table, so no relation is declared for it.
			colvarFkEscola.IsForeignKey = false
			colvarFkEscola.IsReadOnly = false
			
			schema.Columns.Add(colvarFkEscola)
			
			Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarCreatedOn.ColumnName = "CreatedOn"
			colvarCreatedOn.DataType = DbType.DateTime
			colvarCreatedOn.MaxLength = 0
			colvarCreatedOn.AutoIncrement = false
			colvarCreatedOn.IsNullable = true
			colvarCreatedOn.IsPrimaryKey = false
			colvarCreatedOn.IsForeignKey = false
			colvarCreatedOn.IsReadOnly = false
			' DefaultSetting holds the SQL expression (getdate()), so a default for this column
			' comes from the database clock, not the client.
			colvarCreatedOn.DefaultSetting = "(getdate())"
			
			schema.Columns.Add(colvarCreatedOn)
			
			Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarCreatedBy.ColumnName = "CreatedBy"
			colvarCreatedBy.DataType = DbType.AnsiString
			colvarCreatedBy.MaxLength = 50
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
			' ModifiedOn is the only non-key column declared non-nullable, which is why its
			' property below has no HasValue companion.
			colvarModifiedOn.IsNullable = false
			colvarModifiedOn.IsPrimaryKey = false
			colvarModifiedOn.IsForeignKey = false
			colvarModifiedOn.IsReadOnly = false
			colvarModifiedOn.DefaultSetting = "(getdate())"
			
			schema.Columns.Add(colvarModifiedOn)
			
			Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarModifiedBy.ColumnName = "ModifiedBy"
			colvarModifiedBy.DataType = DbType.AnsiString
			colvarModifiedBy.MaxLength = 50
			colvarModifiedBy.AutoIncrement = false
			colvarModifiedBy.IsNullable = true
			colvarModifiedBy.IsPrimaryKey = false
			colvarModifiedBy.IsForeignKey = false
			colvarModifiedBy.IsReadOnly = false
			
			schema.Columns.Add(colvarModifiedBy)
			
			Dim colvarNumMaxFaltInjustificadas As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarNumMaxFaltInjustificadas.ColumnName = "NumMaxFaltInjustificadas"
			colvarNumMaxFaltInjustificadas.DataType = DbType.Double
			colvarNumMaxFaltInjustificadas.MaxLength = 0
			colvarNumMaxFaltInjustificadas.AutoIncrement = false
			colvarNumMaxFaltInjustificadas.IsNullable = true
			colvarNumMaxFaltInjustificadas.IsPrimaryKey = false
			colvarNumMaxFaltInjustificadas.IsForeignKey = false
			colvarNumMaxFaltInjustificadas.IsReadOnly = false
			
			schema.Columns.Add(colvarNumMaxFaltInjustificadas)
			
			' BaseSchema is assigned before the provider registration, so the Schema getter
			' already sees a value by the time other code can query this table by name.
			BaseSchema = schema
			'add this schema to the provider
			'so we can query it later
			DataService.Providers("SubSonicProvider").AddSchema("M_OfertaCurricular",schema)
		End If
	End Sub
	
	#End Region
	
	#Region "Query Accessor"
	Public Shared Function CreateQuery() As Query
		' Each call returns a new Query bound to this table's schema, so conditions added to one
		' query do not leak into another.
		Return New Query(Schema)
	End Function
	#End Region
	
	#Region ".Properties"
	
		<XmlAttribute("Pk_OfertaCurricular")> _
		Public Property Pk_OfertaCurricular() As Integer 
			Get
				' The key is read as a plain Integer; a new record that has not been saved yet
				' carries no database-assigned value here.
				Return GetColumnValue(Of Integer)(Columns.Pk_OfertaCurricular)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_OfertaCurricular, value)
			End Set
		End Property
		
		<XmlAttribute("Fk_DistribuicaoCurricular")> _
		Public Property Fk_DistribuicaoCurricular() As Integer
			Get
				' A database null and a stored zero both read as 0, so callers that must tell them
				' apart should check Fk_DistribuicaoCurricularHasValue.
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DistribuicaoCurricular)
				Return If(result.HasValue, result.Value, 0)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_DistribuicaoCurricular, value)
			End Set
		End Property
		
		''' <summary>
		''' Excluded from XML so only the value attribute is serialized.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_DistribuicaoCurricularHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DistribuicaoCurricular).HasValue, True, False)
			End Get
			Set(ByVal value As Boolean)
				' Setting False writes null. Setting True writes 0 only when the column is
				' currently null, so an existing value survives. For example, 7 stays 7, while
				' null becomes 0.
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DistribuicaoCurricular)
				If (Not value) Then
					SetColumnValue(Columns.Fk_DistribuicaoCurricular, CType(Nothing, Nullable(Of Integer)))
				ElseIf (value And (Not result.HasValue))
					SetColumnValue(Columns.Fk_DistribuicaoCurricular, 0)
				End If 
			End Set
		End Property
		
		<XmlAttribute("CargaHoraria")> _
		Public Property CargaHoraria() As Double
			Get
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.CargaHoraria)
				' Same null-to-zero mapping as the other numeric columns, so a null workload reads
				' as 0.0.
				Return If(result.HasValue, result.Value, 0)
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.CargaHoraria, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property CargaHorariaHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of Double))(Columns.CargaHoraria).HasValue, True, False)
			End Get
			Set(ByVal value As Boolean)
				' Same rules as the other HasValue setters: False clears the column to null, and
				' True seeds 0 only if it was null.
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.CargaHoraria)
				If (Not value) Then
					SetColumnValue(Columns.CargaHoraria, CType(Nothing, Nullable(Of Double)))
				ElseIf (value And (Not result.HasValue))
					SetColumnValue(Columns.CargaHoraria, 0)
				End If 
			End Set
		End Property
		
		<XmlAttribute("Ordem")> _
		Public Property Ordem() As Integer
			Get
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
				' A null order reads as 0, indistinguishable from an explicit 0 without
				' OrdemHasValue.
				Return If(result.HasValue, result.Value, 0)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Ordem, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property OrdemHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem).HasValue, True, False)
			End Get
			Set(ByVal value As Boolean)
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
				If (Not value) Then
					SetColumnValue(Columns.Ordem, CType(Nothing, Nullable(Of Integer)))
				ElseIf (value And (Not result.HasValue))
					SetColumnValue(Columns.Ordem, 0)
				End If 
			End Set
		End Property
		
		<XmlAttribute("NumMaximoFaltas")> _
		Public Property NumMaximoFaltas() As Double
			Get
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.NumMaximoFaltas)
				' A null absence limit reads as 0; check NumMaximoFaltasHasValue to tell "no limit
				' stored" from a stored 0.
				Return If(result.HasValue, result.Value, 0)
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.NumMaximoFaltas, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property NumMaximoFaltasHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of Double))(Columns.NumMaximoFaltas).HasValue, True, False)
			End Get
			Set(ByVal value As Boolean)
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.NumMaximoFaltas)
				If (Not value) Then
					SetColumnValue(Columns.NumMaximoFaltas, CType(Nothing, Nullable(Of Double)))
				ElseIf (value And (Not result.HasValue))
					SetColumnValue(Columns.NumMaximoFaltas, 0)
				End If 
			End Set
		End Property
		
		<XmlAttribute("Fk_Turma")> _
		Public Property Fk_Turma() As Integer
			Get
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
				' A missing class link reads as 0, so 0 should not be treated as a real FK_Turma
				' key without checking Fk_TurmaHasValue.
				Return If(result.HasValue, result.Value, 0)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Turma, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_TurmaHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma).HasValue, True, False)
			End Get
			Set(ByVal value As Boolean)
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
				If (Not value) Then
					SetColumnValue(Columns.Fk_Turma, CType(Nothing, Nullable(Of Integer)))
				ElseIf (value And (Not result.HasValue))
					SetColumnValue(Columns.Fk_Turma, 0)
				End If 
			End Set
		End Property
		
		<XmlAttribute("Fk_Escola")> _
		Public Property Fk_Escola() As Integer
			Get
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
				' A missing FK_Escola value reads as 0, like the other nullable integer columns.
				Return If(result.HasValue, result.Value, 0)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Escola, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_EscolaHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola).HasValue, True, False)
			End Get
			Set(ByVal value As Boolean)
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
				If (Not value) Then
					SetColumnValue(Columns.Fk_Escola, CType(Nothing, Nullable(Of Integer)))
				ElseIf (value And (Not result.HasValue))
					SetColumnValue(Columns.Fk_Escola, 0)
				End If 
			End Set
		End Property
		
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As DateTime
			Get
				Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				' A null CreatedOn reads as a fixed sentinel DateTime rather than
				' DateTime.MinValue, so callers comparing dates should test CreatedOnHasValue
				' first.
				Return If(result.HasValue, result.Value, New DateTime(1900, 1, 1))
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue, True, False)
			End Get
			Set(ByVal value As Boolean)
				' Setting True on a null CreatedOn writes the same sentinel date that the getter
				' returns for null, so the getter reads the same before and after.
				Dim result As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If (Not value) Then
					SetColumnValue(Columns.CreatedOn, CType(Nothing, Nullable(Of DateTime)))
				ElseIf (value And (Not result.HasValue))
					SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
				End If 
			End Set
		End Property
		
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy() As String 
			Get
				' Strings need no HasValue companion; a database null comes back as Nothing.
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property
		
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn() As DateTime 
			Get
				' Read directly as DateTime because the column is declared non-nullable in the
				' schema.
				Return GetColumnValue(Of DateTime)(Columns.ModifiedOn)
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.ModifiedOn, value)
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
		
		<XmlAttribute("NumMaxFaltInjustificadas")> _
		Public Property NumMaxFaltInjustificadas() As Double
			Get
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.NumMaxFaltInjustificadas)
				' Null reads as 0 here too; NumMaxFaltInjustificadasHasValue tells whether a limit
				' was actually stored.
				Return If(result.HasValue, result.Value, 0)
			End Get
			Set(ByVal value As Double)
				SetColumnValue(Columns.NumMaxFaltInjustificadas, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property NumMaxFaltInjustificadasHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of Double))(Columns.NumMaxFaltInjustificadas).HasValue, True, False)
			End Get
			Set(ByVal value As Boolean)
				Dim result As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.NumMaxFaltInjustificadas)
				If (Not value) Then
					SetColumnValue(Columns.NumMaxFaltInjustificadas, CType(Nothing, Nullable(Of Double)))
				ElseIf (value And (Not result.HasValue))
					SetColumnValue(Columns.NumMaxFaltInjustificadas, 0)
				End If 
			End Set
		End Property
		
	#End Region
	

	
	#Region ".ctors and Update methods"
	
 
	
	
	''' <summary>
	''' Every property setter writes a concrete value, so rows inserted through this helper never
	''' carry null in the nullable columns; a missing link arrives as 0 instead.
	''' </summary>
	Public Shared Sub Insert(varFk_DistribuicaoCurricular As Integer,varCargaHoraria As Double,varOrdem As Integer,varNumMaximoFaltas As Double,varFk_Turma As Integer,varFk_Escola As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varNumMaxFaltInjustificadas As Double)
		Dim item As OfertaCurricular = New OfertaCurricular()
		
		item.Fk_DistribuicaoCurricular = varFk_DistribuicaoCurricular
		
		item.CargaHoraria = varCargaHoraria
		
		item.Ordem = varOrdem
		
		item.NumMaximoFaltas = varNumMaximoFaltas
		
		item.Fk_Turma = varFk_Turma
		
		item.Fk_Escola = varFk_Escola
		
		item.CreatedOn = varCreatedOn
		
		item.CreatedBy = varCreatedBy
		
		item.ModifiedOn = varModifiedOn
		
		item.ModifiedBy = varModifiedBy
		
		item.NumMaxFaltInjustificadas = varNumMaxFaltInjustificadas
		
		' Outside a web request HttpContext.Current is Nothing, so the name comes from the thread
		' principal instead; either way it is passed to Save.
		If System.Web.HttpContext.Current IsNot Nothing Then
		    item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
		    item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub
	
	''' <summary>
	''' Builds the record from the arguments alone, without loading the row, so every column of the
	''' row with this key is overwritten, including CreatedOn and CreatedBy.
	''' </summary>
	Public Shared Sub Update(varPk_OfertaCurricular As Integer,varFk_DistribuicaoCurricular As Integer,varCargaHoraria As Double,varOrdem As Integer,varNumMaximoFaltas As Double,varFk_Turma As Integer,varFk_Escola As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varNumMaxFaltInjustificadas As Double)
		Dim item As OfertaCurricular = New OfertaCurricular()
		
			item.Pk_OfertaCurricular = varPk_OfertaCurricular
		
			item.Fk_DistribuicaoCurricular = varFk_DistribuicaoCurricular
		
			item.CargaHoraria = varCargaHoraria
		
			item.Ordem = varOrdem
		
			item.NumMaximoFaltas = varNumMaximoFaltas
		
			item.Fk_Turma = varFk_Turma
		
			item.Fk_Escola = varFk_Escola
		
			item.CreatedOn = varCreatedOn
		
			item.CreatedBy = varCreatedBy
		
			item.ModifiedOn = varModifiedOn
		
			item.ModifiedBy = varModifiedBy
		
			item.NumMaxFaltInjustificadas = varNumMaxFaltInjustificadas
		
		' Clearing IsNew makes Save issue an update keyed on Pk_OfertaCurricular instead of an
		' insert; without it a duplicate row would be inserted.
		item.IsNew = false
		If System.Web.HttpContext.Current IsNot Nothing Then
		   item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
		   item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub
	

	
	#End Region
	
	
	
	
	#Region "Typed Columns"
	
		Public Shared ReadOnly Property Pk_OfertaCurricularColumn() As TableSchema.TableColumn
			Get
				' These accessors index Schema.Columns by position, so they rely on the order in
				' which GetTableSchema adds columns; inserting or reordering a column there would
				' shift every accessor after it.
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_DistribuicaoCurricularColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property CargaHorariaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property OrdemColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumMaximoFaltasColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(9)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(10)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumMaxFaltInjustificadasColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(11)
			End Get
		End Property
		
	#End Region
	
	#Region "Primary Key Methods"
	
		Public Sub SetPKValues()
 
			
		End Sub
		
	#End Region
	#Region "Deep Save"
	
	Public Sub DeepSave()
		
		' Only this record is saved; no related rows are saved here.
		Save()
		
	End Sub
	
	#End Region
	#Region "Columns Struct"
	''' <summary>
	''' Holds the column names used by every property getter and setter; each string must equal the
	''' ColumnName given in GetTableSchema, for example "PK_OfertaCurricular" with its uppercase
	''' prefix.
	''' </summary>
	Public Structure Columns
		
		 Dim x As Integer
		 ''' <summary>
		 ''' Shared fields keep a single copy of each name for all uses of the structure.
		 ''' </summary>
		 Shared Pk_OfertaCurricular As String = "PK_OfertaCurricular"
		 Shared Fk_DistribuicaoCurricular As String = "FK_DistribuicaoCurricular"
		 Shared CargaHoraria As String = "CargaHoraria"
		 Shared Ordem As String = "Ordem"
		 Shared NumMaximoFaltas As String = "NumMaximoFaltas"
		 Shared Fk_Turma As String = "FK_Turma"
		 Shared Fk_Escola As String = "FK_Escola"
		 Shared CreatedOn As String = "CreatedOn"
		 Shared CreatedBy As String = "CreatedBy"
		 Shared ModifiedOn As String = "ModifiedOn"
		 Shared ModifiedBy As String = "ModifiedBy"
		 Shared NumMaxFaltInjustificadas As String = "NumMaxFaltInjustificadas"
		
	End Structure
	#End Region	
End Class
End Namespace
