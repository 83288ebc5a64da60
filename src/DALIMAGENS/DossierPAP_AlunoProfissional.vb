' Maps one row of the dbo table DossierPAP_AlunoProfissional, reached through the
' SubSonicProviderImagens provider, onto a SubSonic ActiveRecord with one typed property per
' column. GetTableSchema builds the table schema once per type, stores it in the shared BaseSchema
' and registers it with the provider. Every constructor, the Schema property and CreateQuery pass
' through SetSQLProps first, so the schema exists before any column is read or written. Properties
' read and write the base class's column values by the names held in the Columns structure, and
' turn a NULL into 0 or 1900-01-01 for value types; the matching HasValue properties tell a real
' NULL apart. The shared Insert and Update build a fresh record from their arguments and save it
' under the current web or thread user name.
Option Strict Off
Option Explicit On


Imports System
Imports System.Data
Imports System.Data.Common
Imports SubSonic
Imports System.ComponentModel
Imports SubSonic.Utilities
Imports System.Xml.Serialization

Namespace DALIMAGENS

''' <summary>
''' This is an ActiveRecord class which wraps the DossierPAP_AlunoProfissional table.
''' </summary>
<Serializable()> _
Public Class DossierPAP_AlunoProfissional
    Inherits ActiveRecord(Of DossierPAP_AlunoProfissional)


#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Blank record for inserting: the schema is ensured first because SetDefaults and MarkNew work
    ''' against the column list, and MarkNew makes a later Save issue an INSERT.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' With False no defaults are applied at all, so every column starts empty; with True
    ''' ForceDefaults fills them instead of SetDefaults.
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
    ''' Loads the row whose primary key equals keyID; the schema must exist before LoadByKey,
    ''' because the query is built from it.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads the first row where the named column equals columnValue; columnName should be one of
    ''' the database names in Columns, for example "FK_MatriculaAlunoPAP".
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Single entry point used by every constructor and by Schema; repeated calls are cheap because
    ''' GetTableSchema returns at once after the first build.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Lazily builds the schema on first access, so shared callers such as CreateQuery or the typed
    ''' column properties work even before any instance exists.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    Private Shared Sub GetTableSchema()
        ' Guard that keeps the schema from being rebuilt and registered twice with the provider.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schema As New TableSchema.Table("DossierPAP_AlunoProfissional", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
            ' Columns are added in a fixed order; the typed column properties below read them back
            ' by position 0 to 9, so reordering or inserting a column here shifts those indexes.
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPk_DossierPAPAlunoProfissional As New TableSchema.TableColumn(schema)
            colvarPk_DossierPAPAlunoProfissional.ColumnName = "PK_DossierPAPAlunoProfissional"
            colvarPk_DossierPAPAlunoProfissional.DataType = DbType.Int32
            colvarPk_DossierPAPAlunoProfissional.MaxLength = 0
            ' The database generates the key, which is why the shared Insert never sets
            ' Pk_DossierPAPAlunoProfissional.
            colvarPk_DossierPAPAlunoProfissional.AutoIncrement = True
            colvarPk_DossierPAPAlunoProfissional.IsNullable = False
            colvarPk_DossierPAPAlunoProfissional.IsPrimaryKey = True
            colvarPk_DossierPAPAlunoProfissional.IsForeignKey = False
            colvarPk_DossierPAPAlunoProfissional.IsReadOnly = False
            schema.Columns.Add(colvarPk_DossierPAPAlunoProfissional)

            Dim colvarFk_MatriculaAlunoPAP As New TableSchema.TableColumn(schema)
            colvarFk_MatriculaAlunoPAP.ColumnName = "FK_MatriculaAlunoPAP"
            colvarFk_MatriculaAlunoPAP.DataType = DbType.Int32
            colvarFk_MatriculaAlunoPAP.MaxLength = 0
            colvarFk_MatriculaAlunoPAP.AutoIncrement = False
            colvarFk_MatriculaAlunoPAP.IsNullable = True
            colvarFk_MatriculaAlunoPAP.IsPrimaryKey = False
            colvarFk_MatriculaAlunoPAP.IsForeignKey = False
            colvarFk_MatriculaAlunoPAP.IsReadOnly = False
            schema.Columns.Add(colvarFk_MatriculaAlunoPAP)

            Dim colvarData As New TableSchema.TableColumn(schema)
            colvarData.ColumnName = "Data"
            colvarData.DataType = DbType.DateTime
            colvarData.MaxLength = 0
            colvarData.AutoIncrement = False
            colvarData.IsNullable = True
            colvarData.IsPrimaryKey = False
            colvarData.IsForeignKey = False
            colvarData.IsReadOnly = False
            schema.Columns.Add(colvarData)

            Dim colvarAssunto As New TableSchema.TableColumn(schema)
            colvarAssunto.ColumnName = "Assunto"
            colvarAssunto.DataType = DbType.AnsiString
            colvarAssunto.MaxLength = 255
            colvarAssunto.AutoIncrement = False
            colvarAssunto.IsNullable = True
            colvarAssunto.IsPrimaryKey = False
            colvarAssunto.IsForeignKey = False
            colvarAssunto.IsReadOnly = False
            schema.Columns.Add(colvarAssunto)

            Dim colvarNomeFicheiro As New TableSchema.TableColumn(schema)
            colvarNomeFicheiro.ColumnName = "NomeFicheiro"
            colvarNomeFicheiro.DataType = DbType.AnsiString
            colvarNomeFicheiro.MaxLength = 255
            colvarNomeFicheiro.AutoIncrement = False
            colvarNomeFicheiro.IsNullable = True
            colvarNomeFicheiro.IsPrimaryKey = False
            colvarNomeFicheiro.IsForeignKey = False
            colvarNomeFicheiro.IsReadOnly = False
            schema.Columns.Add(colvarNomeFicheiro)

            Dim colvarFicheiroAnexo As New TableSchema.TableColumn(schema)
            colvarFicheiroAnexo.ColumnName = "FicheiroAnexo"
            colvarFicheiroAnexo.DataType = DbType.Binary
            ' Integer.MaxValue, so no practical length limit is declared for the attachment bytes.
            colvarFicheiroAnexo.MaxLength = 2147483647
            colvarFicheiroAnexo.AutoIncrement = False
            colvarFicheiroAnexo.IsNullable = True
            colvarFicheiroAnexo.IsPrimaryKey = False
            colvarFicheiroAnexo.IsForeignKey = False
            colvarFicheiroAnexo.IsReadOnly = False
            schema.Columns.Add(colvarFicheiroAnexo)

            Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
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

            ' BaseSchema is assigned before registration so the instance is both cached for this
            ' type and queryable through the provider by table name.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProviderImagens").AddSchema("DossierPAP_AlunoProfissional", schema)
        End If
    End Sub

    ''' <summary>
    ''' Returns a query over this table for callers that need to add their own conditions before
    ''' executing.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_DossierPAPAlunoProfissional")> _
    Public Property Pk_DossierPAPAlunoProfissional As Integer
        Get
            ' The key column is not nullable, so the value is read directly without a NULL check.
            Return GetColumnValue(Of Integer)(Columns.Pk_DossierPAPAlunoProfissional)

        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_DossierPAPAlunoProfissional, value)
        End Set
    End Property

    ''' <summary>
    ''' Reads as 0 when the column is NULL, so 0 cannot tell an empty foreign key from a stored 0;
    ''' use Fk_MatriculaAlunoPAPHasValue for that.
    ''' </summary>
    <XmlAttribute("Fk_MatriculaAlunoPAP")> _
    Public Property Fk_MatriculaAlunoPAP As Integer
        Get
            Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_MatriculaAlunoPAP)
            If ret Is Nothing Then
                Return 0
            Else
                ' With Option Strict Off the nullable value converts implicitly to Integer; it is
                ' never Nothing here because of the check above.
                Return ret

            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_MatriculaAlunoPAP, value)
        End Set
    End Property

    ''' <summary>
    ''' Not serialized to XML; reports whether the foreign key column holds a value rather than
    ''' NULL.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_MatriculaAlunoPAPHasValue As Boolean
        Get
            Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_MatriculaAlunoPAP)
            If valueInDb Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_MatriculaAlunoPAP)
            ' Setting False writes NULL; setting True writes 0 only when the column is NULL and
            ' otherwise keeps the stored value, e.g. a stored 42 stays 42.
            If Not value Then
                SetColumnValue(Columns.Fk_MatriculaAlunoPAP, Nothing)
            ElseIf value And (Not valueInDb.HasValue) Then
                SetColumnValue(Columns.Fk_MatriculaAlunoPAP, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A NULL Data reads as 1 January 1900, so that date acts as the empty marker; DataHasValue
    ''' distinguishes it from a real stored 1900-01-01.
    ''' </summary>
    <XmlAttribute("Data")> _
    Public Property Data As Date
        Get
            Dim ret As Date? = GetColumnValue(Of Date?)(Columns.Data)
            If ret Is Nothing Then
                Return New Date(1900, 1, 1)
            Else
                Return ret

            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.Data, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataHasValue As Boolean
        Get
            Dim valueInDb As Date? = GetColumnValue(Of Date?)(Columns.Data)
            If valueInDb Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Same rule as the foreign key flag: False clears to NULL, True fills 1 January 1900
            ' only when the column is currently NULL.
            Dim valueInDb As Date? = GetColumnValue(Of Date?)(Columns.Data)
            If Not value Then
                SetColumnValue(Columns.Data, Nothing)
            ElseIf value And (Not valueInDb.HasValue) Then
                SetColumnValue(Columns.Data, New Date(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("Assunto")> _
    Public Property Assunto As String
        Get
            Return GetColumnValue(Of String)(Columns.Assunto)

        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Assunto, value)
        End Set
    End Property

    <XmlAttribute("NomeFicheiro")> _
    Public Property NomeFicheiro As String
        Get
            Return GetColumnValue(Of String)(Columns.NomeFicheiro)

        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NomeFicheiro, value)
        End Set
    End Property

    ''' <summary>
    ''' Holds the raw attachment bytes; a NULL column reads back as Nothing.
    ''' </summary>
    <XmlAttribute("FicheiroAnexo")> _
    Public Property FicheiroAnexo As Byte()
        Get
            Return GetColumnValue(Of Byte())(Columns.FicheiroAnexo)

        End Get
        Set(ByVal value As Byte())
            SetColumnValue(Columns.FicheiroAnexo, value)
        End Set
    End Property

    ''' <summary>
    ''' CreatedOn and ModifiedOn follow the same NULL to 1900-01-01 mapping and HasValue pairing as
    ''' Data.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn As Date
        Get
            Dim ret As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
            If ret Is Nothing Then
                Return New Date(1900, 1, 1)
            Else
                Return ret

            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property CreatedOnHasValue As Boolean
        Get
            Dim valueInDb As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
            If valueInDb Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Date? = GetColumnValue(Of Date?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And (Not valueInDb.HasValue) Then
                SetColumnValue(Columns.CreatedOn, New Date(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)

        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property

    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn As Date
        Get
            Dim ret As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
            If ret Is Nothing Then
                Return New Date(1900, 1, 1)
            Else
                Return ret

            End If
        End Get
        Set(ByVal value As Date)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ModifiedOnHasValue As Boolean
        Get
            Dim valueInDb As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
            If valueInDb Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Date? = GetColumnValue(Of Date?)(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And (Not valueInDb.HasValue) Then
                SetColumnValue(Columns.ModifiedOn, New Date(1900, 1, 1))
            End If
        End Set
    End Property

    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy As String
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


    'no ManyToMany Tables defined (0)


#Region "IActiveRecord Members"

    ''' <summary>
    ''' Because every parameter is a non-nullable value or reference, the nullable value columns
    ''' cannot be left NULL through this method: passing 0 stores 0 in FK_MatriculaAlunoPAP rather
    ''' than NULL.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_MatriculaAlunoPAP As Integer, ByVal varData As Date, ByVal varAssunto As String, ByVal varNomeFicheiro As String, ByVal varFicheiroAnexo() As Byte, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String)
        Dim item As New DossierPAP_AlunoProfissional()


        item.Fk_MatriculaAlunoPAP = varFk_MatriculaAlunoPAP

        item.Data = varData

        item.Assunto = varAssunto
        
        item.NomeFicheiro = varNomeFicheiro
        
        item.FicheiroAnexo = varFicheiroAnexo
        
        item.CreatedOn = varCreatedOn
        
        item.CreatedBy = varCreatedBy
        
        item.ModifiedOn = varModifiedOn
        
        item.ModifiedBy = varModifiedBy
        
    
        ' Outside a web request there is no HttpContext, so the thread principal supplies the user
        ' name handed to Save.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites every column of the row with the given key, including CreatedOn and CreatedBy, so
    ''' callers must pass the existing creation values to keep them.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_DossierPAPAlunoProfissional As Integer, ByVal varFk_MatriculaAlunoPAP As Integer, ByVal varData As Date, ByVal varAssunto As String, ByVal varNomeFicheiro As String, ByVal varFicheiroAnexo() As Byte, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String)
        Dim item As New DossierPAP_AlunoProfissional()

        item.Pk_DossierPAPAlunoProfissional = varPk_DossierPAPAlunoProfissional

        item.Fk_MatriculaAlunoPAP = varFk_MatriculaAlunoPAP

        item.Data = varData

        item.Assunto = varAssunto

        item.NomeFicheiro = varNomeFicheiro

        item.FicheiroAnexo = varFicheiroAnexo

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' A fresh instance is marked new by its constructor; clearing IsNew makes Save issue an
        ' UPDATE keyed on the primary key instead of an INSERT.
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
    ''' Each typed column property returns the schema column by its position in GetTableSchema;
    ''' index 0 is the primary key.
    ''' </summary>
    Public Shared ReadOnly Property Pk_DossierPAPAlunoProfissionalColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_MatriculaAlunoPAPColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property DataColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property AssuntoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property NomeFicheiroColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property FicheiroAnexoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Database column names used by the property accessors to read and write values; each string
    ''' must match a ColumnName in GetTableSchema exactly, e.g. "PK_DossierPAPAlunoProfissional"
    ''' with its upper-case prefix.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member, and all the names
        ''' below are Shared.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_DossierPAPAlunoProfissional As String = "PK_DossierPAPAlunoProfissional"
        Public Shared Fk_MatriculaAlunoPAP As String = "FK_MatriculaAlunoPAP"
        Public Shared Data As String = "Data"
        Public Shared Assunto As String = "Assunto"
        Public Shared NomeFicheiro As String = "NomeFicheiro"
        Public Shared FicheiroAnexo As String = "FicheiroAnexo"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure

#End Region
End Class
End Namespace
