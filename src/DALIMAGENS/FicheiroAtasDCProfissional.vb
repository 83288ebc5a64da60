' Maps one row of the FicheiroAtasDCProfissional table onto a SubSonic ActiveRecord: an attachment
' record with a subject, a file name, binary content and audit columns. Every constructor first
' builds the shared table schema once and registers it with the SubSonicProviderImagens provider.
' The typed properties then read and write column values through the base class, using the names
' held in the Columns structure. Nullable integer and date columns are exposed as non-nullable
' values with a fallback, plus a companion HasValue flag. The shared Insert and Update helpers
' fill a fresh record and save it under the current web or thread user name.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DALIMAGENS
''' <summary>
''' This is an ActiveRecord class which wraps the FicheiroAtasDCProfissional table.
''' </summary>
<Serializable()> _
Public Class FicheiroAtasDCProfissional
    Inherits ActiveRecord(Of FicheiroAtasDCProfissional)

#Region "Constructors"

    ''' <summary>
    ''' Creates a blank record in a fixed order: the schema first, then the class defaults, then
    ''' MarkNew so that a later Save inserts a row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' SetDefaults is never called here; with False, no defaults of any kind are applied and only
    ''' the new-record flag is set.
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
    ''' Loads the row whose primary key equals keyID; the schema has to exist before LoadByKey runs,
    ''' which is why SetSQLProps comes first.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' columnName must be a database column name, such as the values held in the Columns structure,
    ''' not necessarily the property name.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the shared schema on the first call and does nothing on later calls.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    ''' <summary>
    ''' Builds the schema lazily when no instance has been constructed yet, so CreateQuery and the
    ''' column accessors work without a prior New.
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
    ''' Runs once per process because the IsSchemaInitialized guard skips rebuilding. The finished
    ''' table is both stored as BaseSchema and registered with the provider under the table name.
    ''' The order in which the nine columns are added fixes their indexes, and the column accessor
    ''' properties below rely on it (0 is the key, 8 is ModifiedBy).
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("FicheiroAtasDCProfissional", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
			Dim colvarPk_FicheiroAtasDCProfissional As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPk_FicheiroAtasDCProfissional.ColumnName = "PK_FicheiroAtasDCProfissional"
            colvarPk_FicheiroAtasDCProfissional.DataType = DbType.Int32
            colvarPk_FicheiroAtasDCProfissional.MaxLength = 0
            ' This identity key is generated by the database, so Insert leaves it unset and Update
            ' must supply it.
            colvarPk_FicheiroAtasDCProfissional.AutoIncrement = True
            colvarPk_FicheiroAtasDCProfissional.IsNullable = False
            colvarPk_FicheiroAtasDCProfissional.IsPrimaryKey = True
            colvarPk_FicheiroAtasDCProfissional.IsForeignKey = False
            colvarPk_FicheiroAtasDCProfissional.IsReadOnly = False
            schema.Columns.Add(colvarPk_FicheiroAtasDCProfissional)
			Dim colvarFk_ActaDireccaoCurso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFk_ActaDireccaoCurso.ColumnName = "FK_ActaDireccaoCurso"
            colvarFk_ActaDireccaoCurso.DataType = DbType.Int32
            colvarFk_ActaDireccaoCurso.MaxLength = 0
            colvarFk_ActaDireccaoCurso.AutoIncrement = False
            colvarFk_ActaDireccaoCurso.IsNullable = True
            colvarFk_ActaDireccaoCurso.IsPrimaryKey = False
            ' The column is declared as a plain column, so the schema carries no foreign-key
            ' relation for it.
            colvarFk_ActaDireccaoCurso.IsForeignKey = False
            colvarFk_ActaDireccaoCurso.IsReadOnly = False
            schema.Columns.Add(colvarFk_ActaDireccaoCurso)
			Dim colvarAssunto As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAssunto.ColumnName = "Assunto"
            colvarAssunto.DataType = DbType.AnsiString
            colvarAssunto.MaxLength = 255
            colvarAssunto.AutoIncrement = False
            colvarAssunto.IsNullable = True
            colvarAssunto.IsPrimaryKey = False
            colvarAssunto.IsForeignKey = False
            colvarAssunto.IsReadOnly = False
            schema.Columns.Add(colvarAssunto)
			Dim colvarNomeFicheiro As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNomeFicheiro.ColumnName = "NomeFicheiro"
            colvarNomeFicheiro.DataType = DbType.AnsiString
            colvarNomeFicheiro.MaxLength = 255
            colvarNomeFicheiro.AutoIncrement = False
            colvarNomeFicheiro.IsNullable = True
            colvarNomeFicheiro.IsPrimaryKey = False
            colvarNomeFicheiro.IsForeignKey = False
            colvarNomeFicheiro.IsReadOnly = False
            schema.Columns.Add(colvarNomeFicheiro)
			Dim colvarFicheiroAnexo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFicheiroAnexo.ColumnName = "FicheiroAnexo"
            colvarFicheiroAnexo.DataType = DbType.Binary
            ' 2147483647 is Int32.MaxValue, used here as the length limit of the binary attachment
            ' column.
            colvarFicheiroAnexo.MaxLength = 2147483647
            colvarFicheiroAnexo.AutoIncrement = False
            colvarFicheiroAnexo.IsNullable = True
            colvarFicheiroAnexo.IsPrimaryKey = False
            colvarFicheiroAnexo.IsForeignKey = False
            colvarFicheiroAnexo.IsReadOnly = False
            schema.Columns.Add(colvarFicheiroAnexo)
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
            ' Registering the schema lets queries on the SubSonicProviderImagens provider resolve
            ' this table by name.
            DataService.Providers("SubSonicProviderImagens").AddSchema("FicheiroAtasDCProfissional", schema)
        End If
    End Sub

    ''' <summary>
    ''' Returns a query over this table with no constraints; callers add their own before executing
    ''' it.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Properties"

    <XmlAttribute("Pk_FicheiroAtasDCProfissional")> _
    Public Property Pk_FicheiroAtasDCProfissional() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_FicheiroAtasDCProfissional)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_FicheiroAtasDCProfissional, value)
        End Set
    End Property

	<XmlAttribute("Fk_ActaDireccaoCurso")> _
    Public Property Fk_ActaDireccaoCurso() As Integer
        Get
            ' A NULL foreign key reads as 0, so 0 can mean either NULL or a stored zero;
            ' Fk_ActaDireccaoCursoHasValue tells the two apart.
            Dim colvalue = GetColumnValue(Of Integer?)(Columns.Fk_ActaDireccaoCurso)

            If Not colvalue.HasValue Then
                Return 0
            Else
                Return colvalue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' This setter always stores a number and so can never write NULL; clear the column by
            ' setting Fk_ActaDireccaoCursoHasValue to False.
            SetColumnValue(Columns.Fk_ActaDireccaoCurso, value)
        End Set
    End Property


    <XmlIgnore()> _
    Public Property Fk_ActaDireccaoCursoHasValue() As Boolean
        Get
			If GetColumnValue(Of Integer?)(Columns.Fk_ActaDireccaoCurso).HasValue Then
				Return True
			Else
				Return False
			End If
        End Get
        Set(ByVal value As Boolean)
			' False clears the column to NULL. True on a NULL column stores 0. True on a column
			' that already holds a value leaves it unchanged, so 42 stays 42.
			Dim colvalue = GetColumnValue(Of Integer?)(Columns.Fk_ActaDireccaoCurso)
			If Not value Then
				SetColumnValue(Columns.Fk_ActaDireccaoCurso, Nothing)
			ElseIf value And Not colvalue.HasValue Then
				SetColumnValue(Columns.Fk_ActaDireccaoCurso, 0)
			End If
		End Set
    End Property

	<XmlAttribute("Assunto")> _
    Public Property Assunto() As String
        Get
            Return GetColumnValue(Of String)(Columns.Assunto)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Assunto, value)
        End Set
    End Property

	<XmlAttribute("NomeFicheiro")> _
    Public Property NomeFicheiro() As String
        Get
            Return GetColumnValue(Of String)(Columns.NomeFicheiro)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NomeFicheiro, value)
        End Set
    End Property

	<XmlAttribute("FicheiroAnexo")> _
    Public Property FicheiroAnexo() As Byte()
        Get
            Return GetColumnValue(Of Byte())(Columns.FicheiroAnexo)
        End Get
        Set(ByVal value As Byte())
            SetColumnValue(Columns.FicheiroAnexo, value)
        End Set
    End Property

	<XmlAttribute("CreatedOn")> _
	Public Property CreatedOn As DateTime
		Get
			' NULL reads as 1 January 1900, and the setter stores whatever date it is given.
			' Copying CreatedOn from a record whose column is NULL therefore writes a real
			' 1900-01-01 value.
			Dim colvalue = GetColumnValue(Of DateTime?)(Columns.CreatedOn)

            If Not colvalue.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return colvalue.Value
            End If
		End Get
		Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
		End Set
	End Property

	<XmlIgnore()> _
	Public Property CreatedOnHasValue As Boolean
		Get
			If GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue Then
				Return True
			Else
				Return False
			End If
		End Get
		Set(ByVal value As Boolean)
			' Follows the same rules as Fk_ActaDireccaoCursoHasValue, with 1900-01-01 as the value
			' stored when True is set on a NULL column.
			Dim colvalue = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
			If Not value Then
				SetColumnValue(Columns.CreatedOn, Nothing)
			ElseIf value And Not colvalue.HasValue Then
				SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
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
	Public Property ModifiedOn As DateTime
		Get
			' Uses the same NULL-to-1900-01-01 mapping as CreatedOn.
			Dim colvalue = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)

            If Not colvalue.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                Return colvalue.Value
            End If
		End Get
		Set(ByVal value As DateTime)
			SetColumnValue(Columns.ModifiedOn, value)
		End Set
	End Property

	<XmlIgnore()> _
	Public Property ModifiedOnHasValue As Boolean
		Get
			If GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue Then
				Return True
			Else
				Return False
			End If
		End Get
		Set(ByVal value As Boolean)
			Dim colvalue = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
			If Not value Then
				SetColumnValue(Columns.ModifiedOn, Nothing)
			ElseIf value And Not colvalue.HasValue Then
				SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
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

#Region "Methods"

	''' <summary>
	''' The parameters are non-nullable, so this path always stores a foreign key and both dates,
	''' never NULL; a 0 or a 1900-01-01 passed in is written as a real value. The primary key is
	''' left for the database to generate.
	''' </summary>
	Public Shared Sub Insert(ByVal varFk_ActaDireccaoCurso As Integer, varAssunto As String, varNomeFicheiro As String, varFicheiroAnexo As Byte(), varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
		Dim item As FicheiroAtasDCProfissional = New FicheiroAtasDCProfissional

		item.Fk_ActaDireccaoCurso = varFk_ActaDireccaoCurso
		item.Assunto = varAssunto
		item.NomeFicheiro = varNomeFicheiro
		item.FicheiroAnexo = varFicheiroAnexo
		item.CreatedOn = varCreatedOn
		item.CreatedBy = varCreatedBy
		item.ModifiedOn = varModifiedOn
		item.ModifiedBy = varModifiedBy
		
		' The user name passed to Save comes from the web request when one is running, and
		' otherwise from the current thread's principal.
		If System.Web.HttpContext.Current IsNot Nothing Then
			item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub

	''' <summary>
	''' Builds a detached record rather than loading the existing row, so every column, including
	''' CreatedOn and CreatedBy, is overwritten with the arguments.
	''' </summary>
	Public Shared Sub Update(ByVal varPk_FicheiroAtasDCProfissional As Integer, varFk_ActaDireccaoCurso As Integer, varAssunto As String, varNomeFicheiro As String, varFicheiroAnexo As Byte(), varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
		Dim item As FicheiroAtasDCProfissional = New FicheiroAtasDCProfissional

		item.Pk_FicheiroAtasDCProfissional = varPk_FicheiroAtasDCProfissional
		item.Fk_ActaDireccaoCurso = varFk_ActaDireccaoCurso
		item.Assunto = varAssunto
		item.NomeFicheiro = varNomeFicheiro
		item.FicheiroAnexo = varFicheiroAnexo
		item.CreatedOn = varCreatedOn
		item.CreatedBy = varCreatedBy
		item.ModifiedOn = varModifiedOn
		item.ModifiedBy = varModifiedBy
		' The constructor marked the record as new; clearing IsNew makes Save update the row with
		' this primary key instead of inserting a new one.
		item.IsNew = False
		
		If System.Web.HttpContext.Current IsNot Nothing Then
			item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub

#End Region

#Region "Columns Struct"

	''' <summary>
	''' These indexes match the order in which GetTableSchema adds the columns; reordering the
	''' columns there would make these accessors return the wrong column.
	''' </summary>
	Public Shared ReadOnly Property Pk_FicheiroAtasDCProfissionalColumn() As TableSchema.TableColumn
		Get
            Return Schema.Columns(0)
		End Get
	End Property

	Public Shared ReadOnly Property Fk_ActaDireccaoCursoColumn() As TableSchema.TableColumn
		Get
            Return Schema.Columns(1)
		End Get
	End Property

	Public Shared ReadOnly Property AssuntoColumn() As TableSchema.TableColumn
		Get
            Return Schema.Columns(2)
		End Get
	End Property

	Public Shared ReadOnly Property NomeFicheiroColumn() As TableSchema.TableColumn
		Get
            Return Schema.Columns(3)
		End Get
	End Property

	Public Shared ReadOnly Property FicheiroAnexoColumn() As TableSchema.TableColumn
		Get
            Return Schema.Columns(4)
		End Get
	End Property

	Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
		Get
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

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds shared column-name strings used by the typed properties and usable in queries; each
    ''' value must match the ColumnName given in GetTableSchema.
    ''' </summary>
    Public Structure Columns

		 ''' <summary>
		 ''' A Visual Basic structure must declare at least one instance member, and this field is
		 ''' that member.
		 ''' </summary>
		 Dim x As Integer

		 ''' <summary>
		 ''' Spelled with PK_ to match the database column, not the property name.
		 ''' </summary>
		 Shared Pk_FicheiroAtasDCProfissional As String = "PK_FicheiroAtasDCProfissional"

		 Shared Fk_ActaDireccaoCurso As String = "FK_ActaDireccaoCurso"

		 Shared Assunto As String = "Assunto"

		 Shared NomeFicheiro As String = "NomeFicheiro"

		 Shared FicheiroAnexo As String = "FicheiroAnexo"

		 Shared CreatedOn As String = "CreatedOn"

		 Shared CreatedBy As String = "CreatedBy"

		 Shared ModifiedOn As String = "ModifiedOn"

		 Shared ModifiedBy As String = "ModifiedBy"

	End Structure

#End Region

End Class
End Namespace
