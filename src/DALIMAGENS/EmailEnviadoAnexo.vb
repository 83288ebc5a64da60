' Maps the EmailEnviadoAnexos table of the SubSonicProviderImagens data provider to an
' active-record class, and adds an in-memory filter for Ficheiro collections. The table schema is
' built in code once, stored as the shared BaseSchema and registered with the provider. Every
' constructor and the Schema property go through SetSQLProps, so the schema exists before any
' column is read, defaulted or loaded. Typed properties read and write column values by the names
' held in the Columns structure, and companion HasValue properties show which nullable columns are
' NULL. Shared Insert and Update fill a fresh record from their arguments and save it under the
' current user's name.
Option Explicit On 

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace DALIMAGENS
	''' <summary>
	''' Strongly-typed collection for the Ficheiro class.
	''' </summary>
	<Serializable()> _
	Public Class FicheiroCollection
		Inherits ActiveList(Of Ficheiro, FicheiroCollection)
		''' <summary>
		''' Removes from the collection, in place, every item whose public property named by a where
		''' clause's column (matched case-insensitively) does not equal that clause's value, then
		''' returns the same collection. Only Equals comparisons are evaluated, so a clause with any
		''' other comparison never removes an item. For example, an item whose property holds 7 is
		''' removed by a clause asking for 5, and one holding 5 is kept.
		''' </summary>
		Public Function Filter() As FicheiroCollection
			' Walks from the last index down so that removing the current item does not shift the
			' positions of items still to be visited.
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim item As Ficheiro = Me(i)
				For Each w As SubSonic.Where In wheres
					Dim removeItem As Boolean = False
					Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
					If pi.CanRead Then
						Dim val As Object = pi.GetValue(item, Nothing)
						Select Case w.Comparison
							Case SubSonic.Comparison.Equals
								' Object.Equals also compares the boxed types, so an Integer 5
								' property against a Long 5 parameter counts as unequal and the
								' item is removed; two Nothing values count as equal.
								If Not Object.Equals(val, w.ParameterValue) Then
									removeItem = True
								End If
						End Select
					End If
					If removeItem Then
						Me.Remove(item)
						' Once one clause fails, the item is already gone, so the remaining
						' clauses are skipped rather than checked against a removed item.
						Exit For
					End If
				Next
			Next
			Return Me
		End Function

	End Class

	''' <summary>
	''' This is an ActiveRecord class which wraps the EmailEnviadoAnexos table.
	''' </summary>
	<Serializable()> _
	Public Class EmailEnviadoAnexo
		Inherits ActiveRecord(Of EmailEnviadoAnexo)
  
		#Region " .ctors and Default Settings "
		
		''' <summary>
		''' Creates a new, unsaved record in a fixed order: the schema first so defaults can be
		''' applied per column, then SetDefaults, then MarkNew so that a later Save inserts.
		''' </summary>
		Public Sub New()
			SetSQLProps
			InitSetDefaults
			MarkNew
		End Sub
		
		''' <summary>
		''' Unlike the parameterless constructor, this one skips SetDefaults. It calls ForceDefaults
		''' only when useDatabaseDefaults is True; with False the columns are left unset before
		''' MarkNew.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
			SetSQLProps		
			
			If useDatabaseDefaults then
				ForceDefaults()
			End If
			
			MarkNew()
		End Sub
		
		
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub
		 
		''' <summary>
		''' Loads an existing row by its primary key value; defaults are applied first and are then
		''' overwritten by whatever the load returns.
		''' </summary>
		Public Sub New(keyID as Object)
			SetSQLProps
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		 
		''' <summary>
		''' Loads the record from the row where the named database column equals columnValue; the
		''' name is a column name such as those held in the Columns structure.
		''' </summary>
		Public Sub New(columnName as String, columnValue as Object)
			SetSQLProps
			InitSetDefaults()
			LoadByParam(columnName, columnValue)
		End Sub
		
		   
		
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		
			
		''' <summary>
		''' Lazily ensures that the schema exists, so shared callers such as CreateQuery and the
		''' typed column properties can use it without first constructing an instance.
		''' </summary>
		Public Shared ReadOnly Property Schema() as TableSchema.Table
			Get
				If BaseSchema Is Nothing Then
					SetSQLProps
				End If
				Return BaseSchema
			End Get
		End Property
				
		''' <summary>
		''' Builds the column definitions only while IsSchemaInitialized is False, so repeated calls
		''' from constructors do no work after the first. The columns are added in a fixed order
		''' that the typed column properties rely on by index.
		''' </summary>
		Private Shared Sub GetTableSchema()   
			If Not IsSchemaInitialized Then  		
				'Build the Schema for this table in code
				Dim tableSchema As New TableSchema.Table("EmailEnviadoAnexos", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
				tableSchema.Columns = new TableSchema.TableColumnCollection() 
				tableSchema.SchemaName = "dbo" 
				'columns
				
				Dim colvarPkEmailEnviadoAnexo As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
				colvarPkEmailEnviadoAnexo.ColumnName = "PK_EmailEnviadoAnexo"
				colvarPkEmailEnviadoAnexo.DataType = DbType.Int32
				colvarPkEmailEnviadoAnexo.MaxLength = 0
				' The key value is generated by the database on insert rather than supplied by the
				' record.
				colvarPkEmailEnviadoAnexo.AutoIncrement = True
				colvarPkEmailEnviadoAnexo.IsNullable = False
				colvarPkEmailEnviadoAnexo.IsPrimaryKey = True
				colvarPkEmailEnviadoAnexo.IsForeignKey = False
				colvarPkEmailEnviadoAnexo.IsReadOnly = False 			
				tableSchema.Columns.Add(colvarPkEmailEnviadoAnexo)	
				
				Dim colvarFkEmailEnviado As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
				colvarFkEmailEnviado.ColumnName = "FK_EmailEnviado"
				colvarFkEmailEnviado.DataType = DbType.Int32
				colvarFkEmailEnviado.MaxLength = 0
				colvarFkEmailEnviado.AutoIncrement = False
				colvarFkEmailEnviado.IsNullable = True
				colvarFkEmailEnviado.IsPrimaryKey = False
				' FK_EmailEnviado is declared in this schema as a plain nullable integer, not as a
				' foreign key.
				colvarFkEmailEnviado.IsForeignKey = False
				colvarFkEmailEnviado.IsReadOnly = False 			
				tableSchema.Columns.Add(colvarFkEmailEnviado)	
				
				Dim colvarNomeAnexo As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
				colvarNomeAnexo.ColumnName = "NomeAnexo"
				colvarNomeAnexo.DataType = DbType.AnsiString
				colvarNomeAnexo.MaxLength = 255
				colvarNomeAnexo.AutoIncrement = False
				colvarNomeAnexo.IsNullable = True
				colvarNomeAnexo.IsPrimaryKey = False
				colvarNomeAnexo.IsForeignKey = False
				colvarNomeAnexo.IsReadOnly = False 			
				tableSchema.Columns.Add(colvarNomeAnexo)	
				
				Dim colvarFicheiroAnexo As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
				colvarFicheiroAnexo.ColumnName = "FicheiroAnexo"
				colvarFicheiroAnexo.DataType = DbType.Binary
				' Int32.MaxValue gives the binary column no practical length limit.
				colvarFicheiroAnexo.MaxLength = 2147483647
				colvarFicheiroAnexo.AutoIncrement = False
				colvarFicheiroAnexo.IsNullable = True
				colvarFicheiroAnexo.IsPrimaryKey = False
				colvarFicheiroAnexo.IsForeignKey = False
				colvarFicheiroAnexo.IsReadOnly = False 			
				tableSchema.Columns.Add(colvarFicheiroAnexo)	
				
				Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = False
				colvarCreatedOn.IsNullable = True
				colvarCreatedOn.IsPrimaryKey = False
				colvarCreatedOn.IsForeignKey = False
				colvarCreatedOn.IsReadOnly = False 			
				tableSchema.Columns.Add(colvarCreatedOn)	
				
				Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 50
				colvarCreatedBy.AutoIncrement = False
				colvarCreatedBy.IsNullable = True
				colvarCreatedBy.IsPrimaryKey = False
				colvarCreatedBy.IsForeignKey = False
				colvarCreatedBy.IsReadOnly = False 			
				tableSchema.Columns.Add(colvarCreatedBy)	
				
				Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = False
				colvarModifiedOn.IsNullable = True
				colvarModifiedOn.IsPrimaryKey = False
				colvarModifiedOn.IsForeignKey = False
				colvarModifiedOn.IsReadOnly = False 			
				tableSchema.Columns.Add(colvarModifiedOn)	
				
				Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tableSchema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 50
				colvarModifiedBy.AutoIncrement = False
				colvarModifiedBy.IsNullable = True
				colvarModifiedBy.IsPrimaryKey = False
				colvarModifiedBy.IsForeignKey = False
				colvarModifiedBy.IsReadOnly = False 			
				tableSchema.Columns.Add(colvarModifiedBy)	
				
				' Schema checks BaseSchema, so once it is set, Schema no longer calls SetSQLProps.
				BaseSchema = tableSchema
				' add this schema to the provider
				' so we can query it later
				DataService.Providers("SubSonicProviderImagens").AddSchema("EmailEnviadoAnexos",tableSchema)
			End If
		End Sub
	
		''' <summary>
		''' Returns a Query over this table's schema, to which criteria can be added before it is
		''' executed.
		''' </summary>
		Public Shared Function CreateQuery() as Query
			Return New Query(Schema)	
		End Function
    	 	 
		#End Region
				
		#Region " Props "

		<XmlAttribute("Pk_EmailEnviadoAnexo")> _	
		Public Property Pk_EmailEnviadoAnexo as Integer	 			
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_EmailEnviadoAnexo)
			End Get
			Set(ByVal Value as Integer)
				SetColumnValue(Columns.Pk_EmailEnviadoAnexo, Value)
			End Set
		End Property

		<XmlAttribute("Fk_EmailEnviado")> _	
		Public Property Fk_EmailEnviado as Integer	 			
			Get	
				' A NULL column reads as 0, so Fk_EmailEnviadoHasValue is the only way to tell
				' NULL apart from a stored 0.
				Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EmailEnviado)
				Return If(Not colValue.HasValue, 0, colValue.Value)
			End Get
			Set(ByVal Value as Integer)
				SetColumnValue(Columns.Fk_EmailEnviado, Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property Fk_EmailEnviadoHasValue as Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EmailEnviado) Is Nothing, False, True)			
			End Get
			Set(ByVal value as Boolean)
				' Setting False writes NULL. Setting True writes 0 only when the column is
				' currently NULL and otherwise keeps the existing value. For example, with the
				' column at 12, setting True leaves 12, while setting False and then True yields
				' 0.
				Dim colValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EmailEnviado)
				if Not value
					SetColumnValue(Columns.Fk_EmailEnviado, Nothing)
				ElseIf value And _
					colValue Is Nothing Then
					SetColumnValue(Columns.Fk_EmailEnviado, CType(0,Nullable(Of Integer)))
				End If
			End Set
		End Property
					
		<XmlAttribute("NomeAnexo")> _	
		Public Property NomeAnexo as String	 			
			Get
				Return GetColumnValue(Of String)(Columns.NomeAnexo)
			End Get
			Set(ByVal Value as String)
				SetColumnValue(Columns.NomeAnexo, Value)
			End Set
		End Property

		<XmlAttribute("FicheiroAnexo")> _	
		Public Property FicheiroAnexo as Byte()	 			
			Get
				Return GetColumnValue(Of Byte())(Columns.FicheiroAnexo)
			End Get
			Set(ByVal Value as Byte())
				SetColumnValue(Columns.FicheiroAnexo, Value)
			End Set
		End Property

		<XmlAttribute("CreatedOn")> _	
		Public Property CreatedOn as Date	 			
			Get	
				Dim colValue As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
				' A NULL CreatedOn reads as 1 January 1900, which is the same placeholder the
				' HasValue setter writes, so callers must check CreatedOnHasValue to tell NULL
				' from a real date.
				Return If(Not colValue.HasValue, New Date(1900, 1, 1), colValue.Value)
			End Get
			Set(ByVal Value as Date)
				SetColumnValue(Columns.CreatedOn, Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property CreatedOnHasValue as Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn) Is Nothing, False, True)			
			End Get
			Set(ByVal value as Boolean)
				' Follows the same rule as Fk_EmailEnviadoHasValue: False stores NULL, and True
				' stores 1 January 1900 only if the column is NULL.
				Dim colValue As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.CreatedOn)
				if Not value
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf value And _
					colValue Is Nothing Then
					SetColumnValue(Columns.CreatedOn, CType(New Date(1900, 1, 1),Nullable(Of Date)))
				End If
			End Set
		End Property
					
		<XmlAttribute("CreatedBy")> _	
		Public Property CreatedBy as String	 			
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(ByVal Value as String)
				SetColumnValue(Columns.CreatedBy, Value)
			End Set
		End Property

		<XmlAttribute("ModifiedOn")> _	
		Public Property ModifiedOn as Date	 			
			Get	
				Dim colValue As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
				' As with CreatedOn, a NULL value is reported as 1 January 1900.
				Return If(Not colValue.HasValue, New Date(1900, 1, 1), colValue.Value)
			End Get
			Set(ByVal Value as Date)
				SetColumnValue(Columns.ModifiedOn, Value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property ModifiedOnHasValue as Boolean
			Get
				Return If(GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn) Is Nothing, False, True)			
			End Get
			Set(ByVal value as Boolean)
				Dim colValue As Nullable(Of Date) = GetColumnValue(Of Nullable(Of Date))(Columns.ModifiedOn)
				if Not value
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf value And _
					colValue Is Nothing Then
					SetColumnValue(Columns.ModifiedOn, CType(New Date(1900, 1, 1),Nullable(Of Date)))
				End If
			End Set
		End Property
					
		<XmlAttribute("ModifiedBy")> _	
		Public Property ModifiedBy as String	 			
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(ByVal Value as String)
				SetColumnValue(Columns.ModifiedBy, Value)
			End Set
		End Property
		
			
		#End Region

    #Region "Inserts and Updates"

    ''' <summary>
    ''' Saves a new row from the given values. Because the integer and date arguments are
    ''' non-nullable, the nullable FK_EmailEnviado, CreatedOn and ModifiedOn columns always receive
    ''' a value here and never NULL.
    ''' </summary>
    Public Shared Sub Insert(varFk_EmailEnviado As Integer, varNomeAnexo As String, varFicheiroAnexo() As Byte, varCreatedOn As Date, varCreatedBy As String, varModifiedOn As Date, varModifiedBy As String)
        Dim item As New EmailEnviadoAnexo()
        item.Fk_EmailEnviado = varFk_EmailEnviado
        item.NomeAnexo = varNomeAnexo
        item.FicheiroAnexo = varFicheiroAnexo
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy

        ' The user name passed to Save comes from the web request when one exists and otherwise
        ' from the thread's principal, so the method also runs outside ASP.NET.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
	
    ''' <summary>
    ''' Writes every column of the row with the given key from the arguments. No row is read first,
    ''' so columns that are not meant to change must be passed with their current values.
    ''' </summary>
    Public Shared Sub Update(varPk_EmailEnviadoAnexo As Integer, varFk_EmailEnviado As Integer, varNomeAnexo As String, varFicheiroAnexo() As Byte, varCreatedOn As Date, varCreatedBy As String, varModifiedOn As Date, varModifiedBy As String)
        Dim item As New EmailEnviadoAnexo()
        item.Pk_EmailEnviadoAnexo = varPk_EmailEnviadoAnexo
        item.Fk_EmailEnviado = varFk_EmailEnviado
        item.NomeAnexo = varNomeAnexo
        item.FicheiroAnexo = varFicheiroAnexo
        item.CreatedOn = varCreatedOn
        item.CreatedBy = varCreatedBy
        item.ModifiedOn = varModifiedOn
        item.ModifiedBy = varModifiedBy
        ' Marking the record as not new makes Save issue an update for the given key instead of an
        ' insert.
        item.IsNew = False

        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
	
    #End Region

    #Region " Typed Columns "

    ''' <summary>
    ''' Columns(0) is the primary key only because GetTableSchema adds it first; every index in
    ''' these properties must follow that add order.
    ''' </summary>
    Public Shared ReadOnly Property Pk_EmailEnviadoAnexoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_EmailEnviadoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property NomeAnexoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property FicheiroAnexoColumn() As TableSchema.TableColumn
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

    ''' <summary>
    ''' Index 7 is the last of the eight columns added in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    #End Region
	
	#Region " Columns Struct "
	''' <summary>
	''' Holds the database column names used by the property accessors and by callers that build
	''' queries; each string must match a ColumnName set in GetTableSchema.
	''' </summary>
	Public Structure Columns
		
		Dim x As Integer ' para apanhar no resharper que em baixo a expressao x. nao esta completa devido ao resharper verificar isto
		''' <summary>
		''' The field name uses Pk_, but the value keeps the PK_ spelling, which is what must match
		''' the schema.
		''' </summary>
		Public Shared Pk_EmailEnviadoAnexo As String = "PK_EmailEnviadoAnexo"
		Public Shared Fk_EmailEnviado As String = "FK_EmailEnviado"
		Public Shared NomeAnexo As String = "NomeAnexo"
		Public Shared FicheiroAnexo As String = "FicheiroAnexo"
		Public Shared CreatedOn As String = "CreatedOn"
		Public Shared CreatedBy As String = "CreatedBy"
		Public Shared ModifiedOn As String = "ModifiedOn"
		Public Shared ModifiedBy As String = "ModifiedBy"

	End Structure
	#End Region
	
End Class
End Namespace
