' Maps the dbo.D_EscolasMISI table to an ActiveRecord entity with six columns: an auto-increment
' integer key, two nullable integers and three nullable ANSI strings of up to 255 characters.
' Every constructor first calls SetSQLProps, which builds the table schema once and registers it
' with the SubSonicProvider, so that property access, CreateQuery and the typed column accessors
' have a schema to work against. Properties read and write through GetColumnValue and
' SetColumnValue, keyed by the database column names held in the Columns structure. The shared
' Insert and Update methods fill a fresh instance from their arguments and save it under the
' current user's name.
Imports System
Imports System.Data
Imports System.Data.Common
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL
	''' <summary>
	''' This is an ActiveRecord class which wraps the D_EscolasMISI table.
	''' </summary>
	<Serializable()> _
	Public Class EscolasMISI
		Inherits ActiveRecord(Of EscolasMISI)
#Region ".ctors and Default Settings"

		''' <summary>
		''' Builds a blank row in a fixed order: schema first, then default values, then MarkNew so
		''' that a later Save inserts it.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' With useDatabaseDefaults True the values come from ForceDefaults instead of SetDefaults;
		''' with False no default step runs at all, and in both cases the row is still marked new.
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
		''' Loads an existing row by primary key value, e.g. New EscolasMISI(12) for PK_EscolaMISI =
		''' 12; defaults are set before LoadByKey runs, and MarkNew is not called here.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub

		''' <summary>
		''' Loads by any column, where columnName is a database column name such as Columns.Nome;
		''' defaults are applied before the load.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName, columnValue)
		End Sub

		''' <summary>
		''' Every constructor and the Schema getter call this, so the schema exists before any
		''' column value is read or written.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub

#End Region

#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Builds the schema lazily when BaseSchema is still Nothing, so shared callers such as
        ''' CreateQuery and the typed column properties work before any instance has been
        ''' constructed.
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
            ' The IsSchemaInitialized guard keeps repeated constructor calls from rebuilding and
            ' re-registering the schema.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("D_EscolasMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns
                Dim colvarPkEscolaMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPkEscolaMISI.ColumnName = "PK_EscolaMISI"
                colvarPkEscolaMISI.DataType = DbType.Int32
                colvarPkEscolaMISI.MaxLength = 0
                ' Auto-increment key: Insert never sets it and leaves the database to assign it.
                colvarPkEscolaMISI.AutoIncrement = True
                colvarPkEscolaMISI.IsNullable = False
                colvarPkEscolaMISI.IsPrimaryKey = True
                colvarPkEscolaMISI.IsForeignKey = False
                colvarPkEscolaMISI.IsReadOnly = False
                schema.Columns.Add(colvarPkEscolaMISI)

                Dim colvarCodEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarCodEscola.ColumnName = "Cod_Escola"
                colvarCodEscola.DataType = DbType.Int32
                colvarCodEscola.MaxLength = 0
                colvarCodEscola.AutoIncrement = False
                ' The column is nullable, but the Cod_Escola property reads null as 0; only
                ' Cod_EscolaHasValue tells the two apart.
                colvarCodEscola.IsNullable = True
                colvarCodEscola.IsPrimaryKey = False
                colvarCodEscola.IsForeignKey = False
                colvarCodEscola.IsReadOnly = False
                schema.Columns.Add(colvarCodEscola)

                Dim colvarAgrupId As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarAgrupId.ColumnName = "Agrup_ID"
                colvarAgrupId.DataType = DbType.Int32
                colvarAgrupId.MaxLength = 0
                colvarAgrupId.AutoIncrement = False
                colvarAgrupId.IsNullable = True
                colvarAgrupId.IsPrimaryKey = False
                colvarAgrupId.IsForeignKey = False
                colvarAgrupId.IsReadOnly = False
                schema.Columns.Add(colvarAgrupId)

                Dim colvarNome As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarNome.ColumnName = "Nome"
                ' AnsiString maps to a non-Unicode character type, and MaxLength 255 is the
                ' declared column width.
                colvarNome.DataType = DbType.AnsiString
                colvarNome.MaxLength = 255
                colvarNome.AutoIncrement = False
                colvarNome.IsNullable = True
                colvarNome.IsPrimaryKey = False
                colvarNome.IsForeignKey = False
                colvarNome.IsReadOnly = False
                schema.Columns.Add(colvarNome)

                Dim colvarSede As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarSede.ColumnName = "Sede"
                colvarSede.DataType = DbType.AnsiString
                colvarSede.MaxLength = 255
                colvarSede.AutoIncrement = False
                colvarSede.IsNullable = True
                colvarSede.IsPrimaryKey = False
                colvarSede.IsForeignKey = False
                colvarSede.IsReadOnly = False
                schema.Columns.Add(colvarSede)

                Dim colvarFreguesia As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFreguesia.ColumnName = "Freguesia"
                colvarFreguesia.DataType = DbType.AnsiString
                colvarFreguesia.MaxLength = 255
                colvarFreguesia.AutoIncrement = False
                colvarFreguesia.IsNullable = True
                colvarFreguesia.IsPrimaryKey = False
                colvarFreguesia.IsForeignKey = False
                colvarFreguesia.IsReadOnly = False
                schema.Columns.Add(colvarFreguesia)

                ' BaseSchema is set before registration so the Schema getter returns it from here
                ' on; registering under the table name lets the provider resolve queries built
                ' against D_EscolasMISI later.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_EscolasMISI", schema)
            End If
        End Sub

#End Region

#Region "Query Accessor"
		''' <summary>
		''' Returns a SubSonic Query bound to this table; reading Schema builds the schema first if
		''' needed.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
#End Region

#Region "Props"

		''' <summary>
		''' The key column is non-nullable, so it is read as a plain Integer with no null handling.
		''' </summary>
		<XmlAttribute("Pk_EscolaMISI")> _
        Public Property Pk_EscolaMISI() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_EscolaMISI)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_EscolaMISI, value)
            End Set
        End Property

        <XmlAttribute("Cod_Escola")> _
        Public Property Cod_Escola() As Integer
            Get
                ' Reading as Integer? keeps a database null from failing the conversion; the
                ' getter then maps null to 0, so a null and a stored 0 look the same through this
                ' property.
                Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Cod_Escola)
                If Not val.HasValue Then
                    Return 0
                Else
                    Return val.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Cod_Escola, value)
            End Set
        End Property

        ''' <summary>
        ''' Exposes and controls whether Cod_Escola is null; XmlIgnore keeps this helper out of XML
        ''' serialization.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Cod_EscolaHasValue() As Boolean
            Get
                Return GetColumnValue(Of Integer?)(Columns.Cod_Escola).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val = GetColumnValue(Of Integer?)(Columns.Cod_Escola)
                ' False clears the column to null; True only fills in 0 when the column is null,
                ' e.g. null becomes 0 but a stored 7 stays 7.
                If Not value Then
                    SetColumnValue(Columns.Cod_Escola, Nothing)
                ElseIf value And Not val.HasValue Then
                    SetColumnValue(Columns.Cod_Escola, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Agrup_Id")> _
        Public Property Agrup_Id() As Integer
            Get
                ' Same null-to-0 mapping as Cod_Escola; use Agrup_IdHasValue to detect a null.
                Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Agrup_Id)
                If Not val.HasValue Then
                    Return 0
                Else
                    Return val.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Agrup_Id, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Agrup_IdHasValue() As Boolean
            Get
                Return GetColumnValue(Of Integer?)(Columns.Agrup_Id).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val = GetColumnValue(Of Integer?)(Columns.Agrup_Id)
                ' Same rules as Cod_EscolaHasValue: False sets null, and True turns null into 0
                ' while leaving any other value alone.
                If Not value Then
                    SetColumnValue(Columns.Agrup_Id, Nothing)
                ElseIf value And Not val.HasValue Then
                    SetColumnValue(Columns.Agrup_Id, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Nome")> _
        Public Property Nome() As String
            Get
                Return GetColumnValue(Of String)(Columns.Nome)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Nome, value)
            End Set
        End Property

        <XmlAttribute("Sede")> _
        Public Property Sede() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sede)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Sede, value)
            End Set
        End Property

        <XmlAttribute("Freguesia")> _
        Public Property Freguesia() As String
            Get
                Return GetColumnValue(Of String)(Columns.Freguesia)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Freguesia, value)
            End Set
        End Property

#End Region

#Region "Shared Insert Method "
		''' <summary>
		''' Creates and saves a new row; PK_EscolaMISI is left for the database to assign, and the
		''' generated value is not returned to the caller.
		''' </summary>
		Public Shared Sub Insert(ByVal varCod_Escola As Integer, ByVal varAgrup_Id As Integer, ByVal varNome As String, ByVal varSede As String, ByVal varFreguesia As String)
            Dim item As New EscolasMISI()

            ' Because the parameters are Integer, Insert always writes a number, never null, into
            ' Cod_Escola and Agrup_ID.
            item.Cod_Escola = varCod_Escola
            item.Agrup_Id = varAgrup_Id
            item.Nome = varNome
            item.Sede = varSede
            item.Freguesia = varFreguesia

            ' Inside a web request the name passed to Save is the HTTP user's; otherwise it falls
            ' back to the thread principal, so the method also runs outside ASP.NET.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Shared Update Method "
		''' <summary>
		''' Writes the row keyed by varPk_EscolaMISI without loading it first, so all five non-key
		''' columns are overwritten with the arguments, and the two integer columns can only receive
		''' numbers, not null.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_EscolaMISI As Integer, ByVal varCod_Escola As Integer, ByVal varAgrup_Id As Integer, ByVal varNome As String, ByVal varSede As String, ByVal varFreguesia As String)
            Dim item As New EscolasMISI()

            item.Pk_EscolaMISI = varPk_EscolaMISI
            item.Cod_Escola = varCod_Escola
            item.Agrup_Id = varAgrup_Id
            item.Nome = varNome
            item.Sede = varSede
            item.Freguesia = varFreguesia
            ' Marking the instance as not new makes Save treat it as an existing row instead of
            ' inserting a new one.
            item.IsNew = False

            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Typed Columns"
        ''' <summary>
        ''' Position 0 matches the first column added in GetTableSchema; each typed column property
        ''' depends on that order.
        ''' </summary>
        Public Shared ReadOnly Property Pk_EscolaMISIColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Cod_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property Agrup_IdColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property NomeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property SedeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property FreguesiaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

#End Region

#Region "Columns Struct"
		''' <summary>
		''' Maps property names to database column names, which differ in case for the key and for
		''' Agrup_ID; GetColumnValue and SetColumnValue look columns up by these strings.
		''' </summary>
		Public Structure Columns
            ''' <summary>
            ''' A VB structure needs at least one instance member, which this field supplies; only
            ''' the shared names are used.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_EscolaMISI As String = "PK_EscolaMISI"
            Public Shared Cod_Escola As String = "Cod_Escola"
            Public Shared Agrup_Id As String = "Agrup_ID"
            Public Shared Nome As String = "Nome"
            Public Shared Sede As String = "Sede"
            Public Shared Freguesia As String = "Freguesia"
        End Structure

#End Region

	End Class

End Namespace
