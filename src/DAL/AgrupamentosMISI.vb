' Maps the D_AgrupamentosMISI table onto a SubSonic ActiveRecord entity and provides a typed list
' of those entities. The list's Filter removes, in place, the items that fail the equality
' conditions held in the inherited wheres. The entity builds and registers its three-column schema
' once. It exposes the nullable Cod_Agrupamento through an Integer property plus a HasValue flag.
' Shared Insert and Update methods save the entity under the current user name.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic

Namespace DAL

	''' <summary>
	''' Strongly-typed collection for the AgrupamentosMISI class.
	''' </summary>
	<Serializable()> _
	Public Class AgrupamentosMISICollection
		Inherits ActiveList(Of AgrupamentosMISI, AgrupamentosMISICollection)
		Public Sub New()

		End Sub
        
        ''' <summary>
        ''' Removes items from this same list and returns Me, not a copy. Only Equals conditions can
        ''' remove an item; conditions with any other comparison are ignored. Example: with the
        ''' single condition Cod_Agrupamento Equals 5, items holding 5 stay and an item holding 7 is
        ''' removed.
        ''' </summary>
        Public Function Filter() As AgrupamentosMISICollection
            ' Walking backward lets Remove drop the current item without shifting the indexes
            ' still to be visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As AgrupamentosMISI = Me(i)
                
                For Each Where As Where In wheres
                    Dim remove As Boolean = False
                    ' Where.ColumnName is looked up as a property name, so it must match a public
                    ' property of the item, ignoring case.
                    Dim p As PropertyInfo = item.GetType().GetProperty(Where.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                    
                    If p.CanRead Then
                        Dim val As Object = p.GetValue(item, Nothing)
                        Select Case Where.Comparison
                            Case SubSonic.Comparison.Equals
                                ' Object.Equals accepts a null property value, but it compares the
                                ' boxed types too. An Integer property holding 5 does not equal a
                                ' Long parameter of 5.
                                If (Not Object.Equals(val, Where.ParameterValue)) Then
                                    remove = True
                                End If
                            Case Else
                        End Select
                    End If
                    
                    ' One failed condition is enough; Exit For skips the remaining conditions for
                    ' the item just removed.
                    If remove Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function
        
    End Class

	''' <summary>
	''' This is an ActiveRecord class which wraps the D_AgrupamentosMISI table.
	''' </summary>
	<Serializable()> _
	Public Class AgrupamentosMISI
		Inherits ActiveRecord(Of AgrupamentosMISI)
		#Region ".ctors and Default Settings"
		''' <summary>
		''' Schema first, then defaults, then the record is marked new, so a later Save inserts it.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' Skips InitSetDefaults and applies database defaults only when useDatabaseDefaults is
		''' True.
		''' </summary>
		Public Sub New(useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults Then
				ForceDefaults()
			End If
			MarkNew()
		End Sub
        
        Private Sub InitSetDefaults()
SetDefaults()
        End Sub
        
        Public Sub New(keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
				
		Public Sub New(columnName As String, columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		#End Region
		
		#Region "Schema and Query Accessor"
		Public Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				If BaseSchema Is Nothing Then
					SetSQLProps()
				End If
				Return BaseSchema
			End Get
		End Property
		
		Private Shared Sub GetTableSchema()			
			' The guard keeps the schema from being built and registered more than once.
			If Not IsSchemaInitialized Then			
				'Schema declaration
				Dim schema As New TableSchema.Table("D_AgrupamentosMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns
				
				Dim colvarPk_AgrupamentoMISI As New TableSchema.TableColumn(schema)
				' Add order fixes the indexes used by the typed column accessors: 0 for the key, 1
				' for Cod_Agrupamento, 2 for Nome_Agrupamento.
				colvarPk_AgrupamentoMISI.ColumnName = "PK_AgrupamentoMISI"
				colvarPk_AgrupamentoMISI.DataType = DbType.Int32
				colvarPk_AgrupamentoMISI.MaxLength = 0
				colvarPk_AgrupamentoMISI.AutoIncrement = True
				colvarPk_AgrupamentoMISI.IsNullable = False
				colvarPk_AgrupamentoMISI.IsPrimaryKey = True
				colvarPk_AgrupamentoMISI.IsForeignKey = False
				colvarPk_AgrupamentoMISI.IsReadOnly = False
				
				schema.Columns.Add(colvarPk_AgrupamentoMISI)
				
				Dim colvarCod_Agrupamento As New TableSchema.TableColumn(schema)
				colvarCod_Agrupamento.ColumnName = "Cod_Agrupamento"
				colvarCod_Agrupamento.DataType = DbType.Int32
				colvarCod_Agrupamento.MaxLength = 0
				colvarCod_Agrupamento.AutoIncrement = False
				colvarCod_Agrupamento.IsNullable = True
				colvarCod_Agrupamento.IsPrimaryKey = False
				colvarCod_Agrupamento.IsForeignKey = False
				colvarCod_Agrupamento.IsReadOnly = False
				
				schema.Columns.Add(colvarCod_Agrupamento)
				
				Dim colvarNome_Agrupamento As New TableSchema.TableColumn(schema)
				colvarNome_Agrupamento.ColumnName = "Nome_Agrupamento"
				colvarNome_Agrupamento.DataType = DbType.AnsiString
				colvarNome_Agrupamento.MaxLength = 255
				colvarNome_Agrupamento.AutoIncrement = False
				colvarNome_Agrupamento.IsNullable = True
				colvarNome_Agrupamento.IsPrimaryKey = False
				colvarNome_Agrupamento.IsForeignKey = False
				colvarNome_Agrupamento.IsReadOnly = False
				
				schema.Columns.Add(colvarNome_Agrupamento)
				
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("D_AgrupamentosMISI",schema)
			End If
		End Sub
		
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		#End Region
		
		#Region "Props"
		  
		<XmlAttribute("Pk_AgrupamentoMISI")> _
		Public Property Pk_AgrupamentoMISI As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_AgrupamentoMISI)
			End Get
			Set 
				SetColumnValue(Columns.Pk_AgrupamentoMISI, value)
			End Set
		End Property
		  
		<XmlAttribute("Cod_Agrupamento")> _
		Public Property Cod_Agrupamento As Integer
			Get
				' A null Cod_Agrupamento reads as 0; Cod_AgrupamentoHasValue tells a real 0 apart
				' from null.
				Dim tmpGet As Integer? = GetColumnValue(Of Integer?)(Columns.Cod_Agrupamento)
				If Not tmpGet.HasValue Then
					Return 0
				Else
					Return tmpGet.Value
				End If
			End Get
			Set 
				SetColumnValue(Columns.Cod_Agrupamento, value)
			End Set
		End Property
		  
		<XmlIgnore()> _
		Public Property Cod_AgrupamentoHasValue As Boolean
			Get
				Return Not GetColumnValue(Of Integer?)(Columns.Cod_Agrupamento) Is Nothing
			End Get
			Set(value As Boolean)
				' False stores null. True fills a null column with 0 and leaves an existing value
				' untouched.
				Dim obj As Integer? = GetColumnValue(Of Integer?)(Columns.Cod_Agrupamento)
				If Not value Then
					SetColumnValue(Columns.Cod_Agrupamento, Nothing)
				ElseIf value And Not obj.HasValue Then
					SetColumnValue(Columns.Cod_Agrupamento, 0)
				End If
			End Set
		End Property
		  
		<XmlAttribute("Nome_Agrupamento")> _
		Public Property Nome_Agrupamento As String
			Get
				Return GetColumnValue(Of String)(Columns.Nome_Agrupamento)
			End Get
			Set 
				SetColumnValue(Columns.Nome_Agrupamento, value)
			End Set
		End Property
		#End Region
        

		#Region "ObjectDataSource support"
		
		''' <summary>
		''' Cod_Agrupamento is always written as a value, so this path cannot store null. The key is
		''' left for the database to generate.
		''' </summary>
		Public Shared Sub Insert(varCod_Agrupamento As Integer, varNome_Agrupamento As String)
			Dim item As New AgrupamentosMISI()
			item.Cod_Agrupamento = varCod_Agrupamento
			item.Nome_Agrupamento = varNome_Agrupamento
			' Uses the web request's user name under ASP.NET, otherwise the current thread
			' principal's name.
			If Not System.Web.HttpContext.Current Is Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		Public Shared Sub Update(varPk_AgrupamentoMISI As Integer, varCod_Agrupamento As Integer, varNome_Agrupamento As String)
			Dim item As New AgrupamentosMISI()
			item.Pk_AgrupamentoMISI = varPk_AgrupamentoMISI
			item.Cod_Agrupamento = varCod_Agrupamento
			item.Nome_Agrupamento = varNome_Agrupamento
			' Without this, Save would insert a new row instead of updating the row with this key.
			' All columns are overwritten with the passed values.
			item.IsNew = False
			If Not System.Web.HttpContext.Current Is Nothing Then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
		End Sub
		
		#End Region
		
		#Region "Typed Columns"
		
		Public Shared ReadOnly Property Pk_AgrupamentoMISIColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Cod_AgrupamentoColumn() As TableSchema.TableColumn
			Get
				' Index 1 matches Cod_Agrupamento, the second column added in GetTableSchema.
				Return Schema.Columns(1)
			End Get
		End Property
		
		Public Shared ReadOnly Property Nome_AgrupamentoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property
		
		#End Region
		
		#Region "Columns Struct"
        'BELOW HERE IS CANNED - NOTHING TO ADJUST

		Public Structure Columns
			''' <summary>
			''' Supplies the instance member a Visual Basic structure requires. The shared strings
			''' below are database column names, with PK_ capitalized as in the table.
			''' </summary>
			Dim x As Integer
			Public Shared Pk_AgrupamentoMISI As String = "PK_AgrupamentoMISI"
			Public Shared Cod_Agrupamento As String = "Cod_Agrupamento"
			Public Shared Nome_Agrupamento As String = "Nome_Agrupamento"
		End Structure
		#End Region
	End Class
End Namespace
