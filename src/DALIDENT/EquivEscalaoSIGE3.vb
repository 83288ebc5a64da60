' Maps the D_EquivEscalaoSIGE3 table, reached through the "SubSonicProviderIdentificacao"
' provider, onto a SubSonic active record and a typed list of such records. Every constructor, and
' the Schema property when BaseSchema is still Nothing, calls SetSQLProps, which builds the column
' list while IsSchemaInitialized is false, stores it in the shared BaseSchema and registers it
' with the provider. Properties read and write values by column name through the Columns
' structure. Nullable integer and date columns surface as plain values with a fallback, plus
' HasValue companions. Insert and Update fill a fresh record and save it; the collection's Filter
' prunes an already loaded list in memory.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DALIDENT
'''<summary>
''' Strongly-typed collection for the EquivEscalaoSIGE3 class.
''' </summary>
<System.Serializable()> _
Public Class EquivEscalaoSIGE3Collection
    Inherits ActiveList(Of EquivEscalaoSIGE3, EquivEscalaoSIGE3Collection)
    ''' <summary>
    ''' Applies the list's where clauses to the records already in memory and removes every record
    ''' that fails one. It returns the same instance, so the caller's list is changed in place
    ''' rather than copied. Example: three records with AnoLectivo 5, 6, 5 and one clause AnoLectivo
    ''' Equals 5: i=2 is kept, i=1 is removed, i=0 is kept, leaving two records.
    ''' </summary>
    Public Function Filter() As EquivEscalaoSIGE3Collection
        ' The loop counts down so that removing the record at i leaves the indexes below i, which
        ' are still to be visited, pointing at the same records.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As EquivEscalaoSIGE3 = Me(i)
            ' A record must pass every clause to stay. The first failing clause removes it and
            ' ends this inner loop.
            For Each whereClause As SubSonic.Where In Me.wheres
                ' Reset for each clause, so only the current clause decides a removal.
                Dim removeItem As Boolean = False
                ' The clause's column name is looked up as a property name on the record, so it
                ' has to match a property of this class, ignoring case.
                Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereClause.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If prop.CanRead Then
                    Dim val As Object = prop.GetValue(item, Nothing)
                    ' Only Comparison.Equals is evaluated. A clause with any other comparison
                    ' leaves removeItem False, so that clause never removes a record.
                    Select Case whereClause.Comparison
                        Case Comparison.Equals
                            ' Object.Equals on boxed values also compares their types. A
                            ' ParameterValue of 5 held as Long does not equal an Integer property
                            ' holding 5, and the record would be removed.
                            If Not Object.Equals(val, whereClause.ParameterValue) Then
                                removeItem = True
                            End If
                    End Select
                End If

                If removeItem Then
                    Me.Remove(item)
                    ' Leaving the clause loop at once keeps a record that has already been removed
                    ' from being tested or removed a second time.
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class
'''<summary>
'''  Active Record object which wraps the D_EquivEscalaoSIGE3 table.
'''</summary>
<System.Serializable()> _
Public Class EquivEscalaoSIGE3
    Inherits ActiveRecord(Of EquivEscalaoSIGE3)
#Region " Default Settings "
    ''' <summary>
    ''' Builds a new, unsaved record. The schema is ensured first, then the defaults are applied,
    ''' and MarkNew flags the record so that a later save treats it as a new row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this never calls SetDefaults. Passing True applies the
    ''' database defaults through ForceDefaults, and passing False applies no defaults at all before
    ''' the record is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()

        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' A single private path to SetDefaults, shared by the three constructors that apply the
    ''' defaults.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads an existing row by its primary key value. The defaults are applied before loading, and
    ''' the record is not marked new.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a row by matching one column against a value. The name passed should be a database
    ''' column name such as those in the Columns structure, for example Columns.AnoLectivo.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Each constructor calls this first so that the table schema exists before any default is set
    ''' or any row is loaded.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region " Schema and Query Accessor  "

    ''' <summary>
    ''' The schema is built lazily and held in the shared BaseSchema, so every instance and every
    ''' static helper reads the same column list.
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
    ''' The columns are added in a fixed order: primary key, Fk_Escola, AnoLectivo, the Regular
    ''' pair, the four audit columns, then the Profissional and Recorrente pairs. That order must
    ''' stay, because the *Column properties further down fetch columns by position from 0 to 12.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim tblSchema As TableSchema.Table = New TableSchema.Table("D_EquivEscalaoSIGE3", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
            tblSchema.Columns = New TableSchema.TableColumnCollection()
            tblSchema.SchemaName = "dbo"
            'columns

            Dim colvarPkEquivEscalaoSIGE3 As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Stored with upper-case "PK_". The Columns structure uses the same spelling, so
            ' column lookups by name resolve to this column.
            colvarPkEquivEscalaoSIGE3.ColumnName = "PK_EquivEscalaoSIGE3"
            colvarPkEquivEscalaoSIGE3.DataType = DbType.Int32
            colvarPkEquivEscalaoSIGE3.MaxLength = 0
            ' The key is auto-increment, which is why Insert never sets Pk_EquivEscalaoSIGE3 and
            ' leaves the value to the database.
            colvarPkEquivEscalaoSIGE3.AutoIncrement = True
            colvarPkEquivEscalaoSIGE3.IsNullable = False
            colvarPkEquivEscalaoSIGE3.IsPrimaryKey = True
            colvarPkEquivEscalaoSIGE3.IsForeignKey = False
            colvarPkEquivEscalaoSIGE3.IsReadOnly = False

            tblSchema.Columns.Add(colvarPkEquivEscalaoSIGE3)

            Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarFkEscola.ColumnName = "FK_Escola"
            colvarFkEscola.DataType = DbType.Int32
            colvarFkEscola.MaxLength = 0
            colvarFkEscola.AutoIncrement = False
            ' Every column other than the key is nullable. That is why the integer and date
            ' properties read through Nullable types and have HasValue companions.
            colvarFkEscola.IsNullable = True
            colvarFkEscola.IsPrimaryKey = False
            colvarFkEscola.IsForeignKey = False
            colvarFkEscola.IsReadOnly = False

            tblSchema.Columns.Add(colvarFkEscola)

            Dim colvarAnoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarAnoLectivo.ColumnName = "AnoLectivo"
            colvarAnoLectivo.DataType = DbType.Int32
            colvarAnoLectivo.MaxLength = 0
            colvarAnoLectivo.AutoIncrement = False
            colvarAnoLectivo.IsNullable = True
            colvarAnoLectivo.IsPrimaryKey = False
            colvarAnoLectivo.IsForeignKey = False
            colvarAnoLectivo.IsReadOnly = False

            tblSchema.Columns.Add(colvarAnoLectivo)

            Dim colvarIDEscalaoNormalSIGE3_Regular As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarIDEscalaoNormalSIGE3_Regular.ColumnName = "IDEscalaoNormalSIGE3_Regular"
            colvarIDEscalaoNormalSIGE3_Regular.DataType = DbType.Int32
            colvarIDEscalaoNormalSIGE3_Regular.MaxLength = 0
            colvarIDEscalaoNormalSIGE3_Regular.AutoIncrement = False
            colvarIDEscalaoNormalSIGE3_Regular.IsNullable = True
            colvarIDEscalaoNormalSIGE3_Regular.IsPrimaryKey = False
            colvarIDEscalaoNormalSIGE3_Regular.IsForeignKey = False
            colvarIDEscalaoNormalSIGE3_Regular.IsReadOnly = False

            tblSchema.Columns.Add(colvarIDEscalaoNormalSIGE3_Regular)

            Dim colvarEscalaoNormalSIGE3_Regular As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarEscalaoNormalSIGE3_Regular.ColumnName = "EscalaoNormalSIGE3_Regular"
            ' AnsiString with MaxLength 50 declares a non-Unicode text column of at most 50
            ' characters. The string properties below do not check or trim this length themselves.
            colvarEscalaoNormalSIGE3_Regular.DataType = DbType.AnsiString
            colvarEscalaoNormalSIGE3_Regular.MaxLength = 50
            colvarEscalaoNormalSIGE3_Regular.AutoIncrement = False
            colvarEscalaoNormalSIGE3_Regular.IsNullable = True
            colvarEscalaoNormalSIGE3_Regular.IsPrimaryKey = False
            colvarEscalaoNormalSIGE3_Regular.IsForeignKey = False
            colvarEscalaoNormalSIGE3_Regular.IsReadOnly = False

            tblSchema.Columns.Add(colvarEscalaoNormalSIGE3_Regular)

            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            ' CreatedOn and ModifiedOn are the only date columns. Their properties fall back to a
            ' fixed date when the value is null.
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
            colvarCreatedBy.MaxLength = 50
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
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False

            tblSchema.Columns.Add(colvarModifiedBy)

            Dim colvarIDEscalaoNormalSIGE3_Profissional As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarIDEscalaoNormalSIGE3_Profissional.ColumnName = "IDEscalaoNormalSIGE3_Profissional"
            colvarIDEscalaoNormalSIGE3_Profissional.DataType = DbType.Int32
            colvarIDEscalaoNormalSIGE3_Profissional.MaxLength = 0
            colvarIDEscalaoNormalSIGE3_Profissional.AutoIncrement = False
            colvarIDEscalaoNormalSIGE3_Profissional.IsNullable = True
            colvarIDEscalaoNormalSIGE3_Profissional.IsPrimaryKey = False
            colvarIDEscalaoNormalSIGE3_Profissional.IsForeignKey = False
            colvarIDEscalaoNormalSIGE3_Profissional.IsReadOnly = False

            tblSchema.Columns.Add(colvarIDEscalaoNormalSIGE3_Profissional)

            Dim colvarEscalaoNormalSIGE3_Profissional As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarEscalaoNormalSIGE3_Profissional.ColumnName = "EscalaoNormalSIGE3_Profissional"
            colvarEscalaoNormalSIGE3_Profissional.DataType = DbType.AnsiString
            colvarEscalaoNormalSIGE3_Profissional.MaxLength = 50
            colvarEscalaoNormalSIGE3_Profissional.AutoIncrement = False
            colvarEscalaoNormalSIGE3_Profissional.IsNullable = True
            colvarEscalaoNormalSIGE3_Profissional.IsPrimaryKey = False
            colvarEscalaoNormalSIGE3_Profissional.IsForeignKey = False
            colvarEscalaoNormalSIGE3_Profissional.IsReadOnly = False

            tblSchema.Columns.Add(colvarEscalaoNormalSIGE3_Profissional)

            Dim colvarIDEscalaoNormalSIGE3_Recorrente As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarIDEscalaoNormalSIGE3_Recorrente.ColumnName = "IDEscalaoNormalSIGE3_Recorrente"
            colvarIDEscalaoNormalSIGE3_Recorrente.DataType = DbType.Int32
            colvarIDEscalaoNormalSIGE3_Recorrente.MaxLength = 0
            colvarIDEscalaoNormalSIGE3_Recorrente.AutoIncrement = False
            colvarIDEscalaoNormalSIGE3_Recorrente.IsNullable = True
            colvarIDEscalaoNormalSIGE3_Recorrente.IsPrimaryKey = False
            colvarIDEscalaoNormalSIGE3_Recorrente.IsForeignKey = False
            colvarIDEscalaoNormalSIGE3_Recorrente.IsReadOnly = False

            tblSchema.Columns.Add(colvarIDEscalaoNormalSIGE3_Recorrente)

            Dim colvarEscalaoNormalSIGE3_Recorrente As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarEscalaoNormalSIGE3_Recorrente.ColumnName = "EscalaoNormalSIGE3_Recorrente"
            colvarEscalaoNormalSIGE3_Recorrente.DataType = DbType.AnsiString
            colvarEscalaoNormalSIGE3_Recorrente.MaxLength = 50
            colvarEscalaoNormalSIGE3_Recorrente.AutoIncrement = False
            colvarEscalaoNormalSIGE3_Recorrente.IsNullable = True
            colvarEscalaoNormalSIGE3_Recorrente.IsPrimaryKey = False
            colvarEscalaoNormalSIGE3_Recorrente.IsForeignKey = False
            colvarEscalaoNormalSIGE3_Recorrente.IsReadOnly = False

            tblSchema.Columns.Add(colvarEscalaoNormalSIGE3_Recorrente)


            ' Assigning BaseSchema makes the Schema property return this table from now on instead
            ' of building it again.
            BaseSchema = tblSchema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProviderIdentificacao").AddSchema("D_EquivEscalaoSIGE3", tblSchema)

        End If

    End Sub

    ''' <summary>
    ''' Going through Schema builds the table definition if needed, so a query can be created before
    ''' any record exists.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region " Props "

    <XmlAttribute("Pk_EquivEscalaoSIGE3")> _
    Public Property Pk_EquivEscalaoSIGE3() As Integer
        Get
            ' The key is read as a plain Integer with no null fallback. It is a non-nullable
            ' column whose value the database assigns.
            Return GetColumnValue(Of Integer)(Columns.Pk_EquivEscalaoSIGE3)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_EquivEscalaoSIGE3, value)
        End Set
    End Property

    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            ' A null column reads as 0, so a stored 0 and a null look the same here. Use
            ' Fk_EscolaHasValue to tell them apart. The setter always stores a value and never
            ' null.
            Dim varResult As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
            Return If(Not varResult.HasValue, 0, varResult.Value)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property

    ''' <summary>
    ''' Kept out of XML serialization. Setting it to False writes null to the column. Setting it to
    ''' True writes 0 only when the column is currently null. Example: if the column is null, True
    ''' makes it 0; after Fk_Escola = 7, setting True again leaves 7 in place.
    ''' </summary>
    <XmlIgnore()> _
      Public Property Fk_EscolaHasValue() As Boolean
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.Fk_Escola).HasValue, True, False)
        End Get
        Set(ByVal value As Boolean)
            Dim tmpVal As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And Not tmpVal.HasValue Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property

    <XmlAttribute("AnoLectivo")> _
    Public Property AnoLectivo() As Integer
        Get
            ' Same null-to-0 mapping as Fk_Escola, with AnoLectivoHasValue as the way to detect or
            ' restore null.
            Dim varResult As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLectivo)
            Return If(Not varResult.HasValue, 0, varResult.Value)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.AnoLectivo, value)
        End Set
    End Property

    <XmlIgnore()> _
      Public Property AnoLectivoHasValue() As Boolean
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.AnoLectivo).HasValue, True, False)
        End Get
        Set(ByVal value As Boolean)
            ' The current value is read first, so setting True never overwrites an existing year
            ' with 0.
            Dim tmpVal As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLectivo)
            If Not value Then
                SetColumnValue(Columns.AnoLectivo, Nothing)
            ElseIf value And Not tmpVal.HasValue Then
                SetColumnValue(Columns.AnoLectivo, 0)
            End If
        End Set
    End Property

    <XmlAttribute("IDEscalaoNormalSIGE3_Regular")> _
    Public Property IDEscalaoNormalSIGE3_Regular() As Integer
        Get
            ' Null reads as 0, the same as for the other optional integer columns.
            Dim varResult As Integer? = GetColumnValue(Of Integer?)(Columns.IDEscalaoNormalSIGE3_Regular)
            Return If(Not varResult.HasValue, 0, varResult.Value)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.IDEscalaoNormalSIGE3_Regular, value)
        End Set
    End Property

    <XmlIgnore()> _
      Public Property IDEscalaoNormalSIGE3_RegularHasValue() As Boolean
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.IDEscalaoNormalSIGE3_Regular).HasValue, True, False)
        End Get
        Set(ByVal value As Boolean)
            ' False clears the column to null. True fills in 0 only when the column is empty.
            Dim tmpVal As Integer? = GetColumnValue(Of Integer?)(Columns.IDEscalaoNormalSIGE3_Regular)
            If Not value Then
                SetColumnValue(Columns.IDEscalaoNormalSIGE3_Regular, Nothing)
            ElseIf value And Not tmpVal.HasValue Then
                SetColumnValue(Columns.IDEscalaoNormalSIGE3_Regular, 0)
            End If
        End Set
    End Property

    <XmlAttribute("EscalaoNormalSIGE3_Regular")> _
    Public Property EscalaoNormalSIGE3_Regular() As String
        Get
            ' Strings are returned as stored, and a null column comes back as Nothing. No HasValue
            ' companion is needed because Nothing already stands for null.
            Return GetColumnValue(Of String)(Columns.EscalaoNormalSIGE3_Regular)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.EscalaoNormalSIGE3_Regular, value)
        End Set
    End Property

    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As Date
        Get
            ' A null column reads as the fixed fallback date built here. CreatedOnHasValue is the
            ' only way to tell a real value from that fallback.
            Dim varResult As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
            Return If(Not varResult.HasValue, New Date(1900, 1, 1), varResult.Value)
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
      Public Property CreatedOnHasValue() As Boolean
        Get
            Return If(GetColumnValue(Of Date?)(Columns.CreatedOn).HasValue, True, False)
        End Get
        Set(ByVal value As Boolean)
            Dim tmpVal As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not tmpVal.HasValue Then
                ' When the flag is set to True on a null column, it writes the same fallback date
                ' the getter returns. An existing date is left unchanged.
                SetColumnValue(Columns.CreatedOn, New Date(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            ' Plain pass-through of the stored text. It is neither trimmed nor checked against the
            ' 50-character schema length.
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As Date
        Get
            ' Uses the same fallback date as CreatedOn when the column is null.
            Dim varResult As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
            Return If(Not varResult.HasValue, New Date(1900, 1, 1), varResult.Value)
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
      Public Property ModifiedOnHasValue() As Boolean
        Get
            Return If(GetColumnValue(Of Date?)(Columns.ModifiedOn).HasValue, True, False)
        End Get
        Set(ByVal value As Boolean)
            ' The current value is read before deciding, so True only fills a null column and
            ' keeps an existing date.
            Dim tmpVal As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not tmpVal.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New Date(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy() As String
        Get
            ' Pass-through text, like CreatedBy. Nothing stands for a null column.
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property

    <XmlAttribute("IDEscalaoNormalSIGE3_Profissional")> _
    Public Property IDEscalaoNormalSIGE3_Profissional() As Integer
        Get
            ' Null reads as 0. Use IDEscalaoNormalSIGE3_ProfissionalHasValue to tell a stored 0
            ' from null.
            Dim varResult As Integer? = GetColumnValue(Of Integer?)(Columns.IDEscalaoNormalSIGE3_Profissional)
            Return If(Not varResult.HasValue, 0, varResult.Value)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.IDEscalaoNormalSIGE3_Profissional, value)
        End Set
    End Property

    <XmlIgnore()> _
      Public Property IDEscalaoNormalSIGE3_ProfissionalHasValue() As Boolean
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.IDEscalaoNormalSIGE3_Profissional).HasValue, True, False)
        End Get
        Set(ByVal value As Boolean)
            ' False writes null. True writes 0 only when no value is present.
            Dim tmpVal As Integer? = GetColumnValue(Of Integer?)(Columns.IDEscalaoNormalSIGE3_Profissional)
            If Not value Then
                SetColumnValue(Columns.IDEscalaoNormalSIGE3_Profissional, Nothing)
            ElseIf value And Not tmpVal.HasValue Then
                SetColumnValue(Columns.IDEscalaoNormalSIGE3_Profissional, 0)
            End If
        End Set
    End Property

    <XmlAttribute("EscalaoNormalSIGE3_Profissional")> _
    Public Property EscalaoNormalSIGE3_Profissional() As String
        Get
            ' Returned as stored. Nothing means the column is null.
            Return GetColumnValue(Of String)(Columns.EscalaoNormalSIGE3_Profissional)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.EscalaoNormalSIGE3_Profissional, value)
        End Set
    End Property

    <XmlAttribute("IDEscalaoNormalSIGE3_Recorrente")> _
    Public Property IDEscalaoNormalSIGE3_Recorrente() As Integer
        Get
            ' Null reads as 0, the same mapping as the Regular and Profissional identifiers.
            Dim varResult As Integer? = GetColumnValue(Of Integer?)(Columns.IDEscalaoNormalSIGE3_Recorrente)
            Return If(Not varResult.HasValue, 0, varResult.Value)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.IDEscalaoNormalSIGE3_Recorrente, value)
        End Set
    End Property

    <XmlIgnore()> _
      Public Property IDEscalaoNormalSIGE3_RecorrenteHasValue() As Boolean
        Get
            Return If(GetColumnValue(Of Integer?)(Columns.IDEscalaoNormalSIGE3_Recorrente).HasValue, True, False)
        End Get
        Set(ByVal value As Boolean)
            ' False clears the column to null. True fills in 0 only when the column is empty.
            Dim tmpVal As Integer? = GetColumnValue(Of Integer?)(Columns.IDEscalaoNormalSIGE3_Recorrente)
            If Not value Then
                SetColumnValue(Columns.IDEscalaoNormalSIGE3_Recorrente, Nothing)
            ElseIf value And Not tmpVal.HasValue Then
                SetColumnValue(Columns.IDEscalaoNormalSIGE3_Recorrente, 0)
            End If
        End Set
    End Property

    <XmlAttribute("EscalaoNormalSIGE3_Recorrente")> _
    Public Property EscalaoNormalSIGE3_Recorrente() As String
        Get
            ' Returned as stored. Nothing means the column is null.
            Return GetColumnValue(Of String)(Columns.EscalaoNormalSIGE3_Recorrente)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.EscalaoNormalSIGE3_Recorrente, value)
        End Set
    End Property

#End Region

#Region " Ctor "
    ''' <summary>
    ''' Creates a row in one call. The new record receives its defaults and is marked new, each
    ''' argument is copied onto it, and then it is saved. The key is not a parameter. Integer and
    ''' date arguments are always stored as values, so this method cannot write null to those
    ''' columns; string arguments may be Nothing.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varAnoLectivo As Integer, ByVal varIDEscalaoNormalSIGE3_Regular As Integer, ByVal varEscalaoNormalSIGE3_Regular As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varIDEscalaoNormalSIGE3_Profissional As Integer, ByVal varEscalaoNormalSIGE3_Profissional As String, ByVal varIDEscalaoNormalSIGE3_Recorrente As Integer, ByVal varEscalaoNormalSIGE3_Recorrente As String)
        Dim item As New EquivEscalaoSIGE3()

        item.Fk_Escola = varFk_Escola

        item.AnoLectivo = varAnoLectivo

        item.IDEscalaoNormalSIGE3_Regular = varIDEscalaoNormalSIGE3_Regular

        item.EscalaoNormalSIGE3_Regular = varEscalaoNormalSIGE3_Regular

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.IDEscalaoNormalSIGE3_Profissional = varIDEscalaoNormalSIGE3_Profissional

        item.EscalaoNormalSIGE3_Profissional = varEscalaoNormalSIGE3_Profissional

        item.IDEscalaoNormalSIGE3_Recorrente = varIDEscalaoNormalSIGE3_Recorrente

        item.EscalaoNormalSIGE3_Recorrente = varEscalaoNormalSIGE3_Recorrente

        ' Under an ASP.NET request, the name of the request's user is passed to Save. Otherwise
        ' the name of the current thread principal is passed.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites every column of the row whose key is varPk_EquivEscalaoSIGE3 with the given
    ''' arguments. The row is not read first, so a column cannot be left unchanged. Integer and date
    ''' columns cannot be set to null through this method.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_EquivEscalaoSIGE3 As Integer, ByVal varFk_Escola As Integer, ByVal varAnoLectivo As Integer, ByVal varIDEscalaoNormalSIGE3_Regular As Integer, ByVal varEscalaoNormalSIGE3_Regular As String, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String, ByVal varIDEscalaoNormalSIGE3_Profissional As Integer, ByVal varEscalaoNormalSIGE3_Profissional As String, ByVal varIDEscalaoNormalSIGE3_Recorrente As Integer, ByVal varEscalaoNormalSIGE3_Recorrente As String)
        ' A fresh record is built instead of one loaded from the database. The constructor marks
        ' it new, which IsNew = False below reverses.
        Dim item As New EquivEscalaoSIGE3()

        item.Pk_EquivEscalaoSIGE3 = varPk_EquivEscalaoSIGE3

        item.Fk_Escola = varFk_Escola

        item.AnoLectivo = varAnoLectivo

        item.IDEscalaoNormalSIGE3_Regular = varIDEscalaoNormalSIGE3_Regular

        item.EscalaoNormalSIGE3_Regular = varEscalaoNormalSIGE3_Regular

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        item.IDEscalaoNormalSIGE3_Profissional = varIDEscalaoNormalSIGE3_Profissional

        item.EscalaoNormalSIGE3_Profissional = varEscalaoNormalSIGE3_Profissional

        item.IDEscalaoNormalSIGE3_Recorrente = varIDEscalaoNormalSIGE3_Recorrente

        item.EscalaoNormalSIGE3_Recorrente = varEscalaoNormalSIGE3_Recorrente

        ' This must come before Save. Without it the record stays marked new, and saving would try
        ' to add a row instead of updating the one with this key.
        item.IsNew = False
        ' The user name passed to Save is chosen the same way as in Insert: the request's user
        ' when a web context exists, otherwise the thread principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub


#End Region

#Region " Columns Struct "
    ''' <summary>
    ''' Each of these accessors returns a column by its position in the list that GetTableSchema
    ''' builds, so index 0 is the key. Reordering the Add calls there would make these accessors
    ''' return the wrong columns.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EquivEscalaoSIGE3Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property IDEscalaoNormalSIGE3_RegularColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property EscalaoNormalSIGE3_RegularColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            ' Index 5 is the first of the four audit columns, which were added between the Regular
            ' pair and the Profissional pair.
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

    Public Shared ReadOnly Property IDEscalaoNormalSIGE3_ProfissionalColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property EscalaoNormalSIGE3_ProfissionalColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property IDEscalaoNormalSIGE3_RecorrenteColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property EscalaoNormalSIGE3_RecorrenteColumn() As TableSchema.TableColumn
        Get
            ' Index 12 is the last of the 13 columns added in GetTableSchema.
            Return Schema.Columns(12)
        End Get
    End Property

    ''' <summary>
    ''' Holds the database column names that the properties pass to GetColumnValue and
    ''' SetColumnValue. The same names are used for where clauses and for loading by parameter.
    ''' </summary>
    Public Structure Columns
        Dim x As Integer
        ''' <summary>
        ''' The value is spelled "PK_" while the property is spelled "Pk_". Filter looks up property
        ''' names ignoring case, so a clause on this column name still finds the
        ''' Pk_EquivEscalaoSIGE3 property.
        ''' </summary>
        Public Shared Pk_EquivEscalaoSIGE3 As String = "PK_EquivEscalaoSIGE3"
        ''' <summary>
        ''' Also differs only in case from its property, Fk_Escola, and resolves through the same
        ''' case-insensitive lookup in Filter.
        ''' </summary>
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared AnoLectivo As String = "AnoLectivo"
        Public Shared IDEscalaoNormalSIGE3_Regular As String = "IDEscalaoNormalSIGE3_Regular"
        Public Shared EscalaoNormalSIGE3_Regular As String = "EscalaoNormalSIGE3_Regular"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared IDEscalaoNormalSIGE3_Profissional As String = "IDEscalaoNormalSIGE3_Profissional"
        Public Shared EscalaoNormalSIGE3_Profissional As String = "EscalaoNormalSIGE3_Profissional"
        Public Shared IDEscalaoNormalSIGE3_Recorrente As String = "IDEscalaoNormalSIGE3_Recorrente"
        Public Shared EscalaoNormalSIGE3_Recorrente As String = "EscalaoNormalSIGE3_Recorrente"
    End Structure
#End Region

End Class
End Namespace
