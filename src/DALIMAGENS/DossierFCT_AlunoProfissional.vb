' Maps one row of the dbo.DossierFCT_AlunoProfissional table to an object through SubSonic's
' ActiveRecord. It pairs that record with a controller that exposes fetch, insert, update and
' delete for data-source binding. The table schema is built once, on demand, by GetTableSchema and
' registered with the SubSonicProviderImagens provider. Every constructor, the Schema property and
' CreateQuery pass through that step, so queries can resolve the table. Typed properties read and
' write values by the column-name strings in Columns, while the typed column accessors read the
' schema by position. Insert and Update on both classes fill a fresh instance and call Save with
' the current web user's name or, outside a web request, the thread principal's name.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization

Namespace DALIMAGENS
''' <summary>
''' This is an ActiveRecord class which wraps the DossierFCT_AlunoProfissional table.
''' </summary>
<Serializable()> _
Public Class DossierFCT_AlunoProfissional
    Inherits ActiveRecord(Of DossierFCT_AlunoProfissional)
    
    #Region ".ctors and Default Settings"
     
    
    ''' <summary>
    ''' Creates an unsaved record. It makes sure the schema exists, applies SetDefaults, then marks
    ''' the instance new so that a later Save inserts a row.
    ''' </summary>
    Public Sub New()
        Me.SetSQLProps()
        Me.InitSetDefaults()
        MarkNew()
    End Sub
    
    ''' <summary>
    ''' Unlike the parameterless constructor, this skips SetDefaults. When useDatabaseDefaults is
    ''' True it applies ForceDefaults instead, and when False no defaults are applied before the
    ''' instance is marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        Me.SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub
    
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Applies the usual defaults, then loads the row whose primary key equals keyID through
    ''' LoadByKey.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        Me.SetSQLProps()
        Me.InitSetDefaults()
        LoadByKey(keyID)
    End Sub
    
    ''' <summary>
    ''' Applies defaults, then loads the record matching columnName = columnValue through
    ''' LoadByParam. columnName is a table column name such as those held in Columns, not a property
    ''' name.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        Me.SetSQLProps()
        Me.InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub
    
    ''' <summary>
    ''' Shared entry point used by every constructor and by Schema. It only delegates to
    ''' GetTableSchema, which does nothing once the schema has been initialized, so repeated calls
    ''' are cheap.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    
#End Region
    
#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema on first access, so shared callers such as CreateQuery and the typed
    ''' column accessors work even before any instance has been constructed.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            If BaseSchema Is Nothing Then
                SetSQLProps
            End If
            Return BaseSchema
        End Get
    End Property
    
    ''' <summary>
    ''' Runs its body once, guarded by IsSchemaInitialized. The order in which columns are added
    ''' here fixes the positions 0 to 10 that the typed column accessors read, so inserting or
    ''' reordering a column here shifts every later accessor.
    ''' </summary>
    Private Shared Sub GetTableSchema()           
        If Not IsSchemaInitialized Then        
            'Schema declaration
            Dim schema As TableSchema.Table = new TableSchema.Table("DossierFCT_AlunoProfissional", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
            ' The column collection must exist before any TableColumn is added below.
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns
            
            Dim colvarPkDossierFCTAlunoProfissional As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkDossierFCTAlunoProfissional.ColumnName = "PK_DossierFCTAlunoProfissional"
            colvarPkDossierFCTAlunoProfissional.DataType = DbType.Int32
            colvarPkDossierFCTAlunoProfissional.MaxLength = 0
            ' AutoIncrement together with IsPrimaryKey marks an identity key whose value the
            ' database supplies on insert, which is why Insert never sets it.
            colvarPkDossierFCTAlunoProfissional.AutoIncrement = True
            colvarPkDossierFCTAlunoProfissional.IsNullable = False
            colvarPkDossierFCTAlunoProfissional.IsPrimaryKey = True
            colvarPkDossierFCTAlunoProfissional.IsForeignKey = False
            colvarPkDossierFCTAlunoProfissional.IsReadOnly = False
            
                        
            schema.Columns.Add(colvarPkDossierFCTAlunoProfissional)
            
            ' Nullable integer declared without IsForeignKey. The property pair
            ' Fk_MatriculaAlunoFCT_Unused and Fk_MatriculaAlunoFCT_UnusedHasValue exposes its null
            ' state.
            Dim colvarFkMatriculaAlunoFCT_Unused As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkMatriculaAlunoFCT_Unused.ColumnName = "FK_MatriculaAlunoFCT_Unused"
            colvarFkMatriculaAlunoFCT_Unused.DataType = DbType.Int32
            colvarFkMatriculaAlunoFCT_Unused.MaxLength = 0
            colvarFkMatriculaAlunoFCT_Unused.AutoIncrement = False
            colvarFkMatriculaAlunoFCT_Unused.IsNullable = True
            colvarFkMatriculaAlunoFCT_Unused.IsPrimaryKey = False
            colvarFkMatriculaAlunoFCT_Unused.IsForeignKey = False
            colvarFkMatriculaAlunoFCT_Unused.IsReadOnly = False
            
                        
            schema.Columns.Add(colvarFkMatriculaAlunoFCT_Unused)
            
            ' Nullable date; a null here surfaces through the Data property as 1 January 1900.
            Dim colvarData As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarData.ColumnName = "Data"
            colvarData.DataType = DbType.DateTime
            colvarData.MaxLength = 0
            colvarData.AutoIncrement = False
            colvarData.IsNullable = True
            colvarData.IsPrimaryKey = False
            colvarData.IsForeignKey = False
            colvarData.IsReadOnly = False
            
                        
            schema.Columns.Add(colvarData)
            
            Dim colvarAssunto As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAssunto.ColumnName = "Assunto"
            ' AnsiString maps to a non-Unicode character type, and 255 is the declared maximum
            ' length used for Assunto.
            colvarAssunto.DataType = DbType.AnsiString
            colvarAssunto.MaxLength = 255
            colvarAssunto.AutoIncrement = False
            colvarAssunto.IsNullable = True
            colvarAssunto.IsPrimaryKey = False
            colvarAssunto.IsForeignKey = False
            colvarAssunto.IsReadOnly = False
            
                        
            schema.Columns.Add(colvarAssunto)
            
            Dim colvarNomeFicheiro As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNomeFicheiro.ColumnName = "NomeFicheiro"
            colvarNomeFicheiro.DataType = DbType.AnsiString
            colvarNomeFicheiro.MaxLength = 255
            colvarNomeFicheiro.AutoIncrement = False
            colvarNomeFicheiro.IsNullable = True
            colvarNomeFicheiro.IsPrimaryKey = False
            colvarNomeFicheiro.IsForeignKey = False
            colvarNomeFicheiro.IsReadOnly = False
            
                        
            schema.Columns.Add(colvarNomeFicheiro)
            
            Dim colvarFicheiroAnexo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFicheiroAnexo.ColumnName = "FicheiroAnexo"
            colvarFicheiroAnexo.DataType = DbType.Binary
            ' 2147483647 is Integer.MaxValue, so the attachment column declares no practical size
            ' limit.
            colvarFicheiroAnexo.MaxLength = 2147483647
            colvarFicheiroAnexo.AutoIncrement = False
            colvarFicheiroAnexo.IsNullable = True
            colvarFicheiroAnexo.IsPrimaryKey = False
            colvarFicheiroAnexo.IsForeignKey = False
            colvarFicheiroAnexo.IsReadOnly = False
            
                        
            schema.Columns.Add(colvarFicheiroAnexo)
            
            ' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy are declared as ordinary nullable
            ' columns, in the order that maps them to positions 6 to 9.
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            
                        
            schema.Columns.Add(colvarCreatedOn)
            
            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            
                        
            schema.Columns.Add(colvarCreatedBy)
            
            Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            
                        
            schema.Columns.Add(colvarModifiedOn)
            
            Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            
                        
            schema.Columns.Add(colvarModifiedBy)
            
            ' Last column added, so it takes position 10. Like FK_MatriculaAlunoFCT_Unused, it is
            ' a nullable integer without IsForeignKey.
            Dim colvarFkMatriculaAlunoFCTEstagio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkMatriculaAlunoFCTEstagio.ColumnName = "FK_MatriculaAlunoFCTEstagio"
            colvarFkMatriculaAlunoFCTEstagio.DataType = DbType.Int32
            colvarFkMatriculaAlunoFCTEstagio.MaxLength = 0
            colvarFkMatriculaAlunoFCTEstagio.AutoIncrement = False
            colvarFkMatriculaAlunoFCTEstagio.IsNullable = True
            colvarFkMatriculaAlunoFCTEstagio.IsPrimaryKey = False
            colvarFkMatriculaAlunoFCTEstagio.IsForeignKey = False
            colvarFkMatriculaAlunoFCTEstagio.IsReadOnly = False
            
                        
            schema.Columns.Add(colvarFkMatriculaAlunoFCTEstagio)
            
            ' Assigning BaseSchema is what lets Schema return a value. Registering the same object
            ' with the provider under the table name lets Query objects built for this table find
            ' it.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProviderImagens").AddSchema("DossierFCT_AlunoProfissional",schema)
        End If
    End Sub
    
    ''' <summary>
    ''' Returns an unfiltered Query over this table; callers add constraints before executing it,
    ''' for example through the controller's FetchByQuery.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
    
#End Region
    
#Region "Props"
  
    ''' <summary>
    ''' Primary key value; the Update methods set it to select which row Save changes.
    ''' </summary>
    <XmlAttribute("Pk_DossierFCTAlunoProfissional")> 
    Public Property Pk_DossierFCTAlunoProfissional As Integer 
   	  Get
   	  		Return GetColumnValue(Of Integer)(Columns.Pk_DossierFCTAlunoProfissional)
   	  End Get
      Set(ByVal value As Integer)
   		  SetColumnValue(Columns.Pk_DossierFCTAlunoProfissional, value)
   	  End Set
   End Property
  
    ''' <summary>
    ''' The nullable column is surfaced as a plain Integer, so a null reads back as 0, because
    ''' Return Nothing in an Integer property yields the type's default. Use
    ''' Fk_MatriculaAlunoFCT_UnusedHasValue to tell a null from a stored 0.
    ''' </summary>
    <XmlAttribute("Fk_MatriculaAlunoFCT_Unused")> 
    Public Property Fk_MatriculaAlunoFCT_Unused As Integer 
   	  Get
   	  		If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCT_Unused) Is Nothing Then
					Return Nothing
				Else
					' Reached only after the nullable read shows a value, so reading as a plain
					' Integer cannot meet a null.
					Return GetColumnValue(Of Integer)(Columns.Fk_MatriculaAlunoFCT_Unused)
				End If
   	  End Get
      Set(ByVal value As Integer)
   		  SetColumnValue(Columns.Fk_MatriculaAlunoFCT_Unused, value)
   	  End Set
   End Property
   
   ''' <summary>
   ''' Excluded from XML serialization. It reports whether the column is non-null. On set, False
   ''' clears the column to null, while True seeds it with 0 only when it is currently null. For
   ''' example, setting True on a column holding 5 leaves 5.
   ''' </summary>
   <XmlIgnore()>
   Public Property Fk_MatriculaAlunoFCT_UnusedHasValue As Boolean
   		Get
   		    If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCT_Unused) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set (ByVal value As Boolean)
				Dim currentValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCT_Unused)
                If Not value Then
                    SetColumnValue(Columns.Fk_MatriculaAlunoFCT_Unused, Nothing)
                Else If value And currentValue Is Nothing Then
                    SetColumnValue(Columns.Fk_MatriculaAlunoFCT_Unused, 0)
                End If
   		End Set
   End Property
  
    ''' <summary>
    ''' A null date reads as 1 January 1900 rather than failing. For example, a new record with no
    ''' Data returns 1900-01-01 while DataHasValue is False.
    ''' </summary>
    <XmlAttribute("Data")> 
    Public Property Data As DateTime 
   	  Get
   	  		If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.Data) Is Nothing Then
					Return New DateTime(1900,1,1)
				Else
					Return GetColumnValue(Of DateTime)(Columns.Data)
				End If
   	  End Get
      Set(ByVal value As DateTime)
   		  SetColumnValue(Columns.Data, value)
   	  End Set
   End Property
   
   ''' <summary>
   ''' Setting True on a null Data stores 1 January 1900, the same value the getter already reports
   ''' for null. Data therefore reads the same before and after, but DataHasValue becomes True.
   ''' </summary>
   <XmlIgnore()>
   Public Property DataHasValue As Boolean
   		Get
   		    If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.Data) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set (ByVal value As Boolean)
				Dim currentValue = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.Data)
                If Not value Then
                    SetColumnValue(Columns.Data, Nothing)
                Else If value And currentValue Is Nothing Then
                    SetColumnValue(Columns.Data, New DateTime(1900,1,1))
                End If
   		End Set
   End Property
  
    ''' <summary>
    ''' Strings pass straight through; a null column returns Nothing, and the 255 limit declared in
    ''' the schema is not checked here.
    ''' </summary>
    <XmlAttribute("Assunto")> 
    Public Property Assunto As String 
   	  Get
   	  		Return GetColumnValue(Of String)(Columns.Assunto)
   	  End Get
      Set(ByVal value As String)
   		  SetColumnValue(Columns.Assunto, value)
   	  End Set
   End Property
  
    <XmlAttribute("NomeFicheiro")> 
    Public Property NomeFicheiro As String 
   	  Get
   	  		Return GetColumnValue(Of String)(Columns.NomeFicheiro)
   	  End Get
      Set(ByVal value As String)
   		  SetColumnValue(Columns.NomeFicheiro, value)
   	  End Set
   End Property
  
    ''' <summary>
    ''' Attachment content as a byte array; Nothing corresponds to a null column.
    ''' </summary>
    <XmlAttribute("FicheiroAnexo")> 
    Public Property FicheiroAnexo As Byte() 
   	  Get
   	  		Return GetColumnValue(Of Byte())(Columns.FicheiroAnexo)
   	  End Get
      Set(ByVal value As Byte())
   		  SetColumnValue(Columns.FicheiroAnexo, value)
   	  End Set
   End Property
  
    <XmlAttribute("CreatedOn")> 
    Public Property CreatedOn As DateTime 
   	  Get
   	  		If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
					Return New DateTime(1900,1,1)
				Else
					Return GetColumnValue(Of DateTime)(Columns.CreatedOn)
				End If
   	  End Get
      Set(ByVal value As DateTime)
   		  SetColumnValue(Columns.CreatedOn, value)
   	  End Set
   End Property
   
   ''' <summary>
   ''' Same rules as DataHasValue, applied to CreatedOn.
   ''' </summary>
   <XmlIgnore()>
   Public Property CreatedOnHasValue As Boolean
   		Get
   		    If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set (ByVal value As Boolean)
				Dim currentValue = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                Else If value And currentValue Is Nothing Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900,1,1))
                End If
   		End Set
   End Property
  
    <XmlAttribute("CreatedBy")> 
    Public Property CreatedBy As String 
   	  Get
   	  		Return GetColumnValue(Of String)(Columns.CreatedBy)
   	  End Get
      Set(ByVal value As String)
   		  SetColumnValue(Columns.CreatedBy, value)
   	  End Set
   End Property
  
    ''' <summary>
    ''' Null reads as 1 January 1900, as for Data and CreatedOn.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> 
    Public Property ModifiedOn As DateTime 
   	  Get
   	  		If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
					Return New DateTime(1900,1,1)
				Else
					Return GetColumnValue(Of DateTime)(Columns.ModifiedOn)
				End If
   	  End Get
      Set(ByVal value As DateTime)
   		  SetColumnValue(Columns.ModifiedOn, value)
   	  End Set
   End Property
   
   ''' <summary>
   ''' Same rules as DataHasValue, applied to ModifiedOn.
   ''' </summary>
   <XmlIgnore()>
   Public Property ModifiedOnHasValue As Boolean
   		Get
   		    If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set (ByVal value As Boolean)
				Dim currentValue = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                Else If value And currentValue Is Nothing Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900,1,1))
                End If
   		End Set
   End Property
  
    <XmlAttribute("ModifiedBy")> 
    Public Property ModifiedBy As String 
   	  Get
   	  		Return GetColumnValue(Of String)(Columns.ModifiedBy)
   	  End Get
      Set(ByVal value As String)
   		  SetColumnValue(Columns.ModifiedBy, value)
   	  End Set
   End Property
  
    ''' <summary>
    ''' Like Fk_MatriculaAlunoFCT_Unused, a null reads as 0, so check
    ''' Fk_MatriculaAlunoFCTEstagioHasValue before treating 0 as a stored link.
    ''' </summary>
    <XmlAttribute("Fk_MatriculaAlunoFCTEstagio")> 
    Public Property Fk_MatriculaAlunoFCTEstagio As Integer 
   	  Get
   	  		If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCTEstagio) Is Nothing Then
					Return Nothing
				Else
					Return GetColumnValue(Of Integer)(Columns.Fk_MatriculaAlunoFCTEstagio)
				End If
   	  End Get
      Set(ByVal value As Integer)
   		  SetColumnValue(Columns.Fk_MatriculaAlunoFCTEstagio, value)
   	  End Set
   End Property
   
   ''' <summary>
   ''' False clears the column to null. True seeds 0 only when the column is null and otherwise
   ''' keeps the stored number.
   ''' </summary>
   <XmlIgnore()>
   Public Property Fk_MatriculaAlunoFCTEstagioHasValue As Boolean
   		Get
   		    If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCTEstagio) Is Nothing Then
					Return False
				Else
					Return True
				End If
			End Get
			Set (ByVal value As Boolean)
				Dim currentValue = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_MatriculaAlunoFCTEstagio)
                If Not value Then
                    SetColumnValue(Columns.Fk_MatriculaAlunoFCTEstagio, Nothing)
                Else If value And currentValue Is Nothing Then
                    SetColumnValue(Columns.Fk_MatriculaAlunoFCTEstagio, 0)
                End If
   		End Set
   End Property
   
#End Region


#Region "Typed Columns"

    
    ''' <summary>
    ''' Index 0 matches the first column added in GetTableSchema. Each accessor below uses the next
    ''' index in that order, up to 10 for FK_MatriculaAlunoFCTEstagio.
    ''' </summary>
    Public Shared ReadOnly Property Pk_DossierFCTAlunoProfissionalColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    
    
    
    Public Shared ReadOnly Property Fk_MatriculaAlunoFCT_UnusedColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    
    
    
    Public Shared ReadOnly Property DataColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    
    
    
    Public Shared ReadOnly Property AssuntoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    
    
    
    Public Shared ReadOnly Property NomeFicheiroColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
    
    
    
    Public Shared ReadOnly Property FicheiroAnexoColumn() As TableSchema.TableColumn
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
    
    
    
    Public Shared ReadOnly Property Fk_MatriculaAlunoFCTEstagioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property
    
    
#End Region


#Region "Columns, Structs"

	''' <summary>
	''' Column-name strings passed to GetColumnValue and SetColumnValue by the typed properties.
	''' Each matches a ColumnName set in GetTableSchema, including the upper-case PK_ and FK_
	''' prefixes that differ from the property names.
	''' </summary>
	Structure Columns
	    Dim x as Integer
		
        Public Shared Pk_DossierFCTAlunoProfissional As String = "PK_DossierFCTAlunoProfissional"
        Public Shared Fk_MatriculaAlunoFCT_Unused As String = "FK_MatriculaAlunoFCT_Unused"
        Public Shared Data As String = "Data"
        Public Shared Assunto As String = "Assunto"
        Public Shared NomeFicheiro As String = "NomeFicheiro"
        Public Shared FicheiroAnexo As String = "FicheiroAnexo"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared Fk_MatriculaAlunoFCTEstagio As String = "FK_MatriculaAlunoFCTEstagio"
        

		
	End Structure
	#End Region
	
	
#Region "Shared Summary Methods "

	''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_MatriculaAlunoFCT_Unused As Integer,varData As DateTime,varAssunto As String,varNomeFicheiro As String,varFicheiroAnexo As Byte(),varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varFk_MatriculaAlunoFCTEstagio As Integer)
	    ' Starts from a new record so that Save performs an insert. The key is left unset because
	    ' the database generates it.
	    Dim item As New DossierFCT_AlunoProfissional()
	    
        ' Every parameter is non-nullable, so both integer links and all three dates are always
        ' written with a value on this path. A 0 link is stored as 0, not null.
        item.Fk_MatriculaAlunoFCT_Unused = varFk_MatriculaAlunoFCT_Unused
        
        item.Data = varData
        
        item.Assunto = varAssunto
        
        item.NomeFicheiro = varNomeFicheiro
        
        item.FicheiroAnexo = varFicheiroAnexo
        
        item.CreatedOn = varCreatedOn
        
        item.CreatedBy = varCreatedBy
        
        item.ModifiedOn = varModifiedOn
        
        item.ModifiedBy = varModifiedBy
        
        item.Fk_MatriculaAlunoFCTEstagio = varFk_MatriculaAlunoFCTEstagio
    
        ' Save receives a user name: the web request's user when an HTTP context exists, otherwise
        ' the identity of the current thread principal.
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
           item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_DossierFCTAlunoProfissional As Integer,varFk_MatriculaAlunoFCT_Unused As Integer,varData As DateTime,varAssunto As String,varNomeFicheiro As String,varFicheiroAnexo As Byte(),varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varFk_MatriculaAlunoFCTEstagio As Integer)
	    ' The record is built in memory rather than loaded, so every column value comes from the
	    ' arguments.
	    Dim item As New DossierFCT_AlunoProfissional()
	    
	    ' The primary key selects the row that Save will change.
	    item.Pk_DossierFCTAlunoProfissional = varPk_DossierFCTAlunoProfissional
	    	
	    item.Fk_MatriculaAlunoFCT_Unused = varFk_MatriculaAlunoFCT_Unused
	    
	    item.Data = varData
	    
	    item.Assunto = varAssunto
	    
	    item.NomeFicheiro = varNomeFicheiro
	    
	    item.FicheiroAnexo = varFicheiroAnexo
	    
	    item.CreatedOn = varCreatedOn
	    
	    item.CreatedBy = varCreatedBy
	    
	    item.ModifiedOn = varModifiedOn
	    
	    item.ModifiedBy = varModifiedBy
	    
	    item.Fk_MatriculaAlunoFCTEstagio = varFk_MatriculaAlunoFCTEstagio
	    ' The constructor marked the item new; clearing IsNew makes Save update the row with this
	    ' key instead of inserting. All values set above, including CreatedOn and CreatedBy, are
	    ' written.
	    item.IsNew = False
	
        If Not System.Web.HttpContext.Current Is Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
           item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
	
#End Region
End Class
End Namespace

Namespace DALIMAGENS
''' <summary>
''' Controller class for the DossierFCT_AlunoProfissional class.
''' </summary>
<DataObject()> _
Public Class DossierFCT_AlunoProfissionalController
        
    ''' <summary>
    ''' Constructing this record in New runs SetSQLProps, so the table schema is built and
    ''' registered before FetchAll or FetchByID run.
    ''' </summary>
    Private thisSchemaLoad As DossierFCT_AlunoProfissional
    ''' <summary>
    ''' Holds the cached user name; String.Empty means it has not yet been resolved.
    ''' </summary>
    Private strUserName As String

    Public Sub New()
        Me.thisSchemaLoad = New DossierFCT_AlunoProfissional()
		Me.strUserName = String.Empty
    End Sub
    
    ''' <summary>
    ''' Resolves the name on first use, from the HTTP context when present or else the thread
    ''' principal, and caches it. If the resolved name is itself empty, the lookup repeats on every
    ''' call.
    ''' </summary>
    Protected ReadOnly Property UserName() As String
        Get
            If strUserName.Length = 0 Then 
                If System.Web.HttpContext.Current IsNot Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
                Return strUserName
            Else
                Return strUserName
            End If
        End Get
    End Property
	
    ''' <summary>
    ''' Loads every row of the table with no filter; LoadAndCloseReader closes the reader once the
    ''' rows are read.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As DossierFCT_AlunoProfissionalCollection
        Dim coll as New DossierFCT_AlunoProfissionalCollection()
        Dim qry As New Query(DossierFCT_AlunoProfissional.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    
    ''' <summary>
    ''' Filters on the primary-key column name and returns a collection, which is empty when no row
    ''' has that key.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(Pk_DossierFCTAlunoProfissional As Object) As DossierFCT_AlunoProfissionalCollection
        Dim coll As DossierFCT_AlunoProfissionalCollection =  (New DossierFCT_AlunoProfissionalCollection()).Where("PK_DossierFCTAlunoProfissional", Pk_DossierFCTAlunoProfissional).Load()
        Return coll
    End Function

    ''' <summary>
    ''' Runs a caller-built Query, such as one from DossierFCT_AlunoProfissional.CreateQuery, and
    ''' reads its rows as DossierFCT_AlunoProfissional records, so the query is expected to target
    ''' this table.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As DossierFCT_AlunoProfissionalCollection
        Dim coll as New DossierFCT_AlunoProfissionalCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
	
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(Pk_DossierFCTAlunoProfissional As Object) As Boolean
        ' Returns True only when the shared Delete reports exactly one affected row; a key that
        ' matches nothing gives 0 and so False.
        Return (DossierFCT_AlunoProfissional.Delete(Pk_DossierFCTAlunoProfissional) = 1)
    End Function
	
	<DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(Pk_DossierFCTAlunoProfissional As Object) As Boolean
        ' Same single-row test, through Destroy; this method is registered as the non-default
        ' delete method for data-source binding.
        Return (DossierFCT_AlunoProfissional.Destroy(Pk_DossierFCTAlunoProfissional) = 1)
    End Function

    
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_MatriculaAlunoFCT_Unused As Integer,Data As DateTime,Assunto As String,NomeFicheiro As String,FicheiroAnexo As Byte(),CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String,Fk_MatriculaAlunoFCTEstagio As Integer)

	 ' Same steps as the shared Insert, except that the user name comes from the cached UserName
	 ' property.
	 Dim item As New DossierFCT_AlunoProfissional()
	 
	    item.Fk_MatriculaAlunoFCT_Unused = Fk_MatriculaAlunoFCT_Unused
    
	    item.Data = Data
    
	    item.Assunto = Assunto
    
	    item.NomeFicheiro = NomeFicheiro
    
	    item.FicheiroAnexo = FicheiroAnexo
    
	    item.CreatedOn = CreatedOn
    
	    item.CreatedBy = CreatedBy
    
	    item.ModifiedOn = ModifiedOn
    
	    item.ModifiedBy = ModifiedBy
    
	    item.Fk_MatriculaAlunoFCTEstagio = Fk_MatriculaAlunoFCTEstagio
    
	    item.Save(UserName)
    End Sub
    
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_DossierFCTAlunoProfissional As Integer,Fk_MatriculaAlunoFCT_Unused As Integer,Data As DateTime,Assunto As String,NomeFicheiro As String,FicheiroAnexo As Byte(),CreatedOn As DateTime,CreatedBy As String,ModifiedOn As DateTime,ModifiedBy As String,Fk_MatriculaAlunoFCTEstagio As Integer)
	 Dim item As New DossierFCT_AlunoProfissional()
	 
        ' MarkOld and IsLoaded together make Save treat the instance as an existing, loaded row.
        ' It then updates the row keyed by Pk_DossierFCTAlunoProfissional rather than inserting a
        ' new one.
        item.MarkOld()
        item.IsLoaded = True
	    
	    item.Pk_DossierFCTAlunoProfissional = Pk_DossierFCTAlunoProfissional
    	    
	    item.Fk_MatriculaAlunoFCT_Unused = Fk_MatriculaAlunoFCT_Unused
	    
	    item.Data = Data
	    
	    item.Assunto = Assunto
	    
	    item.NomeFicheiro = NomeFicheiro
	    
	    item.FicheiroAnexo = FicheiroAnexo
	    
	    item.CreatedOn = CreatedOn
	    
	    item.CreatedBy = CreatedBy
	    
	    item.ModifiedOn = ModifiedOn
	    
	    item.ModifiedBy = ModifiedBy
	    
	    item.Fk_MatriculaAlunoFCTEstagio = Fk_MatriculaAlunoFCTEstagio
	    item.Save(UserName)
    End Sub
   
End Class
End Namespace
