' Maps one database table to an ActiveRecord class, and adds a collection type that filters its
' loaded rows in memory. The table's rows hold an integer year, a description, a day, and created,
' modified and deleted audit stamps and user names. Every constructor first runs SetSQLProps,
' which builds the column schema once, stores it in BaseSchema and registers it with the
' "SubSonicProvider" provider. Typed properties then read and write through GetColumnValue and
' SetColumnValue, keyed by the strings in Columns. The shared Insert and Update helpers fill a new
' instance and save it under the current web or thread user name.
' FicheiroRegistoDisciplinarCollection.Filter drops loaded items that fail the collection's
' equality conditions.
Option Strict Off
Option Explicit On
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Data.OleDb
Imports System.Xml.Serialization


Namespace DALIDENT
#Region "FeriadosAnoLetivo"
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the D_FeriadosAnoLetivo table.
    ''' </summary>
    <Serializable()> Public Class FeriadosAnoLetivo
        Inherits ActiveRecord(Of FeriadosAnoLetivo)

        ''' <summary>
        ''' Builds a blank record. The schema is set up first, then SetDefaults applies the
        ''' code-side defaults, and MarkNew flags the record so the next Save inserts a row rather
        ''' than updating one.
        ''' </summary>
        Public Sub New()
            Me.SetSQLProps()
            Me.InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Skips SetDefaults entirely. When useDatabaseDefaults is True, ForceDefaults runs
        ''' instead. When it is False, no defaults are applied at all. Either way the record is
        ''' marked new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            Me.SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Kept as a separate step so that every loading constructor applies the same defaults
        ''' before its load runs.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub
        ''' <summary>
        ''' Defaults are applied before LoadByKey, so any column the load fills replaces its default
        ''' value.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub
        ''' <summary>
        ''' The columnName should be one of the Columns strings, such as Columns.Dia, so that it
        ''' matches a column name in the schema.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub
        ''' <summary>
        ''' Shared and idempotent. The work happens in GetTableSchema, which does nothing once
        ''' IsSchemaInitialized is set, so calling this from every constructor costs only that check
        ''' after the first time.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        ''' <summary>
        ''' Builds the schema lazily, so shared callers such as CreateQuery and the XxxColumn
        ''' accessors work even before any instance has been constructed.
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
        ''' The order of the Columns.Add calls below sets each column's index. The XxxColumn
        ''' properties rely on it: 0 is the key, 1 AnoLetivo, and so on to 9 DeletedBy. Inserting or
        ''' reordering a column here shifts every accessor after it.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If (Not IsSchemaInitialized) Then
                'Schema declaration
                Dim tblSchema As TableSchema.Table = New TableSchema.Table("D_FeriadosAnoLetivo", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                tblSchema.Columns = New TableSchema.TableColumnCollection
                tblSchema.SchemaName = "dbo"
                'columns

                Dim colvarPkFeriadosAnoLetivo As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                ' Auto-increment primary key. The database assigns it on insert, which is why
                ' Insert never sets Pk_FeriadosAnoLetivo while Update must.
                colvarPkFeriadosAnoLetivo.ColumnName = "PK_FeriadosAnoLetivo"
                colvarPkFeriadosAnoLetivo.DataType = DbType.Int32
                colvarPkFeriadosAnoLetivo.MaxLength = 0
                colvarPkFeriadosAnoLetivo.AutoIncrement = True
                colvarPkFeriadosAnoLetivo.IsNullable = False
                colvarPkFeriadosAnoLetivo.IsPrimaryKey = True
                colvarPkFeriadosAnoLetivo.IsForeignKey = False
                colvarPkFeriadosAnoLetivo.IsReadOnly = False
                tblSchema.Columns.Add(colvarPkFeriadosAnoLetivo)

                Dim colvarAnoLetivo As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarAnoLetivo.ColumnName = "AnoLetivo"
                ' Nullable int. The AnoLetivo property turns a null into 0, so AnoLetivoHasValue
                ' is the only way to tell null apart from a real 0.
                colvarAnoLetivo.DataType = DbType.Int32
                colvarAnoLetivo.MaxLength = 0
                colvarAnoLetivo.AutoIncrement = False
                colvarAnoLetivo.IsNullable = True
                colvarAnoLetivo.IsPrimaryKey = False
                colvarAnoLetivo.IsForeignKey = False
                colvarAnoLetivo.IsReadOnly = False
                tblSchema.Columns.Add(colvarAnoLetivo)

                Dim colvarDescricao As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarDescricao.ColumnName = "Descricao"
                ' AnsiString with MaxLength 255 describes a non-Unicode column of up to 255
                ' characters. The string setters below do not trim or check the length themselves.
                colvarDescricao.DataType = DbType.AnsiString
                colvarDescricao.MaxLength = 255
                colvarDescricao.AutoIncrement = False
                colvarDescricao.IsNullable = True
                colvarDescricao.IsPrimaryKey = False
                colvarDescricao.IsForeignKey = False
                colvarDescricao.IsReadOnly = False
                tblSchema.Columns.Add(colvarDescricao)

                Dim colvarDia As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarDia.ColumnName = "Dia"
                ' Nullable date. Its property getter substitutes 1900-01-01 for null, and the four
                ' audit date columns below follow the same pattern.
                colvarDia.DataType = DbType.DateTime
                colvarDia.MaxLength = 0
                colvarDia.AutoIncrement = False
                colvarDia.IsNullable = True
                colvarDia.IsPrimaryKey = False
                colvarDia.IsForeignKey = False
                colvarDia.IsReadOnly = False
                tblSchema.Columns.Add(colvarDia)

                Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                tblSchema.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 250
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                tblSchema.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                tblSchema.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 250
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                tblSchema.Columns.Add(colvarModifiedBy)

                Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarDeletedOn.ColumnName = "DeletedOn"
                colvarDeletedOn.DataType = DbType.DateTime
                colvarDeletedOn.MaxLength = 0
                colvarDeletedOn.AutoIncrement = False
                colvarDeletedOn.IsNullable = True
                colvarDeletedOn.IsPrimaryKey = False
                colvarDeletedOn.IsForeignKey = False
                colvarDeletedOn.IsReadOnly = False
                tblSchema.Columns.Add(colvarDeletedOn)

                Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarDeletedBy.ColumnName = "DeletedBy"
                colvarDeletedBy.DataType = DbType.AnsiString
                colvarDeletedBy.MaxLength = 250
                colvarDeletedBy.AutoIncrement = False
                colvarDeletedBy.IsNullable = True
                colvarDeletedBy.IsPrimaryKey = False
                colvarDeletedBy.IsForeignKey = False
                colvarDeletedBy.IsReadOnly = False
                tblSchema.Columns.Add(colvarDeletedBy)

                ' BaseSchema is assigned here, and IsSchemaInitialized is presumably based on it.
                ' Once it is set, later calls to GetTableSchema and Schema skip the rebuild.
                BaseSchema = tblSchema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_FeriadosAnoLetivo", tblSchema)
            End If
        End Sub
        ''' <summary>
        ''' Returns a Query bound to this table's schema. Going through Schema ensures the schema
        ''' exists even when no instance has been created.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

        <XmlAttribute("Pk_FeriadosAnoLetivo")> _
        Public Property Pk_FeriadosAnoLetivo() As Integer
            Get
                ' Reads the value as a plain Integer with no null handling, which matches the key
                ' column being declared non-nullable.
                Return GetColumnValue(Of Integer)(Columns.Pk_FeriadosAnoLetivo)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_FeriadosAnoLetivo, value)
            End Set
        End Property

        <XmlAttribute("AnoLetivo")> _
        Public Property AnoLetivo() As Integer
            Get
                ' Returns 0 when the column is null. For example, a new record with no year set
                ' reads as 0, exactly like a stored 0.
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))("AnoLetivo")
                If Not valueInDb.HasValue Then
                    Return 0
                Else
                    Return valueInDb.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue("AnoLetivo", value)
            End Set
        End Property

        ''' <summary>
        ''' Exposes and controls the nullness of AnoLetivo. It is excluded from XML because it is
        ''' derived from the same column rather than stored on its own.
        ''' </summary>
        <XmlIgnore()> _
        Public Property AnoLetivoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))("AnoLetivo").HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The current value is read first so that setting True never overwrites an
                ' existing year. For example, a stored 2023 stays 2023, while a null becomes 0.
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))("AnoLetivo")
                If (Not value) Then
                    ' Writing Nothing stores a database null. The AnoLetivo getter will then
                    ' report 0.
                    SetColumnValue("AnoLetivo", Nothing)
                Else
                    ' Inside this Else branch value is already True, so the test reduces to
                    ' "column is currently null".
                    If (value And (Not valueInDb.HasValue)) Then
                        SetColumnValue("AnoLetivo", 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("Descricao")> _
        Public Property Descricao() As String
            Get
                Return GetColumnValue(Of String)(Columns.Descricao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Descricao, value)
            End Set
        End Property

        <XmlAttribute("Dia")> _
        Public Property Dia() As Date
            Get
                Dim result As Date
                ' A null Dia reads as 1900-01-01. Callers comparing dates should check DiaHasValue
                ' first, or that sentinel will look like a real day.
                Dim valueInDb As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))("Dia")
                If Not valueInDb.HasValue Then
                    result = New Date(1900, 1, 1)
                Else
                    result = valueInDb.Value
                End If
                Return result
            End Get
            Set(ByVal value As Date)
                SetColumnValue("Dia", value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property DiaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Date))("Dia").HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Same rules as AnoLetivoHasValue: False clears the column to null, and True
                ' stores 1900-01-01 only if the column is currently null.
                Dim valueInDb As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))("Dia")
                If (Not value) Then
                    SetColumnValue("Dia", Nothing)
                Else
                    If (value And (Not valueInDb.HasValue)) Then
                        ' The sentinel written here equals the one the Dia getter returns for
                        ' null. After setting True on a null column, Dia therefore reads the same
                        ' date, but DiaHasValue now reports True.
                        SetColumnValue("Dia", New Date(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As Date
            Get
                Dim result As Date
                ' Same null-to-1900-01-01 rule as Dia.
                Dim valueInDb As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))("CreatedOn")
                If Not valueInDb.HasValue Then
                    result = New Date(1900, 1, 1)
                Else
                    result = valueInDb.Value
                End If
                Return result
            End Get
            Set(ByVal value As Date)
                SetColumnValue("CreatedOn", value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Date))("CreatedOn").HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False nulls CreatedOn, and True fills in 1900-01-01 only when the column is
                ' empty.
                Dim valueInDb As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))("CreatedOn")
                If (Not value) Then
                    SetColumnValue("CreatedOn", Nothing)
                Else
                    If (value And (Not valueInDb.HasValue)) Then
                        SetColumnValue("CreatedOn", New Date(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("CreatedBy")> _
        Public Property CreatedBy() As String
            Get
                ' String columns return whatever value is stored, including Nothing for a database
                ' null. No sentinel is substituted.
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As Date
            Get
                Dim result As Date
                ' Same null-to-1900-01-01 rule as Dia.
                Dim valueInDb As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))("ModifiedOn")
                If Not valueInDb.HasValue Then
                    result = New Date(1900, 1, 1)
                Else
                    result = valueInDb.Value
                End If
                Return result
            End Get
            Set(ByVal value As Date)
                SetColumnValue("ModifiedOn", value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Date))("ModifiedOn").HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Same rule as the other HasValue setters, applied to ModifiedOn.
                Dim valueInDb As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))("ModifiedOn")
                If (Not value) Then
                    SetColumnValue("ModifiedOn", Nothing)
                Else
                    If (value And (Not valueInDb.HasValue)) Then
                        SetColumnValue("ModifiedOn", New Date(1900, 1, 1))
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

        <XmlAttribute("DeletedOn")> _
        Public Property DeletedOn() As Date
            Get
                Dim result As Date
                ' Same null-to-1900-01-01 rule as Dia.
                Dim valueInDb As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))("DeletedOn")
                If Not valueInDb.HasValue Then
                    result = New Date(1900, 1, 1)
                Else
                    result = valueInDb.Value
                End If
                Return result
            End Get
            Set(ByVal value As Date)
                SetColumnValue("DeletedOn", value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property DeletedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Date))("DeletedOn").HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Same rule as the other HasValue setters, applied to DeletedOn.
                Dim valueInDb As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))("DeletedOn")
                If (Not value) Then
                    SetColumnValue("DeletedOn", Nothing)
                Else
                    If (value And (Not valueInDb.HasValue)) Then
                        SetColumnValue("DeletedOn", New Date(1900, 1, 1))
                    End If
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
        ''' Creates and saves a new row in one call. The date parameters are non-nullable, so each
        ''' date column always receives a concrete value. To store a null date, build an instance,
        ''' set the matching XxxHasValue to False, and save it instead.
        ''' </summary>
        Public Shared Sub Insert(ByVal varAnoLetivo As Integer, ByVal varDescricao As String, ByVal varDia As Date, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varDeletedOn As Date, ByVal varDeletedBy As String)
            Dim item As New FeriadosAnoLetivo()

            item.AnoLetivo = varAnoLetivo

            item.Descricao = varDescricao

            item.Dia = varDia

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.DeletedOn = varDeletedOn

            item.DeletedBy = varDeletedBy

            ' The save is attributed to the web request's user when an HttpContext exists, as in
            ' ASP.NET. Otherwise it falls back to the current thread principal's identity name.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Writes a full row by key without loading it first. Every column, including CreatedOn and
        ''' CreatedBy, is overwritten with the values passed in, so callers must supply the existing
        ''' values for any column they mean to keep.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_FeriadosAnoLetivo As Integer, ByVal varAnoLetivo As Integer, ByVal varDescricao As String, ByVal varDia As Date, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varDeletedOn As Date, ByVal varDeletedBy As String)
            Dim item As New FeriadosAnoLetivo

            ' The key chooses which existing row the save targets. Because the instance starts as
            ' new, this value would otherwise be ignored.
            item.Pk_FeriadosAnoLetivo = varPk_FeriadosAnoLetivo

            item.AnoLetivo = varAnoLetivo

            item.Descricao = varDescricao

            item.Dia = varDia

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.DeletedOn = varDeletedOn

            item.DeletedBy = varDeletedBy
            ' Required because the parameterless constructor called MarkNew. Without this line,
            ' Save would try to insert a new row instead of updating the given key.
            item.IsNew = False
            ' Same user-name choice as in Insert: the HttpContext user when one exists, otherwise
            ' the thread principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        Public Shared ReadOnly Property Pk_FeriadosAnoLetivoColumn() As TableSchema.TableColumn
            Get
                ' Index 0 is the key column only because it was added first in GetTableSchema.
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property AnoLetivoColumn() As TableSchema.TableColumn
            Get
                ' Index 1 follows the same Add order.
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property DiaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                ' Index 4 is CreatedOn because Pk, AnoLetivo, Descricao and Dia were added before
                ' it.
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
            Get
                ' Index 9 is the last of the ten columns added in GetTableSchema.
                Return Schema.Columns(9)
            End Get
        End Property

        ''' <summary>
        ''' Holds the column-name strings used by the properties and available for LoadByParam and
        ''' queries. The instance field x exists because a Visual Basic structure must declare at
        ''' least one instance member.
        ''' </summary>
        Public Structure Columns

            Dim x As Integer
            ''' <summary>
            ''' The string keeps the schema's "PK_" casing even though the property is spelled Pk_.
            ''' It has to match ColumnName exactly as it was declared in GetTableSchema.
            ''' </summary>
            Public Shared Pk_FeriadosAnoLetivo As String = "PK_FeriadosAnoLetivo"
            Public Shared AnoLetivo As String = "AnoLetivo"
            Public Shared Descricao As String = "Descricao"
            Public Shared Dia As String = "Dia"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared DeletedOn As String = "DeletedOn"
            Public Shared DeletedBy As String = "DeletedBy"

        End Structure
    End Class
#End Region
#Region "FicheiroRegistoDisciplinar"
    ''' <summary>
    ''' Strongly-typed collection for the FicheiroRegistoDisciplinar class.
    ''' </summary>
    <Serializable()> _
    Public Class FicheiroRegistoDisciplinarCollection
        Inherits ActiveList(Of FicheiroRegistoDisciplinar, FicheiroRegistoDisciplinarCollection)
        ''' <summary>
        ''' Starts an empty list. Items arrive through the ActiveList base, and the conditions
        ''' Filter tests are read from the inherited wheres.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Filters the already-loaded items in place and returns this same instance rather than a
        ''' copy. Only Equals conditions are enforced. An item is removed as soon as one of its
        ''' matching properties differs from a condition's ParameterValue.
        ''' </summary>
        Public Function Filter() As FicheiroRegistoDisciplinarCollection
            ' Walking from the last index down means that removing the current item never shifts
            ' an item still to be visited. For example, with three items, removing index 2 leaves
            ' indices 1 and 0 unchanged.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As FicheiroRegistoDisciplinar = Me(i)
                For Each colFilter As SubSonic.Where In Me.wheres
                    Dim isRemovable As Boolean = False
                    ' The filter's column name is used as a property name, and GetProperty ignores
                    ' case. Each filter's column name must therefore name a public property of
                    ' FicheiroRegistoDisciplinar.
                    Dim testProperty As System.Reflection.PropertyInfo = item.GetType().GetProperty(colFilter.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If testProperty.CanRead Then
                        ' The property's boxed value is compared as it is, with no conversion to
                        ' the parameter's type.
                        Dim testValue As Object = testProperty.GetValue(item, Nothing)
                        Select Case colFilter.Comparison
                            Case Comparison.Equals
                                ' Object.Equals also compares the boxed types. An Integer 5
                                ' compared with a Long 5 is therefore not equal, and the item
                                ' would be removed.
                                If Not testValue.Equals(colFilter.ParameterValue) Then
                                    isRemovable = True
                                End If
                            ' Any other comparison, such as greater-than or Like, is ignored, and
                            ' the item is kept as far as that condition is concerned.
                            Case Else
                        End Select
                    End If

                    ' Once the item is removed, Exit For stops checking the remaining conditions
                    ' for it. This avoids a second Remove of the same item and moves on to the
                    ' next index.
                    If isRemovable Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            ' Returns Me so calls can be chained. The returned list is the same one that has just
            ' been reduced.
            Return Me
        End Function
    End Class
#End Region
End Namespace
