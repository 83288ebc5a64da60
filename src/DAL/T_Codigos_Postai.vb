' Maps the T_CODIGOS_POSTAIS table in the dbo schema to a SubSonic ActiveRecord type,
' T_Codigos_Postai, and a list type, T_Codigos_PostaiCollection. Every constructor and the Schema
' property first run SetSQLProps, which builds the column schema once and registers it with the
' SubSonicProvider. The ordinal column accessors and the typed properties depend on that schema
' and on the Columns name structure. The shared Insert and Update methods fill a fresh record from
' their arguments and save it under the current web user's name, or the thread user's name outside
' a request.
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
	''' Strongly-typed collection for the T_Codigos_Postai class.
	''' </summary>
	<Serializable()> _
	Public Class T_Codigos_PostaiCollection
        Inherits ActiveList(Of T_Codigos_Postai, T_Codigos_PostaiCollection)
		Public Sub New()
		End Sub
	  
       ''' <summary>
       ''' Removes from this list, in place, every item that fails one of its where clauses, then
       ''' returns the same instance. Each clause's ColumnName is looked up as a public instance
       ''' property ignoring case, so the column name "ID" finds the Id property; the name must
       ''' resolve to such a property. Only Comparison.Equals can remove an item, and a clause with
       ''' any other comparison keeps it.
       ''' </summary>
       Public Overloads Function Filter() As T_Codigos_PostaiCollection
            ' Walks from the last index down so that removing the current item never shifts an
            ' item that has not been visited yet.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As T_Codigos_Postai = Me(i)
                For Each [where] As SubSonic.Where In Me.wheres
                    Dim remove As Boolean = False
                    Dim p As System.Reflection.PropertyInfo = item.[GetType]().GetProperty([where].ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If p.CanRead Then
                        ' Nullable columns are read through their typed properties, so a null
                        ' IDCodigoPostal_Dordazo yields 0 here and a clause of Equals 0 keeps that
                        ' row.
                        Dim v As Object = p.GetValue(item, Nothing)
                        Select Case [where].Comparison
                            Case SubSonic.Comparison.Equals
                                ' Object.Equals also compares types: a clause value of 5 held as a
                                ' Long does not equal an Id of 5 held as an Integer, so that row
                                ' is removed.
                                If Not Object.Equals(v, [where].ParameterValue) Then
                                    remove = True
                                End If
                                Exit Select
                        End Select
                    End If
                    If remove Then
                        Me.Remove(item)
                        ' Skips the item's remaining clauses once it is gone, so each item is
                        ' removed at most once.
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function
    End Class

	''' <summary>
	''' This is an ActiveRecord class which wraps the T_CODIGOS_POSTAIS table.
	''' </summary>
	<Serializable()> _
	Public Class T_Codigos_Postai
        Inherits ActiveRecord(Of T_Codigos_Postai)
#Region " .ctors and Default Settings "

		''' <summary>
		''' Builds a new, unsaved record: the schema comes first, then SetDefaults, and MarkNew
		''' last, so a later Save inserts a row.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' With True the defaults come from ForceDefaults. With False no defaults are applied at
		''' all, unlike the parameterless constructor, which always calls SetDefaults.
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
		''' Defaults are set before LoadByKey so that the loaded row's values, matched on the
		''' primary key ID, are the ones left in the record.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		 
		''' <summary>
		''' Works like the key constructor but loads by columnName equal to columnValue; columnName
		''' should be one of the Columns names, such as Columns.Codigo.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Each constructor calls this before touching any column, because value access and loading
		''' both need the schema that GetTableSchema builds.
		''' </summary>
		Protected Shared Sub SetSQLProps()
		   GetTableSchema()
		End Sub

#End Region

#Region " Schema and Query Accessors "
		''' <summary>
		''' Builds the schema lazily if no constructor has run yet, so shared callers such as
		''' CreateQuery and the typed column accessors work without an instance.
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
		''' The body runs only while IsSchemaInitialized is false, so the repeated calls made by
		''' every constructor do nothing after the first build.
		''' </summary>
		Private Shared Sub GetTableSchema() 
			If Not IsSchemaInitialized Then
			'Schema declaration
			Dim schema as TableSchema.Table = New TableSchema.Table("T_CODIGOS_POSTAIS", TableType.Table, DataService.GetInstance("SubSonicProvider"))
			schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
			'columns
			
			Dim colvarId As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			' Auto-increment primary key, which is why Insert never sets Id while Update must.
			colvarId.ColumnName = "ID"
			colvarId.DataType = DbType.Int32
			colvarId.MaxLength = 0
			colvarId.AutoIncrement = true
			colvarId.IsNullable = false
			colvarId.IsPrimaryKey = true
			colvarId.IsForeignKey = false
			colvarId.IsReadOnly = false
			
			' Columns are added in this order and the typed accessors read them back by position,
			' from 0 for ID through 5 for Antigos; reordering these blocks changes what each
			' accessor returns.
			schema.Columns.Add(colvarId)
			
			Dim colvarIDCodigoPostal_Dordazo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarIDCodigoPostal_Dordazo.ColumnName = "IDCodigoPostal_Dordazo"
			colvarIDCodigoPostal_Dordazo.DataType = DbType.Int32
			colvarIDCodigoPostal_Dordazo.MaxLength = 0
			colvarIDCodigoPostal_Dordazo.AutoIncrement = false
			colvarIDCodigoPostal_Dordazo.IsNullable = true
			colvarIDCodigoPostal_Dordazo.IsPrimaryKey = false
			colvarIDCodigoPostal_Dordazo.IsForeignKey = false
			colvarIDCodigoPostal_Dordazo.IsReadOnly = false
			
			schema.Columns.Add(colvarIDCodigoPostal_Dordazo)
			
			Dim colvarCodigo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarCodigo.ColumnName = "Codigo"
			colvarCodigo.DataType = DbType.AnsiString
			colvarCodigo.MaxLength = 50
			colvarCodigo.AutoIncrement = false
			colvarCodigo.IsNullable = true
			colvarCodigo.IsPrimaryKey = false
			colvarCodigo.IsForeignKey = false
			colvarCodigo.IsReadOnly = false
			
			schema.Columns.Add(colvarCodigo)
			
			Dim colvarCP3 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarCP3.ColumnName = "CP3"
			colvarCP3.DataType = DbType.AnsiString
			colvarCP3.MaxLength = 50
			colvarCP3.AutoIncrement = false
			colvarCP3.IsNullable = true
			colvarCP3.IsPrimaryKey = false
			colvarCP3.IsForeignKey = false
			colvarCP3.IsReadOnly = false
			
			schema.Columns.Add(colvarCP3)
			
			Dim colvarLocalidade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarLocalidade.ColumnName = "Localidade"
			colvarLocalidade.DataType = DbType.AnsiString
			colvarLocalidade.MaxLength = 255
			colvarLocalidade.AutoIncrement = false
			colvarLocalidade.IsNullable = true
			colvarLocalidade.IsPrimaryKey = false
			colvarLocalidade.IsForeignKey = false
			colvarLocalidade.IsReadOnly = false
			
			schema.Columns.Add(colvarLocalidade)
			
			Dim colvarAntigos As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
			colvarAntigos.ColumnName = "Antigos"
			' Nullable bit column; the Antigos property reads a null here as False.
			colvarAntigos.DataType = DbType.Boolean
			colvarAntigos.MaxLength = 0
			colvarAntigos.AutoIncrement = false
			colvarAntigos.IsNullable = true
			colvarAntigos.IsPrimaryKey = false
			colvarAntigos.IsForeignKey = false
			colvarAntigos.IsReadOnly = false
			
			schema.Columns.Add(colvarAntigos)
			
				' Stored as the shared BaseSchema, which the Schema property hands to all
				' instances and shared accessors.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("T_CODIGOS_POSTAIS",schema)
			End If
		End Sub
		
		''' <summary>
		''' Starts a SubSonic Query over this table; reading Schema builds the schema first if
		''' needed.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		
#End Region
		
#Region " Props "
		  
		<XmlAttribute("Id")> _
		Public Property Id() As Integer
			Get
				' Id is non-nullable, so it is read as a plain Integer with no null handling.
				Return GetColumnValue(Of Integer)(Columns.Id)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Id, Value)
			End Set
		End Property
		  
		<XmlAttribute("IDCodigoPostal_Dordazo")> _
		Public Property IDCodigoPostal_Dordazo() As Integer
			Get
				' A null value reads as 0. IDCodigoPostal_DordazoHasValue tells 0 and null apart.
				Dim currentValue As Integer? = GetColumnValue(Of Integer?)(Columns.IDCodigoPostal_Dordazo)
				If Not currentValue.HasValue Then
					Return 0
				Else
					Return currentValue.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.IDCodigoPostal_Dordazo, Value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property IDCodigoPostal_DordazoHasValue() As Boolean
			Get
				Return GetColumnValue(Of Integer?)("IDCodigoPostal_Dordazo").HasValue
			End Get
			Set(ByVal value As Boolean)
				' Reads the null state before changing anything, so that setting True can keep an
				' existing value.
				Dim shouldSet As Boolean = Not GetColumnValue(Of Integer?)("IDCodigoPostal_Dordazo").HasValue
				' False clears the column to null. True on a null column stores 0, while True on a
				' column holding 7 leaves 7 in place.
				If Not value Then
					SetColumnValue("IDCodigoPostal_Dordazo", Nothing)
				ElseIf value And shouldSet Then
					SetColumnValue("IDCodigoPostal_Dordazo", CType(0, Int32))
				End If
			End Set
		End Property
		  
		<XmlAttribute("Codigo")> _
		Public Property Codigo() As String
			Get
				Return GetColumnValue(Of String)(Columns.Codigo)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Codigo, Value)
			End Set
		End Property
		  
		<XmlAttribute("CP3")> _
		Public Property CP3() As String
			Get
				Return GetColumnValue(Of String)(Columns.CP3)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.CP3, Value)
			End Set
		End Property
		  
		<XmlAttribute("Localidade")> _
		Public Property Localidade() As String
			Get
				Return GetColumnValue(Of String)(Columns.Localidade)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Localidade, Value)
			End Set
		End Property
		  
		<XmlAttribute("Antigos")> _
		Public Property Antigos() As Boolean
			Get
				' A null Antigos reads as False; AntigosHasValue tells null and False apart.
				Dim currentValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.Antigos)
				If Not currentValue.HasValue Then
					Return False
				Else
					Return currentValue.Value
				End If
			End Get
			Set(ByVal value As Boolean)
				SetColumnValue(Columns.Antigos, Value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property AntigosHasValue() As Boolean
			Get
				Return GetColumnValue(Of Boolean?)("Antigos").HasValue
			End Get
			Set(ByVal value As Boolean)
				' False stores null. True stores False only when the column is null, so an
				' existing True is kept.
				Dim shouldSet As Boolean = Not GetColumnValue(Of Boolean?)("Antigos").HasValue
				If Not value Then
					SetColumnValue("Antigos", Nothing)
				ElseIf value And shouldSet Then
					SetColumnValue("Antigos", False)
				End If
			End Set
		End Property
		
#End Region
	
		
		
#Region " Typed Columns "
		
				
		 Public Shared ReadOnly Property IdColumn() As TableSchema.TableColumn
            Get
                ' Position 0 matches the first column added in GetTableSchema, and every accessor
                ' below depends on that same order.
                Return Schema.Columns(0)
            End Get
        End Property
        
        Public Shared ReadOnly Property IDCodigoPostal_DordazoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodigoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property
        
        Public Shared ReadOnly Property CP3Column() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property
        
        Public Shared ReadOnly Property LocalidadeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property
        
        Public Shared ReadOnly Property AntigosColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property
        
		
#End Region

#Region " ColumnNames "
		
		''' <summary>
		''' Holds the exact database column names used by the properties, and available to callers
		''' of LoadByParam and the column-name constructor.
		''' </summary>
		Public Structure Columns		   
			''' <summary>
			''' Visual Basic requires a structure to declare at least one non-shared member, so this
			''' instance field must stay.
			''' </summary>
			Dim x As Integer
			Public Shared Id As String = "ID"
			Public Shared IDCodigoPostal_Dordazo As String = "IDCodigoPostal_Dordazo"
			Public Shared Codigo As String = "Codigo"
			Public Shared CP3 As String = "CP3"
			Public Shared Localidade As String = "Localidade"
			Public Shared Antigos As String = "Antigos"
		End Structure
		
#End Region

		''' <summary>
		''' Inserts a record, can be used with the Object Data Source
		''' </summary>
		''' <param name="varIDCodigoPostal_Dordazo"></param>
		''' <param name="varCodigo"></param>
		''' <param name="varCP3"></param>
		''' <param name="varLocalidade"></param>
		''' <param name="varAntigos"></param>
		Public Shared Sub Insert(ByVal varIDCodigoPostal_Dordazo As Integer,ByVal varCodigo As String,ByVal varCP3 As String,ByVal varLocalidade As String,ByVal varAntigos As Boolean)
			' The parameterless constructor marks the record new, so Save inserts it. Id is not
			' assigned because the column is auto-increment.
			Dim item As New T_Codigos_Postai()
		
			' Every other column is assigned, so an inserted row never has a null
			' IDCodigoPostal_Dordazo or Antigos: passing 0 or False stores exactly that.
			item.IDCodigoPostal_Dordazo = varIDCodigoPostal_Dordazo
			
			item.Codigo = varCodigo
			
			item.CP3 = varCP3
			
			item.Localidade = varLocalidade
			
			item.Antigos = varAntigos
			
		    ' Inside a web request the save is recorded under the request user's name; otherwise
		    ' it uses the current thread principal's name.
		    If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
		End Sub
		
		''' <summary>
		''' Updates a record, can be used with the Object Data Source
		''' </summary>
		''' <param name="varId"></param>
		''' <param name="varIDCodigoPostal_Dordazo"></param>
		''' <param name="varCodigo"></param>
		''' <param name="varCP3"></param>
		''' <param name="varLocalidade"></param>
		''' <param name="varAntigos"></param>
		Public Shared Sub Update(ByVal varId As Integer,ByVal varIDCodigoPostal_Dordazo As Integer,ByVal varCodigo As String,ByVal varCP3 As String,ByVal varLocalidade As String,ByVal varAntigos As Boolean)
			' Nothing is read from the database first; each property takes its value from an
			' argument.
			Dim item As New T_Codigos_Postai()
			
				' Id selects the row to update, so it must be an existing key.
				item.Id = varId
			
				item.IDCodigoPostal_Dordazo = varIDCodigoPostal_Dordazo
			
				item.Codigo = varCodigo
			
				item.CP3 = varCP3
			
				item.Localidade = varLocalidade
			
				item.Antigos = varAntigos
			
			' Clears the new flag that the constructor set, so Save updates the row with this Id
			' instead of inserting one.
			item.IsNew = False
			If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
		End Sub
		
		
    End Class
End Namespace
