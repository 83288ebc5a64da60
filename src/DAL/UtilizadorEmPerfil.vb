' Maps the RM_UtilizadorEmPerfil table onto a SubSonic ActiveRecord: an auto-increment integer key
' plus two nullable integer columns. Every constructor calls SetSQLProps first. It builds the
' table schema once, stores it as BaseSchema and registers it with the "SubSonicProvider"
' provider. Schema, CreateQuery and the column accessors read from that schema. The properties
' read and write values by the database column names held in Columns, and the nullable columns
' read as 0 when null. Shared Insert and Update build a fresh instance and Save it under the web
' request user's name, or else under the current thread principal's name.
Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
	''' <summary>
	''' Table item wrapper for the 'RM_UtilizadorEmPerfil' table.
	''' </summary>
	<Serializable()> _
	Public Class UtilizadorEmPerfil
		Inherits ActiveRecord(Of UtilizadorEmPerfil)
#Region " Constructors "
        ''' <summary>
        ''' A fresh record: the schema is ensured, the base defaults are applied, and the record is
        ''' marked new so a later Save inserts it.
        ''' </summary>
        Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
        End Sub
        
        ''' <summary>
        ''' With True, ForceDefaults replaces the normal defaults; with False no defaults are set at
        ''' all. Either way the record is marked new.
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
		''' Loads the row whose primary key equals keyID. Defaults are set first, so the loaded
		''' values overwrite them.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub

		''' <summary>
		''' Loads by matching one column, named by its database name such as "FK_Perfil", against
		''' columnValue.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName, columnValue)
		End Sub
#End Region

#Region " Schema and Query Accessor  "
	    ''' <summary>
	    ''' Builds the schema lazily when BaseSchema is still unset, so shared callers like
	    ''' CreateQuery work before any instance exists.
	    ''' </summary>
	    Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property
        
		Protected Shared Sub SetSQLProps() 
			GetTableSchema()
		End Sub
		
		Private Shared Sub GetTableSchema()
			' The guard makes the schema build only once; later calls reuse it.
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schemaTable As TableSchema.Table = New TableSchema.Table("RM_UtilizadorEmPerfil", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				
				schemaTable.Columns = New TableSchema.TableColumnCollection()
				schemaTable.SchemaName = "dbo"
				'columns
				
				Dim colvarPkUtilizadorEmPerfil As New TableSchema.TableColumn(schemaTable)
				' Columns are added in the order key, FK_Utilizador, FK_Perfil, and the Column
				' accessors below index Schema.Columns by 0, 1 and 2, so they depend on this
				' order.
				colvarPkUtilizadorEmPerfil.ColumnName = "PK_UtilizadorEmPerfil"
				colvarPkUtilizadorEmPerfil.DataType = DbType.Int32
				colvarPkUtilizadorEmPerfil.MaxLength = 0
				' The database generates this key, which is why Insert never sets it.
				colvarPkUtilizadorEmPerfil.AutoIncrement = True
				colvarPkUtilizadorEmPerfil.IsNullable = False
				colvarPkUtilizadorEmPerfil.IsPrimaryKey = True
				colvarPkUtilizadorEmPerfil.IsForeignKey = False
				colvarPkUtilizadorEmPerfil.IsReadOnly = False
				schemaTable.Columns.Add(colvarPkUtilizadorEmPerfil)
				
				Dim colvarFkUtilizador As New TableSchema.TableColumn(schemaTable)
				colvarFkUtilizador.ColumnName = "FK_Utilizador"
				colvarFkUtilizador.DataType = DbType.Int32
				colvarFkUtilizador.MaxLength = 0
				colvarFkUtilizador.AutoIncrement = False
				' Nullable in the schema, which is why the getters read Integer? and map null to
				' 0.
				colvarFkUtilizador.IsNullable = True
				colvarFkUtilizador.IsPrimaryKey = False
				colvarFkUtilizador.IsForeignKey = False
				colvarFkUtilizador.IsReadOnly = False
				schemaTable.Columns.Add(colvarFkUtilizador)
				
				Dim colvarFkPerfil As New TableSchema.TableColumn(schemaTable)
				colvarFkPerfil.ColumnName = "FK_Perfil"
				colvarFkPerfil.DataType = DbType.Int32
				colvarFkPerfil.MaxLength = 0
				colvarFkPerfil.AutoIncrement = False
				colvarFkPerfil.IsNullable = True
				colvarFkPerfil.IsPrimaryKey = False
				colvarFkPerfil.IsForeignKey = False
				colvarFkPerfil.IsReadOnly = False
				schemaTable.Columns.Add(colvarFkPerfil)
				
				' Stored as BaseSchema for Schema and the Column accessors, then registered under
				' the table name with the same provider so queries can resolve it.
				BaseSchema = schemaTable
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("RM_UtilizadorEmPerfil", schemaTable)
			End If
		End Sub
		
		''' <summary>
		''' Going through Schema makes sure the schema exists before the query is built.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
#End Region

#Region " Props "
	  
		<XmlAttribute("Pk_UtilizadorEmPerfil")> _
		Public Property Pk_UtilizadorEmPerfil() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_UtilizadorEmPerfil)
			End Get
			Set
				SetColumnValue(Columns.Pk_UtilizadorEmPerfil, Value)
			End Set
		End Property
		
		<XmlAttribute("Fk_Utilizador")> _
		Public Property Fk_Utilizador() As Integer
			Get
				' A null column reads as 0, so a null cannot be told apart from a stored 0 here;
				' Fk_UtilizadorHasValue makes that distinction.
				Dim columnValue As integer? = GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)
				If Not columnValue.HasValue Then
					Return 0
				Else
					Return columnValue.Value
				End If
			End Get
			Set
				' The setter always stores a non-null integer; clearing to null is only possible
				' through Fk_UtilizadorHasValue.
				SetColumnValue(Columns.Fk_Utilizador, Value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_UtilizadorHasValue() As Boolean
			Get
				If (GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)).HasValue Then
					return True
				Else
					return False
				End If
			End Get
			Set
				' Setter cases: False clears the column to null; True on a null column stores 0;
				' True on a column that already has a value leaves it unchanged, so 7 stays 7.
				Dim hasValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Utilizador)
				If Not value Then
					SetColumnValue(Columns.Fk_Utilizador, Nothing)
				ElseIf value and Not hasValue.HasValue Then
					SetColumnValue(Columns.Fk_Utilizador, 0)
				End If
			End Set
		End Property
		
		<XmlAttribute("Fk_Perfil")> _
		Public Property Fk_Perfil() As Integer
			Get
				' Same null-to-0 mapping as Fk_Utilizador; Fk_PerfilHasValue tells the two apart.
				Dim columnValue As integer? = GetColumnValue(Of Integer?)(Columns.Fk_Perfil)
				If Not columnValue.HasValue Then
					Return 0
				Else
					Return columnValue.Value
				End If
			End Get
			Set
				SetColumnValue(Columns.Fk_Perfil, Value)
			End Set
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_PerfilHasValue() As Boolean
			Get
				If (GetColumnValue(Of Integer?)(Columns.Fk_Perfil)).HasValue Then
					return True
				Else
					return False
				End If
			End Get
			Set
				' Same rules as Fk_UtilizadorHasValue: False nulls the column, and True only fills
				' a null with 0.
				Dim hasValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Perfil)
				If Not value Then
					SetColumnValue(Columns.Fk_Perfil, Nothing)
				ElseIf value and Not hasValue.HasValue Then
					SetColumnValue(Columns.Fk_Perfil, 0)
				End If
			End Set
		End Property
		
#End Region

#Region " Shared Finders "
	
#End Region

#Region " Shared Save "
	
#End Region

#Region " Update PK Collections "
#End Region

#Region " Deep ICollection Query "
#End Region

#Region " ActiveRecord support "
        
		''' <summary>
		''' The key is left unset because the column is auto-increment, and Save inserts the new
		''' record.
		''' </summary>
		Public Shared Sub Insert(ByVal varFk_Utilizador As Integer, ByVal varFk_Perfil As Integer)
			Dim item As New UtilizadorEmPerfil()
			
			item.Fk_Utilizador = varFk_Utilizador
            
			item.Fk_Perfil = varFk_Perfil
			
	
			' The audit user name comes from the web request's user when a web context exists,
			' otherwise from the current thread's principal.
			If (System.Web.HttpContext.Current IsNot Nothing) Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If

		End Sub
		
        
		''' <summary>
		''' Builds a detached record instead of loading the row, so all three columns are written
		''' from the arguments.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_UtilizadorEmPerfil As Integer, ByVal varFk_Utilizador As Integer, ByVal varFk_Perfil As Integer)
			Dim item As New UtilizadorEmPerfil()
			
				item.Pk_UtilizadorEmPerfil = varPk_UtilizadorEmPerfil
				
				item.Fk_Utilizador = varFk_Utilizador
				
				item.Fk_Perfil = varFk_Perfil
				
			' Marking the record as not new makes Save update the row with the supplied primary
			' key instead of inserting.
			item.IsNew = False
	
			If (System.Web.HttpContext.Current IsNot Nothing) Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If

		End Sub
		
#End Region


#Region " Columns Struct "
		''' <summary>
		''' Index 0 matches the order in which GetTableSchema added the columns.
		''' </summary>
		Public Shared ReadOnly Property Pk_UtilizadorEmPerfilColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_UtilizadorColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_PerfilColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Structure Columns
			Public x as Integer
		    
			''' <summary>
			''' These hold the database column names (upper-case PK/FK) that the properties pass to
			''' GetColumnValue and SetColumnValue.
			''' </summary>
			Public Shared Pk_UtilizadorEmPerfil As String = "PK_UtilizadorEmPerfil"
			Public Shared Fk_Utilizador As String = "FK_Utilizador"
			Public Shared Fk_Perfil As String = "FK_Perfil"
		End Structure
#End Region
	End Class
End Namespace
