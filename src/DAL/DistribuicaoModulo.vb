' Maps one row of the M_DistribuicaoModulo table to an object through SubSonic's ActiveRecord
' base, linking an OfertaCurricular to a ModuloCurricular with order, number, precedence and hour
' values. A shared table schema is built once and registered with the SubSonicProvider data
' service, and every constructor triggers that build before it defaults or loads data. Typed
' properties read and write column values by the names in the Columns structure. Nulls map to 0 or
' to a fixed sentinel DateTime, and companion HasValue flags tell a real null apart. Shared Insert
' and Update helpers fill a fresh instance and save it under the current web or thread user's
' name.
Option Infer Off

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Xml.Serialization
Imports SubSonic
Namespace DAL
	''' <summary>
	''' This is an ActiveRecord class which wraps the M_DistribuicaoModulo table.
	''' </summary>
	<Serializable()> _
	Public Class DistribuicaoModulo
	    Inherits ActiveRecord(Of DistribuicaoModulo)

#Region " Constructors "

#Region "Default constructor"
        ''' <summary>
        ''' Creates a new, unsaved record. The schema has to exist before SetDefaults and MarkNew
        ''' run, because both work against the column metadata it describes.
        ''' </summary>
        Public Sub New()

            ' Must come first in every constructor; defaulting or loading before the schema is
            ' registered would have no column list to work with.
            SetSQLProps()
            InitSetDefaults()
            ' Marks the instance as new, so a later Save inserts a row instead of updating one.
            MarkNew()
        End Sub
#End Region

#Region "Constructor (bool)"
        ''' <summary>
        ''' Like the default constructor, but SetDefaults is never called here. When
        ''' useDatabaseDefaults is True, ForceDefaults runs instead; when it is False, no defaulting
        ''' step runs at all.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)

            SetSQLProps()

            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Wraps SetDefaults so the default, key and column-value constructors share one defaulting
        ''' step.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub
#End Region

#Region "Constructor (key)"
        ''' <summary>
        ''' Builds the schema, applies defaults, then loads the row whose PK_DistribuicaoModulo
        ''' matches keyID. Unlike the two constructors above, MarkNew is not called here.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)

            SetSQLProps()
            InitSetDefaults()
            ' Values loaded from the row replace the defaults set on the line before.
            LoadByKey(keyID)
        End Sub
#End Region

#Region "Constructor (Columnname, Value)"
        ''' <summary>
        ''' Loads by an arbitrary column instead of the key. Pass one of the Columns structure
        ''' strings, such as Columns.Ordem, so the name matches a column in the schema.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)

            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub
#End Region

#Region "SetSQLProps"

        ''' <summary>
        ''' Shared entry point that each constructor calls first. It only delegates to
        ''' GetTableSchema, which does nothing once the schema has been initialized.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub
#End Region

#Region "Schema accessor"
        ''' <summary>
        ''' Builds the schema lazily on first access, so shared members such as CreateQuery and the
        ''' typed column properties work even before any instance has been constructed.
        ''' </summary>
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
            Get
                ' BaseSchema is only set at the end of GetTableSchema, so a Nothing here means the
                ' build has not yet completed.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property
#End Region

#Region "Query Helper"
        ''' <summary>
        ''' Builds the twelve-column description of dbo.M_DistribuicaoModulo once, guarded by
        ''' IsSchemaInitialized. The order in which columns are added matters: the typed column
        ''' properties further down fetch them by position. PK_DistribuicaoModulo must stay at index
        ''' 0 and CargaHorariaTempos at index 11, and inserting or reordering a column here shifts
        ''' every later index.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Shared Sub GetTableSchema()

            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("M_DistribuicaoModulo", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' The collection is created empty, and each column object below is appended to it
                ' in turn.
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns
                Dim colvarPkDistribuicaoModulo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPkDistribuicaoModulo.ColumnName = "PK_DistribuicaoModulo"
                colvarPkDistribuicaoModulo.DataType = DbType.Int32
                ' MaxLength is 0 for every numeric and date column; only the two AnsiString
                ' columns set a real length.
                colvarPkDistribuicaoModulo.MaxLength = 0
                ' The key is an identity column, so Insert never assigns it and the value comes
                ' from the database on save.
                colvarPkDistribuicaoModulo.AutoIncrement = True
                colvarPkDistribuicaoModulo.IsNullable = False
                colvarPkDistribuicaoModulo.IsPrimaryKey = True
                colvarPkDistribuicaoModulo.IsForeignKey = False
                colvarPkDistribuicaoModulo.IsReadOnly = False
                schema.Columns.Add(colvarPkDistribuicaoModulo)

                Dim colvarFkOfertaCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkOfertaCurricular.ColumnName = "FK_OfertaCurricular"
                colvarFkOfertaCurricular.DataType = DbType.Int32
                colvarFkOfertaCurricular.MaxLength = 0
                colvarFkOfertaCurricular.AutoIncrement = False
                colvarFkOfertaCurricular.IsNullable = True
                colvarFkOfertaCurricular.IsPrimaryKey = False
                colvarFkOfertaCurricular.IsForeignKey = True
                colvarFkOfertaCurricular.IsReadOnly = False

                ' FK_OfertaCurricular references M_OfertaCurricular and is nullable, so a
                ' distribution row may exist without an offer. The OfertaCurricular property
                ' resolves this link.
                colvarFkOfertaCurricular.ForeignKeyTableName = "M_OfertaCurricular"

                schema.Columns.Add(colvarFkOfertaCurricular)

                Dim colvarFkModuloCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkModuloCurricular.ColumnName = "FK_ModuloCurricular"
                colvarFkModuloCurricular.DataType = DbType.Int32
                colvarFkModuloCurricular.MaxLength = 0
                colvarFkModuloCurricular.AutoIncrement = False
                colvarFkModuloCurricular.IsNullable = True
                colvarFkModuloCurricular.IsPrimaryKey = False
                colvarFkModuloCurricular.IsForeignKey = True
                colvarFkModuloCurricular.IsReadOnly = False

                ' FK_ModuloCurricular references C_ModuloCurricular and is also nullable.
                colvarFkModuloCurricular.ForeignKeyTableName = "C_ModuloCurricular"

                schema.Columns.Add(colvarFkModuloCurricular)

                Dim colvarOrdem As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarOrdem.ColumnName = "Ordem"
                colvarOrdem.DataType = DbType.Int32
                colvarOrdem.MaxLength = 0
                colvarOrdem.AutoIncrement = False
                colvarOrdem.IsNullable = True
                colvarOrdem.IsPrimaryKey = False
                colvarOrdem.IsForeignKey = False
                colvarOrdem.IsReadOnly = False
                schema.Columns.Add(colvarOrdem)

                Dim colvarPrecedencia As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPrecedencia.ColumnName = "Precedencia"
                colvarPrecedencia.DataType = DbType.Int32
                colvarPrecedencia.MaxLength = 0
                colvarPrecedencia.AutoIncrement = False
                colvarPrecedencia.IsNullable = True
                colvarPrecedencia.IsPrimaryKey = False
                ' Precedencia is declared as a second foreign key into C_ModuloCurricular, the
                ' same table FK_ModuloCurricular references. One row can therefore name both its
                ' own module and a preceding module, and ModuloCurricularToPrecedencia resolves
                ' the second link.
                colvarPrecedencia.IsForeignKey = True
                colvarPrecedencia.IsReadOnly = False

                colvarPrecedencia.ForeignKeyTableName = "C_ModuloCurricular"

                schema.Columns.Add(colvarPrecedencia)

                Dim colvarNumero As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNumero.ColumnName = "Numero"
                colvarNumero.DataType = DbType.Int32
                colvarNumero.MaxLength = 0
                colvarNumero.AutoIncrement = False
                colvarNumero.IsNullable = True
                colvarNumero.IsPrimaryKey = False
                colvarNumero.IsForeignKey = False
                colvarNumero.IsReadOnly = False
                schema.Columns.Add(colvarNumero)

                Dim colvarCargaHoraria As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarCargaHoraria.ColumnName = "CargaHoraria"
                ' CargaHoraria and CargaHorariaTempos are the only Double columns; every other
                ' numeric column is Int32.
                colvarCargaHoraria.DataType = DbType.Double
                colvarCargaHoraria.MaxLength = 0
                colvarCargaHoraria.AutoIncrement = False
                colvarCargaHoraria.IsNullable = True
                colvarCargaHoraria.IsPrimaryKey = False
                colvarCargaHoraria.IsForeignKey = False
                colvarCargaHoraria.IsReadOnly = False
                schema.Columns.Add(colvarCargaHoraria)

                Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                ' Records the SQL Server getdate() expression as this column's database default;
                ' ModifiedOn carries the same setting.
                colvarCreatedOn.DefaultSetting = "(getdate())"
                schema.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                ' CreatedBy and ModifiedBy are ANSI strings limited to 50 characters, which bounds
                ' the user names stored in them.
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

                Dim colvarCargaHorariaTempos As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarCargaHorariaTempos.ColumnName = "CargaHorariaTempos"
                colvarCargaHorariaTempos.DataType = DbType.Double
                colvarCargaHorariaTempos.MaxLength = 0
                colvarCargaHorariaTempos.AutoIncrement = False
                colvarCargaHorariaTempos.IsNullable = True
                colvarCargaHorariaTempos.IsPrimaryKey = False
                colvarCargaHorariaTempos.IsForeignKey = False
                colvarCargaHorariaTempos.IsReadOnly = False
                schema.Columns.Add(colvarCargaHorariaTempos)

                ' The schema is published to BaseSchema before it is registered with the provider
                ' under the table name. The provider registration is what lets queries built from
                ' this schema be resolved later.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_DistribuicaoModulo", schema)
            End If
        End Sub
#End Region

#End Region

#Region "Query Accessor"

        ''' <summary>
        ''' Returns a SubSonic Query bound to this table. Going through Schema guarantees the schema
        ''' is built first.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region " Properties "

        ''' <summary>
        ''' Read as a plain Integer because the column is not nullable. Update sets it explicitly to
        ''' target an existing row.
        ''' </summary>
        <XmlAttribute("Pk_DistribuicaoModulo")> _
        Public Property Pk_DistribuicaoModulo() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_DistribuicaoModulo)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_DistribuicaoModulo, value)
            End Set
        End Property

        ''' <summary>
        ''' A nullable column exposed as Integer. A database null reads as 0, so a null and a stored
        ''' 0 look the same here; use Fk_OfertaCurricularHasValue to tell them apart. Every nullable
        ''' numeric property below follows this same pattern.
        ''' </summary>
        <XmlAttribute("Fk_OfertaCurricular")> _
        Public Property Fk_OfertaCurricular() As Integer
            Get
                Dim fieldValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaCurricular)
                If Not fieldValue.HasValue Then
                    Return 0
                Else
                    Return fieldValue.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_OfertaCurricular, value)
            End Set
        End Property
        ''' <summary>
        ''' Excluded from XML, so serialization writes only the Integer value: a null key goes out
        ''' as 0 and comes back as 0, not null. Setting False stores null. Setting True stores 0
        ''' only when the column is currently null and otherwise leaves the existing value, so a
        ''' stored 12 stays 12.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_OfertaCurricularHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaCurricular).HasValue
            End Get
            Set(ByVal value As Boolean)
                ' The current value is read first so that setting True never overwrites a value
                ' that is already present.
                Dim fieldValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaCurricular)
                If value = False Then
                    SetColumnValue(Columns.Fk_OfertaCurricular, Nothing)
                ElseIf value And (Not fieldValue.HasValue) Then
                    SetColumnValue(Columns.Fk_OfertaCurricular, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same null-to-0 mapping as Fk_OfertaCurricular. The ModuloCurricular property
        ''' resolves this key, and when the key is null that lookup is done with 0.
        ''' </summary>
        <XmlAttribute("Fk_ModuloCurricular")> _
        Public Property Fk_ModuloCurricular() As Integer
            Get
                Dim fieldValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ModuloCurricular)
                If Not fieldValue.HasValue Then
                    Return 0
                Else
                    Return fieldValue.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_ModuloCurricular, value)
            End Set
        End Property
        ''' <summary>
        ''' Follows the same set-True-only-if-null rule as Fk_OfertaCurricularHasValue.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_ModuloCurricularHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ModuloCurricular).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fieldValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_ModuloCurricular)
                If value = False Then
                    SetColumnValue(Columns.Fk_ModuloCurricular, Nothing)
                ElseIf value And (Not fieldValue.HasValue) Then
                    SetColumnValue(Columns.Fk_ModuloCurricular, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Worked case: on a null Ordem, setting OrdemHasValue to True stores 0, so Ordem reads 0
        ''' and OrdemHasValue reads True. Setting OrdemHasValue to False stores null; Ordem still
        ''' reads 0, but OrdemHasValue now reads False.
        ''' </summary>
        <XmlAttribute("Ordem")> _
        Public Property Ordem() As Integer
            Get
                Dim fieldValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
                If Not fieldValue.HasValue Then
                    Return 0
                Else
                    Return fieldValue.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Ordem, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property OrdemHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fieldValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
                If value = False Then
                    SetColumnValue(Columns.Ordem, Nothing)
                ElseIf value And (Not fieldValue.HasValue) Then
                    SetColumnValue(Columns.Ordem, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Holds a C_ModuloCurricular key according to the schema's foreign-key declaration, and
        ''' reads 0 when null. ModuloCurricularToPrecedencia looks the module up through this value.
        ''' </summary>
        <XmlAttribute("Precedencia")> _
        Public Property Precedencia() As Integer
            Get
                Dim fieldValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Precedencia)
                If Not fieldValue.HasValue Then
                    Return 0
                Else
                    Return fieldValue.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Precedencia, value)
            End Set
        End Property
        ''' <summary>
        ''' Setting this to False clears the precedence link to null, while setting Precedencia to 0
        ''' stores an actual 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property PrecedenciaHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Precedencia).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fieldValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Precedencia)
                If value = False Then
                    SetColumnValue(Columns.Precedencia, Nothing)
                ElseIf value And (Not fieldValue.HasValue) Then
                    SetColumnValue(Columns.Precedencia, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Numero follows the same null-to-0 rule as Ordem.
        ''' </summary>
        <XmlAttribute("Numero")> _
        Public Property Numero() As Integer
            Get
                Dim fieldValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Numero)
                If Not fieldValue.HasValue Then
                    Return 0
                Else
                    Return fieldValue.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Numero, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property NumeroHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Numero).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fieldValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Numero)
                If value = False Then
                    SetColumnValue(Columns.Numero, Nothing)
                ElseIf value And (Not fieldValue.HasValue) Then
                    SetColumnValue(Columns.Numero, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A Double column with the same null-to-0 rule; a stored 0.0 and a null are distinguished
        ''' only by CargaHorariaHasValue.
        ''' </summary>
        <XmlAttribute("CargaHoraria")> _
        Public Property CargaHoraria() As Double
            Get
                Dim fieldValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.CargaHoraria)
                If Not fieldValue.HasValue Then
                    Return 0
                Else
                    Return fieldValue.Value
                End If
            End Get
            Set(ByVal value As Double)
                SetColumnValue(Columns.CargaHoraria, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property CargaHorariaHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Double))(Columns.CargaHoraria).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fieldValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.CargaHoraria)
                If value = False Then
                    SetColumnValue(Columns.CargaHoraria, Nothing)
                ElseIf value And (Not fieldValue.HasValue) Then
                    SetColumnValue(Columns.CargaHoraria, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A null date reads as a fixed sentinel DateTime built in the getter, not as
        ''' DateTime.MinValue. A caller cannot tell a null from a stored value equal to that
        ''' sentinel without checking CreatedOnHasValue.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim result As DateTime
                Dim fieldValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not fieldValue.HasValue Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = fieldValue.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
        ''' <summary>
        ''' Setting True on a null CreatedOn writes that same sentinel, so the getter's fallback
        ''' then becomes real stored data.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fieldValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If value = False Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And (Not fieldValue.HasValue) Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' The string columns have no HasValue companion; their value passes straight through
        ''' GetColumnValue and SetColumnValue.
        ''' </summary>
        <XmlAttribute("CreatedBy")> _
        Public Property CreatedBy() As String
            Get
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        ''' <summary>
        ''' Uses the same sentinel fallback as CreatedOn, with the same ambiguity between null and
        ''' the sentinel value.
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim result As DateTime
                Dim fieldValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not fieldValue.HasValue Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = fieldValue.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
        ''' <summary>
        ''' Mirrors CreatedOnHasValue, writing the sentinel only when ModifiedOn is null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fieldValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If value = False Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And (Not fieldValue.HasValue) Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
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
        ''' <summary>
        ''' The second Double column, with the same null-to-0 mapping as CargaHoraria.
        ''' </summary>
        <XmlAttribute("CargaHorariaTempos")> _
        Public Property CargaHorariaTempos() As Double
            Get
                Dim fieldValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.CargaHorariaTempos)
                If Not fieldValue.HasValue Then
                    Return 0
                Else
                    Return fieldValue.Value
                End If
            End Get
            Set(ByVal value As Double)
                SetColumnValue(Columns.CargaHorariaTempos, value)
            End Set
        End Property
        ''' <summary>
        ''' Setting this to True on a null column stores 0.0; an existing value is kept.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CargaHorariaTemposHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Double))(Columns.CargaHorariaTempos).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim fieldValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.CargaHorariaTempos)
                If value = False Then
                    SetColumnValue(Columns.CargaHorariaTempos, Nothing)
                ElseIf value And (Not fieldValue.HasValue) Then
                    SetColumnValue(Columns.CargaHorariaTempos, 0)
                End If
            End Set
        End Property

#End Region

#Region "ForeignKey Properties"
        ''' <summary>
        ''' Loads the LinhaMatriculaModulo rows whose Fk_DistribuicaoModulo equals this record's
        ''' primary key. Each call builds and loads a new collection, so keep the result when
        ''' iterating it more than once.
        ''' </summary>
        Public Function LinhaMatriculaModuloRecords() As LinhaMatriculaModuloCollection
            Return New LinhaMatriculaModuloCollection().Where(LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo, Pk_DistribuicaoModulo).Load
        End Function
#End Region

#Region "ForeignKey Properties"

        ''' <summary>
        ''' Each read calls FetchByID with Fk_ModuloCurricular, so a null key is looked up as 0. The
        ''' setter copies only the given module's primary key into FK_ModuloCurricular, which means
        ''' value must not be Nothing and should already carry its key.
        ''' </summary>
        Public Property ModuloCurricular() As ModuloCurricular
            Get
                Return ModuloCurricular.FetchByID(Me.Fk_ModuloCurricular)
            End Get
            Set(ByVal value As ModuloCurricular)
                ' Uses the literal column name instead of Columns.Fk_ModuloCurricular, so renaming
                ' the column means updating both places.
                Me.SetColumnValue("FK_ModuloCurricular", value.Pk_ModuloCurricular)
            End Set
        End Property

        ''' <summary>
        ''' Resolves the Precedencia column against the same ModuloCurricular table. The setter
        ''' writes the given module's key into Precedencia, not into FK_ModuloCurricular.
        ''' </summary>
        Public Property ModuloCurricularToPrecedencia() As ModuloCurricular
            Get
                Return ModuloCurricular.FetchByID(Me.Precedencia)
            End Get
            Set(ByVal value As ModuloCurricular)
                Me.SetColumnValue("Precedencia", value.Pk_ModuloCurricular)
            End Set
        End Property

        ''' <summary>
        ''' Follows the same pattern for FK_OfertaCurricular: it is read via FetchByID and written
        ''' from value.Pk_OfertaCurricular, and a null key is looked up as 0.
        ''' </summary>
        Public Property OfertaCurricular() As OfertaCurricular
            Get
                Return OfertaCurricular.FetchByID(Me.Fk_OfertaCurricular)
            End Get
            Set(ByVal value As OfertaCurricular)
                Me.SetColumnValue("FK_OfertaCurricular", value.Pk_OfertaCurricular)
            End Set
        End Property

#End Region

#Region "Helpers"

        ''' <summary>
        ''' Creates and saves a new row in one call. Every nullable column is assigned through its
        ''' typed setter, so none is left null: passing 0 stores 0, not null. PK_DistribuicaoModulo
        ''' is not set because the database generates it.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_OfertaCurricular As Integer, ByVal varFk_ModuloCurricular As Integer, ByVal varOrdem As Integer, ByVal varPrecedencia As Integer, ByVal varNumero As Integer, ByVal varCargaHoraria As Double, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varCargaHorariaTempos As Double)
            Dim item As New DistribuicaoModulo()

            item.Fk_OfertaCurricular = varFk_OfertaCurricular
            item.Fk_ModuloCurricular = varFk_ModuloCurricular
            item.Ordem = varOrdem
            item.Precedencia = varPrecedencia
            item.Numero = varNumero
            item.CargaHoraria = varCargaHoraria
            ' CreatedOn and ModifiedOn are stored exactly as passed; nothing here substitutes the
            ' current time.
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.CargaHorariaTempos = varCargaHorariaTempos

            ' The user name handed to Save comes from the web request's user when
            ' HttpContext.Current exists. Otherwise, for example outside ASP.NET, it comes from
            ' the current thread principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Overwrites an existing row without loading it first. A fresh instance gets the given key
        ''' plus every column value, and IsNew is set to False so Save treats it as an existing
        ''' record. Because all columns are written, the caller must also pass the current CreatedOn
        ''' and CreatedBy, or they are replaced.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_DistribuicaoModulo As Integer, ByVal varFk_OfertaCurricular As Integer, ByVal varFk_ModuloCurricular As Integer, ByVal varOrdem As Integer, ByVal varPrecedencia As Integer, ByVal varNumero As Integer, ByVal varCargaHoraria As Double, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varCargaHorariaTempos As Double)
            Dim item As New DistribuicaoModulo()

            item.Pk_DistribuicaoModulo = varPk_DistribuicaoModulo
            item.Fk_OfertaCurricular = varFk_OfertaCurricular
            item.Fk_ModuloCurricular = varFk_ModuloCurricular
            item.Ordem = varOrdem
            item.Precedencia = varPrecedencia
            item.Numero = varNumero
            item.CargaHoraria = varCargaHoraria
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.CargaHorariaTempos = varCargaHorariaTempos
            ' Needed because the default constructor called MarkNew; without this line, Save would
            ' try to insert rather than update the row with this key.
            item.IsNew = False

            ' Picks the saving user in the same way as Insert.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub


#End Region

#Region "Typed Columns"

        ''' <summary>
        ''' Returns the column at index 0 of the schema. These indexes depend on the add order in
        ''' GetTableSchema, and each property reads through Schema, so the schema is built on
        ''' demand.
        ''' </summary>
        Public Shared ReadOnly Property Pk_DistribuicaoModuloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_OfertaCurricularColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ModuloCurricularColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property OrdemColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        ''' <summary>
        ''' Index 4 is Precedencia, the second foreign key into C_ModuloCurricular.
        ''' </summary>
        Public Shared ReadOnly Property PrecedenciaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property CargaHorariaColumn() As TableSchema.TableColumn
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

        ''' <summary>
        ''' Index 11 is the last column added, CargaHorariaTempos.
        ''' </summary>
        Public Shared ReadOnly Property CargaHorariaTemposColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property

#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Holds the column names as the database spells them, with upper-case PK_ and FK_
        ''' prefixes, while the property names use Pk_ and Fk_. GetColumnValue and SetColumnValue
        ''' look columns up by these strings.
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' A Visual Basic Structure must declare at least one instance member variable, so this
            ''' field lets the Structure compile; the members that matter are the Shared strings.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_DistribuicaoModulo As String = "PK_DistribuicaoModulo"
            Public Shared Fk_OfertaCurricular As String = "FK_OfertaCurricular"
            Public Shared Fk_ModuloCurricular As String = "FK_ModuloCurricular"
            Public Shared Ordem As String = "Ordem"
            Public Shared Precedencia As String = "Precedencia"
            Public Shared Numero As String = "Numero"
            Public Shared CargaHoraria As String = "CargaHoraria"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared CargaHorariaTempos As String = "CargaHorariaTempos"
        End Structure

#End Region

        Public Sub SetPKValues()
        End Sub

        ''' <summary>
        ''' Saves only this record; no related LinhaMatriculaModulo, ModuloCurricular or
        ''' OfertaCurricular objects are saved with it.
        ''' </summary>
        Public Sub DeepSave()
            Save()
        End Sub
    End Class
End Namespace
