' Maps the D_GamaIPs table onto SubSonic ActiveRecord and ActiveList types. The table schema is
' built once, lazily, by whichever constructor or static accessor runs first, and is then
' registered with the "SubSonicProvider" provider. Typed properties read and write column values
' by name through the string constants in Columns. Each nullable Integer, Boolean or DateTime
' column returns a substitute value when null and has a companion HasValue flag. Static Insert and
' Update fill a record and save it under the current user's name, and the collection can be
' narrowed in memory against its own where clauses.
Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Schema
Imports SubSonic.DataService
Imports SubSonic.SqlGeneration.Schema

Imports System.Web
Imports System.Threading

Namespace DAL
''' <summary>
''' A class which represents the D_GamaIPs table in the Database.
''' </summary>
<Serializable()> _
Public Class GamaIPCollection
    Inherits ActiveList(Of GamaIP, GamaIPCollection)

    ''' <summary>
    ''' Removes, in place, every loaded item that fails one of the collection's Equals where
    ''' clauses; clauses with any other comparison never remove anything.
    ''' </summary>
    Public Function Filter() As GamaIPCollection
        ' Iterating from the last index down means removing an item only shifts items that have
        ' already been visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As GamaIP = Me(i)
            For Each w As Where In Me.wheres
                Dim shouldDelete As Boolean = False

                ' IgnoreCase lets a where clause built from a database column name such as
                ' "IPParte_I_II_III" find the property IPParte_I_Ii_Iii.
                Dim comparisonProp As System.Reflection.PropertyInfo = item.[GetType]().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If comparisonProp.CanRead Then
                    Dim val As [Object] = comparisonProp.GetValue(item, Nothing)

                    Select Case w.Comparison
                        Case Comparison.Equals
                            ' The value read here passes through the property getter, so a null
                            ' Fk_Escola reads as 0: a clause Fk_Escola = 0 keeps rows whose column
                            ' is null. Object.Equals also compares boxed types, so a Long 5
                            ' parameter does not equal an Integer 5 value.
                            If Not [Object].Equals(val, w.ParameterValue) Then
                                shouldDelete = True
                            End If
                        Case Else
                            Exit Select
                    End Select
                End If

                If shouldDelete Then
                    ' After removal the remaining clauses are skipped, because the item is already
                    ' gone and one failed clause is enough.
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next

        ' Returns the same collection instance, not a filtered copy.
        Return Me
    End Function
End Class

''' <summary>
''' An ActiveRecord object which represents the D_GamaIPs table in the Database.
''' </summary>
<Serializable()> _
Public Class GamaIP
    Inherits ActiveRecord(Of GamaIP)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' A new unsaved record with SetDefaults applied.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults: True applies
    ''' ForceDefaults, and False leaves the columns with no defaults at all.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        Me.SetSQLProps()
        If useDatabaseDefaults Then
            Me.ForceDefaults()
        End If
        Me.MarkNew()
    End Sub

    Private Sub InitSetDefaults()
        Me.SetDefaults()
    End Sub 'InitSetDefaults

    ''' <summary>
    ''' Applies defaults first, then loads the row whose primary key equals keyID; this constructor
    ''' does not call MarkNew.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by matching columnName to columnValue instead of by the key.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Every constructor calls this first, so the schema exists before any column value is touched.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' The first access from static code, such as CreateQuery or the Column properties, builds the
    ''' schema if no instance has done so yet.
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
        ' The guard means the columns are built and registered only once; later calls return
        ' without doing anything.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("D_GamaIPs", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

			Dim colvarPk_GamaIP As New TableSchema.TableColumn(schema)
			' These ColumnName strings must match the constants in Columns, because property
			' access looks columns up by those strings.
			colvarPk_GamaIP.ColumnName = "PK_GamaIP"
			colvarPk_GamaIP.DataType = DbType.Int32
			colvarPk_GamaIP.MaxLength = 0
			' The key is generated by the database, which is why Insert never sets Pk_GamaIP.
			colvarPk_GamaIP.AutoIncrement = true
			colvarPk_GamaIP.IsNullable = false
			colvarPk_GamaIP.IsPrimaryKey = true
			colvarPk_GamaIP.IsForeignKey = false
			colvarPk_GamaIP.IsReadOnly = false
			
			schema.Columns.Add(colvarPk_GamaIP)
			
			Dim colvarFk_Escola As New TableSchema.TableColumn(schema)
			colvarFk_Escola.ColumnName = "FK_Escola"
			colvarFk_Escola.DataType = DbType.Int32
			colvarFk_Escola.MaxLength = 0
			colvarFk_Escola.AutoIncrement = false
			' Because this column is nullable, the Fk_Escola property maps null to 0 and
			' Fk_EscolaHasValue reports whether a value is actually stored.
			colvarFk_Escola.IsNullable = true
			colvarFk_Escola.IsPrimaryKey = false
			colvarFk_Escola.IsForeignKey = false
			colvarFk_Escola.IsReadOnly = false
			
			schema.Columns.Add(colvarFk_Escola)
			
			Dim colvarIPParte_I_Ii_Iii As New TableSchema.TableColumn(schema)
			colvarIPParte_I_Ii_Iii.ColumnName = "IPParte_I_II_III"
			colvarIPParte_I_Ii_Iii.DataType = DbType.AnsiString
			' Length 50, stored as a non-Unicode string.
			colvarIPParte_I_Ii_Iii.MaxLength = 50
			colvarIPParte_I_Ii_Iii.AutoIncrement = false
			colvarIPParte_I_Ii_Iii.IsNullable = true
			colvarIPParte_I_Ii_Iii.IsPrimaryKey = false
			colvarIPParte_I_Ii_Iii.IsForeignKey = false
			colvarIPParte_I_Ii_Iii.IsReadOnly = false
			
			schema.Columns.Add(colvarIPParte_I_Ii_Iii)
			
			Dim colvarIPParte_Iv_Inicio As New TableSchema.TableColumn(schema)
			colvarIPParte_Iv_Inicio.ColumnName = "IPParte_IV_Inicio"
			colvarIPParte_Iv_Inicio.DataType = DbType.Int32
			colvarIPParte_Iv_Inicio.MaxLength = 0
			colvarIPParte_Iv_Inicio.AutoIncrement = false
			colvarIPParte_Iv_Inicio.IsNullable = true
			colvarIPParte_Iv_Inicio.IsPrimaryKey = false
			colvarIPParte_Iv_Inicio.IsForeignKey = false
			colvarIPParte_Iv_Inicio.IsReadOnly = false
			
			schema.Columns.Add(colvarIPParte_Iv_Inicio)
			
			Dim colvarIPParte_Iv_Fim As New TableSchema.TableColumn(schema)
			colvarIPParte_Iv_Fim.ColumnName = "IPParte_IV_Fim"
			colvarIPParte_Iv_Fim.DataType = DbType.Int32
			colvarIPParte_Iv_Fim.MaxLength = 0
			colvarIPParte_Iv_Fim.AutoIncrement = false
			colvarIPParte_Iv_Fim.IsNullable = true
			colvarIPParte_Iv_Fim.IsPrimaryKey = false
			colvarIPParte_Iv_Fim.IsForeignKey = false
			colvarIPParte_Iv_Fim.IsReadOnly = false
			
			schema.Columns.Add(colvarIPParte_Iv_Fim)
			
			Dim colvarIPFixo As New TableSchema.TableColumn(schema)
			colvarIPFixo.ColumnName = "IPFixo"
			colvarIPFixo.DataType = DbType.Boolean
			colvarIPFixo.MaxLength = 0
			colvarIPFixo.AutoIncrement = false
			colvarIPFixo.IsNullable = true
			colvarIPFixo.IsPrimaryKey = false
			colvarIPFixo.IsForeignKey = false
			colvarIPFixo.IsReadOnly = false
			
			schema.Columns.Add(colvarIPFixo)
			
			Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
			colvarCreatedOn.ColumnName = "CreatedOn"
			colvarCreatedOn.DataType = DbType.DateTime
			colvarCreatedOn.MaxLength = 0
			colvarCreatedOn.AutoIncrement = false
			colvarCreatedOn.IsNullable = true
			colvarCreatedOn.IsPrimaryKey = false
			colvarCreatedOn.IsForeignKey = false
			colvarCreatedOn.IsReadOnly = false
			
			schema.Columns.Add(colvarCreatedOn)
			
			Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
			colvarCreatedBy.ColumnName = "CreatedBy"
			colvarCreatedBy.DataType = DbType.AnsiString
			colvarCreatedBy.MaxLength = 50
			colvarCreatedBy.AutoIncrement = false
			colvarCreatedBy.IsNullable = true
			colvarCreatedBy.IsPrimaryKey = false
			colvarCreatedBy.IsForeignKey = false
			colvarCreatedBy.IsReadOnly = false
			
			schema.Columns.Add(colvarCreatedBy)
			
			Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
			colvarModifiedOn.ColumnName = "ModifiedOn"
			colvarModifiedOn.DataType = DbType.DateTime
			colvarModifiedOn.MaxLength = 0
			colvarModifiedOn.AutoIncrement = false
			colvarModifiedOn.IsNullable = true
			colvarModifiedOn.IsPrimaryKey = false
			colvarModifiedOn.IsForeignKey = false
			colvarModifiedOn.IsReadOnly = false
			
			schema.Columns.Add(colvarModifiedOn)
			
			Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
			colvarModifiedBy.ColumnName = "ModifiedBy"
			colvarModifiedBy.DataType = DbType.AnsiString
			colvarModifiedBy.MaxLength = 50
			colvarModifiedBy.AutoIncrement = false
			colvarModifiedBy.IsNullable = true
			colvarModifiedBy.IsPrimaryKey = false
			colvarModifiedBy.IsForeignKey = false
			colvarModifiedBy.IsReadOnly = false
			
			schema.Columns.Add(colvarModifiedBy)
			
            ' Columns were added in a fixed order (PK_GamaIP at 0 through ModifiedBy at 9), and
            ' the static Column properties below index into that order.
            BaseSchema = schema
            ' add this schema to the provider
            ' so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_GamaIPs", schema)
        End If
    End Sub

    ''' <summary>
    ''' Goes through Schema, so it also triggers the lazy schema build.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

	  <XmlAttribute("Pk_GamaIP")> 
	  Public Property Pk_GamaIP As Integer 
		  Get
			  Return GetColumnValue(Of Integer )(Columns.Pk_GamaIP)
		  End Get
          Set
              SetColumnValue(Columns.Pk_GamaIP, Value)
          End Set
	  End Property
	  
	  <XmlAttribute("Fk_Escola")> 
	  Public Property Fk_Escola As Integer 
		  Get
			  ' A null column reads as 0, so 0 cannot be told apart from null here; check
			  ' Fk_EscolaHasValue for that.
			  Dim x As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
			  If Not x.HasValue Then
				  Return 0
			  Else
				  Return x.Value
			  End If
		  End Get
          Set
              SetColumnValue(Columns.Fk_Escola, Value)
          End Set
	  End Property


	<XmlIgnore()> _
	Public Property Fk_EscolaHasValue() As Boolean
        Get
            ' True only when the underlying column holds a non-null value.
            If Me.GetColumnValue(Of Integer?)(Columns.Fk_Escola).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
		Set(ByVal value As Boolean)
            Dim x As Integer? = Me.GetColumnValue(Of Integer?)(Columns.Fk_Escola)

			' False clears the column to null. True writes 0 only when the column is null and
			' keeps an existing value: with Fk_Escola at 7, setting True leaves 7, and setting
			' False makes the getter return 0.
			If Not value Then
				SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value = True And Not (x.HasValue) Then
				SetColumnValue(Columns.Fk_Escola, 0)
			End If
		End Set

    End Property


	  <XmlAttribute("IPParte_I_Ii_Iii")> 
	  Public Property IPParte_I_Ii_Iii As String 
		  Get
			  Return GetColumnValue(Of String)(Columns.IPParte_I_Ii_Iii)
		  End Get
          Set
              SetColumnValue(Columns.IPParte_I_Ii_Iii, Value)
          End Set
	  End Property
	  
	  <XmlAttribute("IPParte_Iv_Inicio")> 
	  Public Property IPParte_Iv_Inicio As Integer 
		  Get
			  ' Same mapping as Fk_Escola: a null column reads as 0.
			  Dim x As Integer? = GetColumnValue(Of Integer?)(Columns.IPParte_Iv_Inicio)
			  If Not x.HasValue Then
				  Return 0
			  Else
				  Return x.Value
			  End If
		  End Get
          Set
              SetColumnValue(Columns.IPParte_Iv_Inicio, Value)
          End Set
	  End Property


	<XmlIgnore()> _
	Public Property IPParte_Iv_InicioHasValue() As Boolean
        Get
            If Me.GetColumnValue(Of Integer?)(Columns.IPParte_Iv_Inicio).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
		Set(ByVal value As Boolean)
            Dim x As Integer? = Me.GetColumnValue(Of Integer?)(Columns.IPParte_Iv_Inicio)

			If Not value Then
				SetColumnValue(Columns.IPParte_Iv_Inicio, Nothing)
            ElseIf value = True And Not (x.HasValue) Then
				SetColumnValue(Columns.IPParte_Iv_Inicio, 0)
			End If
		End Set

    End Property


	  <XmlAttribute("IPParte_Iv_Fim")> 
	  Public Property IPParte_Iv_Fim As Integer 
		  Get
			  ' A null column reads as 0, so a row with both IV columns null reads as 0 to 0.
			  Dim x As Integer? = GetColumnValue(Of Integer?)(Columns.IPParte_Iv_Fim)
			  If Not x.HasValue Then
				  Return 0
			  Else
				  Return x.Value
			  End If
		  End Get
          Set
              SetColumnValue(Columns.IPParte_Iv_Fim, Value)
          End Set
	  End Property


	<XmlIgnore()> _
	Public Property IPParte_Iv_FimHasValue() As Boolean
        Get
            If Me.GetColumnValue(Of Integer?)(Columns.IPParte_Iv_Fim).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
		Set(ByVal value As Boolean)
            Dim x As Integer? = Me.GetColumnValue(Of Integer?)(Columns.IPParte_Iv_Fim)

			If Not value Then
				SetColumnValue(Columns.IPParte_Iv_Fim, Nothing)
            ElseIf value = True And Not (x.HasValue) Then
				SetColumnValue(Columns.IPParte_Iv_Fim, 0)
			End If
		End Set

    End Property


	  <XmlAttribute("IPFixo")> 
	  Public Property IPFixo As Boolean 
		  Get
			  ' A null column reads as False, which makes it indistinguishable from a stored False
			  ' without IPFixoHasValue.
			  Dim x As Boolean? = GetColumnValue(Of Boolean?)(Columns.IPFixo)
			  If Not x.HasValue Then
				  Return False
			  Else
				  Return x.Value
			  End If
		  End Get
          Set
              SetColumnValue(Columns.IPFixo, Value)
          End Set
	  End Property


	<XmlIgnore()> _
	Public Property IPFixoHasValue() As Boolean
        Get
            If Me.GetColumnValue(Of Boolean?)(Columns.IPFixo).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
		Set(ByVal value As Boolean)
            Dim x As Boolean? = Me.GetColumnValue(Of Boolean?)(Columns.IPFixo)

			If Not value Then
				SetColumnValue(Columns.IPFixo, Nothing)
            ElseIf value = True And Not (x.HasValue) Then
				' Setting the flag to True on a null column stores False, the same value the
				' getter substitutes.
				SetColumnValue(Columns.IPFixo, False)
			End If
		End Set

    End Property


	  <XmlAttribute("CreatedOn")> 
	  Public Property CreatedOn As DateTime 
		  Get
			  Dim x As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
			  If Not x.HasValue Then
				  ' A null column reads as a fixed placeholder DateTime rather than
				  ' DateTime.MinValue; CreatedOnHasValue distinguishes it from a stored value.
				  Return New DateTime(1900, 1, 1)
			  Else
				  Return x.Value
			  End If
		  End Get
          Set
              SetColumnValue(Columns.CreatedOn, Value)
          End Set
	  End Property


	<XmlIgnore()> _
	Public Property CreatedOnHasValue() As Boolean
        Get
            If Me.GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
		Set(ByVal value As Boolean)
            Dim x As DateTime? = Me.GetColumnValue(Of DateTime?)(Columns.CreatedOn)

			If Not value Then
				SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value = True And Not (x.HasValue) Then
				' Setting the flag to True on a null column stores the same placeholder the getter
				' returns.
				SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
			End If
		End Set

    End Property


	  <XmlAttribute("CreatedBy")> 
	  Public Property CreatedBy As String 
		  Get
			  Return GetColumnValue(Of String)(Columns.CreatedBy)
		  End Get
          Set
              SetColumnValue(Columns.CreatedBy, Value)
          End Set
	  End Property
	  
	  <XmlAttribute("ModifiedOn")> 
	  Public Property ModifiedOn As DateTime 
		  Get
			  Dim x As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
			  If Not x.HasValue Then
				  ' A null column reads as the same placeholder DateTime used for CreatedOn.
				  Return New DateTime(1900, 1, 1)
			  Else
				  Return x.Value
			  End If
		  End Get
          Set
              SetColumnValue(Columns.ModifiedOn, Value)
          End Set
	  End Property


	<XmlIgnore()> _
	Public Property ModifiedOnHasValue() As Boolean
        Get
            If Me.GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
		Set(ByVal value As Boolean)
            Dim x As DateTime? = Me.GetColumnValue(Of DateTime?)(Columns.ModifiedOn)

			If Not value Then
				SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value = True And Not (x.HasValue) Then
				SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
			End If
		End Set

    End Property


	  <XmlAttribute("ModifiedBy")> 
	  Public Property ModifiedBy As String 
		  Get
			  Return GetColumnValue(Of String)(Columns.ModifiedBy)
		  End Get
          Set
              SetColumnValue(Columns.ModifiedBy, Value)
          End Set
	  End Property
	  

#End Region



#Region "Typed Columns"
        
        ''' <summary>
        ''' The key is left unset because the database generates it. The Integer, Boolean and
        ''' DateTime parameters are not nullable, so this method always writes concrete values and
        ''' never stores null in those columns.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Escola As Integer,ByVal varIPParte_I_Ii_Iii As String,ByVal varIPParte_Iv_Inicio As Integer,ByVal varIPParte_Iv_Fim As Integer,ByVal varIPFixo As Boolean,ByVal varCreatedOn As DateTime,ByVal varCreatedBy As String,ByVal varModifiedOn As DateTime,ByVal varModifiedBy As String    )
	        Dim item As New GamaIP()
			
			item.Fk_Escola = varFk_Escola
			
			item.IPParte_I_Ii_Iii = varIPParte_I_Ii_Iii
			
			item.IPParte_Iv_Inicio = varIPParte_Iv_Inicio
			
			item.IPParte_Iv_Fim = varIPParte_Iv_Fim
			
			item.IPFixo = varIPFixo
			
			item.CreatedOn = varCreatedOn
			
			item.CreatedBy = varCreatedBy
			
			item.ModifiedOn = varModifiedOn
			
			item.ModifiedBy = varModifiedBy
			
        
	        ' Inside a web request the saving user is the request user; otherwise it is the
	        ' thread's principal, such as in a service or test run.
	        If HttpContext.Current IsNot Nothing Then 
				item.Save(HttpContext.Current.User.Identity.Name)
			Else 
				item.Save(Thread.CurrentPrincipal.Identity.Name)
			End If
        End Sub
    
        ''' <summary>
        ''' Does not load the existing row: it builds a fresh record carrying the key and every
        ''' other field, so each column is overwritten with the given values, not just changed ones.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_GamaIP As Integer,ByVal varFk_Escola As Integer,ByVal varIPParte_I_Ii_Iii As String,ByVal varIPParte_Iv_Inicio As Integer,ByVal varIPParte_Iv_Fim As Integer,ByVal varIPFixo As Boolean,ByVal varCreatedOn As DateTime,ByVal varCreatedBy As String,ByVal varModifiedOn As DateTime,ByVal varModifiedBy As String    )
	        Dim item As New GamaIP()
			
				item.Pk_GamaIP = varPk_GamaIP
				
				item.Fk_Escola = varFk_Escola
				
				item.IPParte_I_Ii_Iii = varIPParte_I_Ii_Iii
				
				item.IPParte_Iv_Inicio = varIPParte_Iv_Inicio
				
				item.IPParte_Iv_Fim = varIPParte_Iv_Fim
				
				item.IPFixo = varIPFixo
				
				item.CreatedOn = varCreatedOn
				
				item.CreatedBy = varCreatedBy
				
				item.ModifiedOn = varModifiedOn
				
				item.ModifiedBy = varModifiedBy
				
	        ' Marking the record as not new makes Save update the row identified by varPk_GamaIP
	        ' instead of inserting one.
	        item.IsNew = False
        
	        If HttpContext.Current IsNot Nothing Then 
				item.Save(HttpContext.Current.User.Identity.Name)
			Else 
				item.Save(Thread.CurrentPrincipal.Identity.Name)
			End If
            End Sub
    
        ''' <summary>
        ''' These accessors index by position, so reordering the Add calls in GetTableSchema would
        ''' make every one of them return the wrong column.
        ''' </summary>
        Public Shared ReadOnly Property Pk_GamaIPColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property
    
        Public Shared ReadOnly Property IPParte_I_Ii_IiiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property
    
        Public Shared ReadOnly Property IPParte_Iv_InicioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property
    
        Public Shared ReadOnly Property IPParte_Iv_FimColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property
    
        Public Shared ReadOnly Property IPFixoColumn() As TableSchema.TableColumn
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
	''' Database column names used by the property getters and setters; their casing follows the
	''' schema, not the property names.
	''' </summary>
	Public Structure Columns
        
        ''' <summary>
        ''' Visual Basic requires a Structure to declare at least one instance member, and the
        ''' remaining members are all Shared.
        ''' </summary>
        Dim x As Integer
		Public Shared Pk_GamaIP As String = "PK_GamaIP"
        		Public Shared Fk_Escola As String = "FK_Escola"
        		Public Shared IPParte_I_Ii_Iii As String = "IPParte_I_II_III"
        		Public Shared IPParte_Iv_Inicio As String = "IPParte_IV_Inicio"
        		Public Shared IPParte_Iv_Fim As String = "IPParte_IV_Fim"
        		Public Shared IPFixo As String = "IPFixo"
        		Public Shared CreatedOn As String = "CreatedOn"
        		Public Shared CreatedBy As String = "CreatedBy"
        		Public Shared ModifiedOn As String = "ModifiedOn"
        		Public Shared ModifiedBy As String = "ModifiedBy"
        
	End Structure

#End Region
	
End Class
End Namespace
