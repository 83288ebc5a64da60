' Maps the D_MotivoDisciplinar table through SubSonic's ActiveRecord. MotivoDisciplinar describes
' the table's ten columns once in a shared schema and registers that schema with the
' SubSonicProviderIdentificacao provider. It reads and writes each column by name through
' GetColumnValue and SetColumnValue. MotivoDisciplinarCollection holds loaded records and can
' narrow them in memory using its where criteria. Every constructor and the Schema property build
' the schema before anything else uses it, and the column accessor properties depend on the order
' in which columns are added there. Shared Insert and Update build a fresh record from full
' argument lists and save it under the current user's name.
Imports System
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DALIDENT
	''' <summary>
    ''' Represents A Collection of MotivoDisciplinar objects.
    ''' </summary>
    <Serializable()> _
	Public Class MotivoDisciplinarCollection
        Inherits ActiveList(Of MotivoDisciplinar, MotivoDisciplinarCollection)
    Public Sub New()
    End Sub
	
    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>MotivoDisciplinarCollection</returns>
    Public Function Filter() As MotivoDisciplinarCollection
        ' Walks from the last index down so that removing item i never shifts the positions of
        ' items still to be visited; a forward loop would skip the element after each removal.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As MotivoDisciplinar = Me(i)
            ' An item survives only if it passes every criterion. Criteria whose Comparison is
            ' anything but Equals are ignored here and never remove an item.
            For Each whereClause As SubSonic.Where In Me.wheres
                Dim remove As Boolean = False
                ' The criterion's ColumnName must name a readable public property of
                ' MotivoDisciplinar, in any case.
                Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(whereClause.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                ' IgnoreCase in the lookup above lets a criterion written with the database column
                ' name, such as PK_MotivoDisciplinar, match the property Pk_MotivoDisciplinar.
                If (pi.CanRead) Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    Select Case whereClause.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Object.Equals on the boxed property value requires the types to
                            ' match as well as the values. For example, an Integer property
                            ' holding 5 does not equal a Long 5 parameter, so the item is removed.
                            If Not val.Equals(whereClause.ParameterValue) Then
                                remove = True
                            End If
                    End Select
                End If
                If (remove) Then
                    Me.Remove(item)
                    ' One failed criterion is enough, and leaving the inner loop stops the
                    ' remaining criteria from being tested against an item that is no longer in
                    ' the list.
                    Exit For
                End If
            Next
        Next
        ' Returns the same instance, now reduced in place; the removed items are not kept
        ' anywhere.
        Return Me
    End Function
	
End Class
	
	''' <summary>
	''' This is an ActiveRecord class which wraps the D_MotivoDisciplinar table.
	''' </summary>
	<Serializable()> _
	Public Class MotivoDisciplinar
		Inherits ActiveRecord(Of MotivoDisciplinar)
		#Region ".ctors and Default Settings"
		
		''' <summary>
		''' Builds a blank record in order: the schema first, then SetDefaults, then MarkNew, so
		''' that a later Save inserts a row rather than updating one.
		''' </summary>
		Public Sub New()
			
			SetSQLProps
			InitSetDefaults
			MarkNew()
		End Sub
		
		''' <summary>
		''' With useDatabaseDefaults True, ForceDefaults runs instead of SetDefaults. With False, no
		''' defaults are applied at all.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
		
			SetSQLProps
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub
		
		Private Sub InitSetDefaults()
            
            SetDefaults()
            
		End Sub
		
		''' <summary>
		''' Loads an existing row by primary key. Defaults are set first and then overwritten by the
		''' loaded values.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
		
			SetSQLProps
			InitSetDefaults
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads the row where columnName equals columnValue; the names in the Columns structure
		''' are the valid values for columnName.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
		
			SetSQLProps
			InitSetDefaults
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Every constructor calls this first, so the shared schema exists before any column value
		''' is read or set.
		''' </summary>
		Protected Shared Sub SetSQLProps()
					
			GetTableSchema()
			
		End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		''' <summary>
		''' Builds the schema on demand for shared callers such as CreateQuery and the column
		''' properties, which may run before any instance exists.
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
			
			' Skips the build once the schema is initialized, so the column list is created and
			' registered with the provider only the first time.
			If Not IsSchemaInitialized Then
				
				'Schema declaration
				Dim tblSchema As New TableSchema.Table("D_MotivoDisciplinar",TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
                tblSchema.Columns = new TableSchema.TableColumnCollection()
				
				tblSchema.SchemaName = "dbo"
				
				'-- PK_MotivoDisciplinar --'
				Dim colvarPK_MotivoDisciplinar As New TableSchema.TableColumn(tblSchema)
				' AutoIncrement marks this key as generated by the database on insert. Being added
				' first puts it at index 0, which Pk_MotivoDisciplinarColumn reads.
				colvarPK_MotivoDisciplinar.ColumnName = "PK_MotivoDisciplinar"
				colvarPK_MotivoDisciplinar.DataType = DbType.Int32
				colvarPK_MotivoDisciplinar.MaxLength = 0
				colvarPK_MotivoDisciplinar.AutoIncrement = true
				colvarPK_MotivoDisciplinar.IsNullable = false
				colvarPK_MotivoDisciplinar.IsPrimaryKey = true
				colvarPK_MotivoDisciplinar.IsForeignKey = false
				colvarPK_MotivoDisciplinar.IsReadOnly = false
                ' The Add order fixes each column's index. The Column properties at the end read
                ' indexes 0 to 9, so reordering these blocks changes which column each of them
                ' returns.
                tblSchema.Columns.Add(colvarPK_MotivoDisciplinar)

                '-- Codigo --'
                Dim colvarCodigo As New TableSchema.TableColumn(tblSchema)
				colvarCodigo.ColumnName = "Codigo"
				colvarCodigo.DataType = DbType.AnsiString
				' AnsiString with a MaxLength of 50 describes a non-Unicode column of up to 50
				' characters.
				colvarCodigo.MaxLength = 50
				colvarCodigo.AutoIncrement = false
				colvarCodigo.IsNullable = true
				colvarCodigo.IsPrimaryKey = false
				colvarCodigo.IsForeignKey = false
				colvarCodigo.IsReadOnly = false
                tblSchema.Columns.Add(colvarCodigo)

                '-- Descricao --'
                Dim colvarDescricao As New TableSchema.TableColumn(tblSchema)
				colvarDescricao.ColumnName = "Descricao"
				colvarDescricao.DataType = DbType.AnsiString
				colvarDescricao.MaxLength = 255
				colvarDescricao.AutoIncrement = false
				colvarDescricao.IsNullable = true
				colvarDescricao.IsPrimaryKey = false
				colvarDescricao.IsForeignKey = false
				colvarDescricao.IsReadOnly = false
                tblSchema.Columns.Add(colvarDescricao)

                '-- FK_Escola --'
                Dim colvarFK_Escola As New TableSchema.TableColumn(tblSchema)
				colvarFK_Escola.ColumnName = "FK_Escola"
				colvarFK_Escola.DataType = DbType.Int32
				colvarFK_Escola.MaxLength = 0
				colvarFK_Escola.AutoIncrement = false
				colvarFK_Escola.IsNullable = true
				colvarFK_Escola.IsPrimaryKey = false
				' FK_Escola is declared with IsForeignKey false, so the schema records no link
				' from it to another table.
				colvarFK_Escola.IsForeignKey = false
				colvarFK_Escola.IsReadOnly = false
                tblSchema.Columns.Add(colvarFK_Escola)

                '-- CreatedOn --'
                Dim colvarCreatedOn As New TableSchema.TableColumn(tblSchema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = false
				colvarCreatedOn.IsNullable = true
				colvarCreatedOn.IsPrimaryKey = false
				colvarCreatedOn.IsForeignKey = false
				colvarCreatedOn.IsReadOnly = false
                tblSchema.Columns.Add(colvarCreatedOn)

                '-- CreatedBy --'
                Dim colvarCreatedBy As New TableSchema.TableColumn(tblSchema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 250
				colvarCreatedBy.AutoIncrement = false
				colvarCreatedBy.IsNullable = true
				colvarCreatedBy.IsPrimaryKey = false
				colvarCreatedBy.IsForeignKey = false
				colvarCreatedBy.IsReadOnly = false
                tblSchema.Columns.Add(colvarCreatedBy)

                '-- ModifiedOn --'
                Dim colvarModifiedOn As New TableSchema.TableColumn(tblSchema)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = false
				colvarModifiedOn.IsNullable = true
				colvarModifiedOn.IsPrimaryKey = false
				colvarModifiedOn.IsForeignKey = false
				colvarModifiedOn.IsReadOnly = false
                tblSchema.Columns.Add(colvarModifiedOn)

                '-- ModifiedBy --'
                Dim colvarModifiedBy As New TableSchema.TableColumn(tblSchema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 250
				colvarModifiedBy.AutoIncrement = false
				colvarModifiedBy.IsNullable = true
				colvarModifiedBy.IsPrimaryKey = false
				colvarModifiedBy.IsForeignKey = false
				colvarModifiedBy.IsReadOnly = false
                tblSchema.Columns.Add(colvarModifiedBy)

                '-- DeletedOn --'
                Dim colvarDeletedOn As New TableSchema.TableColumn(tblSchema)
				colvarDeletedOn.ColumnName = "DeletedOn"
				colvarDeletedOn.DataType = DbType.DateTime
				colvarDeletedOn.MaxLength = 0
				colvarDeletedOn.AutoIncrement = false
				colvarDeletedOn.IsNullable = true
				colvarDeletedOn.IsPrimaryKey = false
				colvarDeletedOn.IsForeignKey = false
				colvarDeletedOn.IsReadOnly = false
                tblSchema.Columns.Add(colvarDeletedOn)

                '-- DeletedBy --'
                Dim colvarDeletedBy As New TableSchema.TableColumn(tblSchema)
				colvarDeletedBy.ColumnName = "DeletedBy"
				colvarDeletedBy.DataType = DbType.AnsiString
				colvarDeletedBy.MaxLength = 250
				colvarDeletedBy.AutoIncrement = false
				colvarDeletedBy.IsNullable = true
				colvarDeletedBy.IsPrimaryKey = false
				colvarDeletedBy.IsForeignKey = false
				colvarDeletedBy.IsReadOnly = false
                tblSchema.Columns.Add(colvarDeletedBy)

                ' BaseSchema is assigned before the provider registration, and from here on the
                ' Schema property returns it without rebuilding.
                BaseSchema = tblSchema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProviderIdentificacao").AddSchema("D_MotivoDisciplinar",tblSchema)
			End If
			
		End Sub
		
		Public Shared Function CreateQuery() As Query
			' Creates a query against D_MotivoDisciplinar through the provider named in the
			' schema; reading Schema builds the schema first if needed.
			Return New Query(Schema)
		End Function
		#End Region
		
		#Region "Props"
		
		<XmlAttribute("Pk_MotivoDisciplinar")> _
		Public Property Pk_MotivoDisciplinar() As Integer 
		    Get
		        Return GetColumnValue(Of Integer)(Columns.Pk_MotivoDisciplinar)
		    End Get
		    Set(ByVal value As Integer)
		        SetColumnValue(Columns.Pk_MotivoDisciplinar, value)
		    End Set
		End Property
		
		<XmlAttribute("Codigo")> _
		Public Property Codigo() As String 
		    Get
		        Return GetColumnValue(Of String)(Columns.Codigo)
		    End Get
		    Set(ByVal value As String)
		        SetColumnValue(Columns.Codigo, value)
		    End Set
		End Property
		
		<XmlAttribute("Descricao")> _
		Public Property Descricao() As String 
		    Get
		        Return GetColumnValue(Of String)(Columns.Descricao)
		    End Get
		    Set(ByVal value As String)
		        SetColumnValue(Columns.Descricao, value)
		    End Set
		End Property
		
		<XmlAttribute("Fk_Escola")> _
		Public Property Fk_Escola() As Integer 
		    Get
		        ' A NULL FK_Escola reads as 0, because Nothing converted to Integer is 0. Check
		        ' Fk_EscolaHasValue to tell a NULL apart from a stored 0.
		        Dim columnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
		        If columnValue Is Nothing Then
		            Return Nothing
		        Else
		            Return columnValue
		        End If
		    End Get
		    Set(ByVal value As Integer)
		        ' This setter always stores a number, so NULL can only be written by setting
		        ' Fk_EscolaHasValue to False.
		        SetColumnValue(Columns.Fk_Escola, value)
		    End Set
		End Property

		<XmlIgnore()> _
		Public Property Fk_EscolaHasValue() As Boolean 
		    Get
		        Dim columnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
		        Return (Not columnValue Is Nothing)
		    End Get
		    Set(ByVal value As Boolean)
		        Dim columnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
		        ' False writes NULL. True writes 0 only when the column is NULL and leaves an
		        ' existing value unchanged, so a stored 7 stays 7.
		        If Not value Then
		            SetColumnValue(Columns.Fk_Escola, Nothing)
		        ElseIf value And columnValue Is Nothing
		            SetColumnValue(Columns.Fk_Escola, 0)
		        End If
		    End Set
		End Property
		
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As DateTime 
		    Get
		        Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
		        ' A NULL CreatedOn reads as 1900-01-01 instead of raising an error.
		        ' CreatedOnHasValue tells a real 1900-01-01 apart from NULL.
		        If columnValue Is Nothing Then
		            Return New DateTime(1900, 1, 1)
		        Else
		            Return columnValue
		        End If
		    End Get
		    Set(ByVal value As DateTime)
		        SetColumnValue(Columns.CreatedOn, value)
		    End Set
		End Property

		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean 
		    Get
		        Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
		        Return (Not columnValue Is Nothing)
		    End Get
		    Set(ByVal value As Boolean)
		        Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
		        ' Follows the same rule as Fk_EscolaHasValue, with 1900-01-01 as the value filled
		        ' in when True is set on a NULL column.
		        If Not value Then
		            SetColumnValue(Columns.CreatedOn, Nothing)
		        ElseIf value And columnValue Is Nothing
		            SetColumnValue(Columns.CreatedOn, new DateTime(1900, 1, 1))
		        End If
		    End Set
		End Property
		
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy() As String 
		    Get
		        Return GetColumnValue(Of String)(Columns.CreatedBy)
		    End Get
		    Set(ByVal value As String)
		        SetColumnValue(Columns.CreatedBy, value)
		    End Set
		End Property
		
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn() As DateTime 
		    Get
		        Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
		        ' Same reading of NULL as 1900-01-01 as CreatedOn; check ModifiedOnHasValue before
		        ' trusting that date.
		        If columnValue Is Nothing Then
		            Return New DateTime(1900, 1, 1)
		        Else
		            Return columnValue
		        End If
		    End Get
		    Set(ByVal value As DateTime)
		        SetColumnValue(Columns.ModifiedOn, value)
		    End Set
		End Property

		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean 
		    Get
		        Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
		        Return (Not columnValue Is Nothing)
		    End Get
		    Set(ByVal value As Boolean)
		        Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
		        ' False writes NULL; True fills in 1900-01-01 only if the column is currently
		        ' NULL.
		        If Not value Then
		            SetColumnValue(Columns.ModifiedOn, Nothing)
		        ElseIf value And columnValue Is Nothing
		            SetColumnValue(Columns.ModifiedOn, new DateTime(1900, 1, 1))
		        End If
		    End Set
		End Property
		
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy() As String 
		    Get
		        Return GetColumnValue(Of String)(Columns.ModifiedBy)
		    End Get
		    Set(ByVal value As String)
		        SetColumnValue(Columns.ModifiedBy, value)
		    End Set
		End Property
		
		<XmlAttribute("DeletedOn")> _
		Public Property DeletedOn() As DateTime 
		    Get
		        Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
		        ' Same reading of NULL as 1900-01-01 as CreatedOn; check DeletedOnHasValue before
		        ' trusting that date.
		        If columnValue Is Nothing Then
		            Return New DateTime(1900, 1, 1)
		        Else
		            Return columnValue
		        End If
		    End Get
		    Set(ByVal value As DateTime)
		        SetColumnValue(Columns.DeletedOn, value)
		    End Set
		End Property

		<XmlIgnore()> _
		Public Property DeletedOnHasValue() As Boolean 
		    Get
		        Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
		        Return (Not columnValue Is Nothing)
		    End Get
		    Set(ByVal value As Boolean)
		        Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DeletedOn)
		        ' False writes NULL; True fills in 1900-01-01 only if the column is currently
		        ' NULL.
		        If Not value Then
		            SetColumnValue(Columns.DeletedOn, Nothing)
		        ElseIf value And columnValue Is Nothing
		            SetColumnValue(Columns.DeletedOn, new DateTime(1900, 1, 1))
		        End If
		    End Set
		End Property
		
		<XmlAttribute("DeletedBy")> _
		Public Property DeletedBy() As String 
		    Get
		        Return GetColumnValue(Of String)(Columns.DeletedBy)
		    End Get
		    Set(ByVal value As String)
		        SetColumnValue(Columns.DeletedBy, value)
		    End Set
		End Property
		
		#End Region
		
	
		#Region "Columns Struct"
		''' <summary>
		''' Maps each property name to its database column name, for use with GetColumnValue,
		''' SetColumnValue and the loading constructor. The casing differs for Pk_MotivoDisciplinar
		''' and Fk_Escola.
		''' </summary>
		Public Structure Columns
			
			''' <summary>
			''' Visual Basic requires a structure to declare at least one instance member; the
			''' shared fields below carry the column names.
			''' </summary>
			Public x As Integer
			Public Shared Pk_MotivoDisciplinar As String = "PK_MotivoDisciplinar"
			Public Shared Codigo As String = "Codigo"
			Public Shared Descricao As String = "Descricao"
			Public Shared Fk_Escola As String = "FK_Escola"
			Public Shared CreatedOn As String = "CreatedOn"
			Public Shared CreatedBy As String = "CreatedBy"
			Public Shared ModifiedOn As String = "ModifiedOn"
			Public Shared ModifiedBy As String = "ModifiedBy"
			Public Shared DeletedOn As String = "DeletedOn"
			Public Shared DeletedBy As String = "DeletedBy"
	
			
		End Structure
		
		#End Region	
		
#Region "Shared Insert"

		''' <summary>
		''' Fk_Escola and the three date arguments are non-nullable, so this path cannot write NULL
		''' to those columns; an instance with the HasValue properties can.
		''' </summary>
		Public Shared Sub Insert(varCodigo As String,varDescricao As String,varFk_Escola As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDeletedOn As DateTime,varDeletedBy As String)
			Dim item As New MotivoDisciplinar()
			
			item.Codigo = varCodigo
				
			item.Descricao = varDescricao
				
			item.Fk_Escola = varFk_Escola
				
			item.CreatedOn = varCreatedOn
				
			item.CreatedBy = varCreatedBy
				
			item.ModifiedOn = varModifiedOn
				
			item.ModifiedBy = varModifiedBy
				
			item.DeletedOn = varDeletedOn
				
			item.DeletedBy = varDeletedBy
				
			' Outside a web request HttpContext.Current is Nothing, so the thread principal's name
			' is passed to Save instead.
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
	
#End Region

#Region "Shared Update"

		Public Shared Sub Update(varPk_MotivoDisciplinar As Integer,varCodigo As String,varDescricao As String,varFk_Escola As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDeletedOn As DateTime,varDeletedBy As String)
			' The row is not loaded first; every column is set from the arguments. A caller
			' changing one field must therefore still pass the current values of all the others.
			Dim item As New MotivoDisciplinar()
			
				item.Pk_MotivoDisciplinar = varPk_MotivoDisciplinar
				
				item.Codigo = varCodigo
				
				item.Descricao = varDescricao
				
				item.Fk_Escola = varFk_Escola
				
				item.CreatedOn = varCreatedOn
				
				item.CreatedBy = varCreatedBy
				
				item.ModifiedOn = varModifiedOn
				
				item.ModifiedBy = varModifiedBy
				
				item.DeletedOn = varDeletedOn
				
				item.DeletedBy = varDeletedBy
				
			' Clearing IsNew makes Save update the row keyed by Pk_MotivoDisciplinar instead of
			' inserting a new one.
			item.IsNew = false
			If HttpContext.Current IsNot Nothing Then
				item.Save(HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
	
#End Region
	
		#Region "Columns Properties"
		
	
		Public Shared ReadOnly Property Pk_MotivoDisciplinarColumn() As TableSchema.TableColumn
			Get
				' Index 0 relies on PK_MotivoDisciplinar being the first column added in
				' GetTableSchema.
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodigoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property
		
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property
		
		Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
			Get
				' Index 9 is DeletedBy, the last of the ten columns added in GetTableSchema.
				Return Schema.Columns(9)
			End Get
		End Property
		
		#End Region	
		
End Class
End Namespace
