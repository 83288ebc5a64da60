' Maps the M_PeriodosFCT table to an ActiveRecord class, and adds an in-memory filter to a
' strongly typed collection of PlanificacaoCurso records. The table's schema is built once, in a
' shared method that every constructor reaches through SetSQLProps, and the Schema property calls
' it lazily. The schema is then registered with the "SubSonicProvider" data provider. Each typed
' property reads and writes through GetColumnValue and SetColumnValue, keyed by the column-name
' strings in the nested Columns structure. The shared Insert and Update methods fill a fresh
' record through those properties and save it under the current user's name.
Imports System
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DAL
	''' <summary>
	''' Strongly-typed collection for the PlanificacaoCurso class.
	''' </summary>
    <Serializable()> _
	Public Class PlanificacaoCursoCollection
        Inherits ActiveList(Of PlanificacaoCurso, PlanificacaoCursoCollection)

        Public Sub New()
        End Sub
        
        ''' <summary>
        ''' Removes, in place, every item that fails one of the collection's Equals conditions. For
        ''' example, take items A, B and C with a single condition Ordem = 2 where only B has Ordem
        ''' 2: i=2 removes C, i=1 keeps B and i=0 removes A, leaving only B.
        ''' </summary>
        Public Function Filter() As PlanificacaoCursoCollection
            ' The loop walks indexes from last to first, so removing item i shifts only items that
            ' have already been visited. A forward loop would skip the element after each removal.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As PlanificacaoCurso = Me(i)
                ' The conditions are tested in order, and an item is dropped at its first failing
                ' condition.
                For Each where As SubSonic.Where In wheres
                    Dim remove As Boolean = False
                    ' The condition's ColumnName is matched against a public instance property name by
                    ' reflection, ignoring case.
                    Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    ' Only readable properties are compared, so a condition on a write-only
                    ' property never removes anything.
                    If pi.CanRead Then
                        Dim val As Object = pi.GetValue(item, Nothing)
                        ' Only Equals comparisons can remove an item. Any other Comparison value
                        ' leaves remove False, so the item stays.
                        Select Case where.Comparison
                            Case SubSonic.Comparison.Equals
                                ' The property value's own Equals is used, so the types must match
                                ' exactly: a boxed Integer 2 against a Long 2 compares unequal,
                                ' and the item is removed.
                                If Not val.Equals(where.ParameterValue) Then
                                    remove = True
                                End If
                        End Select
                    End If
                    If remove Then
                        Me.Remove(item)
                        ' The item is already gone, so the inner loop stops. This keeps a second
                        ' failing condition from calling Remove on the same item again.
                        Exit For
                    End If
                Next
            Next
            ' Returns the same instance it just changed, not a copy, so every holder of this
            ' collection sees the shorter list.
            Return Me
        End Function
        
	End Class
	''' <summary>
	''' This is an ActiveRecord class which wraps the PeriodosFCT table.
	''' </summary>
	<Serializable()> _
	Public Class PeriodosFCT
		Inherits ActiveRecord(Of PeriodosFCT)
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' Builds a new, unsaved record with the class defaults applied. MarkNew makes the next
		''' Save insert a row.
		''' </summary>
		Public Sub New()
			Me.SetSQLProps()
			Me.InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' When useDatabaseDefaults is True, ForceDefaults runs instead of SetDefaults. When it is
		''' False, neither runs, and the record is only marked new.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			Me.SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub
		
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub
		
		''' <summary>
		''' Applies defaults first, then overwrites them with the row whose primary key is keyID.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			Me.SetSQLProps()
			Me.InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads the row whose column columnName equals columnValue, after the defaults are
		''' applied.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			Me.SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName, columnValue)
		End Sub
		
		''' <summary>
		''' Every constructor calls this first, so the shared schema exists before defaults are set
		''' or a row is loaded.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		''' <summary>
		''' Builds the schema on first access when BaseSchema is still Nothing. Static callers such
		''' as CreateQuery and the column accessors therefore work without any instance having been
		''' created.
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
		''' The IsSchemaInitialized guard means the column list is built and registered once. Later
		''' calls return without doing anything.
		''' </summary>
		Private Shared Sub GetTableSchema()
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schema As New TableSchema.Table("M_PeriodosFCT", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				
				'set columns
				Dim colvarPk_PeriodosFCT As New TableSchema.TableColumn(schema)
				colvarPk_PeriodosFCT.ColumnName = "PK_PeriodosFCT"
				colvarPk_PeriodosFCT.DataType = DbType.Int32
				colvarPk_PeriodosFCT.MaxLength = 0
				' The key is auto-incremented, so Insert never sets it and the database assigns
				' it. Update supplies it to pick the row.
				colvarPk_PeriodosFCT.AutoIncrement = true
				colvarPk_PeriodosFCT.IsNullable = false
				colvarPk_PeriodosFCT.IsPrimaryKey = true
				colvarPk_PeriodosFCT.IsForeignKey = false
				colvarPk_PeriodosFCT.IsReadOnly = false
				
				schema.Columns.Add(colvarPk_PeriodosFCT)
				
				Dim colvarFk_Turma As New TableSchema.TableColumn(schema)
				colvarFk_Turma.ColumnName = "FK_Turma"
				colvarFk_Turma.DataType = DbType.Int32
				colvarFk_Turma.MaxLength = 0
				colvarFk_Turma.AutoIncrement = false
				colvarFk_Turma.IsNullable = false
				colvarFk_Turma.IsPrimaryKey = false
				colvarFk_Turma.IsForeignKey = false
				colvarFk_Turma.IsReadOnly = false
				
				schema.Columns.Add(colvarFk_Turma)
				
				Dim colvarNomePeriodo As New TableSchema.TableColumn(schema)
				colvarNomePeriodo.ColumnName = "NomePeriodo"
				colvarNomePeriodo.DataType = DbType.AnsiString
				' NomePeriodo is a non-nullable ANSI string of at most 255 characters, and the
				' audit "By" columns allow 250.
				colvarNomePeriodo.MaxLength = 255
				colvarNomePeriodo.AutoIncrement = false
				colvarNomePeriodo.IsNullable = false
				colvarNomePeriodo.IsPrimaryKey = false
				colvarNomePeriodo.IsForeignKey = false
				colvarNomePeriodo.IsReadOnly = false
				
				schema.Columns.Add(colvarNomePeriodo)
				
				Dim colvarInicio As New TableSchema.TableColumn(schema)
				colvarInicio.ColumnName = "Inicio"
				colvarInicio.DataType = DbType.DateTime
				colvarInicio.MaxLength = 0
				colvarInicio.AutoIncrement = false
				' Inicio, Termo and the four audit date columns are the nullable DateTime columns,
				' and each is paired with a HasValue property.
				colvarInicio.IsNullable = true
				colvarInicio.IsPrimaryKey = false
				colvarInicio.IsForeignKey = false
				colvarInicio.IsReadOnly = false
				
				schema.Columns.Add(colvarInicio)
				
				Dim colvarTermo As New TableSchema.TableColumn(schema)
				colvarTermo.ColumnName = "Termo"
				colvarTermo.DataType = DbType.DateTime
				colvarTermo.MaxLength = 0
				colvarTermo.AutoIncrement = false
				colvarTermo.IsNullable = true
				colvarTermo.IsPrimaryKey = false
				colvarTermo.IsForeignKey = false
				colvarTermo.IsReadOnly = false
				
				schema.Columns.Add(colvarTermo)
				
				Dim colvarOrdem As New TableSchema.TableColumn(schema)
				colvarOrdem.ColumnName = "Ordem"
				colvarOrdem.DataType = DbType.Int32
				colvarOrdem.MaxLength = 0
				colvarOrdem.AutoIncrement = false
				colvarOrdem.IsNullable = false
				colvarOrdem.IsPrimaryKey = false
				colvarOrdem.IsForeignKey = false
				colvarOrdem.IsReadOnly = false
				
				schema.Columns.Add(colvarOrdem)
				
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
				
				' Stores the finished table where the Schema property reads it.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_PeriodosFCT",schema)
			End If
		End Sub
		
		''' <summary>
		''' Reading Schema here builds the schema if needed, so a query can be created before any
		''' record exists.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		#End Region
		
		#Region "Props"
		
		''' <summary>
		''' Serialized as an XML attribute. The HasValue properties are excluded from XML with
		''' XmlIgnore.
		''' </summary>
		<XmlAttribute("Pk_PeriodosFCT")> _
		Public Property Pk_PeriodosFCT() As Integer
			Get
				' Columns.Pk_PeriodosFCT holds "PK_PeriodosFCT", the name the schema column was
				' given.
				Return GetColumnValue(Of Integer)(Columns.Pk_PeriodosFCT)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_PeriodosFCT, value)
			End Set
		End Property
		
		<XmlAttribute("Fk_Turma")> _
		Public Property Fk_Turma() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Fk_Turma)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Turma, value)
			End Set
		End Property
		
		<XmlAttribute("NomePeriodo")> _
		Public Property NomePeriodo() As String
			Get
				Return GetColumnValue(Of String)(Columns.NomePeriodo)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.NomePeriodo, value)
			End Set
		End Property
		
		<XmlAttribute("Inicio")> _
		Public Property Inicio() As DateTime
			Get
				' A database NULL is returned as midnight on 1 January 1900, so callers can't tell
				' NULL from that stored date without checking InicioHasValue.
				Dim temp as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Inicio)
				If temp Is Nothing Then
					return new DateTime(1900, 1,1)
				Else
					return temp.Value
			    End If
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.Inicio, value)
			End Set
		End Property
		
		''' <summary>
		''' Reports whether the column is NULL. Setting it False stores NULL. Setting it True stores
		''' midnight on 1 January 1900 only when the column is NULL, and leaves an existing date
		''' unchanged.
		''' </summary>
		<XmlIgnore()> _
		Public Property InicioHasValue() As Boolean
		    Get
				If GetColumnValue(Of Nullable(Of DateTime))(Columns.Inicio) Is Nothing Then
					Return False
				Else
					Return True
			    End If
			End Get
		    Set (ByVal value As Boolean)
				Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Inicio)
				If Not value Then
					SetColumnValue(Columns.Inicio, Nothing)
				Else If value And temp Is Nothing Then
					SetColumnValue(Columns.Inicio, New DateTime(1900, 1,1))
				End If
		    End Set
		 End Property 
		 
		
		<XmlAttribute("Termo")> _
		Public Property Termo() As DateTime
			Get
				' Same NULL-to-1900 mapping as Inicio. TermoHasValue is the only way to see or set
				' NULL.
				Dim temp as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Termo)
				If temp Is Nothing Then
					return new DateTime(1900, 1,1)
				Else
					return temp.Value
			    End If
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.Termo, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property TermoHasValue() As Boolean
		    Get
				If GetColumnValue(Of Nullable(Of DateTime))(Columns.Termo) Is Nothing Then
					Return False
				Else
					Return True
			    End If
			End Get
		    Set (ByVal value As Boolean)
				Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Termo)
				If Not value Then
					SetColumnValue(Columns.Termo, Nothing)
				Else If value And temp Is Nothing Then
					SetColumnValue(Columns.Termo, New DateTime(1900, 1,1))
				End If
		    End Set
		 End Property 
		 
		
		<XmlAttribute("Ordem")> _
		Public Property Ordem() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Ordem)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Ordem, value)
			End Set
		End Property
		
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As DateTime
			Get
				' The audit date columns follow the same pattern: the getter maps NULL to 1900,
				' and the paired HasValue property reads or writes NULL.
				Dim temp as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If temp Is Nothing Then
					return new DateTime(1900, 1,1)
				Else
					return temp.Value
			    End If
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean
		    Get
				If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
					Return False
				Else
					Return True
			    End If
			End Get
		    Set (ByVal value As Boolean)
				Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
				If Not value Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				Else If value And temp Is Nothing Then
					SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1,1))
				End If
		    End Set
		 End Property 
		 
		
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy() As String
			Get
				' String columns have no substitute value, so a NULL column comes back as Nothing.
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property
		
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn() As DateTime
			Get
				Dim temp as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				If temp Is Nothing Then
					return new DateTime(1900, 1,1)
				Else
					return temp.Value
			    End If
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean
		    Get
				If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
					Return False
				Else
					Return True
			    End If
			End Get
		    Set (ByVal value As Boolean)
				Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
				If Not value Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				Else If value And temp Is Nothing Then
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1,1))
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
		
		<XmlAttribute("DeletedOn")> _
		Public Property DeletedOn() As DateTime
			Get
				Dim temp as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
				If temp Is Nothing Then
					return new DateTime(1900, 1,1)
				Else
					return temp.Value
			    End If
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.DeletedOn, value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property DeletedOnHasValue() As Boolean
		    Get
				If GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn) Is Nothing Then
					Return False
				Else
					Return True
			    End If
			End Get
		    Set (ByVal value As Boolean)
				Dim temp As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
				If Not value Then
					SetColumnValue(Columns.DeletedOn, Nothing)
				Else If value And temp Is Nothing Then
					SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1,1))
				End If
		    End Set
		 End Property 
		 
		
		<XmlAttribute("DeletedBy")> _
		Public Property DeletedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.DeletedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.DeletedBy, value)
			End Set
		End Property
		
		#End Region
		
		
		#Region "Insert, Update, Delete, Load, and ExecuteScalar"
		
		''' <summary>
		''' Creates and saves a new row. The key is left for the database to assign.
		''' </summary>
		Public Shared Sub Insert(varFk_Turma As Integer,varNomePeriodo As String,varInicio As DateTime,varTermo As DateTime,varOrdem As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDeletedOn As DateTime,varDeletedBy As String)
			Dim item As New PeriodosFCT()
			
				item.Fk_Turma = varFk_Turma
				
				item.NomePeriodo = varNomePeriodo
				
				' Every date is assigned through its DateTime property, so the date columns are
				' stored non-NULL. Passing midnight on 1 January 1900 stores that date, not NULL.
				item.Inicio = varInicio
				
				item.Termo = varTermo
				
				item.Ordem = varOrdem
				
				item.CreatedOn = varCreatedOn
				
				item.CreatedBy = varCreatedBy
				
				item.ModifiedOn = varModifiedOn
				
				item.ModifiedBy = varModifiedBy
				
				item.DeletedOn = varDeletedOn
				
				item.DeletedBy = varDeletedBy
				
			' With no HTTP request in progress, the thread principal's identity name is passed to
			' Save. Otherwise the web user's identity name is used.
			If System.Web.HttpContext.Current Is Nothing Then
			    item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
			Else
			    item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			End If
		End Sub
		
	
		''' <summary>
		''' Overwrites every column of the row with key varPk_PeriodosFCT, without loading it first.
		''' Every value, including the audit columns, must be supplied.
		''' </summary>
		Public Shared Sub Update(varPk_PeriodosFCT As Integer,varFk_Turma As Integer,varNomePeriodo As String,varInicio As DateTime,varTermo As DateTime,varOrdem As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDeletedOn As DateTime,varDeletedBy As String)
			Dim item As New PeriodosFCT()
			
				item.Pk_PeriodosFCT = varPk_PeriodosFCT
				
				item.Fk_Turma = varFk_Turma
				
				item.NomePeriodo = varNomePeriodo
				
				item.Inicio = varInicio
				
				item.Termo = varTermo
				
				item.Ordem = varOrdem
				
				item.CreatedOn = varCreatedOn
				
				item.CreatedBy = varCreatedBy
				
				item.ModifiedOn = varModifiedOn
				
				item.ModifiedBy = varModifiedBy
				
				item.DeletedOn = varDeletedOn
				
				item.DeletedBy = varDeletedBy
				
			' Clearing IsNew makes Save update the existing row instead of inserting a new one.
			item.IsNew = False
			If System.Web.HttpContext.Current Is Nothing Then
			    item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
			Else
			    item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			End If
		End Sub
		#End Region
		
		#Region "Columns Struct"
		''' <summary>
		''' Each accessor returns the schema column at the position where GetTableSchema added it.
		''' </summary>
		Public Shared ReadOnly Property Pk_PeriodosFCTColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property NomePeriodoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property InicioColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		Public Shared ReadOnly Property TermoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		Public Shared ReadOnly Property OrdemColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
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
				Return Schema.Columns(9)
			End Get
		End Property
		
		Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(10)
			End Get
		End Property
		
		Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(11)
			End Get
		End Property
		
		#End Region
		
		#Region "Columns Struct"
		''' <summary>
		''' Holds the database column names used as keys by GetColumnValue and SetColumnValue. Each
		''' value must equal the ColumnName given in GetTableSchema.
		''' </summary>
		Public Structure Columns
            Dim x As Integer
			
			 Public Shared Pk_PeriodosFCT As String = "PK_PeriodosFCT"
			 Public Shared Fk_Turma As String = "FK_Turma"
			 Public Shared NomePeriodo As String = "NomePeriodo"
			 Public Shared Inicio As String = "Inicio"
			 Public Shared Termo As String = "Termo"
			 Public Shared Ordem As String = "Ordem"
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
