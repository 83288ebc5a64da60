' Maps one row of the dbo.D_ExportacaoMISI table to an object through SubSonic's ActiveRecord base
' class. GetTableSchema builds a nineteen-column table definition and registers it with the
' SubSonicProvider data provider. The constructors, the Schema property and CreateQuery all reach
' that definition through SetSQLProps, so it exists before any column value is read or written.
' Typed properties read and write column values by the names held in the nested Columns structure,
' mapping database NULL to 0, False or 1 January 1900, with companion HasValue properties to
' report and control nullability. The shared Insert and Update methods build an instance from
' arguments and save it under the current user's name.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities


Namespace DAL
#Region " ExportacaoMISI "
    '''<summary>
    ''' This is an ActiveRecord class which wraps the D_ExportacaoMISI table.
    ''' </summary>
    <Serializable()> _
    Public Class ExportacaoMISI
        Inherits ActiveRecord(Of ExportacaoMISI)

#Region "DB to Object Property Translation"
#End Region

#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Creates an unsaved record. The schema is ensured first so the column definitions exist
        ''' before SetDefaults runs. MarkNew then flags the instance as new, so a later Save takes
        ''' the insert path.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' When useDatabaseDefaults is True, ForceDefaults is used instead of SetDefaults. When it
        ''' is False, no default step runs at all, so every column starts unset. In both cases the
        ''' record is marked new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then ForceDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Private wrapper that gives the constructors one shared call site for SetDefaults.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads an existing row by its primary key value after the schema and defaults are in
        ''' place. Unlike the parameterless constructor, MarkNew is not called here, and what
        ''' happens when no row matches is left to LoadByKey.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub
        ''' <summary>
        ''' Loads the row whose column columnName equals columnValue. The name is matched against
        ''' the schema, so pass one of the Columns strings, such as Columns.Fk_Escola, rather than a
        ''' property name.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Shared entry point for the constructors, Schema and CreateQuery. It only delegates to
        ''' GetTableSchema, which skips its work once the schema is initialized, so repeated calls
        ''' are cheap.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Builds the schema on first access when BaseSchema is still Nothing. This lets the shared
        ''' column accessors and CreateQuery work even before any instance has been constructed.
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
        ''' The inherited IsSchemaInitialized check keeps the table definition from being rebuilt
        ''' and re-registered on every construction. The body runs only while that check reports the
        ''' schema as not yet initialized.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schemaTable As TableSchema.Table = New TableSchema.Table("D_ExportacaoMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' Starts from an empty collection. The order of the Add calls below fixes each
                ' column's index, which the shared ...Column properties depend on:
                ' PK_ExportacaoMISI becomes index 0 and ModifiedBy index 18.
                schemaTable.Columns = New TableSchema.TableColumnCollection()
                ' Places the table in the dbo schema, so generated SQL refers to
                ' dbo.D_ExportacaoMISI.
                schemaTable.SchemaName = "dbo"
                'columns

                Dim colvarPkExportacaoMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarPkExportacaoMISI.ColumnName = "PK_ExportacaoMISI"
                colvarPkExportacaoMISI.DataType = DbType.Int32
                colvarPkExportacaoMISI.MaxLength = 0
                ' AutoIncrement marks the key as generated by the database, which is why Insert
                ' never assigns Pk_ExportacaoMISI.
                colvarPkExportacaoMISI.AutoIncrement = True
                colvarPkExportacaoMISI.IsNullable = False
                ' The only non-nullable primary key column. Update relies on it to address the row
                ' being overwritten.
                colvarPkExportacaoMISI.IsPrimaryKey = True
                colvarPkExportacaoMISI.IsForeignKey = False
                colvarPkExportacaoMISI.IsReadOnly = False

                schemaTable.Columns.Add(colvarPkExportacaoMISI)

                Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkEscola.ColumnName = "FK_Escola"
                colvarFkEscola.DataType = DbType.Int32
                colvarFkEscola.MaxLength = 0
                colvarFkEscola.AutoIncrement = False
                ' Nullable, which is why Fk_Escola has a HasValue companion property to tell NULL
                ' apart from a stored 0.
                colvarFkEscola.IsNullable = True
                colvarFkEscola.IsPrimaryKey = False
                ' IsForeignKey is False, so the schema declares no relation to another table
                ' despite the column's name.
                colvarFkEscola.IsForeignKey = False
                colvarFkEscola.IsReadOnly = False

                schemaTable.Columns.Add(colvarFkEscola)

                Dim colvarAnoLectivoInteiro As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarAnoLectivoInteiro.ColumnName = "AnoLectivoInteiro"
                colvarAnoLectivoInteiro.DataType = DbType.Int32
                colvarAnoLectivoInteiro.MaxLength = 0
                colvarAnoLectivoInteiro.AutoIncrement = False
                ' Nullable integer. The AnoLectivoInteiro property maps NULL to 0 when reading.
                colvarAnoLectivoInteiro.IsNullable = True
                colvarAnoLectivoInteiro.IsPrimaryKey = False
                colvarAnoLectivoInteiro.IsForeignKey = False
                colvarAnoLectivoInteiro.IsReadOnly = False

                schemaTable.Columns.Add(colvarAnoLectivoInteiro)

                Dim colvarAnoLetivoTexto As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarAnoLetivoTexto.ColumnName = "AnoLetivoTexto"
                ' AnsiString declares a non-Unicode string column, and MaxLength 50 is the length
                ' this schema records for it.
                colvarAnoLetivoTexto.DataType = DbType.AnsiString
                colvarAnoLetivoTexto.MaxLength = 50
                colvarAnoLetivoTexto.AutoIncrement = False
                colvarAnoLetivoTexto.IsNullable = True
                colvarAnoLetivoTexto.IsPrimaryKey = False
                colvarAnoLetivoTexto.IsForeignKey = False
                colvarAnoLetivoTexto.IsReadOnly = False

                schemaTable.Columns.Add(colvarAnoLetivoTexto)

                Dim colvarAnoEconomico As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarAnoEconomico.ColumnName = "AnoEconomico"
                ' Another nullable integer, handled by the AnoEconomico and AnoEconomicoHasValue
                ' pair.
                colvarAnoEconomico.DataType = DbType.Int32
                colvarAnoEconomico.MaxLength = 0
                colvarAnoEconomico.AutoIncrement = False
                colvarAnoEconomico.IsNullable = True
                colvarAnoEconomico.IsPrimaryKey = False
                colvarAnoEconomico.IsForeignKey = False
                colvarAnoEconomico.IsReadOnly = False

                schemaTable.Columns.Add(colvarAnoEconomico)

                Dim colvarMomento As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarMomento.ColumnName = "Momento"
                ' Nullable integer, read through Momento with the same NULL-to-0 mapping.
                colvarMomento.DataType = DbType.Int32
                colvarMomento.MaxLength = 0
                colvarMomento.AutoIncrement = False
                colvarMomento.IsNullable = True
                colvarMomento.IsPrimaryKey = False
                colvarMomento.IsForeignKey = False
                colvarMomento.IsReadOnly = False

                schemaTable.Columns.Add(colvarMomento)

                Dim colvarNomeResponsavel As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarNomeResponsavel.ColumnName = "NomeResponsavel"
                colvarNomeResponsavel.DataType = DbType.AnsiString
                ' Text column declared with a 255-character maximum length, as are
                ' EmailResponsavel, CaminhoGravouFicheiro and RelatorioEnvio below.
                colvarNomeResponsavel.MaxLength = 255
                colvarNomeResponsavel.AutoIncrement = False
                colvarNomeResponsavel.IsNullable = True
                colvarNomeResponsavel.IsPrimaryKey = False
                colvarNomeResponsavel.IsForeignKey = False
                colvarNomeResponsavel.IsReadOnly = False

                schemaTable.Columns.Add(colvarNomeResponsavel)

                Dim colvarEmailResponsavel As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarEmailResponsavel.ColumnName = "EmailResponsavel"
                colvarEmailResponsavel.DataType = DbType.AnsiString
                colvarEmailResponsavel.MaxLength = 255
                colvarEmailResponsavel.AutoIncrement = False
                colvarEmailResponsavel.IsNullable = True
                colvarEmailResponsavel.IsPrimaryKey = False
                colvarEmailResponsavel.IsForeignKey = False
                colvarEmailResponsavel.IsReadOnly = False

                schemaTable.Columns.Add(colvarEmailResponsavel)

                Dim colvarTelefoneResponsavel As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarTelefoneResponsavel.ColumnName = "TelefoneResponsavel"
                colvarTelefoneResponsavel.DataType = DbType.AnsiString
                ' Declared with a 50-character maximum, the same as FaxResponsavel,
                ' VersaoSoftware, CreatedBy and ModifiedBy.
                colvarTelefoneResponsavel.MaxLength = 50
                colvarTelefoneResponsavel.AutoIncrement = False
                colvarTelefoneResponsavel.IsNullable = True
                colvarTelefoneResponsavel.IsPrimaryKey = False
                colvarTelefoneResponsavel.IsForeignKey = False
                colvarTelefoneResponsavel.IsReadOnly = False

                schemaTable.Columns.Add(colvarTelefoneResponsavel)

                Dim colvarFaxResponsavel As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFaxResponsavel.ColumnName = "FaxResponsavel"
                colvarFaxResponsavel.DataType = DbType.AnsiString
                colvarFaxResponsavel.MaxLength = 50
                colvarFaxResponsavel.AutoIncrement = False
                colvarFaxResponsavel.IsNullable = True
                colvarFaxResponsavel.IsPrimaryKey = False
                colvarFaxResponsavel.IsForeignKey = False
                colvarFaxResponsavel.IsReadOnly = False

                schemaTable.Columns.Add(colvarFaxResponsavel)

                Dim colvarEnvioComSucesso As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarEnvioComSucesso.ColumnName = "EnvioComSucesso"
                ' The only Boolean column. It is nullable, so it has three possible states: NULL,
                ' False and True.
                colvarEnvioComSucesso.DataType = DbType.Boolean
                colvarEnvioComSucesso.MaxLength = 0
                colvarEnvioComSucesso.AutoIncrement = False
                ' Because NULL is allowed, the EnvioComSucesso getter has to pick a value for it;
                ' it returns False.
                colvarEnvioComSucesso.IsNullable = True
                colvarEnvioComSucesso.IsPrimaryKey = False
                colvarEnvioComSucesso.IsForeignKey = False
                colvarEnvioComSucesso.IsReadOnly = False

                schemaTable.Columns.Add(colvarEnvioComSucesso)

                Dim colvarCaminhoGravouFicheiro As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarCaminhoGravouFicheiro.ColumnName = "CaminhoGravouFicheiro"
                colvarCaminhoGravouFicheiro.DataType = DbType.AnsiString
                colvarCaminhoGravouFicheiro.MaxLength = 255
                colvarCaminhoGravouFicheiro.AutoIncrement = False
                colvarCaminhoGravouFicheiro.IsNullable = True
                colvarCaminhoGravouFicheiro.IsPrimaryKey = False
                colvarCaminhoGravouFicheiro.IsForeignKey = False
                colvarCaminhoGravouFicheiro.IsReadOnly = False

                schemaTable.Columns.Add(colvarCaminhoGravouFicheiro)

                Dim colvarRelatorioEnvio As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarRelatorioEnvio.ColumnName = "RelatorioEnvio"
                colvarRelatorioEnvio.DataType = DbType.AnsiString
                colvarRelatorioEnvio.MaxLength = 255
                colvarRelatorioEnvio.AutoIncrement = False
                colvarRelatorioEnvio.IsNullable = True
                colvarRelatorioEnvio.IsPrimaryKey = False
                colvarRelatorioEnvio.IsForeignKey = False
                colvarRelatorioEnvio.IsReadOnly = False

                schemaTable.Columns.Add(colvarRelatorioEnvio)

                Dim colvarDataEnvio As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarDataEnvio.ColumnName = "DataEnvio"
                ' Nullable DateTime. The DataEnvio property substitutes 1 January 1900 when this
                ' column holds NULL.
                colvarDataEnvio.DataType = DbType.DateTime
                colvarDataEnvio.MaxLength = 0
                colvarDataEnvio.AutoIncrement = False
                colvarDataEnvio.IsNullable = True
                colvarDataEnvio.IsPrimaryKey = False
                colvarDataEnvio.IsForeignKey = False
                colvarDataEnvio.IsReadOnly = False

                schemaTable.Columns.Add(colvarDataEnvio)

                Dim colvarVersaoSoftware As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarVersaoSoftware.ColumnName = "VersaoSoftware"
                colvarVersaoSoftware.DataType = DbType.AnsiString
                colvarVersaoSoftware.MaxLength = 50
                colvarVersaoSoftware.AutoIncrement = False
                colvarVersaoSoftware.IsNullable = True
                colvarVersaoSoftware.IsPrimaryKey = False
                colvarVersaoSoftware.IsForeignKey = False
                colvarVersaoSoftware.IsReadOnly = False

                schemaTable.Columns.Add(colvarVersaoSoftware)

                Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarCreatedOn.ColumnName = "CreatedOn"
                ' CreatedOn and ModifiedOn are declared like any other nullable DateTime column,
                ' with the same 1900 substitution in their getters.
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False

                schemaTable.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarCreatedBy.ColumnName = "CreatedBy"
                ' CreatedBy and ModifiedBy are plain nullable strings of up to 50 characters.
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False

                schemaTable.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False

                schemaTable.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False

                schemaTable.Columns.Add(colvarModifiedBy)

                ' Stores the finished table as the shared base schema. This is the value that
                ' Schema returns and that the Columns(n) accessors index into.
                BaseSchema = schemaTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_ExportacaoMISI", schemaTable)
            End If
        End Sub
#End Region

#Region "Query Accessor"
        ''' <summary>
        ''' Returns a SubSonic Query bound to this table. Going through Schema guarantees the table
        ''' definition is built first.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Props"
        ''' <summary>
        ''' Serialized as an XML attribute, like the other value properties.
        ''' </summary>
        <XmlAttribute("Pk_ExportacaoMISI")> _
        Public Property Pk_ExportacaoMISI() As Integer
            Get
                ' Reads the key directly, without the nullable check used for the other integer
                ' columns, since the schema declares it non-nullable.
                Return GetColumnValue(Of Integer)(Columns.Pk_ExportacaoMISI)
            End Get
            Set(ByVal value As Integer)
                ' Update assigns the key through this setter, so the saved row is addressed by it.
                SetColumnValue(Columns.Pk_ExportacaoMISI, value)
            End Set
        End Property

        <XmlAttribute("Fk_Escola")> _
        Public Property Fk_Escola() As Integer
            Get
                ' Reads the column as Integer? so a NULL can be detected. NULL is returned as 0
                ' (CType(Nothing, Integer)), which makes a stored 0 and a NULL look identical
                ' here; use Fk_EscolaHasValue to tell them apart.
                Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
                If tmp Is Nothing Then
                    Return CType(Nothing, Integer)
                Else
                    ' Returning the nullable tmp from an Integer property compiles only because
                    ' Option Strict is Off, which allows the implicit narrowing. At this point tmp
                    ' is known not to be Nothing, so the conversion cannot fail.
                    Return tmp
                End If
            End Get
            Set(ByVal value As Integer)
                ' This setter always stores a concrete integer, so it can never write NULL. Clear
                ' the column through Fk_EscolaHasValue = False instead.
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property
        ''' <summary>
        ''' Excluded from XML, so only the value attribute is serialized. A NULL column therefore
        ''' appears as 0 in the XML, and the null state is not carried.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_EscolaHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Escola) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' False writes NULL. True writes 0 only when the column is currently NULL and
                ' leaves an existing value alone. For example, with 7 stored, True keeps 7 and
                ' False clears it; with NULL stored, True stores 0.
                Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
                If Not value Then
                    SetColumnValue(Columns.Fk_Escola, CType(Nothing, Integer?))
                ElseIf value = True And tmp Is Nothing Then
                    SetColumnValue(Columns.Fk_Escola, 0)
                End If
            End Set
        End Property

        <XmlAttribute("AnoLectivoInteiro")> _
        Public Property AnoLectivoInteiro() As Integer
            Get
                ' NULL reads as 0, so when 0 is a meaningful year value, check
                ' AnoLectivoInteiroHasValue as well.
                Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLectivoInteiro)
                If tmp Is Nothing Then
                    Return CType(Nothing, Integer)
                Else
                    Return tmp
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.AnoLectivoInteiro, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property AnoLectivoInteiroHasValue() As Boolean
            Get
                ' Reports only whether the column is non-NULL. A stored 0 counts as having a
                ' value.
                If GetColumnValue(Of Integer?)(Columns.AnoLectivoInteiro) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' False clears the column to NULL. True on a NULL column stores 0, and True on a
                ' column that already holds a value changes nothing.
                Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLectivoInteiro)
                If Not value Then
                    SetColumnValue(Columns.AnoLectivoInteiro, CType(Nothing, Integer?))
                ElseIf value = True And tmp Is Nothing Then
                    SetColumnValue(Columns.AnoLectivoInteiro, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' String columns need no HasValue companion: a NULL column is returned as Nothing, and
        ''' assigning Nothing stores NULL.
        ''' </summary>
        <XmlAttribute("AnoLetivoTexto")> _
        Public Property AnoLetivoTexto() As String
            Get
                Return GetColumnValue(Of String)(Columns.AnoLetivoTexto)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.AnoLetivoTexto, value)
            End Set
        End Property

        <XmlAttribute("AnoEconomico")> _
        Public Property AnoEconomico() As Integer
            Get
                ' Same NULL-to-0 mapping as the other nullable integers.
                Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.AnoEconomico)
                If tmp Is Nothing Then
                    Return CType(Nothing, Integer)
                Else
                    Return tmp
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.AnoEconomico, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property AnoEconomicoHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.AnoEconomico) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Trace: with AnoEconomico NULL, setting AnoEconomicoHasValue to True stores 0.
                ' The getter still returns 0, but HasValue now reports True, and the next save
                ' writes 0 instead of NULL.
                Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.AnoEconomico)
                If Not value Then
                    SetColumnValue(Columns.AnoEconomico, CType(Nothing, Integer?))
                ElseIf value = True And tmp Is Nothing Then
                    SetColumnValue(Columns.AnoEconomico, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Momento")> _
        Public Property Momento() As Integer
            Get
                ' NULL reads as 0, so callers that must treat an unset Momento differently from 0
                ' need MomentoHasValue.
                Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.Momento)
                If tmp Is Nothing Then
                    Return CType(Nothing, Integer)
                Else
                    Return tmp
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Momento, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property MomentoHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Momento) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Uses the same rule as the other HasValue setters: only a NULL-to-present
                ' transition writes anything, and it writes 0.
                Dim tmp As Integer? = GetColumnValue(Of Integer?)(Columns.Momento)
                If Not value Then
                    SetColumnValue(Columns.Momento, CType(Nothing, Integer?))
                ElseIf value = True And tmp Is Nothing Then
                    SetColumnValue(Columns.Momento, 0)
                End If
            End Set
        End Property

        <XmlAttribute("NomeResponsavel")> _
        Public Property NomeResponsavel() As String
            Get
                ' Plain pass-through to the NomeResponsavel column; Nothing is read and written as
                ' NULL.
                Return GetColumnValue(Of String)(Columns.NomeResponsavel)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.NomeResponsavel, value)
            End Set
        End Property

        <XmlAttribute("EmailResponsavel")> _
        Public Property EmailResponsavel() As String
            Get
                ' Pass-through to EmailResponsavel. The value is stored as given, with no format
                ' check in this class.
                Return GetColumnValue(Of String)(Columns.EmailResponsavel)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.EmailResponsavel, value)
            End Set
        End Property

        <XmlAttribute("TelefoneResponsavel")> _
        Public Property TelefoneResponsavel() As String
            Get
                ' Pass-through to TelefoneResponsavel, a text column, so any characters are kept
                ' as given.
                Return GetColumnValue(Of String)(Columns.TelefoneResponsavel)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.TelefoneResponsavel, value)
            End Set
        End Property

        <XmlAttribute("FaxResponsavel")> _
        Public Property FaxResponsavel() As String
            Get
                ' Pass-through to FaxResponsavel, handled like the other nullable text columns.
                Return GetColumnValue(Of String)(Columns.FaxResponsavel)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.FaxResponsavel, value)
            End Set
        End Property

        <XmlAttribute("EnvioComSucesso")> _
        Public Property EnvioComSucesso() As Boolean
            Get
                ' NULL reads as False, so an unrecorded outcome and an explicit False look the
                ' same here. EnvioComSucessoHasValue separates the two cases.
                Dim tmp As Boolean? = GetColumnValue(Of Boolean?)(Columns.EnvioComSucesso)
                If tmp Is Nothing Then
                    Return False
                Else
                    Return tmp
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes True or False and never NULL.
                SetColumnValue(Columns.EnvioComSucesso, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property EnvioComSucessoHasValue() As Boolean
            Get
                If GetColumnValue(Of Boolean?)(Columns.EnvioComSucesso) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' True on a NULL column stores False, not True. The flag only makes the column
                ' non-NULL; it does not record a successful outcome.
                Dim tmp As Boolean? = GetColumnValue(Of Boolean?)(Columns.EnvioComSucesso)
                If Not value Then
                    SetColumnValue(Columns.EnvioComSucesso, CType(Nothing, Boolean?))
                ElseIf value = True And tmp Is Nothing Then
                    SetColumnValue(Columns.EnvioComSucesso, False)
                End If
            End Set
        End Property

        <XmlAttribute("CaminhoGravouFicheiro")> _
        Public Property CaminhoGravouFicheiro() As String
            Get
                ' Pass-through to CaminhoGravouFicheiro, with Nothing meaning NULL.
                Return GetColumnValue(Of String)(Columns.CaminhoGravouFicheiro)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CaminhoGravouFicheiro, value)
            End Set
        End Property

        <XmlAttribute("RelatorioEnvio")> _
        Public Property RelatorioEnvio() As String
            Get
                ' Pass-through to RelatorioEnvio, with Nothing meaning NULL.
                Return GetColumnValue(Of String)(Columns.RelatorioEnvio)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.RelatorioEnvio, value)
            End Set
        End Property

        <XmlAttribute("DataEnvio")> _
        Public Property DataEnvio() As DateTime
            Get
                ' NULL reads as 1 January 1900 rather than DateTime.MinValue. A date that is
                ' genuinely stored as 1900-01-01 gives the same result, so use DataEnvioHasValue
                ' to tell the two apart.
                Dim tmp As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataEnvio)
                If tmp Is Nothing Then
                    Return CType(New DateTime(1900, 1, 1), DateTime)
                Else
                    Return tmp
                End If
            End Get
            Set(ByVal value As DateTime)
                ' Any DateTime passed in is stored as is, including the 1900 substitute date.
                SetColumnValue(Columns.DataEnvio, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property DataEnvioHasValue() As Boolean
            Get
                If GetColumnValue(Of DateTime?)(Columns.DataEnvio) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                Dim tmp As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataEnvio)
                If Not value Then
                    SetColumnValue(Columns.DataEnvio, CType(Nothing, DateTime?))
                ElseIf value = True And tmp Is Nothing Then
                    ' Marking a NULL date as present stores the same 1900-01-01 value the getter
                    ' already returns for NULL. The getter's result does not change, but
                    ' DataEnvioHasValue becomes True.
                    SetColumnValue(Columns.DataEnvio, CType(New DateTime(1900, 1, 1), DateTime))
                End If
            End Set
        End Property

        <XmlAttribute("VersaoSoftware")> _
        Public Property VersaoSoftware() As String
            Get
                ' Pass-through to VersaoSoftware, with Nothing meaning NULL.
                Return GetColumnValue(Of String)(Columns.VersaoSoftware)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.VersaoSoftware, value)
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                ' Same 1900-01-01 substitution for NULL as DataEnvio.
                Dim tmp As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If tmp Is Nothing Then
                    Return CType(New DateTime(1900, 1, 1), DateTime)
                Else
                    Return tmp
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' As with DataEnvioHasValue, True on a NULL column stores 1900-01-01 and False
                ' clears the column to NULL.
                Dim tmp As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, CType(Nothing, DateTime?))
                ElseIf value = True And tmp Is Nothing Then
                    SetColumnValue(Columns.CreatedOn, CType(New DateTime(1900, 1, 1), DateTime))
                End If
            End Set
        End Property

        <XmlAttribute("CreatedBy")> _
        Public Property CreatedBy() As String
            Get
                ' Pass-through to CreatedBy, with Nothing meaning NULL.
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                ' NULL reads as 1 January 1900, matching CreatedOn and DataEnvio.
                Dim tmp As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If tmp Is Nothing Then
                    Return CType(New DateTime(1900, 1, 1), DateTime)
                Else
                    Return tmp
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' False clears ModifiedOn to NULL. True stores 1900-01-01 only if it is currently
                ' NULL.
                Dim tmp As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, CType(Nothing, DateTime?))
                ElseIf value = True And tmp Is Nothing Then
                    SetColumnValue(Columns.ModifiedOn, CType(New DateTime(1900, 1, 1), DateTime))
                End If
            End Set
        End Property

        <XmlAttribute("ModifiedBy")> _
        Public Property ModifiedBy() As String
            Get
                ' Pass-through to ModifiedBy, with Nothing meaning NULL.
                Return GetColumnValue(Of String)(Columns.ModifiedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.ModifiedBy, value)
            End Set
        End Property

#End Region

#Region "Inserts and Updates"
        ''' <summary>
        ''' Creates and saves a new row from positional arguments in schema order, without the key,
        ''' which the database generates. Every non-string parameter is a non-nullable value type,
        ''' so this method cannot store NULL in the integer, Boolean or date columns: passing 0,
        ''' False or 1900-01-01 stores those actual values.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varAnoLectivoInteiro As Integer, ByVal varAnoLetivoTexto As String, ByVal varAnoEconomico As Integer, ByVal varMomento As Integer, ByVal varNomeResponsavel As String, ByVal varEmailResponsavel As String, ByVal varTelefoneResponsavel As String, ByVal varFaxResponsavel As String, ByVal varEnvioComSucesso As Boolean, ByVal varCaminhoGravouFicheiro As String, ByVal varRelatorioEnvio As String, ByVal varDataEnvio As DateTime, ByVal varVersaoSoftware As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' The parameterless constructor applies defaults and marks the item new, so the Save
            ' below inserts a row.
            Dim item As New ExportacaoMISI()

            item.Fk_Escola = varFk_Escola

            item.AnoLectivoInteiro = varAnoLectivoInteiro

            item.AnoLetivoTexto = varAnoLetivoTexto

            item.AnoEconomico = varAnoEconomico

            item.Momento = varMomento

            item.NomeResponsavel = varNomeResponsavel

            item.EmailResponsavel = varEmailResponsavel

            item.TelefoneResponsavel = varTelefoneResponsavel

            item.FaxResponsavel = varFaxResponsavel

            item.EnvioComSucesso = varEnvioComSucesso

            item.CaminhoGravouFicheiro = varCaminhoGravouFicheiro

            item.RelatorioEnvio = varRelatorioEnvio

            item.DataEnvio = varDataEnvio

            item.VersaoSoftware = varVersaoSoftware

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            ' Inside an ASP.NET request the web user's identity name is passed to Save. Outside a
            ' request, such as in a background job, the current thread's principal supplies the
            ' name instead.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Overwrites every non-key column of the row identified by varPk_ExportacaoMISI without
        ''' reading that row first. Callers must therefore pass all the current values; any column
        ''' given a placeholder argument is replaced by it. Like Insert, this method cannot write
        ''' NULL to the value-typed columns.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_ExportacaoMISI As Integer, ByVal varFk_Escola As Integer, ByVal varAnoLectivoInteiro As Integer, ByVal varAnoLetivoTexto As String, ByVal varAnoEconomico As Integer, ByVal varMomento As Integer, ByVal varNomeResponsavel As String, ByVal varEmailResponsavel As String, ByVal varTelefoneResponsavel As String, ByVal varFaxResponsavel As String, ByVal varEnvioComSucesso As Boolean, ByVal varCaminhoGravouFicheiro As String, ByVal varRelatorioEnvio As String, ByVal varDataEnvio As DateTime, ByVal varVersaoSoftware As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' A freshly built instance rather than a loaded one, so the constructor's defaults are
            ' immediately replaced by the assignments below.
            Dim item As New ExportacaoMISI()

            item.Pk_ExportacaoMISI = varPk_ExportacaoMISI

            item.Fk_Escola = varFk_Escola

            item.AnoLectivoInteiro = varAnoLectivoInteiro

            item.AnoLetivoTexto = varAnoLetivoTexto

            item.AnoEconomico = varAnoEconomico

            item.Momento = varMomento

            item.NomeResponsavel = varNomeResponsavel

            item.EmailResponsavel = varEmailResponsavel

            item.TelefoneResponsavel = varTelefoneResponsavel

            item.FaxResponsavel = varFaxResponsavel

            item.EnvioComSucesso = varEnvioComSucesso

            item.CaminhoGravouFicheiro = varCaminhoGravouFicheiro

            item.RelatorioEnvio = varRelatorioEnvio

            item.DataEnvio = varDataEnvio

            item.VersaoSoftware = varVersaoSoftware

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            ' Clearing IsNew makes Save update the row with this key instead of taking the insert
            ' path. Without it, the call would try to insert a new row.
            item.IsNew = False

            ' The user name is chosen the same way as in Insert.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region

#Region "Shared Summary Methods "
#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Returns the column by its position in the schema, not by its name. Index 0 is correct
        ''' only while PK_ExportacaoMISI remains the first column added in GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property Pk_ExportacaoMISIColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        ''' <summary>
        ''' Index 1 corresponds to FK_Escola, the second Add in GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property AnoLectivoInteiroColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property AnoLetivoTextoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property AnoEconomicoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        ''' <summary>
        ''' Index 5 is Momento. Inserting a column earlier in GetTableSchema would silently shift
        ''' this index and every later one.
        ''' </summary>
        Public Shared ReadOnly Property MomentoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property NomeResponsavelColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property EmailResponsavelColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property TelefoneResponsavelColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property FaxResponsavelColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        ''' <summary>
        ''' Index 10 is EnvioComSucesso, the Boolean column.
        ''' </summary>
        Public Shared ReadOnly Property EnvioComSucessoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property CaminhoGravouFicheiroColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property

        Public Shared ReadOnly Property RelatorioEnvioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        ''' <summary>
        ''' Index 13 is DataEnvio.
        ''' </summary>
        Public Shared ReadOnly Property DataEnvioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

        Public Shared ReadOnly Property VersaoSoftwareColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(14)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(15)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(16)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(17)
            End Get
        End Property

        ''' <summary>
        ''' Index 18 is the last of the nineteen columns. New columns must be appended after
        ''' ModifiedBy in GetTableSchema to keep all these indexes valid.
        ''' </summary>
        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(18)
            End Get
        End Property

#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Holds the database column names used by the property accessors and available to callers
        ''' that build queries or call LoadByParam. Each string must match a ColumnName set in
        ''' GetTableSchema exactly; for example, the Pk_ExportacaoMISI field holds
        ''' PK_ExportacaoMISI, with an upper-case PK.
        ''' </summary>
        Public Structure Columns

            ''' <summary>
            ''' A Visual Basic Structure must declare at least one instance field or event, and the
            ''' Shared name fields alone do not satisfy that rule.
            ''' </summary>
            Public x As Integer

            ''' <summary>
            ''' These are Shared fields rather than constants, so they can be reassigned at run
            ''' time. Any change would redirect every accessor that reads or writes through that
            ''' name.
            ''' </summary>
            Public Shared Pk_ExportacaoMISI As String = "PK_ExportacaoMISI"
            Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared AnoLectivoInteiro As String = "AnoLectivoInteiro"
            Public Shared AnoLetivoTexto As String = "AnoLetivoTexto"
            Public Shared AnoEconomico As String = "AnoEconomico"
            Public Shared Momento As String = "Momento"
            Public Shared NomeResponsavel As String = "NomeResponsavel"
            Public Shared EmailResponsavel As String = "EmailResponsavel"
            Public Shared TelefoneResponsavel As String = "TelefoneResponsavel"
            Public Shared FaxResponsavel As String = "FaxResponsavel"
            Public Shared EnvioComSucesso As String = "EnvioComSucesso"
            Public Shared CaminhoGravouFicheiro As String = "CaminhoGravouFicheiro"
            Public Shared RelatorioEnvio As String = "RelatorioEnvio"
            ''' <summary>
            ''' Names the column behind DataEnvio and DataEnvioHasValue. The value matches the
            ''' ColumnName given in GetTableSchema.
            ''' </summary>
            Public Shared DataEnvio As String = "DataEnvio"
            Public Shared VersaoSoftware As String = "VersaoSoftware"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            ''' <summary>
            ''' The last name matches the last column added to the schema, index 18.
            ''' </summary>
            Public Shared ModifiedBy As String = "ModifiedBy"

        End Structure
#End Region

    End Class
#End Region

End Namespace
