' Maps the M_ActasDireccaoCurso table in the dbo schema to an active-record object built on
' SubSonic, with one typed property per column. A shared table schema is built lazily once, stored
' in BaseSchema and registered with the "SubSonicProvider" provider. Every constructor, Schema,
' CreateQuery and the column accessors rely on that schema existing first. Instances read and
' write values through GetColumnValue and SetColumnValue, keyed by the names in the Columns
' structure, so those names must match the ColumnName strings in the schema. Nullable columns
' appear as non-nullable values with fixed substitutes for NULL, paired with HasValue flags that
' expose or clear the NULL. The shared Insert and Update methods fill a fresh instance from their
' arguments and save it under the current web or thread user name.
Imports System.Data.Common
Imports System.Linq.Expressions
Imports System.Web
Imports System.Xml.Serialization

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the M_ActasDireccaoCurso table.
    ''' </summary>
    <Serializable()> _
    Public Class ActasDireccaoCurso
        Inherits ActiveRecord(Of ActasDireccaoCurso)

#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Creates an unsaved record. The schema is ensured first so that SetDefaults and later
        ''' column setters have columns to work on. Code-side defaults are then applied, and MarkNew
        ''' flags the object so that Save inserts rather than updates.
        ''' </summary>
        Public Sub New()
            Me.SetSQLProps()
            Me.InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Creates an unsaved record and lets the caller choose the defaults. With True,
        ''' ForceDefaults applies the database-side defaults. With False, no defaults are applied at
        ''' all, unlike the parameterless constructor, which always calls SetDefaults.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            Me.SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Thin wrapper so the constructors that apply code defaults share one call; it adds no
        ''' logic of its own around SetDefaults.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads an existing row by primary key value; for example, New ActasDireccaoCurso(42)
        ''' reads the row whose PK_ActaDireccaoCurso is 42. Defaults are applied before LoadByKey,
        ''' so loaded values replace them. MarkNew is not called here, unlike in the two creation
        ''' constructors.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            Me.SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by matching an arbitrary column, for example New
        ''' ActasDireccaoCurso(Columns.Numero, "7"). Pass a name from the Columns structure so it
        ''' matches the ColumnName registered in the schema.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            Me.SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Shared entry point that every constructor and the Schema property call before touching
        ''' columns. It only delegates to GetTableSchema, whose guard makes repeated calls do
        ''' nothing.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"

        ''' <summary>
        ''' Lazily returns the shared table definition. The Nothing check lets shared callers such
        ''' as CreateQuery and the column accessors work before any instance has been constructed.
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
        ''' Builds the column list once per type, in a fixed order that the positional
        ''' Columns(index) accessors further down rely on. It then publishes the result as
        ''' BaseSchema and registers it with the provider.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            ' IsSchemaInitialized keeps repeated constructor calls from rebuilding and
            ' re-registering the schema, since every construction path passes through here.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schemaTable As TableSchema.Table = New TableSchema.Table("M_ActasDireccaoCurso", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' The column collection must exist before any Add; each TableColumn below is also
                ' constructed with schemaTable as its owner.
                schemaTable.Columns = New TableSchema.TableColumnCollection
                schemaTable.SchemaName = "dbo"
                'columns
                Dim colvarPkActaDireccaoCurso As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                ' Index 0. The key is an identity column (AutoIncrement True, not nullable), so
                ' the database assigns it on insert. The shared Insert method never sets it, while
                ' Update must pass it to identify the row.
                colvarPkActaDireccaoCurso.ColumnName = "PK_ActaDireccaoCurso"
                colvarPkActaDireccaoCurso.DataType = DbType.Int32
                colvarPkActaDireccaoCurso.MaxLength = 0
                colvarPkActaDireccaoCurso.AutoIncrement = True
                colvarPkActaDireccaoCurso.IsNullable = False
                colvarPkActaDireccaoCurso.IsPrimaryKey = True
                colvarPkActaDireccaoCurso.IsForeignKey = False
                colvarPkActaDireccaoCurso.IsReadOnly = False
                schemaTable.Columns.Add(colvarPkActaDireccaoCurso)

                ' Index 1. Although its name suggests a reference to a course, this column and the
                ' other FK_ columns are declared with IsForeignKey False, so the schema carries no
                ' relation for them. Like every column after the key, it is nullable.
                Dim colvarFkCurso As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkCurso.ColumnName = "FK_Curso"
                colvarFkCurso.DataType = DbType.Int32
                colvarFkCurso.MaxLength = 0
                colvarFkCurso.AutoIncrement = False
                colvarFkCurso.IsNullable = True
                colvarFkCurso.IsPrimaryKey = False
                colvarFkCurso.IsForeignKey = False
                colvarFkCurso.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkCurso)

                Dim colvarData As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarData.ColumnName = "Data"
                ' Index 2, a date-time column whose NULL reads back through the Data property as 1
                ' January 1900.
                colvarData.DataType = DbType.DateTime
                colvarData.MaxLength = 0
                colvarData.AutoIncrement = False
                colvarData.IsNullable = True
                colvarData.IsPrimaryKey = False
                colvarData.IsForeignKey = False
                colvarData.IsReadOnly = False
                schemaTable.Columns.Add(colvarData)

                Dim colvarHora As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarHora.ColumnName = "Hora"
                ' Index 3. Hora is held as a non-Unicode string of at most 10 characters rather
                ' than a time type, so the property exposes it as a plain String with no parsing.
                colvarHora.DataType = DbType.AnsiString
                colvarHora.MaxLength = 10
                colvarHora.AutoIncrement = False
                colvarHora.IsNullable = True
                colvarHora.IsPrimaryKey = False
                colvarHora.IsForeignKey = False
                colvarHora.IsReadOnly = False
                schemaTable.Columns.Add(colvarHora)

                Dim colvarFkPresidente As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkPresidente.ColumnName = "FK_Presidente"
                colvarFkPresidente.DataType = DbType.Int32
                colvarFkPresidente.MaxLength = 0
                colvarFkPresidente.AutoIncrement = False
                colvarFkPresidente.IsNullable = True
                colvarFkPresidente.IsPrimaryKey = False
                colvarFkPresidente.IsForeignKey = False
                colvarFkPresidente.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkPresidente)

                Dim colvarFkSecretario As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkSecretario.ColumnName = "FK_Secretario"
                colvarFkSecretario.DataType = DbType.Int32
                colvarFkSecretario.MaxLength = 0
                colvarFkSecretario.AutoIncrement = False
                colvarFkSecretario.IsNullable = True
                colvarFkSecretario.IsPrimaryKey = False
                colvarFkSecretario.IsForeignKey = False
                colvarFkSecretario.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkSecretario)

                Dim colvarActa As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarActa.ColumnName = "Acta"
                colvarActa.DataType = DbType.AnsiString
                ' Index 6. A MaxLength of 2147483647, the largest Int32, marks this text column as
                ' effectively unbounded, unlike the short string columns around it.
                colvarActa.MaxLength = 2147483647
                colvarActa.AutoIncrement = False
                colvarActa.IsNullable = True
                colvarActa.IsPrimaryKey = False
                colvarActa.IsForeignKey = False
                colvarActa.IsReadOnly = False
                schemaTable.Columns.Add(colvarActa)

                Dim colvarActaBloqueada As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarActaBloqueada.ColumnName = "ActaBloqueada"
                ' Index 7, a nullable bit column; the ActaBloqueada property turns its NULL into
                ' False.
                colvarActaBloqueada.DataType = DbType.Boolean
                colvarActaBloqueada.MaxLength = 0
                colvarActaBloqueada.AutoIncrement = False
                colvarActaBloqueada.IsNullable = True
                colvarActaBloqueada.IsPrimaryKey = False
                colvarActaBloqueada.IsForeignKey = False
                colvarActaBloqueada.IsReadOnly = False
                schemaTable.Columns.Add(colvarActaBloqueada)

                Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarCreatedOn.ColumnName = "CreatedOn"
                ' Indexes 8 to 11 hold the audit timestamps and user names; the two user-name
                ' columns are limited to 50 characters.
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

                Dim colvarAnoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarAnoLectivo.ColumnName = "AnoLectivo"
                colvarAnoLectivo.DataType = DbType.Int32
                colvarAnoLectivo.MaxLength = 0
                colvarAnoLectivo.AutoIncrement = False
                colvarAnoLectivo.IsNullable = True
                colvarAnoLectivo.IsPrimaryKey = False
                colvarAnoLectivo.IsForeignKey = False
                colvarAnoLectivo.IsReadOnly = False
                schemaTable.Columns.Add(colvarAnoLectivo)

                ' Indexes 13 and 14 repeat the nullable Int32 layout of FK_Presidente and
                ' FK_Secretario under separate column names.
                Dim colvarFkPresidenteDeleted As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkPresidenteDeleted.ColumnName = "FK_Presidente_Deleted"
                colvarFkPresidenteDeleted.DataType = DbType.Int32
                colvarFkPresidenteDeleted.MaxLength = 0
                colvarFkPresidenteDeleted.AutoIncrement = False
                colvarFkPresidenteDeleted.IsNullable = True
                colvarFkPresidenteDeleted.IsPrimaryKey = False
                colvarFkPresidenteDeleted.IsForeignKey = False
                colvarFkPresidenteDeleted.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkPresidenteDeleted)

                Dim colvarFkSecretarioDeleted As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarFkSecretarioDeleted.ColumnName = "FK_Secretario_Deleted"
                colvarFkSecretarioDeleted.DataType = DbType.Int32
                colvarFkSecretarioDeleted.MaxLength = 0
                colvarFkSecretarioDeleted.AutoIncrement = False
                colvarFkSecretarioDeleted.IsNullable = True
                colvarFkSecretarioDeleted.IsPrimaryKey = False
                colvarFkSecretarioDeleted.IsForeignKey = False
                colvarFkSecretarioDeleted.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkSecretarioDeleted)

                Dim colvarNomeSala As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarNomeSala.ColumnName = "NomeSala"
                colvarNomeSala.DataType = DbType.AnsiString
                ' Index 15 allows up to 100 characters. Numero below, index 16, is a string of up
                ' to 10 characters rather than a number, so any ordering or comparison on it is
                ' textual.
                colvarNomeSala.MaxLength = 100
                colvarNomeSala.AutoIncrement = False
                colvarNomeSala.IsNullable = True
                colvarNomeSala.IsPrimaryKey = False
                colvarNomeSala.IsForeignKey = False
                colvarNomeSala.IsReadOnly = False
                schemaTable.Columns.Add(colvarNomeSala)

                Dim colvarNumero As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
                colvarNumero.ColumnName = "Numero"
                colvarNumero.DataType = DbType.AnsiString
                colvarNumero.MaxLength = 10
                colvarNumero.AutoIncrement = False
                colvarNumero.IsNullable = True
                colvarNumero.IsPrimaryKey = False
                colvarNumero.IsForeignKey = False
                colvarNumero.IsReadOnly = False
                schemaTable.Columns.Add(colvarNumero)

                ' BaseSchema is assigned before provider registration. Registering under the table
                ' name lets queries that name M_ActasDireccaoCurso find this schema through the
                ' provider.
                BaseSchema = schemaTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_ActasDireccaoCurso", schemaTable)
            End If
        End Sub

        ''' <summary>
        ''' Returns a SubSonic Query bound to this table. Going through Schema ensures the schema
        ''' has been built even when no instance exists yet.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#End Region

#Region "Props"

        ''' <summary>
        ''' The key property has no HasValue companion because the column is not nullable.
        ''' </summary>
        <XmlAttribute("Pk_ActaDireccaoCurso")> _
        Public Property Pk_ActaDireccaoCurso() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_ActaDireccaoCurso)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_ActaDireccaoCurso, value)
            End Set
        End Property

        ''' <summary>
        ''' Reading maps a NULL column to 0, so this property cannot tell NULL from a stored 0;
        ''' Fk_CursoHasValue makes that distinction. Writing always stores the given integer, so
        ''' assigning 0 stores 0, not NULL. The value is serialized as an XML attribute while the
        ''' HasValue flag is XmlIgnore, so an XML round trip loses the NULL distinction.
        ''' </summary>
        <XmlAttribute("Fk_Curso")> _
        Public Property Fk_Curso() As Integer
            Get
                Dim l_Fk_Curso As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso)
                ' For example, a row with FK_Curso NULL yields l_Fk_Curso = Nothing and the getter
                ' returns 0, while a row holding 12 returns 12.
                Return If(l_Fk_Curso Is Nothing, 0, l_Fk_Curso)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Curso, value)
            End Set
        End Property

        ''' <summary>
        ''' The getter reports whether the raw column is non-NULL. In the setter, False writes NULL,
        ''' while True writes 0 only when the column is currently NULL and otherwise leaves the
        ''' value alone; a stored 12 stays 12.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_CursoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' In the ElseIf below, Not ColumnValue IsNot Nothing evaluates to ColumnValue Is
                ' Nothing, so that branch runs only for a NULL column. And evaluates both sides,
                ' but neither side has side effects.
                Dim ColumnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Curso)
                If value = False Then
                    SetColumnValue(Columns.Fk_Curso, Nothing)
                ElseIf value = True And Not ColumnValue IsNot Nothing Then
                    SetColumnValue(Columns.Fk_Curso, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as midnight on 1 January 1900 rather than DateTime.MinValue, so comparing
        ''' against MinValue will not detect a missing date; DataHasValue is the reliable test.
        ''' </summary>
        <XmlAttribute("Data")> _
        Public Property Data() As DateTime
            Get
                Dim l_Data As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data)
                ' For example, NULL gives New DateTime(1900, 1, 1, 0, 0, 0, 0), and any stored
                ' value comes back unchanged.
                Return If(l_Data Is Nothing, New DateTime(1900, 1, 1, 0, 0, 0, 0), l_Data)
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.Data, value)
            End Set
        End Property

        ''' <summary>
        ''' Follows the same pattern as Fk_CursoHasValue. Setting True on a NULL column writes the
        ''' 1900-01-01 substitute, so Data reads the same value as before while DataHasValue now
        ''' returns True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property DataHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.Data) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim ColumnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data)
                If value = False Then
                    SetColumnValue(Columns.Data, Nothing)
                ElseIf value = True And Not ColumnValue IsNot Nothing Then
                    SetColumnValue(Columns.Data, New DateTime(1900, 1, 1, 0, 0, 0, 0))
                End If
            End Set
        End Property

        ''' <summary>
        ''' String columns have no HasValue companion, and the getter applies no substitute for
        ''' NULL.
        ''' </summary>
        <XmlAttribute("Hora")> _
        Public Property Hora() As String
            Get
                Return GetColumnValue(Of String)(Columns.Hora)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Hora, value)
            End Set
        End Property

        ''' <summary>
        ''' Applies the same NULL-to-0 mapping as Fk_Curso, to the FK_Presidente column;
        ''' Fk_PresidenteHasValue distinguishes NULL from 0.
        ''' </summary>
        <XmlAttribute("Fk_Presidente")> _
        Public Property Fk_Presidente() As Integer
            Get
                Dim l_Fk_Presidente As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Presidente)
                Return If(l_Fk_Presidente Is Nothing, 0, l_Fk_Presidente)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Presidente, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_PresidenteHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Presidente) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim ColumnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Presidente)
                If value = False Then
                    SetColumnValue(Columns.Fk_Presidente, Nothing)
                ElseIf value = True And Not ColumnValue IsNot Nothing Then
                    SetColumnValue(Columns.Fk_Presidente, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Applies the same mapping to FK_Secretario: NULL reads as 0, and writes always store the
        ''' integer given.
        ''' </summary>
        <XmlAttribute("Fk_Secretario")> _
        Public Property Fk_Secretario() As Integer
            Get
                Dim l_Fk_Secretario As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Secretario)
                Return If(l_Fk_Secretario Is Nothing, 0, l_Fk_Secretario)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Secretario, value)
            End Set
        End Property

        ''' <summary>
        ''' The setter follows the same rules as the other flags: False clears the column to NULL,
        ''' and True fills in 0 only when the column is NULL.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_SecretarioHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Secretario) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim ColumnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Secretario)
                If value = False Then
                    SetColumnValue(Columns.Fk_Secretario, Nothing)
                ElseIf value = True And Not ColumnValue IsNot Nothing Then
                    SetColumnValue(Columns.Fk_Secretario, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Backed by the unbounded Acta text column; as an XML attribute, the whole text is written
        ''' into a single attribute value.
        ''' </summary>
        <XmlAttribute("Acta")> _
        Public Property Acta() As String
            Get
                Return GetColumnValue(Of String)(Columns.Acta)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Acta, value)
            End Set
        End Property

        ''' <summary>
        ''' NULL reads as False, so an unset flag and an explicit False look alike here;
        ''' ActaBloqueadaHasValue tells them apart.
        ''' </summary>
        <XmlAttribute("ActaBloqueada")> _
        Public Property ActaBloqueada() As Boolean
            Get
                Dim l_ActaBloqueada As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ActaBloqueada)
                Return If(l_ActaBloqueada Is Nothing, False, l_ActaBloqueada)
            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.ActaBloqueada, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ActaBloqueadaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.ActaBloqueada) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim ColumnValue As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ActaBloqueada)
                If value = False Then
                    SetColumnValue(Columns.ActaBloqueada, Nothing)
                ElseIf value = True And Not ColumnValue IsNot Nothing Then
                    ' Switched on for a NULL column, the flag is filled with False, so
                    ' ActaBloqueada still reads False afterwards while ActaBloqueadaHasValue
                    ' becomes True.
                    SetColumnValue(Columns.ActaBloqueada, False)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same 1900-01-01 substitute for NULL as Data. Insert and Update always write
        ''' this column from their arguments.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim l_CreatedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                Return If(l_CreatedOn Is Nothing, New DateTime(1900, 1, 1, 0, 0, 0, 0), l_CreatedOn)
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
            Set(ByVal value As Boolean)
                Dim ColumnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If value = False Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value = True And Not ColumnValue IsNot Nothing Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1, 0, 0, 0, 0))
                End If
            End Set
        End Property

        ''' <summary>
        ''' The schema limits this column to 50 characters; the property does no length check of its
        ''' own.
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
        ''' Follows the same NULL substitute and HasValue pattern as CreatedOn.
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim l_ModifiedOn As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                Return If(l_ModifiedOn Is Nothing, New DateTime(1900, 1, 1, 0, 0, 0, 0), l_ModifiedOn)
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
            Set(ByVal value As Boolean)
                Dim ColumnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If value = False Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value = True And Not ColumnValue IsNot Nothing Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1, 0, 0, 0, 0))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Paired with ModifiedOn; the schema limits it to 50 characters, and the property does no
        ''' length check.
        ''' </summary>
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
        ''' NULL reads as 0; AnoLectivoHasValue separates NULL from a stored 0.
        ''' </summary>
        <XmlAttribute("AnoLectivo")> _
        Public Property AnoLectivo() As Integer
            Get
                Dim l_AnoLectivo As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivo)
                Return If(l_AnoLectivo Is Nothing, 0, l_AnoLectivo)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.AnoLectivo, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property AnoLectivoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivo) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim ColumnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivo)
                If value = False Then
                    SetColumnValue(Columns.AnoLectivo, Nothing)
                ElseIf value = True And Not ColumnValue IsNot Nothing Then
                    SetColumnValue(Columns.AnoLectivo, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Applies the same NULL-to-0 mapping as Fk_Presidente, but on its own column, so clearing
        ''' one does not affect the other.
        ''' </summary>
        <XmlAttribute("Fk_Presidente_Deleted")> _
        Public Property Fk_Presidente_Deleted() As Integer
            Get
                Dim l_Fk_Presidente_Deleted As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Presidente_Deleted)
                Return If(l_Fk_Presidente_Deleted Is Nothing, 0, l_Fk_Presidente_Deleted)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Presidente_Deleted, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_Presidente_DeletedHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Presidente_Deleted) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim ColumnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Presidente_Deleted)
                If value = False Then
                    SetColumnValue(Columns.Fk_Presidente_Deleted, Nothing)
                ElseIf value = True And Not ColumnValue IsNot Nothing Then
                    SetColumnValue(Columns.Fk_Presidente_Deleted, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Counterpart of Fk_Presidente_Deleted for the FK_Secretario_Deleted column, with the same
        ''' 0 substitute.
        ''' </summary>
        <XmlAttribute("Fk_Secretario_Deleted")> _
        Public Property Fk_Secretario_Deleted() As Integer
            Get
                Dim l_Fk_Secretario_Deleted As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Secretario_Deleted)
                Return If(l_Fk_Secretario_Deleted Is Nothing, 0, l_Fk_Secretario_Deleted)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Secretario_Deleted, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_Secretario_DeletedHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Secretario_Deleted) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim ColumnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Secretario_Deleted)
                If value = False Then
                    SetColumnValue(Columns.Fk_Secretario_Deleted, Nothing)
                ElseIf value = True And Not ColumnValue IsNot Nothing Then
                    SetColumnValue(Columns.Fk_Secretario_Deleted, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The schema allows up to 100 characters; the getter applies no substitute for NULL.
        ''' </summary>
        <XmlAttribute("NomeSala")> _
        Public Property NomeSala() As String
            Get
                Return GetColumnValue(Of String)(Columns.NomeSala)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.NomeSala, value)
            End Set
        End Property

        ''' <summary>
        ''' Numero is textual and limited to 10 characters in the schema.
        ''' </summary>
        <XmlAttribute("Numero")> _
        Public Property Numero() As String
            Get
                Return GetColumnValue(Of String)(Columns.Numero)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Numero, value)
            End Set
        End Property

#End Region


        '''<summary>
        ''' Inserts a record, can be used with the Object Query Builder
        '''</summary>
        Public Shared Sub Insert(ByVal varFk_Curso As Integer, ByVal varData As DateTime, ByVal varHora As String, ByVal varFk_Presidente As Integer, ByVal varFk_Secretario As Integer, ByVal varActa As String, ByVal varActaBloqueada As Boolean, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varAnoLectivo As Integer, ByVal varFk_Presidente_Deleted As Integer, ByVal varFk_Secretario_Deleted As Integer, ByVal varNomeSala As String, ByVal varNumero As String)
            ' The parameterless constructor builds the schema, applies defaults and marks the item
            ' new, so Save below issues an insert and the identity key comes from the database.
            Dim item As New ActasDireccaoCurso()

            ' Every nullable column is assigned through its non-nullable property, so Insert never
            ' stores NULL in them. Passing 0 for a reference-like column stores 0, and a date
            ' argument is stored as given.
            item.Fk_Curso = varFk_Curso

            item.Data = varData

            item.Hora = varHora

            item.Fk_Presidente = varFk_Presidente

            item.Fk_Secretario = varFk_Secretario

            item.Acta = varActa

            item.ActaBloqueada = varActaBloqueada

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.AnoLectivo = varAnoLectivo

            item.Fk_Presidente_Deleted = varFk_Presidente_Deleted

            item.Fk_Secretario_Deleted = varFk_Secretario_Deleted

            item.NomeSala = varNomeSala

            item.Numero = varNumero

            ' During a web request, the current request's user name is passed to Save. Outside
            ' one, such as on a background thread, the thread principal's name is used instead.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                ' Thread.CurrentPrincipal is consulted only when no HttpContext exists, so callers
                ' outside a web request must set a principal on the thread.
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        '''<summary>
        ''' Updates a record, can be used with the Object Query Builder
        '''</summary>
        Public Shared Sub Update(ByVal varPk_ActaDireccaoCurso As Integer, ByVal varFk_Curso As Integer, ByVal varData As DateTime, ByVal varHora As String, ByVal varFk_Presidente As Integer, ByVal varFk_Secretario As Integer, ByVal varActa As String, ByVal varActaBloqueada As Boolean, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varAnoLectivo As Integer, ByVal varFk_Presidente_Deleted As Integer, ByVal varFk_Secretario_Deleted As Integer, ByVal varNomeSala As String, ByVal varNumero As String)
            ' Update builds a fresh object rather than loading the row, so every column value
            ' comes only from the arguments and nothing is read from the database first.
            Dim item As New ActasDireccaoCurso()

            ' The key identifies which row Save writes to; it is the only argument that selects
            ' the row, and all the others are new values.
            item.Pk_ActaDireccaoCurso = varPk_ActaDireccaoCurso

            item.Fk_Curso = varFk_Curso

            item.Data = varData

            item.Hora = varHora

            item.Fk_Presidente = varFk_Presidente

            item.Fk_Secretario = varFk_Secretario

            item.Acta = varActa

            item.ActaBloqueada = varActaBloqueada

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.AnoLectivo = varAnoLectivo

            item.Fk_Presidente_Deleted = varFk_Presidente_Deleted

            item.Fk_Secretario_Deleted = varFk_Secretario_Deleted

            item.NomeSala = varNomeSala

            item.Numero = varNumero

            ' This must come after the constructor, which called MarkNew; without resetting IsNew,
            ' Save would insert a new row instead of updating the existing one.
            item.IsNew = False
            ' Uses the same choice of user name as Insert: the request user if an HttpContext
            ' exists, otherwise the thread principal.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#Region "Columns Struct"
        ''' <summary>
        ''' These accessors index Schema.Columns by position, so each index must match the order of
        ''' Columns.Add in GetTableSchema. For example, index 0 is PK_ActaDireccaoCurso because it
        ''' is added first. Inserting a column in the middle of GetTableSchema would shift every
        ''' later accessor.
        ''' </summary>
        Public Shared ReadOnly Property Pk_ActaDireccaoCursoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_CursoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property DataColumn() As TableSchema.TableColumn
            Get
                ' Index 2 resolves to Data, the third column added after the key and FK_Curso.
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property HoraColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_PresidenteColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_SecretarioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property ActaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property ActaBloqueadaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                ' Index 10 is ModifiedOn because ten columns precede it: the key, FK_Curso, Data,
                ' Hora, FK_Presidente, FK_Secretario, Acta, ActaBloqueada, CreatedOn and
                ' CreatedBy.
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property

        Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_Presidente_DeletedColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_Secretario_DeletedColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(14)
            End Get
        End Property

        Public Shared ReadOnly Property NomeSalaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(15)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroColumn() As TableSchema.TableColumn
            Get
                ' Index 16 is the last column added, so the schema holds 17 columns in all.
                Return Schema.Columns(16)
            End Get
        End Property

        ''' <summary>
        ''' Holds the database column names as shared strings. The properties use them when reading
        ''' and writing values, and callers can use them when building queries or calling the
        ''' column-name constructor. Each must match its ColumnName exactly, including the
        ''' upper-case prefixes; for example, Columns.Fk_Curso holds "FK_Curso" although the
        ''' property is spelled Fk_Curso.
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' A Visual Basic structure must declare at least one instance member, and every other
            ''' member here is Shared, so this field exists only to satisfy that rule.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_ActaDireccaoCurso As String = "PK_ActaDireccaoCurso"
            Public Shared Fk_Curso As String = "FK_Curso"
            Public Shared Data As String = "Data"
            Public Shared Hora As String = "Hora"
            Public Shared Fk_Presidente As String = "FK_Presidente"
            Public Shared Fk_Secretario As String = "FK_Secretario"
            Public Shared Acta As String = "Acta"
            Public Shared ActaBloqueada As String = "ActaBloqueada"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared AnoLectivo As String = "AnoLectivo"
            ''' <summary>
            ''' Fk_Presidente_Deleted maps to FK_Presidente_Deleted; the member name and column name
            ''' differ only in the casing of the prefix.
            ''' </summary>
            Public Shared Fk_Presidente_Deleted As String = "FK_Presidente_Deleted"
            Public Shared Fk_Secretario_Deleted As String = "FK_Secretario_Deleted"
            Public Shared NomeSala As String = "NomeSala"
            Public Shared Numero As String = "Numero"
        End Structure

#End Region

    End Class
End Namespace
