' Maps the D_InteracaoSIGELOG table in schema dbo to an active-record entity with columns
' PK_InteracaoSIGELOG, FK_Turma, AnoLectivo, Tipo, DataInteracao, Utilizador, EnderecoIP and
' RegistoLog. Every constructor first builds or reuses the shared table schema, which is
' registered with the "SubSonicProvider" provider so that queries and the index-based column
' accessors can resolve it. Properties read and write through the inherited column store. The
' nullable integer and date columns appear as plain values, each with a companion HasValue flag.
' The shared Insert and Update helpers fill a fresh instance from their arguments and save it
' under the current web or thread user name.
Option Strict On
Option Explicit On

Imports System
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
	<Serializable> _
	Public Class InteracaoSIGELOG
		Inherits ActiveRecord(Of InteracaoSIGELOG)
#Region " Constructors "

        ''' <summary>
        ''' The schema is set up first, then column defaults are applied, and then the record is
        ''' flagged as new so that a later Save inserts it rather than updating.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' With True, defaults come from ForceDefaults instead of SetDefaults. With False, no
        ''' defaults step runs at all before the record is marked new.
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
        ''' Loads an existing row by primary key after defaults are applied. MarkNew is not called
        ''' on this path.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by an arbitrary column instead of the key. Names from the Columns structure keep
        ''' the string matching the schema.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub
#End Region

#Region " Schema and Query Accessor  "
        ''' <summary>
        ''' This is the single entry point that every constructor and Schema use. The work happens
        ''' in GetTableSchema.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' Builds the schema lazily for shared callers, such as CreateQuery and the typed
                ' column properties, which can run before any instance has been constructed.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property

		Private Shared Sub GetTableSchema()
			' This guard makes the build run once. Later calls reuse BaseSchema and the provider
			' registration.
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schema As TableSchema.Table
				' The table name and provider name must agree with the AddSchema call at the end,
				' or a query by table name would not find this definition.
				schema = New TableSchema.Table("D_InteracaoSIGELOG", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns
				
				Dim colvarPk_InteracaoSIGELOG As New TableSchema.TableColumn(schema)
				' The order in which columns are added fixes the indices used in the Typed Columns
				' region: PK 0, FK_Turma 1, AnoLectivo 2, Tipo 3, DataInteracao 4, Utilizador 5,
				' EnderecoIP 6, RegistoLog 7. Inserting or reordering a column here shifts every
				' later accessor.
				colvarPk_InteracaoSIGELOG.ColumnName = "PK_InteracaoSIGELOG"
				colvarPk_InteracaoSIGELOG.DataType = DbType.Int32
				colvarPk_InteracaoSIGELOG.MaxLength = 0
				' This is an identity key assigned by the database on insert, which is why the
				' Insert helper never sets it.
				colvarPk_InteracaoSIGELOG.AutoIncrement = true
				colvarPk_InteracaoSIGELOG.IsNullable = false
				colvarPk_InteracaoSIGELOG.IsPrimaryKey = true
				colvarPk_InteracaoSIGELOG.IsForeignKey = false
				colvarPk_InteracaoSIGELOG.IsReadOnly = false
				schema.Columns.Add(colvarPk_InteracaoSIGELOG)
				
				Dim colvarFk_Turma As New TableSchema.TableColumn(schema)
				colvarFk_Turma.ColumnName = "FK_Turma"
				colvarFk_Turma.DataType = DbType.Int32
				colvarFk_Turma.MaxLength = 0
				colvarFk_Turma.AutoIncrement = false
				colvarFk_Turma.IsNullable = true
				colvarFk_Turma.IsPrimaryKey = false
				' FK_Turma is described here as a plain nullable integer, not flagged as a foreign
				' key.
				colvarFk_Turma.IsForeignKey = false
				colvarFk_Turma.IsReadOnly = false
				schema.Columns.Add(colvarFk_Turma)
				
				Dim colvarAnoLectivo As New TableSchema.TableColumn(schema)
				colvarAnoLectivo.ColumnName = "AnoLectivo"
				colvarAnoLectivo.DataType = DbType.Int32
				colvarAnoLectivo.MaxLength = 0
				colvarAnoLectivo.AutoIncrement = false
				colvarAnoLectivo.IsNullable = true
				colvarAnoLectivo.IsPrimaryKey = false
				colvarAnoLectivo.IsForeignKey = false
				colvarAnoLectivo.IsReadOnly = false
				schema.Columns.Add(colvarAnoLectivo)
				
				Dim colvarTipo As New TableSchema.TableColumn(schema)
				colvarTipo.ColumnName = "Tipo"
				colvarTipo.DataType = DbType.AnsiString
				colvarTipo.MaxLength = 255
				colvarTipo.AutoIncrement = false
				colvarTipo.IsNullable = true
				colvarTipo.IsPrimaryKey = false
				colvarTipo.IsForeignKey = false
				colvarTipo.IsReadOnly = false
				schema.Columns.Add(colvarTipo)
				
				Dim colvarDataInteracao As New TableSchema.TableColumn(schema)
				colvarDataInteracao.ColumnName = "DataInteracao"
				colvarDataInteracao.DataType = DbType.DateTime
				colvarDataInteracao.MaxLength = 0
				colvarDataInteracao.AutoIncrement = false
				colvarDataInteracao.IsNullable = true
				colvarDataInteracao.IsPrimaryKey = false
				colvarDataInteracao.IsForeignKey = false
				colvarDataInteracao.IsReadOnly = false
				schema.Columns.Add(colvarDataInteracao)
				
				Dim colvarUtilizador As New TableSchema.TableColumn(schema)
				colvarUtilizador.ColumnName = "Utilizador"
				colvarUtilizador.DataType = DbType.AnsiString
				colvarUtilizador.MaxLength = 255
				colvarUtilizador.AutoIncrement = false
				colvarUtilizador.IsNullable = true
				colvarUtilizador.IsPrimaryKey = false
				colvarUtilizador.IsForeignKey = false
				colvarUtilizador.IsReadOnly = false
				schema.Columns.Add(colvarUtilizador)
				
				Dim colvarEnderecoIP As New TableSchema.TableColumn(schema)
				colvarEnderecoIP.ColumnName = "EnderecoIP"
				colvarEnderecoIP.DataType = DbType.AnsiString
				colvarEnderecoIP.MaxLength = 255
				colvarEnderecoIP.AutoIncrement = false
				colvarEnderecoIP.IsNullable = true
				colvarEnderecoIP.IsPrimaryKey = false
				colvarEnderecoIP.IsForeignKey = false
				colvarEnderecoIP.IsReadOnly = false
				schema.Columns.Add(colvarEnderecoIP)
				
				Dim colvarRegistoLog As New TableSchema.TableColumn(schema)
				colvarRegistoLog.ColumnName = "RegistoLog"
				colvarRegistoLog.DataType = DbType.AnsiString
				' RegistoLog allows 8000 characters, while the other text columns are limited to
				' 255.
				colvarRegistoLog.MaxLength = 8000
				colvarRegistoLog.AutoIncrement = false
				colvarRegistoLog.IsNullable = true
				colvarRegistoLog.IsPrimaryKey = false
				colvarRegistoLog.IsForeignKey = false
				colvarRegistoLog.IsReadOnly = false
				schema.Columns.Add(colvarRegistoLog)
				
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("D_InteracaoSIGELOG",schema)
			End If
		End Sub
		
		''' <summary>
		''' Going through Schema guarantees the table definition exists before the query is bound to
		''' it.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
#End Region
    	
		
		
#Region " Columns Struct "
	''' <summary>
	''' Holds the exact database column names used by the properties and by callers. The instance
	''' field x is there because a VB structure must declare at least one instance member.
	''' </summary>
	Public Structure Columns
				
		Dim x As Integer
		 Public Shared Pk_InteracaoSIGELOG As String = "PK_InteracaoSIGELOG"
		 Public Shared Fk_Turma As String = "FK_Turma"
		 Public Shared AnoLectivo As String = "AnoLectivo"
		 Public Shared Tipo As String = "Tipo"
		 Public Shared DataInteracao As String = "DataInteracao"
		 Public Shared Utilizador As String = "Utilizador"
		 Public Shared EnderecoIP As String = "EnderecoIP"
		 Public Shared RegistoLog As String = "RegistoLog"
		
	End Structure
#End Region
		
#Region "Props"
		
        <XmlAttribute("Pk_InteracaoSIGELOG")> _
		Public Property Pk_InteracaoSIGELOG() As Integer
			Get
                ' The key column is non-nullable, so it is read directly as Integer and has no
                ' HasValue companion.
                Return GetColumnValue(Of Integer)(Columns.Pk_InteracaoSIGELOG)
            End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_InteracaoSIGELOG, value)
            End Set
		End Property
		
        <XmlAttribute("Fk_Turma")> _
        Public Property Fk_Turma() As Integer
            Get
                ' A database null reads as 0 here. Callers who must tell null apart from a stored
                ' 0 use Fk_TurmaHasValue.
                Dim varDefault = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Turma)
                Return If (varDefault.HasValue, varDefault.Value, 0)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Turma, value)
            End Set
        End Property

        ''' <summary>
        ''' Companion flag for the nullable FK_Turma column. XmlIgnore keeps it out of the XML
        ''' attributes.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_TurmaHasValue() As Boolean
            Get
                Dim varResult As Boolean
                Dim varDefault = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Turma)
                If varDefault.HasValue Then
                    varResult = True
                Else
                    varResult = False
                End If
                Return varResult
            End Get
            Set(ByVal value As Boolean)
                Dim varCurrent = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Turma)
                ' False clears the column to null. True writes 0 only when the column is currently
                ' null, so an existing value survives: 7 stays 7, while null becomes 0.
                If Value = False Then
                    SetColumnValue(Columns.Fk_Turma, Nothing)
                Else
                    If (value And varCurrent.HasValue = False) Then SetColumnValue(Columns.Fk_Turma, 0)
                End If
            End Set
        End Property

        <XmlAttribute("AnoLectivo")> _
        Public Property AnoLectivo() As Integer
            Get
                ' Follows the same null-to-0 rule as Fk_Turma, so a null AnoLectivo and a stored 0
                ' look identical through this property.
                Dim varDefault = GetColumnValue(Of System.Nullable(Of Integer))(Columns.AnoLectivo)
                Return If (varDefault.HasValue, varDefault.Value, 0)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.AnoLectivo, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property AnoLectivoHasValue() As Boolean
            Get
                Dim varResult As Boolean
                Dim varDefault = GetColumnValue(Of System.Nullable(Of Integer))(Columns.AnoLectivo)
                If varDefault.HasValue Then
                    varResult = True
                Else
                    varResult = False
                End If
                Return varResult
            End Get
            Set(ByVal value As Boolean)
                Dim varCurrent = GetColumnValue(Of System.Nullable(Of Integer))(Columns.AnoLectivo)
                ' False stores null. True fills a null column with 0 and leaves any existing year
                ' untouched.
                If Value = False Then
                    SetColumnValue(Columns.AnoLectivo, Nothing)
                Else
                    If (value And varCurrent.HasValue = False) Then SetColumnValue(Columns.AnoLectivo, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Tipo")> _
		Public Property Tipo() As String
			Get
                Return GetColumnValue(Of String)(Columns.Tipo)
            End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Tipo, value)
            End Set
		End Property
		
        <XmlAttribute("DataInteracao")> _
        Public Property DataInteracao() As DateTime
            Get
                Dim varDefault = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataInteracao)
                ' A null date reads as 1 January 1900. This is the same sentinel that
                ' DataInteracaoHasValue writes when set to True on a null column.
                Return If (varDefault.HasValue, varDefault.Value, New DateTime(1900, 1, 1))
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DataInteracao, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property DataInteracaoHasValue() As Boolean
            Get
                Dim varResult As Boolean
                Dim varDefault = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataInteracao)
                If varDefault.HasValue Then
                    varResult = True
                Else
                    varResult = False
                End If
                Return varResult
            End Get
            Set(ByVal value As Boolean)
                Dim varCurrent = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataInteracao)
                ' False stores null. True puts 1900-01-01 into a null date and keeps a date that
                ' is already present.
                If Value = False Then
                    SetColumnValue(Columns.DataInteracao, Nothing)
                Else
                    If (value And varCurrent.HasValue = False) Then SetColumnValue(Columns.DataInteracao, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        <XmlAttribute("Utilizador")> _
		Public Property Utilizador() As String
			Get
                Return GetColumnValue(Of String)(Columns.Utilizador)
            End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Utilizador, value)
            End Set
		End Property
		
        <XmlAttribute("EnderecoIP")> _
		Public Property EnderecoIP() As String
			Get
                Return GetColumnValue(Of String)(Columns.EnderecoIP)
            End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.EnderecoIP, value)
            End Set
		End Property
		
        <XmlAttribute("RegistoLog")> _
		Public Property RegistoLog() As String
			Get
                Return GetColumnValue(Of String)(Columns.RegistoLog)
            End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.RegistoLog, value)
            End Set
		End Property
		
#End Region
		
#Region "Shared Create/Update"

        ''' <summary>
        ''' Creates a record
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Turma As Integer, ByVal varAnoLectivo As Integer, ByVal varTipo As String, ByVal varDataInteracao As DateTime, ByVal varUtilizador As String, ByVal varEnderecoIP As String, ByVal varRegistoLog As String)
            ' The parameterless constructor marks the record new, so Save inserts it and the
            ' identity key is left to the database. Every argument is written, so this path cannot
            ' leave FK_Turma, AnoLectivo or DataInteracao null: passing 0 stores 0.
            Dim item As New InteracaoSIGELOG()
            item.Fk_Turma = varFk_Turma
            item.AnoLectivo = varAnoLectivo
            item.Tipo = varTipo
            item.DataInteracao = varDataInteracao
            item.Utilizador = varUtilizador
            item.EnderecoIP = varEnderecoIP
            item.RegistoLog = varRegistoLog
            ' Outside a web request HttpContext.Current is Nothing, so the user name passed to
            ' Save comes from the thread's principal instead.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Updates a record
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_InteracaoSIGELOG As Integer, ByVal varFk_Turma As Integer, ByVal varAnoLectivo As Integer, ByVal varTipo As String, ByVal varDataInteracao As DateTime, ByVal varUtilizador As String, ByVal varEnderecoIP As String, ByVal varRegistoLog As String)
            ' The record is built from the arguments rather than loaded from the row. Every column
            ' is therefore overwritten with the given values, including ones the caller did not
            ' mean to change.
            Dim item As New InteracaoSIGELOG()
            item.Pk_InteracaoSIGELOG = varPk_InteracaoSIGELOG
            item.Fk_Turma = varFk_Turma
            item.AnoLectivo = varAnoLectivo
            item.Tipo = varTipo
            item.DataInteracao = varDataInteracao
            item.Utilizador = varUtilizador
            item.EnderecoIP = varEnderecoIP
            item.RegistoLog = varRegistoLog
            ' Clearing IsNew before Save makes it update the row whose key is
            ' varPk_InteracaoSIGELOG instead of inserting a new one.
            item.IsNew = False
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Typed Columns"
		
        Public Shared ReadOnly Property Pk_InteracaoSIGELOGColumn() As TableSchema.TableColumn
			Get
                ' Index 0 relies on the add order in GetTableSchema. The same holds for each
                ' accessor below, ending with RegistoLog at index 7.
                Return Schema.Columns(0)
			End Get
		End Property
		
        Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
            Get
                ' If FK_Turma stopped being the second column added, this would silently return a
                ' different column.
                Return Schema.Columns(1)
            End Get
        End Property
		
        Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property
		
        Public Shared ReadOnly Property TipoColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(3)
			End Get
		End Property
		
        Public Shared ReadOnly Property DataInteracaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property
		
        Public Shared ReadOnly Property UtilizadorColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(5)
			End Get
		End Property
		
        Public Shared ReadOnly Property EnderecoIPColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(6)
			End Get
		End Property
		
        Public Shared ReadOnly Property RegistoLogColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(7)
			End Get
		End Property
		
#End Region
			
End Class
End Namespace
