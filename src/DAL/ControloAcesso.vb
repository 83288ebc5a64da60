' Maps one row of the dbo.D_ControloAcessos table to a SubSonic active record with typed
' properties. Every constructor first builds the shared table schema, which is built once per type
' and also registered with the SubSonicProvider data provider so that queries can find it.
' Property getters and setters then read and write column values by the database names held in the
' Columns structure. Nullable integer and date columns appear as plain values that use a
' placeholder when empty, and each has a HasValue property that reports or sets the null state.
' Shared Insert and Update helpers build a record from separate arguments and save it under the
' current user's name.
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Imports SubSonic
Imports SubSonic.Utilities


Namespace DAL
	<Serializable()> _
	Public Class ControloAcesso
			Inherits ActiveRecord(Of ControloAcesso)
		#Region ".ctors and Default Settings"
		
		
		''' <summary>
		''' Creates an empty record in a fixed order: schema, then defaults, then the new-record
		''' flag, so that a later save inserts a row.
		''' </summary>
		Public Sub New()
			
			SetSQLProps
			InitSetDefaults
			MarkNew()
			
		End Sub
		
		''' <summary>
		''' Unlike the parameterless constructor, this one never calls SetDefaults, so when
		''' useDatabaseDefaults is False the record starts with no defaults applied at all.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			SetSQLProps
			If useDatabaseDefaults Then
			    ForceDefaults()
			End If
			
			MarkNew()
			
		End Sub
		
		Private Sub InitSetDefaults()
			
			SetDefaults
			
		End Sub
		
		''' <summary>
		''' Loads an existing row by primary key; defaults are set first, so any column the load
		''' fills overwrites its default.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps
			InitSetDefaults
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads the row whose named column equals the given value; the name is the database column
		''' name, as held in the Columns structure.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
		    SetSQLProps
			InitSetDefaults
		    LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Every constructor calls this before touching any column, because column access depends
		''' on the schema being built.
		''' </summary>
		Protected Shared Sub SetSQLProps()
		GetTableSchema()
            End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		''' <summary>
		''' Builds the schema on first use, so shared callers such as CreateQuery and the typed
		''' column properties work before any instance exists.
		''' </summary>
		Public Shared ReadOnly Property Schema() As TableSchema.Table
		    Get
		        If BaseSchema Is Nothing Then
		            SetSQLProps
		        End If
		        Return BaseSchema
		    End Get
		End Property
		
		Private Shared Sub GetTableSchema()
			' This guard builds the schema only once per type; later calls do nothing.
			If Not IsSchemaInitialized Then
			'Schema declaration
			Dim schema As TableSchema.Table = New TableSchema.Table("D_ControloAcessos", TableType.Table, DataService.GetInstance("SubSonicProvider"))
			schema.Columns = New TableSchema.TableColumnCollection
			schema.SchemaName = "dbo"
			'columns
			
			Dim colvarPkControloAcesso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			' The key is an identity column filled by the database, so Insert never sets it and
			' Update must supply it.
			colvarPkControloAcesso.ColumnName = "PK_ControloAcesso"
			colvarPkControloAcesso.DataType = DbType.Int32
			colvarPkControloAcesso.MaxLength = 0
			colvarPkControloAcesso.AutoIncrement = true
			colvarPkControloAcesso.IsNullable = false
			colvarPkControloAcesso.IsPrimaryKey = true
			colvarPkControloAcesso.IsForeignKey = false
			colvarPkControloAcesso.IsReadOnly = false
			
			' The order of these Add calls fixes each column's index; the typed column properties
			' below read Schema.Columns(0) through (9) in this same order, so inserting or
			' reordering a column here shifts all of them.
			schema.Columns.Add(colvarPkControloAcesso)
			
			Dim colvarFkUtilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			' Nullable integer; the Fk_Utilizador property turns a database null into 0.
			colvarFkUtilizador.ColumnName = "FK_Utilizador"
			colvarFkUtilizador.DataType = DbType.Int32
			colvarFkUtilizador.MaxLength = 0
			colvarFkUtilizador.AutoIncrement = false
			colvarFkUtilizador.IsNullable = true
			colvarFkUtilizador.IsPrimaryKey = false
			colvarFkUtilizador.IsForeignKey = false
			colvarFkUtilizador.IsReadOnly = false
			
			schema.Columns.Add(colvarFkUtilizador)
			
			Dim colvarTipoUtilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarTipoUtilizador.ColumnName = "TipoUtilizador"
			' AnsiString is a non-Unicode text type, and MaxLength caps the value at 255
			' characters.
			colvarTipoUtilizador.DataType = DbType.AnsiString
			colvarTipoUtilizador.MaxLength = 255
			colvarTipoUtilizador.AutoIncrement = false
			colvarTipoUtilizador.IsNullable = true
			colvarTipoUtilizador.IsPrimaryKey = false
			colvarTipoUtilizador.IsForeignKey = false
			colvarTipoUtilizador.IsReadOnly = false
			
			schema.Columns.Add(colvarTipoUtilizador)
			
			Dim colvarEnderecoIP As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarEnderecoIP.ColumnName = "EnderecoIP"
			colvarEnderecoIP.DataType = DbType.AnsiString
			' EnderecoIP is capped at 50 characters.
			colvarEnderecoIP.MaxLength = 50
			colvarEnderecoIP.AutoIncrement = false
			colvarEnderecoIP.IsNullable = true
			colvarEnderecoIP.IsPrimaryKey = false
			colvarEnderecoIP.IsForeignKey = false
			colvarEnderecoIP.IsReadOnly = false
			
			schema.Columns.Add(colvarEnderecoIP)
			
			Dim colvarDataEntrada As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarDataEntrada.ColumnName = "DataEntrada"
			' All five date columns are nullable, and their properties return 1 January 1900 when
			' the stored value is null.
			colvarDataEntrada.DataType = DbType.DateTime
			colvarDataEntrada.MaxLength = 0
			colvarDataEntrada.AutoIncrement = false
			colvarDataEntrada.IsNullable = true
			colvarDataEntrada.IsPrimaryKey = false
			colvarDataEntrada.IsForeignKey = false
			colvarDataEntrada.IsReadOnly = false
			
			schema.Columns.Add(colvarDataEntrada)
			
			Dim colvarDataSaida As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarDataSaida.ColumnName = "DataSaida"
			colvarDataSaida.DataType = DbType.DateTime
			colvarDataSaida.MaxLength = 0
			colvarDataSaida.AutoIncrement = false
			colvarDataSaida.IsNullable = true
			colvarDataSaida.IsPrimaryKey = false
			colvarDataSaida.IsForeignKey = false
			colvarDataSaida.IsReadOnly = false
			
			schema.Columns.Add(colvarDataSaida)
			
			Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarCreatedOn.ColumnName = "CreatedOn"
			colvarCreatedOn.DataType = DbType.DateTime
			colvarCreatedOn.MaxLength = 0
			colvarCreatedOn.AutoIncrement = false
			colvarCreatedOn.IsNullable = true
			colvarCreatedOn.IsPrimaryKey = false
			colvarCreatedOn.IsForeignKey = false
			colvarCreatedOn.IsReadOnly = false
			
			schema.Columns.Add(colvarCreatedOn)
			
			Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarCreatedBy.ColumnName = "CreatedBy"
			colvarCreatedBy.DataType = DbType.AnsiString
			colvarCreatedBy.MaxLength = 50
			colvarCreatedBy.AutoIncrement = false
			colvarCreatedBy.IsNullable = true
			colvarCreatedBy.IsPrimaryKey = false
			colvarCreatedBy.IsForeignKey = false
			colvarCreatedBy.IsReadOnly = false
			
			schema.Columns.Add(colvarCreatedBy)
			
			Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarModifiedOn.ColumnName = "ModifiedOn"
			colvarModifiedOn.DataType = DbType.DateTime
			colvarModifiedOn.MaxLength = 0
			colvarModifiedOn.AutoIncrement = false
			colvarModifiedOn.IsNullable = true
			colvarModifiedOn.IsPrimaryKey = false
			colvarModifiedOn.IsForeignKey = false
			colvarModifiedOn.IsReadOnly = false
			
			schema.Columns.Add(colvarModifiedOn)
			
			Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarModifiedBy.ColumnName = "ModifiedBy"
			colvarModifiedBy.DataType = DbType.AnsiString
			colvarModifiedBy.MaxLength = 50
			colvarModifiedBy.AutoIncrement = false
			colvarModifiedBy.IsNullable = true
			colvarModifiedBy.IsPrimaryKey = false
			colvarModifiedBy.IsForeignKey = false
			colvarModifiedBy.IsReadOnly = false
			
			' This is the last column added; after it, the finished schema is stored and
			' registered with the provider.
			schema.Columns.Add(colvarModifiedBy)
			
			
			
			'save our schema
			BaseSchema = schema
			'add this schema to the provider
			'so we can query it later
			DataService.Providers("SubSonicProvider").AddSchema("D_ControloAcessos",schema)
			End If
		End Sub
		
		''' <summary>
		''' Goes through Schema, so the table schema is built first if no record has been created
		''' yet.
		''' </summary>
		Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
		End Function
		
		#End Region
		
		#Region "Props"
		
		  <XmlAttribute("Pk_ControloAcesso")> _
		  Public Property Pk_ControloAcesso As Integer
			  Get
				  ' This column is not nullable, so it is read directly as Integer with no
				  ' placeholder.
				  Return GetColumnValue(Of Integer)(Columns.Pk_ControloAcesso)
			  End Get
			  Set(ByVal value As Integer)
 				  SetColumnValue(Columns.Pk_ControloAcesso, value)
			  End Set
		  End Property
		  
		  <XmlAttribute("Fk_Utilizador")> _
		  Public Property Fk_Utilizador As Integer
			  Get
			  Dim ret As Integer
			  ' A database null reads as 0, so a caller cannot tell null from a stored 0 here;
			  ' Fk_UtilizadorHasValue tells them apart.
			  If GetColumnValue(Of Integer?)(Columns.Fk_Utilizador).HasValue Then
			     ret=GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)
			  Else 
			     ret=0
			  End If
			  Return ret
			  End Get
			  Set(ByVal value As Integer)
 				  ' The setter always stores the given integer, so writing back a 0 that was read
 				  ' from a null column stores 0, not null.
 				  SetColumnValue(Columns.Fk_Utilizador, value)
			  End Set
		  End Property
		  
			<XmlIgnore()> _
        	Public Property Fk_UtilizadorHasValue As Boolean
			    Get
			        If (GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)).HasValue Then
			           Return true
			        else
					   Return false
			        End If
			    End Get
			    Set(ByVal value As Boolean)
			        ' Setting False clears the column to null. Setting True writes 0 only when the
			        ' column is null and leaves an existing value unchanged, so 7 stays 7.
			        Dim valueInDb as Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)
			        if (not value) Then
			           SetColumnValue(Columns.Fk_Utilizador, Nothing)
			        ElseIf(value and not valueInDb.Hasvalue) Then
			           SetColumnValue(Columns.Fk_Utilizador, 0)
			        End If
			    End Set
        	End Property    
		  
		  <XmlAttribute("TipoUtilizador")> _
		  Public Property TipoUtilizador As String
			  Get
				  Return GetColumnValue(Of String)(Columns.TipoUtilizador)
			  End Get
			  Set(ByVal value As String)
 				  SetColumnValue(Columns.TipoUtilizador, value)
			  End Set
		  End Property
		  
		  <XmlAttribute("EnderecoIP")> _
		  Public Property EnderecoIP As String
			  Get
				  Return GetColumnValue(Of String)(Columns.EnderecoIP)
			  End Get
			  Set(ByVal value As String)
 				  SetColumnValue(Columns.EnderecoIP, value)
			  End Set
		  End Property
		  
		  <XmlAttribute("DataEntrada")> _
		  Public Property DataEntrada As DateTime
			  Get
			  Dim ret As DateTime
			  ' A null reads as 1 January 1900; use DataEntradaHasValue to tell a real date from
			  ' the placeholder.
			  If GetColumnValue(Of DateTime?)(Columns.DataEntrada).HasValue Then
			     ret=GetColumnValue(Of DateTime?)(Columns.DataEntrada)
			  Else 
			     ret=New DateTime(1900,1,1)
			  End If
			  Return ret
			  End Get
			  Set(ByVal value As DateTime)
 				  SetColumnValue(Columns.DataEntrada, value)
			  End Set
		  End Property
		  
			<XmlIgnore()> _
        	Public Property DataEntradaHasValue As Boolean
			    Get
			        If (GetColumnValue(Of DateTime?)(Columns.DataEntrada)).HasValue Then
			           Return true
			        else
					   Return false
			        End If
			    End Get
			    Set(ByVal value As Boolean)
			        ' Setting False clears the column to null; setting True writes 1 January 1900
			        ' only when it is null, and keeps any stored date.
			        Dim valueInDb as DateTime? = GetColumnValue(Of DateTime?)(Columns.DataEntrada)
			        if (not value) Then
			           SetColumnValue(Columns.DataEntrada, Nothing)
			        ElseIf(value and not valueInDb.Hasvalue) Then
			           SetColumnValue(Columns.DataEntrada, New DateTime(1900, 1, 1))
			        End If
			    End Set
        	End Property    
		  
		  <XmlAttribute("DataSaida")> _
		  Public Property DataSaida As DateTime
			  Get
			  Dim ret As DateTime
			  ' Same placeholder rule as DataEntrada: a null reads as 1 January 1900.
			  If GetColumnValue(Of DateTime?)(Columns.DataSaida).HasValue Then
			     ret=GetColumnValue(Of DateTime?)(Columns.DataSaida)
			  Else 
			     ret=New DateTime(1900,1,1)
			  End If
			  Return ret
			  End Get
			  Set(ByVal value As DateTime)
 				  SetColumnValue(Columns.DataSaida, value)
			  End Set
		  End Property
		  
			<XmlIgnore()> _
        	Public Property DataSaidaHasValue As Boolean
			    Get
			        If (GetColumnValue(Of DateTime?)(Columns.DataSaida)).HasValue Then
			           Return true
			        else
					   Return false
			        End If
			    End Get
			    Set(ByVal value As Boolean)
			        ' Setting False clears the column to null; setting True fills the 1900
			        ' placeholder only when it is empty.
			        Dim valueInDb as DateTime? = GetColumnValue(Of DateTime?)(Columns.DataSaida)
			        if (not value) Then
			           SetColumnValue(Columns.DataSaida, Nothing)
			        ElseIf(value and not valueInDb.Hasvalue) Then
			           SetColumnValue(Columns.DataSaida, New DateTime(1900, 1, 1))
			        End If
			    End Set
        	End Property    
		  
		  <XmlAttribute("CreatedOn")> _
		  Public Property CreatedOn As DateTime
			  Get
			  Dim ret As DateTime
			  ' A null reads as 1 January 1900; CreatedOnHasValue separates a real date from it.
			  If GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue Then
			     ret=GetColumnValue(Of DateTime?)(Columns.CreatedOn)
			  Else 
			     ret=New DateTime(1900,1,1)
			  End If
			  Return ret
			  End Get
			  Set(ByVal value As DateTime)
 				  SetColumnValue(Columns.CreatedOn, value)
			  End Set
		  End Property
		  
			<XmlIgnore()> _
        	Public Property CreatedOnHasValue As Boolean
			    Get
			        If (GetColumnValue(Of DateTime?)(Columns.CreatedOn)).HasValue Then
			           Return true
			        else
					   Return false
			        End If
			    End Get
			    Set(ByVal value As Boolean)
			        ' Setting False clears the column to null; setting True fills the 1900
			        ' placeholder only when it is empty.
			        Dim valueInDb as DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
			        if (not value) Then
			           SetColumnValue(Columns.CreatedOn, Nothing)
			        ElseIf(value and not valueInDb.Hasvalue) Then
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
			  Dim ret As DateTime
			  ' A null reads as 1 January 1900; ModifiedOnHasValue separates a real date from it.
			  If GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue Then
			     ret=GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
			  Else 
			     ret=New DateTime(1900,1,1)
			  End If
			  Return ret
			  End Get
			  Set(ByVal value As DateTime)
 				  SetColumnValue(Columns.ModifiedOn, value)
			  End Set
		  End Property
		  
			<XmlIgnore()> _
        	Public Property ModifiedOnHasValue As Boolean
			    Get
			        If (GetColumnValue(Of DateTime?)(Columns.ModifiedOn)).HasValue Then
			           Return true
			        else
					   Return false
			        End If
			    End Get
			    Set(ByVal value As Boolean)
			        ' Setting False clears the column to null; setting True fills the 1900
			        ' placeholder only when it is empty.
			        Dim valueInDb as DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
			        if (not value) Then
			           SetColumnValue(Columns.ModifiedOn, Nothing)
			        ElseIf(value and not valueInDb.Hasvalue) Then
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
		
		
		#Region "ObjectDataSource support"
		
		''' <summary>
		''' Builds a new record from the arguments and saves it, leaving the key for the database to
		''' assign. Each argument is stored as given, so a 1 January 1900 date or an Fk_Utilizador
		''' of 0 is saved as that value, not as null.
		''' </summary>
		Public Shared Sub Insert(ByVal varFk_Utilizador As Integer, ByVal varTipoUtilizador As String, ByVal varEnderecoIP As String, ByVal varDataEntrada As DateTime, ByVal varDataSaida As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
			Dim item As ControloAcesso = New ControloAcesso()
			item.Fk_Utilizador = varFk_Utilizador
			item.TipoUtilizador = varTipoUtilizador
			item.EnderecoIP = varEnderecoIP
			item.DataEntrada = varDataEntrada
			item.DataSaida = varDataSaida
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			
			' HttpContext.Current is Nothing outside an ASP.NET request, so the current thread's
			' principal supplies the user name there.
			If Not System.Web.HttpContext.Current Is Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		''' <summary>
		''' Rebuilds the record from the arguments without loading the row first, so every column is
		''' overwritten with the passed values, including the date and audit columns.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_ControloAcesso As Integer, ByVal varFk_Utilizador As Integer, ByVal varTipoUtilizador As String, ByVal varEnderecoIP As String, ByVal varDataEntrada As DateTime, ByVal varDataSaida As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
			Dim item As ControloAcesso = New ControloAcesso()
			item.Pk_ControloAcesso = varPk_ControloAcesso
			item.Fk_Utilizador = varFk_Utilizador
			item.TipoUtilizador = varTipoUtilizador
			item.EnderecoIP = varEnderecoIP
			item.DataEntrada = varDataEntrada
			item.DataSaida = varDataSaida
			item.CreatedOn = varCreatedOn
			item.CreatedBy = varCreatedBy
			item.ModifiedOn = varModifiedOn
			item.ModifiedBy = varModifiedBy
			' Marking the record as not new makes the save update the row with key
			' varPk_ControloAcesso instead of inserting a new one.
			item.IsNew = False
			
			' The user name is chosen the same way as in Insert: the request's user inside a web
			' request, otherwise the thread principal.
			If Not System.Web.HttpContext.Current Is Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		#End Region
		
		
		#Region "Typed Columns"
		
		
        ''' <summary>
        ''' Index 0 is the first column added in GetTableSchema; each following property uses the
        ''' next index, up to 9 for ModifiedBy.
        ''' </summary>
        Public Shared ReadOnly Property Pk_ControloAcessoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Fk_UtilizadorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property
        
        Public Shared ReadOnly Property TipoUtilizadorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property
        
        Public Shared ReadOnly Property EnderecoIPColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataEntradaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataSaidaColumn() As TableSchema.TableColumn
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
		''' Holds the database column names used as keys by every property getter and setter; casing
		''' follows the schema, for example "PK_ControloAcesso" for the Pk_ControloAcesso property.
		''' </summary>
		Public Structure Columns
		
		 ''' <summary>
		 ''' A Visual Basic structure must declare at least one instance member, and this field is
		 ''' that member; all the names below are shared.
		 ''' </summary>
		 Dim x as Integer
			Public Shared Pk_ControloAcesso As String = "PK_ControloAcesso"
			Public Shared Fk_Utilizador As String = "FK_Utilizador"
			Public Shared TipoUtilizador As String = "TipoUtilizador"
			Public Shared EnderecoIP As String = "EnderecoIP"
			Public Shared DataEntrada As String = "DataEntrada"
			Public Shared DataSaida As String = "DataSaida"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
			
		End Structure
		#End Region
		
		
		#Region "Update PK Collections"
		
        #End Region
		
        
        #Region "Deep Save"
		
        #End Region    
	End Class
End Namespace
