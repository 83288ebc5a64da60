' Maps the dbo.P_GrupoAulasConjuntas table to a SubSonic ActiveRecord class and a matching list
' type. GetTableSchema builds the column schema once, stores it in BaseSchema and registers it
' with the SubSonicProvider. Every constructor, the Schema property and the typed column accessors
' go through it before touching data. Row values live in the base record and are read and written
' by column name through the Columns structure. Nullable date columns are exposed as a plain
' DateTime plus a HasValue flag. Insert and Update build a fresh record, copy the arguments in and
' save it under the current web or thread user name.
#Region "Namespaces"

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Xml.Serialization
Imports System.Web
Imports System.Threading

#End Region

Namespace DAL

    ''' <summary>
    ''' Strongly-typed collection for the GrupoAulasConjunta class.
    ''' </summary>
    <Serializable()> _
    Public Class GrupoAulasConjuntaCollection
        Inherits ActiveList(Of GrupoAulasConjunta, GrupoAulasConjuntaCollection)

#Region "Custom Filters"

        ''' <summary>
        ''' Filters an existing collection based on the set criteria. This is an in-memory filter
        ''' </summary>
        ''' <returns>GrupoAulasConjuntaCollection</returns>
        Function Filter() As GrupoAulasConjuntaCollection
            ' Walks the list from the last index down so that removing an item does not shift the
            ' positions of items still to be visited; going upward would skip the element that
            ' slides into the removed slot.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As GrupoAulasConjunta = Me(i)
                ' Each item is checked against every condition in wheres, and the first condition
                ' it fails removes it; Exit For then stops the remaining tests for that item. An
                ' empty wheres removes nothing and returns the list unchanged.
                For Each test As SubSonic.Where In wheres
                    Dim removeItem As Boolean = False
                    ' The property lookup is by name and ignores case, so test.ColumnName must
                    ' name a public property declared in GrupoAulasConjunta.
                    Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(test.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    ' Only Comparison.Equals is evaluated; a condition with any other comparison
                    ' leaves removeItem False, so it never removes an item.
                    If pi.CanRead Then
                        Dim val As Object = pi.GetValue(item, Nothing)
                        Select Case test.Comparison
                            Case SubSonic.Comparison.Equals
                                ' Object.Equals treats two Nothing values as equal and otherwise
                                ' defers to the runtime type's Equals, so the types must match: a
                                ' boxed Integer 5 tested against a parameter given as Long 5
                                ' compares False and the item is removed.
                                If Not Object.Equals(val, test.ParameterValue) Then
                                    removeItem = True
                                End If
                        End Select
                    End If
                    If removeItem Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            ' Returns the same instance after filtering in place, not a copy, so the caller's list
            ' has lost the removed items too.
            Return Me
        End Function

#End Region

    End Class

    ''' <summary>
    ''' An ActiveRecord class wrapping the P_GrupoAulasConjuntas table.
    ''' </summary>
    <Serializable()> _
    Public Class GrupoAulasConjunta
        Inherits ActiveRecord(Of GrupoAulasConjunta)

#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Constructs a new GrupoAulasConjunta object.
        ''' </summary>
        Public Sub New()
            ' The schema must exist before defaults are applied or values are stored, because
            ' column lookups go through it; MarkNew then flags the record so that a later Save
            ' inserts it.
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Constructs a new GrupoAulasConjunta object.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            ' When useDatabaseDefaults is True, ForceDefaults runs instead of SetDefaults; when it
            ' is False, neither default routine is applied.
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Constructs a new GrupoAulasConjunta object.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            ' Defaults are applied first so that the values LoadByKey brings in for keyID replace
            ' them.
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Constructs a new GrupoAulasConjunta object.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            ' columnName should be one of the Columns names; the record is loaded from the row
            ' whose value in that column matches columnValue.
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Shared, so constructors and static members can make sure the schema exists without
        ''' needing an instance.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"

        ''' <summary>
        ''' Retrieves the table's schema.
        ''' </summary>
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' Builds the schema lazily on first shared access, so CreateQuery and the typed
                ' column properties work even before any instance is constructed.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property

        Private Shared Sub GetTableSchema()
            ' This guard keeps the schema built only once per type; later calls return without
            ' rebuilding or re-registering it.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schemaTable As TableSchema.Table
                schemaTable = New TableSchema.Table("P_GrupoAulasConjuntas", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schemaTable.Columns = New TableSchema.TableColumnCollection
                schemaTable.SchemaName = "dbo"
                
                ' Columns are added in a fixed order, and the typed column properties read them
                ' back by index: 0 primary key, 1 FK_OfertaTurnoProfessor, 2 Grupo, 3 CreatedOn, 4
                ' CreatedBy, 5 ModifiedOn, 6 ModifiedBy. Inserting a column anywhere but the end
                ' shifts those indexes.
                Dim colvarPkGrupoAulasConjuntas = New TableSchema.TableColumn(schemaTable)
                colvarPkGrupoAulasConjuntas.ColumnName = "PK_GrupoAulasConjuntas"
                colvarPkGrupoAulasConjuntas.DataType = DbType.Int32
                colvarPkGrupoAulasConjuntas.MaxLength = 0
                ' AutoIncrement marks the key as generated by the database, which is why Insert
                ' never sets Pk_GrupoAulasConjuntas.
                colvarPkGrupoAulasConjuntas.AutoIncrement = True
                colvarPkGrupoAulasConjuntas.IsNullable = False
                colvarPkGrupoAulasConjuntas.IsPrimaryKey = True
                colvarPkGrupoAulasConjuntas.IsForeignKey = False
                colvarPkGrupoAulasConjuntas.IsReadOnly = False
                schemaTable.Columns.Add(colvarPkGrupoAulasConjuntas)
                
                Dim colvarFkOfertaTurnoProfessor = New TableSchema.TableColumn(schemaTable)
                colvarFkOfertaTurnoProfessor.ColumnName = "FK_OfertaTurnoProfessor"
                colvarFkOfertaTurnoProfessor.DataType = DbType.Int32
                colvarFkOfertaTurnoProfessor.MaxLength = 0
                colvarFkOfertaTurnoProfessor.AutoIncrement = False
                colvarFkOfertaTurnoProfessor.IsNullable = False
                colvarFkOfertaTurnoProfessor.IsPrimaryKey = False
                ' Although the column is named like a key, it is declared with IsForeignKey False,
                ' so the schema records no relation for it.
                colvarFkOfertaTurnoProfessor.IsForeignKey = False
                colvarFkOfertaTurnoProfessor.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkOfertaTurnoProfessor)
                
                Dim colvarGrupo = New TableSchema.TableColumn(schemaTable)
                colvarGrupo.ColumnName = "Grupo"
                colvarGrupo.DataType = DbType.Int32
                colvarGrupo.MaxLength = 0
                colvarGrupo.AutoIncrement = False
                colvarGrupo.IsNullable = False
                colvarGrupo.IsPrimaryKey = False
                colvarGrupo.IsForeignKey = False
                colvarGrupo.IsReadOnly = False
                schemaTable.Columns.Add(colvarGrupo)
                
                ' The four audit columns are nullable, which is why the date properties below pair
                ' a fallback value with a HasValue flag.
                Dim colvarCreatedOn = New TableSchema.TableColumn(schemaTable)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedOn)
                
                Dim colvarCreatedBy = New TableSchema.TableColumn(schemaTable)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                ' MaxLength 50 caps CreatedBy and ModifiedBy, and AnsiString maps them to a
                ' non-Unicode string type.
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedBy)
                
                Dim colvarModifiedOn = New TableSchema.TableColumn(schemaTable)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarModifiedOn)
                
                Dim colvarModifiedBy = New TableSchema.TableColumn(schemaTable)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                schemaTable.Columns.Add(colvarModifiedBy)
                
                ' Storing the table in BaseSchema is what lets the Schema property stop calling
                ' SetSQLProps; registering it with the provider under the table name makes it
                ' available to queries that look the table up by name.
                BaseSchema = schemaTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("P_GrupoAulasConjuntas", schemaTable)
            End If
        End Sub

        Public Shared Function CreateQuery() As Query
            ' Builds a query against this table's schema, and Schema builds that schema first if
            ' needed.
            Return New Query(Schema)
        End Function

#End Region

#Region "Props"

        <XmlAttribute("Pk_GrupoAulasConjuntas")> _
        Public Property Pk_GrupoAulasConjuntas() As Integer
            Get
                ' Values are read and written by column name from the Columns structure, so each
                ' name must match a ColumnName given in GetTableSchema.
                Return GetColumnValue(Of Integer)(Columns.Pk_GrupoAulasConjuntas)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_GrupoAulasConjuntas, value)
            End Set
        End Property

        <XmlAttribute("Fk_OfertaTurnoProfessor")> _
        Public Property Fk_OfertaTurnoProfessor() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Fk_OfertaTurnoProfessor)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_OfertaTurnoProfessor, value)
            End Set
        End Property

        <XmlAttribute("Grupo")> _
        Public Property Grupo() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Grupo)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Grupo, value)
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim result As DateTime
                ' A NULL CreatedOn is returned as the fixed fallback DateTime constructed below
                ' rather than as Nothing, so callers cannot tell NULL from a stored fallback
                ' without CreatedOnHasValue.
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If (Not valueInDb.HasValue) Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = valueInDb.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                ' Always stores a non-null value; in this class, NULL is written only by setting
                ' CreatedOnHasValue to False.
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Lets callers and bindings see and control NULL separately from the DateTime value;
        ''' XmlIgnore keeps it out of XML serialization.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                ' False clears the column to NULL. True is acted on only when the column is NULL,
                ' storing the getter's fallback date, and an existing date is left as it is.
                ' Example: with the column NULL, setting True stores the fallback and HasValue
                ' then reads True; with a date present, setting True changes nothing.
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                Else
                    ' Within this branch value is already True, so the test reduces to the column
                    ' being NULL.
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                    End If
                End If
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
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                ' Follows the same NULL-to-fallback rule as CreatedOn; check ModifiedOnHasValue to
                ' tell the two apart.
                If (Not valueInDb.HasValue) Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = valueInDb.Value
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
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                ' Mirrors CreatedOnHasValue: False writes NULL, and True fills in the fallback
                ' only when the column is NULL.
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                    End If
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

#End Region

#Region "ForeignKey Properties"

#End Region

#Region "ObjectDataSource support"

        ''' <summary>
        ''' Inserts a record.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_OfertaTurnoProfessor As Integer, ByVal varGrupo As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' The parameterless constructor marks the record new, so Save inserts a row and the
            ' auto-increment key is left for the database to supply.
            Dim item As GrupoAulasConjunta = New GrupoAulasConjunta()
            item.Fk_OfertaTurnoProfessor = varFk_OfertaTurnoProfessor
            item.Grupo = varGrupo
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' Save receives the user name from the current web request when there is one, and
            ' otherwise from the thread's principal, so the method also works outside ASP.NET.
            If Not HttpContext.Current Is Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Updates a record.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_GrupoAulasConjuntas As Integer, ByVal varFk_OfertaTurnoProfessor As Integer, ByVal varGrupo As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' The record is built in memory instead of loaded, so every column, including the
            ' audit ones, is overwritten with the arguments given.
            Dim item As GrupoAulasConjunta = New GrupoAulasConjunta()
            item.Pk_GrupoAulasConjuntas = varPk_GrupoAulasConjuntas
            item.Fk_OfertaTurnoProfessor = varFk_OfertaTurnoProfessor
            item.Grupo = varGrupo
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' The constructor marked the record new; clearing IsNew makes Save update the row
            ' whose key is varPk_GrupoAulasConjuntas rather than insert a new one.
            item.IsNew = False
            If Not HttpContext.Current Is Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Utility Methods"

#End Region

#Region "Typed Columns"

        ''' <summary>
        ''' Index 0 relies on the order in which GetTableSchema adds the columns, and Schema builds
        ''' the table first if needed.
        ''' </summary>
        Public Shared ReadOnly Property Pk_GrupoAulasConjuntasColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_OfertaTurnoProfessorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

#End Region

#Region "Columns Struct"

        ''' <summary>
        ''' Holds the column names as shared strings used by the property accessors and queries; the
        ''' structure itself carries no row data.
        ''' </summary>
        Public Structure Columns

            ''' <summary>
            ''' A Visual Basic structure must declare at least one instance member, so this field
            ''' exists to make Columns compile.
            ''' </summary>
            Dim x As Integer

            Public Shared Pk_GrupoAulasConjuntas As String = "PK_GrupoAulasConjuntas"
            Public Shared Fk_OfertaTurnoProfessor As String = "FK_OfertaTurnoProfessor"
            Public Shared Grupo As String = "Grupo"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"

        End Structure

#End Region

    End Class

End Namespace
