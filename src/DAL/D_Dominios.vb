' Maps the D_Dominios table onto a SubSonic active record, Dominio, with its list type
' DominioCollection. A row has an identity key, three nullable integer columns, two text columns,
' a nullable integer Ordem, and created/modified columns for date and user name; each is read and
' written through the names in the Columns structure. Constructors build and register the table
' schema before they mark the record new or load it, and the shared accessors build the schema
' lazily on first use. Nullable integer and date columns appear as plain values paired with a
' HasValue flag. Insert and Update fill every column from their arguments and save under the
' current user name.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Reflection
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Strongly-typed collection for the Dominio class.
    ''' </summary>
    <Serializable()> _
    Partial Public Class DominioCollection
        Inherits ActiveList(Of Dominio, DominioCollection)

        ''' <summary>
        ''' Prunes this list in place, then returns it, using only the where conditions whose
        ''' TableName equals D_Dominios; conditions for other tables are skipped. Example: with
        ''' items whose Ordem is 1, 2 and 2 and a condition Ordem = 2, the first item is removed and
        ''' the other two stay.
        ''' </summary>
        Public Function Filter() As DominioCollection
            ' Iterates from the end so that removals don't shift the indexes still to be checked.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As Dominio = Me(i)
                For Each where As Where In Me.wheres
                    If where.TableName.Equals(Dominio.Schema.TableName) Then
                        Dim bRemove As Boolean = False
                        ' The lookup ignores case, so ColumnName may be spelled like the property
                        ' (Pk_Dominios) or like the database column (PK_Dominios).
                        Dim pi As PropertyInfo = item.GetType.GetProperty(where.ColumnName, BindingFlags.IgnoreCase Or BindingFlags.Public Or BindingFlags.Instance)
                        If pi.CanRead Then
                            Dim value As Object = pi.GetValue(item, Nothing)
                            Select Case where.Comparison
                                Case Comparison.Equals
                                    ' Object.Equals compares boxed types as well as values, so
                                    ' ParameterValue must be boxed as the property's type. The
                                    ' Integer and DateTime properties never return Nothing for a
                                    ' NULL column (they return 0 or New DateTime(1900, 1, 1)), so
                                    ' a Nothing ParameterValue never matches them.
                                    If Not Object.Equals(value, where.ParameterValue) Then
                                        bRemove = True
                                    End If
                            End Select
                        End If
                        If bRemove Then
                            Me.Remove(item)
                            ' Leaves the condition loop once the item has been removed, so no
                            ' later condition sees a removed item.
                            Exit For
                        End If
                    End If
                Next
            Next
            Return Me
        End Function


    End Class


    ''' <summary>
    ''' This is an ActiveRecord class which wraps the D_Dominios table.
    ''' </summary>
    <Serializable()> _
    Partial Public Class Dominio
        Inherits ActiveRecord(Of Dominio)

#Region " Constructors "

        ''' <summary>
        ''' The schema comes first so that SetDefaults has columns to fill; MarkNew last flags the
        ''' record as not yet stored.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' With True, ForceDefaults applies in place of SetDefaults; with False, no defaults step
        ''' runs before MarkNew.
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
        ''' The schema is built before LoadByKey, which needs PK_Dominios as the key column when it
        ''' fetches the row for keyID.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' columnName is a database column name, for example Columns.AnoLetivo, and columnValue is
        ''' compared against that column.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

#End Region

#Region " Schema and Query Accessor  "
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        ''' <summary>
        ''' Lazily builds the schema, so CreateQuery and the typed column accessors can run before
        ''' any Dominio has been constructed.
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
        ''' Adds the eleven columns in a fixed order, stores the table in BaseSchema and registers
        ''' it with the provider as D_Dominios. The work is skipped while IsSchemaInitialized is
        ''' true.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If (Not IsSchemaInitialized) Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("D_Dominios", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns

                Dim colvarPk_Dominios As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPk_Dominios.ColumnName = "PK_Dominios"
                colvarPk_Dominios.DataType = DbType.Int32
                colvarPk_Dominios.MaxLength = 0
                ' PK_Dominios is generated by the database, so Insert leaves it unset, and Update
                ' passes it in to pick the row.
                colvarPk_Dominios.AutoIncrement = True
                colvarPk_Dominios.IsNullable = False
                colvarPk_Dominios.IsPrimaryKey = True
                colvarPk_Dominios.IsForeignKey = False
                colvarPk_Dominios.IsReadOnly = False

                ' Order is load-bearing: the typed column accessors read Columns(0) through
                ' Columns(10) by position, so inserting or reordering a column here shifts every
                ' later accessor.
                schema.Columns.Add(colvarPk_Dominios)

                Dim colvarFk_Disciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFk_Disciplina.ColumnName = "FK_Disciplina"
                colvarFk_Disciplina.DataType = DbType.Int32
                colvarFk_Disciplina.MaxLength = 0
                colvarFk_Disciplina.AutoIncrement = False
                colvarFk_Disciplina.IsNullable = True
                colvarFk_Disciplina.IsPrimaryKey = False
                ' FK_Disciplina and FK_Grupo are declared with IsForeignKey False, so this schema
                ' carries no relation for them.
                colvarFk_Disciplina.IsForeignKey = False
                colvarFk_Disciplina.IsReadOnly = False

                schema.Columns.Add(colvarFk_Disciplina)

                Dim colvarFk_Grupo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFk_Grupo.ColumnName = "FK_Grupo"
                colvarFk_Grupo.DataType = DbType.Int32
                colvarFk_Grupo.MaxLength = 0
                colvarFk_Grupo.AutoIncrement = False
                colvarFk_Grupo.IsNullable = True
                colvarFk_Grupo.IsPrimaryKey = False
                colvarFk_Grupo.IsForeignKey = False
                colvarFk_Grupo.IsReadOnly = False

                schema.Columns.Add(colvarFk_Grupo)

                Dim colvarAnoLetivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarAnoLetivo.ColumnName = "AnoLetivo"
                colvarAnoLetivo.DataType = DbType.Int32
                colvarAnoLetivo.MaxLength = 0
                colvarAnoLetivo.AutoIncrement = False
                colvarAnoLetivo.IsNullable = True
                colvarAnoLetivo.IsPrimaryKey = False
                colvarAnoLetivo.IsForeignKey = False
                colvarAnoLetivo.IsReadOnly = False

                schema.Columns.Add(colvarAnoLetivo)

                Dim colvarDesignacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDesignacao.ColumnName = "Designacao"
                colvarDesignacao.DataType = DbType.AnsiString
                ' MaxLength holds the text limits: 1000 for Designacao, 100 for Abreviatura and 50
                ' for each audit user name.
                colvarDesignacao.MaxLength = 1000
                colvarDesignacao.AutoIncrement = False
                colvarDesignacao.IsNullable = True
                colvarDesignacao.IsPrimaryKey = False
                colvarDesignacao.IsForeignKey = False
                colvarDesignacao.IsReadOnly = False

                schema.Columns.Add(colvarDesignacao)

                Dim colvarAbreviatura As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarAbreviatura.ColumnName = "Abreviatura"
                colvarAbreviatura.DataType = DbType.AnsiString
                colvarAbreviatura.MaxLength = 100
                colvarAbreviatura.AutoIncrement = False
                colvarAbreviatura.IsNullable = True
                colvarAbreviatura.IsPrimaryKey = False
                colvarAbreviatura.IsForeignKey = False
                colvarAbreviatura.IsReadOnly = False

                schema.Columns.Add(colvarAbreviatura)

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

                ' The audit columns are ordinary nullable columns in this schema, written like any
                ' other column.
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

                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_Dominios", schema)
            End If
        End Sub

        ''' <summary>
        ''' Returns a Query over D_Dominios and builds the schema first if it has not been built
        ''' yet.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region " Props "

        <XmlAttribute("Pk_Dominios")> _
        Public Property Pk_Dominios() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_Dominios)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_Dominios, value)
            End Set
        End Property

        ''' <summary>
        ''' A NULL column reads as 0, because Return Nothing in an Integer property yields 0. Use
        ''' Fk_DisciplinaHasValue to tell NULL apart from a stored 0.
        ''' </summary>
        <XmlAttribute("Fk_Disciplina")> _
        Public Property Fk_Disciplina() As Integer
            Get
                Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Disciplina)
                If result.HasValue Then
                    Return result.Value
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal value As Integer)
                ' Always stores a concrete integer, so this setter cannot write NULL; only the
                ' HasValue setter can.
                SetColumnValue(Columns.Fk_Disciplina, value)
            End Set
        End Property

        ''' <summary>
        ''' True when FK_Disciplina is not NULL. Setting it False stores NULL. Setting it True
        ''' stores 0 only if the column is NULL and leaves a stored value alone. Trace: column NULL
        ''' and value True gives hasValue = Not (True And True) = False, so 0 is written; column 7
        ''' and value True gives hasValue True, so 7 stays.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [Fk_DisciplinaHasValue]() As Boolean
            Get
                Return Not GetColumnValue(Of Integer?)(Columns.Fk_Disciplina) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim hasValue = Not (value And GetColumnValue(Of Integer?)(Columns.Fk_Disciplina) Is Nothing)
                If Not value Then
                    SetColumnValue(Columns.Fk_Disciplina, Nothing)
                ElseIf value And Not hasValue Then
                    SetColumnValue(Columns.Fk_Disciplina, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same NULL handling as Fk_Disciplina: a NULL column reads as 0, and Fk_GrupoHasValue
        ''' tells the two apart.
        ''' </summary>
        <XmlAttribute("Fk_Grupo")> _
        Public Property Fk_Grupo() As Integer
            Get
                Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Grupo)
                If result.HasValue Then
                    Return result.Value
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Grupo, value)
            End Set
        End Property

        ''' <summary>
        ''' Same rules as Fk_DisciplinaHasValue: False writes NULL, and True writes 0 only over a
        ''' NULL.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [Fk_GrupoHasValue]() As Boolean
            Get
                Return Not GetColumnValue(Of Integer?)(Columns.Fk_Grupo) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim hasValue = Not (value And GetColumnValue(Of Integer?)(Columns.Fk_Grupo) Is Nothing)
                If Not value Then
                    SetColumnValue(Columns.Fk_Grupo, Nothing)
                ElseIf value And Not hasValue Then
                    SetColumnValue(Columns.Fk_Grupo, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A NULL AnoLetivo reads as 0, so 0 cannot be told from a missing value without
        ''' AnoLetivoHasValue.
        ''' </summary>
        <XmlAttribute("AnoLetivo")> _
        Public Property AnoLetivo() As Integer
            Get
                Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLetivo)
                If result.HasValue Then
                    Return result.Value
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.AnoLetivo, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting True on a NULL AnoLetivo stores 0. Setting True on a stored value changes
        ''' nothing, and setting False clears the column to NULL.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [AnoLetivoHasValue]() As Boolean
            Get
                Return Not GetColumnValue(Of Integer?)(Columns.AnoLetivo) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim hasValue = Not (value And GetColumnValue(Of Integer?)(Columns.AnoLetivo) Is Nothing)
                If Not value Then
                    SetColumnValue(Columns.AnoLetivo, Nothing)
                ElseIf value And Not hasValue Then
                    SetColumnValue(Columns.AnoLetivo, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Designacao")> _
        Public Property Designacao() As String
            Get
                Return GetColumnValue(Of String)(Columns.Designacao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Designacao, value)
            End Set
        End Property

        <XmlAttribute("Abreviatura")> _
        Public Property Abreviatura() As String
            Get
                Return GetColumnValue(Of String)(Columns.Abreviatura)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Abreviatura, value)
            End Set
        End Property

        ''' <summary>
        ''' A NULL Ordem reads as 0; OrdemHasValue separates this case from an explicit 0.
        ''' </summary>
        <XmlAttribute("Ordem")> _
        Public Property Ordem() As Integer
            Get
                Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Ordem)
                If result.HasValue Then
                    Return result.Value
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Ordem, value)
            End Set
        End Property

        ''' <summary>
        ''' False stores NULL in Ordem; True stores 0 only when Ordem is NULL.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [OrdemHasValue]() As Boolean
            Get
                Return Not GetColumnValue(Of Integer?)(Columns.Ordem) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim hasValue = Not (value And GetColumnValue(Of Integer?)(Columns.Ordem) Is Nothing)
                If Not value Then
                    SetColumnValue(Columns.Ordem, Nothing)
                ElseIf value And Not hasValue Then
                    SetColumnValue(Columns.Ordem, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A NULL CreatedOn reads as New DateTime(1900, 1, 1), so that value cannot be told apart
        ''' from a stored one without CreatedOnHasValue.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim result As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If result.HasValue Then
                    Return result.Value
                Else
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting True on a NULL column stores the same New DateTime(1900, 1, 1) that the getter
        ''' returns for NULL, so CreatedOn reads the same while the flag turns True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [CreatedOnHasValue]() As Boolean
            Get
                Return Not GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim hasValue = Not (value And GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not hasValue Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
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
        ''' Uses the same fallback as CreatedOn: NULL reads as New DateTime(1900, 1, 1).
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim result As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If result.HasValue Then
                    Return result.Value
                Else
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' False clears ModifiedOn to NULL; True fills a NULL with New DateTime(1900, 1, 1) and
        ''' leaves a stored date untouched.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [ModifiedOnHasValue]() As Boolean
            Get
                Return Not GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim hasValue = Not (value And GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not hasValue Then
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
#End Region

#Region " Typed Columns "

        ''' <summary>
        ''' Each typed accessor returns the schema column at a fixed index and builds the schema on
        ''' first call through Schema.
        ''' </summary>
        Public Shared ReadOnly Property Pk_DominiosColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_GrupoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property AnoLetivoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property AbreviaturaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property OrdemColumn() As TableSchema.TableColumn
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

#End Region

#Region " Columns Struct "
        ''' <summary>
        ''' Holds the database column names used as keys by every getter and setter; each must equal
        ''' a ColumnName in GetTableSchema, including its case, as in PK_Dominios.
        ''' </summary>
        Public Structure Columns
            Dim x As Integer

            Public Shared Pk_Dominios As String = "PK_Dominios"
            Public Shared Fk_Disciplina As String = "FK_Disciplina"
            Public Shared Fk_Grupo As String = "FK_Grupo"
            Public Shared AnoLetivo As String = "AnoLetivo"
            Public Shared Designacao As String = "Designacao"
            Public Shared Abreviatura As String = "Abreviatura"
            Public Shared Ordem As String = "Ordem"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
        End Structure

#End Region
#Region " Shared Query Methods "
        ''' <summary>
        ''' Inserts a record, can be used with the Object Query Builder
        ''' </summary>
        ''' <remarks>
        ''' Insert(varFk_Disciplina,varFk_Grupo,varAnoLetivo,varDesignacao,varAbreviatura,varOrdem,varCreatedOn,varCreatedBy,varModifiedOn,varModifiedBy)
        ''' </remarks>
        Public Shared Sub Insert(ByVal varFk_Disciplina As Integer, ByVal varFk_Grupo As Integer, ByVal varAnoLetivo As Integer, ByVal varDesignacao As String, ByVal varAbreviatura As String, ByVal varOrdem As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' Insert leaves the identity key unset. Because the Integer and DateTime parameters
            ' cannot be Nothing, every nullable column gets a concrete value; a Nothing passed for
            ' an Integer arrives as 0 and is stored as 0, not NULL.
            Dim item As New Dominio()

            item.Fk_Disciplina = varFk_Disciplina

            item.Fk_Grupo = varFk_Grupo

            item.AnoLetivo = varAnoLetivo

            item.Designacao = varDesignacao

            item.Abreviatura = varAbreviatura

            item.Ordem = varOrdem

            ' The audit dates and names are copied from the arguments here like any other column.
            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            ' Inside an ASP.NET request the record is saved under the request user's name;
            ' otherwise it is saved under the current thread principal's name.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Query Builder
        ''' </summary>
        ''' <remarks>
        ''' Update(varPk_Dominios,varFk_Disciplina,varFk_Grupo,varAnoLetivo,varDesignacao,varAbreviatura,varOrdem,varCreatedOn,varCreatedBy,varModifiedOn,varModifiedBy)
        ''' </remarks>
        Public Shared Sub Update(ByVal varPk_Dominios As Integer, ByVal varFk_Disciplina As Integer, ByVal varFk_Grupo As Integer, ByVal varAnoLetivo As Integer, ByVal varDesignacao As String, ByVal varAbreviatura As String, ByVal varOrdem As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' Builds a fresh record instead of loading the row, so every column, including the
            ' Created values, is overwritten with the arguments.
            Dim item As New Dominio()
            ' varPk_Dominios picks the existing row to update.
            item.Pk_Dominios = varPk_Dominios

            item.Fk_Disciplina = varFk_Disciplina

            item.Fk_Grupo = varFk_Grupo

            item.AnoLetivo = varAnoLetivo

            item.Designacao = varDesignacao

            item.Abreviatura = varAbreviatura

            item.Ordem = varOrdem

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            ' Flagging the record as not new makes Save treat it as the existing row with key
            ' varPk_Dominios instead of a new record.
            item.IsNew = False

            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region
    End Class

End Namespace
