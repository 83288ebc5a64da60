' Maps one row of the dbo table C_Cursos_UFCD_Profissional onto a SubSonic ActiveRecord object.
' Every constructor first makes sure the shared table schema exists, building it while
' IsSchemaInitialized is false and registering it with the SubSonicProvider data provider, so
' loads, queries and saves all work from that one description. Typed properties read and write row
' values through the base class, keyed by the column names in the Columns structure. Nullable
' number, date and flag columns appear as plain values with fallbacks, each paired with a HasValue
' property that exposes or changes the NULL state. The shared Insert and Update helpers fill a
' fresh object from their arguments and save it under the current user's name.
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the C_Cursos_UFCD_Profissional table.
    ''' </summary>
    <Serializable()> _
    Public Class Cursos_Ufcd_Profissional
        Inherits ActiveRecord(Of Cursos_Ufcd_Profissional)

#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Creates an unsaved row. The schema is ensured before defaults are applied so the column
        ''' list exists, and MarkNew flags the object as new, which is the state Update later
        ''' overrides with IsNew = False.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Unlike the parameterless constructor, this one never calls SetDefaults. Passing True
        ''' applies ForceDefaults instead, and passing False applies no defaults at all; either way
        ''' the object is still marked new.
        ''' </summary>
        Public Sub New(useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Single call site for SetDefaults, shared by the parameterless, key and column-value
        ''' constructors.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads an existing row by primary key value; for example, New
        ''' Cursos_Ufcd_Profissional(42) targets the row whose PK_Curso_UFCD_Profissional is 42. No
        ''' MarkNew call is made here, so the new-or-existing state is left to LoadByKey.
        ''' </summary>
        Public Sub New(keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by any single column. Pass one of the Columns strings, such as Columns.Sigla, so
        ''' that columnName matches a ColumnName declared in GetTableSchema.
        ''' </summary>
        Public Sub New(columnName As String, columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Every constructor calls this before touching columns. GetTableSchema does the real work
        ''' and does nothing once the schema is initialized.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"

        ''' <summary>
        ''' Lazy accessor used by CreateQuery and by every ...Column property, so shared code can
        ''' reach the schema even before any instance has been constructed.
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
        ''' The order of the Columns.Add calls below fixes each column's index. The Mapped Columns
        ''' properties read those indexes by position, so the order must stay in step with them.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim tbl As New TableSchema.Table("C_Cursos_UFCD_Profissional", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                tbl.Columns = New TableSchema.TableColumnCollection()
                tbl.SchemaName = "dbo"
                'columns

                Dim colvarPkCursoUfcdProfissional As New TableSchema.TableColumn(tbl)
                colvarPkCursoUfcdProfissional.ColumnName = "PK_Curso_UFCD_Profissional"
                colvarPkCursoUfcdProfissional.DataType = DbType.Int32
                colvarPkCursoUfcdProfissional.MaxLength = 0
                colvarPkCursoUfcdProfissional.AutoIncrement = True
                colvarPkCursoUfcdProfissional.IsNullable = False
                colvarPkCursoUfcdProfissional.IsPrimaryKey = True
                colvarPkCursoUfcdProfissional.IsForeignKey = False
                colvarPkCursoUfcdProfissional.IsReadOnly = False
                tbl.Columns.Add(colvarPkCursoUfcdProfissional)

                ' Index 1. AnsiString is a non-Unicode string type and MaxLength 50 is its
                ' declared width. Numeric, date and flag columns use MaxLength 0 because a length
                ' does not apply to them.
                Dim colvarCodigoUFCD As New TableSchema.TableColumn(tbl)
                colvarCodigoUFCD.ColumnName = "CodigoUFCD"
                colvarCodigoUFCD.DataType = DbType.AnsiString
                colvarCodigoUFCD.MaxLength = 50
                colvarCodigoUFCD.AutoIncrement = False
                colvarCodigoUFCD.IsNullable = True
                colvarCodigoUFCD.IsPrimaryKey = False
                colvarCodigoUFCD.IsForeignKey = False
                colvarCodigoUFCD.IsReadOnly = False
                tbl.Columns.Add(colvarCodigoUFCD)

                ' Index 2, whose database name is UFCD in capitals. The property and XML attribute
                ' spell it Ufcd, but lookups go through Columns.Ufcd, which holds the capitalised
                ' name.
                Dim colvarUfcd As New TableSchema.TableColumn(tbl)
                colvarUfcd.ColumnName = "UFCD"
                colvarUfcd.DataType = DbType.AnsiString
                colvarUfcd.MaxLength = 255
                colvarUfcd.AutoIncrement = False
                colvarUfcd.IsNullable = True
                colvarUfcd.IsPrimaryKey = False
                colvarUfcd.IsForeignKey = False
                colvarUfcd.IsReadOnly = False
                tbl.Columns.Add(colvarUfcd)

                ' Index 3, a nullable Double. The CargaHorariaUnidade property reports NULL as 0.
                Dim colvarCargaHorariaUnidade As New TableSchema.TableColumn(tbl)
                colvarCargaHorariaUnidade.ColumnName = "CargaHorariaUnidade"
                colvarCargaHorariaUnidade.DataType = DbType.Double
                colvarCargaHorariaUnidade.MaxLength = 0
                colvarCargaHorariaUnidade.AutoIncrement = False
                colvarCargaHorariaUnidade.IsNullable = True
                colvarCargaHorariaUnidade.IsPrimaryKey = False
                colvarCargaHorariaUnidade.IsForeignKey = False
                colvarCargaHorariaUnidade.IsReadOnly = False
                tbl.Columns.Add(colvarCargaHorariaUnidade)

                ' Indexes 4 and 5 are 50-character nullable AnsiString codes, the same width as
                ' CodigoUFCD.
                Dim colvarCodigoReferencia As New TableSchema.TableColumn(tbl)
                colvarCodigoReferencia.ColumnName = "CodigoReferencia"
                colvarCodigoReferencia.DataType = DbType.AnsiString
                colvarCodigoReferencia.MaxLength = 50
                colvarCodigoReferencia.AutoIncrement = False
                colvarCodigoReferencia.IsNullable = True
                colvarCodigoReferencia.IsPrimaryKey = False
                colvarCodigoReferencia.IsForeignKey = False
                colvarCodigoReferencia.IsReadOnly = False
                tbl.Columns.Add(colvarCodigoReferencia)

                Dim colvarCodigoArea As New TableSchema.TableColumn(tbl)
                colvarCodigoArea.ColumnName = "CodigoArea"
                colvarCodigoArea.DataType = DbType.AnsiString
                colvarCodigoArea.MaxLength = 50
                colvarCodigoArea.AutoIncrement = False
                colvarCodigoArea.IsNullable = True
                colvarCodigoArea.IsPrimaryKey = False
                colvarCodigoArea.IsForeignKey = False
                colvarCodigoArea.IsReadOnly = False
                tbl.Columns.Add(colvarCodigoArea)

                ' Indexes 6 and 7 are 255-character nullable AnsiString columns, the same width as
                ' UFCD at index 2.
                Dim colvarArea As New TableSchema.TableColumn(tbl)
                colvarArea.ColumnName = "Area"
                colvarArea.DataType = DbType.AnsiString
                colvarArea.MaxLength = 255
                colvarArea.AutoIncrement = False
                colvarArea.IsNullable = True
                colvarArea.IsPrimaryKey = False
                colvarArea.IsForeignKey = False
                colvarArea.IsReadOnly = False
                tbl.Columns.Add(colvarArea)

                Dim colvarReferencial As New TableSchema.TableColumn(tbl)
                colvarReferencial.ColumnName = "Referencial"
                colvarReferencial.DataType = DbType.AnsiString
                colvarReferencial.MaxLength = 255
                colvarReferencial.AutoIncrement = False
                colvarReferencial.IsNullable = True
                colvarReferencial.IsPrimaryKey = False
                colvarReferencial.IsForeignKey = False
                colvarReferencial.IsReadOnly = False
                tbl.Columns.Add(colvarReferencial)

                ' Indexes 8 to 11 (NivelQNQ, NivelQEQ, Componente, Sigla) are all nullable
                ' AnsiString columns capped at 100 characters.
                Dim colvarNivelQNQ As New TableSchema.TableColumn(tbl)
                colvarNivelQNQ.ColumnName = "NivelQNQ"
                colvarNivelQNQ.DataType = DbType.AnsiString
                colvarNivelQNQ.MaxLength = 100
                colvarNivelQNQ.AutoIncrement = False
                colvarNivelQNQ.IsNullable = True
                colvarNivelQNQ.IsPrimaryKey = False
                colvarNivelQNQ.IsForeignKey = False
                colvarNivelQNQ.IsReadOnly = False
                tbl.Columns.Add(colvarNivelQNQ)

                Dim colvarNivelQEQ As New TableSchema.TableColumn(tbl)
                colvarNivelQEQ.ColumnName = "NivelQEQ"
                colvarNivelQEQ.DataType = DbType.AnsiString
                colvarNivelQEQ.MaxLength = 100
                colvarNivelQEQ.AutoIncrement = False
                colvarNivelQEQ.IsNullable = True
                colvarNivelQEQ.IsPrimaryKey = False
                colvarNivelQEQ.IsForeignKey = False
                colvarNivelQEQ.IsReadOnly = False
                tbl.Columns.Add(colvarNivelQEQ)

                Dim colvarComponente As New TableSchema.TableColumn(tbl)
                colvarComponente.ColumnName = "Componente"
                colvarComponente.DataType = DbType.AnsiString
                colvarComponente.MaxLength = 100
                colvarComponente.AutoIncrement = False
                colvarComponente.IsNullable = True
                colvarComponente.IsPrimaryKey = False
                colvarComponente.IsForeignKey = False
                colvarComponente.IsReadOnly = False
                tbl.Columns.Add(colvarComponente)

                Dim colvarSigla As New TableSchema.TableColumn(tbl)
                colvarSigla.ColumnName = "Sigla"
                colvarSigla.DataType = DbType.AnsiString
                colvarSigla.MaxLength = 100
                colvarSigla.AutoIncrement = False
                colvarSigla.IsNullable = True
                colvarSigla.IsPrimaryKey = False
                colvarSigla.IsForeignKey = False
                colvarSigla.IsReadOnly = False
                tbl.Columns.Add(colvarSigla)

                ' Indexes 12 to 15 are audit columns: two nullable DateTime values and two
                ' 100-character user names. Insert and Update set all four explicitly from their
                ' arguments.
                Dim colvarCreatedOn As New TableSchema.TableColumn(tbl)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                tbl.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As New TableSchema.TableColumn(tbl)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 100
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                tbl.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As New TableSchema.TableColumn(tbl)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                tbl.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As New TableSchema.TableColumn(tbl)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 100
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                tbl.Columns.Add(colvarModifiedBy)

                ' Indexes 16 and 17 are nullable Boolean flags, and their properties report NULL
                ' as False.
                Dim colvarRegistoManual As New TableSchema.TableColumn(tbl)
                colvarRegistoManual.ColumnName = "RegistoManual"
                colvarRegistoManual.DataType = DbType.Boolean
                colvarRegistoManual.MaxLength = 0
                colvarRegistoManual.AutoIncrement = False
                colvarRegistoManual.IsNullable = True
                colvarRegistoManual.IsPrimaryKey = False
                colvarRegistoManual.IsForeignKey = False
                colvarRegistoManual.IsReadOnly = False
                tbl.Columns.Add(colvarRegistoManual)

                Dim colvarUc As New TableSchema.TableColumn(tbl)
                colvarUc.ColumnName = "UC"
                colvarUc.DataType = DbType.Boolean
                colvarUc.MaxLength = 0
                colvarUc.AutoIncrement = False
                colvarUc.IsNullable = True
                colvarUc.IsPrimaryKey = False
                colvarUc.IsForeignKey = False
                colvarUc.IsReadOnly = False
                tbl.Columns.Add(colvarUc)

                ' Index 18, the last column. PontosDeCreditoColumn relies on it keeping that
                ' position.
                Dim colvarPontosDeCredito As New TableSchema.TableColumn(tbl)
                colvarPontosDeCredito.ColumnName = "PontosDeCredito"
                colvarPontosDeCredito.DataType = DbType.Double
                colvarPontosDeCredito.MaxLength = 0
                colvarPontosDeCredito.AutoIncrement = False
                colvarPontosDeCredito.IsNullable = True
                colvarPontosDeCredito.IsPrimaryKey = False
                colvarPontosDeCredito.IsForeignKey = False
                colvarPontosDeCredito.IsReadOnly = False
                tbl.Columns.Add(colvarPontosDeCredito)


                ' The finished table is stored as the shared BaseSchema before registration, so
                ' from here on the Schema property returns it without rebuilding.
                BaseSchema = tbl
                ' add this schema to the provider
                ' so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("C_Cursos_UFCD_Profissional", tbl)
            End If
        End Sub

        ''' <summary>
        ''' Goes through Schema rather than BaseSchema, so a query can be created before any
        ''' instance exists.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#End Region

#Region "Props"

        ''' <summary>
        ''' The XML attribute uses the property's spelling rather than the database column's, so
        ''' serialized names differ from column names here and for Ufcd and Uc.
        ''' </summary>
        <XmlAttribute("Pk_Curso_Ufcd_Profissional")> _
        Public Property Pk_Curso_Ufcd_Profissional As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_Curso_Ufcd_Profissional)
            End Get
            Set(value As Integer)
                SetColumnValue(Columns.Pk_Curso_Ufcd_Profissional, value)
            End Set
        End Property

        ''' <summary>
        ''' String columns are passed through unchanged. This getter substitutes nothing for NULL,
        ''' unlike the number, date and flag properties below.
        ''' </summary>
        <XmlAttribute("CodigoUFCD")> _
        Public Property CodigoUFCD As String
            Get
                Return GetColumnValue(Of String)(Columns.CodigoUFCD)
            End Get
            Set(value As String)
                SetColumnValue(Columns.CodigoUFCD, value)
            End Set
        End Property

        <XmlAttribute("Ufcd")> _
        Public Property Ufcd As String
            Get
                Return GetColumnValue(Of String)(Columns.Ufcd)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Ufcd, value)
            End Set
        End Property

        <XmlAttribute("CargaHorariaUnidade")> _
        Public Property CargaHorariaUnidade As Double
            Get
                ' Reads the value as nullable first so NULL can be detected. NULL becomes 0, so a
                ' stored 0 and a missing value look identical here; CargaHorariaUnidadeHasValue is
                ' the way to tell them apart.
                Dim val As System.Nullable(Of Double) = GetColumnValue(Of System.Nullable(Of Double))(Columns.CargaHorariaUnidade)
                If Not val.HasValue Then
                    Return 0
                Else
                    Return val.Value
                End If
            End Get
            Set(value As Double)
                ' Always stores a concrete Double. Through this class, the only way back to NULL
                ' is setting CargaHorariaUnidadeHasValue to False.
                SetColumnValue(Columns.CargaHorariaUnidade, value)
            End Set
        End Property

        ''' <summary>
        ''' Excluded from XML because it only mirrors the NULL state of CargaHorariaUnidade.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CargaHorariaUnidadeHasValue() As Boolean
            Get
                Return GetColumnValue(Of System.Nullable(Of Double))(Columns.CargaHorariaUnidade).HasValue
            End Get
            Set(value As Boolean)
                ' Setting False writes Nothing, making the column NULL. Setting True acts only
                ' when the column is NULL, filling in 0; an existing value such as 7.5 stays 7.5.
                ' The Else branch is reached only when value is True, so the test below reduces to
                ' Not val.HasValue.
                Dim val As System.Nullable(Of Double) = GetColumnValue(Of System.Nullable(Of Double))(Columns.CargaHorariaUnidade)
                If (Not value) Then
                    SetColumnValue(Columns.CargaHorariaUnidade, Nothing)
                Else
                    If (value And Not val.HasValue) Then
                        SetColumnValue(Columns.CargaHorariaUnidade, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("CodigoReferencia")> _
        Public Property CodigoReferencia As String
            Get
                Return GetColumnValue(Of String)(Columns.CodigoReferencia)
            End Get
            Set(value As String)
                SetColumnValue(Columns.CodigoReferencia, value)
            End Set
        End Property

        <XmlAttribute("CodigoArea")> _
        Public Property CodigoArea As String
            Get
                Return GetColumnValue(Of String)(Columns.CodigoArea)
            End Get
            Set(value As String)
                SetColumnValue(Columns.CodigoArea, value)
            End Set
        End Property

        <XmlAttribute("Area")> _
        Public Property Area As String
            Get
                Return GetColumnValue(Of String)(Columns.Area)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Area, value)
            End Set
        End Property

        <XmlAttribute("Referencial")> _
        Public Property Referencial As String
            Get
                Return GetColumnValue(Of String)(Columns.Referencial)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Referencial, value)
            End Set
        End Property

        <XmlAttribute("NivelQNQ")> _
        Public Property NivelQNQ As String
            Get
                Return GetColumnValue(Of String)(Columns.NivelQNQ)
            End Get
            Set(value As String)
                SetColumnValue(Columns.NivelQNQ, value)
            End Set
        End Property

        <XmlAttribute("NivelQEQ")> _
        Public Property NivelQEQ As String
            Get
                Return GetColumnValue(Of String)(Columns.NivelQEQ)
            End Get
            Set(value As String)
                SetColumnValue(Columns.NivelQEQ, value)
            End Set
        End Property

        <XmlAttribute("Componente")> _
        Public Property Componente As String
            Get
                Return GetColumnValue(Of String)(Columns.Componente)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Componente, value)
            End Set
        End Property

        <XmlAttribute("Sigla")> _
        Public Property Sigla As String
            Get
                Return GetColumnValue(Of String)(Columns.Sigla)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Sigla, value)
            End Set
        End Property

        ''' <summary>
        ''' Dates follow the same pattern as the Double columns, with a different fallback value.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn As DateTime
            Get
                Dim result As DateTime
                Dim val As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                ' A NULL CreatedOn reads as DateTime(1900, 1, 1). A row that actually stores that
                ' same value reads identically, so callers that need to know whether a date was
                ' set should check CreatedOnHasValue.
                If Not val.HasValue Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = val.Value
                End If
                Return result
            End Get
            Set(value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn).HasValue
            End Get
            Set(value As Boolean)
                ' Same rules as CargaHorariaUnidadeHasValue. False clears the column to NULL; True
                ' on a NULL column writes the DateTime(1900, 1, 1) fallback the getter reports;
                ' True on a column that already has a value changes nothing.
                Dim val As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                If (Not value) Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                Else
                    If (value And Not val.HasValue) Then
                        SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("CreatedBy")> _
        Public Property CreatedBy As String
            Get
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(value As String)
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn As DateTime
            Get
                Dim result As DateTime
                Dim val As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                ' Same NULL fallback as CreatedOn, DateTime(1900, 1, 1).
                If Not val.HasValue Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = val.Value
                End If
                Return result
            End Get
            Set(value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn).HasValue
            End Get
            Set(value As Boolean)
                ' False clears ModifiedOn to NULL; True fills the 1900 fallback only when the
                ' column is currently NULL.
                Dim val As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                If (Not value) Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                Else
                    If (value And Not val.HasValue) Then
                        SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("ModifiedBy")> _
        Public Property ModifiedBy As String
            Get
                Return GetColumnValue(Of String)(Columns.ModifiedBy)
            End Get
            Set(value As String)
                SetColumnValue(Columns.ModifiedBy, value)
            End Set
        End Property

        <XmlAttribute("RegistoManual")> _
        Public Property RegistoManual As Boolean
            Get
                ' NULL reads as False, so an unset flag and a stored False cannot be told apart
                ' without RegistoManualHasValue.
                Dim val As System.Nullable(Of Boolean) = GetColumnValue(Of System.Nullable(Of Boolean))(Columns.RegistoManual)
                If Not val.HasValue Then
                    Return False
                Else
                    Return val.Value
                End If
            End Get
            Set(value As Boolean)
                SetColumnValue(Columns.RegistoManual, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property RegistoManualHasValue() As Boolean
            Get
                Return GetColumnValue(Of System.Nullable(Of Boolean))(Columns.RegistoManual).HasValue
            End Get
            Set(value As Boolean)
                ' True on a NULL column writes False, which keeps the getter's reading unchanged
                ' while making the column non-NULL.
                Dim val As System.Nullable(Of Boolean) = GetColumnValue(Of System.Nullable(Of Boolean))(Columns.RegistoManual)
                If (Not value) Then
                    SetColumnValue(Columns.RegistoManual, Nothing)
                Else
                    If (value And Not val.HasValue) Then
                        SetColumnValue(Columns.RegistoManual, False)
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' XML attribute Uc, database column UC, looked up through Columns.Uc.
        ''' </summary>
        <XmlAttribute("Uc")> _
        Public Property Uc As Boolean
            Get
                Dim val As System.Nullable(Of Boolean) = GetColumnValue(Of System.Nullable(Of Boolean))(Columns.Uc)
                If Not val.HasValue Then
                    Return False
                Else
                    Return val.Value
                End If
            End Get
            Set(value As Boolean)
                SetColumnValue(Columns.Uc, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property UcHasValue() As Boolean
            Get
                Return GetColumnValue(Of System.Nullable(Of Boolean))(Columns.Uc).HasValue
            End Get
            Set(value As Boolean)
                ' Same pattern as RegistoManualHasValue: False clears to NULL, and True fills
                ' False only when the column is NULL.
                Dim val As System.Nullable(Of Boolean) = GetColumnValue(Of System.Nullable(Of Boolean))(Columns.Uc)
                If (Not value) Then
                    SetColumnValue(Columns.Uc, Nothing)
                Else
                    If (value And Not val.HasValue) Then
                        SetColumnValue(Columns.Uc, False)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("PontosDeCredito")> _
        Public Property PontosDeCredito As Double
            Get
                ' NULL reads as 0, the same fallback as CargaHorariaUnidade.
                Dim val As System.Nullable(Of Double) = GetColumnValue(Of System.Nullable(Of Double))(Columns.PontosDeCredito)
                If Not val.HasValue Then
                    Return 0
                Else
                    Return val.Value
                End If
            End Get
            Set(value As Double)
                SetColumnValue(Columns.PontosDeCredito, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property PontosDeCreditoHasValue() As Boolean
            Get
                Return GetColumnValue(Of System.Nullable(Of Double))(Columns.PontosDeCredito).HasValue
            End Get
            Set(value As Boolean)
                ' False clears PontosDeCredito to NULL; True writes 0 only when the column is
                ' NULL, so an existing 3 stays 3.
                Dim val As System.Nullable(Of Double) = GetColumnValue(Of System.Nullable(Of Double))(Columns.PontosDeCredito)
                If (Not value) Then
                    SetColumnValue(Columns.PontosDeCredito, Nothing)
                Else
                    If (value And Not val.HasValue) Then
                        SetColumnValue(Columns.PontosDeCredito, 0)
                    End If
                End If
            End Set
        End Property


#End Region

#Region "Mapped Columns"

        ''' <summary>
        ''' Each accessor returns its column by position, not by name, from index 0 here up to 18
        ''' for PontosDeCreditoColumn, matching the Add order in GetTableSchema. Adding or moving a
        ''' column there without shifting these indexes would make them return the wrong column.
        ''' </summary>
        Public Shared ReadOnly Property Pk_Curso_Ufcd_ProfissionalColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoUFCDColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property UfcdColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property CargaHorariaUnidadeColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoReferenciaColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoAreaColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property AreaColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property ReferencialColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property NivelQNQColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property NivelQEQColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property ComponenteColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property SiglaColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(14)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(15)
            End Get
        End Property

        Public Shared ReadOnly Property RegistoManualColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(16)
            End Get
        End Property

        Public Shared ReadOnly Property UcColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(17)
            End Get
        End Property

        Public Shared ReadOnly Property PontosDeCreditoColumn As TableSchema.TableColumn
            Get
                Return Schema.Columns(18)
            End Get
        End Property

#End Region

#Region "Columns Struct"

        ''' <summary>
        ''' Holds the database column names that the properties pass to GetColumnValue and
        ''' SetColumnValue. Each string is spelled exactly as a ColumnName in GetTableSchema; for
        ''' example, Uc holds UC and Pk_Curso_Ufcd_Profissional holds PK_Curso_UFCD_Profissional.
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' Visual Basic requires a Structure to declare at least one instance member, and
            ''' Shared fields do not count, so this field satisfies that rule.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_Curso_Ufcd_Profissional As String = "PK_Curso_UFCD_Profissional"
            Public Shared CodigoUFCD As String = "CodigoUFCD"
            Public Shared Ufcd As String = "UFCD"
            Public Shared CargaHorariaUnidade As String = "CargaHorariaUnidade"
            Public Shared CodigoReferencia As String = "CodigoReferencia"
            Public Shared CodigoArea As String = "CodigoArea"
            Public Shared Area As String = "Area"
            Public Shared Referencial As String = "Referencial"
            Public Shared NivelQNQ As String = "NivelQNQ"
            Public Shared NivelQEQ As String = "NivelQEQ"
            Public Shared Componente As String = "Componente"
            Public Shared Sigla As String = "Sigla"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared RegistoManual As String = "RegistoManual"
            Public Shared Uc As String = "UC"
            Public Shared PontosDeCredito As String = "PontosDeCredito"

        End Structure

#End Region
        ''' <summary>
        ''' Creates and saves a new row in one call. The key is not a parameter because the database
        ''' generates it. Every other column is set from a non-nullable argument, so this helper
        ''' cannot store NULL: passing 0 for varCargaHorariaUnidade saves 0, and passing
        ''' DateTime(1900, 1, 1) saves that date.
        ''' </summary>
        Public Shared Sub Insert(varCodigoUFCD As String, varUfcd As String, varCargaHorariaUnidade As Double, varCodigoReferencia As String, varCodigoArea As String, varArea As String, varReferencial As String, varNivelQNQ As String, varNivelQEQ As String, varComponente As String, varSigla As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varRegistoManual As Boolean, varUc As Boolean, varPontosDeCredito As Double)
            ' The parameterless constructor applies SetDefaults and MarkNew, so the Save below
            ' inserts a new row.
            Dim item As New Cursos_Ufcd_Profissional()

            item.CodigoUFCD = varCodigoUFCD

            item.Ufcd = varUfcd

            item.CargaHorariaUnidade = varCargaHorariaUnidade

            item.CodigoReferencia = varCodigoReferencia

            item.CodigoArea = varCodigoArea

            item.Area = varArea

            item.Referencial = varReferencial

            item.NivelQNQ = varNivelQNQ

            item.NivelQEQ = varNivelQEQ

            item.Componente = varComponente

            item.Sigla = varSigla

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.RegistoManual = varRegistoManual

            item.Uc = varUc

            item.PontosDeCredito = varPontosDeCredito

            ' HttpContext.Current is Nothing outside an ASP.NET request, for example on a
            ' background thread. In that case the user name comes from the thread's current
            ' principal instead.
            If HttpContext.Current IsNot Nothing Then

                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Overwrites an existing row without reading it first. The object is built new, given the
        ''' key and every column value, and then flagged as not new. Because every column is
        ''' assigned, values a caller wants to keep, such as CreatedOn and CreatedBy, must be passed
        ''' in with their current contents.
        ''' </summary>
        Public Shared Sub Update(varPk_Curso_Ufcd_Profissional As Integer, varCodigoUFCD As String, varUfcd As String, varCargaHorariaUnidade As Double, varCodigoReferencia As String, varCodigoArea As String, varArea As String, varReferencial As String, varNivelQNQ As String, varNivelQEQ As String, varComponente As String, varSigla As String, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varRegistoManual As Boolean, varUc As Boolean, varPontosDeCredito As Double)
            ' Nothing is loaded from the database, so the row is identified only by the key
            ' assigned next.
            Dim item As New Cursos_Ufcd_Profissional()

            item.Pk_Curso_Ufcd_Profissional = varPk_Curso_Ufcd_Profissional

            item.CodigoUFCD = varCodigoUFCD

            item.Ufcd = varUfcd

            item.CargaHorariaUnidade = varCargaHorariaUnidade

            item.CodigoReferencia = varCodigoReferencia

            item.CodigoArea = varCodigoArea

            item.Area = varArea

            item.Referencial = varReferencial

            item.NivelQNQ = varNivelQNQ

            item.NivelQEQ = varNivelQEQ

            item.Componente = varComponente

            item.Sigla = varSigla

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.RegistoManual = varRegistoManual

            item.Uc = varUc

            item.PontosDeCredito = varPontosDeCredito

            ' The constructor marked the object as new. Resetting IsNew makes Save update the row
            ' with this key instead of inserting another row.
            item.IsNew = False

            ' Uses the same user-name source as Insert: the request's user when one exists,
            ' otherwise the thread's principal.
            If HttpContext.Current IsNot Nothing Then

                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

    End Class
End Namespace
