' Maps one row of the dbo table M_LinhaMatricModuloHistorico onto a SubSonic ActiveRecord object
' holding a grade, its date, several Boolean flags, two integer keys, audit stamps and a free-text
' note. Every constructor first runs SetSQLProps, which builds the column schema once and
' registers it with the "SubSonicProvider" provider. Loading, saving, CreateQuery and the typed
' column accessors all read that same shared BaseSchema. Typed properties read and write through
' the inherited GetColumnValue and SetColumnValue, and each non-string column has a paired
' HasValue property because its getter turns a database null into a default. The shared Insert and
' Update methods build a detached instance from their arguments and save it under the current web
' or thread user name, while the typed column accessors index the schema by position and so depend
' on the order in which GetTableSchema adds columns.
Option Strict Off
Imports System
Imports SubSonic
Imports SubSonic.Schema
Imports System.Data
Imports System.Xml.Serialization

Namespace DAL

    ''' <summary>
    ''' This is an ActiveRecord class which wraps the LinhaMatricModuloHistorico table.
    ''' </summary>
    <Serializable()> _
    Public Class LinhaMatricModuloHistorico
        Inherits ActiveRecord(Of LinhaMatricModuloHistorico)

        ''' <summary>
        ''' Constructor - Mark the new item.
        ''' </summary>
        Public Sub New()

            ' SetSQLProps runs first so the shared schema exists before any default or column
            ' value is touched; after the first build, GetTableSchema finds the schema already
            ' initialized and returns without rebuilding it.
            SetSQLProps()
            InitSetDefaults()
            ' MarkNew flags the instance as not yet stored, so a later Save takes the insert path
            ' rather than updating an existing row.
            MarkNew()

        End Sub


        ''' <summary>
        ''' Unlike the parameterless constructor, this one never calls InitSetDefaults: True applies
        ''' ForceDefaults instead, and False leaves the columns with neither kind of default before
        ''' the object is marked new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)

            SetSQLProps()
            ' Only the database-defaults route is taken here; the column defaults that
            ' InitSetDefaults would apply are skipped in both branches.
            If useDatabaseDefaults Then ForceDefaults()
            MarkNew()

        End Sub

        ''' <summary>
        ''' Thin wrapper over the inherited SetDefaults, called by the parameterless, key and
        ''' column-value constructors but not by the Boolean one.
        ''' </summary>
        Private Sub InitSetDefaults()

            SetDefaults()

        End Sub

        ''' <summary>
        ''' Constructor - Loads the item by pkey
        ''' </summary>
        ''' <param name="keyID">The key ID.</param>
        Public Sub New(ByVal keyID As Object)

            ' The schema marks PK_LinhaMatricModuloHistorico as the sole primary-key column, so
            ' that is the column keyID is matched against when the row is loaded.
            SetSQLProps()
            InitSetDefaults()
            ' Defaults are applied before the load, so values read from the stored row replace
            ' them.
            LoadByKey(keyID)

        End Sub

        ''' <summary>
        ''' Constructor - Loads the item by a column name and value.
        ''' </summary>
        ''' <param name="columnName">Name of the column.</param>
        ''' <param name="columnValue">The column value.</param>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)

            ' columnName should be one of the strings in the Columns structure, such as
            ' Columns.Fk_LinhaMatriculaModulo, so that it names a column present in the schema
            ' built by GetTableSchema.
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)

        End Sub

        ''' <summary>
        ''' Sets the schema name and provider.
        ''' </summary>
        ''' <remarks>If the schema name and provider are not specified in the .config file
        ''' then these values are used instead.</remarks>
        Protected Shared Sub SetSQLProps()

            ' Every constructor and the Schema property route through here, and repeated calls are
            ' harmless because GetTableSchema skips its work once the schema is initialized.
            GetTableSchema()

        End Sub

        ''' <summary>
        ''' Builds the schema on demand when BaseSchema is still Nothing, so shared callers such as
        ''' CreateQuery and the typed column accessors work even before any instance has been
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

        ''' <summary>
        ''' Builds the table definition column by column, then publishes it in two places: the
        ''' inherited BaseSchema used by this class, and the provider's schema registry under the
        ''' table name. The IsSchemaInitialized guard makes later calls return without rebuilding.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If (Not IsSchemaInitialized) Then


                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("M_LinhaMatricModuloHistorico", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' The order of the Add calls below fixes each column's position, from 0 for the
                ' key to 14 for NotaObs. The Typed Columns accessors index into exactly these
                ' positions, so inserting or reordering a column here shifts every accessor after
                ' it.
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                Dim colvarPkLinhaMatricModuloHistorico As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                ' Column names keep the database spelling with upper-case PK_ and FK_ prefixes,
                ' while the properties use Pk_ and Fk_. All lookups go through the Columns
                ' strings, which keep the database spelling.
                colvarPkLinhaMatricModuloHistorico.ColumnName = "PK_LinhaMatricModuloHistorico"
                colvarPkLinhaMatricModuloHistorico.DataType = DbType.Int32
                ' MaxLength 0 is used for every non-string column in this schema; only the
                ' AnsiString columns carry a real limit.
                colvarPkLinhaMatricModuloHistorico.MaxLength = 0
                ' The key is the only auto-increment, non-nullable, primary-key column, so the
                ' database supplies its value on insert, and Insert never sets
                ' Pk_LinhaMatricModuloHistorico.
                colvarPkLinhaMatricModuloHistorico.AutoIncrement = True
                colvarPkLinhaMatricModuloHistorico.IsNullable = False
                colvarPkLinhaMatricModuloHistorico.IsPrimaryKey = True
                colvarPkLinhaMatricModuloHistorico.IsForeignKey = False
                colvarPkLinhaMatricModuloHistorico.IsReadOnly = False
                schema.Columns.Add(colvarPkLinhaMatricModuloHistorico)
                Dim colvarFkLinhaMatriculaModulo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkLinhaMatriculaModulo.ColumnName = "FK_LinhaMatriculaModulo"
                colvarFkLinhaMatriculaModulo.DataType = DbType.Int32
                colvarFkLinhaMatriculaModulo.MaxLength = 0
                colvarFkLinhaMatriculaModulo.AutoIncrement = False
                colvarFkLinhaMatriculaModulo.IsNullable = True
                colvarFkLinhaMatriculaModulo.IsPrimaryKey = False
                ' Although it is named as a foreign key, this column is declared with IsForeignKey
                ' False, as is FK_DocenteLancouNota, so the schema links neither of them to
                ' another table.
                colvarFkLinhaMatriculaModulo.IsForeignKey = False
                colvarFkLinhaMatriculaModulo.IsReadOnly = False
                schema.Columns.Add(colvarFkLinhaMatriculaModulo)
                Dim colvarNota As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNota.ColumnName = "Nota"
                ' The grade is a nullable Double. The Nota property turns a null into 0.0, so
                ' NotaHasValue is the only way to tell an empty grade from a zero one.
                colvarNota.DataType = DbType.Double
                colvarNota.MaxLength = 0
                colvarNota.AutoIncrement = False
                colvarNota.IsNullable = True
                colvarNota.IsPrimaryKey = False
                colvarNota.IsForeignKey = False
                colvarNota.IsReadOnly = False
                schema.Columns.Add(colvarNota)
                Dim colvarDataNota As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDataNota.ColumnName = "DataNota"
                colvarDataNota.DataType = DbType.DateTime
                colvarDataNota.MaxLength = 0
                colvarDataNota.AutoIncrement = False
                colvarDataNota.IsNullable = True
                colvarDataNota.IsPrimaryKey = False
                colvarDataNota.IsForeignKey = False
                colvarDataNota.IsReadOnly = False
                schema.Columns.Add(colvarDataNota)
                Dim colvarNotaTipoProposta As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNotaTipoProposta.ColumnName = "NotaTipoProposta"
                colvarNotaTipoProposta.DataType = DbType.Boolean
                colvarNotaTipoProposta.MaxLength = 0
                colvarNotaTipoProposta.AutoIncrement = False
                colvarNotaTipoProposta.IsNullable = True
                colvarNotaTipoProposta.IsPrimaryKey = False
                colvarNotaTipoProposta.IsForeignKey = False
                colvarNotaTipoProposta.IsReadOnly = False
                schema.Columns.Add(colvarNotaTipoProposta)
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
                ' CreatedBy, ModifiedBy and DeletedBy are all AnsiString columns limited to 250
                ' characters.
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 250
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
                colvarModifiedBy.MaxLength = 250
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                schema.Columns.Add(colvarModifiedBy)
                Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDeletedOn.ColumnName = "DeletedOn"
                colvarDeletedOn.DataType = DbType.DateTime
                colvarDeletedOn.MaxLength = 0
                colvarDeletedOn.AutoIncrement = False
                colvarDeletedOn.IsNullable = True
                colvarDeletedOn.IsPrimaryKey = False
                colvarDeletedOn.IsForeignKey = False
                colvarDeletedOn.IsReadOnly = False
                schema.Columns.Add(colvarDeletedOn)
                Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDeletedBy.ColumnName = "DeletedBy"
                colvarDeletedBy.DataType = DbType.AnsiString
                colvarDeletedBy.MaxLength = 250
                colvarDeletedBy.AutoIncrement = False
                colvarDeletedBy.IsNullable = True
                colvarDeletedBy.IsPrimaryKey = False
                colvarDeletedBy.IsForeignKey = False
                colvarDeletedBy.IsReadOnly = False
                schema.Columns.Add(colvarDeletedBy)
                Dim colvarCriteriosDeAvaliacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarCriteriosDeAvaliacao.ColumnName = "CriteriosDeAvaliacao"
                colvarCriteriosDeAvaliacao.DataType = DbType.Boolean
                colvarCriteriosDeAvaliacao.MaxLength = 0
                colvarCriteriosDeAvaliacao.AutoIncrement = False
                colvarCriteriosDeAvaliacao.IsNullable = True
                colvarCriteriosDeAvaliacao.IsPrimaryKey = False
                colvarCriteriosDeAvaliacao.IsForeignKey = False
                colvarCriteriosDeAvaliacao.IsReadOnly = False
                schema.Columns.Add(colvarCriteriosDeAvaliacao)
                Dim colvarEpocaRecuperacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarEpocaRecuperacao.ColumnName = "EpocaRecuperacao"
                colvarEpocaRecuperacao.DataType = DbType.Boolean
                colvarEpocaRecuperacao.MaxLength = 0
                colvarEpocaRecuperacao.AutoIncrement = False
                colvarEpocaRecuperacao.IsNullable = True
                colvarEpocaRecuperacao.IsPrimaryKey = False
                colvarEpocaRecuperacao.IsForeignKey = False
                colvarEpocaRecuperacao.IsReadOnly = False
                schema.Columns.Add(colvarEpocaRecuperacao)
                Dim colvarFkDocenteLancouNota As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkDocenteLancouNota.ColumnName = "FK_DocenteLancouNota"
                colvarFkDocenteLancouNota.DataType = DbType.Int32
                colvarFkDocenteLancouNota.MaxLength = 0
                colvarFkDocenteLancouNota.AutoIncrement = False
                colvarFkDocenteLancouNota.IsNullable = True
                colvarFkDocenteLancouNota.IsPrimaryKey = False
                colvarFkDocenteLancouNota.IsForeignKey = False
                colvarFkDocenteLancouNota.IsReadOnly = False
                schema.Columns.Add(colvarFkDocenteLancouNota)
                Dim colvarNotaObs As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNotaObs.ColumnName = "NotaObs"
                colvarNotaObs.DataType = DbType.AnsiString
                ' NotaObs is the widest text column, allowing up to 1000 characters.
                colvarNotaObs.MaxLength = 1000
                colvarNotaObs.AutoIncrement = False
                colvarNotaObs.IsNullable = True
                colvarNotaObs.IsPrimaryKey = False
                colvarNotaObs.IsForeignKey = False
                colvarNotaObs.IsReadOnly = False
                schema.Columns.Add(colvarNotaObs)


                ' Assigning BaseSchema is what stops the Schema property from rebuilding. The
                ' AddSchema call that follows lets provider-level queries find the table by the
                ' name M_LinhaMatricModuloHistorico.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_LinhaMatricModuloHistorico", schema)
            End If
        End Sub

#Region "Query Accessor"
        ''' <summary>
        ''' Goes through the Schema property rather than BaseSchema, so the schema is built on
        ''' demand if no instance exists yet.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Holds the literal column names used by every property getter and setter, and therefore
        ''' by Insert and Update. Each string must match the ColumnName given in GetTableSchema
        ''' exactly, or GetColumnValue and SetColumnValue would address a column the schema does not
        ''' have.
        ''' </summary>
        Public Structure Columns

            ''' <summary>
            ''' A Visual Basic Structure must declare at least one instance member, and every other
            ''' member here is Shared, so this field is what makes the declaration legal.
            ''' </summary>
            Dim x As Integer

            Public Shared Pk_LinhaMatricModuloHistorico As String = "PK_LinhaMatricModuloHistorico"
            Public Shared Fk_LinhaMatriculaModulo As String = "FK_LinhaMatriculaModulo"
            Public Shared Nota As String = "Nota"
            Public Shared DataNota As String = "DataNota"
            Public Shared NotaTipoProposta As String = "NotaTipoProposta"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared DeletedOn As String = "DeletedOn"
            Public Shared DeletedBy As String = "DeletedBy"
            Public Shared CriteriosDeAvaliacao As String = "CriteriosDeAvaliacao"
            Public Shared EpocaRecuperacao As String = "EpocaRecuperacao"
            Public Shared Fk_DocenteLancouNota As String = "FK_DocenteLancouNota"
            Public Shared NotaObs As String = "NotaObs"

        End Structure
#End Region

#Region "Properties"

        ''' <summary>
        ''' XmlAttribute makes each mapped property serialize as an attribute named after its
        ''' column.
        ''' </summary>
        <XmlAttribute("Pk_LinhaMatricModuloHistorico")> _
        Public Property Pk_LinhaMatricModuloHistorico() As Integer

            Get
                ' The key is read as a plain Int32 with no Nullable wrapper, because the schema
                ' declares it non-nullable.
                Return CInt(GetColumnValue(Of System.Int32)(Columns.Pk_LinhaMatricModuloHistorico))
            End Get
            Set(ByVal value As Integer)

                SetColumnValue(Columns.Pk_LinhaMatricModuloHistorico, value)
            End Set
        End Property

        <XmlAttribute("Fk_LinhaMatriculaModulo")> _
        Public Property Fk_LinhaMatriculaModulo() As Integer

            Get
                ' This pattern is shared by every non-string column below: the value is read as a
                ' Nullable, and a null makes the getter return Nothing, which Visual Basic
                ' converts to the type's default, here 0. A null key and a stored 0 therefore read
                ' the same; check Fk_LinhaMatriculaModuloHasValue to tell them apart.
                Dim colValue As System.Nullable(Of System.Int32) = GetColumnValue(Of System.Nullable(Of System.Int32))(Columns.Fk_LinhaMatriculaModulo)
                If colValue.HasValue Then
                    Return colValue.Value
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal value As Integer)

                ' The setter takes a plain Integer, so it can only store a number; clearing the
                ' column to null goes through Fk_LinhaMatriculaModuloHasValue = False.
                SetColumnValue(Columns.Fk_LinhaMatriculaModulo, value)
            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore keeps the HasValue helpers out of XML output. A serialized record therefore
        ''' shows the defaulted value (0, False or 1900-01-01) for a null column, with no marker
        ''' that it was null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_LinhaMatriculaModuloHasValue() As Boolean
            Get
                Dim colValue As System.Nullable(Of System.Int32) = GetColumnValue(Of System.Nullable(Of System.Int32))(Columns.Fk_LinhaMatriculaModulo)
                If colValue.HasValue Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                ' Every HasValue setter works this way: False clears the column to Nothing, and
                ' True stores a placeholder (0 here) only if the column is currently null, leaving
                ' an existing value untouched. For example, a stored 42 stays 42 after setting
                ' True, while a null becomes 0.
                Dim colValue As System.Nullable(Of System.Int32) = GetColumnValue(Of System.Nullable(Of System.Int32))(Columns.Fk_LinhaMatriculaModulo)
                If Not value Then
                    SetColumnValue(Columns.Fk_LinhaMatriculaModulo, Nothing)
                ElseIf (value And Not colValue.HasValue) Then
                    SetColumnValue(Columns.Fk_LinhaMatriculaModulo, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Nota")> _
        Public Property Nota() As Double

            Get
                Dim colValue As System.Nullable(Of System.Double) = GetColumnValue(Of System.Nullable(Of System.Double))(Columns.Nota)
                If colValue.HasValue Then
                    Return colValue.Value
                Else
                    ' Visual Basic converts Nothing to 0.0 for a Double, so a missing grade reads
                    ' as zero.
                    Return Nothing
                End If
            End Get
            Set(ByVal value As Double)

                ' Only a concrete Double can be written here; NotaHasValue = False is the route
                ' back to a null grade.
                SetColumnValue(Columns.Nota, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property NotaHasValue() As Boolean
            Get
                Dim colValue As System.Nullable(Of System.Double) = GetColumnValue(Of System.Nullable(Of System.Double))(Columns.Nota)
                If colValue.HasValue Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                Dim colValue As System.Nullable(Of System.Double) = GetColumnValue(Of System.Nullable(Of System.Double))(Columns.Nota)
                If Not value Then
                    SetColumnValue(Columns.Nota, Nothing)
                ElseIf (value And Not colValue.HasValue) Then
                    SetColumnValue(Columns.Nota, 0)
                End If
            End Set
        End Property

        <XmlAttribute("DataNota")> _
        Public Property DataNota() As System.DateTime

            Get
                Dim colValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.DataNota)
                If colValue.HasValue Then
                    Return colValue.Value
                Else
                    ' A null DataNota reads as 1 January 1900, and DataNotaHasValue = True writes
                    ' that same date, so the getter and the HasValue setter agree on the
                    ' placeholder.
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As System.DateTime)

                SetColumnValue(Columns.DataNota, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property DataNotaHasValue() As Boolean
            Get
                Dim colValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.DataNota)
                If colValue.HasValue Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                Dim colValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.DataNota)
                If Not value Then
                    SetColumnValue(Columns.DataNota, Nothing)
                ElseIf (value And Not colValue.HasValue) Then
                    ' This is the same placeholder the getter returns for a null. After setting
                    ' True on an empty column, DataNota reads exactly as before, but the column is
                    ' no longer null.
                    SetColumnValue(Columns.DataNota, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        <XmlAttribute("NotaTipoProposta")> _
        Public Property NotaTipoProposta() As Boolean

            Get
                Dim colValue As System.Nullable(Of System.Boolean) = GetColumnValue(Of System.Nullable(Of System.Boolean))(Columns.NotaTipoProposta)
                If colValue.HasValue Then
                    Return colValue.Value
                Else
                    ' Nothing becomes False for a Boolean, so through this getter a null flag and
                    ' an explicit False look the same.
                    Return Nothing
                End If
            End Get
            Set(ByVal value As Boolean)

                SetColumnValue(Columns.NotaTipoProposta, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property NotaTipoPropostaHasValue() As Boolean
            Get
                Dim colValue As System.Nullable(Of System.Boolean) = GetColumnValue(Of System.Nullable(Of System.Boolean))(Columns.NotaTipoProposta)
                If colValue.HasValue Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                Dim colValue As System.Nullable(Of System.Boolean) = GetColumnValue(Of System.Nullable(Of System.Boolean))(Columns.NotaTipoProposta)
                If Not value Then
                    SetColumnValue(Columns.NotaTipoProposta, Nothing)
                ElseIf (value And Not colValue.HasValue) Then
                    ' For Boolean columns the placeholder is False, matching what the getter
                    ' returns for a null.
                    SetColumnValue(Columns.NotaTipoProposta, False)
                End If
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As System.DateTime

            Get
                Dim colValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.CreatedOn)
                If colValue.HasValue Then
                    Return colValue.Value
                Else
                    ' CreatedOn, ModifiedOn and DeletedOn follow the same 1900-01-01 convention as
                    ' DataNota.
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As System.DateTime)

                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Dim colValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.CreatedOn)
                If colValue.HasValue Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                Dim colValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf (value And Not colValue.HasValue) Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        <XmlAttribute("CreatedBy")> _
        Public Property CreatedBy() As String

            Get
                ' String columns have no HasValue pair. The getter returns whatever GetColumnValue
                ' yields, with no defaulting, so callers handle a missing value themselves.
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(ByVal value As String)

                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As System.DateTime

            Get
                Dim colValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.ModifiedOn)
                If colValue.HasValue Then
                    Return colValue.Value
                Else
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As System.DateTime)

                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Dim colValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.ModifiedOn)
                If colValue.HasValue Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                Dim colValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf (value And Not colValue.HasValue) Then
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

        <XmlAttribute("DeletedOn")> _
        Public Property DeletedOn() As System.DateTime

            Get
                Dim colValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.DeletedOn)
                If colValue.HasValue Then
                    Return colValue.Value
                Else
                    ' A DeletedOn of 1900-01-01 means either the column is null or that date was
                    ' stored; DeletedOnHasValue separates the two cases.
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As System.DateTime)

                SetColumnValue(Columns.DeletedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property DeletedOnHasValue() As Boolean
            Get
                Dim colValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.DeletedOn)
                If colValue.HasValue Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                Dim colValue As System.Nullable(Of System.DateTime) = GetColumnValue(Of System.Nullable(Of System.DateTime))(Columns.DeletedOn)
                If Not value Then
                    SetColumnValue(Columns.DeletedOn, Nothing)
                ElseIf (value And Not colValue.HasValue) Then
                    SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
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

        <XmlAttribute("CriteriosDeAvaliacao")> _
        Public Property CriteriosDeAvaliacao() As Boolean

            Get
                Dim colValue As System.Nullable(Of System.Boolean) = GetColumnValue(Of System.Nullable(Of System.Boolean))(Columns.CriteriosDeAvaliacao)
                If colValue.HasValue Then
                    Return colValue.Value
                Else
                    ' As with NotaTipoProposta, a null here reads as False.
                    Return Nothing
                End If
            End Get
            Set(ByVal value As Boolean)

                SetColumnValue(Columns.CriteriosDeAvaliacao, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property CriteriosDeAvaliacaoHasValue() As Boolean
            Get
                Dim colValue As System.Nullable(Of System.Boolean) = GetColumnValue(Of System.Nullable(Of System.Boolean))(Columns.CriteriosDeAvaliacao)
                If colValue.HasValue Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                Dim colValue As System.Nullable(Of System.Boolean) = GetColumnValue(Of System.Nullable(Of System.Boolean))(Columns.CriteriosDeAvaliacao)
                If Not value Then
                    SetColumnValue(Columns.CriteriosDeAvaliacao, Nothing)
                ElseIf (value And Not colValue.HasValue) Then
                    SetColumnValue(Columns.CriteriosDeAvaliacao, False)
                End If
            End Set
        End Property

        <XmlAttribute("EpocaRecuperacao")> _
        Public Property EpocaRecuperacao() As Boolean

            Get
                Dim colValue As System.Nullable(Of System.Boolean) = GetColumnValue(Of System.Nullable(Of System.Boolean))(Columns.EpocaRecuperacao)
                If colValue.HasValue Then
                    Return colValue.Value
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal value As Boolean)

                SetColumnValue(Columns.EpocaRecuperacao, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property EpocaRecuperacaoHasValue() As Boolean
            Get
                Dim colValue As System.Nullable(Of System.Boolean) = GetColumnValue(Of System.Nullable(Of System.Boolean))(Columns.EpocaRecuperacao)
                If colValue.HasValue Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                Dim colValue As System.Nullable(Of System.Boolean) = GetColumnValue(Of System.Nullable(Of System.Boolean))(Columns.EpocaRecuperacao)
                If Not value Then
                    SetColumnValue(Columns.EpocaRecuperacao, Nothing)
                ElseIf (value And Not colValue.HasValue) Then
                    SetColumnValue(Columns.EpocaRecuperacao, False)
                End If
            End Set
        End Property

        <XmlAttribute("Fk_DocenteLancouNota")> _
        Public Property Fk_DocenteLancouNota() As Integer

            Get
                Dim colValue As System.Nullable(Of System.Int32) = GetColumnValue(Of System.Nullable(Of System.Int32))(Columns.Fk_DocenteLancouNota)
                If colValue.HasValue Then
                    Return colValue.Value
                Else
                    ' A null here reads as 0, the same convention as Fk_LinhaMatriculaModulo.
                    Return Nothing
                End If
            End Get
            Set(ByVal value As Integer)

                SetColumnValue(Columns.Fk_DocenteLancouNota, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_DocenteLancouNotaHasValue() As Boolean
            Get
                Dim colValue As System.Nullable(Of System.Int32) = GetColumnValue(Of System.Nullable(Of System.Int32))(Columns.Fk_DocenteLancouNota)
                If colValue.HasValue Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                Dim colValue As System.Nullable(Of System.Int32) = GetColumnValue(Of System.Nullable(Of System.Int32))(Columns.Fk_DocenteLancouNota)
                If Not value Then
                    SetColumnValue(Columns.Fk_DocenteLancouNota, Nothing)
                ElseIf (value And Not colValue.HasValue) Then
                    SetColumnValue(Columns.Fk_DocenteLancouNota, 0)
                End If
            End Set
        End Property

        <XmlAttribute("NotaObs")> _
        Public Property NotaObs() As String

            Get
                ' The schema bounds NotaObs at 1000 characters, but neither accessor checks that
                ' length; the value passes straight through.
                Return GetColumnValue(Of String)(Columns.NotaObs)
            End Get
            Set(ByVal value As String)

                SetColumnValue(Columns.NotaObs, value)
            End Set
        End Property

#End Region


#Region "Shared Insert or Update methods"
        'no save & update methods where pk is not set to identity (non-writable or a composite primary key)
        Public Shared Sub Insert(ByVal varFk_LinhaMatriculaModulo As Integer, ByVal varNota As Double, ByVal varDataNota As System.DateTime, ByVal varNotaTipoProposta As Boolean, ByVal varCreatedOn As System.DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As System.DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As System.DateTime, ByVal varDeletedBy As String, ByVal varCriteriosDeAvaliacao As Boolean, ByVal varEpocaRecuperacao As Boolean, ByVal varFk_DocenteLancouNota As Integer, ByVal varNotaObs As String)
            ' A fresh instance runs the parameterless constructor, so it is marked new and has
            ' defaults applied before the arguments overwrite every mapped column except the
            ' auto-increment key. All parameters are non-nullable types, so this path writes
            ' concrete values into every nullable column; for example, a missing grade has to be
            ' passed as 0 and is stored as 0, not null.
            Dim item As New LinhaMatricModuloHistorico()

            item.Fk_LinhaMatriculaModulo = varFk_LinhaMatriculaModulo
            item.Nota = varNota
            item.DataNota = varDataNota
            item.NotaTipoProposta = varNotaTipoProposta
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.DeletedOn = varDeletedOn
            item.DeletedBy = varDeletedBy
            item.CriteriosDeAvaliacao = varCriteriosDeAvaliacao
            item.EpocaRecuperacao = varEpocaRecuperacao
            item.Fk_DocenteLancouNota = varFk_DocenteLancouNota
            item.NotaObs = varNotaObs

            ' The audit user name comes from the web request's identity when running inside an
            ' HTTP request, and from the current thread's principal otherwise; Save receives that
            ' name.
            If (System.Web.HttpContext.Current IsNot Nothing) Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        Public Shared Sub Update(ByVal varPk_LinhaMatricModuloHistorico As Integer, ByVal varFk_LinhaMatriculaModulo As Integer, ByVal varNota As Double, ByVal varDataNota As System.DateTime, ByVal varNotaTipoProposta As Boolean, ByVal varCreatedOn As System.DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As System.DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As System.DateTime, ByVal varDeletedBy As String, ByVal varCriteriosDeAvaliacao As Boolean, ByVal varEpocaRecuperacao As Boolean, ByVal varFk_DocenteLancouNota As Integer, ByVal varNotaObs As String)
            ' Update does not load the existing row. It builds a new instance, copies every
            ' argument in and relies on the key to target the row, so each column, including the
            ' audit fields, is overwritten with the values passed rather than merged with what is
            ' stored.
            Dim item As New LinhaMatricModuloHistorico()

            item.Pk_LinhaMatricModuloHistorico = varPk_LinhaMatricModuloHistorico
            item.Fk_LinhaMatriculaModulo = varFk_LinhaMatriculaModulo
            item.Nota = varNota
            item.DataNota = varDataNota
            item.NotaTipoProposta = varNotaTipoProposta
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.DeletedOn = varDeletedOn
            item.DeletedBy = varDeletedBy
            item.CriteriosDeAvaliacao = varCriteriosDeAvaliacao
            item.EpocaRecuperacao = varEpocaRecuperacao
            item.Fk_DocenteLancouNota = varFk_DocenteLancouNota
            item.NotaObs = varNotaObs
            ' Clearing IsNew after the constructor's MarkNew makes Save update the row identified
            ' by the key; without it, Save would take the insert path.
            item.IsNew = False

            ' User name resolution matches Insert: the request identity when an HTTP context
            ' exists, otherwise the thread principal.
            If (System.Web.HttpContext.Current IsNot Nothing) Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Typed Columns"

        ''' <summary>
        ''' Each accessor returns the column at a fixed position in the shared schema, relying on
        ''' the Add order in GetTableSchema: 0 is the key, 1 is FK_LinhaMatriculaModulo, and so on
        ''' up to 14. Going through Schema builds the schema on demand.
        ''' </summary>
        Public Shared ReadOnly Property Pk_LinhaMatricModuloHistoricoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_LinhaMatriculaModuloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property NotaColumn() As TableSchema.TableColumn
            Get
                ' Position 2 is Nota because it was the third column added, after the key and
                ' FK_LinhaMatriculaModulo.
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property DataNotaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property NotaTipoPropostaColumn() As TableSchema.TableColumn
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

        Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property CriteriosDeAvaliacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property

        Public Shared ReadOnly Property EpocaRecuperacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_DocenteLancouNotaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

        Public Shared ReadOnly Property NotaObsColumn() As TableSchema.TableColumn
            Get
                ' Index 14 is NotaObs, the last of the fifteen columns added, so a column appended
                ' to the schema later would land at position 15.
                Return Schema.Columns(14)
            End Get
        End Property

#End Region

    End Class
End Namespace
