Option Strict Off
Imports System
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
	''' <summary>
	''' ActiveRecord class which wraps the D_MapaApuramentoMISI table.
	''' </summary>
	<Serializable()> _
	Public Class MapaApuramentoMISI
		Inherits ActiveRecord(Of MapaApuramentoMISI)
		
		''' <summary>
		''' SetSQLProps runs first so the shared schema exists before any column is touched.
		''' InitSetDefaults then applies the class defaults, and MarkNew makes the first Save an
		''' insert.
		''' </summary>
		Public Sub New()
			' Insert and Update both build their record through this parameterless constructor.
			' Any change to the steps here, or to their order, reaches those two shared methods as
			' well as direct callers.
			SetSQLProps
            ' InitSetDefaults is the only route to SetDefaults in this class.
            ' New(useDatabaseDefaults) never calls it, so a default added inside that wrapper
            ' reaches this constructor and the two loading constructors but not that overload.
            InitSetDefaults
            MarkNew
		End Sub
		
		''' <summary>
		''' Unlike New(), this overload never calls InitSetDefaults. With useDatabaseDefaults False
		''' no defaults are applied at all; with True ForceDefaults is used instead. Either way the
		''' record is marked new.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
			SetSQLProps
            ' True picks ForceDefaults, and False skips every default routine. With False, this
            ' class applies no defaults at all before the caller starts setting properties.
            If useDatabaseDefaults Then
                ' ForceDefaults is a base-class routine. It runs after SetSQLProps, so the shared
                ' schema is already built when it starts.
                ForceDefaults
            End If
			MarkNew
		End Sub
		
		
		''' <summary>
		''' Single place through which the constructors that want class defaults apply them.
		''' </summary>
		Private Sub InitSetDefaults()
			SetDefaults
		End Sub
		
		''' <summary>
		''' Loads an existing row by primary key. Defaults are applied first, so values read by
		''' LoadByKey take their place.
		''' </summary>
		Public Sub New(keyID As Object)
			' keyID is typed Object and handed to LoadByKey unchanged. This class applies no
			' conversion or check of its own to it.
			SetSQLProps
			InitSetDefaults
			' Nothing in this constructor checks whether a row with keyID was found. A caller gets
			' whatever LoadByKey leaves in the record on a missing key, so the fact that
			' construction returned does not prove the row exists.
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads by any column. Pass a name from the Columns structure so the string matches a
		''' ColumnName declared in GetTableSchema.
		''' </summary>
		Public Sub New(columnName As String, columnValue As Object)
			' columnName is forwarded as given. A string that matches no ColumnName in
			' GetTableSchema is not rejected here.
			SetSQLProps
			InitSetDefaults
			' If several rows share columnValue, for example every row with the same AnoCivil,
			' this constructor still fills a single record. Which row that is depends on
			' LoadByParam and on the order in which the database returns the rows.
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Safe to call from every constructor: after the first build GetTableSchema only checks
		''' IsSchemaInitialized.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			' GetTableSchema is Private, so this Protected Shared wrapper is the route by which
			' the constructors and the Schema getter reach it.
			GetTableSchema()
		End Sub
		
		''' <summary>
		''' Builds the schema on first use, so shared members such as CreateQuery and the typed
		''' column properties work before any instance exists.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				' BaseSchema is the shared field GetTableSchema assigns. While it is still
				' Nothing, the call below builds and stores the table; after that, every read
				' returns the stored instance without rebuilding anything.
				If (BaseSchema Is Nothing) Then
					SetSQLProps
				End If
			' CreateQuery and every typed column property read through this getter, so all of them
			' share the one table instance built by GetTableSchema.
			Return BaseSchema
			End Get
		End Property
		
		''' <summary>
		''' Builds the table layout only while IsSchemaInitialized is false. The order of the
		''' Columns.Add calls below is a contract: the typed column properties read Schema.Columns
		''' by index, so inserting, removing or reordering an Add here silently points those
		''' properties at the wrong column.
		''' </summary>
		Private Shared Sub GetTableSchema()
			' The declarations below run only while this guard is false. An edit to a column's
			' settings therefore takes effect when the process first builds the schema, not for
			' objects created later in the same run.
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schema As TableSchema.Table = New TableSchema.Table("D_MapaApuramentoMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				' A fresh empty collection. The first Add below lands at index 0, the second at
				' index 1, and so on, up to index 31 for the thirty-second column.
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				' Index 0 and the only column that is not nullable. AutoIncrement means the
				' database supplies the key when a row is inserted.
				Dim colvarPkMapaApuramentoMisi As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarPkMapaApuramentoMisi.ColumnName = "PK_MapaApuramentoMISI"
				colvarPkMapaApuramentoMisi.DataType = DbType.Int32
				' MaxLength 0 appears on every column except CreatedBy and ModifiedBy. Those are
				' the two text columns and the only ones with a declared length.
				colvarPkMapaApuramentoMisi.MaxLength = 0
				colvarPkMapaApuramentoMisi.AutoIncrement = true
				colvarPkMapaApuramentoMisi.IsNullable = false
				colvarPkMapaApuramentoMisi.IsPrimaryKey = true
				colvarPkMapaApuramentoMisi.IsForeignKey = false
				' IsReadOnly is false on all 32 columns, the auto-increment key included, so no
				' column is left out by that flag.
				colvarPkMapaApuramentoMisi.IsReadOnly = false
				schema.Columns.Add(colvarPkMapaApuramentoMisi)
				
				' Index 1. IsForeignKey is false, so no relation to a school table is declared and
				' nothing in this class checks that the school exists.
				Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFkEscola.ColumnName = "FK_Escola"
				colvarFkEscola.DataType = DbType.Int32
				colvarFkEscola.MaxLength = 0
				colvarFkEscola.AutoIncrement = false
				' Nullable, so Fk_EscolaHasValue = False can store NULL here. Insert and Update
				' take an Integer for this column and never do.
				colvarFkEscola.IsNullable = true
				colvarFkEscola.IsPrimaryKey = false
				colvarFkEscola.IsForeignKey = false
				colvarFkEscola.IsReadOnly = false
				schema.Columns.Add(colvarFkEscola)
				
				' Index 2. A nullable Int32; the property maps NULL to 0, so a year of 0 means
				' unset to readers that skip AnoCivilHasValue.
				Dim colvarAnoCivil As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarAnoCivil.ColumnName = "AnoCivil"
				colvarAnoCivil.DataType = DbType.Int32
				colvarAnoCivil.MaxLength = 0
				colvarAnoCivil.AutoIncrement = false
				colvarAnoCivil.IsNullable = true
				colvarAnoCivil.IsPrimaryKey = false
				colvarAnoCivil.IsForeignKey = false
				colvarAnoCivil.IsReadOnly = false
				schema.Columns.Add(colvarAnoCivil)
				
				' Index 3. This and the amount columns up to index 14 are nullable Double.
				Dim colvarVencimentosAnual As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarVencimentosAnual.ColumnName = "VencimentosAnual"
				' DbType.Double holds binary floating-point values, so sums of these amounts can
				' be off in the last digits: 0.1 + 0.2 gives 0.30000000000000004, not 0.3. Code
				' comparing totals built from these columns should allow a small tolerance rather
				' than test with =.
				colvarVencimentosAnual.DataType = DbType.Double
				colvarVencimentosAnual.MaxLength = 0
				colvarVencimentosAnual.AutoIncrement = false
				colvarVencimentosAnual.IsNullable = true
				colvarVencimentosAnual.IsPrimaryKey = false
				colvarVencimentosAnual.IsForeignKey = false
				colvarVencimentosAnual.IsReadOnly = false
				schema.Columns.Add(colvarVencimentosAnual)
				
				Dim colvarVencimentosMes As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Index 4. It is stored beside VencimentosAnual with no link to it, and the schema
				' declares no relation between the annual and monthly figures.
				colvarVencimentosMes.ColumnName = "VencimentosMes"
				colvarVencimentosMes.DataType = DbType.Double
				colvarVencimentosMes.MaxLength = 0
				colvarVencimentosMes.AutoIncrement = false
				colvarVencimentosMes.IsNullable = true
				colvarVencimentosMes.IsPrimaryKey = false
				colvarVencimentosMes.IsForeignKey = false
				colvarVencimentosMes.IsReadOnly = false
				schema.Columns.Add(colvarVencimentosMes)
				
				Dim colvarSubRefeicaoAnual As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Index 5. SubRefeicaoMes at index 6 follows the same annual and monthly pairing
				' as the two Vencimentos columns at indexes 3 and 4.
				colvarSubRefeicaoAnual.ColumnName = "SubRefeicaoAnual"
				colvarSubRefeicaoAnual.DataType = DbType.Double
				colvarSubRefeicaoAnual.MaxLength = 0
				colvarSubRefeicaoAnual.AutoIncrement = false
				colvarSubRefeicaoAnual.IsNullable = true
				colvarSubRefeicaoAnual.IsPrimaryKey = false
				colvarSubRefeicaoAnual.IsForeignKey = false
				colvarSubRefeicaoAnual.IsReadOnly = false
				schema.Columns.Add(colvarSubRefeicaoAnual)
				
				Dim colvarSubRefeicaoMes As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarSubRefeicaoMes.ColumnName = "SubRefeicaoMes"
				colvarSubRefeicaoMes.DataType = DbType.Double
				colvarSubRefeicaoMes.MaxLength = 0
				colvarSubRefeicaoMes.AutoIncrement = false
				colvarSubRefeicaoMes.IsNullable = true
				colvarSubRefeicaoMes.IsPrimaryKey = false
				colvarSubRefeicaoMes.IsForeignKey = false
				colvarSubRefeicaoMes.IsReadOnly = false
				schema.Columns.Add(colvarSubRefeicaoMes)
				
				Dim colvarSegurancaSocial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Index 7. Like every amount column, it is nullable and declared with no
				' DefaultSetting in this block.
				colvarSegurancaSocial.ColumnName = "SegurancaSocial"
				colvarSegurancaSocial.DataType = DbType.Double
				colvarSegurancaSocial.MaxLength = 0
				colvarSegurancaSocial.AutoIncrement = false
				colvarSegurancaSocial.IsNullable = true
				colvarSegurancaSocial.IsPrimaryKey = false
				colvarSegurancaSocial.IsForeignKey = false
				colvarSegurancaSocial.IsReadOnly = false
				schema.Columns.Add(colvarSegurancaSocial)
				
				Dim colvarCGASetDez As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Indexes 8 and 9, CGASetDez and CGAJanAgo, are two separate Double columns.
				' Nothing in the schema or in this class combines them into one figure.
				colvarCGASetDez.ColumnName = "CGASetDez"
				colvarCGASetDez.DataType = DbType.Double
				colvarCGASetDez.MaxLength = 0
				colvarCGASetDez.AutoIncrement = false
				colvarCGASetDez.IsNullable = true
				colvarCGASetDez.IsPrimaryKey = false
				colvarCGASetDez.IsForeignKey = false
				colvarCGASetDez.IsReadOnly = false
				schema.Columns.Add(colvarCGASetDez)
				
				Dim colvarCGAJanAgo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCGAJanAgo.ColumnName = "CGAJanAgo"
				colvarCGAJanAgo.DataType = DbType.Double
				colvarCGAJanAgo.MaxLength = 0
				colvarCGAJanAgo.AutoIncrement = false
				colvarCGAJanAgo.IsNullable = true
				colvarCGAJanAgo.IsPrimaryKey = false
				colvarCGAJanAgo.IsForeignKey = false
				colvarCGAJanAgo.IsReadOnly = false
				schema.Columns.Add(colvarCGAJanAgo)
				
				Dim colvarSeguros As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarSeguros.ColumnName = "Seguros"
				colvarSeguros.DataType = DbType.Double
				colvarSeguros.MaxLength = 0
				colvarSeguros.AutoIncrement = false
				colvarSeguros.IsNullable = true
				colvarSeguros.IsPrimaryKey = false
				colvarSeguros.IsForeignKey = false
				colvarSeguros.IsReadOnly = false
				schema.Columns.Add(colvarSeguros)
				
				Dim colvarDespesasFunc As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Index 11, the last general amount before the three Psicologo columns at indexes
				' 12 to 14.
				colvarDespesasFunc.ColumnName = "DespesasFunc"
				colvarDespesasFunc.DataType = DbType.Double
				colvarDespesasFunc.MaxLength = 0
				colvarDespesasFunc.AutoIncrement = false
				colvarDespesasFunc.IsNullable = true
				colvarDespesasFunc.IsPrimaryKey = false
				colvarDespesasFunc.IsForeignKey = false
				colvarDespesasFunc.IsReadOnly = false
				schema.Columns.Add(colvarDespesasFunc)
				
				Dim colvarVencPsicologo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Indexes 12 to 14 form a group of three amounts. The same three-column pattern
				' repeats for Cantina at indexes 16 to 18.
				colvarVencPsicologo.ColumnName = "VencPsicologo"
				colvarVencPsicologo.DataType = DbType.Double
				colvarVencPsicologo.MaxLength = 0
				colvarVencPsicologo.AutoIncrement = false
				colvarVencPsicologo.IsNullable = true
				colvarVencPsicologo.IsPrimaryKey = false
				colvarVencPsicologo.IsForeignKey = false
				colvarVencPsicologo.IsReadOnly = false
				schema.Columns.Add(colvarVencPsicologo)
				
				Dim colvarSegSocialPsicologo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarSegSocialPsicologo.ColumnName = "SegSocialPsicologo"
				colvarSegSocialPsicologo.DataType = DbType.Double
				colvarSegSocialPsicologo.MaxLength = 0
				colvarSegSocialPsicologo.AutoIncrement = false
				colvarSegSocialPsicologo.IsNullable = true
				colvarSegSocialPsicologo.IsPrimaryKey = false
				colvarSegSocialPsicologo.IsForeignKey = false
				colvarSegSocialPsicologo.IsReadOnly = false
				schema.Columns.Add(colvarSegSocialPsicologo)
				
				Dim colvarSeguroPsicologo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarSeguroPsicologo.ColumnName = "SeguroPsicologo"
				colvarSeguroPsicologo.DataType = DbType.Double
				colvarSeguroPsicologo.MaxLength = 0
				colvarSeguroPsicologo.AutoIncrement = false
				colvarSeguroPsicologo.IsNullable = true
				colvarSeguroPsicologo.IsPrimaryKey = false
				colvarSeguroPsicologo.IsForeignKey = false
				colvarSeguroPsicologo.IsReadOnly = false
				schema.Columns.Add(colvarSeguroPsicologo)
				
				' Index 15. A nullable Boolean. NaoTemCantina at index 29 is a separate column,
				' and nothing in this class keeps the two consistent.
				Dim colvarCantinaPropria As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCantinaPropria.ColumnName = "CantinaPropria"
				colvarCantinaPropria.DataType = DbType.Boolean
				colvarCantinaPropria.MaxLength = 0
				colvarCantinaPropria.AutoIncrement = false
				colvarCantinaPropria.IsNullable = true
				colvarCantinaPropria.IsPrimaryKey = false
				colvarCantinaPropria.IsForeignKey = false
				colvarCantinaPropria.IsReadOnly = false
				schema.Columns.Add(colvarCantinaPropria)
				
				Dim colvarVencCantina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Indexes 16 to 18 carry their amounts regardless of the two Boolean columns. The
				' schema lets a row hold a nonzero VencCantina while CantinaPropria is False or
				' NaoTemCantina is True.
				colvarVencCantina.ColumnName = "VencCantina"
				colvarVencCantina.DataType = DbType.Double
				colvarVencCantina.MaxLength = 0
				colvarVencCantina.AutoIncrement = false
				colvarVencCantina.IsNullable = true
				colvarVencCantina.IsPrimaryKey = false
				colvarVencCantina.IsForeignKey = false
				colvarVencCantina.IsReadOnly = false
				schema.Columns.Add(colvarVencCantina)
				
				Dim colvarSegSocialCantina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarSegSocialCantina.ColumnName = "SegSocialCantina"
				colvarSegSocialCantina.DataType = DbType.Double
				colvarSegSocialCantina.MaxLength = 0
				colvarSegSocialCantina.AutoIncrement = false
				colvarSegSocialCantina.IsNullable = true
				colvarSegSocialCantina.IsPrimaryKey = false
				colvarSegSocialCantina.IsForeignKey = false
				colvarSegSocialCantina.IsReadOnly = false
				schema.Columns.Add(colvarSegSocialCantina)
				
				Dim colvarSeguroCantina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarSeguroCantina.ColumnName = "SeguroCantina"
				colvarSeguroCantina.DataType = DbType.Double
				colvarSeguroCantina.MaxLength = 0
				colvarSeguroCantina.AutoIncrement = false
				colvarSeguroCantina.IsNullable = true
				colvarSeguroCantina.IsPrimaryKey = false
				colvarSeguroCantina.IsForeignKey = false
				colvarSeguroCantina.IsReadOnly = false
				schema.Columns.Add(colvarSeguroCantina)
				
				Dim colvarPrecoRefeicao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Index 19, the last Double before the Int32 count at index 20.
				colvarPrecoRefeicao.ColumnName = "PrecoRefeicao"
				colvarPrecoRefeicao.DataType = DbType.Double
				colvarPrecoRefeicao.MaxLength = 0
				colvarPrecoRefeicao.AutoIncrement = false
				colvarPrecoRefeicao.IsNullable = true
				colvarPrecoRefeicao.IsPrimaryKey = false
				colvarPrecoRefeicao.IsForeignKey = false
				colvarPrecoRefeicao.IsReadOnly = false
				schema.Columns.Add(colvarPrecoRefeicao)
				
				' Index 20. An integer count, unlike the Double amounts on either side of it.
				Dim colvarNumeroAlunos As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarNumeroAlunos.ColumnName = "NumeroAlunos"
				colvarNumeroAlunos.DataType = DbType.Int32
				colvarNumeroAlunos.MaxLength = 0
				colvarNumeroAlunos.AutoIncrement = false
				colvarNumeroAlunos.IsNullable = true
				colvarNumeroAlunos.IsPrimaryKey = false
				colvarNumeroAlunos.IsForeignKey = false
				colvarNumeroAlunos.IsReadOnly = false
				schema.Columns.Add(colvarNumeroAlunos)
				
				Dim colvarValorGlobal As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Indexes 21 to 24, ValorGlobal through ValorAditamento, sit side by side with no
				' computed relation. This class never derives any one of them from another.
				colvarValorGlobal.ColumnName = "ValorGlobal"
				colvarValorGlobal.DataType = DbType.Double
				colvarValorGlobal.MaxLength = 0
				colvarValorGlobal.AutoIncrement = false
				colvarValorGlobal.IsNullable = true
				colvarValorGlobal.IsPrimaryKey = false
				colvarValorGlobal.IsForeignKey = false
				colvarValorGlobal.IsReadOnly = false
				schema.Columns.Add(colvarValorGlobal)
				
				Dim colvarValorContrato As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarValorContrato.ColumnName = "ValorContrato"
				colvarValorContrato.DataType = DbType.Double
				colvarValorContrato.MaxLength = 0
				colvarValorContrato.AutoIncrement = false
				colvarValorContrato.IsNullable = true
				colvarValorContrato.IsPrimaryKey = false
				colvarValorContrato.IsForeignKey = false
				colvarValorContrato.IsReadOnly = false
				schema.Columns.Add(colvarValorContrato)
				
				Dim colvarValorPago As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarValorPago.ColumnName = "ValorPago"
				colvarValorPago.DataType = DbType.Double
				colvarValorPago.MaxLength = 0
				colvarValorPago.AutoIncrement = false
				colvarValorPago.IsNullable = true
				colvarValorPago.IsPrimaryKey = false
				colvarValorPago.IsForeignKey = false
				colvarValorPago.IsReadOnly = false
				schema.Columns.Add(colvarValorPago)
				
				Dim colvarValorAditamento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarValorAditamento.ColumnName = "ValorAditamento"
				colvarValorAditamento.DataType = DbType.Double
				colvarValorAditamento.MaxLength = 0
				colvarValorAditamento.AutoIncrement = false
				colvarValorAditamento.IsNullable = true
				colvarValorAditamento.IsPrimaryKey = false
				colvarValorAditamento.IsForeignKey = false
				colvarValorAditamento.IsReadOnly = false
				schema.Columns.Add(colvarValorAditamento)
				
				' Index 25. CreatedOn, CreatedBy, ModifiedOn and ModifiedBy are nullable like the
				' rest; Insert and Update both pass caller-supplied values for all four.
				Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				' Declared DateTime. The getters substitute 1 January 1900 for NULL, and Insert
				' stores whatever Date it receives. That includes the 1900 date itself, if a
				' caller passes back a value it read from a NULL column.
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = false
				colvarCreatedOn.IsNullable = true
				colvarCreatedOn.IsPrimaryKey = false
				colvarCreatedOn.IsForeignKey = false
				colvarCreatedOn.IsReadOnly = false
				schema.Columns.Add(colvarCreatedOn)
				
				' AnsiString limited to 50 characters, so longer user names do not fit the
				' declared column.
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
				' Index 27. It has the same DateTime settings as CreatedOn, and its getter uses
				' the same 1900 fallback.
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
				' Same AnsiString type and 50-character limit as CreatedBy. AnsiString is a
				' non-Unicode type, so characters outside the database's single-byte code page may
				' not store as written.
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 50
				colvarModifiedBy.AutoIncrement = false
				colvarModifiedBy.IsNullable = true
				colvarModifiedBy.IsPrimaryKey = false
				colvarModifiedBy.IsForeignKey = false
				colvarModifiedBy.IsReadOnly = false
				schema.Columns.Add(colvarModifiedBy)
				
				Dim colvarNaoTemCantina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				' Index 29, placed after the audit columns rather than next to CantinaPropria at
				' index 15. NaoTemCantinaColumn depends on this column staying at index 29.
				colvarNaoTemCantina.ColumnName = "NaoTemCantina"
				colvarNaoTemCantina.DataType = DbType.Boolean
				colvarNaoTemCantina.MaxLength = 0
				colvarNaoTemCantina.AutoIncrement = false
				colvarNaoTemCantina.IsNullable = true
				colvarNaoTemCantina.IsPrimaryKey = false
				colvarNaoTemCantina.IsForeignKey = false
				colvarNaoTemCantina.IsReadOnly = false
				schema.Columns.Add(colvarNaoTemCantina)
				
				' Indexes 30 and 31 are the last two columns. New columns go after them.
				Dim colvarTotalRefeicoesEscalaoA As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarTotalRefeicoesEscalaoA.ColumnName = "TotalRefeicoesEscalaoA"
				' Int32 counts. Adding TotalRefeicoesEscalaoA and TotalRefeicoesEscalaoB as Visual
				' Basic Integers raises OverflowException once the sum passes 2,147,483,647,
				' unless integer overflow checks are turned off for the project.
				colvarTotalRefeicoesEscalaoA.DataType = DbType.Int32
				colvarTotalRefeicoesEscalaoA.MaxLength = 0
				colvarTotalRefeicoesEscalaoA.AutoIncrement = false
				colvarTotalRefeicoesEscalaoA.IsNullable = true
				colvarTotalRefeicoesEscalaoA.IsPrimaryKey = false
				colvarTotalRefeicoesEscalaoA.IsForeignKey = false
				colvarTotalRefeicoesEscalaoA.IsReadOnly = false
				schema.Columns.Add(colvarTotalRefeicoesEscalaoA)
				
				Dim colvarTotalRefeicoesEscalaoB As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarTotalRefeicoesEscalaoB.ColumnName = "TotalRefeicoesEscalaoB"
				colvarTotalRefeicoesEscalaoB.DataType = DbType.Int32
				colvarTotalRefeicoesEscalaoB.MaxLength = 0
				colvarTotalRefeicoesEscalaoB.AutoIncrement = false
				colvarTotalRefeicoesEscalaoB.IsNullable = true
				colvarTotalRefeicoesEscalaoB.IsPrimaryKey = false
				colvarTotalRefeicoesEscalaoB.IsForeignKey = false
				colvarTotalRefeicoesEscalaoB.IsReadOnly = false
				schema.Columns.Add(colvarTotalRefeicoesEscalaoB)
				
				' BaseSchema is assigned before registration so that Schema returns this instance
				' from here on.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("D_MapaApuramentoMISI",schema)
			End If
		End Sub
		
		''' <summary>
		''' Starts a query over this table. It goes through Schema, so it works without an instance.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			' Each call returns a new Query object over the shared schema, so conditions set on
			' one query do not carry over into the next call.
			Return New Query(Schema)
		End Function
		
		#Region "Props"
		
		''' <summary>
		''' Read as a plain Integer with no HasValue companion because the key column is declared
		''' not nullable.
		''' </summary>
		<XmlAttribute("Pk_MapaApuramentoMISI")> _
		Public Property Pk_MapaApuramentoMISI As Integer
			Get
				' For a new record this is not a real row key until Save has run, because the
				' database assigns the value on insert.
				Return GetColumnValue(Of Integer)(Columns.Pk_MapaApuramentoMISI)
			End Get
			Set(value As Integer)
				' Update is the only method in this class that assigns the key. The setter does
				' not check that a row with that key exists.
				SetColumnValue(Columns.Pk_MapaApuramentoMISI, value)
			End Set
		End Property
		
		<XmlAttribute("Fk_Escola")> _
		Public Property Fk_Escola As Integer
			Get
				' A NULL in the column comes back as 0, so callers cannot tell a missing school
				' from key 0 without Fk_EscolaHasValue. Every nullable numeric property below
				' follows the same rule.
				Dim varFk_Escola As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
				
				If Not varFk_Escola Is Nothing then
				' Returning an Integer? where an Integer is expected is a narrowing conversion. It
				' compiles only because Option Strict is Off, as do the same returns in the other
				' nullable getters.
				Return varFk_Escola
Else
Return 0
				End If
			End Get
			Set(value As Integer)
				' Always stores a value. NULL can only be written through Fk_EscolaHasValue =
				' False.
				SetColumnValue(Columns.Fk_Escola, value)
			End Set
		End Property
		''' <summary>
		''' Companion flag for the nullable column. XmlIgnore keeps it out of XML serialization, so
		''' a NULL and a 0 serialize alike through the Fk_Escola attribute.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_EscolaHasValue As Boolean
			Get
				' Reads the raw nullable value instead of calling Fk_Escola, because that property
				' has already turned NULL into 0 and could not report it.
				Dim varFk_Escola As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
				If varFk_Escola.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				' Setting False writes NULL. Setting True fills in 0 only when the column is NULL
				' and leaves an existing value alone. With Fk_Escola = 12, Fk_EscolaHasValue =
				' True keeps 12; with NULL it stores 0, and the flag then reads True.
				Dim varFk_Escola As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
				' Not Value is tested first, so False always writes NULL. This happens even over
				' an existing key such as 12, which is then lost.
				If Not Value Then
					SetColumnValue(Columns.Fk_Escola, Nothing)
				ElseIf Value And Not varFk_Escola.HasValue Then
					SetColumnValue(Columns.Fk_Escola, 0)
				End If
			End Set
		End Property
		<XmlAttribute("AnoCivil")> _
		Public Property AnoCivil As Integer
			Get
				Dim varAnoCivil As Integer? = GetColumnValue(Of Integer?)(Columns.AnoCivil)
				
				If Not varAnoCivil Is Nothing then
				Return varAnoCivil
Else
Return 0
				End If
			End Get
			Set(value As Integer)
				' From this class, NULL reaches this column only through AnoCivilHasValue = False,
				' because Insert and Update both take an Integer year.
				SetColumnValue(Columns.AnoCivil, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property AnoCivilHasValue As Boolean
			Get
				Dim varAnoCivil As Integer? = GetColumnValue(Of Integer?)(Columns.AnoCivil)
				If varAnoCivil.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				' Setting True over NULL stores 0. A missing year then becomes year 0, and
				' AnoCivilHasValue reads True. When the real year is known, assign AnoCivil
				' directly instead.
				Dim varAnoCivil As Integer? = GetColumnValue(Of Integer?)(Columns.AnoCivil)
				If Not Value Then
					SetColumnValue(Columns.AnoCivil, Nothing)
				ElseIf Value And Not varAnoCivil.HasValue Then
					SetColumnValue(Columns.AnoCivil, 0)
				End If
			End Set
		End Property
		''' <summary>
		''' NULL reads as 0.0. Code that sums the amount columns therefore treats a missing amount
		''' as zero unless it checks the matching HasValue flag.
		''' </summary>
		<XmlAttribute("VencimentosAnual")> _
		Public Property VencimentosAnual As Double
			Get
				Dim varVencimentosAnual As Double? = GetColumnValue(Of Double?)(Columns.VencimentosAnual)
				
				If Not varVencimentosAnual Is Nothing then
				Return varVencimentosAnual
Else
Return 0
				End If
			End Get
			Set(value As Double)
				' Stores any Double the caller gives, including 0.0 and negative amounts. The
				' setter applies no range check.
				SetColumnValue(Columns.VencimentosAnual, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property VencimentosAnualHasValue As Boolean
			Get
				' The same HasValue getter shape repeats for every nullable column below: read the
				' raw nullable value and report whether it is set, without passing through the
				' property's fallback.
				Dim varVencimentosAnual As Double? = GetColumnValue(Of Double?)(Columns.VencimentosAnual)
				If varVencimentosAnual.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				' Turning the flag on over NULL stores 0.0; over 1250.75 it keeps 1250.75. Turning
				' it off stores NULL, and VencimentosAnual then reads 0.0, the same as a real zero
				' amount.
				Dim varVencimentosAnual As Double? = GetColumnValue(Of Double?)(Columns.VencimentosAnual)
				If Not Value Then
					SetColumnValue(Columns.VencimentosAnual, Nothing)
				ElseIf Value And Not varVencimentosAnual.HasValue Then
					SetColumnValue(Columns.VencimentosAnual, 0)
				End If
			End Set
		End Property
		<XmlAttribute("VencimentosMes")> _
		Public Property VencimentosMes As Double
			Get
				' Independent of VencimentosAnual. Setting VencimentosMes to 1000 leaves
				' VencimentosAnual as it was, and no method here derives one from the other.
				Dim varVencimentosMes As Double? = GetColumnValue(Of Double?)(Columns.VencimentosMes)
				
				If Not varVencimentosMes Is Nothing then
				Return varVencimentosMes
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.VencimentosMes, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property VencimentosMesHasValue As Boolean
			Get
				Dim varVencimentosMes As Double? = GetColumnValue(Of Double?)(Columns.VencimentosMes)
				If varVencimentosMes.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varVencimentosMes As Double? = GetColumnValue(Of Double?)(Columns.VencimentosMes)
				If Not Value Then
					SetColumnValue(Columns.VencimentosMes, Nothing)
				ElseIf Value And Not varVencimentosMes.HasValue Then
					SetColumnValue(Columns.VencimentosMes, 0)
				End If
			End Set
		End Property
		<XmlAttribute("SubRefeicaoAnual")> _
		Public Property SubRefeicaoAnual As Double
			Get
				' SubRefeicaoAnual and SubRefeicaoMes are read and written separately, like the
				' two Vencimentos properties. Neither is ever computed from the other.
				Dim varSubRefeicaoAnual As Double? = GetColumnValue(Of Double?)(Columns.SubRefeicaoAnual)
				
				If Not varSubRefeicaoAnual Is Nothing then
				Return varSubRefeicaoAnual
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.SubRefeicaoAnual, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property SubRefeicaoAnualHasValue As Boolean
			Get
				Dim varSubRefeicaoAnual As Double? = GetColumnValue(Of Double?)(Columns.SubRefeicaoAnual)
				If varSubRefeicaoAnual.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				' Over NULL, SubRefeicaoAnualHasValue = True stores 0.0; over a stored 95.4 it
				' leaves 95.4 in place.
				Dim varSubRefeicaoAnual As Double? = GetColumnValue(Of Double?)(Columns.SubRefeicaoAnual)
				If Not Value Then
					SetColumnValue(Columns.SubRefeicaoAnual, Nothing)
				ElseIf Value And Not varSubRefeicaoAnual.HasValue Then
					SetColumnValue(Columns.SubRefeicaoAnual, 0)
				End If
			End Set
		End Property
		<XmlAttribute("SubRefeicaoMes")> _
		Public Property SubRefeicaoMes As Double
			Get
				Dim varSubRefeicaoMes As Double? = GetColumnValue(Of Double?)(Columns.SubRefeicaoMes)
				
				If Not varSubRefeicaoMes Is Nothing then
				Return varSubRefeicaoMes
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.SubRefeicaoMes, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property SubRefeicaoMesHasValue As Boolean
			Get
				Dim varSubRefeicaoMes As Double? = GetColumnValue(Of Double?)(Columns.SubRefeicaoMes)
				If varSubRefeicaoMes.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varSubRefeicaoMes As Double? = GetColumnValue(Of Double?)(Columns.SubRefeicaoMes)
				If Not Value Then
					SetColumnValue(Columns.SubRefeicaoMes, Nothing)
				ElseIf Value And Not varSubRefeicaoMes.HasValue Then
					SetColumnValue(Columns.SubRefeicaoMes, 0)
				End If
			End Set
		End Property
		<XmlAttribute("SegurancaSocial")> _
		Public Property SegurancaSocial As Double
			Get
				Dim varSegurancaSocial As Double? = GetColumnValue(Of Double?)(Columns.SegurancaSocial)
				
				If Not varSegurancaSocial Is Nothing then
				Return varSegurancaSocial
Else
Return 0
				End If
			End Get
			Set(value As Double)
				' No range or sign check is made, so a negative SegurancaSocial is stored as
				' given.
				SetColumnValue(Columns.SegurancaSocial, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property SegurancaSocialHasValue As Boolean
			Get
				Dim varSegurancaSocial As Double? = GetColumnValue(Of Double?)(Columns.SegurancaSocial)
				If varSegurancaSocial.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varSegurancaSocial As Double? = GetColumnValue(Of Double?)(Columns.SegurancaSocial)
				If Not Value Then
					SetColumnValue(Columns.SegurancaSocial, Nothing)
				ElseIf Value And Not varSegurancaSocial.HasValue Then
					SetColumnValue(Columns.SegurancaSocial, 0)
				End If
			End Set
		End Property
		<XmlAttribute("CGASetDez")> _
		Public Property CGASetDez As Double
			Get
				' Read independently of CGAJanAgo. A caller that needs both must read both
				' properties, and each one has its own NULL-to-0.0 fallback.
				Dim varCGASetDez As Double? = GetColumnValue(Of Double?)(Columns.CGASetDez)
				
				If Not varCGASetDez Is Nothing then
				Return varCGASetDez
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.CGASetDez, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property CGASetDezHasValue As Boolean
			Get
				Dim varCGASetDez As Double? = GetColumnValue(Of Double?)(Columns.CGASetDez)
				If varCGASetDez.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varCGASetDez As Double? = GetColumnValue(Of Double?)(Columns.CGASetDez)
				If Not Value Then
					SetColumnValue(Columns.CGASetDez, Nothing)
				ElseIf Value And Not varCGASetDez.HasValue Then
					SetColumnValue(Columns.CGASetDez, 0)
				End If
			End Set
		End Property
		<XmlAttribute("CGAJanAgo")> _
		Public Property CGAJanAgo As Double
			Get
				Dim varCGAJanAgo As Double? = GetColumnValue(Of Double?)(Columns.CGAJanAgo)
				
				If Not varCGAJanAgo Is Nothing then
				Return varCGAJanAgo
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.CGAJanAgo, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property CGAJanAgoHasValue As Boolean
			Get
				Dim varCGAJanAgo As Double? = GetColumnValue(Of Double?)(Columns.CGAJanAgo)
				If varCGAJanAgo.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varCGAJanAgo As Double? = GetColumnValue(Of Double?)(Columns.CGAJanAgo)
				If Not Value Then
					SetColumnValue(Columns.CGAJanAgo, Nothing)
				ElseIf Value And Not varCGAJanAgo.HasValue Then
					SetColumnValue(Columns.CGAJanAgo, 0)
				End If
			End Set
		End Property
		<XmlAttribute("Seguros")> _
		Public Property Seguros As Double
			Get
				Dim varSeguros As Double? = GetColumnValue(Of Double?)(Columns.Seguros)
				
				If Not varSeguros Is Nothing then
				Return varSeguros
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.Seguros, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property SegurosHasValue As Boolean
			Get
				Dim varSeguros As Double? = GetColumnValue(Of Double?)(Columns.Seguros)
				If varSeguros.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				' False clears Seguros to NULL even when it held an amount. Reading Seguros
				' afterwards gives 0.0.
				Dim varSeguros As Double? = GetColumnValue(Of Double?)(Columns.Seguros)
				If Not Value Then
					SetColumnValue(Columns.Seguros, Nothing)
				ElseIf Value And Not varSeguros.HasValue Then
					SetColumnValue(Columns.Seguros, 0)
				End If
			End Set
		End Property
		<XmlAttribute("DespesasFunc")> _
		Public Property DespesasFunc As Double
			Get
				Dim varDespesasFunc As Double? = GetColumnValue(Of Double?)(Columns.DespesasFunc)
				
				If Not varDespesasFunc Is Nothing then
				Return varDespesasFunc
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.DespesasFunc, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property DespesasFuncHasValue As Boolean
			Get
				Dim varDespesasFunc As Double? = GetColumnValue(Of Double?)(Columns.DespesasFunc)
				If varDespesasFunc.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varDespesasFunc As Double? = GetColumnValue(Of Double?)(Columns.DespesasFunc)
				If Not Value Then
					SetColumnValue(Columns.DespesasFunc, Nothing)
				ElseIf Value And Not varDespesasFunc.HasValue Then
					SetColumnValue(Columns.DespesasFunc, 0)
				End If
			End Set
		End Property
		<XmlAttribute("VencPsicologo")> _
		Public Property VencPsicologo As Double
			Get
				' VencPsicologo, SegSocialPsicologo and SeguroPsicologo each fall back to 0.0 on
				' their own. A caller summing them with SegSocialPsicologo NULL gets 800 + 0.0 +
				' 12.5 = 812.5, with no sign that one part was missing.
				Dim varVencPsicologo As Double? = GetColumnValue(Of Double?)(Columns.VencPsicologo)
				
				If Not varVencPsicologo Is Nothing then
				Return varVencPsicologo
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.VencPsicologo, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property VencPsicologoHasValue As Boolean
			Get
				Dim varVencPsicologo As Double? = GetColumnValue(Of Double?)(Columns.VencPsicologo)
				If varVencPsicologo.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varVencPsicologo As Double? = GetColumnValue(Of Double?)(Columns.VencPsicologo)
				If Not Value Then
					SetColumnValue(Columns.VencPsicologo, Nothing)
				ElseIf Value And Not varVencPsicologo.HasValue Then
					SetColumnValue(Columns.VencPsicologo, 0)
				End If
			End Set
		End Property
		<XmlAttribute("SegSocialPsicologo")> _
		Public Property SegSocialPsicologo As Double
			Get
				Dim varSegSocialPsicologo As Double? = GetColumnValue(Of Double?)(Columns.SegSocialPsicologo)
				
				If Not varSegSocialPsicologo Is Nothing then
				Return varSegSocialPsicologo
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.SegSocialPsicologo, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property SegSocialPsicologoHasValue As Boolean
			Get
				Dim varSegSocialPsicologo As Double? = GetColumnValue(Of Double?)(Columns.SegSocialPsicologo)
				If varSegSocialPsicologo.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varSegSocialPsicologo As Double? = GetColumnValue(Of Double?)(Columns.SegSocialPsicologo)
				If Not Value Then
					SetColumnValue(Columns.SegSocialPsicologo, Nothing)
				ElseIf Value And Not varSegSocialPsicologo.HasValue Then
					SetColumnValue(Columns.SegSocialPsicologo, 0)
				End If
			End Set
		End Property
		<XmlAttribute("SeguroPsicologo")> _
		Public Property SeguroPsicologo As Double
			Get
				Dim varSeguroPsicologo As Double? = GetColumnValue(Of Double?)(Columns.SeguroPsicologo)
				
				If Not varSeguroPsicologo Is Nothing then
				Return varSeguroPsicologo
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.SeguroPsicologo, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property SeguroPsicologoHasValue As Boolean
			Get
				Dim varSeguroPsicologo As Double? = GetColumnValue(Of Double?)(Columns.SeguroPsicologo)
				If varSeguroPsicologo.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varSeguroPsicologo As Double? = GetColumnValue(Of Double?)(Columns.SeguroPsicologo)
				If Not Value Then
					SetColumnValue(Columns.SeguroPsicologo, Nothing)
				ElseIf Value And Not varSeguroPsicologo.HasValue Then
					SetColumnValue(Columns.SeguroPsicologo, 0)
				End If
			End Set
		End Property
		<XmlAttribute("CantinaPropria")> _
		Public Property CantinaPropria As Boolean
			Get
				' NULL reads as False, the same as an explicit False. Use CantinaPropriaHasValue
				' to tell them apart.
				Dim varCantinaPropria As Boolean? = GetColumnValue(Of Boolean?)(Columns.CantinaPropria)
				
				If Not varCantinaPropria Is Nothing then
				Return varCantinaPropria
Else
Return False
				End If
			End Get
			Set(value As Boolean)
				' Always stores True or False. NULL can be written back only through
				' CantinaPropriaHasValue = False.
				SetColumnValue(Columns.CantinaPropria, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property CantinaPropriaHasValue As Boolean
			Get
				Dim varCantinaPropria As Boolean? = GetColumnValue(Of Boolean?)(Columns.CantinaPropria)
				If varCantinaPropria.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varCantinaPropria As Boolean? = GetColumnValue(Of Boolean?)(Columns.CantinaPropria)
				If Not Value Then
					SetColumnValue(Columns.CantinaPropria, Nothing)
				ElseIf Value And Not varCantinaPropria.HasValue Then
					' Turning the flag on over NULL stores False, so the flag reads True while the
					' property still reads False.
					SetColumnValue(Columns.CantinaPropria, false)
				End If
			End Set
		End Property
		<XmlAttribute("VencCantina")> _
		Public Property VencCantina As Double
			Get
				' The getters of VencCantina, SegSocialCantina and SeguroCantina never consult
				' CantinaPropria or NaoTemCantina. They return the stored amounts whatever those
				' two flags read.
				Dim varVencCantina As Double? = GetColumnValue(Of Double?)(Columns.VencCantina)
				
				If Not varVencCantina Is Nothing then
				Return varVencCantina
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.VencCantina, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property VencCantinaHasValue As Boolean
			Get
				Dim varVencCantina As Double? = GetColumnValue(Of Double?)(Columns.VencCantina)
				If varVencCantina.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varVencCantina As Double? = GetColumnValue(Of Double?)(Columns.VencCantina)
				If Not Value Then
					SetColumnValue(Columns.VencCantina, Nothing)
				ElseIf Value And Not varVencCantina.HasValue Then
					SetColumnValue(Columns.VencCantina, 0)
				End If
			End Set
		End Property
		<XmlAttribute("SegSocialCantina")> _
		Public Property SegSocialCantina As Double
			Get
				Dim varSegSocialCantina As Double? = GetColumnValue(Of Double?)(Columns.SegSocialCantina)
				
				If Not varSegSocialCantina Is Nothing then
				Return varSegSocialCantina
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.SegSocialCantina, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property SegSocialCantinaHasValue As Boolean
			Get
				Dim varSegSocialCantina As Double? = GetColumnValue(Of Double?)(Columns.SegSocialCantina)
				If varSegSocialCantina.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varSegSocialCantina As Double? = GetColumnValue(Of Double?)(Columns.SegSocialCantina)
				If Not Value Then
					SetColumnValue(Columns.SegSocialCantina, Nothing)
				ElseIf Value And Not varSegSocialCantina.HasValue Then
					SetColumnValue(Columns.SegSocialCantina, 0)
				End If
			End Set
		End Property
		<XmlAttribute("SeguroCantina")> _
		Public Property SeguroCantina As Double
			Get
				Dim varSeguroCantina As Double? = GetColumnValue(Of Double?)(Columns.SeguroCantina)
				
				If Not varSeguroCantina Is Nothing then
				Return varSeguroCantina
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.SeguroCantina, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property SeguroCantinaHasValue As Boolean
			Get
				Dim varSeguroCantina As Double? = GetColumnValue(Of Double?)(Columns.SeguroCantina)
				If varSeguroCantina.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varSeguroCantina As Double? = GetColumnValue(Of Double?)(Columns.SeguroCantina)
				If Not Value Then
					SetColumnValue(Columns.SeguroCantina, Nothing)
				ElseIf Value And Not varSeguroCantina.HasValue Then
					SetColumnValue(Columns.SeguroCantina, 0)
				End If
			End Set
		End Property
		''' <summary>
		''' NULL reads as 0.0, so a meal price of zero and an unset price look the same here.
		''' </summary>
		<XmlAttribute("PrecoRefeicao")> _
		Public Property PrecoRefeicao As Double
			Get
				Dim varPrecoRefeicao As Double? = GetColumnValue(Of Double?)(Columns.PrecoRefeicao)
				
				If Not varPrecoRefeicao Is Nothing then
				Return varPrecoRefeicao
Else
Return 0
				End If
			End Get
			Set(value As Double)
				' Writing 0.0 here reads back through PrecoRefeicao exactly like NULL does, but
				' PrecoRefeicaoHasValue reads True afterwards.
				SetColumnValue(Columns.PrecoRefeicao, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property PrecoRefeicaoHasValue As Boolean
			Get
				Dim varPrecoRefeicao As Double? = GetColumnValue(Of Double?)(Columns.PrecoRefeicao)
				If varPrecoRefeicao.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varPrecoRefeicao As Double? = GetColumnValue(Of Double?)(Columns.PrecoRefeicao)
				If Not Value Then
					SetColumnValue(Columns.PrecoRefeicao, Nothing)
				ElseIf Value And Not varPrecoRefeicao.HasValue Then
					SetColumnValue(Columns.PrecoRefeicao, 0)
				End If
			End Set
		End Property
		''' <summary>
		''' A NULL count reads as 0, so any per-pupil figure derived from it needs a zero check
		''' first.
		''' </summary>
		<XmlAttribute("NumeroAlunos")> _
		Public Property NumeroAlunos As Integer
			Get
				Dim varNumeroAlunos As Integer? = GetColumnValue(Of Integer?)(Columns.NumeroAlunos)
				
				If Not varNumeroAlunos Is Nothing then
				Return varNumeroAlunos
Else
Return 0
				End If
			End Get
			Set(value As Integer)
				' Accepts any Integer, including negative counts. Nothing here checks the range.
				SetColumnValue(Columns.NumeroAlunos, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property NumeroAlunosHasValue As Boolean
			Get
				Dim varNumeroAlunos As Integer? = GetColumnValue(Of Integer?)(Columns.NumeroAlunos)
				If varNumeroAlunos.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				' Over NULL, setting True stores a count of 0, which is exactly the zero-divisor
				' case the property's summary warns about.
				Dim varNumeroAlunos As Integer? = GetColumnValue(Of Integer?)(Columns.NumeroAlunos)
				If Not Value Then
					SetColumnValue(Columns.NumeroAlunos, Nothing)
				ElseIf Value And Not varNumeroAlunos.HasValue Then
					SetColumnValue(Columns.NumeroAlunos, 0)
				End If
			End Set
		End Property
		<XmlAttribute("ValorGlobal")> _
		Public Property ValorGlobal As Double
			Get
				' ValorGlobal, ValorContrato, ValorPago and ValorAditamento are read one at a
				' time. With ValorContrato at 10000 and ValorAditamento NULL, the two properties
				' give 10000 and 0.0, and any total of them is left to the caller.
				Dim varValorGlobal As Double? = GetColumnValue(Of Double?)(Columns.ValorGlobal)
				
				If Not varValorGlobal Is Nothing then
				Return varValorGlobal
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.ValorGlobal, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property ValorGlobalHasValue As Boolean
			Get
				Dim varValorGlobal As Double? = GetColumnValue(Of Double?)(Columns.ValorGlobal)
				If varValorGlobal.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varValorGlobal As Double? = GetColumnValue(Of Double?)(Columns.ValorGlobal)
				If Not Value Then
					SetColumnValue(Columns.ValorGlobal, Nothing)
				ElseIf Value And Not varValorGlobal.HasValue Then
					SetColumnValue(Columns.ValorGlobal, 0)
				End If
			End Set
		End Property
		<XmlAttribute("ValorContrato")> _
		Public Property ValorContrato As Double
			Get
				Dim varValorContrato As Double? = GetColumnValue(Of Double?)(Columns.ValorContrato)
				
				If Not varValorContrato Is Nothing then
				Return varValorContrato
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.ValorContrato, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property ValorContratoHasValue As Boolean
			Get
				Dim varValorContrato As Double? = GetColumnValue(Of Double?)(Columns.ValorContrato)
				If varValorContrato.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varValorContrato As Double? = GetColumnValue(Of Double?)(Columns.ValorContrato)
				If Not Value Then
					SetColumnValue(Columns.ValorContrato, Nothing)
				ElseIf Value And Not varValorContrato.HasValue Then
					SetColumnValue(Columns.ValorContrato, 0)
				End If
			End Set
		End Property
		<XmlAttribute("ValorPago")> _
		Public Property ValorPago As Double
			Get
				Dim varValorPago As Double? = GetColumnValue(Of Double?)(Columns.ValorPago)
				
				If Not varValorPago Is Nothing then
				Return varValorPago
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.ValorPago, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property ValorPagoHasValue As Boolean
			Get
				Dim varValorPago As Double? = GetColumnValue(Of Double?)(Columns.ValorPago)
				If varValorPago.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				' Clearing ValorPago with False stores NULL. That NULL then reads as 0.0, the same
				' as a stored 0.0.
				Dim varValorPago As Double? = GetColumnValue(Of Double?)(Columns.ValorPago)
				If Not Value Then
					SetColumnValue(Columns.ValorPago, Nothing)
				ElseIf Value And Not varValorPago.HasValue Then
					SetColumnValue(Columns.ValorPago, 0)
				End If
			End Set
		End Property
		<XmlAttribute("ValorAditamento")> _
		Public Property ValorAditamento As Double
			Get
				Dim varValorAditamento As Double? = GetColumnValue(Of Double?)(Columns.ValorAditamento)
				
				If Not varValorAditamento Is Nothing then
				Return varValorAditamento
Else
Return 0
				End If
			End Get
			Set(value As Double)
				SetColumnValue(Columns.ValorAditamento, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property ValorAditamentoHasValue As Boolean
			Get
				Dim varValorAditamento As Double? = GetColumnValue(Of Double?)(Columns.ValorAditamento)
				If varValorAditamento.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varValorAditamento As Double? = GetColumnValue(Of Double?)(Columns.ValorAditamento)
				If Not Value Then
					SetColumnValue(Columns.ValorAditamento, Nothing)
				ElseIf Value And Not varValorAditamento.HasValue Then
					SetColumnValue(Columns.ValorAditamento, 0)
				End If
			End Set
		End Property
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn As Date
			Get
				' NULL reads as 1 January 1900, not Date.MinValue. A caller testing for MinValue
				' to spot a missing date will not find one.
				Dim varCreatedOn As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
				
				If Not varCreatedOn Is Nothing then
				Return varCreatedOn
Else
Return #1/1/1900#
				End If
			End Get
			Set(value As Date)
				' Always writes a Date. Insert and Update pass their CreatedOn argument straight
				' through this setter.
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property CreatedOnHasValue As Boolean
			Get
				Dim varCreatedOn As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
				If varCreatedOn.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varCreatedOn As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
				If Not Value Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf Value And Not varCreatedOn.HasValue Then
					' Turning the flag on over NULL stores the 1900 date itself, so the row then
					' holds a real value rather than a missing one.
					SetColumnValue(Columns.CreatedOn, #1/1/1900#)
				End If
			End Set
		End Property
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy As String
			Get
				' No default here: a NULL CreatedBy comes back as Nothing, not an empty string,
				' and there is no HasValue companion.
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(ByVal value As String)
				' A Nothing value is passed on as is, the same way the HasValue setters clear a
				' column. Insert or Update called with varCreatedBy = Nothing therefore leaves
				' CreatedBy NULL.
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn As Date
			Get
				' Same 1900 fallback as CreatedOn.
				Dim varModifiedOn As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
				
				If Not varModifiedOn Is Nothing then
				Return varModifiedOn
Else
Return #1/1/1900#
				End If
			End Get
			Set(value As Date)
				' Like CreatedOn, this setter writes any Date it is given. It makes no check that
				' the date falls on or after CreatedOn.
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue As Boolean
			Get
				Dim varModifiedOn As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
				If varModifiedOn.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varModifiedOn As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
				If Not Value Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf Value And Not varModifiedOn.HasValue Then
					' Like CreatedOnHasValue, turning the flag on over NULL stores the 1900 date
					' itself, which ModifiedOnHasValue then reports as a real value.
					SetColumnValue(Columns.ModifiedOn, #1/1/1900#)
				End If
			End Set
		End Property
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy As String
			Get
				' Like CreatedBy, a NULL comes back as Nothing.
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(ByVal value As String)
				' Nothing is passed through as it is for CreatedBy. ModifiedBy is therefore the
				' other column that Insert and Update can leave NULL.
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property
		''' <summary>
		''' NULL reads as False, the same as an explicit False.
		''' </summary>
		<XmlAttribute("NaoTemCantina")> _
		Public Property NaoTemCantina As Boolean
			Get
				Dim varNaoTemCantina As Boolean? = GetColumnValue(Of Boolean?)(Columns.NaoTemCantina)
				
				If Not varNaoTemCantina Is Nothing then
				Return varNaoTemCantina
Else
Return False
				End If
			End Get
			Set(value As Boolean)
				' Always stores True or False. Insert and Update pass varNaoTemCantina through
				' here, so rows they write never leave this column NULL.
				SetColumnValue(Columns.NaoTemCantina, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property NaoTemCantinaHasValue As Boolean
			Get
				Dim varNaoTemCantina As Boolean? = GetColumnValue(Of Boolean?)(Columns.NaoTemCantina)
				If varNaoTemCantina.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varNaoTemCantina As Boolean? = GetColumnValue(Of Boolean?)(Columns.NaoTemCantina)
				If Not Value Then
					SetColumnValue(Columns.NaoTemCantina, Nothing)
				ElseIf Value And Not varNaoTemCantina.HasValue Then
					' As in CantinaPropriaHasValue, turning the flag on over NULL stores False.
					' NaoTemCantina reads False both before and after.
					SetColumnValue(Columns.NaoTemCantina, false)
				End If
			End Set
		End Property
		''' <summary>
		''' NULL reads as 0, so an unset meal count adds nothing to a total built from these
		''' properties.
		''' </summary>
		<XmlAttribute("TotalRefeicoesEscalaoA")> _
		Public Property TotalRefeicoesEscalaoA As Integer
			Get
				Dim varTotalRefeicoesEscalaoA As Integer? = GetColumnValue(Of Integer?)(Columns.TotalRefeicoesEscalaoA)
				
				If Not varTotalRefeicoesEscalaoA Is Nothing then
				Return varTotalRefeicoesEscalaoA
Else
Return 0
				End If
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.TotalRefeicoesEscalaoA, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property TotalRefeicoesEscalaoAHasValue As Boolean
			Get
				Dim varTotalRefeicoesEscalaoA As Integer? = GetColumnValue(Of Integer?)(Columns.TotalRefeicoesEscalaoA)
				If varTotalRefeicoesEscalaoA.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varTotalRefeicoesEscalaoA As Integer? = GetColumnValue(Of Integer?)(Columns.TotalRefeicoesEscalaoA)
				If Not Value Then
					SetColumnValue(Columns.TotalRefeicoesEscalaoA, Nothing)
				ElseIf Value And Not varTotalRefeicoesEscalaoA.HasValue Then
					' Over NULL, setting True stores 0; over a stored 340 it keeps 340.
					SetColumnValue(Columns.TotalRefeicoesEscalaoA, 0)
				End If
			End Set
		End Property
		<XmlAttribute("TotalRefeicoesEscalaoB")> _
		Public Property TotalRefeicoesEscalaoB As Integer
			Get
				Dim varTotalRefeicoesEscalaoB As Integer? = GetColumnValue(Of Integer?)(Columns.TotalRefeicoesEscalaoB)
				
				If Not varTotalRefeicoesEscalaoB Is Nothing then
				Return varTotalRefeicoesEscalaoB
Else
Return 0
				End If
			End Get
			Set(value As Integer)
				' A and B are separate columns. Setting TotalRefeicoesEscalaoB never changes
				' TotalRefeicoesEscalaoA, and no combined total is kept in the row.
				SetColumnValue(Columns.TotalRefeicoesEscalaoB, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property TotalRefeicoesEscalaoBHasValue As Boolean
			Get
				Dim varTotalRefeicoesEscalaoB As Integer? = GetColumnValue(Of Integer?)(Columns.TotalRefeicoesEscalaoB)
				If varTotalRefeicoesEscalaoB.HasValue  Then
				Return True
				Else
				Return False
				End If
			End Get
			Set (Value as Boolean)
				Dim varTotalRefeicoesEscalaoB As Integer? = GetColumnValue(Of Integer?)(Columns.TotalRefeicoesEscalaoB)
				If Not Value Then
					SetColumnValue(Columns.TotalRefeicoesEscalaoB, Nothing)
				ElseIf Value And Not varTotalRefeicoesEscalaoB.HasValue Then
					SetColumnValue(Columns.TotalRefeicoesEscalaoB, 0)
				End If
			End Set
		End Property
		#End Region
		
		
		#Region "Custom Methods"
		
		
		#End Region
		
		#Region "Shared Methods"
		
		
		''' <summary>
		''' Creates and saves a new row in one call. Every column is assigned, so none is written as
		''' NULL: a value the caller lacks is stored as 0, False or whatever date is passed. The
		''' primary key is not a parameter because the database assigns it.
		''' </summary>
		Public Shared Sub Insert(varFk_Escola As Integer,varAnoCivil As Integer,varVencimentosAnual As Double,varVencimentosMes As Double,varSubRefeicaoAnual As Double,varSubRefeicaoMes As Double,varSegurancaSocial As Double,varCGASetDez As Double,varCGAJanAgo As Double,varSeguros As Double,varDespesasFunc As Double,varVencPsicologo As Double,varSegSocialPsicologo As Double,varSeguroPsicologo As Double,varCantinaPropria As Boolean,varVencCantina As Double,varSegSocialCantina As Double,varSeguroCantina As Double,varPrecoRefeicao As Double,varNumeroAlunos As Integer,varValorGlobal As Double,varValorContrato As Double,varValorPago As Double,varValorAditamento As Double,varCreatedOn As Date,varCreatedBy As String,varModifiedOn As Date,varModifiedBy As String,varNaoTemCantina As Boolean,varTotalRefeicoesEscalaoA As Integer,varTotalRefeicoesEscalaoB As Integer)
			' New() applies the class defaults and marks the record new, so Save below inserts.
			Dim item As MapaApuramentoMISI = New MapaApuramentoMISI()
			
			' Each typed setter stores a value for a value-type argument, and nothing reads a
			' column before Save. The order of these assignments therefore does not matter.
			item.Fk_Escola = varFk_Escola
			
			item.AnoCivil = varAnoCivil
			
			item.VencimentosAnual = varVencimentosAnual
			
			item.VencimentosMes = varVencimentosMes
			
			item.SubRefeicaoAnual = varSubRefeicaoAnual
			
			item.SubRefeicaoMes = varSubRefeicaoMes
			
			item.SegurancaSocial = varSegurancaSocial
			
			item.CGASetDez = varCGASetDez
			
			item.CGAJanAgo = varCGAJanAgo
			
			item.Seguros = varSeguros
			
			item.DespesasFunc = varDespesasFunc
			
			item.VencPsicologo = varVencPsicologo
			
			item.SegSocialPsicologo = varSegSocialPsicologo
			
			item.SeguroPsicologo = varSeguroPsicologo
			
			' CantinaPropria and NaoTemCantina arrive as two separate Boolean arguments, so True
			' for both is stored as given.
			item.CantinaPropria = varCantinaPropria
			
			item.VencCantina = varVencCantina
			
			item.SegSocialCantina = varSegSocialCantina
			
			item.SeguroCantina = varSeguroCantina
			
			item.PrecoRefeicao = varPrecoRefeicao
			
			item.NumeroAlunos = varNumeroAlunos
			
			item.ValorGlobal = varValorGlobal
			
			item.ValorContrato = varValorContrato
			
			item.ValorPago = varValorPago
			
			item.ValorAditamento = varValorAditamento
			
			' The Date arguments are assigned as given, Date.MinValue included. The lines in this
			' method make no date checks of their own.
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
			item.NaoTemCantina = varNaoTemCantina
			
			item.TotalRefeicoesEscalaoA = varTotalRefeicoesEscalaoA
			
			' Until the Save below runs, every value exists only in this in-memory record, and no
			' row has been written yet.
			item.TotalRefeicoesEscalaoB = varTotalRefeicoesEscalaoB
			
		' Outside a web request there is no HttpContext, so the user name comes from the thread
		' principal instead. Either way the current user's name is what Save receives.
		If System.Web.HttpContext.Current IsNot Nothing Then
			item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			' Thread.CurrentPrincipal belongs to the calling thread, so a background job saves
			' under whatever identity that thread carries.
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
		End Sub
		
		''' <summary>
		''' Overwrites the row whose key is varPk_MapaApuramentoMISI without reading it first. Every
		''' column is assigned from a parameter. To change one field, the caller must still pass the
		''' current value of every other one, including CreatedOn and CreatedBy, or those are
		''' replaced too.
		''' </summary>
		Public Shared Sub Update(varPk_MapaApuramentoMISI As Integer,varFk_Escola As Integer,varAnoCivil As Integer,varVencimentosAnual As Double,varVencimentosMes As Double,varSubRefeicaoAnual As Double,varSubRefeicaoMes As Double,varSegurancaSocial As Double,varCGASetDez As Double,varCGAJanAgo As Double,varSeguros As Double,varDespesasFunc As Double,varVencPsicologo As Double,varSegSocialPsicologo As Double,varSeguroPsicologo As Double,varCantinaPropria As Boolean,varVencCantina As Double,varSegSocialCantina As Double,varSeguroCantina As Double,varPrecoRefeicao As Double,varNumeroAlunos As Integer,varValorGlobal As Double,varValorContrato As Double,varValorPago As Double,varValorAditamento As Double,varCreatedOn As Date,varCreatedBy As String,varModifiedOn As Date,varModifiedBy As String,varNaoTemCantina As Boolean,varTotalRefeicoesEscalaoA As Integer,varTotalRefeicoesEscalaoB As Integer)
			' A fresh instance, not loaded from the table. New() marks it new, and IsNew = false
			' below reverses that so Save updates instead of inserting.
			Dim item As MapaApuramentoMISI = New MapaApuramentoMISI()
			
				' The key picks the row that Save updates, so it must be set before Save.
				item.Pk_MapaApuramentoMISI = varPk_MapaApuramentoMISI
			
				' Values come only from the parameters, never from the stored row. Passing 0.0 for
				' varVencimentosAnual replaces a stored 1250.75 with 0.0.
				item.Fk_Escola = varFk_Escola
			
				item.AnoCivil = varAnoCivil
			
				item.VencimentosAnual = varVencimentosAnual
			
				item.VencimentosMes = varVencimentosMes
			
				item.SubRefeicaoAnual = varSubRefeicaoAnual
			
				item.SubRefeicaoMes = varSubRefeicaoMes
			
				item.SegurancaSocial = varSegurancaSocial
			
				item.CGASetDez = varCGASetDez
			
				item.CGAJanAgo = varCGAJanAgo
			
				item.Seguros = varSeguros
			
				item.DespesasFunc = varDespesasFunc
			
				item.VencPsicologo = varVencPsicologo
			
				item.SegSocialPsicologo = varSegSocialPsicologo
			
				item.SeguroPsicologo = varSeguroPsicologo
			
				item.CantinaPropria = varCantinaPropria
			
				item.VencCantina = varVencCantina
			
				item.SegSocialCantina = varSegSocialCantina
			
				item.SeguroCantina = varSeguroCantina
			
				item.PrecoRefeicao = varPrecoRefeicao
			
				item.NumeroAlunos = varNumeroAlunos
			
				item.ValorGlobal = varValorGlobal
			
				item.ValorContrato = varValorContrato
			
				item.ValorPago = varValorPago
			
				item.ValorAditamento = varValorAditamento
			
				' To keep the original creation data, read the row first, for example with New
				' MapaApuramentoMISI(key), and pass its CreatedOn and CreatedBy back in.
				item.CreatedOn = varCreatedOn
			
				item.CreatedBy = varCreatedBy
			
				item.ModifiedOn = varModifiedOn
			
				item.ModifiedBy = varModifiedBy
			
				item.NaoTemCantina = varNaoTemCantina
			
				item.TotalRefeicoesEscalaoA = varTotalRefeicoesEscalaoA
			
				' Nothing in this method checks that a row with varPk_MapaApuramentoMISI exists
				' before Save is called.
				item.TotalRefeicoesEscalaoB = varTotalRefeicoesEscalaoB
			
			' Must run before Save; without it the record is still flagged new from the
			' constructor and Save would treat it as an insert.
			item.IsNew = false
			If System.Web.HttpContext.Current IsNot Nothing Then
				' Same choice of user name as in Insert: the web request's user when there is an
				' HttpContext, the thread principal otherwise.
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		#End Region
		
		#Region "Typed Columns"
		
		Public Shared ReadOnly Property Pk_MapaApuramentoMISIColumn() As TableSchema.TableColumn
			Get
				' Positional lookup: index 0 is the first column added in GetTableSchema. Every
				' typed column property reads Schema.Columns by position, so these indexes and the
				' order of the Add calls must always change together. Adding a column anywhere but
				' at the end shifts every index after it.
				Return Schema.Columns(0)
			End Get
		End Property
		
		''' <summary>
		''' Returns the schema's TableColumn object rather than a row value, for code that needs the
		''' column definition itself. The current record's value is read through Fk_Escola.
		''' </summary>
		Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property AnoCivilColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property VencimentosAnualColumn() As TableSchema.TableColumn
			Get
				' Index 3 is VencimentosAnual because it is the fourth Add call, after
				' PK_MapaApuramentoMISI (0), FK_Escola (1) and AnoCivil (2).
				Return Schema.Columns(3)
			End Get
		End Property
		
		Public Shared ReadOnly Property VencimentosMesColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		Public Shared ReadOnly Property SubRefeicaoAnualColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		Public Shared ReadOnly Property SubRefeicaoMesColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property
		
		Public Shared ReadOnly Property SegurancaSocialColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property
		
		Public Shared ReadOnly Property CGASetDezColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property
		
		Public Shared ReadOnly Property CGAJanAgoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(9)
			End Get
		End Property
		
		Public Shared ReadOnly Property SegurosColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(10)
			End Get
		End Property
		
		Public Shared ReadOnly Property DespesasFuncColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(11)
			End Get
		End Property
		
		Public Shared ReadOnly Property VencPsicologoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(12)
			End Get
		End Property
		
		Public Shared ReadOnly Property SegSocialPsicologoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(13)
			End Get
		End Property
		
		Public Shared ReadOnly Property SeguroPsicologoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(14)
			End Get
		End Property
		
		Public Shared ReadOnly Property CantinaPropriaColumn() As TableSchema.TableColumn
			Get
				' Index 15, the first Boolean column, following the twelve Double amounts at
				' indexes 3 to 14.
				Return Schema.Columns(15)
			End Get
		End Property
		
		Public Shared ReadOnly Property VencCantinaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(16)
			End Get
		End Property
		
		Public Shared ReadOnly Property SegSocialCantinaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(17)
			End Get
		End Property
		
		Public Shared ReadOnly Property SeguroCantinaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(18)
			End Get
		End Property
		
		Public Shared ReadOnly Property PrecoRefeicaoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(19)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumeroAlunosColumn() As TableSchema.TableColumn
			Get
				' Index 20, the Int32 NumeroAlunos column between the Double amounts at indexes 19
				' and 21.
				Return Schema.Columns(20)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValorGlobalColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(21)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValorContratoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(22)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValorPagoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(23)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValorAditamentoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(24)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				' Index 25 begins the four audit columns, which run from CreatedOn at 25 through
				' ModifiedBy at 28.
				Return Schema.Columns(25)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				' Index 26. This TableColumn carries the 50-character AnsiString settings declared
				' for CreatedBy.
				Return Schema.Columns(26)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(27)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(28)
			End Get
		End Property
		
		Public Shared ReadOnly Property NaoTemCantinaColumn() As TableSchema.TableColumn
			Get
				' Index 29 follows the audit columns, so NaoTemCantina sits apart from
				' CantinaPropria at index 15.
				Return Schema.Columns(29)
			End Get
		End Property
		
		Public Shared ReadOnly Property TotalRefeicoesEscalaoAColumn() As TableSchema.TableColumn
			Get
				' Index 30. TotalRefeicoesEscalaoA and TotalRefeicoesEscalaoB, at indexes 30 and
				' 31, are the two Int32 columns added last.
				Return Schema.Columns(30)
			End Get
		End Property
		
		Public Shared ReadOnly Property TotalRefeicoesEscalaoBColumn() As TableSchema.TableColumn
			Get
				' Index 31 is the last. The schema holds 32 columns, so a new column must be
				' appended after TotalRefeicoesEscalaoB and read at index 32 to keep the existing
				' indexes valid.
				Return Schema.Columns(31)
			End Get
		End Property
		
		#End Region
	
		#Region "Columns Struct"
		''' <summary>
		''' Each string here must match a ColumnName in GetTableSchema exactly. The getters, setters
		''' and LoadByParam callers address columns only through these names.
		''' </summary>
		Public Structure Columns
				''' <summary>
				''' A Visual Basic Structure must declare at least one instance member variable.
				''' This field exists only to meet that rule and carries no data.
				''' </summary>
				Dim x as Integer
			''' <summary>
			''' The column name is written "PK_" while the property and its XML attribute use "Pk_".
			''' Only this string is used to reach the column.
			''' </summary>
			Public Shared Pk_MapaApuramentoMISI As String = "PK_MapaApuramentoMISI"
			''' <summary>
			''' Here too the column is spelled FK_ while the property uses Fk_. This field holds the
			''' column spelling that lookups need.
			''' </summary>
			Public Shared Fk_Escola As String = "FK_Escola"
			Public Shared AnoCivil As String = "AnoCivil"
			''' <summary>
			''' From AnoCivil onward, each string equals its property name, so for these columns a
			''' property name also works as a LoadByParam argument.
			''' </summary>
			Public Shared VencimentosAnual As String = "VencimentosAnual"
			Public Shared VencimentosMes As String = "VencimentosMes"
			Public Shared SubRefeicaoAnual As String = "SubRefeicaoAnual"
			Public Shared SubRefeicaoMes As String = "SubRefeicaoMes"
			Public Shared SegurancaSocial As String = "SegurancaSocial"
			Public Shared CGASetDez As String = "CGASetDez"
			Public Shared CGAJanAgo As String = "CGAJanAgo"
			Public Shared Seguros As String = "Seguros"
			Public Shared DespesasFunc As String = "DespesasFunc"
			Public Shared VencPsicologo As String = "VencPsicologo"
			Public Shared SegSocialPsicologo As String = "SegSocialPsicologo"
			Public Shared SeguroPsicologo As String = "SeguroPsicologo"
			Public Shared CantinaPropria As String = "CantinaPropria"
			Public Shared VencCantina As String = "VencCantina"
			Public Shared SegSocialCantina As String = "SegSocialCantina"
			Public Shared SeguroCantina As String = "SeguroCantina"
			Public Shared PrecoRefeicao As String = "PrecoRefeicao"
			Public Shared NumeroAlunos As String = "NumeroAlunos"
			Public Shared ValorGlobal As String = "ValorGlobal"
			Public Shared ValorContrato As String = "ValorContrato"
			Public Shared ValorPago As String = "ValorPago"
			Public Shared ValorAditamento As String = "ValorAditamento"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
			Public Shared NaoTemCantina As String = "NaoTemCantina"
			Public Shared TotalRefeicoesEscalaoA As String = "TotalRefeicoesEscalaoA"
			''' <summary>
			''' The last field, matching the last Add in GetTableSchema. A new column needs a field
			''' here, an Add appended there, and a typed column property at index 32.
			''' </summary>
			Public Shared TotalRefeicoesEscalaoB As String = "TotalRefeicoesEscalaoB"
		End Structure
		#End Region
	
	End Class
End Namespace
