' Defines the record type for the M_ActasDireccaoCursoOrdemTrabalhos table and a typed list of
' such records. The record's schema is built once, on first use, and shared by every instance; the
' typed column properties read it by position, and the value properties read and write through the
' Columns name constants. Nullable integer and date columns are shown as plain values with a
' fallback, plus a companion HasValue flag that tells a real value from null. Shared Insert and
' Update save a record stamped with the current web user or, outside a web request, the thread
' principal.
Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the ActasDireccaoCursoOrdemTrabalho class.
    ''' </summary>
    <Serializable()> _
    Public Class ActasDireccaoCursoOrdemTrabalhoCollection
        Inherits ActiveList(Of ActasDireccaoCursoOrdemTrabalho, ActasDireccaoCursoOrdemTrabalhoCollection)

        ''' <summary>
        ''' Filters the list in place and returns the same instance, not a copy. An item is removed
        ''' as soon as any Equals clause in wheres fails for it, so the clauses combine as AND.
        ''' Clauses with any other comparison type never cause a removal.
        ''' </summary>
        Public Function Filter() As ActasDireccaoCursoOrdemTrabalhoCollection
            ' Walks from the last index down, so removing item i only shifts items that have
            ' already been checked.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As ActasDireccaoCursoOrdemTrabalho = Me(i)
                For Each whereClause As Where In wheres

                    Dim removeItem As Boolean = False

                    ' The clause's column name is looked up among the record's public property
                    ' names, ignoring case, not among the database column names.
                    Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(whereClause.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim value As Object = pi.GetValue(item, Nothing)
                        ' Object.Equals compares the boxed values by type as well as value: an
                        ' Integer property of 5 does not match a Long parameter of 5, and the item
                        ' is removed.
                        Select Case whereClause.Comparison
                            Case Comparison.Equals
                                If Not Object.Equals(value, whereClause.ParameterValue) Then
                                    removeItem = True
                                End If
                        End Select
                    End If

                    ' Once one clause has removed the item, the remaining clauses are skipped;
                    ' checking them would act on an item no longer in the list.
                    If removeItem Then
                        Me.Remove(item)
                        Exit For
                    End If

                Next
            Next

            Return Me
        End Function


    End Class
    ''' <summary>
    ''' This is an ActiveRecord class wrapping the M_ActasDireccaoCursoOrdemTrabalhos table.
    ''' </summary>
    <Serializable()> _
    Public Partial Class ActasDireccaoCursoOrdemTrabalho
        Inherits ActiveRecord(Of ActasDireccaoCursoOrdemTrabalho)

#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Builds a new unsaved record with the code-side defaults applied.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub
        ''' <summary>
        ''' Unlike the parameterless constructor, this skips the code-side defaults and applies the
        ''' database defaults only when asked; with False the record starts with neither.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads an existing row by primary key; MarkNew is not called here, so whether the record
        ''' counts as new is left to the load.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads the row whose named database column equals the given value; columnName should be
        ''' one of the Columns constants.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Every constructor calls this first so that the shared schema exists before any column
        ''' value is read or set.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"

        ''' <summary>
        ''' Builds the schema lazily, so the shared column accessors and CreateQuery work without
        ''' any instance having been made.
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
        ''' Runs the build only while the schema is not yet initialized, so repeated constructor
        ''' calls reuse the one shared table definition.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("M_ActasDireccaoCursoOrdemTrabalhos", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns

                Dim colvarPkActaDireccaoCursoOrdemTrabalhos As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPkActaDireccaoCursoOrdemTrabalhos.ColumnName = "PK_ActaDireccaoCursoOrdemTrabalhos"
                colvarPkActaDireccaoCursoOrdemTrabalhos.DataType = DbType.Int32
                colvarPkActaDireccaoCursoOrdemTrabalhos.MaxLength = 0
                ' The key is auto-incremented by the database, so Insert never sets it.
                colvarPkActaDireccaoCursoOrdemTrabalhos.AutoIncrement = True
                colvarPkActaDireccaoCursoOrdemTrabalhos.IsNullable = False
                colvarPkActaDireccaoCursoOrdemTrabalhos.IsPrimaryKey = True
                colvarPkActaDireccaoCursoOrdemTrabalhos.IsForeignKey = False
                colvarPkActaDireccaoCursoOrdemTrabalhos.IsReadOnly = False
                schema.Columns.Add(colvarPkActaDireccaoCursoOrdemTrabalhos)

                Dim colvarFkActaDireccaoCurso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkActaDireccaoCurso.ColumnName = "FK_ActaDireccaoCurso"
                colvarFkActaDireccaoCurso.DataType = DbType.Int32
                colvarFkActaDireccaoCurso.MaxLength = 0
                colvarFkActaDireccaoCurso.AutoIncrement = False
                colvarFkActaDireccaoCurso.IsNullable = True
                colvarFkActaDireccaoCurso.IsPrimaryKey = False
                colvarFkActaDireccaoCurso.IsForeignKey = False
                colvarFkActaDireccaoCurso.IsReadOnly = False
                schema.Columns.Add(colvarFkActaDireccaoCurso)

                Dim colvarOrdemTrabalhos As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarOrdemTrabalhos.ColumnName = "OrdemTrabalhos"
                colvarOrdemTrabalhos.DataType = DbType.AnsiString
                ' OrdemTrabalhos is a non-Unicode string of up to 8000 characters; CreatedBy and
                ' ModifiedBy below allow 50.
                colvarOrdemTrabalhos.MaxLength = 8000
                colvarOrdemTrabalhos.AutoIncrement = False
                colvarOrdemTrabalhos.IsNullable = True
                colvarOrdemTrabalhos.IsPrimaryKey = False
                colvarOrdemTrabalhos.IsForeignKey = False
                colvarOrdemTrabalhos.IsReadOnly = False
                schema.Columns.Add(colvarOrdemTrabalhos)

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

                ' BaseSchema is set before the provider registration, so the Schema property sees
                ' it even if registration fails.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_ActasDireccaoCursoOrdemTrabalhos", schema)
            End If
        End Sub

#End Region

#Region "Query Accessor"

        ''' <summary>
        ''' The query is bound to this table's schema, building it first if needed.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#End Region

#Region "Props"

        <XmlAttribute("Pk_ActaDireccaoCursoOrdemTrabalhos")> _
        Public Property Pk_ActaDireccaoCursoOrdemTrabalhos() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_ActaDireccaoCursoOrdemTrabalhos)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_ActaDireccaoCursoOrdemTrabalhos, value)
            End Set
        End Property

        ''' <summary>
        ''' A null FK_ActaDireccaoCurso reads as 0, so 0 and null look the same here; check
        ''' Fk_ActaDireccaoCursoHasValue to tell them apart.
        ''' </summary>
        <XmlAttribute("Fk_ActaDireccaoCurso")> _
        Public Property Fk_ActaDireccaoCurso() As Integer
            Get
                Dim currentValue As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_ActaDireccaoCurso)
                If Not currentValue.HasValue Then
                    Return 0
                Else
                    Return currentValue.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_ActaDireccaoCurso, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting False stores null. Setting True stores 0 only when the column is null, and
        ''' leaves a present value alone: with 12 stored, True keeps 12; with null stored, True
        ''' gives 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_ActaDireccaoCursoHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_ActaDireccaoCurso) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                If Not value Then
                    SetColumnValue(Columns.Fk_ActaDireccaoCurso, Nothing)
                Else
                    Dim currentValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_ActaDireccaoCurso)
                    If value And (currentValue Is Nothing) Then
                        SetColumnValue(Columns.Fk_ActaDireccaoCurso, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("OrdemTrabalhos")> _
        Public Property OrdemTrabalhos() As String
            Get
                Return GetColumnValue(Of String)(Columns.OrdemTrabalhos)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.OrdemTrabalhos, value)
            End Set
        End Property

        ''' <summary>
        ''' A null CreatedOn reads as 1 January 1900 rather than raising an error; CreatedOnHasValue
        ''' tells a stored 1900-01-01 from null.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim result As DateTime
                Dim currentValue As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                If Not currentValue.HasValue Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = currentValue.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting True on a null CreatedOn stores 1 January 1900, the same value the getter
        ''' reports for null; an existing date is kept.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                Else
                    Dim currentValue = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                    If value And (currentValue Is Nothing) Then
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

        ''' <summary>
        ''' Same null handling as CreatedOn: null reads as 1 January 1900.
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim result As DateTime
                Dim currentValue As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not currentValue.HasValue Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = currentValue.Value
                End If
                Return result
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting False nulls ModifiedOn; setting True fills a null with 1 January 1900 and keeps
        ''' any existing date.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                Else
                    Dim currentValue = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                    If value And (currentValue Is Nothing) Then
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

#Region "Shared Methods"

        ''' <summary>
        ''' Always sets FK_ActaDireccaoCurso, CreatedOn and ModifiedOn, so a row inserted here never
        ''' has them null; passing 0 stores 0, not null.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_ActaDireccaoCurso As Integer, ByVal varOrdemTrabalhos As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As ActasDireccaoCursoOrdemTrabalho = New ActasDireccaoCursoOrdemTrabalho()

            item.Fk_ActaDireccaoCurso = varFk_ActaDireccaoCurso
            item.OrdemTrabalhos = varOrdemTrabalhos
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy

            ' Inside a web request the save is attributed to the request's user; otherwise it
            ' falls back to the current thread's principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Builds the record from the arguments without loading the row first, so every column is
        ''' overwritten with the values given, not just the changed ones.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_ActaDireccaoCursoOrdemTrabalhos As Integer, ByVal varFk_ActaDireccaoCurso As Integer, ByVal varOrdemTrabalhos As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As ActasDireccaoCursoOrdemTrabalho = New ActasDireccaoCursoOrdemTrabalho()

            item.Pk_ActaDireccaoCursoOrdemTrabalhos = varPk_ActaDireccaoCursoOrdemTrabalhos
            item.Fk_ActaDireccaoCurso = varFk_ActaDireccaoCurso
            item.OrdemTrabalhos = varOrdemTrabalhos
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' Clearing IsNew makes Save treat the record as the existing row with the given
            ' primary key instead of inserting a new one.
            item.IsNew = False

            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Typed Columns"

        ''' <summary>
        ''' Index 0 matches the first column added in GetTableSchema; each accessor below depends on
        ''' that same order.
        ''' </summary>
        Public Shared ReadOnly Property Pk_ActaDireccaoCursoOrdemTrabalhosColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ActaDireccaoCursoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property OrdemTrabalhosColumn() As TableSchema.TableColumn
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
        ''' Holds the database column names that GetColumnValue and SetColumnValue use; each must
        ''' equal a ColumnName set in GetTableSchema. The property names differ only in case (Pk_
        ''' against PK_), so a Filter clause using either spelling still finds the property.
        ''' </summary>
        Public Structure Columns

            Dim x As Integer

            Public Shared Pk_ActaDireccaoCursoOrdemTrabalhos As String = "PK_ActaDireccaoCursoOrdemTrabalhos"
            Public Shared Fk_ActaDireccaoCurso As String = "FK_ActaDireccaoCurso"
            Public Shared OrdemTrabalhos As String = "OrdemTrabalhos"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"


        End Structure

#End Region

    End Class
End Namespace
