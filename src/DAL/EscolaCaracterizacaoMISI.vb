' Maps one row of the dbo table D_EscolaCaracterizacaoMISI to an ActiveRecord object with typed
' properties over fourteen columns. Every constructor first makes sure the shared column schema
' exists, building it once and registering it with the SubSonicProvider data provider. It then
' either starts a new record or loads an existing one by key or by a column value. Each property
' reads and writes through GetColumnValue and SetColumnValue using the names in the Columns
' structure, so those names must equal the schema's column names. Nullable number and date columns
' are exposed as plain values with a paired HasValue flag. The shared Insert and Update methods
' build a record from arguments and save it under the current user's name.
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace DAL

	''' <summary>
	''' Column values and the new-or-loaded state are held by the ActiveRecord base class; the
	''' members here only describe the table and forward reads and writes to it.
	''' </summary>
	<Serializable()> _
	Public Class EscolaCaracterizacaoMISI
		Inherits ActiveRecord(Of EscolaCaracterizacaoMISI)
#Region "Constructors"

		''' <summary>
		''' SetSQLProps runs first so the schema exists before defaults are applied, and MarkNew
		''' makes a later Save insert a row rather than update one.
		''' </summary>
		Public Sub New()
			Me.SetSQLProps()
			Me.InitSetDefaults()
            MarkNew()
		End Sub

		''' <summary>
		''' Same as the parameterless constructor except that defaults come from ForceDefaults, and
		''' only when useDatabaseDefaults is True; with False neither SetDefaults nor ForceDefaults
		''' runs.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			Me.SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
            MarkNew()
		End Sub

		''' <summary>
		''' Only calls SetDefaults; the useDatabaseDefaults constructor does not go through it.
		''' </summary>
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub

		''' <summary>
		''' Loads the row whose primary key equals keyID. Defaults are set first and then replaced
		''' by the loaded values, and MarkNew is not called, so the record keeps the state LoadByKey
		''' leaves.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			Me.SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub

		''' <summary>
		''' columnName is a database column name, such as a value from the Columns structure, and
		''' the record is loaded from the row matching columnName = columnValue.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			Me.SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName, columnValue)
		End Sub

#End Region

#Region "Schema and Query Accessor"

		''' <summary>
		''' Shared so the Schema property can call it without an instance; the one-time work happens
		''' in GetTableSchema.
		''' </summary>
		Protected Shared Sub SetSQLProps()
            GetTableSchema()
		End Sub

		''' <summary>
		''' Builds the schema on first access, so CreateQuery and the column accessors below work
		''' before any instance has been constructed.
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
		''' Builds the column list once per type, guarded by IsSchemaInitialized. The order of the
		''' Add calls fixes each column's index, primary key at 0 through ModifiedBy at 13, and the
		''' Column accessors further down read by those indexes, so inserting or reordering a column
		''' here shifts every later one.
		''' </summary>
		Private Shared Sub GetTableSchema()
			If Not IsSchemaInitialized Then
				'Schema declaration
                Dim schema As New TableSchema.Table("D_EscolaCaracterizacaoMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns

				Dim colvarPk_EscolaCaracterizacaoMISI As New TableSchema.TableColumn(schema)
				colvarPk_EscolaCaracterizacaoMISI.ColumnName = "PK_EscolaCaracterizacaoMISI"
				colvarPk_EscolaCaracterizacaoMISI.DataType = DbType.Int32
				colvarPk_EscolaCaracterizacaoMISI.MaxLength = 0
				' AutoIncrement with IsPrimaryKey marks this as a database-generated key, which is
				' why Insert never sets it while Update must.
				colvarPk_EscolaCaracterizacaoMISI.AutoIncrement = True
				colvarPk_EscolaCaracterizacaoMISI.IsNullable = False
				colvarPk_EscolaCaracterizacaoMISI.IsPrimaryKey = True
				colvarPk_EscolaCaracterizacaoMISI.IsForeignKey = False
				colvarPk_EscolaCaracterizacaoMISI.IsReadOnly = False
				schema.Columns.Add(colvarPk_EscolaCaracterizacaoMISI)

				Dim colvarFk_Escola As New TableSchema.TableColumn(schema)
				colvarFk_Escola.ColumnName = "FK_Escola"
				colvarFk_Escola.DataType = DbType.Int32
				colvarFk_Escola.MaxLength = 0
				colvarFk_Escola.AutoIncrement = False
				' Nullable, so the Integer property Fk_Escola cannot show null directly and
				' Fk_EscolaHasValue carries that state.
				colvarFk_Escola.IsNullable = True
				colvarFk_Escola.IsPrimaryKey = False
				colvarFk_Escola.IsForeignKey = False
				colvarFk_Escola.IsReadOnly = False
				schema.Columns.Add(colvarFk_Escola)

				Dim colvarTipoEntidade As New TableSchema.TableColumn(schema)
				colvarTipoEntidade.ColumnName = "TipoEntidade"
				colvarTipoEntidade.DataType = DbType.Int32
				colvarTipoEntidade.MaxLength = 0
				colvarTipoEntidade.AutoIncrement = False
				colvarTipoEntidade.IsNullable = True
				colvarTipoEntidade.IsPrimaryKey = False
				colvarTipoEntidade.IsForeignKey = False
				colvarTipoEntidade.IsReadOnly = False
				schema.Columns.Add(colvarTipoEntidade)

				Dim colvarDesignacaoEntidade As New TableSchema.TableColumn(schema)
				colvarDesignacaoEntidade.ColumnName = "DesignacaoEntidade"
				colvarDesignacaoEntidade.DataType = DbType.AnsiString
				' Non-Unicode text of up to 255 characters; the other text columns allow 50.
				colvarDesignacaoEntidade.MaxLength = 255
				colvarDesignacaoEntidade.AutoIncrement = False
				colvarDesignacaoEntidade.IsNullable = True
				colvarDesignacaoEntidade.IsPrimaryKey = False
				colvarDesignacaoEntidade.IsForeignKey = False
				colvarDesignacaoEntidade.IsReadOnly = False
				schema.Columns.Add(colvarDesignacaoEntidade)

                Dim colvarDataAutProvisoria As New TableSchema.TableColumn(schema)
                colvarDataAutProvisoria.ColumnName = "DataAutProvisoria"
                ' Nullable like every date column here; the matching property substitutes a fixed
                ' fallback date when the column is null.
                colvarDataAutProvisoria.DataType = DbType.DateTime
                colvarDataAutProvisoria.MaxLength = 0
                colvarDataAutProvisoria.AutoIncrement = False
                colvarDataAutProvisoria.IsNullable = True
                colvarDataAutProvisoria.IsPrimaryKey = False
                colvarDataAutProvisoria.IsForeignKey = False
                colvarDataAutProvisoria.IsReadOnly = False
                schema.Columns.Add(colvarDataAutProvisoria)

                Dim colvarAlvara As New TableSchema.TableColumn(schema)
                colvarAlvara.ColumnName = "Alvara"
                colvarAlvara.DataType = DbType.AnsiString
                colvarAlvara.MaxLength = 50
                colvarAlvara.AutoIncrement = False
                colvarAlvara.IsNullable = True
                colvarAlvara.IsPrimaryKey = False
                colvarAlvara.IsForeignKey = False
                colvarAlvara.IsReadOnly = False
                schema.Columns.Add(colvarAlvara)

                Dim colvarDataEmissaoAlvara As New TableSchema.TableColumn(schema)
                colvarDataEmissaoAlvara.ColumnName = "DataEmissaoAlvara"
                colvarDataEmissaoAlvara.DataType = DbType.DateTime
                colvarDataEmissaoAlvara.MaxLength = 0
                colvarDataEmissaoAlvara.AutoIncrement = False
                colvarDataEmissaoAlvara.IsNullable = True
                colvarDataEmissaoAlvara.IsPrimaryKey = False
                colvarDataEmissaoAlvara.IsForeignKey = False
                colvarDataEmissaoAlvara.IsReadOnly = False
                schema.Columns.Add(colvarDataEmissaoAlvara)

                Dim colvarAutorDefinitiva As New TableSchema.TableColumn(schema)
                colvarAutorDefinitiva.ColumnName = "AutorDefinitiva"
                colvarAutorDefinitiva.DataType = DbType.AnsiString
                colvarAutorDefinitiva.MaxLength = 50
                colvarAutorDefinitiva.AutoIncrement = False
                colvarAutorDefinitiva.IsNullable = True
                colvarAutorDefinitiva.IsPrimaryKey = False
                colvarAutorDefinitiva.IsForeignKey = False
                colvarAutorDefinitiva.IsReadOnly = False
                schema.Columns.Add(colvarAutorDefinitiva)

                Dim colvarDataEmissaoDefenitiva As New TableSchema.TableColumn(schema)
                colvarDataEmissaoDefenitiva.ColumnName = "DataEmissaoDefenitiva"
                colvarDataEmissaoDefenitiva.DataType = DbType.DateTime
                colvarDataEmissaoDefenitiva.MaxLength = 0
                colvarDataEmissaoDefenitiva.AutoIncrement = False
                colvarDataEmissaoDefenitiva.IsNullable = True
                colvarDataEmissaoDefenitiva.IsPrimaryKey = False
                colvarDataEmissaoDefenitiva.IsForeignKey = False
                colvarDataEmissaoDefenitiva.IsReadOnly = False
                schema.Columns.Add(colvarDataEmissaoDefenitiva)

				Dim colvarLotacaoTurmas As New TableSchema.TableColumn(schema)
				colvarLotacaoTurmas.ColumnName = "LotacaoTurmas"
				colvarLotacaoTurmas.DataType = DbType.Int32
				colvarLotacaoTurmas.MaxLength = 0
				colvarLotacaoTurmas.AutoIncrement = False
				colvarLotacaoTurmas.IsNullable = True
				colvarLotacaoTurmas.IsPrimaryKey = False
				colvarLotacaoTurmas.IsForeignKey = False
				colvarLotacaoTurmas.IsReadOnly = False
				schema.Columns.Add(colvarLotacaoTurmas)

				' The four audit columns are declared like any other nullable column, and Insert
				' and Update take explicit values for them.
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

                ' The Schema property tests BaseSchema for Nothing, so this assignment ends the
                ' lazy build; AddSchema registers the same object with the provider under the
                ' table name.
                BaseSchema = schema
                DataService.Providers("SubSonicProvider").AddSchema("D_EscolaCaracterizacaoMISI", schema)
			End If
		End Sub

		''' <summary>
		''' Returns a fresh Query on this table each call; reading Schema builds the schema first if
		''' needed.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
#End Region

#Region "Props"

		''' <summary>
		''' Plain Integer with no HasValue pair; Update sets it so that Save targets the existing
		''' row.
		''' </summary>
		<XmlAttribute("Pk_EscolaCaracterizacaoMISI")> _
		Public Property Pk_EscolaCaracterizacaoMISI() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_EscolaCaracterizacaoMISI)
			End Get

			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_EscolaCaracterizacaoMISI, value)
			End Set
		End Property

		<XmlAttribute("Fk_Escola")> _
		Public Property Fk_Escola() As Integer
			Get
                ' A null column yields Nothing, which as Integer is 0, so a stored 0 and a missing
                ' value read alike; check Fk_EscolaHasValue to tell them apart. The column is read
                ' twice, once for HasValue and once for Value.
                Return If((GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Escola)).HasValue, GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Escola).Value, Nothing)
			End Get

			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Escola, value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Fk_EscolaHasValue() As Boolean
			Get
				' Nothing converted to Boolean is False, so this returns True when the column
				' holds a value and False when it is null.
				Return If(GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Escola).HasValue, True, Nothing)
			End Get

			Set(ByVal value As Boolean)
				Dim tmp As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Escola)
                ' False clears the column to null. True writes 0 only when the column is null and
                ' otherwise keeps the current value: 7 stays 7, while null becomes 0.
                If Not value Then
                    SetColumnValue(Columns.Fk_Escola, Nothing)
                Else
                    ' value is already True in this branch, so the condition only tests that the
                    ' column is null.
                    If value And Not tmp.HasValue Then
                        SetColumnValue(Columns.Fk_Escola, 0)
                    End If
                End If
			End Set
		End Property

        <XmlAttribute("TipoEntidade")>
        Public Property TipoEntidade() As Integer
            Get
                ' Same null-to-0 rule as Fk_Escola; pair with TipoEntidadeHasValue.
                Return If((GetColumnValue(Of System.Nullable(Of Integer))(Columns.TipoEntidade)).HasValue, GetColumnValue(Of System.Nullable(Of Integer))(Columns.TipoEntidade).Value, Nothing)
            End Get

            Set(ByVal value As Integer)
                SetColumnValue(Columns.TipoEntidade, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property TipoEntidadeHasValue() As Boolean
            Get
                ' True when the column holds a value, False when null, as the Nothing branch
                ' converts to False.
                Return If(GetColumnValue(Of System.Nullable(Of Integer))(Columns.TipoEntidade).HasValue, True, Nothing)
            End Get

            Set(ByVal value As Boolean)
                Dim tmp As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.TipoEntidade)
                ' False stores null; True stores 0 only if the column is currently null.
                If Not value Then
                    SetColumnValue(Columns.TipoEntidade, Nothing)
                Else
                    If value And Not tmp.HasValue Then
                        SetColumnValue(Columns.TipoEntidade, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("DesignacaoEntidade")>
        Public Property DesignacaoEntidade() As String
            Get
                ' String columns have no HasValue pair; the getter returns what GetColumnValue
                ' yields, with no fallback.
                Return GetColumnValue(Of String)(Columns.DesignacaoEntidade)
            End Get

            Set(ByVal value As String)
                SetColumnValue(Columns.DesignacaoEntidade, value)
            End Set
        End Property

        <XmlAttribute("DataAutProvisoria")>
        Public Property DataAutProvisoria() As DateTime
            Get
                ' A null date reads as the fixed fallback date rather than DateTime.MinValue, so a
                ' stored date equal to the fallback and a null read the same; use
                ' DataAutProvisoriaHasValue to distinguish them.
                Return If((GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataAutProvisoria)).HasValue, GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataAutProvisoria).Value, New DateTime(1900, 1, 1))
            End Get

            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DataAutProvisoria, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property DataAutProvisoriaHasValue() As Boolean
            Get
                Return If(GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataAutProvisoria).HasValue, True, Nothing)
            End Get

            Set(ByVal value As Boolean)
                Dim tmp As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataAutProvisoria)
                ' False clears the column to null; True leaves an existing date untouched.
                If Not value Then
                    SetColumnValue(Columns.DataAutProvisoria, Nothing)
                Else
                    If value And Not tmp.HasValue Then
                        ' Turning the flag on for a null column stores the same fallback date the
                        ' getter was already returning, so the value reads unchanged but is now
                        ' saved as a real date instead of null.
                        SetColumnValue(Columns.DataAutProvisoria, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("Alvara")>
		Public Property Alvara() As String
			Get
				Return GetColumnValue(Of String)(Columns.Alvara)
			End Get

			Set(ByVal value As String)
				SetColumnValue(Columns.Alvara, value)
			End Set
		End Property

        <XmlAttribute("DataEmissaoAlvara")>
        Public Property DataEmissaoAlvara() As DateTime
            Get
                ' Null reads as the fallback date; DataEmissaoAlvaraHasValue reports whether a
                ' date is actually stored.
                Return If((GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataEmissaoAlvara)).HasValue, GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataEmissaoAlvara).Value, New DateTime(1900, 1, 1))
            End Get

            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DataEmissaoAlvara, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property DataEmissaoAlvaraHasValue() As Boolean
            Get
                Return If(GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataEmissaoAlvara).HasValue, True, Nothing)
            End Get

            Set(ByVal value As Boolean)
                Dim tmp As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataEmissaoAlvara)
                If Not value Then
                    SetColumnValue(Columns.DataEmissaoAlvara, Nothing)
                Else
                    If value And Not tmp.HasValue Then
                        ' Stores the getter's fallback date so the column stops being null without
                        ' changing what the property reads.
                        SetColumnValue(Columns.DataEmissaoAlvara, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("AutorDefinitiva")>
        Public Property AutorDefinitiva() As String
            Get
                Return GetColumnValue(Of String)(Columns.AutorDefinitiva)
            End Get

            Set(ByVal value As String)
                SetColumnValue(Columns.AutorDefinitiva, value)
            End Set
        End Property

        <XmlAttribute("DataEmissaoDefenitiva")>
        Public Property DataEmissaoDefenitiva() As DateTime
            Get
                ' Null reads as the fallback date; DataEmissaoDefenitivaHasValue separates that
                ' from a stored date.
                Return If((GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataEmissaoDefenitiva)).HasValue, GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataEmissaoDefenitiva).Value, New DateTime(1900, 1, 1))
            End Get

            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DataEmissaoDefenitiva, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property DataEmissaoDefenitivaHasValue() As Boolean
            Get
                Return If(GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataEmissaoDefenitiva).HasValue, True, Nothing)
            End Get

            Set(ByVal value As Boolean)
                Dim tmp As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataEmissaoDefenitiva)
                If Not value Then
                    SetColumnValue(Columns.DataEmissaoDefenitiva, Nothing)
                Else
                    If value And Not tmp.HasValue Then
                        ' Same rule as the other date flags: the fallback date is written only
                        ' when the column is null.
                        SetColumnValue(Columns.DataEmissaoDefenitiva, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("LotacaoTurmas")> _
		Public Property LotacaoTurmas() As Integer
			Get
				' Null reads as 0, the same as a stored 0; LotacaoTurmasHasValue tells them apart.
				Return If((GetColumnValue(Of System.Nullable(Of Integer))(Columns.LotacaoTurmas)).HasValue, GetColumnValue(Of System.Nullable(Of Integer))(Columns.LotacaoTurmas).Value, Nothing)
			End Get

			Set(ByVal value As Integer)
				SetColumnValue(Columns.LotacaoTurmas, value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property LotacaoTurmasHasValue() As Boolean
			Get
				Return If(GetColumnValue(Of System.Nullable(Of Integer))(Columns.LotacaoTurmas).HasValue, True, Nothing)
			End Get

			Set(ByVal value As Boolean)
				Dim tmp As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.LotacaoTurmas)
                If Not value Then
                    SetColumnValue(Columns.LotacaoTurmas, Nothing)
                Else
                    If value And Not tmp.HasValue Then
                        ' Only a null column becomes 0; an existing count such as 25 is kept.
                        SetColumnValue(Columns.LotacaoTurmas, 0)
                    End If
                End If
			End Set
		End Property

        <XmlAttribute("CreatedOn")>
        Public Property CreatedOn() As DateTime
            Get
                ' Null reads as the fallback date; CreatedOnHasValue reports whether a date is
                ' stored.
                Return If((GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)).HasValue, GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn).Value, New DateTime(1900, 1, 1))
            End Get

            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return If(GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn).HasValue, True, Nothing)
            End Get

            Set(ByVal value As Boolean)
                Dim tmp As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                Else
                    If value And Not tmp.HasValue Then
                        ' Writes the fallback date only when CreatedOn is null, leaving an
                        ' existing creation date unchanged.
                        SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("CreatedBy")>
		Public Property CreatedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get

			Set(ByVal value As String)
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property

        <XmlAttribute("ModifiedOn")>
        Public Property ModifiedOn() As DateTime
            Get
                ' Null reads as the fallback date; ModifiedOnHasValue reports whether a date is
                ' stored.
                Return If((GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)).HasValue, GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn).Value, New DateTime(1900, 1, 1))
            End Get

            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return If(GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn).HasValue, True, Nothing)
            End Get

            Set(ByVal value As Boolean)
                Dim tmp As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                Else
                    If value And Not tmp.HasValue Then
                        ' Writes the fallback date only when ModifiedOn is null.
                        SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("ModifiedBy")>
		Public Property ModifiedBy() As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get

			Set(ByVal value As String)
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property

#End Region


#Region "Shared Insert and Update Methods Override"

        ''' <summary>
        ''' Builds a new record from every argument and saves it; the primary key is left out
        ''' because the database generates it. The Integer and DateTime arguments are value types,
        ''' so the nullable number and date columns always receive a value here and cannot be left
        ''' null through this method; to store null, set the HasValue flags on an instance instead.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varTipoEntidade As Integer, ByVal varDesignacaoEntidade As String, ByVal varDataAutProvisoria As DateTime, ByVal varAlvara As String, ByVal varDataEmissaoAlvara As DateTime, ByVal varAutorDefinitiva As String, ByVal varDataEmissaoDefenitiva As DateTime, ByVal varLotacaoTurmas As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New EscolaCaracterizacaoMISI
            item.Fk_Escola = varFk_Escola
            item.TipoEntidade = varTipoEntidade
            item.DesignacaoEntidade = varDesignacaoEntidade
            item.DataAutProvisoria = varDataAutProvisoria
            item.Alvara = varAlvara
            item.DataEmissaoAlvara = varDataEmissaoAlvara
            item.AutorDefinitiva = varAutorDefinitiva
            item.DataEmissaoDefenitiva = varDataEmissaoDefenitiva
            item.LotacaoTurmas = varLotacaoTurmas
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy

            ' Outside a web request HttpContext.Current is Nothing, so the thread's principal
            ' supplies the user name passed to Save.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Overwrites every column of the row whose key is varPk_EscolaCaracterizacaoMISI without
        ''' loading it first, including CreatedOn and CreatedBy, so callers must pass the existing
        ''' audit values to keep them.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_EscolaCaracterizacaoMISI As Integer, ByVal varFk_Escola As Integer, ByVal varTipoEntidade As Integer, ByVal varDesignacaoEntidade As String, ByVal varDataAutProvisoria As DateTime, ByVal varAlvara As String, ByVal varDataEmissaoAlvara As DateTime, ByVal varAutorDefinitiva As String, ByVal varDataEmissaoDefenitiva As DateTime, ByVal varLotacaoTurmas As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New EscolaCaracterizacaoMISI
            item.Pk_EscolaCaracterizacaoMISI = varPk_EscolaCaracterizacaoMISI
            item.Fk_Escola = varFk_Escola
            item.TipoEntidade = varTipoEntidade
            item.DesignacaoEntidade = varDesignacaoEntidade
            item.DataAutProvisoria = varDataAutProvisoria
            item.Alvara = varAlvara
            item.DataEmissaoAlvara = varDataEmissaoAlvara
            item.AutorDefinitiva = varAutorDefinitiva
            item.DataEmissaoDefenitiva = varDataEmissaoDefenitiva
            item.LotacaoTurmas = varLotacaoTurmas
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy

            ' The parameterless constructor marked this instance as new; clearing IsNew makes Save
            ' update the row with the given key instead of inserting another one.
            item.IsNew = False

            ' Picks the user name the same way as Insert: the web request's user when there is
            ' one, otherwise the thread's principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Columns Struct"
		''' <summary>
		''' Indexes 0 through 13 follow the Add order in GetTableSchema, and each accessor goes
		''' through Schema, so calling one also triggers the lazy schema build.
		''' </summary>
		Public Shared ReadOnly Property Pk_EscolaCaracterizacaoMISIColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property

        Public Shared ReadOnly Property TipoEntidadeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property DesignacaoEntidadeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property DataAutProvisoriaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property AlvaraColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property DataEmissaoAlvaraColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property AutorDefinitivaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property DataEmissaoDefenitivaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property LotacaoTurmasColumn() As TableSchema.TableColumn
			Get
                ' Index 9 is valid only while LotacaoTurmas remains the tenth column added in
                ' GetTableSchema.
                Return Schema.Columns(9)
			End Get
		End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(11)
			End Get
		End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
                ' Index 13 is the last column added; adding a column anywhere before it moves it.
                Return Schema.Columns(13)
			End Get
		End Property

		''' <summary>
		''' Names used by every property getter and setter; each string must equal the ColumnName
		''' given in GetTableSchema, which is why the first two use the capitalised PK_ and FK_
		''' prefixes while the field names do not.
		''' </summary>
		Public Structure Columns
			Public x As Integer
			Public Shared Pk_EscolaCaracterizacaoMISI As String = "PK_EscolaCaracterizacaoMISI"
			Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared TipoEntidade As String = "TipoEntidade"
            Public Shared DesignacaoEntidade As String = "DesignacaoEntidade"
            Public Shared DataAutProvisoria As String = "DataAutProvisoria"
            Public Shared Alvara As String = "Alvara"
            Public Shared DataEmissaoAlvara As String = "DataEmissaoAlvara"
            Public Shared AutorDefinitiva As String = "AutorDefinitiva"
            Public Shared DataEmissaoDefenitiva As String = "DataEmissaoDefenitiva"
            Public Shared LotacaoTurmas As String = "LotacaoTurmas"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
		End Structure

#End Region
	End Class
End Namespace
