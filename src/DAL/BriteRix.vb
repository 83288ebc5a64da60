' Maps the dbo.D_TipoVacina table to an active-record class, and provides list classes that can
' narrow already loaded records in memory. TipoVacina builds its column schema once and registers
' it with the SubSonicProvider data provider. It then reads and writes every field through that
' schema, using the names kept in its Columns structure, so the schema's column order, the typed
' column accessors and those names must stay in step. Nullable columns are exposed as plain
' values, each with a companion HasValue property. The shared Insert and Update helpers fill a
' fresh record and save it under the name of the current web or thread user.
Imports BriteRix.DAL
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
    '''<summary>
    '''Controller class for D_TipoVacina
    '''</summary>
    <System.Serializable()> _
    Public Class TipoVacinaCollection
        Inherits ActiveList(Of TipoVacina, TipoVacinaCollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Narrows the list in place against the conditions held in wheres. A record is dropped as
        ''' soon as one Equals condition fails for it. Comparison kinds other than Equals never drop
        ''' anything.
        ''' </summary>
        Public Overloads Function Filter() As TipoVacinaCollection
            ' Walks from the last index down to 0, so removing the current record only shifts
            ' records that have already been checked.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As TipoVacina = Me(i)
                ' Every condition is tested in turn, so a record stays only if it passes all the
                ' Equals conditions that reach a comparison.
                For Each Where As SubSonic.Where In Me.wheres
                    Dim remove As Boolean = False
                    ' The property is looked up by the condition's ColumnName, so a condition only
                    ' matches when that name equals a property name of the record, ignoring case.
                    Dim _property As System.Reflection.PropertyInfo = item.GetType().GetProperty([Where].ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    ' Only a readable property is compared; if the getter cannot be read, the
                    ' condition leaves the record in place.
                    If _property.CanRead Then
                        Dim value As Object = _property.GetValue(item, Nothing)
                        Select Case Where.Comparison
                            Case SubSonic.Comparison.Equals
                                ' The comparison uses the boxed property value's own Equals, so
                                ' the parameter must have the same type as the property. For
                                ' example, an Integer property holding 3 compared with a Long 3 is
                                ' not equal, and the record is removed.
                                If Not value.Equals([Where].ParameterValue) Then
                                    remove = True
                                End If
                        End Select
                    End If
                    ' Exit For stops testing further conditions once the record is gone, so it is
                    ' removed only once.
                    If remove Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            ' Returns the same list instance rather than a copy, so callers can chain calls on it.
            Return Me
        End Function

    End Class

    '''<summary>
    '''This is an ActiveRecord class which wraps the D_TipoVacina table.
    '''</summary>
    <System.Serializable()> _
    Public Class TipoVacina
        Inherits ActiveRecord(Of TipoVacina)
#Region ".ctors and Default Settings"

        ''' <summary>
        ''' A new, unsaved record: the schema is prepared first, then column defaults are applied,
        ''' then the record is flagged as new so a save inserts it.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Like the parameterless constructor, except that defaults are applied only when
        ''' useDatabaseDefaults is True, through ForceDefaults instead of SetDefaults. With False,
        ''' no defaults are applied at all.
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
        ''' Loads an existing row by its primary key value after preparing the schema and defaults;
        ''' the record is not marked new here.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads a row matched on the given column name and value instead of the key.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Every constructor and the Schema property route through here, so the schema is always
        ''' built before it is used.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema Accessor"
        ''' <summary>
        ''' Lazily builds the schema on first access, so shared members such as CreateQuery and the
        ''' typed column accessors work before any instance exists.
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
        ''' Runs its body only while IsSchemaInitialized is False, so the column list is built and
        ''' registered with the provider at most once per initialization.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                ' The table is bound to the data service instance named SubSonicProvider, the same
                ' provider name the schema is registered under below.
                Dim schema As TableSchema.Table = New TableSchema.Table("D_TipoVacina", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                '---------------------------------------------------------------------------------------------------------
                'COLUMNS IN THE D_TipoVacina table
                '---------------------------------------------------------------------------------------------------------

                Dim colvarId As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                ' Columns are added in a fixed order: key, Vacina, Obrigatoria, ID_Utilizador,
                ' ID_Posto, Data_Hora_Alt. The typed column accessors read them by the positions 0
                ' to 5, so that order must be kept.
                colvarId.ColumnName = "PK_TipoVacina"
                colvarId.DataType = DbType.Int32
                colvarId.MaxLength = 0
                ' The key is generated by the database, which is why Insert never sets
                ' Pk_TipoVacina.
                colvarId.AutoIncrement = True
                colvarId.IsNullable = False
                colvarId.IsPrimaryKey = True
                colvarId.IsForeignKey = False
                colvarId.IsReadOnly = False
                schema.Columns.Add(colvarId)

                Dim colvarVacina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarVacina.ColumnName = "Vacina"
                colvarVacina.DataType = DbType.AnsiString
                ' Vacina is an ANSI string limited to 50 characters.
                colvarVacina.MaxLength = 50
                colvarVacina.AutoIncrement = False
                colvarVacina.IsNullable = True
                colvarVacina.IsPrimaryKey = False
                colvarVacina.IsForeignKey = False
                colvarVacina.IsReadOnly = False
                schema.Columns.Add(colvarVacina)

                Dim colvarObrigatoria As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarObrigatoria.ColumnName = "Obrigatoria"
                colvarObrigatoria.DataType = DbType.Boolean
                colvarObrigatoria.MaxLength = 0
                colvarObrigatoria.AutoIncrement = False
                ' This and the following nullable columns are the ones paired with HasValue
                ' properties, except Vacina, whose String type can hold Nothing directly.
                colvarObrigatoria.IsNullable = True
                colvarObrigatoria.IsPrimaryKey = False
                colvarObrigatoria.IsForeignKey = False
                colvarObrigatoria.IsReadOnly = False
                schema.Columns.Add(colvarObrigatoria)

                Dim colvarId_Utilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarId_Utilizador.ColumnName = "ID_Utilizador"
                colvarId_Utilizador.DataType = DbType.Int32
                colvarId_Utilizador.MaxLength = 0
                colvarId_Utilizador.AutoIncrement = False
                colvarId_Utilizador.IsNullable = True
                colvarId_Utilizador.IsPrimaryKey = False
                colvarId_Utilizador.IsForeignKey = False
                colvarId_Utilizador.IsReadOnly = False
                schema.Columns.Add(colvarId_Utilizador)

                Dim colvarId_Posto As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarId_Posto.ColumnName = "ID_Posto"
                colvarId_Posto.DataType = DbType.Int32
                colvarId_Posto.MaxLength = 0
                colvarId_Posto.AutoIncrement = False
                colvarId_Posto.IsNullable = True
                colvarId_Posto.IsPrimaryKey = False
                colvarId_Posto.IsForeignKey = False
                colvarId_Posto.IsReadOnly = False
                schema.Columns.Add(colvarId_Posto)

                Dim colvarData_Hora_Alt As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarData_Hora_Alt.ColumnName = "Data_Hora_Alt"
                colvarData_Hora_Alt.DataType = DbType.DateTime
                colvarData_Hora_Alt.MaxLength = 0
                colvarData_Hora_Alt.AutoIncrement = False
                colvarData_Hora_Alt.IsNullable = True
                colvarData_Hora_Alt.IsPrimaryKey = False
                colvarData_Hora_Alt.IsForeignKey = False
                colvarData_Hora_Alt.IsReadOnly = False
                schema.Columns.Add(colvarData_Hora_Alt)

                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_TipoVacina", schema)
            End If
        End Sub
#End Region

#Region "Query Accessor"
        ''' <summary>
        ''' Starts a query over this table's schema, building the schema first if needed.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Property Accessors"
        ''' <summary>
        ''' Value properties carry XmlAttribute, so they serialize as attributes, while their
        ''' HasValue companions carry XmlIgnore. A null column therefore serializes as its fallback
        ''' value, such as False, 0 or 1 January 1900.
        ''' </summary>
        <XmlAttribute("Pk_TipoVacina")> _
        Public Property Pk_TipoVacina As Integer
            Get
                ' Each property reads and writes through the column name held in Columns, not
                ' through a field of its own.
                Return GetColumnValue(Of Integer)(DAL.TipoVacina.Columns.Pk_TipoVacina)
            End Get
            Set(value As Integer)
                SetColumnValue(DAL.TipoVacina.Columns.Pk_TipoVacina, value)
            End Set
        End Property

        <XmlAttribute("Vacina")> _
        Public Property Vacina As String
            Get
                Return GetColumnValue(Of String)(DAL.TipoVacina.Columns.Vacina)
            End Get
            Set(value As String)
                SetColumnValue(DAL.TipoVacina.Columns.Vacina, value)
            End Set
        End Property

        <XmlAttribute("Obrigatoria")> _
        Public Property Obrigatoria As Boolean
            Get
                ' A database null is reported as False, so only ObrigatoriaHasValue can tell null
                ' apart from a stored False.
                Dim prop As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(DAL.TipoVacina.Columns.Obrigatoria)
                If Not prop.HasValue Then
                    Return False
                Else
                    Return prop.Value
                End If
            End Get
            Set(value As Boolean)
                SetColumnValue(DAL.TipoVacina.Columns.Obrigatoria, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting this to False clears the column to null. Setting it to True fills in False only
        ''' when the column is null, and leaves an existing value untouched.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ObrigatoriaHasValue As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Boolean))(DAL.TipoVacina.Columns.Obrigatoria).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim prop As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(DAL.TipoVacina.Columns.Obrigatoria)
                If Not value Then
                    SetColumnValue(DAL.TipoVacina.Columns.Obrigatoria, Nothing)
                ElseIf value And Not prop.HasValue Then
                    SetColumnValue(DAL.TipoVacina.Columns.Obrigatoria, False)
                End If
            End Set
        End Property

        <XmlAttribute("Id_Utilizador")> _
        Public Property Id_Utilizador As Integer
            Get
                ' Null reads as 0; use Id_UtilizadorHasValue to tell null apart from a stored 0.
                Dim prop As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(DAL.TipoVacina.Columns.Id_Utilizador)
                If Not prop.HasValue Then
                    Return 0
                Else
                    Return prop.Value
                End If
            End Get
            Set(value As Integer)
                SetColumnValue(DAL.TipoVacina.Columns.Id_Utilizador, value)
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as ObrigatoriaHasValue: False clears the column to null, and True fills in
        ''' 0 only when the column is null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Id_UtilizadorHasValue As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(DAL.TipoVacina.Columns.Id_Utilizador).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim prop As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(DAL.TipoVacina.Columns.Id_Utilizador)
                If Not value Then
                    SetColumnValue(DAL.TipoVacina.Columns.Id_Utilizador, Nothing)
                ElseIf value And Not prop.HasValue Then
                    SetColumnValue(DAL.TipoVacina.Columns.Id_Utilizador, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Id_Posto")> _
        Public Property Id_Posto As Integer
            Get
                ' Null reads as 0, as with Id_Utilizador.
                Dim prop As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(DAL.TipoVacina.Columns.Id_Posto)
                If Not prop.HasValue Then
                    Return 0
                Else
                    Return prop.Value
                End If
            End Get
            Set(value As Integer)
                SetColumnValue(DAL.TipoVacina.Columns.Id_Posto, value)
            End Set
        End Property

        ''' <summary>
        ''' False clears ID_Posto to null; True fills in 0 only when it is null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Id_PostoHasValue As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(DAL.TipoVacina.Columns.Id_Posto).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim prop As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(DAL.TipoVacina.Columns.Id_Posto)
                If Not value Then
                    SetColumnValue(DAL.TipoVacina.Columns.Id_Posto, Nothing)
                ElseIf value And Not prop.HasValue Then
                    SetColumnValue(DAL.TipoVacina.Columns.Id_Posto, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Data_Hora_Alt")> _
        Public Property Data_Hora_Alt As Date
            Get
                Dim result As Date
                Dim prop As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(DAL.TipoVacina.Columns.Data_Hora_Alt)
                If Not prop.HasValue Then
                    ' A null timestamp is reported as 1 January 1900, the same date the HasValue
                    ' setter writes when asked to fill the column.
                    result = New DateTime(1900, 1, 1)
                Else
                    result = prop.Value
                End If
                Return result
            End Get
            Set(value As Date)
                SetColumnValue(DAL.TipoVacina.Columns.Data_Hora_Alt, value)
            End Set
        End Property

        ''' <summary>
        ''' False clears Data_Hora_Alt to null; True fills in 1 January 1900 only when no date is
        ''' stored.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Data_Hora_AltHasValue As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(DAL.TipoVacina.Columns.Data_Hora_Alt).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim prop As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(DAL.TipoVacina.Columns.Data_Hora_Alt)
                If Not value Then
                    SetColumnValue(DAL.TipoVacina.Columns.Data_Hora_Alt, Nothing)
                ElseIf value And Not prop.HasValue Then
                    SetColumnValue(DAL.TipoVacina.Columns.Data_Hora_Alt, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

#End Region
        '''--------------------------------------------------------------------------------
        '''<summary>
        ''' Insert new row
        '''</summary>
        Public Shared Sub Insert(varVacina As String, varObrigatoria As Boolean, varId_Utilizador As Integer, varId_Posto As Integer, varData_Hora_Alt As Date)
            ' Every nullable column receives a concrete value here, because the parameters are
            ' non-nullable types; Insert cannot store a null Obrigatoria, ID_Utilizador, ID_Posto
            ' or Data_Hora_Alt.
            Dim item As TipoVacina = New TipoVacina()
            item.Vacina = varVacina

            item.Obrigatoria = varObrigatoria

            item.Id_Utilizador = varId_Utilizador

            item.Id_Posto = varId_Posto

            item.Data_Hora_Alt = varData_Hora_Alt

            ' The save is attributed to the web request's user when an HTTP context exists, and
            ' otherwise to the current thread principal's identity name.
            If Not System.Web.HttpContext.Current Is Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        '''--------------------------------------------------------------------------------
        '''<summary>
        ''' Update existing row
        '''</summary>
        Public Shared Sub Update(varPk_TipoVacina As Integer, varVacina As String, varObrigatoria As Boolean, varId_Utilizador As Integer, varId_Posto As Integer, varData_Hora_Alt As Date)
            ' Builds a record in memory without reading the row, so every column is overwritten
            ' with the arguments; a column cannot be left unchanged.
            Dim item As TipoVacina = New TipoVacina()
            item.Pk_TipoVacina = varPk_TipoVacina

            item.Vacina = varVacina

            item.Obrigatoria = varObrigatoria

            item.Id_Utilizador = varId_Utilizador

            item.Id_Posto = varId_Posto

            item.Data_Hora_Alt = varData_Hora_Alt

            ' Clearing IsNew makes the save issue an update of the row identified by
            ' varPk_TipoVacina instead of an insert.
            item.IsNew = False
            If Not System.Web.HttpContext.Current Is Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#Region "Typed Columns"
        Public Shared ReadOnly Property Pk_TipoVacinaColumn() As TableSchema.TableColumn
            Get
                ' Position 0 matches the first column added in GetTableSchema; each accessor below
                ' relies on that same order.
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property VacinaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property ObrigatoriaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property Id_UtilizadorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property Id_PostoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property Data_Hora_AltColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property
#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Holds the exact database column names used by every property and by Filter lookups.
        ''' Filter ignores case, so a condition on PK_TipoVacina finds the property Pk_TipoVacina.
        ''' </summary>
        Public Structure Columns
            Dim x As Integer
            Public Shared Pk_TipoVacina As String = "PK_TipoVacina"
            Public Shared Vacina As String = "Vacina"
            Public Shared Obrigatoria As String = "Obrigatoria"
            ''' <summary>
            ''' The database name uses the capitalised ID prefix while the property is named
            ''' Id_Utilizador; the two still match in Filter because the lookup ignores case.
            ''' </summary>
            Public Shared Id_Utilizador As String = "ID_Utilizador"
            Public Shared Id_Posto As String = "ID_Posto"
            Public Shared Data_Hora_Alt As String = "Data_Hora_Alt"
        End Structure
#End Region

    End Class
End Namespace
Namespace DAL
    '''<summary>
    '''Controller class for VIEW API_TotalTurmasMISI
    '''</summary>
    <System.Serializable()> _
    Public Class TotalTurmasMISICollection
        Inherits ActiveList(Of TotalTurmasMISI, TotalTurmasMISICollection)
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Same in-place filter as TipoVacinaCollection.Filter: conditions are matched to
        ''' properties of the record by name, ignoring case, and a record is dropped when an Equals
        ''' comparison fails.
        ''' </summary>
        Public Overloads Function Filter() As TotalTurmasMISICollection
            ' The backward walk keeps indices valid as records are removed.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As TotalTurmasMISI = Me(i)
                For Each Where As SubSonic.Where In Me.wheres
                    Dim remove As Boolean = False
                    ' As in the other collection, the condition's column name must equal a
                    ' readable property name of the record, ignoring case.
                    Dim _property As System.Reflection.PropertyInfo = item.GetType().GetProperty([Where].ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If _property.CanRead Then
                        Dim value As Object = _property.GetValue(item, Nothing)
                        ' Only Equals conditions can remove a record; conditions of any other
                        ' comparison kind are passed over.
                        Select Case Where.Comparison
                            Case SubSonic.Comparison.Equals
                                If Not value.Equals([Where].ParameterValue) Then
                                    remove = True
                                End If
                        End Select
                    End If
                    ' The record is removed on the first failing condition, and the remaining
                    ' conditions are skipped for it.
                    If remove Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            ' Returns this same, now reduced, list.
            Return Me
        End Function

    End Class
End Namespace
