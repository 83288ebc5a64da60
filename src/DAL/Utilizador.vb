' Maps the RM_Utilizador table in the dbo schema to a SubSonic ActiveRecord type, Utilizador, and
' a list type, UtilizadorCollection. Constructors and the Schema property build the seven-column
' schema once and register it with the SubSonicProvider before any value is read or loaded. Typed
' properties reach column values by the names in the Columns structure, and nullable integers read
' as 0, with HasValue companions to tell 0 from null. The shared Insert and Update methods build a
' record from arguments and save it under the web request's user name, or the thread principal's
' name outside a request.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Namespace DAL
	''' <summary>
	''' Strongly-typed collection for the Utilizador class.
	''' </summary>
	<Serializable()> _
	Public Class UtilizadorCollection
        Inherits ActiveList(Of Utilizador, UtilizadorCollection)
		Public Sub New()
		End Sub
	  
       ''' <summary>
       ''' Prunes this list in place against its where clauses and returns the same instance.
       ''' Property lookup ignores case, so a clause on the column name "PK_Utilizador" finds the
       ''' Pk_Utilizador property; every clause's ColumnName must resolve to a public instance
       ''' property. Only Equals clauses can remove an item, and clauses with any other comparison
       ''' keep it.
       ''' </summary>
       Public Overloads Function Filter() As UtilizadorCollection
            ' Iterates backwards so that a removal never moves an item that has not been checked
            ' yet.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As Utilizador = Me(i)
                For Each [where] As SubSonic.Where In Me.wheres
                    Dim remove As Boolean = False
                    Dim p As System.Reflection.PropertyInfo = item.[GetType]().GetProperty([where].ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                    If p.CanRead Then
                        ' Fk_Professor and Escola read a null column as 0 here, so a clause of
                        ' Equals 0 keeps rows where they are null.
                        Dim v As Object = p.GetValue(item, Nothing)
                        Select Case [where].Comparison
                            Case SubSonic.Comparison.Equals
                                ' Uses the property value's own Equals, which for an Integer
                                ' property only matches an Integer clause value: PK_Utilizador = 3
                                ' given as Integer keeps key 3, while 3 given as a Long removes
                                ' it.
                                If Not v.Equals([where].ParameterValue) Then
                                    remove = True
                                End If
                                Exit Select
                        End Select
                    End If
                    If remove Then
                        Me.Remove(item)
                        ' Leaves the clause loop once the item is removed, so it is removed only
                        ' once.
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function
    End Class

	''' <summary>
	''' This is an ActiveRecord class which wraps the RM_Utilizador table.
	''' </summary>
	<Serializable()> _
	Public Class Utilizador
        Inherits ActiveRecord(Of Utilizador)
#Region " .ctors and Default Settings "

		''' <summary>
		''' Builds a new, unsaved record in a fixed order: the schema, then the defaults from
		''' SetDefaults, then MarkNew so that Save inserts.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' True applies ForceDefaults; False applies no defaults, since this path never calls
		''' SetDefaults.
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
		''' Defaults are applied first and then overwritten by the row whose PK_Utilizador equals
		''' keyID.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		 
		''' <summary>
		''' Loads the row where columnName equals columnValue; pass a Columns name such as
		''' Columns.Login so the name matches the schema.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Must run before any column access, which is why every constructor calls it first.
		''' </summary>
		Protected Shared Sub SetSQLProps()
		   GetTableSchema()
		End Sub

#End Region

#Region " Schema and Query Accessors "
		''' <summary>
		''' Creates the schema on first use when no instance has been constructed, so shared members
		''' such as CreateQuery work on their own.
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
		''' Guarded by IsSchemaInitialized, so only the first call builds and registers the schema,
		''' and later calls return at once.
		''' </summary>
		Private Shared Sub GetTableSchema() 
			If Not IsSchemaInitialized Then
			'Schema declaration
			Dim schema as TableSchema.Table = New TableSchema.Table("RM_Utilizador", TableType.Table, DataService.GetInstance("SubSonicProvider"))
			schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
			'columns
			
			Dim colvarPkUtilizador as TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			' Auto-increment primary key; Insert leaves it unset, while Update needs it to
			' identify the row.
			colvarPkUtilizador.ColumnName = "PK_Utilizador"
			colvarPkUtilizador.DataType = DbType.Int32
			colvarPkUtilizador.MaxLength = 0
			colvarPkUtilizador.AutoIncrement = true
			colvarPkUtilizador.IsNullable = false
			colvarPkUtilizador.IsPrimaryKey = true
			colvarPkUtilizador.IsForeignKey = false
			colvarPkUtilizador.IsReadOnly = false
			
			' The add order fixes the positions the typed accessors use: 0 PK_Utilizador, 1
			' FK_Professor, 2 NomeUtilizador, 3 Login, 4 Password, 5 Email, 6 Escola.
			schema.Columns.Add(colvarPkUtilizador)
			
			Dim colvarFkProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			' Nullable integer; Fk_Professor reads a null as 0 and Fk_ProfessorHasValue tells the
			' two apart.
			colvarFkProfessor.ColumnName = "FK_Professor"
			colvarFkProfessor.DataType = DbType.Int32
			colvarFkProfessor.MaxLength = 0
			colvarFkProfessor.AutoIncrement = false
			colvarFkProfessor.IsNullable = true
			colvarFkProfessor.IsPrimaryKey = false
			colvarFkProfessor.IsForeignKey = false
			colvarFkProfessor.IsReadOnly = false
			
			schema.Columns.Add(colvarFkProfessor)
			
			Dim colvarNomeUtilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarNomeUtilizador.ColumnName = "NomeUtilizador"
			colvarNomeUtilizador.DataType = DbType.AnsiString
			colvarNomeUtilizador.MaxLength = 255
			colvarNomeUtilizador.AutoIncrement = false
			colvarNomeUtilizador.IsNullable = true
			colvarNomeUtilizador.IsPrimaryKey = false
			colvarNomeUtilizador.IsForeignKey = false
			colvarNomeUtilizador.IsReadOnly = false
			
			schema.Columns.Add(colvarNomeUtilizador)
			
			Dim colvarLogin As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarLogin.ColumnName = "Login"
			colvarLogin.DataType = DbType.AnsiString
			colvarLogin.MaxLength = 100
			colvarLogin.AutoIncrement = false
			colvarLogin.IsNullable = true
			colvarLogin.IsPrimaryKey = false
			colvarLogin.IsForeignKey = false
			colvarLogin.IsReadOnly = false
			
			schema.Columns.Add(colvarLogin)
			
			Dim colvarPassword As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarPassword.ColumnName = "Password"
			colvarPassword.DataType = DbType.AnsiString
			colvarPassword.MaxLength = 50
			colvarPassword.AutoIncrement = false
			colvarPassword.IsNullable = true
			colvarPassword.IsPrimaryKey = false
			colvarPassword.IsForeignKey = false
			colvarPassword.IsReadOnly = false
			
			schema.Columns.Add(colvarPassword)
			
			Dim colvarEmail As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarEmail.ColumnName = "Email"
			colvarEmail.DataType = DbType.AnsiString
			colvarEmail.MaxLength = 100
			colvarEmail.AutoIncrement = false
			colvarEmail.IsNullable = true
			colvarEmail.IsPrimaryKey = false
			colvarEmail.IsForeignKey = false
			colvarEmail.IsReadOnly = false
			
			schema.Columns.Add(colvarEmail)
			
			Dim colvarEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarEscola.ColumnName = "Escola"
			' Nullable integer read as 0 when null by the Escola property.
			colvarEscola.DataType = DbType.Int32
			colvarEscola.MaxLength = 0
			colvarEscola.AutoIncrement = false
			colvarEscola.IsNullable = true
			colvarEscola.IsPrimaryKey = false
			colvarEscola.IsForeignKey = false
			colvarEscola.IsReadOnly = false
			
			schema.Columns.Add(colvarEscola)
			
				' Becomes the shared BaseSchema returned by the Schema property to every instance
				' and shared accessor.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("RM_Utilizador",schema)
			End If
		End Sub
		
		''' <summary>
		''' Returns a new SubSonic Query bound to RM_Utilizador; Schema is built first if it is
		''' still missing.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		
#End Region
		
#Region " Props "
		  
		<XmlAttribute("Pk_Utilizador")> _
		Public Property Pk_Utilizador() As Integer
			Get
				' The property name differs in case from the column, so the exact column name
				' PK_Utilizador comes from Columns.Pk_Utilizador.
				Return GetColumnValue(Of Integer)(Columns.Pk_Utilizador)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_Utilizador, Value)
			End Set
		End Property
		  
		<XmlAttribute("Fk_Professor")> _
		Public Property Fk_Professor() As Integer
			Get
				' Reads as a nullable so that a null FK_Professor becomes 0 instead of failing the
				' conversion to Integer.
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Professor, Value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property Fk_ProfessorHasValue() As Boolean
			Get
				' Uses the literal column name, which has to stay equal to Columns.Fk_Professor
				' for both properties to address the same column.
				Return GetColumnValue(Of Integer?)("FK_Professor").HasValue
			End Get
			Set(ByVal value As Boolean)
				Dim shouldSet As Boolean = Not GetColumnValue(Of Integer?)("FK_Professor").HasValue
				' False stores null. True stores 0 only when the column is null, so a column
				' already holding 12 keeps 12.
				If Not value Then
					SetColumnValue("FK_Professor", Nothing)
				ElseIf value And shouldSet Then
					SetColumnValue("FK_Professor", CType(0, Int32))
				End If
			End Set
		End Property
		  
		<XmlAttribute("NomeUtilizador")> _
		Public Property NomeUtilizador() As String
			Get
				Return GetColumnValue(Of String)(Columns.NomeUtilizador)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.NomeUtilizador, Value)
			End Set
		End Property
		  
		<XmlAttribute("Login")> _
		Public Property Login() As String
			Get
				Return GetColumnValue(Of String)(Columns.Login)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Login, Value)
			End Set
		End Property
		  
		<XmlAttribute("Password")> _
		Public Property Password() As String
			Get
				Return GetColumnValue(Of String)(Columns.Password)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Password, Value)
			End Set
		End Property
		  
		<XmlAttribute("Email")> _
		Public Property Email() As String
			Get
				Return GetColumnValue(Of String)(Columns.Email)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Email, Value)
			End Set
		End Property
		  
		<XmlAttribute("Escola")> _
		Public Property Escola() As Integer
			Get
				' A null Escola reads as 0; EscolaHasValue separates null from a stored 0.
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.Escola)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Escola, Value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property EscolaHasValue() As Boolean
			Get
				Return GetColumnValue(Of Integer?)("Escola").HasValue
			End Get
			Set(ByVal value As Boolean)
				' Same rule as Fk_ProfessorHasValue: False clears to null, and True writes 0 only
				' over a null, never over an existing school value.
				Dim shouldSet As Boolean = Not GetColumnValue(Of Integer?)("Escola").HasValue
				If Not value Then
					SetColumnValue("Escola", Nothing)
				ElseIf value And shouldSet Then
					SetColumnValue("Escola", CType(0, Int32))
				End If
			End Set
		End Property
		
#End Region
	
		
		
#Region " Typed Columns "
		
				
		 Public Shared ReadOnly Property Pk_UtilizadorColumn() As TableSchema.TableColumn
            Get
                ' Index 0 relies on PK_Utilizador being added first in GetTableSchema; each
                ' accessor here relies on the same order.
                Return Schema.Columns(0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property
        
        Public Shared ReadOnly Property NomeUtilizadorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property
        
        Public Shared ReadOnly Property LoginColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property
        
        Public Shared ReadOnly Property PasswordColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property
        
        Public Shared ReadOnly Property EmailColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property
        
        Public Shared ReadOnly Property EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property
        
		
#End Region

#Region " ColumnNames "
		
		''' <summary>
		''' Central list of the exact column names that the properties and LoadByParam callers use.
		''' </summary>
		Public Structure Columns		   
			''' <summary>
			''' Present because a Visual Basic structure needs at least one instance member; the
			''' shared names carry the data.
			''' </summary>
			Dim x As Integer
			Public Shared Pk_Utilizador As String = "PK_Utilizador"
			Public Shared Fk_Professor As String = "FK_Professor"
			Public Shared NomeUtilizador As String = "NomeUtilizador"
			Public Shared Login As String = "Login"
			Public Shared Password As String = "Password"
			Public Shared Email As String = "Email"
			Public Shared Escola As String = "Escola"
		End Structure
		
#End Region

		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		''' <param name="varFk_Professor"></param>
		''' <param name="varNomeUtilizador"></param>
		''' <param name="varLogin"></param>
		''' <param name="varPassword"></param>
		''' <param name="varEmail"></param>
		''' <param name="varEscola"></param>
		Public Shared Sub Insert(ByVal varFk_Professor As Integer,ByVal varNomeUtilizador As String,ByVal varLogin As String,ByVal varPassword As String,ByVal varEmail As String,ByVal varEscola As Integer)
			' A new record marked by its constructor, so Save inserts it. Pk_Utilizador is left to
			' the auto-increment column.
			Dim item As New Utilizador()
		
			' Fk_Professor and Escola are always assigned, so inserted rows hold the given
			' integers, 0 included, and never null.
			item.Fk_Professor = varFk_Professor
			
			item.NomeUtilizador = varNomeUtilizador
			
			item.Login = varLogin
			
			item.Password = varPassword
			
			item.Email = varEmail
			
			item.Escola = varEscola
			
		    ' The save is recorded under the web request's user name inside a request, and under
		    ' the thread principal's name otherwise.
		    If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Data Source
		''' </summary>
		''' <param name="varPk_Utilizador"></param>
		''' <param name="varFk_Professor"></param>
		''' <param name="varNomeUtilizador"></param>
		''' <param name="varLogin"></param>
		''' <param name="varPassword"></param>
		''' <param name="varEmail"></param>
		''' <param name="varEscola"></param>
		Public Shared Sub Update(ByVal varPk_Utilizador As Integer,ByVal varFk_Professor As Integer,ByVal varNomeUtilizador As String,ByVal varLogin As String,ByVal varPassword As String,ByVal varEmail As String,ByVal varEscola As Integer)
			' The row is not loaded first; every property is set from an argument before saving.
			Dim item As New Utilizador()
			
				' Must be an existing PK_Utilizador, because it selects the row that Save updates.
				item.Pk_Utilizador = varPk_Utilizador
			
				item.Fk_Professor = varFk_Professor
			
				item.NomeUtilizador = varNomeUtilizador
			
				item.Login = varLogin
			
				item.Password = varPassword
			
				item.Email = varEmail
			
				item.Escola = varEscola
			
			' Overrides the new flag that the constructor set, so Save updates the row with this
			' key instead of inserting a new one.
			item.IsNew = False
			If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
		End Sub
		
		
    End Class
End Namespace
