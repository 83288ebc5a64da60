' Maps one row of the D_Empresas table to an object through SubSonic's ActiveRecord.
' GetTableSchema builds a shared description of the table's 18 columns once and registers it with
' the "SubSonicProvider" provider. Every constructor, the Schema property and CreateQuery call it
' before anything else, so the description exists before any column is read, written or queried.
' The typed properties store their values in the base record by column-name strings from the
' Columns structure. The nullable integer and date columns each pair a value property with a
' HasValue property. The positional column accessors depend on the order in which GetTableSchema
' adds the columns.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Extensions

Imports SubSonic.Utilities


Namespace DAL
    ''' <summary>
    ''' Table Class
    ''' </summary>
    <System.Serializable()> _
    Partial Public Class Empresa
        Inherits SubSonic.ActiveRecord(Of Empresa)

#Region ".ctors "

        ''' <summary>
        ''' Default ctor - will set defaults and mark record as new.
        ''' </summary>
        Public Sub New()
            ' SetSQLProps has to run first so the shared table description exists before any
            ' default or column value is set. MarkNew then flags the record as unsaved, so a later
            ' Save inserts a row instead of updating one.
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' With useDatabaseDefaults False, neither SetDefaults nor ForceDefaults runs, so the
        ''' columns start unset rather than defaulted. The record is marked new in both cases.
        ''' </summary>
        Public Sub New(useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ' This overload uses ForceDefaults in place of the SetDefaults call that the other
                ' constructors make through InitSetDefaults.
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Wrapper around SetDefaults that the default, key and column-value constructors all call
        ''' at the same point, right after the schema is ensured.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Use this to load the object from the Database
        ''' </summary>
        Public Sub New(keyID As Object)
            ' The defaults are set before the load, so any column the load leaves untouched keeps
            ' its default. MarkNew is never called here, so Save on the loaded object updates the
            ' existing row.
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Use this to load the object from the DB or one of its properties
        ''' </summary>
        Public Sub New(columnName As String, columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            ' columnName should be one of the Columns strings, for example Columns.Nif, which is
            ' "NIF", so that the lookup matches a column in the schema.
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Each constructor calls this. Only the first call builds anything, because GetTableSchema
        ''' returns at once once IsSchemaInitialized is true.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region ".Schema Accessor"

        Public Shared ReadOnly Property Schema() As SubSonic.TableSchema.Table
            Get
                ' Builds the description on first access, so static callers such as CreateQuery
                ' and the column accessors work before any instance has been constructed.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property

        Private Shared Sub GetTableSchema()
            ' This guard makes the method idempotent: the schema is built and registered with the
            ' provider only once, not on every construction.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim tblSchema As New TableSchema.Table("D_Empresas", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                tblSchema.Columns = New TableSchema.TableColumnCollection()
                tblSchema.SchemaName = "dbo"
                'columns

                Dim colvarPkEmpresa As New TableSchema.TableColumn(tblSchema)
                colvarPkEmpresa.ColumnName = "PK_Empresa"
                colvarPkEmpresa.DataType = Data.DbType.Int32
                colvarPkEmpresa.MaxLength = 0
                ' PK_Empresa is auto-increment and the only non-nullable column. Its value is
                ' meant to come from the database on insert.
                colvarPkEmpresa.AutoIncrement = True
                colvarPkEmpresa.IsNullable = False
                colvarPkEmpresa.IsPrimaryKey = True
                colvarPkEmpresa.IsForeignKey = False
                colvarPkEmpresa.IsReadOnly = False
                tblSchema.Columns.Add(colvarPkEmpresa)

                Dim colvarFkEscola As New TableSchema.TableColumn(tblSchema)
                ' The column is named like a foreign key but is declared with IsForeignKey False,
                ' as is FK_CodigoPostal. The schema therefore records no relation to another
                ' table.
                colvarFkEscola.ColumnName = "FK_Escola"
                colvarFkEscola.DataType = Data.DbType.Int32
                colvarFkEscola.MaxLength = 0
                colvarFkEscola.AutoIncrement = False
                colvarFkEscola.IsNullable = True
                colvarFkEscola.IsPrimaryKey = False
                colvarFkEscola.IsForeignKey = False
                colvarFkEscola.IsReadOnly = False
                tblSchema.Columns.Add(colvarFkEscola)

                Dim colvarDesignacaoSocial As New TableSchema.TableColumn(tblSchema)
                colvarDesignacaoSocial.ColumnName = "DesignacaoSocial"
                ' AnsiString maps to a non-Unicode character type. MaxLength 255 is the limit this
                ' description carries for the column.
                colvarDesignacaoSocial.DataType = Data.DbType.AnsiString
                colvarDesignacaoSocial.MaxLength = 255
                colvarDesignacaoSocial.AutoIncrement = False
                colvarDesignacaoSocial.IsNullable = True
                colvarDesignacaoSocial.IsPrimaryKey = False
                colvarDesignacaoSocial.IsForeignKey = False
                colvarDesignacaoSocial.IsReadOnly = False
                tblSchema.Columns.Add(colvarDesignacaoSocial)

                Dim colvarNif As New TableSchema.TableColumn(tblSchema)
                colvarNif.ColumnName = "NIF"
                colvarNif.DataType = Data.DbType.AnsiString
                colvarNif.MaxLength = 50
                colvarNif.AutoIncrement = False
                colvarNif.IsNullable = True
                colvarNif.IsPrimaryKey = False
                colvarNif.IsForeignKey = False
                colvarNif.IsReadOnly = False
                tblSchema.Columns.Add(colvarNif)

                Dim colvarMorada As New TableSchema.TableColumn(tblSchema)
                colvarMorada.ColumnName = "Morada"
                colvarMorada.DataType = Data.DbType.AnsiString
                colvarMorada.MaxLength = 255
                colvarMorada.AutoIncrement = False
                colvarMorada.IsNullable = True
                colvarMorada.IsPrimaryKey = False
                colvarMorada.IsForeignKey = False
                colvarMorada.IsReadOnly = False
                tblSchema.Columns.Add(colvarMorada)

                Dim colvarFkCodigoPostal As New TableSchema.TableColumn(tblSchema)
                colvarFkCodigoPostal.ColumnName = "FK_CodigoPostal"
                colvarFkCodigoPostal.DataType = Data.DbType.Int32
                colvarFkCodigoPostal.MaxLength = 0
                colvarFkCodigoPostal.AutoIncrement = False
                colvarFkCodigoPostal.IsNullable = True
                colvarFkCodigoPostal.IsPrimaryKey = False
                colvarFkCodigoPostal.IsForeignKey = False
                colvarFkCodigoPostal.IsReadOnly = False
                tblSchema.Columns.Add(colvarFkCodigoPostal)

                Dim colvarTelefone As New TableSchema.TableColumn(tblSchema)
                colvarTelefone.ColumnName = "Telefone"
                colvarTelefone.DataType = Data.DbType.AnsiString
                colvarTelefone.MaxLength = 50
                colvarTelefone.AutoIncrement = False
                colvarTelefone.IsNullable = True
                colvarTelefone.IsPrimaryKey = False
                colvarTelefone.IsForeignKey = False
                colvarTelefone.IsReadOnly = False
                tblSchema.Columns.Add(colvarTelefone)

                Dim colvarEMail As New TableSchema.TableColumn(tblSchema)
                colvarEMail.ColumnName = "EMail"
                colvarEMail.DataType = Data.DbType.AnsiString
                colvarEMail.MaxLength = 255
                colvarEMail.AutoIncrement = False
                colvarEMail.IsNullable = True
                colvarEMail.IsPrimaryKey = False
                colvarEMail.IsForeignKey = False
                colvarEMail.IsReadOnly = False
                tblSchema.Columns.Add(colvarEMail)

                Dim colvarNaturezaJuridica As New TableSchema.TableColumn(tblSchema)
                colvarNaturezaJuridica.ColumnName = "NaturezaJuridica"
                colvarNaturezaJuridica.DataType = Data.DbType.AnsiString
                colvarNaturezaJuridica.MaxLength = 255
                colvarNaturezaJuridica.AutoIncrement = False
                colvarNaturezaJuridica.IsNullable = True
                colvarNaturezaJuridica.IsPrimaryKey = False
                colvarNaturezaJuridica.IsForeignKey = False
                colvarNaturezaJuridica.IsReadOnly = False
                tblSchema.Columns.Add(colvarNaturezaJuridica)

                Dim colvarActividadePrincipal As New TableSchema.TableColumn(tblSchema)
                colvarActividadePrincipal.ColumnName = "ActividadePrincipal"
                colvarActividadePrincipal.DataType = Data.DbType.AnsiString
                colvarActividadePrincipal.MaxLength = 255
                colvarActividadePrincipal.AutoIncrement = False
                colvarActividadePrincipal.IsNullable = True
                colvarActividadePrincipal.IsPrimaryKey = False
                colvarActividadePrincipal.IsForeignKey = False
                colvarActividadePrincipal.IsReadOnly = False
                tblSchema.Columns.Add(colvarActividadePrincipal)

                Dim colvarCae As New TableSchema.TableColumn(tblSchema)
                colvarCae.ColumnName = "CAE"
                ' CAE is stored as a nullable Int32, not text. That is why its property below uses
                ' the same null-to-zero pattern as the FK columns.
                colvarCae.DataType = Data.DbType.Int32
                colvarCae.MaxLength = 0
                colvarCae.AutoIncrement = False
                colvarCae.IsNullable = True
                colvarCae.IsPrimaryKey = False
                colvarCae.IsForeignKey = False
                colvarCae.IsReadOnly = False
                tblSchema.Columns.Add(colvarCae)

                Dim colvarObservacoes As New TableSchema.TableColumn(tblSchema)
                colvarObservacoes.ColumnName = "Observacoes"
                colvarObservacoes.DataType = Data.DbType.AnsiString
                ' Integer.MaxValue as MaxLength marks Observacoes as having no practical length
                ' limit, unlike the 50- and 255-character text columns.
                colvarObservacoes.MaxLength = Integer.MaxValue
                colvarObservacoes.AutoIncrement = False
                colvarObservacoes.IsNullable = True
                colvarObservacoes.IsPrimaryKey = False
                colvarObservacoes.IsForeignKey = False
                colvarObservacoes.IsReadOnly = False
                tblSchema.Columns.Add(colvarObservacoes)

                Dim colvarRepresentanteEmpresa As New TableSchema.TableColumn(tblSchema)
                colvarRepresentanteEmpresa.ColumnName = "RepresentanteEmpresa"
                colvarRepresentanteEmpresa.DataType = Data.DbType.AnsiString
                colvarRepresentanteEmpresa.MaxLength = 255
                colvarRepresentanteEmpresa.AutoIncrement = False
                colvarRepresentanteEmpresa.IsNullable = True
                colvarRepresentanteEmpresa.IsPrimaryKey = False
                colvarRepresentanteEmpresa.IsForeignKey = False
                colvarRepresentanteEmpresa.IsReadOnly = False
                tblSchema.Columns.Add(colvarRepresentanteEmpresa)

                Dim colvarCargoRepresentante As New TableSchema.TableColumn(tblSchema)
                colvarCargoRepresentante.ColumnName = "CargoRepresentante"
                colvarCargoRepresentante.DataType = Data.DbType.AnsiString
                colvarCargoRepresentante.MaxLength = 255
                colvarCargoRepresentante.AutoIncrement = False
                colvarCargoRepresentante.IsNullable = True
                colvarCargoRepresentante.IsPrimaryKey = False
                colvarCargoRepresentante.IsForeignKey = False
                colvarCargoRepresentante.IsReadOnly = False
                tblSchema.Columns.Add(colvarCargoRepresentante)

                Dim colvarCreatedOn As New TableSchema.TableColumn(tblSchema)
                colvarCreatedOn.ColumnName = "CreatedOn"
                ' The four audit columns (CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) are all
                ' nullable, so a row may lack any of them.
                colvarCreatedOn.DataType = Data.DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                tblSchema.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As New TableSchema.TableColumn(tblSchema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = Data.DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                tblSchema.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As New TableSchema.TableColumn(tblSchema)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = Data.DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                tblSchema.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As New TableSchema.TableColumn(tblSchema)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = Data.DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                tblSchema.Columns.Add(colvarModifiedBy)

                ' BaseSchema is set before the description is registered under "D_Empresas". After
                ' both steps, the Schema property returns it directly and the provider can resolve
                ' queries against the table by name.
                BaseSchema = tblSchema
                ' add this schema to the provider
                ' so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_Empresas", tblSchema)
            End If
        End Sub

#End Region

#Region "Query Accessor"

        Public Shared Function CreateQuery() As Query
            ' Going through the Schema property, not BaseSchema, ensures the description is built
            ' even if no Empresa has been constructed yet.
            Return New Query(Schema)
        End Function
#End Region

#Region "Table Structure"

        ''' <summary>
        ''' Holds the database column names as shared strings. Properties and callers refer to
        ''' columns through these fields instead of repeating literals.
        ''' </summary>
        Public Structure Columns

            ''' <summary>
            ''' A Visual Basic structure must declare at least one instance member variable. With
            ''' every other member Shared, this field satisfies that rule.
            ''' </summary>
            Dim x As Integer

            ''' <summary>
            ''' Each value must equal the ColumnName given in GetTableSchema. The lookup goes by
            ''' these strings, so a mismatch would leave a property reading a column that is not in
            ''' the schema.
            ''' </summary>
            Public Shared Pk_Empresa As String = "PK_Empresa"
            Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared DesignacaoSocial As String = "DesignacaoSocial"
            Public Shared Nif As String = "NIF"
            Public Shared Morada As String = "Morada"
            Public Shared Fk_CodigoPostal As String = "FK_CodigoPostal"
            Public Shared Telefone As String = "Telefone"
            Public Shared EMail As String = "EMail"
            Public Shared NaturezaJuridica As String = "NaturezaJuridica"
            Public Shared ActividadePrincipal As String = "ActividadePrincipal"
            ''' <summary>
            ''' Field and column names differ only in case here, as with Nif and "NIF". The string
            ''' value, not the field name, is what reaches the database.
            ''' </summary>
            Public Shared Cae As String = "CAE"
            Public Shared Observacoes As String = "Observacoes"
            Public Shared RepresentanteEmpresa As String = "RepresentanteEmpresa"
            Public Shared CargoRepresentante As String = "CargoRepresentante"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
        End Structure

#End Region

#Region "Properties"
        <XmlAttribute("Pk_Empresa")>
        Public Property Pk_Empresa() As Int32
            Get
                ' Unlike the other integer columns, the key has no HasValue companion and is read
                ' directly as Int32.
                Return GetColumnValue(Of Int32)(Columns.Pk_Empresa)
            End Get
            Set(value As Int32)
                SetColumnValue(Columns.Pk_Empresa, value)
            End Set
        End Property

        ''' <summary>
        ''' Value half of a nullable-integer pair. Callers see 0 when the column is null, so they
        ''' must check Fk_EscolaHasValue to tell a real 0 from a missing value.
        ''' </summary>
        <XmlAttribute("Fk_Escola")>
        Public Property Fk_Escola() As Int32
            Get
                ' If the column holds Nothing, HasValue is False and the getter returns 0 without
                ' converting. If it holds 12, the Int32? is unwrapped to 12.
                Return If(Fk_EscolaHasValue, CType(GetColumnValue(Of Int32?)(Columns.Fk_Escola), Int32), 0)
            End Get
            Set(value As Int32)
                ' Any assignment, including 0, stores a non-null value, so Fk_EscolaHasValue
                ' becomes True afterwards.
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of serialized XML. There, Fk_Escola appears as an
        ''' attribute, and a null column comes out as 0.
        ''' </summary>
        <XmlIgnore()>
        Public Property Fk_EscolaHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Int32?)(Columns.Fk_Escola) Is Nothing
            End Get
            Set(value As Boolean)
                ' In the ElseIf branch below, value is always True, so hasValue there simply says
                ' whether the column is already non-null.
                Dim hasValue = value AndAlso Not GetColumnValue(Of Int32?)(Columns.Fk_Escola) Is Nothing

                ' Setting False stores Nothing, which is a database NULL. Setting True on a null
                ' column stores 0. Setting True on a column that already holds, say, 7 leaves the
                ' 7 unchanged.
                If Not value Then
                    SetColumnValue(Columns.Fk_Escola, Nothing)
                ElseIf Not hasValue Then
                    SetColumnValue(Columns.Fk_Escola, CType(0, Int32))
                End If
            End Set

        End Property

        <XmlAttribute("DesignacaoSocial")>
        Public Property DesignacaoSocial() As String
            Get
                Return GetColumnValue(Of String)(Columns.DesignacaoSocial)
            End Get
            Set(value As String)
                SetColumnValue(Columns.DesignacaoSocial, value)
            End Set
        End Property

        <XmlAttribute("Nif")>
        Public Property Nif() As String
            Get
                Return GetColumnValue(Of String)(Columns.Nif)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Nif, value)
            End Set
        End Property

        <XmlAttribute("Morada")>
        Public Property Morada() As String
            Get
                Return GetColumnValue(Of String)(Columns.Morada)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Morada, value)
            End Set
        End Property

        ''' <summary>
        ''' Follows the Fk_Escola pattern exactly. The getter returns 0 for null, and
        ''' Fk_CodigoPostalHasValue distinguishes null from a stored 0.
        ''' </summary>
        <XmlAttribute("Fk_CodigoPostal")>
        Public Property Fk_CodigoPostal() As Int32
            Get
                Return If(Fk_CodigoPostalHasValue, CType(GetColumnValue(Of Int32?)(Columns.Fk_CodigoPostal), Int32), 0)
            End Get
            Set(value As Int32)
                SetColumnValue(Columns.Fk_CodigoPostal, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property Fk_CodigoPostalHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Int32?)(Columns.Fk_CodigoPostal) Is Nothing
            End Get
            Set(value As Boolean)
                ' As with Fk_Escola, this is only consulted when value is True, to avoid
                ' overwriting an existing code with 0.
                Dim hasValue = value AndAlso Not GetColumnValue(Of Int32?)(Columns.Fk_CodigoPostal) Is Nothing

                If Not value Then
                    SetColumnValue(Columns.Fk_CodigoPostal, Nothing)
                ElseIf Not hasValue Then
                    SetColumnValue(Columns.Fk_CodigoPostal, CType(0, Int32))
                End If
            End Set

        End Property

        <XmlAttribute("Telefone")>
        Public Property Telefone() As String
            Get
                Return GetColumnValue(Of String)(Columns.Telefone)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Telefone, value)
            End Set
        End Property

        <XmlAttribute("EMail")>
        Public Property EMail() As String
            Get
                Return GetColumnValue(Of String)(Columns.EMail)
            End Get
            Set(value As String)
                SetColumnValue(Columns.EMail, value)
            End Set
        End Property

        <XmlAttribute("NaturezaJuridica")>
        Public Property NaturezaJuridica() As String
            Get
                Return GetColumnValue(Of String)(Columns.NaturezaJuridica)
            End Get
            Set(value As String)
                SetColumnValue(Columns.NaturezaJuridica, value)
            End Set
        End Property

        <XmlAttribute("ActividadePrincipal")>
        Public Property ActividadePrincipal() As String
            Get
                Return GetColumnValue(Of String)(Columns.ActividadePrincipal)
            End Get
            Set(value As String)
                SetColumnValue(Columns.ActividadePrincipal, value)
            End Set
        End Property

        <XmlAttribute("Cae")>
        Public Property Cae() As Int32
            Get
                ' A null CAE reads as 0. Setting CaeHasValue True on a null column writes 0, and
                ' setting it False clears the column to NULL.
                Return If(CaeHasValue, CType(GetColumnValue(Of Int32?)(Columns.Cae), Int32), 0)
            End Get
            Set(value As Int32)
                SetColumnValue(Columns.Cae, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property CaeHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Int32?)(Columns.Cae) Is Nothing
            End Get
            Set(value As Boolean)
                Dim hasValue = value AndAlso Not GetColumnValue(Of Int32?)(Columns.Cae) Is Nothing

                If Not value Then
                    SetColumnValue(Columns.Cae, Nothing)
                ElseIf Not hasValue Then
                    SetColumnValue(Columns.Cae, CType(0, Int32))
                End If
            End Set

        End Property

        <XmlAttribute("Observacoes")>
        Public Property Observacoes() As String
            Get
                Return GetColumnValue(Of String)(Columns.Observacoes)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Observacoes, value)
            End Set
        End Property

        <XmlAttribute("RepresentanteEmpresa")>
        Public Property RepresentanteEmpresa() As String
            Get
                Return GetColumnValue(Of String)(Columns.RepresentanteEmpresa)
            End Get
            Set(value As String)
                SetColumnValue(Columns.RepresentanteEmpresa, value)
            End Set
        End Property

        <XmlAttribute("CargoRepresentante")>
        Public Property CargoRepresentante() As String
            Get
                Return GetColumnValue(Of String)(Columns.CargoRepresentante)
            End Get
            Set(value As String)
                SetColumnValue(Columns.CargoRepresentante, value)
            End Set
        End Property

        ''' <summary>
        ''' Date counterpart of the nullable pattern. A null CreatedOn reads as the sentinel
        ''' 1900-01-01, so callers should use CreatedOnHasValue rather than compare against that
        ''' date.
        ''' </summary>
        <XmlAttribute("CreatedOn")>
        Public Property CreatedOn() As Date
            Get
                Return If(CreatedOnHasValue, CType(GetColumnValue(Of DateTime?)(Columns.CreatedOn), DateTime), New DateTime(1900, 1, 1))
            End Get
            Set(value As Date)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing
            End Get
            Set(value As Boolean)
                Dim hasValue = value AndAlso Not GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing

                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf Not hasValue Then
                    ' Marking a null CreatedOn as present writes the same 1900-01-01 sentinel the
                    ' getter returns for null. An existing date is kept.
                    SetColumnValue(Columns.CreatedOn, CType(New DateTime(1900, 1, 1), DateTime))
                End If
            End Set

        End Property

        <XmlAttribute("CreatedBy")>
        Public Property CreatedBy() As String
            Get
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(value As String)
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")>
        Public Property ModifiedOn() As Date
            Get
                ' A null ModifiedOn reads as 1900-01-01, the same sentinel that CreatedOn uses.
                Return If(ModifiedOnHasValue, CType(GetColumnValue(Of DateTime?)(Columns.ModifiedOn), DateTime), New DateTime(1900, 1, 1))
            End Get
            Set(value As Date)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing
            End Get
            Set(value As Boolean)
                ' As with CreatedOn, True on a null column stores 1900-01-01, True on an existing
                ' date keeps it, and False stores NULL.
                Dim hasValue = value AndAlso Not GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing

                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf Not hasValue Then
                    SetColumnValue(Columns.ModifiedOn, CType(New DateTime(1900, 1, 1), DateTime))
                End If
            End Set

        End Property

        <XmlAttribute("ModifiedBy")>
        Public Property ModifiedBy() As String
            Get
                Return GetColumnValue(Of String)(Columns.ModifiedBy)
            End Get
            Set(value As String)
                SetColumnValue(Columns.ModifiedBy, value)
            End Set
        End Property

#End Region

#Region ".Columns "
        ''' <summary>
        ''' These accessors return the schema's column objects by position, not by name. Each index
        ''' must match the order of the Add calls in GetTableSchema, and reading Schema first
        ''' ensures that list exists.
        ''' </summary>
        Public Shared ReadOnly Property Pk_EmpresaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                ' Index 1 is FK_Escola because it is the second column added.
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property DesignacaoSocialColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property NifColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property MoradaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_CodigoPostalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property TelefoneColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property EMailColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property NaturezaJuridicaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property ActividadePrincipalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property CaeColumn() As TableSchema.TableColumn
            Get
                ' Index 10 is CAE, the eleventh column added, after ActividadePrincipal.
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property ObservacoesColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property

        Public Shared ReadOnly Property RepresentanteEmpresaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        Public Shared ReadOnly Property CargoRepresentanteColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(14)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(15)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(16)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                ' Index 17 is ModifiedBy, the last of the 18 columns.
                Return Schema.Columns(17)
            End Get
        End Property
#End Region
    End Class

End Namespace
