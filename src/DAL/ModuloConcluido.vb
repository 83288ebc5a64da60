' Maps the M_ModuloConcluido table in schema dbo to a SubSonic ActiveRecord. A shared table
' description of fourteen columns is built lazily, and instance properties read and write row
' values through GetColumnValue and SetColumnValue, keyed by the names in the nested Columns
' structure. Every constructor builds that description first, then either applies defaults and
' marks the record new or loads an existing row by key or by a column match. Nullable integer and
' date columns appear as plain values, with 0 or 1 January 1900 standing for a database null and a
' companion HasValue flag to tell them apart. Shared Insert and Update fill a fresh record from
' arguments and save it under the current identity name, and the ...Column accessors fetch schema
' columns by position, so they depend on the order GetTableSchema adds them in.
#Region "Imports"
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports SubSonic
Imports System.Xml.Serialization
Imports System.Web
Imports System.Threading
#End Region

Namespace DAL
    ''' <summary>
    ''' Table: M_ModuloConcluido
    ''' Primary Key: Pk_ModuloConcluido
    ''' </summary>
    <Serializable()> _
    Public Class ModuloConcluido
        Inherits ActiveRecord(Of ModuloConcluido)
#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Constructor for a row that does not exist yet. The schema is built before defaults are
        ''' applied so they work against a registered table, and MarkNew makes a later Save insert a
        ''' row rather than update one.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' With useDatabaseDefaults True, ForceDefaults replaces the SetDefaults step used by the
        ''' other constructors; with False neither runs, so every column starts unset before the
        ''' record is marked new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Used by the default, key and column-match constructors so each applies SetDefaults in
        ''' the same place, after the schema exists and before any load.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads an existing row by its primary key value. Unlike the parameterless constructor
        ''' there is no MarkNew call here, so the record's new or existing state comes from
        ''' LoadByKey.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads a row by matching one column to a value instead of the key; pass a name from the
        ''' Columns structure so it matches the schema's ColumnName.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Every constructor calls this first, and so does Schema. The IsSchemaInitialized check
        ''' inside GetTableSchema means only the first call does any work.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema Accessor"

        ''' <summary>
        ''' Lazy accessor: when BaseSchema is still Nothing it builds the schema on the spot, so
        ''' CreateQuery and the shared ...Column accessors work even before any instance has been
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
        ''' Builds the table description once for the type and stores it in BaseSchema; later calls
        ''' return at once because IsSchemaInitialized is already true.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schemaTable As TableSchema.Table = New TableSchema.Table("M_ModuloConcluido", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' Columns are appended in the order below, and that order is what the ...Column
                ' accessors index into: PK_ModuloConcluido is 0, FK_Escola 1, and so on up to
                ' FK_ComponenteFormacao at 13. Inserting or reordering a column here shifts every
                ' later index.
                schemaTable.Columns = New TableSchema.TableColumnCollection()
                schemaTable.SchemaName = "dbo"
                'columns

                Dim colvarPk_ModuloConcluido As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                ' The primary key is an auto-incremented, non-nullable Int32. That is why Insert
                ' has no key parameter, and why the key property has no HasValue companion.
                colvarPk_ModuloConcluido.ColumnName = "PK_ModuloConcluido"
                colvarPk_ModuloConcluido.DataType = DbType.Int32
                ' MaxLength 0 is given for the fixed-size Int32 and DateTime columns; only the
                ' three AnsiString columns carry a length.
                colvarPk_ModuloConcluido.MaxLength = 0
                colvarPk_ModuloConcluido.AutoIncrement = True
                colvarPk_ModuloConcluido.IsNullable = False
                colvarPk_ModuloConcluido.IsPrimaryKey = True
                ' IsForeignKey is False on every column in this table, including the FK_ ones, so
                ' the schema presents them as plain integer columns with no declared relation.
                colvarPk_ModuloConcluido.IsForeignKey = False
                colvarPk_ModuloConcluido.IsReadOnly = False

                schemaTable.Columns.Add(colvarPk_ModuloConcluido)

                Dim colvarFk_Escola As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                ' FK_Escola, like every FK_ column here, is nullable. Its property maps a null to
                ' 0 and reports the difference through Fk_EscolaHasValue.
                colvarFk_Escola.ColumnName = "FK_Escola"
                colvarFk_Escola.DataType = DbType.Int32
                colvarFk_Escola.MaxLength = 0
                colvarFk_Escola.AutoIncrement = False
                colvarFk_Escola.IsNullable = True
                colvarFk_Escola.IsPrimaryKey = False
                colvarFk_Escola.IsForeignKey = False
                colvarFk_Escola.IsReadOnly = False

                schemaTable.Columns.Add(colvarFk_Escola)

                Dim colvarFk_Modulo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                ' Same nullable Int32 shape as FK_Escola; its position, 2, is what Fk_ModuloColumn
                ' returns.
                colvarFk_Modulo.ColumnName = "FK_Modulo"
                colvarFk_Modulo.DataType = DbType.Int32
                colvarFk_Modulo.MaxLength = 0
                colvarFk_Modulo.AutoIncrement = False
                colvarFk_Modulo.IsNullable = True
                colvarFk_Modulo.IsPrimaryKey = False
                colvarFk_Modulo.IsForeignKey = False
                colvarFk_Modulo.IsReadOnly = False

                schemaTable.Columns.Add(colvarFk_Modulo)

                Dim colvarFk_DistribuicaoModulo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFk_DistribuicaoModulo.ColumnName = "FK_DistribuicaoModulo"
                colvarFk_DistribuicaoModulo.DataType = DbType.Int32
                colvarFk_DistribuicaoModulo.MaxLength = 0
                colvarFk_DistribuicaoModulo.AutoIncrement = False
                colvarFk_DistribuicaoModulo.IsNullable = True
                colvarFk_DistribuicaoModulo.IsPrimaryKey = False
                colvarFk_DistribuicaoModulo.IsForeignKey = False
                colvarFk_DistribuicaoModulo.IsReadOnly = False

                schemaTable.Columns.Add(colvarFk_DistribuicaoModulo)

                Dim colvarFk_Turma As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFk_Turma.ColumnName = "FK_Turma"
                colvarFk_Turma.DataType = DbType.Int32
                colvarFk_Turma.MaxLength = 0
                colvarFk_Turma.AutoIncrement = False
                colvarFk_Turma.IsNullable = True
                colvarFk_Turma.IsPrimaryKey = False
                colvarFk_Turma.IsForeignKey = False
                colvarFk_Turma.IsReadOnly = False

                schemaTable.Columns.Add(colvarFk_Turma)

                Dim colvarDataConcluido As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                ' DataConcluido is a nullable DateTime; through its property a null reads back as
                ' 1 January 1900.
                colvarDataConcluido.ColumnName = "DataConcluido"
                colvarDataConcluido.DataType = DbType.DateTime
                colvarDataConcluido.MaxLength = 0
                colvarDataConcluido.AutoIncrement = False
                colvarDataConcluido.IsNullable = True
                colvarDataConcluido.IsPrimaryKey = False
                colvarDataConcluido.IsForeignKey = False
                colvarDataConcluido.IsReadOnly = False

                schemaTable.Columns.Add(colvarDataConcluido)

                Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                ' The audit columns follow: three nullable DateTime columns, each paired with an
                ' AnsiString column, in the order created, modified, deleted.
                colvarCreatedOn.ColumnName = "CreatedOn"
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
                ' AnsiString with MaxLength 250 describes a non-Unicode text column of up to 250
                ' characters. ModifiedBy and DeletedBy use the same shape.
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 250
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
                colvarModifiedBy.MaxLength = 250
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False

                schemaTable.Columns.Add(colvarModifiedBy)

                Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarDeletedOn.ColumnName = "DeletedOn"
                colvarDeletedOn.DataType = DbType.DateTime
                colvarDeletedOn.MaxLength = 0
                colvarDeletedOn.AutoIncrement = False
                colvarDeletedOn.IsNullable = True
                colvarDeletedOn.IsPrimaryKey = False
                colvarDeletedOn.IsForeignKey = False
                colvarDeletedOn.IsReadOnly = False

                schemaTable.Columns.Add(colvarDeletedOn)

                Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarDeletedBy.ColumnName = "DeletedBy"
                colvarDeletedBy.DataType = DbType.AnsiString
                colvarDeletedBy.MaxLength = 250
                colvarDeletedBy.AutoIncrement = False
                colvarDeletedBy.IsNullable = True
                colvarDeletedBy.IsPrimaryKey = False
                colvarDeletedBy.IsForeignKey = False
                colvarDeletedBy.IsReadOnly = False

                schemaTable.Columns.Add(colvarDeletedBy)

                Dim colvarFk_Disciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                ' FK_Disciplina and FK_ComponenteFormacao are added after the audit columns, not
                ' beside the other FK_ columns, so their accessor indexes are 12 and 13.
                colvarFk_Disciplina.ColumnName = "FK_Disciplina"
                colvarFk_Disciplina.DataType = DbType.Int32
                colvarFk_Disciplina.MaxLength = 0
                colvarFk_Disciplina.AutoIncrement = False
                colvarFk_Disciplina.IsNullable = True
                colvarFk_Disciplina.IsPrimaryKey = False
                colvarFk_Disciplina.IsForeignKey = False
                colvarFk_Disciplina.IsReadOnly = False

                schemaTable.Columns.Add(colvarFk_Disciplina)

                Dim colvarFk_ComponenteFormacao As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFk_ComponenteFormacao.ColumnName = "FK_ComponenteFormacao"
                colvarFk_ComponenteFormacao.DataType = DbType.Int32
                colvarFk_ComponenteFormacao.MaxLength = 0
                colvarFk_ComponenteFormacao.AutoIncrement = False
                colvarFk_ComponenteFormacao.IsNullable = True
                colvarFk_ComponenteFormacao.IsPrimaryKey = False
                colvarFk_ComponenteFormacao.IsForeignKey = False
                colvarFk_ComponenteFormacao.IsReadOnly = False

                schemaTable.Columns.Add(colvarFk_ComponenteFormacao)

                ' Setting BaseSchema is what lets the Schema property return from here on without
                ' rebuilding.
                BaseSchema = schemaTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_ModuloConcluido", schemaTable)
            End If
        End Sub

#End Region

#Region "Query Accessor"
        ''' <summary>
        ''' Returns a fresh SubSonic Query over this table. It goes through Schema, so the table
        ''' description is built on demand if no instance exists yet.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Props"

        ''' <summary>
        ''' The primary key is read directly as Integer; the column is non-nullable, so no null
        ''' mapping is needed.
        ''' </summary>
        <XmlAttribute("Pk_ModuloConcluido")> _
        Public Property Pk_ModuloConcluido() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_ModuloConcluido)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_ModuloConcluido, value)
            End Set
        End Property

        ''' <summary>
        ''' Nullable column exposed as Integer. A stored 0 and a database null both read as 0, so
        ''' check Fk_EscolaHasValue to tell them apart. The setter takes a plain Integer, so
        ''' assigning here always stores a value and never null.
        ''' </summary>
        <XmlAttribute("Fk_Escola")> _
        Public Property Fk_Escola() As Integer
            Get
                ' For a row where FK_Escola is NULL, value has no value and 0 is returned; for a
                ' stored 12, CInt unwraps it to 12.
                Dim value As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
                If Not value.HasValue Then
                    Return 0
                Else
                    Return CInt(value)
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of serialized output, so XML carries only the Fk_Escola
        ''' attribute, where a null appears as 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_EscolaHasValue() As Boolean
            Get
                If Not GetColumnValue(Of Integer?)(Columns.Fk_Escola).HasValue Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The current value is read first so that True can tell a null column from a
                ' filled one. False writes null; True on a null column writes 0; True on a column
                ' already holding a value, for example 7, leaves the 7 in place.
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
                If Not value Then
                    SetColumnValue(Columns.Fk_Escola, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Fk_Escola, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same null-to-0 mapping as Fk_Escola; use Fk_ModuloHasValue to tell a null from a stored
        ''' 0.
        ''' </summary>
        <XmlAttribute("Fk_Modulo")> _
        Public Property Fk_Modulo() As Integer
            Get
                Dim value As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Modulo)
                If Not value.HasValue Then
                    Return 0
                Else
                    Return CInt(value)
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Modulo, value)
            End Set
        End Property

        ''' <summary>
        ''' Same rules as Fk_EscolaHasValue: False stores null, and True stores 0 only when the
        ''' column is currently null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_ModuloHasValue() As Boolean
            Get
                If Not GetColumnValue(Of Integer?)(Columns.Fk_Modulo).HasValue Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Modulo)
                If Not value Then
                    SetColumnValue(Columns.Fk_Modulo, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Fk_Modulo, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same null-to-0 mapping as Fk_Escola, paired with Fk_DistribuicaoModuloHasValue.
        ''' </summary>
        <XmlAttribute("Fk_DistribuicaoModulo")> _
        Public Property Fk_DistribuicaoModulo() As Integer
            Get
                Dim value As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_DistribuicaoModulo)
                If Not value.HasValue Then
                    Return 0
                Else
                    Return CInt(value)
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_DistribuicaoModulo, value)
            End Set
        End Property

        ''' <summary>
        ''' False clears the column to null; True fills a null column with 0 and leaves an existing
        ''' value unchanged.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_DistribuicaoModuloHasValue() As Boolean
            Get
                If Not GetColumnValue(Of Integer?)(Columns.Fk_DistribuicaoModulo).HasValue Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_DistribuicaoModulo)
                If Not value Then
                    SetColumnValue(Columns.Fk_DistribuicaoModulo, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Fk_DistribuicaoModulo, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same null-to-0 mapping as Fk_Escola, paired with Fk_TurmaHasValue.
        ''' </summary>
        <XmlAttribute("Fk_Turma")> _
        Public Property Fk_Turma() As Integer
            Get
                Dim value As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
                If Not value.HasValue Then
                    Return 0
                Else
                    Return CInt(value)
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Turma, value)
            End Set
        End Property

        ''' <summary>
        ''' False clears FK_Turma to null; True only writes 0 when the column was null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_TurmaHasValue() As Boolean
            Get
                If Not GetColumnValue(Of Integer?)(Columns.Fk_Turma).HasValue Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
                If Not value Then
                    SetColumnValue(Columns.Fk_Turma, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Fk_Turma, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Nullable DateTime exposed as DateTime: a null reads back as New DateTime(1900, 1, 1).
        ''' Writing that returned date back through the setter stores 1900-01-01 rather than null,
        ''' so use DataConcluidoHasValue to keep a null.
        ''' </summary>
        <XmlAttribute("DataConcluido")> _
        Public Property DataConcluido() As DateTime
            Get
                ' Example: for a null DataConcluido this returns 1900-01-01 00:00; for a stored
                ' date, CDate unwraps the nullable to that same date.
                Dim value As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataConcluido)
                If Not value.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return CDate(value)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DataConcluido, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property DataConcluidoHasValue() As Boolean
            Get
                If Not GetColumnValue(Of DateTime?)(Columns.DataConcluido).HasValue Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' True on a null column stores 1 January 1900, the same value the getter shows for
                ' null, so reading it back gives the same date but HasValue now reports True.
                ' False stores null.
                Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataConcluido)
                If Not value Then
                    SetColumnValue(Columns.DataConcluido, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.DataConcluido, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same 1900-01-01 null mapping as DataConcluido, paired with CreatedOnHasValue.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim value As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not value.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return CDate(value)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' False clears CreatedOn to null; True stores 1 January 1900 only when the column is
        ''' currently null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                If Not GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text columns have no HasValue companion because the String type can itself hold Nothing.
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
        ''' Same 1900-01-01 null mapping as DataConcluido, paired with ModifiedOnHasValue.
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim value As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not value.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return CDate(value)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Same rules as the other date flags: False stores null, and True fills a null column with
        ''' 1 January 1900.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                If Not GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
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
        ''' Same 1900-01-01 null mapping as DataConcluido, paired with DeletedOnHasValue.
        ''' </summary>
        <XmlAttribute("DeletedOn")> _
        Public Property DeletedOn() As DateTime
            Get
                Dim value As DateTime? = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
                If Not value.HasValue Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return CDate(value)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DeletedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' False clears DeletedOn to null; True writes 1 January 1900 only when the column was
        ''' null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property DeletedOnHasValue() As Boolean
            Get
                If Not GetColumnValue(Of DateTime?)(Columns.DeletedOn).HasValue Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
                If Not value Then
                    SetColumnValue(Columns.DeletedOn, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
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

        ''' <summary>
        ''' Same null-to-0 mapping as Fk_Escola, paired with Fk_DisciplinaHasValue.
        ''' </summary>
        <XmlAttribute("Fk_Disciplina")> _
        Public Property Fk_Disciplina() As Integer
            Get
                Dim value As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Disciplina)
                If Not value.HasValue Then
                    Return 0
                Else
                    Return CInt(value)
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Disciplina, value)
            End Set
        End Property

        ''' <summary>
        ''' False stores null in FK_Disciplina; True stores 0 only when the column is currently
        ''' null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_DisciplinaHasValue() As Boolean
            Get
                If Not GetColumnValue(Of Integer?)(Columns.Fk_Disciplina).HasValue Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Disciplina)
                If Not value Then
                    SetColumnValue(Columns.Fk_Disciplina, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Fk_Disciplina, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same null-to-0 mapping as Fk_Escola, paired with Fk_ComponenteFormacaoHasValue.
        ''' </summary>
        <XmlAttribute("Fk_ComponenteFormacao")> _
        Public Property Fk_ComponenteFormacao() As Integer
            Get
                Dim value As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ComponenteFormacao)
                If Not value.HasValue Then
                    Return 0
                Else
                    Return CInt(value)
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_ComponenteFormacao, value)
            End Set
        End Property

        ''' <summary>
        ''' False stores null in FK_ComponenteFormacao; True stores 0 only when the column is
        ''' currently null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_ComponenteFormacaoHasValue() As Boolean
            Get
                If Not GetColumnValue(Of Integer?)(Columns.Fk_ComponenteFormacao).HasValue Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ComponenteFormacao)
                If Not value Then
                    SetColumnValue(Columns.Fk_ComponenteFormacao, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Fk_ComponenteFormacao, 0)
                End If
            End Set
        End Property

#End Region


#Region "Shared Methods"

        ''' <summary>
        ''' Creates a row from the arguments and inserts it. There is no key parameter because the
        ''' key is auto-incremented. Every integer and date argument is written as a value, so this
        ''' path stores 0 or a date, never null. To leave a column null, build an instance and clear
        ''' its HasValue flag instead.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Escola As Integer, varFk_Modulo As Integer, varFk_DistribuicaoModulo As Integer, varFk_Turma As Integer, varDataConcluido As DateTime, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varDeletedOn As DateTime, varDeletedBy As String, varFk_Disciplina As Integer, varFk_ComponenteFormacao As Integer)
            ' The parameterless constructor applies defaults and marks the record new, which is
            ' what makes the Save below an insert.
            Dim item As ModuloConcluido = New ModuloConcluido()

            item.Fk_Escola = varFk_Escola
            item.Fk_Modulo = varFk_Modulo
            item.Fk_DistribuicaoModulo = varFk_DistribuicaoModulo
            item.Fk_Turma = varFk_Turma
            item.DataConcluido = varDataConcluido
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.DeletedOn = varDeletedOn
            item.DeletedBy = varDeletedBy
            item.Fk_Disciplina = varFk_Disciplina
            item.Fk_ComponenteFormacao = varFk_ComponenteFormacao

            ' Inside a web request the save is made under the request user's identity name.
            ' Outside one, for example on a background thread, the thread's current principal
            ' supplies the name.
            If (HttpContext.Current IsNot Nothing) Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Thread.CurrentPrincipal.Identity.Name)
            End If

        End Sub

        ''' <summary>
        ''' Overwrites the row identified by varPk_ModuloConcluido without loading it first. Every
        ''' column, including CreatedOn and CreatedBy, is replaced by the arguments, so callers must
        ''' pass the current values of anything they mean to keep. As with Insert, no argument can
        ''' produce a null.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_ModuloConcluido As Integer, ByVal varFk_Escola As Integer, varFk_Modulo As Integer, varFk_DistribuicaoModulo As Integer, varFk_Turma As Integer, varDataConcluido As DateTime, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varDeletedOn As DateTime, varDeletedBy As String, varFk_Disciplina As Integer, varFk_ComponenteFormacao As Integer)
            ' The constructor marks this record new; that state is reversed below once all values
            ' have been assigned.
            Dim item As ModuloConcluido = New ModuloConcluido()

            item.Pk_ModuloConcluido = varPk_ModuloConcluido
            item.Fk_Escola = varFk_Escola
            item.Fk_Modulo = varFk_Modulo
            item.Fk_DistribuicaoModulo = varFk_DistribuicaoModulo
            item.Fk_Turma = varFk_Turma
            item.DataConcluido = varDataConcluido
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            item.DeletedOn = varDeletedOn
            item.DeletedBy = varDeletedBy
            item.Fk_Disciplina = varFk_Disciplina
            item.Fk_ComponenteFormacao = varFk_ComponenteFormacao

            ' Clearing IsNew makes Save update the row whose key was set above instead of
            ' inserting a new one.
            item.IsNew = False

            ' Same choice of identity name as Insert: the web request user when there is a
            ' request, otherwise the thread's principal.
            If (HttpContext.Current IsNot Nothing) Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Thread.CurrentPrincipal.Identity.Name)
            End If

        End Sub

#End Region


#Region "Columns Struct"
        ''' <summary>
        ''' Positional accessor: it returns Schema.Columns(0), which is the primary key only while
        ''' GetTableSchema adds that column first. Each accessor below relies on the same add order,
        ''' up to index 13.
        ''' </summary>
        Public Shared ReadOnly Property Pk_ModuloConcluidoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ModuloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_DistribuicaoModuloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        ''' <summary>
        ''' Index 5 follows the four FK_ columns that GetTableSchema adds before DataConcluido.
        ''' </summary>
        Public Shared ReadOnly Property DataConcluidoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        ''' <summary>
        ''' Index 7: CreatedBy directly follows CreatedOn in the add order.
        ''' </summary>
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

        ''' <summary>
        ''' Index 12, because FK_Disciplina is added after all six audit columns rather than beside
        ''' the other FK_ columns.
        ''' </summary>
        Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        ''' <summary>
        ''' Index 13, the last column added; a column appended in GetTableSchema would take index
        ''' 14.
        ''' </summary>
        Public Shared ReadOnly Property Fk_ComponenteFormacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Column-name constants passed to GetColumnValue, SetColumnValue and the column-match
        ''' constructor. Each string must match the ColumnName set in GetTableSchema, which uses PK_
        ''' and FK_ where the field names use Pk_ and Fk_.
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' A Visual Basic Structure must declare at least one instance member, and x is that
            ''' member; all the useful fields are Shared.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_ModuloConcluido As String = "PK_ModuloConcluido"
            Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared Fk_Modulo As String = "FK_Modulo"
            Public Shared Fk_DistribuicaoModulo As String = "FK_DistribuicaoModulo"
            Public Shared Fk_Turma As String = "FK_Turma"
            Public Shared DataConcluido As String = "DataConcluido"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared DeletedOn As String = "DeletedOn"
            Public Shared DeletedBy As String = "DeletedBy"
            Public Shared Fk_Disciplina As String = "FK_Disciplina"
            Public Shared Fk_ComponenteFormacao As String = "FK_ComponenteFormacao"
        End Structure

    End Class
End Namespace
