' Maps the dbo table D_DisciplinasMISI onto a SubSonic ActiveRecord class, so that each instance
' holds one row and reads and writes its 30 columns through typed properties. The column list is
' built once in code, kept in the shared BaseSchema and registered with the data provider named
' "SubSonicProvider". Every constructor, the Schema property, CreateQuery and the typed column
' accessors need that schema to exist first, so each of them triggers the build. Properties pass
' column-name strings from the nested Columns structure to GetColumnValue and SetColumnValue. The
' shared Insert and Update methods fill a fresh instance from their arguments and save it under
' the current user's name.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Namespace DAL
    ''' <summary>
    ''' Serializable lets instances be serialized, and the XmlAttribute markers on the properties
    ''' set the XML names. These follow the property spelling, not the database spelling: the
    ''' attribute is "Cef" while the column is "CEF", and "Pk_DisciplinasMISI" while the column is
    ''' "PK_DisciplinasMISI".
    ''' </summary>
    <Serializable()> _
    Public Class DisciplinasMISI
        Inherits ActiveRecord(Of DisciplinasMISI)

#Region " Default Settings "
        ''' <summary>
        ''' Builds an empty row that is not yet in the database. Insert and Update both start from
        ''' this constructor, so whatever it sets up applies to them too.
        ''' </summary>
        Public Sub New()
            ' The schema has to exist before SetDefaults runs, because defaults are applied
            ' against the table's column list; that is why every constructor calls SetSQLProps
            ' first.
            SetSQLProps()
            InitSetDefaults()
            ' Marking the instance new makes a later Save insert a row. Update reverses this on
            ' purpose before it saves.
            MarkNew()
        End Sub

        ''' <summary>
        ''' Same as the default constructor, except that defaults come only from ForceDefaults and
        ''' only when the argument is True. With False, no default-setting call is made at all, so
        ''' the columns start without the values SetDefaults would have given them. Either way the
        ''' instance is marked new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Private indirection to SetDefaults, shared by the parameterless, key and column/value
        ''' constructors so they apply defaults the same way.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Loads an existing row by its primary-key value, the PK_DisciplinasMISI column. Defaults
        ''' are applied before LoadByKey, so the values read from the database come after them. This
        ''' constructor does not call MarkNew, which sets it apart from the two constructors above.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by matching one column against a value. The column name should be one of the
        ''' database spellings held in the Columns structure, for example Columns.Cef, which is
        ''' "CEF". The property spelling "Cef" is not guaranteed to match.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Shared so that static members such as Schema can build the table definition without an
        ''' instance. GetTableSchema does the work only the first time; later calls return at once.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region " Schema Access "
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' Lazy build: the first access creates and registers the schema, and later
                ' accesses return the stored object unchanged.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property

        ''' <summary>
        ''' Creates one TableColumn per database column, in a fixed order, then publishes the
        ''' finished table. The IsSchemaInitialized guard lets every constructor call this cheaply.
        ''' The order of the Columns.Add calls is a contract: the typed column accessors further
        ''' down fetch Schema.Columns by position 0 to 29. Inserting, removing or moving an Add call
        ''' therefore shifts every later accessor onto the wrong column.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("D_DisciplinasMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns

                Dim colvarPk_DisciplinasMISI As New TableSchema.TableColumn(schema)
                ' Position 0, the primary key: a non-nullable, auto-increment Int32. The database
                ' assigns its value, which is why Insert takes no key argument, while Update needs
                ' it to pick the row. MaxLength is 0 on this and the other numeric and date
                ' columns because no length applies to them.
                colvarPk_DisciplinasMISI.ColumnName = "PK_DisciplinasMISI"
                colvarPk_DisciplinasMISI.DataType = DbType.Int32
                colvarPk_DisciplinasMISI.MaxLength = 0
                colvarPk_DisciplinasMISI.AutoIncrement = True
                colvarPk_DisciplinasMISI.IsNullable = False
                colvarPk_DisciplinasMISI.IsPrimaryKey = True
                colvarPk_DisciplinasMISI.IsForeignKey = False
                colvarPk_DisciplinasMISI.IsReadOnly = False
                schema.Columns.Add(colvarPk_DisciplinasMISI)

                Dim colvarCodDisc As New TableSchema.TableColumn(schema)
                ' Position 1, CodDisc: a nullable Int32. The CodDisc property reports null as 0,
                ' and CodDiscHasValue is the way to tell the two apart.
                colvarCodDisc.ColumnName = "CodDisc"
                colvarCodDisc.DataType = DbType.Int32
                colvarCodDisc.MaxLength = 0
                colvarCodDisc.AutoIncrement = False
                colvarCodDisc.IsNullable = True
                colvarCodDisc.IsPrimaryKey = False
                colvarCodDisc.IsForeignKey = False
                colvarCodDisc.IsReadOnly = False
                schema.Columns.Add(colvarCodDisc)

                Dim colvarDisciplina As New TableSchema.TableColumn(schema)
                ' Position 2, Disciplina: AnsiString up to 255 characters, nullable. TemParametro
                ' at position 3 allows 50 characters and Observacoes at position 4 allows 255. All
                ' three are exposed as plain String properties.
                colvarDisciplina.ColumnName = "Disciplina"
                colvarDisciplina.DataType = DbType.AnsiString
                colvarDisciplina.MaxLength = 255
                colvarDisciplina.AutoIncrement = False
                colvarDisciplina.IsNullable = True
                colvarDisciplina.IsPrimaryKey = False
                colvarDisciplina.IsForeignKey = False
                colvarDisciplina.IsReadOnly = False
                schema.Columns.Add(colvarDisciplina)

                Dim colvarTemParametro As New TableSchema.TableColumn(schema)
                colvarTemParametro.ColumnName = "TemParametro"
                colvarTemParametro.DataType = DbType.AnsiString
                colvarTemParametro.MaxLength = 50
                colvarTemParametro.AutoIncrement = False
                colvarTemParametro.IsNullable = True
                colvarTemParametro.IsPrimaryKey = False
                colvarTemParametro.IsForeignKey = False
                colvarTemParametro.IsReadOnly = False
                schema.Columns.Add(colvarTemParametro)

                Dim colvarObservacoes As New TableSchema.TableColumn(schema)
                colvarObservacoes.ColumnName = "Observacoes"
                colvarObservacoes.DataType = DbType.AnsiString
                colvarObservacoes.MaxLength = 255
                colvarObservacoes.AutoIncrement = False
                colvarObservacoes.IsNullable = True
                colvarObservacoes.IsPrimaryKey = False
                colvarObservacoes.IsForeignKey = False
                colvarObservacoes.IsReadOnly = False
                schema.Columns.Add(colvarObservacoes)

                Dim colvarPre_Escolar As New TableSchema.TableColumn(schema)
                ' Position 5. This column and each one after it up to CET at position 25 share the
                ' same shape: nullable AnsiString with a MaxLength of 10. The local variable names
                ' are shortened, but only the ColumnName string goes into the schema, and that
                ' string must equal the matching value in the Columns structure.
                colvarPre_Escolar.ColumnName = "PreEscolar"
                colvarPre_Escolar.DataType = DbType.AnsiString
                colvarPre_Escolar.MaxLength = 10
                colvarPre_Escolar.AutoIncrement = False
                colvarPre_Escolar.IsNullable = True
                colvarPre_Escolar.IsPrimaryKey = False
                colvarPre_Escolar.IsForeignKey = False
                colvarPre_Escolar.IsReadOnly = False
                schema.Columns.Add(colvarPre_Escolar)

                Dim colvarBasReg1C As New TableSchema.TableColumn(schema)
                colvarBasReg1C.ColumnName = "BasReg1C"
                colvarBasReg1C.DataType = DbType.AnsiString
                colvarBasReg1C.MaxLength = 10
                colvarBasReg1C.AutoIncrement = False
                colvarBasReg1C.IsNullable = True
                colvarBasReg1C.IsPrimaryKey = False
                colvarBasReg1C.IsForeignKey = False
                colvarBasReg1C.IsReadOnly = False
                schema.Columns.Add(colvarBasReg1C)

                Dim colvarBasReg2C As New TableSchema.TableColumn(schema)
                colvarBasReg2C.ColumnName = "BasReg2C"
                colvarBasReg2C.DataType = DbType.AnsiString
                colvarBasReg2C.MaxLength = 10
                colvarBasReg2C.AutoIncrement = False
                colvarBasReg2C.IsNullable = True
                colvarBasReg2C.IsPrimaryKey = False
                colvarBasReg2C.IsForeignKey = False
                colvarBasReg2C.IsReadOnly = False
                schema.Columns.Add(colvarBasReg2C)

                Dim colvarBasReg3C As New TableSchema.TableColumn(schema)
                colvarBasReg3C.ColumnName = "BasReg3C"
                colvarBasReg3C.DataType = DbType.AnsiString
                colvarBasReg3C.MaxLength = 10
                colvarBasReg3C.AutoIncrement = False
                colvarBasReg3C.IsNullable = True
                colvarBasReg3C.IsPrimaryKey = False
                colvarBasReg3C.IsForeignKey = False
                colvarBasReg3C.IsReadOnly = False
                schema.Columns.Add(colvarBasReg3C)

                Dim colvarBasRec1C As New TableSchema.TableColumn(schema)
                colvarBasRec1C.ColumnName = "BasRec1C"
                colvarBasRec1C.DataType = DbType.AnsiString
                colvarBasRec1C.MaxLength = 10
                colvarBasRec1C.AutoIncrement = False
                colvarBasRec1C.IsNullable = True
                colvarBasRec1C.IsPrimaryKey = False
                colvarBasRec1C.IsForeignKey = False
                colvarBasRec1C.IsReadOnly = False
                schema.Columns.Add(colvarBasRec1C)

                Dim colvarBasRec2C As New TableSchema.TableColumn(schema)
                colvarBasRec2C.ColumnName = "BasRec2C"
                colvarBasRec2C.DataType = DbType.AnsiString
                colvarBasRec2C.MaxLength = 10
                colvarBasRec2C.AutoIncrement = False
                colvarBasRec2C.IsNullable = True
                colvarBasRec2C.IsPrimaryKey = False
                colvarBasRec2C.IsForeignKey = False
                colvarBasRec2C.IsReadOnly = False
                schema.Columns.Add(colvarBasRec2C)

                Dim colvarBasRec3C As New TableSchema.TableColumn(schema)
                colvarBasRec3C.ColumnName = "BasRec3C"
                colvarBasRec3C.DataType = DbType.AnsiString
                colvarBasRec3C.MaxLength = 10
                colvarBasRec3C.AutoIncrement = False
                colvarBasRec3C.IsNullable = True
                colvarBasRec3C.IsPrimaryKey = False
                colvarBasRec3C.IsForeignKey = False
                colvarBasRec3C.IsReadOnly = False
                schema.Columns.Add(colvarBasRec3C)

                Dim colvarSecRCG As New TableSchema.TableColumn(schema)
                ' The variable colvarSecRCG carries the column Sec_Regular_CursosGeral at position
                ' 12. In the typed accessors and the Columns structure it goes by its full name,
                ' not by the short variable name.
                colvarSecRCG.ColumnName = "Sec_Regular_CursosGeral"
                colvarSecRCG.DataType = DbType.AnsiString
                colvarSecRCG.MaxLength = 10
                colvarSecRCG.AutoIncrement = False
                colvarSecRCG.IsNullable = True
                colvarSecRCG.IsPrimaryKey = False
                colvarSecRCG.IsForeignKey = False
                colvarSecRCG.IsReadOnly = False
                schema.Columns.Add(colvarSecRCG)

                Dim colvarSecRCCH As New TableSchema.TableColumn(schema)
                colvarSecRCCH.ColumnName = "Sec_Regular_CursosCH"
                colvarSecRCCH.DataType = DbType.AnsiString
                colvarSecRCCH.MaxLength = 10
                colvarSecRCCH.AutoIncrement = False
                colvarSecRCCH.IsNullable = True
                colvarSecRCCH.IsPrimaryKey = False
                colvarSecRCCH.IsForeignKey = False
                colvarSecRCCH.IsReadOnly = False
                schema.Columns.Add(colvarSecRCCH)

                Dim colvarSecRCT As New TableSchema.TableColumn(schema)
                colvarSecRCT.ColumnName = "Sec_Regular_CursosTecnologicos"
                colvarSecRCT.DataType = DbType.AnsiString
                colvarSecRCT.MaxLength = 10
                colvarSecRCT.AutoIncrement = False
                colvarSecRCT.IsNullable = True
                colvarSecRCT.IsPrimaryKey = False
                colvarSecRCT.IsForeignKey = False
                colvarSecRCT.IsReadOnly = False
                schema.Columns.Add(colvarSecRCT)

                Dim colvarSecRArt As New TableSchema.TableColumn(schema)
                colvarSecRArt.ColumnName = "Sec_Regular_Artistico"
                colvarSecRArt.DataType = DbType.AnsiString
                colvarSecRArt.MaxLength = 10
                colvarSecRArt.AutoIncrement = False
                colvarSecRArt.IsNullable = True
                colvarSecRArt.IsPrimaryKey = False
                colvarSecRArt.IsForeignKey = False
                colvarSecRArt.IsReadOnly = False
                schema.Columns.Add(colvarSecRArt)

                Dim colvarSecPP As New TableSchema.TableColumn(schema)
                colvarSecPP.ColumnName = "Sec_PlanosProprios"
                colvarSecPP.DataType = DbType.AnsiString
                colvarSecPP.MaxLength = 10
                colvarSecPP.AutoIncrement = False
                colvarSecPP.IsNullable = True
                colvarSecPP.IsPrimaryKey = False
                colvarSecPP.IsForeignKey = False
                colvarSecPP.IsReadOnly = False
                schema.Columns.Add(colvarSecPP)

                Dim colvarSecProf As New TableSchema.TableColumn(schema)
                colvarSecProf.ColumnName = "Sec_Profissional"
                colvarSecProf.DataType = DbType.AnsiString
                colvarSecProf.MaxLength = 10
                colvarSecProf.AutoIncrement = False
                colvarSecProf.IsNullable = True
                colvarSecProf.IsPrimaryKey = False
                colvarSecProf.IsForeignKey = False
                colvarSecProf.IsReadOnly = False
                schema.Columns.Add(colvarSecProf)

                Dim colvarSecRehCH As New TableSchema.TableColumn(schema)
                colvarSecRehCH.ColumnName = "Sec_Recorrente_CursosCH"
                colvarSecRehCH.DataType = DbType.AnsiString
                colvarSecRehCH.MaxLength = 10
                colvarSecRehCH.AutoIncrement = False
                colvarSecRehCH.IsNullable = True
                colvarSecRehCH.IsPrimaryKey = False
                colvarSecRehCH.IsForeignKey = False
                colvarSecRehCH.IsReadOnly = False
                schema.Columns.Add(colvarSecRehCH)

                Dim colvarSecRecT As New TableSchema.TableColumn(schema)
                colvarSecRecT.ColumnName = "Sec_Recorrente_CursosTecnologicos"
                colvarSecRecT.DataType = DbType.AnsiString
                colvarSecRecT.MaxLength = 10
                colvarSecRecT.AutoIncrement = False
                colvarSecRecT.IsNullable = True
                colvarSecRecT.IsPrimaryKey = False
                colvarSecRecT.IsForeignKey = False
                colvarSecRecT.IsReadOnly = False
                schema.Columns.Add(colvarSecRecT)

                Dim colvarSecRecA As New TableSchema.TableColumn(schema)
                colvarSecRecA.ColumnName = "Sec_Recorrente_Artistico"
                colvarSecRecA.DataType = DbType.AnsiString
                colvarSecRecA.MaxLength = 10
                colvarSecRecA.AutoIncrement = False
                colvarSecRecA.IsNullable = True
                colvarSecRecA.IsPrimaryKey = False
                colvarSecRecA.IsForeignKey = False
                colvarSecRecA.IsReadOnly = False
                schema.Columns.Add(colvarSecRecA)

                Dim colvarCEF As New TableSchema.TableColumn(schema)
                ' Positions 21, 22 and 25 use the upper-case names CEF, EFA and CET, while their
                ' properties and Columns fields are spelled Cef, Efa and Cet. The Columns fields
                ' hold the upper-case strings, so lookups still find these columns.
                colvarCEF.ColumnName = "CEF"
                colvarCEF.DataType = DbType.AnsiString
                colvarCEF.MaxLength = 10
                colvarCEF.AutoIncrement = False
                colvarCEF.IsNullable = True
                colvarCEF.IsPrimaryKey = False
                colvarCEF.IsForeignKey = False
                colvarCEF.IsReadOnly = False
                schema.Columns.Add(colvarCEF)

                Dim colvarEFA As New TableSchema.TableColumn(schema)
                colvarEFA.ColumnName = "EFA"
                colvarEFA.DataType = DbType.AnsiString
                colvarEFA.MaxLength = 10
                colvarEFA.AutoIncrement = False
                colvarEFA.IsNullable = True
                colvarEFA.IsPrimaryKey = False
                colvarEFA.IsForeignKey = False
                colvarEFA.IsReadOnly = False
                schema.Columns.Add(colvarEFA)

                Dim colvarArt_Musica As New TableSchema.TableColumn(schema)
                colvarArt_Musica.ColumnName = "Artistico_Musica"
                colvarArt_Musica.DataType = DbType.AnsiString
                colvarArt_Musica.MaxLength = 10
                colvarArt_Musica.AutoIncrement = False
                colvarArt_Musica.IsNullable = True
                colvarArt_Musica.IsPrimaryKey = False
                colvarArt_Musica.IsForeignKey = False
                colvarArt_Musica.IsReadOnly = False
                schema.Columns.Add(colvarArt_Musica)

                Dim colvarArt_Danca As New TableSchema.TableColumn(schema)
                colvarArt_Danca.ColumnName = "Artistico_Danca"
                colvarArt_Danca.DataType = DbType.AnsiString
                colvarArt_Danca.MaxLength = 10
                colvarArt_Danca.AutoIncrement = False
                colvarArt_Danca.IsNullable = True
                colvarArt_Danca.IsPrimaryKey = False
                colvarArt_Danca.IsForeignKey = False
                colvarArt_Danca.IsReadOnly = False
                schema.Columns.Add(colvarArt_Danca)

                Dim colvarCET As New TableSchema.TableColumn(schema)
                colvarCET.ColumnName = "CET"
                colvarCET.DataType = DbType.AnsiString
                colvarCET.MaxLength = 10
                colvarCET.AutoIncrement = False
                colvarCET.IsNullable = True
                colvarCET.IsPrimaryKey = False
                colvarCET.IsForeignKey = False
                colvarCET.IsReadOnly = False
                schema.Columns.Add(colvarCET)

                Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
                ' Positions 26 to 29 are the audit columns. CreatedOn and ModifiedOn are nullable
                ' DateTime, and CreatedBy and ModifiedBy are AnsiString up to 50 characters. The
                ' date properties report null as 1900-01-01.
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                schema.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                schema.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                schema.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                schema.Columns.Add(colvarModifiedBy)

                ' Once BaseSchema is set, the Schema getter stops calling SetSQLProps. The
                ' registration that follows makes the table known to the provider under the name
                ' D_DisciplinasMISI, so provider-level queries can resolve it by that name.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_DisciplinasMISI", schema)
            End If
        End Sub

#End Region

#Region " Query Accessor"
        ''' <summary>
        ''' Builds a SubSonic Query over this table. It goes through Schema rather than BaseSchema,
        ''' so it also works before any instance has been constructed.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#End Region

#Region " Properties "
        ''' <summary>
        ''' Integer key property. The XML attribute name keeps the property spelling
        ''' Pk_DisciplinasMISI, while Columns.Pk_DisciplinasMISI holds the database spelling used
        ''' for the value lookup.
        ''' </summary>
        <XmlAttribute("Pk_DisciplinasMISI")> _
        Public Property [Pk_DisciplinasMISI]() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_DisciplinasMISI)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_DisciplinasMISI, value)
            End Set
        End Property

        <XmlAttribute("CodDisc")> _
        Public Property [CodDisc]() As Integer
            Get
                ' Reads the column as a nullable Integer and turns null into 0. So a returned 0
                ' can mean a stored 0 or no value at all; check CodDiscHasValue when the
                ' difference matters. The setter takes a plain Integer, so assigning through it
                ' always stores a number and never null.
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodDisc)
                Return If(ret.HasValue, ret.Value, 0)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.CodDisc, value)
            End Set
        End Property

        ''' <summary>
        ''' Excluded from XML so that only CodDisc itself is serialized. Reading it tells whether
        ''' the column holds a value. Assigning False writes null. Assigning True while the column
        ''' is null writes 0. Assigning True while a value is present changes nothing. Worked
        ''' example: with CodDisc null, setting this to True makes CodDisc read 0 and this read
        ''' True; setting it back to False makes the column null again.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [CodDiscHasValue]() As Boolean
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodDisc)
                Return ret.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim currValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CodDisc)
                If Not value Then
                    SetColumnValue(Columns.CodDisc, Nothing)
                ElseIf value And Not currValue.HasValue Then
                    SetColumnValue(Columns.CodDisc, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The string properties, unlike CodDisc and the dates, hand back whatever GetColumnValue
        ''' returns, with no substitute for null. Callers reading Disciplina and the other text
        ''' columns therefore have to handle Nothing.
        ''' </summary>
        <XmlAttribute("Disciplina")> _
        Public Property [Disciplina]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Disciplina)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Disciplina, value)
            End Set
        End Property

        <XmlAttribute("TemParametro")> _
        Public Property [TemParametro]() As String
            Get
                Return GetColumnValue(Of String)(Columns.TemParametro)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.TemParametro, value)
            End Set
        End Property

        <XmlAttribute("Observacoes")> _
        Public Property [Observacoes]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Observacoes)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Observacoes, value)
            End Set
        End Property

        ''' <summary>
        ''' This property and each string property after it up to Cet follows the same pattern: each
        ''' is bound to one 10-character column through its Columns field.
        ''' </summary>
        <XmlAttribute("PreEscolar")> _
        Public Property [PreEscolar]() As String
            Get
                Return GetColumnValue(Of String)(Columns.PreEscolar)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.PreEscolar, value)
            End Set
        End Property

        <XmlAttribute("BasReg1C")> _
        Public Property [BasReg1C]() As String
            Get
                Return GetColumnValue(Of String)(Columns.BasReg1C)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.BasReg1C, value)
            End Set
        End Property

        <XmlAttribute("BasReg2C")> _
        Public Property [BasReg2C]() As String
            Get
                Return GetColumnValue(Of String)(Columns.BasReg2C)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.BasReg2C, value)
            End Set
        End Property

        <XmlAttribute("BasReg3C")> _
        Public Property [BasReg3C]() As String
            Get
                Return GetColumnValue(Of String)(Columns.BasReg3C)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.BasReg3C, value)
            End Set
        End Property

        <XmlAttribute("BasRec1C")> _
        Public Property [BasRec1C]() As String
            Get
                Return GetColumnValue(Of String)(Columns.BasRec1C)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.BasRec1C, value)
            End Set
        End Property

        <XmlAttribute("BasRec2C")> _
        Public Property [BasRec2C]() As String
            Get
                Return GetColumnValue(Of String)(Columns.BasRec2C)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.BasRec2C, value)
            End Set
        End Property

        <XmlAttribute("BasRec3C")> _
        Public Property [BasRec3C]() As String
            Get
                Return GetColumnValue(Of String)(Columns.BasRec3C)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.BasRec3C, value)
            End Set
        End Property

        <XmlAttribute("Sec_Regular_CursosGeral")> _
        Public Property [Sec_Regular_CursosGeral]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sec_Regular_CursosGeral)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Sec_Regular_CursosGeral, value)
            End Set
        End Property

        <XmlAttribute("Sec_Regular_CursosCH")> _
        Public Property [Sec_Regular_CursosCH]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sec_Regular_CursosCH)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Sec_Regular_CursosCH, value)
            End Set
        End Property

        <XmlAttribute("Sec_Regular_CursosTecnologicos")> _
        Public Property [Sec_Regular_CursosTecnologicos]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sec_Regular_CursosTecnologicos)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Sec_Regular_CursosTecnologicos, value)
            End Set
        End Property

        <XmlAttribute("Sec_Regular_Artistico")> _
        Public Property [Sec_Regular_Artistico]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sec_Regular_Artistico)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Sec_Regular_Artistico, value)
            End Set
        End Property

        <XmlAttribute("Sec_PlanosProprios")> _
        Public Property [Sec_PlanosProprios]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sec_PlanosProprios)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Sec_PlanosProprios, value)
            End Set
        End Property

        <XmlAttribute("Sec_Profissional")> _
        Public Property [Sec_Profissional]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sec_Profissional)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Sec_Profissional, value)
            End Set
        End Property

        <XmlAttribute("Sec_Recorrente_CursosCH")> _
        Public Property [Sec_Recorrente_CursosCH]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sec_Recorrente_CursosCH)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Sec_Recorrente_CursosCH, value)
            End Set
        End Property

        <XmlAttribute("Sec_Recorrente_CursosTecnologicos")> _
        Public Property [Sec_Recorrente_CursosTecnologicos]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sec_Recorrente_CursosTecnologicos)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Sec_Recorrente_CursosTecnologicos, value)
            End Set
        End Property

        <XmlAttribute("Sec_Recorrente_Artistico")> _
        Public Property [Sec_Recorrente_Artistico]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sec_Recorrente_Artistico)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Sec_Recorrente_Artistico, value)
            End Set
        End Property

        ''' <summary>
        ''' Cef reads and writes the database column CEF through Columns.Cef; Efa and Cet below do
        ''' the same with EFA and CET.
        ''' </summary>
        <XmlAttribute("Cef")> _
        Public Property [Cef]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Cef)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Cef, value)
            End Set
        End Property

        <XmlAttribute("Efa")> _
        Public Property [Efa]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Efa)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Efa, value)
            End Set
        End Property

        <XmlAttribute("Artistico_Musica")> _
        Public Property [Artistico_Musica]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Artistico_Musica)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Artistico_Musica, value)
            End Set
        End Property

        <XmlAttribute("Artistico_Danca")> _
        Public Property [Artistico_Danca]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Artistico_Danca)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Artistico_Danca, value)
            End Set
        End Property

        <XmlAttribute("Cet")> _
        Public Property [Cet]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Cet)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Cet, value)
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property [CreatedOn]() As DateTime
            Get
                ' A null CreatedOn is reported as 1 January 1900, not as an error or an empty
                ' value. The setter accepts only a real DateTime, so the only way to store null is
                ' to set CreatedOnHasValue to False.
                Dim ret As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                Return If(ret.HasValue, ret.Value, New DateTime(1900, 1, 1))
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Works like CodDiscHasValue, but the placeholder written when switching a null column on
        ''' is 1900-01-01, the same date the getter reports for null. In that case CreatedOn reads
        ''' the same before and after, and only this flag and the stored value change.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [CreatedOnHasValue]() As Boolean
            Get
                Dim ret As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                Return ret.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim currValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not value Then
                    ' Writes a database null into the column. The CreatedOn getter will then
                    ' report 1900-01-01 again.
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not currValue.HasValue Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        <XmlAttribute("CreatedBy")> _
        Public Property [CreatedBy]() As String
            Get
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")> _
        Public Property [ModifiedOn]() As DateTime
            Get
                ' Same null handling as CreatedOn: a null ModifiedOn reads as 1900-01-01, and the
                ' setter can only store a real date.
                Dim ret As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                Return If(ret.HasValue, ret.Value, New DateTime(1900, 1, 1))
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Same rules as CreatedOnHasValue, applied to ModifiedOn. False clears the column, and
        ''' True only fills in 1900-01-01 when the column is null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [ModifiedOnHasValue]() As Boolean
            Get
                Dim ret As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                Return ret.HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim currValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not currValue.HasValue Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        <XmlAttribute("ModifiedBy")> _
        Public Property [ModifiedBy]() As String
            Get
                Return GetColumnValue(Of String)(Columns.ModifiedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.ModifiedBy, value)
            End Set
        End Property

#End Region

#Region " Methods "
        ''' <summary>
        ''' Adds one row. The key is not a parameter because the database generates it. CodDisc,
        ''' CreatedOn and ModifiedOn are taken as non-nullable types, so this method always stores
        ''' values in them. To leave those columns null, build an instance directly and use the
        ''' matching HasValue properties before calling Save. The audit columns take whatever the
        ''' caller passes here.
        ''' </summary>
        Public Shared Sub Insert(ByVal varCodDisc As Integer, ByVal varDisciplina As String,
                                 ByVal varTemParametro As String, ByVal varObservacoes As String,
                                 ByVal varPreEscolar As String, ByVal varBasReg1C As String,
                                 ByVal varBasReg2C As String, ByVal varBasReg3C As String,
                                 ByVal varBasRec1C As String, ByVal varBasRec2C As String,
                                 ByVal varBasRec3C As String, ByVal varSec_Regular_CursosGeral As String,
                                 ByVal varSec_Regular_CursosCH As String,
                                 ByVal varSec_Regular_CursosTecnologicos As String,
                                 ByVal varSec_Regular_Artistico As String, ByVal varSec_PlanosProprios As String,
                                 ByVal varSec_Profissional As String, ByVal varSec_Recorrente_CursosCH As String,
                                 ByVal varSec_Recorrente_CursosTecnologicos As String,
                                 ByVal varSec_Recorrente_Artistico As String, ByVal varCef As String,
                                 ByVal varEfa As String, ByVal varArtistico_Musica As String,
                                 ByVal varArtistico_Danca As String, ByVal varCet As String,
                                 ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String,
                                 ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' The parameterless constructor marks the instance new, which is what makes the Save
            ' below insert rather than update.
            Dim item As New DisciplinasMISI()

            item.CodDisc = varCodDisc
            item.Disciplina = varDisciplina
            item.TemParametro = varTemParametro
            item.Observacoes = varObservacoes
            item.PreEscolar = varPreEscolar
            item.BasReg1C = varBasReg1C
            item.BasReg2C = varBasReg2C
            item.BasReg3C = varBasReg3C
            item.BasRec1C = varBasRec1C
            item.BasRec2C = varBasRec2C
            item.BasRec3C = varBasRec3C
            item.Sec_Regular_CursosGeral = varSec_Regular_CursosGeral
            item.Sec_Regular_CursosCH = varSec_Regular_CursosCH
            item.Sec_Regular_CursosTecnologicos = varSec_Regular_CursosTecnologicos
            item.Sec_Regular_Artistico = varSec_Regular_Artistico
            item.Sec_PlanosProprios = varSec_PlanosProprios
            item.Sec_Profissional = varSec_Profissional
            item.Sec_Recorrente_CursosCH = varSec_Recorrente_CursosCH
            item.Sec_Recorrente_CursosTecnologicos = varSec_Recorrente_CursosTecnologicos
            item.Sec_Recorrente_Artistico = varSec_Recorrente_Artistico
            item.Cef = varCef
            item.Efa = varEfa
            item.Artistico_Musica = varArtistico_Musica
            item.Artistico_Danca = varArtistico_Danca
            item.Cet = varCet
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy


            ' Picks the user name handed to Save as the acting user. HttpContext.Current is
            ' Nothing outside an ASP.NET request, for example on a background thread or in a
            ' non-web host, and then the thread's current principal supplies the name. Inside a
            ' request, the request's authenticated user supplies it.
            If (System.Web.HttpContext.Current Is Nothing) Then
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            Else
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Updates the row whose key is passed in. It does not load that row first: it builds a
        ''' fresh instance, assigns the key and every other column from the arguments, and saves. So
        ''' the arguments, not the stored row, supply every column's value, and callers must pass
        ''' the current values even for columns they do not mean to change, including CreatedOn and
        ''' CreatedBy.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_DisciplinasMISI As Integer, ByVal varCodDisc As Integer,
                                 ByVal varDisciplina As String, ByVal varTemParametro As String,
                                 ByVal varObservacoes As String, ByVal varPreEscolar As String,
                                 ByVal varBasReg1C As String, ByVal varBasReg2C As String, ByVal varBasReg3C As String,
                                 ByVal varBasRec1C As String, ByVal varBasRec2C As String,
                                 ByVal varBasRec3C As String, ByVal varSec_Regular_CursosGeral As String,
                                 ByVal varSec_Regular_CursosCH As String,
                                 ByVal varSec_Regular_CursosTecnologicos As String,
                                 ByVal varSec_Regular_Artistico As String, ByVal varSec_PlanosProprios As String,
                                 ByVal varSec_Profissional As String, ByVal varSec_Recorrente_CursosCH As String,
                                 ByVal varSec_Recorrente_CursosTecnologicos As String,
                                 ByVal varSec_Recorrente_Artistico As String, ByVal varCef As String,
                                 ByVal varEfa As String, ByVal varArtistico_Musica As String,
                                 ByVal varArtistico_Danca As String, ByVal varCet As String,
                                 ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String,
                                 ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            Dim item As New DisciplinasMISI()

            ' The key is what identifies the target row once the instance is no longer marked new.
            item.Pk_DisciplinasMISI = varPk_DisciplinasMISI
            item.CodDisc = varCodDisc
            item.Disciplina = varDisciplina
            item.TemParametro = varTemParametro
            item.Observacoes = varObservacoes
            item.PreEscolar = varPreEscolar
            item.BasReg1C = varBasReg1C
            item.BasReg2C = varBasReg2C
            item.BasReg3C = varBasReg3C
            item.BasRec1C = varBasRec1C
            item.BasRec2C = varBasRec2C
            item.BasRec3C = varBasRec3C
            item.Sec_Regular_CursosGeral = varSec_Regular_CursosGeral
            item.Sec_Regular_CursosCH = varSec_Regular_CursosCH
            item.Sec_Regular_CursosTecnologicos = varSec_Regular_CursosTecnologicos
            item.Sec_Regular_Artistico = varSec_Regular_Artistico
            item.Sec_PlanosProprios = varSec_PlanosProprios
            item.Sec_Profissional = varSec_Profissional
            item.Sec_Recorrente_CursosCH = varSec_Recorrente_CursosCH
            item.Sec_Recorrente_CursosTecnologicos = varSec_Recorrente_CursosTecnologicos
            item.Sec_Recorrente_Artistico = varSec_Recorrente_Artistico
            item.Cef = varCef
            item.Efa = varEfa
            item.Artistico_Musica = varArtistico_Musica
            item.Artistico_Danca = varArtistico_Danca
            item.Cet = varCet
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy

            ' The constructor marked this instance new. Clearing the flag makes Save treat it as
            ' the existing row with this key. Without this line, Save would handle the object as a
            ' new row, exactly as it does in Insert.
            item.IsNew = False

            ' Same user-name choice as in Insert: the request user inside a web request, otherwise
            ' the thread principal.
            If (System.Web.HttpContext.Current Is Nothing) Then
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            Else
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            End If
        End Sub

#End Region

#Region " Typed Columns "

        ''' <summary>
        ''' The typed column accessors return schema column objects by position, from 0 for the
        ''' primary key through 29 for ModifiedBy. These positions are valid only while they match
        ''' the Add order in GetTableSchema. Each accessor goes through Schema, so it builds the
        ''' schema on demand.
        ''' </summary>
        Public Shared ReadOnly Property [Pk_DisciplinasMISIColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property [CodDiscColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property [DisciplinaColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property [TemParametroColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property [ObservacoesColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property [PreEscolarColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property [BasReg1CColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property [BasReg2CColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property [BasReg3CColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property [BasRec1CColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property [BasRec2CColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property [BasRec3CColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property

        Public Shared ReadOnly Property [Sec_Regular_CursosGeralColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        ''' <summary>
        ''' Position 13 holds Sec_Regular_CursosCH, the second of the Sec_ columns. Position 12
        ''' holds Sec_Regular_CursosGeral and position 14 holds Sec_Regular_CursosTecnologicos.
        ''' </summary>
        Public Shared ReadOnly Property [Sec_Regular_CursosCHColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

        Public Shared ReadOnly Property [Sec_Regular_CursosTecnologicosColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(14)
            End Get
        End Property

        Public Shared ReadOnly Property [Sec_Regular_ArtisticoColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(15)
            End Get
        End Property

        Public Shared ReadOnly Property [Sec_PlanosPropriosColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(16)
            End Get
        End Property

        Public Shared ReadOnly Property [Sec_ProfissionalColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(17)
            End Get
        End Property

        Public Shared ReadOnly Property [Sec_Recorrente_CursosCHColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(18)
            End Get
        End Property

        Public Shared ReadOnly Property [Sec_Recorrente_CursosTecnologicosColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(19)
            End Get
        End Property

        Public Shared ReadOnly Property [Sec_Recorrente_ArtisticoColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(20)
            End Get
        End Property

        ''' <summary>
        ''' Position 21 holds the column named CEF; positions 22 and 25 hold EFA and CET.
        ''' </summary>
        Public Shared ReadOnly Property [CefColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(21)
            End Get
        End Property

        Public Shared ReadOnly Property [EfaColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(22)
            End Get
        End Property

        Public Shared ReadOnly Property [Artistico_MusicaColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(23)
            End Get
        End Property

        Public Shared ReadOnly Property [Artistico_DancaColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(24)
            End Get
        End Property

        Public Shared ReadOnly Property [CetColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(25)
            End Get
        End Property

        ''' <summary>
        ''' Positions 26 to 29 return the audit columns in the order CreatedOn, CreatedBy,
        ''' ModifiedOn, ModifiedBy.
        ''' </summary>
        Public Shared ReadOnly Property [CreatedOnColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(26)
            End Get
        End Property

        Public Shared ReadOnly Property [CreatedByColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(27)
            End Get
        End Property

        Public Shared ReadOnly Property [ModifiedOnColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(28)
            End Get
        End Property

        Public Shared ReadOnly Property [ModifiedByColumn]() As TableSchema.TableColumn
            Get
                Return Schema.Columns(29)
            End Get
        End Property

#End Region

#Region " Columns Struct "
        ''' <summary>
        ''' Holds the exact database column names as shared strings. Every property uses them as the
        ''' key for GetColumnValue and SetColumnValue, and they are the names to pass to the
        ''' column/value constructor. The field names follow the property spelling, while the values
        ''' follow the database spelling: for example, Pk_DisciplinasMISI holds "PK_DisciplinasMISI"
        ''' and Cef holds "CEF". Renaming a database column means changing the value here and the
        ''' matching ColumnName in GetTableSchema together.
        ''' </summary>
        Public Structure Columns
            Dim x As Integer
            ''' <summary>
            ''' Key column name, shared by the Pk_DisciplinasMISI property and the key lookups made
            ''' through the schema.
            ''' </summary>
            Public Shared [Pk_DisciplinasMISI] As String = "PK_DisciplinasMISI"
            Public Shared [CodDisc] As String = "CodDisc"
            Public Shared [Disciplina] As String = "Disciplina"
            Public Shared [TemParametro] As String = "TemParametro"
            Public Shared [Observacoes] As String = "Observacoes"
            Public Shared [PreEscolar] As String = "PreEscolar"
            Public Shared [BasReg1C] As String = "BasReg1C"
            Public Shared [BasReg2C] As String = "BasReg2C"
            Public Shared [BasReg3C] As String = "BasReg3C"
            Public Shared [BasRec1C] As String = "BasRec1C"
            Public Shared [BasRec2C] As String = "BasRec2C"
            Public Shared [BasRec3C] As String = "BasRec3C"
            Public Shared [Sec_Regular_CursosGeral] As String = "Sec_Regular_CursosGeral"
            Public Shared [Sec_Regular_CursosCH] As String = "Sec_Regular_CursosCH"
            Public Shared [Sec_Regular_CursosTecnologicos] As String = "Sec_Regular_CursosTecnologicos"
            Public Shared [Sec_Regular_Artistico] As String = "Sec_Regular_Artistico"
            Public Shared [Sec_PlanosProprios] As String = "Sec_PlanosProprios"
            Public Shared [Sec_Profissional] As String = "Sec_Profissional"
            Public Shared [Sec_Recorrente_CursosCH] As String = "Sec_Recorrente_CursosCH"
            Public Shared [Sec_Recorrente_CursosTecnologicos] As String = "Sec_Recorrente_CursosTecnologicos"
            Public Shared [Sec_Recorrente_Artistico] As String = "Sec_Recorrente_Artistico"
            ''' <summary>
            ''' These three hold upper-case values to match the ColumnName strings CEF, EFA and CET
            ''' in the schema. Writing them in the property spelling would break the lookups for
            ''' those columns.
            ''' </summary>
            Public Shared [Cef] As String = "CEF"
            Public Shared [Efa] As String = "EFA"
            Public Shared [Artistico_Musica] As String = "Artistico_Musica"
            Public Shared [Artistico_Danca] As String = "Artistico_Danca"
            Public Shared [Cet] As String = "CET"
            ''' <summary>
            ''' The audit column names come last, matching positions 26 to 29 in the schema and in
            ''' the typed accessors.
            ''' </summary>
            Public Shared [CreatedOn] As String = "CreatedOn"
            Public Shared [CreatedBy] As String = "CreatedBy"
            Public Shared [ModifiedOn] As String = "ModifiedOn"
            Public Shared [ModifiedBy] As String = "ModifiedBy"
        End Structure

#End Region
    End Class
End Namespace
