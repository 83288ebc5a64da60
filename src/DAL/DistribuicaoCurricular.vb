' Maps rows of the C_DistribuicaoCurricular table onto a SubSonic ActiveRecord and supplies a
' matching collection type. The record's schema has ten columns, including foreign keys to
' C_MatrizCurricular and D_Escola. It is built once, cached in BaseSchema and registered with the
' SubSonicProvider before any load or save. Nullable integer and DateTime columns are exposed
' twice: a plain property substitutes a fixed value for null, and a companion HasValue property
' reads or changes the null state. Navigation members fetch the related school, curriculum matrix
' and OfertaCurricular rows on every call. The collection's Filter narrows an already loaded list
' in memory using its where criteria.
Imports BriteRix.DAL
Imports System
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Strongly-typed collection for the DistribuicaoCurricular class.
''' </summary>
<Serializable()> _
Public Class DistribuicaoCurricularCollection
    Inherits ActiveList(Of DistribuicaoCurricular, DistribuicaoCurricularCollection)
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    ''' <returns>DistribuicaoCurricularCollection</returns>
    Public Function Filter() As DistribuicaoCurricularCollection
        ' The loop runs backward from the last item so that removing an item does not shift the
        ' items still to be visited. The collection is changed in place and is also returned.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As DistribuicaoCurricular = Me(i)
            ' Only criteria whose Comparison is Equals have any effect. An item is removed as soon
            ' as its property value differs from one criterion's ParameterValue, so the surviving
            ' items equal every Equals criterion. For example, with a criterion Ano = 2 and items
            ' whose Ano is 1, 2 and 3, only the item with Ano 2 remains.
            For Each where As Where In Me.wheres
                Dim isMatch As Boolean = False
                ' The criterion's ColumnName is looked up as a property name on the record,
                ' ignoring case, so it must name a declared property.
                Dim pi As System.Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If pi.CanRead Then
                    Dim val As Object = pi.GetValue(item, Nothing)
                    Select Case where.Comparison
                        Case SubSonic.Comparison.Equals
                            ' Boxed Equals compares types as well as values. An Integer property
                            ' therefore never equals a Long or String criterion holding the same
                            ' number, and such an item is removed.
                            If Not val.Equals(where.ParameterValue) Then
                                isMatch = True
                            End If
                    End Select
                End If
                ' Exit For stops checking further criteria once the item has been removed, so it
                ' is never removed twice.
                If isMatch Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        Return Me
    End Function

End Class

''' <summary>
''' This is an ActiveRecord class which wraps the C_DistribuicaoCurricular table.
''' </summary>
<Serializable()> _
Public Class DistribuicaoCurricular
    Inherits ActiveRecord(Of DistribuicaoCurricular)
    
    #Region ".ctors and Default Settings"
    
    ''' <summary>
    ''' Creates an unsaved record. The schema comes first because SetDefaults and MarkNew operate on
    ''' its columns.
    ''' </summary>
    Public Sub New()
      SetSQLProps()
      InitSetDefaults()
      MarkNew()
    End Sub
    
    ''' <summary>
    ''' With useDatabaseDefaults False no defaults are applied. With True, ForceDefaults is used
    ''' instead of SetDefaults.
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
    ''' Builds the schema, sets defaults, then loads the row whose PK_DistribuicaoCurricular equals
    ''' keyID.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
      SetSQLProps()
      InitSetDefaults()
      LoadByKey(keyID)
    End Sub
    
     ''' <summary>
     ''' Loads by any single column, for example Columns.Ano with the value 2.
     ''' </summary>
     Public Sub New(ByVal columnName As String, ByVal columnValue as Object)
      SetSQLProps()
      InitSetDefaults()
      LoadByParam(columnName, columnValue)
    End Sub
    
    #End Region
    
    #Region "Schema and Query Accessor"
    
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    
    ''' <summary>
    ''' Builds the schema on first use so that static members such as CreateQuery work without an
    ''' instance.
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
        ' The guard ensures the schema is built only once. The ten columns are added in a fixed
        ' order (key, FK_MatrizCurricular, Ano, Ordem, CargaHorariaMaxima, FK_Escola, CreatedOn,
        ' CreatedBy, ModifiedOn, ModifiedBy), and the accessors with indices 0 to 9 near the end
        ' of the class depend on that order.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As TableSchema.Table = New TableSchema.Table("C_DistribuicaoCurricular", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schemaTable.Columns = New TableSchema.TableColumnCollection
            
            schemaTable.SchemaName = "dbo"
            'columns
            
            Dim colvarPkDistribuicaoCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarPkDistribuicaoCurricular.ColumnName = "PK_DistribuicaoCurricular"
            colvarPkDistribuicaoCurricular.DataType = DbType.Int32
            colvarPkDistribuicaoCurricular.MaxLength = 0
            colvarPkDistribuicaoCurricular.AutoIncrement = True
            colvarPkDistribuicaoCurricular.IsNullable = False
            colvarPkDistribuicaoCurricular.IsPrimaryKey = True
            colvarPkDistribuicaoCurricular.IsForeignKey = False
            colvarPkDistribuicaoCurricular.IsReadOnly = False
            schemaTable.Columns.Add(colvarPkDistribuicaoCurricular)
            
            Dim colvarFkMatrizCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkMatrizCurricular.ColumnName = "FK_MatrizCurricular"
            colvarFkMatrizCurricular.DataType = DbType.Int32
            colvarFkMatrizCurricular.MaxLength = 0
            colvarFkMatrizCurricular.AutoIncrement = false
            colvarFkMatrizCurricular.IsNullable = False
            colvarFkMatrizCurricular.IsPrimaryKey = False
            ' This column is flagged as a foreign key to C_MatrizCurricular. The MatrizCurricular
            ' property below follows the link by fetching with Fk_MatrizCurricular.
            colvarFkMatrizCurricular.IsForeignKey = True
            colvarFkMatrizCurricular.IsReadOnly = False
                colvarFkMatrizCurricular.ForeignKeyTableName = "C_MatrizCurricular"
            schemaTable.Columns.Add(colvarFkMatrizCurricular)
            
            Dim colvarAno As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarAno.ColumnName = "Ano"
            colvarAno.DataType = DbType.Int32
            colvarAno.MaxLength = 0
            colvarAno.AutoIncrement = false
            colvarAno.IsNullable = False
            colvarAno.IsPrimaryKey = False
            colvarAno.IsForeignKey = False
            colvarAno.IsReadOnly = False
            schemaTable.Columns.Add(colvarAno)
            
            Dim colvarOrdem As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarOrdem.ColumnName = "Ordem"
            colvarOrdem.DataType = DbType.Int32
            colvarOrdem.MaxLength = 0
            colvarOrdem.AutoIncrement = false
            ' Ordem is nullable, which is why its property substitutes 0 for null and has an
            ' OrdemHasValue companion.
            colvarOrdem.IsNullable = True
            colvarOrdem.IsPrimaryKey = False
            colvarOrdem.IsForeignKey = False
            colvarOrdem.IsReadOnly = False
            schemaTable.Columns.Add(colvarOrdem)
            
            Dim colvarCargaHorariaMaxima As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCargaHorariaMaxima.ColumnName = "CargaHorariaMaxima"
            colvarCargaHorariaMaxima.DataType = DbType.Int32
            colvarCargaHorariaMaxima.MaxLength = 0
            colvarCargaHorariaMaxima.AutoIncrement = false
            colvarCargaHorariaMaxima.IsNullable = True
            colvarCargaHorariaMaxima.IsPrimaryKey = False
            colvarCargaHorariaMaxima.IsForeignKey = False
            colvarCargaHorariaMaxima.IsReadOnly = False
            schemaTable.Columns.Add(colvarCargaHorariaMaxima)
            
            Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarFkEscola.ColumnName = "FK_Escola"
            colvarFkEscola.DataType = DbType.Int32
            colvarFkEscola.MaxLength = 0
            colvarFkEscola.AutoIncrement = false
            colvarFkEscola.IsNullable = True
            colvarFkEscola.IsPrimaryKey = False
            ' FK_Escola is a nullable foreign key to D_Escola. When it is null, the Escola
            ' property fetches with key 0, because Fk_Escola reads null as 0.
            colvarFkEscola.IsForeignKey = True
            colvarFkEscola.IsReadOnly = False
                colvarFkEscola.ForeignKeyTableName = "D_Escola"
            schemaTable.Columns.Add(colvarFkEscola)
            
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = false
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
                ' Records getdate() as the column's database default. Insert and Update still
                ' assign CreatedOn from their arguments.
                colvarCreatedOn.DefaultSetting = "(getdate())"
            schemaTable.Columns.Add(colvarCreatedOn)
            
            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = false
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarCreatedBy)
            
            Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = false
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
                colvarModifiedOn.DefaultSetting = "(getdate())"
            schemaTable.Columns.Add(colvarModifiedOn)
            
            Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schemaTable)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = false
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schemaTable.Columns.Add(colvarModifiedBy)
            
            ' BaseSchema is the cached schema that the Schema property returns.
            BaseSchema = schemaTable
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("C_DistribuicaoCurricular", schemaTable)
        End If
    End Sub
    
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
    
    #End Region
    
    #Region "Props"
    
    <XmlAttribute("Pk_DistribuicaoCurricular")> _
    Public Property Pk_DistribuicaoCurricular As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_DistribuicaoCurricular)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_DistribuicaoCurricular, value)
        End Set
    End Property
    
    <XmlAttribute("Fk_MatrizCurricular")> _
    Public Property Fk_MatrizCurricular As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Fk_MatrizCurricular)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_MatrizCurricular, value)
        End Set
    End Property
    
    <XmlAttribute("Ano")> _
    Public Property Ano As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Ano)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Ano, value)
        End Set
    End Property
    
    ''' <summary>
    ''' A null Ordem reads as 0, so a 0 here can mean either null or a stored 0. Only OrdemHasValue
    ''' tells them apart.
    ''' </summary>
    <XmlAttribute("Ordem")> _
    Public Property Ordem As Integer
        Get
            Dim tempValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
            If Not tempValue.HasValue Then
                Return 0
            Else
                Return tempValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Ordem, value)
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps this flag out of the serialized attributes. The getter reports whether Ordem
    ''' is non-null. In the setter, False clears the column to null, True on a null column stores 0,
    ''' and True on a column that already has a value leaves it unchanged. For example, starting
    ''' from null, setting True gives Ordem 0 with HasValue True, and setting False again returns
    ''' the column to null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property OrdemHasValue As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim myval As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Ordem)
            If Not value Then
                SetColumnValue(Columns.Ordem, Nothing)
            Else
                ' Inside this branch value is already True, so the test only checks that the
                ' column is currently null before storing 0.
                If value And Not myval.HasValue Then
                    SetColumnValue(Columns.Ordem, 0)
                End If
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Follows the same null-to-0 rule as Ordem, with CargaHorariaMaximaHasValue as its companion.
    ''' </summary>
    <XmlAttribute("CargaHorariaMaxima")> _
    Public Property CargaHorariaMaxima As Integer
        Get
            Dim tempValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CargaHorariaMaxima)
            If Not tempValue.HasValue Then
                Return 0
            Else
                Return tempValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.CargaHorariaMaxima, value)
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same setter rules as OrdemHasValue: False stores null, and True stores 0 only when
    ''' the column is null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CargaHorariaMaximaHasValue As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.CargaHorariaMaxima).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim myval As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CargaHorariaMaxima)
            If Not value Then
                SetColumnValue(Columns.CargaHorariaMaxima, Nothing)
            Else
                If value And Not myval.HasValue Then
                    SetColumnValue(Columns.CargaHorariaMaxima, 0)
                End If
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' A null FK_Escola reads as 0, and that 0 is what the Escola property then passes to
    ''' FetchByID.
    ''' </summary>
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola As Integer
        Get
            Dim tempValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not tempValue.HasValue Then
                Return 0
            Else
                Return tempValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property
    
    ''' <summary>
    ''' Setting this flag False is the only way through these properties to store a null school
    ''' reference.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim myval As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            Else
                If value And Not myval.HasValue Then
                    SetColumnValue(Columns.Fk_Escola, 0)
                End If
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' A null CreatedOn reads as a fixed early date rather than Nothing, because the property type
    ''' is a non-nullable DateTime.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn As DateTime
        Get
            Dim returnValue As DateTime
            Dim tempValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not tempValue.HasValue Then
                returnValue = New DateTime(1900, 1, 1)
            Else
                returnValue = tempValue.Value
            End If
            Return returnValue
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    
    ''' <summary>
    ''' Setting this flag True on a null column stores the same fixed early date that the getter
    ''' substitutes for null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim myval As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            Else
                If value And Not myval.HasValue Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' No placeholder is substituted here, unlike the Integer and DateTime properties.
    ''' </summary>
    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property
    
    ''' <summary>
    ''' Follows the same null handling as CreatedOn, substituting the same fixed early date.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn As DateTime
        Get
            Dim returnValue As DateTime
            Dim tempValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not tempValue.HasValue Then
                returnValue = New DateTime(1900, 1, 1)
            Else
                returnValue = tempValue.Value
            End If
            Return returnValue
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    
    ''' <summary>
    ''' Uses the same setter rules as CreatedOnHasValue.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim myval As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            Else
                If value And Not myval.HasValue Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                End If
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
    
    #Region "PrimaryKey Methods"
        
    ''' <summary>
    ''' Runs a new database query on every call, loading the OfertaCurricular rows whose
    ''' Fk_DistribuicaoCurricular equals this record's key.
    ''' </summary>
    Public Function OfertaCurricularRecords() As OfertaCurricularCollection
        Return New OfertaCurricularCollection().Where(OfertaCurricular.Columns.Fk_DistribuicaoCurricular, Pk_DistribuicaoCurricular).Load()
    End Function
        ''' <summary>
        ''' The getter fetches the school from the database on every read. The setter copies only
        ''' the school's key into FK_Escola, and the Escola object itself is not saved.
        ''' </summary>
        Public Property Escola As Escola
        Get
            Return Escola.FetchByID(Me.Fk_Escola)
        End Get
        Set(ByVal value As Escola)
            SetColumnValue("FK_Escola", value.Pk_Escola)
        End Set
    End Property

        ''' <summary>
        ''' Fetches by Fk_MatrizCurricular on every read. The setter stores only the matrix's key.
        ''' </summary>
        Public Property MatrizCurricular As MatrizCurricular
        Get
            Return MatrizCurricular.FetchByID(Me.Fk_MatrizCurricular)
        End Get
        Set(ByVal value As MatrizCurricular)
            SetColumnValue("FK_MatrizCurricular", value.Pk_MatrizCurricular)
        End Set
    End Property


    #End Region
    
    #Region "ObjectDataSource support"
    
    
    '''<summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(varFk_MatrizCurricular As Integer,varAno As Integer,varOrdem As Integer,varCargaHorariaMaxima As Integer,varFk_Escola As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String)
        ' Each nullable column is assigned through its plain Integer or DateTime setter, so none
        ' is stored as null. For example, a varOrdem of 0 is saved as 0, not as null.
        Dim item As New DistribuicaoCurricular()
        
        item.Fk_MatrizCurricular = varFk_MatrizCurricular
        
        item.Ano = varAno
        
        item.Ordem = varOrdem
        
        item.CargaHorariaMaxima = varCargaHorariaMaxima
        
        item.Fk_Escola = varFk_Escola
        
        item.CreatedOn = varCreatedOn
        
        item.CreatedBy = varCreatedBy
        
        item.ModifiedOn = varModifiedOn
        
        item.ModifiedBy = varModifiedBy
        
    
        ' The user name comes from the web request when one exists, and otherwise from the current
        ' thread's principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
    '''<summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(varPk_DistribuicaoCurricular As Integer,varFk_MatrizCurricular As Integer,varAno As Integer,varOrdem As Integer,varCargaHorariaMaxima As Integer,varFk_Escola As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String)
        ' The record is built from the arguments alone, so the caller must pass all ten values,
        ' creation columns included, and none of the nullable columns can be set to null through
        ' this method.
        Dim item As New DistribuicaoCurricular()
        
            item.Pk_DistribuicaoCurricular = varPk_DistribuicaoCurricular
        
            item.Fk_MatrizCurricular = varFk_MatrizCurricular
        
            item.Ano = varAno
        
            item.Ordem = varOrdem
        
            item.CargaHorariaMaxima = varCargaHorariaMaxima
        
            item.Fk_Escola = varFk_Escola
        
            item.CreatedOn = varCreatedOn
        
            item.CreatedBy = varCreatedBy
        
            item.ModifiedOn = varModifiedOn
        
            item.ModifiedBy = varModifiedBy
        
        ' Marking the item as not new makes Save write to the existing row with key
        ' varPk_DistribuicaoCurricular instead of inserting a new one.
        item.IsNew = False
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub
    
    #End Region
    
    
    #Region "Columns Struct"
    ''' <summary>
    ''' Indices 0 to 9 match the order in which GetTableSchema adds the columns.
    ''' </summary>
    Public Shared ReadOnly Property Pk_DistribuicaoCurricularColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_MatrizCurricularColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    
    Public Shared ReadOnly Property AnoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    
    Public Shared ReadOnly Property OrdemColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    
    Public Shared ReadOnly Property CargaHorariaMaximaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
    
    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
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
    
    Public Sub SetPKValues()

    End Sub
    
    ''' <summary>
    ''' Saves only this record. Related OfertaCurricular, Escola and MatrizCurricular rows are not
    ''' saved here.
    ''' </summary>
    Public Sub DeepSave()

        Save()

    End Sub
    
    ''' <summary>
    ''' Holds the database column names used by the properties and by the OfertaCurricularRecords
    ''' query.
    ''' </summary>
    Public Structure Columns
        
        Public x As Integer
 
        Public Shared Pk_DistribuicaoCurricular As String = "PK_DistribuicaoCurricular"
        Public Shared Fk_MatrizCurricular As String = "FK_MatrizCurricular"
        Public Shared Ano As String = "Ano"
        Public Shared Ordem As String = "Ordem"
        Public Shared CargaHorariaMaxima As String = "CargaHorariaMaxima"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"

    End Structure
    
    #End Region
    
End Class
End Namespace
