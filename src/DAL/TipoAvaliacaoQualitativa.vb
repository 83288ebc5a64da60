' Maps the dbo.D_TipoAvaliacaoQualitativa table (integer identity key, nullable Tipo, Descricao up
' to 50 ANSI characters, nullable FK_Escola) to a SubSonic ActiveRecord class and a matching list
' type whose Filter method trims loaded rows in memory. Every constructor, and the Schema property
' when it finds no schema, calls SetSQLProps, which builds the table schema the first time and
' registers it with the "SubSonicProvider" provider. Properties read and write values through the
' Columns name constants. The typed column accessors depend on the order in which GetTableSchema
' adds columns. Insert and Update build a fresh record and save it under the current web user or
' thread principal name.
#Region "1. using statements"

Imports System
Imports System.Collections.Generic
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Xml.Serialization
Imports System.Web
Imports System.Web.HttpContext
Imports System.Threading

#End Region


Namespace DAL
#Region "2. Namespaces"
	'<summary>
	' Strongly-typed collection for the TipoAvaliacaoQualitativa class.
	'</summary>
    <Serializable()> _
	Public Class TipoAvaliacaoQualitativaCollection
        Inherits ActiveList(Of TipoAvaliacaoQualitativa, TipoAvaliacaoQualitativaCollection)
        ''' <summary>
        ''' Removes in place every item that fails an Equals condition in wheres, then returns this
        ''' same list rather than a copy.
        ''' </summary>
        Public Function Filter() As TipoAvaliacaoQualitativaCollection
            ' Walks backwards so that removing item i does not shift the indexes of items not yet
            ' visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As TipoAvaliacaoQualitativa = Me(i)
                For Each test As SubSonic.Where In wheres

                    Dim remove As Boolean = False
                    ' Matches the column name to a public property without regard to case, so a
                    ' condition on "FK_Escola" reads the Fk_Escola property.
                    Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(test.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If prop.CanRead Then
                        Dim val As Object = prop.GetValue(item, Nothing)
                        ' Only Equals conditions can remove an item; any other comparison leaves
                        ' it in the list.
                        Select Case test.Comparison
                            Case SubSonic.Comparison.Equals
                                ' Object.Equals treats two Nothing values as equal, so a Nothing
                                ' value never throws here. For example, with the condition
                                ' Descricao = "A", an item whose Descricao is "B" is removed.
                                If Not Object.Equals(val, test.ParameterValue) Then
                                    remove = True
                                End If
                        End Select
                    End If
                    If remove Then
                        Me.Remove(item)
                        ' Once an item has been removed, its remaining conditions are skipped so
                        ' it is not removed twice.
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function
        
	End Class

	'<summary>
	' An ActiveRecord class wrapping the D_TipoAvaliacaoQualitativa table.
	'</summary>
	<Serializable()> _
	Partial Public Class TipoAvaliacaoQualitativa
		Inherits ActiveRecord(Of TipoAvaliacaoQualitativa)
#Region "2.1. .ctors and Default Settings"


	   #Region " Initialize and SetDefaults "

            Private Sub InitSetDefaults()
               SetDefaults()
            End Sub


	   #End Region

		''' <summary>
		''' A new unsaved record with code defaults applied; MarkNew makes Save insert it.
		''' </summary>
		Public Sub New()
			SetSQLProps()
            InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' Applies database defaults only when asked, and never runs SetDefaults.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			SetSQLProps()
			If useDatabaseDefaults Then ForceDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' Loads the row whose primary key equals keyID; code defaults are set first, so loaded
		''' values overwrite them.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
            InitSetDefaults()		
			LoadByKey(keyID)
		End Sub

		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
            InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
		''' <summary>
		''' Must run before any column access, since properties and queries rely on the schema being
		''' built.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
#End Region

#Region "2.2. Schema and Query Accessor  "

        ''' <summary>
        ''' Lazily builds the schema when no schema has been set yet, so shared callers such as
        ''' CreateQuery work before any record exists.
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
           ' The IsSchemaInitialized guard makes the schema get built and registered only once.
           If Not IsSchemaInitialized Then
               'Schema declaration
               Dim schema As TableSchema.Table = New TableSchema.Table("D_TipoAvaliacaoQualitativa", TableType.Table, DataService.GetInstance("SubSonicProvider"))
               schema.Columns = New TableSchema.TableColumnCollection()
               schema.SchemaName = "dbo"
               'columns
               
                Dim colvarPkTipoAvaliacaoQualitativa As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPkTipoAvaliacaoQualitativa.ColumnName = "PK_TipoAvaliacaoQualitativa"
                colvarPkTipoAvaliacaoQualitativa.DataType = DbType.Int32
                colvarPkTipoAvaliacaoQualitativa.MaxLength = 0
                ' The key is database-generated, which lets Insert leave it unset.
                colvarPkTipoAvaliacaoQualitativa.AutoIncrement = True
                colvarPkTipoAvaliacaoQualitativa.IsNullable = False
                colvarPkTipoAvaliacaoQualitativa.IsPrimaryKey = True
                colvarPkTipoAvaliacaoQualitativa.IsForeignKey = False
                colvarPkTipoAvaliacaoQualitativa.IsReadOnly = False
                
                schema.Columns.Add(colvarPkTipoAvaliacaoQualitativa)
                
                Dim colvarTipo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarTipo.ColumnName = "Tipo"
                colvarTipo.DataType = DbType.Int32
                colvarTipo.MaxLength = 0
                colvarTipo.AutoIncrement = False
                colvarTipo.IsNullable = True
                colvarTipo.IsPrimaryKey = False
                colvarTipo.IsForeignKey = False
                colvarTipo.IsReadOnly = False
                
                schema.Columns.Add(colvarTipo)
                
                Dim colvarDescricao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDescricao.ColumnName = "Descricao"
                colvarDescricao.DataType = DbType.AnsiString
                colvarDescricao.MaxLength = 50
                colvarDescricao.AutoIncrement = False
                colvarDescricao.IsNullable = True
                colvarDescricao.IsPrimaryKey = False
                colvarDescricao.IsForeignKey = False
                colvarDescricao.IsReadOnly = False
                
                schema.Columns.Add(colvarDescricao)
                
                Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkEscola.ColumnName = "FK_Escola"
                colvarFkEscola.DataType = DbType.Int32
                colvarFkEscola.MaxLength = 0
                colvarFkEscola.AutoIncrement = False
                colvarFkEscola.IsNullable = True
                colvarFkEscola.IsPrimaryKey = False
                colvarFkEscola.IsForeignKey = False
                colvarFkEscola.IsReadOnly = False
                
                schema.Columns.Add(colvarFkEscola)
                
                ' Stores the schema for Schema and registers it under the table name so the
                ' provider can resolve queries against it.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_TipoAvaliacaoQualitativa",schema)
            End If
        End Sub

        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
		
#End Region

	#Region "2.3 Props"
	  
		<XmlAttribute("Pk_TipoAvaliacaoQualitativa")> _
		Public Property Pk_TipoAvaliacaoQualitativa() As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_TipoAvaliacaoQualitativa)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_TipoAvaliacaoQualitativa, Value)
			End Set
		End Property
		  
		<XmlAttribute("Tipo")> _
		Public Property Tipo() As Integer
			Get
				' A database NULL is read back as 0, so use TipoHasValue to tell NULL from a
				' stored 0.
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Tipo)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Tipo, Value)
			End Set
		End Property
	      
		<XmlIgnore()> _
		  Public Property TipoHasValue() As Boolean
			  Get
				  If GetColumnValue(Of Nullable(Of Integer))(Columns.Tipo).HasValue Then
					Return True
				  Else
					Return False
				  End If
			  End Get
			  Set(ByVal value As Boolean)
				  ' Setting false writes NULL; setting true writes 0 only when the column is
				  ' currently NULL, so a stored value such as 5 stays 5.
				  Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Tipo)
				  If Not value Then
					  SetColumnValue(Columns.Tipo, Nothing)
				  ElseIf value And Not valueInDb.HasValue Then
					SetColumnValue(Columns.Tipo, 0)
				  End If
			  End Set
		  End Property
		  
		<XmlAttribute("Descricao")> _
		Public Property Descricao() As String
			Get
				Return GetColumnValue(Of String)(Columns.Descricao)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Descricao, Value)
			End Set
		End Property
		  
		<XmlAttribute("Fk_Escola")> _
		Public Property Fk_Escola() As Integer
			Get
				' As with Tipo, NULL becomes 0 on read; Fk_EscolaHasValue tells the two apart.
				Dim result As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_Escola, Value)
			End Set
		End Property
	      
		<XmlIgnore()> _
		  Public Property Fk_EscolaHasValue() As Boolean
			  Get
				  If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola).HasValue Then
					Return True
				  Else
					Return False
				  End If
			  End Get
			  Set(ByVal value As Boolean)
				  ' Follows the same rule as TipoHasValue: false clears the value, and true sets 0
				  ' only when nothing is stored.
				  Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
				  If Not value Then
					  SetColumnValue(Columns.Fk_Escola, Nothing)
				  ElseIf value And Not valueInDb.HasValue Then
					SetColumnValue(Columns.Fk_Escola, 0)
				  End If
			  End Set
		  End Property
		
	#End Region
	
	#Region "2.3 Arrays"
	
	#End Region
	
	#Region "2.4 .ctor from Params"

    #End Region

        #Region " Custom Insert and Update Methods "
     
        

        ''' <summary>
        ''' The key is not set here, so the database assigns it when the row is saved.
        ''' </summary>
        Public Shared Sub Insert(ByVal varTipo As Integer,varDescricao As String,varFk_Escola As Integer)
            Dim item As TipoAvaliacaoQualitativa = New TipoAvaliacaoQualitativa()

            item.Tipo = varTipo
            item.Descricao = varDescricao
            item.Fk_Escola = varFk_Escola


            ' Records the saving user as the web request user when there is an HTTP context, and
            ' otherwise as the current thread principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
        ''' <summary>
        ''' Builds a record without loading it, so every column is written from the arguments;
        ''' passing 0 for Tipo stores 0, not NULL.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_TipoAvaliacaoQualitativa As Integer,varTipo As Integer,varDescricao As String,varFk_Escola As Integer)
            Dim item As TipoAvaliacaoQualitativa = New TipoAvaliacaoQualitativa()

            item.Pk_TipoAvaliacaoQualitativa = varPk_TipoAvaliacaoQualitativa
            item.Tipo = varTipo
            item.Descricao = varDescricao
            item.Fk_Escola = varFk_Escola

            ' Marking the record as not new makes Save update the row with this key instead of
            ' inserting a new one.
            item.IsNew = False 
     

            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        #End Region
    	
	#Region "Typed Columns"
	
        ''' <summary>
        ''' Returns the column by its position in the schema, which must match the order in
        ''' GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property Pk_TipoAvaliacaoQualitativaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property
        
        Public Shared ReadOnly Property TipoColumn() As TableSchema.TableColumn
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
        
        
#End Region	

#Region "Columns Struct"
	''' <summary>
	''' Holds the database column names used by the property getters and setters.
	''' </summary>
	Public Structure Columns
		 Dim x As Integer
		 Public Shared Pk_TipoAvaliacaoQualitativa As String = "PK_TipoAvaliacaoQualitativa"
		 Public Shared Tipo As String = "Tipo"
		 Public Shared Descricao As String = "Descricao"
		 Public Shared Fk_Escola As String = "FK_Escola"
		
	End Structure
#End Region
	
    End Class
#End Region
End Namespace
