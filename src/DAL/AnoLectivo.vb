' Maps one row of the dbo.D_AnoLectivo table onto a SubSonic ActiveRecord object with typed
' properties, and adds shared helpers that insert or update a row from a full argument list. The
' table schema is built once in GetTableSchema, kept in the shared BaseSchema and registered with
' the SubSonicProvider. Every constructor, the Schema property and the typed column accessors go
' through that step before touching data. Properties read and write column values by the database
' names in the Columns structure, turning nulls into fixed defaults, while each HasValue companion
' exposes or clears the underlying null.
Option Strict On
Option Explicit On


Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization
Imports System.Data
Imports System.Data.SqlClient

Namespace DAL
''' <summary>
''' ActiveRecord class which wraps the D_AnoLectivo table.
''' </summary>
<Serializable()> _
Public Class AnoLectivo
    Inherits ActiveRecord(Of AnoLectivo)
#Region ".ctors and Default Settings"
    
    ''' <summary>
    ''' Blank record for a new row. The schema is prepared first, then SetDefaults runs through
    ''' InitSetDefaults, and last MarkNew flags the object as new so a later Save takes the insert
    ''' path, the same path the shared Insert method relies on.
    ''' </summary>
    Public Sub New()
        SetSQLProps
        InitSetDefaults
        MarkNew
    End Sub
    
     ''' <summary>
     ''' With useDatabaseDefaults True, ForceDefaults runs instead of SetDefaults. With False,
     ''' neither SetDefaults nor ForceDefaults is called, so no default step runs at all. In both
     ''' cases the schema is set up first and the record is marked new.
     ''' </summary>
     Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps
        If useDatabaseDefaults Then
            ' This is the only place in the class that calls ForceDefaults; the other constructors
            ' use SetDefaults through InitSetDefaults.
            ForceDefaults
        End If
        MarkNew
    End Sub
    
    ''' <summary>
    ''' Thin wrapper used by three constructors so each applies SetDefaults at the same point, right
    ''' after SetSQLProps has made the schema available.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults
    End Sub
    
    ''' <summary>
    ''' Loads an existing row by its primary key, the PK_AnoLectivo column. keyID is typed Object,
    ''' so a boxed Integer such as 3 is passed straight to LoadByKey. Defaults are applied before
    ''' the load and MarkNew is not called here, unlike the parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps
        InitSetDefaults
        LoadByKey(keyID)
    End Sub
    
    ''' <summary>
    ''' Loads the row whose column equals columnValue. columnName is the database spelling, which is
    ''' the value held in the Columns structure, e.g. Columns.AnoLectivoX gives "AnoLectivo", not
    ''' the property name.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps
        InitSetDefaults
        LoadByParam(columnName,columnValue)
    End Sub
    
    ''' <summary>
    ''' Protected and Shared, so the Schema getter and derived classes can force schema setup
    ''' without an instance. It only delegates to GetTableSchema, whose IsSchemaInitialized guard
    ''' keeps repeated calls from building the column list again.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
#End Region

#Region "Schema and Query Accessor"
    
	''' <summary>
	''' Lazy accessor for the table definition. When BaseSchema is still Nothing it runs the build
	''' first, so CreateQuery and the typed column properties work before any AnoLectivo object has
	''' been created.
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
    ''' Builds the column list for D_AnoLectivo only while IsSchemaInitialized is False. The order
    ''' of the Columns.Add calls fixes each column's index, and the typed column properties further
    ''' down read those columns by number, so adding or moving a block here changes what they
    ''' return.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim tblSchema As TableSchema.Table = New TableSchema.Table("D_AnoLectivo", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            tblSchema.Columns = New TableSchema.TableColumnCollection()
            tblSchema.SchemaName = "dbo"
            'columns
            
            Dim colvarPkAnoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 0: the non-nullable, auto-increment Int32 primary key. Insert never assigns it
            ' and leaves the value to the database; Update assigns it to choose which row to
            ' overwrite.
            colvarPkAnoLectivo.ColumnName = "PK_AnoLectivo"
            colvarPkAnoLectivo.DataType = DbType.Int32
            ' MaxLength 0 is used for every numeric, Boolean and DateTime column here; only the
            ' AnsiString columns get a length of 50.
            colvarPkAnoLectivo.MaxLength = 0
            colvarPkAnoLectivo.AutoIncrement = true
            colvarPkAnoLectivo.IsNullable = false
            colvarPkAnoLectivo.IsPrimaryKey = true
            colvarPkAnoLectivo.IsForeignKey = false
            colvarPkAnoLectivo.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarPkAnoLectivo)
            
            Dim colvarFkEscola As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 1: nullable Int32. The Fk_Escola property reads a null here as 0, and
            ' Fk_EscolaHasValue reports whether the stored value is null.
            colvarFkEscola.ColumnName = "FK_Escola"
            colvarFkEscola.DataType = DbType.Int32
            colvarFkEscola.MaxLength = 0
            colvarFkEscola.AutoIncrement = false
            colvarFkEscola.IsNullable = true
            colvarFkEscola.IsPrimaryKey = false
            colvarFkEscola.IsForeignKey = false
            colvarFkEscola.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarFkEscola)
            
            Dim colvarAno As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 2: nullable Int32, read through Ano with null shown as 0.
            colvarAno.ColumnName = "Ano"
            colvarAno.DataType = DbType.Int32
            colvarAno.MaxLength = 0
            colvarAno.AutoIncrement = false
            colvarAno.IsNullable = true
            colvarAno.IsPrimaryKey = false
            colvarAno.IsForeignKey = false
            colvarAno.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarAno)
            
            Dim colvarAnoLectivoX As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 3: the database column is named AnoLectivo, while the property and the Columns
            ' field are named AnoLectivoX. AnsiString means a non-Unicode string, limited here to
            ' 50 characters.
            colvarAnoLectivoX.ColumnName = "AnoLectivo"
            colvarAnoLectivoX.DataType = DbType.AnsiString
            colvarAnoLectivoX.MaxLength = 50
            colvarAnoLectivoX.AutoIncrement = false
            colvarAnoLectivoX.IsNullable = true
            colvarAnoLectivoX.IsPrimaryKey = false
            colvarAnoLectivoX.IsForeignKey = false
            colvarAnoLectivoX.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarAnoLectivoX)
            
            Dim colvarActivo As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 4: nullable Boolean, read through Activo with null shown as False.
            colvarActivo.ColumnName = "Activo"
            colvarActivo.DataType = DbType.Boolean
            colvarActivo.MaxLength = 0
            colvarActivo.AutoIncrement = false
            colvarActivo.IsNullable = true
            colvarActivo.IsPrimaryKey = false
            colvarActivo.IsForeignKey = false
            colvarActivo.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarActivo)
            
            Dim colvarPeriodoActivo As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 5: nullable Int32, read through PeriodoActivo with null shown as 0.
            colvarPeriodoActivo.ColumnName = "PeriodoActivo"
            colvarPeriodoActivo.DataType = DbType.Int32
            colvarPeriodoActivo.MaxLength = 0
            colvarPeriodoActivo.AutoIncrement = false
            colvarPeriodoActivo.IsNullable = true
            colvarPeriodoActivo.IsPrimaryKey = false
            colvarPeriodoActivo.IsForeignKey = false
            colvarPeriodoActivo.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarPeriodoActivo)
            
            Dim colvarP1DataInicio As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Indexes 6 to 11 are three start and end DateTime pairs, P1, P2 and P3 in that order,
            ' all nullable; their properties read a null as 1 January 1900.
            colvarP1DataInicio.ColumnName = "P1DataInicio"
            colvarP1DataInicio.DataType = DbType.DateTime
            colvarP1DataInicio.MaxLength = 0
            colvarP1DataInicio.AutoIncrement = false
            colvarP1DataInicio.IsNullable = true
            colvarP1DataInicio.IsPrimaryKey = false
            colvarP1DataInicio.IsForeignKey = false
            colvarP1DataInicio.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarP1DataInicio)
            
            Dim colvarP1DataFim As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 7: end of the P1 pair started at index 6.
            colvarP1DataFim.ColumnName = "P1DataFim"
            colvarP1DataFim.DataType = DbType.DateTime
            colvarP1DataFim.MaxLength = 0
            colvarP1DataFim.AutoIncrement = false
            colvarP1DataFim.IsNullable = true
            colvarP1DataFim.IsPrimaryKey = false
            colvarP1DataFim.IsForeignKey = false
            colvarP1DataFim.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarP1DataFim)
            
            Dim colvarP2DataInicio As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 8: start of the P2 pair.
            colvarP2DataInicio.ColumnName = "P2DataInicio"
            colvarP2DataInicio.DataType = DbType.DateTime
            colvarP2DataInicio.MaxLength = 0
            colvarP2DataInicio.AutoIncrement = false
            colvarP2DataInicio.IsNullable = true
            colvarP2DataInicio.IsPrimaryKey = false
            colvarP2DataInicio.IsForeignKey = false
            colvarP2DataInicio.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarP2DataInicio)
            
            Dim colvarP2DataFim As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 9: end of the P2 pair.
            colvarP2DataFim.ColumnName = "P2DataFim"
            colvarP2DataFim.DataType = DbType.DateTime
            colvarP2DataFim.MaxLength = 0
            colvarP2DataFim.AutoIncrement = false
            colvarP2DataFim.IsNullable = true
            colvarP2DataFim.IsPrimaryKey = false
            colvarP2DataFim.IsForeignKey = false
            colvarP2DataFim.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarP2DataFim)
            
            Dim colvarP3DataInicio As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 10: start of the P3 pair.
            colvarP3DataInicio.ColumnName = "P3DataInicio"
            colvarP3DataInicio.DataType = DbType.DateTime
            colvarP3DataInicio.MaxLength = 0
            colvarP3DataInicio.AutoIncrement = false
            colvarP3DataInicio.IsNullable = true
            colvarP3DataInicio.IsPrimaryKey = false
            colvarP3DataInicio.IsForeignKey = false
            colvarP3DataInicio.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarP3DataInicio)
            
            Dim colvarP3DataFim As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 11: end of the P3 pair, the last of the six period dates.
            colvarP3DataFim.ColumnName = "P3DataFim"
            colvarP3DataFim.DataType = DbType.DateTime
            colvarP3DataFim.MaxLength = 0
            colvarP3DataFim.AutoIncrement = false
            colvarP3DataFim.IsNullable = true
            colvarP3DataFim.IsPrimaryKey = false
            colvarP3DataFim.IsForeignKey = false
            colvarP3DataFim.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarP3DataFim)
            
            Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Indexes 12 to 15 are CreatedOn, CreatedBy, ModifiedOn and ModifiedBy. The two dates
            ' are nullable DateTime and the two names are AnsiString up to 50 characters. Nothing
            ' in this class fills them automatically; they hold whatever callers assign.
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = false
            colvarCreatedOn.IsNullable = true
            colvarCreatedOn.IsPrimaryKey = false
            colvarCreatedOn.IsForeignKey = false
            colvarCreatedOn.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarCreatedOn)
            
            Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 13: 50-character AnsiString, so a longer user name cannot fit this column.
            colvarCreatedBy.ColumnName = "CreatedBy"
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 50
            colvarCreatedBy.AutoIncrement = false
            colvarCreatedBy.IsNullable = true
            colvarCreatedBy.IsPrimaryKey = false
            colvarCreatedBy.IsForeignKey = false
            colvarCreatedBy.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarCreatedBy)
            
            Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 14: nullable DateTime, read through ModifiedOn with null shown as 1 January
            ' 1900.
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = false
            colvarModifiedOn.IsNullable = true
            colvarModifiedOn.IsPrimaryKey = false
            colvarModifiedOn.IsForeignKey = false
            colvarModifiedOn.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarModifiedOn)
            
            Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 15: 50-character AnsiString, paired with ModifiedOn.
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 50
            colvarModifiedBy.AutoIncrement = false
            colvarModifiedBy.IsNullable = true
            colvarModifiedBy.IsPrimaryKey = false
            colvarModifiedBy.IsForeignKey = false
            colvarModifiedBy.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarModifiedBy)
            
            Dim colvarNumMinutosTempoLetivo As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 16: nullable Double, read through NumMinutosTempoLetivo with null shown as
            ' 0.0.
            colvarNumMinutosTempoLetivo.ColumnName = "NumMinutosTempoLetivo"
            colvarNumMinutosTempoLetivo.DataType = DbType.Double
            colvarNumMinutosTempoLetivo.MaxLength = 0
            colvarNumMinutosTempoLetivo.AutoIncrement = false
            colvarNumMinutosTempoLetivo.IsNullable = true
            colvarNumMinutosTempoLetivo.IsPrimaryKey = false
            colvarNumMinutosTempoLetivo.IsForeignKey = false
            colvarNumMinutosTempoLetivo.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarNumMinutosTempoLetivo)
            
            Dim colvarDisponivelParaConsulta As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 17: nullable Boolean, read with null shown as False.
            colvarDisponivelParaConsulta.ColumnName = "DisponivelParaConsulta"
            colvarDisponivelParaConsulta.DataType = DbType.Boolean
            colvarDisponivelParaConsulta.MaxLength = 0
            colvarDisponivelParaConsulta.AutoIncrement = false
            colvarDisponivelParaConsulta.IsNullable = true
            colvarDisponivelParaConsulta.IsPrimaryKey = false
            colvarDisponivelParaConsulta.IsForeignKey = false
            colvarDisponivelParaConsulta.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarDisponivelParaConsulta)
            
            Dim colvarPublicarNotas1P As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Indexes 18 to 20 are three nullable Booleans, PublicarNotas1P, 2P and 3P in that
            ' order.
            colvarPublicarNotas1P.ColumnName = "PublicarNotas1P"
            colvarPublicarNotas1P.DataType = DbType.Boolean
            colvarPublicarNotas1P.MaxLength = 0
            colvarPublicarNotas1P.AutoIncrement = false
            colvarPublicarNotas1P.IsNullable = true
            colvarPublicarNotas1P.IsPrimaryKey = false
            colvarPublicarNotas1P.IsForeignKey = false
            colvarPublicarNotas1P.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarPublicarNotas1P)
            
            Dim colvarPublicarNotas2P As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarPublicarNotas2P.ColumnName = "PublicarNotas2P"
            colvarPublicarNotas2P.DataType = DbType.Boolean
            colvarPublicarNotas2P.MaxLength = 0
            colvarPublicarNotas2P.AutoIncrement = false
            colvarPublicarNotas2P.IsNullable = true
            colvarPublicarNotas2P.IsPrimaryKey = false
            colvarPublicarNotas2P.IsForeignKey = false
            colvarPublicarNotas2P.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarPublicarNotas2P)
            
            Dim colvarPublicarNotas3P As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarPublicarNotas3P.ColumnName = "PublicarNotas3P"
            colvarPublicarNotas3P.DataType = DbType.Boolean
            colvarPublicarNotas3P.MaxLength = 0
            colvarPublicarNotas3P.AutoIncrement = false
            colvarPublicarNotas3P.IsNullable = true
            colvarPublicarNotas3P.IsPrimaryKey = false
            colvarPublicarNotas3P.IsForeignKey = false
            colvarPublicarNotas3P.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarPublicarNotas3P)
            
            Dim colvarBloquearNotasPelaAssiduidade As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 21: nullable Boolean, read with null shown as False.
            colvarBloquearNotasPelaAssiduidade.ColumnName = "BloquearNotasPelaAssiduidade"
            colvarBloquearNotasPelaAssiduidade.DataType = DbType.Boolean
            colvarBloquearNotasPelaAssiduidade.MaxLength = 0
            colvarBloquearNotasPelaAssiduidade.AutoIncrement = false
            colvarBloquearNotasPelaAssiduidade.IsNullable = true
            colvarBloquearNotasPelaAssiduidade.IsPrimaryKey = false
            colvarBloquearNotasPelaAssiduidade.IsForeignKey = false
            colvarBloquearNotasPelaAssiduidade.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarBloquearNotasPelaAssiduidade)
            
            Dim colvarValorMinimoAssiduidadeParaNotas As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Indexes 22 and 23 are nullable Doubles, ValorMinimoAssiduidadeParaNotas then
            ' ValorMaximoFaltasParaNotas, each read with null shown as 0.0.
            colvarValorMinimoAssiduidadeParaNotas.ColumnName = "ValorMinimoAssiduidadeParaNotas"
            colvarValorMinimoAssiduidadeParaNotas.DataType = DbType.Double
            colvarValorMinimoAssiduidadeParaNotas.MaxLength = 0
            colvarValorMinimoAssiduidadeParaNotas.AutoIncrement = false
            colvarValorMinimoAssiduidadeParaNotas.IsNullable = true
            colvarValorMinimoAssiduidadeParaNotas.IsPrimaryKey = false
            colvarValorMinimoAssiduidadeParaNotas.IsForeignKey = false
            colvarValorMinimoAssiduidadeParaNotas.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarValorMinimoAssiduidadeParaNotas)
            
            Dim colvarValorMaximoFaltasParaNotas As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            colvarValorMaximoFaltasParaNotas.ColumnName = "ValorMaximoFaltasParaNotas"
            colvarValorMaximoFaltasParaNotas.DataType = DbType.Double
            colvarValorMaximoFaltasParaNotas.MaxLength = 0
            colvarValorMaximoFaltasParaNotas.AutoIncrement = false
            colvarValorMaximoFaltasParaNotas.IsNullable = true
            colvarValorMaximoFaltasParaNotas.IsPrimaryKey = false
            colvarValorMaximoFaltasParaNotas.IsForeignKey = false
            colvarValorMaximoFaltasParaNotas.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarValorMaximoFaltasParaNotas)
            
            Dim colvarBloquearNumOrdemTurma As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
            ' Index 24: the last of the 25 columns; BloquearNumOrdemTurmaColumn reads it by this
            ' position.
            colvarBloquearNumOrdemTurma.ColumnName = "BloquearNumOrdemTurma"
            colvarBloquearNumOrdemTurma.DataType = DbType.Boolean
            colvarBloquearNumOrdemTurma.MaxLength = 0
            colvarBloquearNumOrdemTurma.AutoIncrement = false
            colvarBloquearNumOrdemTurma.IsNullable = true
            colvarBloquearNumOrdemTurma.IsPrimaryKey = false
            colvarBloquearNumOrdemTurma.IsForeignKey = false
            colvarBloquearNumOrdemTurma.IsReadOnly = false
            
            tblSchema.Columns.Add(colvarBloquearNumOrdemTurma)
            
            ' Assigned only after all 25 columns are added, so once BaseSchema is non-Nothing it
            ' holds the complete list that the typed column indexes 0 to 24 expect.
            BaseSchema = tblSchema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("D_AnoLectivo",tblSchema)
        End If
    End Sub
    
    ''' <summary>
    ''' Starts a SubSonic Query over D_AnoLectivo. Going through the Schema property rather than
    ''' BaseSchema makes sure the table definition is built first.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function
#End Region

#Region "Props"
  
    ''' <summary>
    ''' The primary key is read as a plain Integer, without the null-to-default handling the
    ''' nullable columns get. Assigning it is what lets Update aim a new object at an existing row.
    ''' </summary>
    <XmlAttribute("Pk_AnoLectivo")> _
    Public Property Pk_AnoLectivo() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_AnoLectivo)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_AnoLectivo, value)
        End Set
    End Property
      
    ''' <summary>
    ''' Reads FK_Escola as Integer? and returns 0 for a database null. For example, a loaded row
    ''' with FK_Escola null gives 0 here and False from Fk_EscolaHasValue, while a stored 0 gives 0
    ''' and True. The setter always stores a non-null number.
    ''' </summary>
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
            If Not columnValue.HasValue Then
                Return 0
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Reports or changes whether FK_Escola is null. Setting False stores Nothing, which is null.
    ''' Setting True stores 0 only when the column is null now, so an existing value such as 7 is
    ''' kept. The attribute keeps it out of XML, so serialization carries only the Fk_Escola value.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Fk_Escola).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' A null Ano reads as 0, and so does a stored 0, so callers that must tell the two apart have
    ''' to check AnoHasValue.
    ''' </summary>
    <XmlAttribute("Ano")> _
    Public Property Ano() As Integer
        Get
            Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.Ano)
            If Not columnValue.HasValue Then
                Return 0
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Ano, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting this to False and then True leaves Ano at 0, not at its earlier value, because the
    ''' False step stored null and the True step then replaces null with 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property AnoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Ano).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.Ano)
            If Not value Then
                SetColumnValue(Columns.Ano, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.Ano, 0)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Reads and writes the database column AnoLectivo through Columns.AnoLectivoX. String columns
    ''' get no substituted default and no HasValue companion, so the getter returns whatever
    ''' GetColumnValue(Of String) yields for a null.
    ''' </summary>
    <XmlAttribute("AnoLectivoX")> _
    Public Property AnoLectivoX() As String
        Get
            Return GetColumnValue(Of String)(Columns.AnoLectivoX)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.AnoLectivoX, value)
        End Set
    End Property
      
    ''' <summary>
    ''' A null Activo reads as False, so a row that has no value looks the same as an inactive one
    ''' to any caller that reads only this property.
    ''' </summary>
    <XmlAttribute("Activo")> _
    Public Property Activo() As Boolean
        Get
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.Activo)
            If Not columnValue.HasValue Then
                Return False
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.Activo, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting True on a null Activo stores False. The value read through Activo stays False before
    ''' and after, but the column becomes non-null and ActivoHasValue turns True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ActivoHasValue() As Boolean
        Get
            If GetColumnValue(Of Boolean?)(Columns.Activo).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.Activo)
            If Not value Then
                SetColumnValue(Columns.Activo, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.Activo, False)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Reads PeriodoActivo as Integer? and returns 0 for a null, so a null and a stored 0 read the
    ''' same.
    ''' </summary>
    <XmlAttribute("PeriodoActivo")> _
    Public Property PeriodoActivo() As Integer
        Get
            Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.PeriodoActivo)
            If Not columnValue.HasValue Then
                Return 0
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.PeriodoActivo, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears PeriodoActivo to null. Setting True writes 0 only if it is null now, so
    ''' a stored period such as 2 is kept.
    ''' </summary>
    <XmlIgnore()> _
    Public Property PeriodoActivoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.PeriodoActivo).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Integer? = GetColumnValue(Of Integer?)(Columns.PeriodoActivo)
            If Not value Then
                SetColumnValue(Columns.PeriodoActivo, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.PeriodoActivo, 0)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' A null date reads as New DateTime(1900, 1, 1), not DateTime.MinValue. For example, a loaded
    ''' row with P1DataInicio null returns 1 January 1900 here and False from P1DataInicioHasValue.
    ''' The setter always stores the given date, which makes the column non-null.
    ''' </summary>
    <XmlAttribute("P1DataInicio")> _
    Public Property P1DataInicio() As DateTime
        Get
            Dim result As DateTime
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.P1DataInicio)
            If Not columnValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = columnValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.P1DataInicio, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting True on a null column stores 1 January 1900, the same date the getter substitutes,
    ''' so the value callers read does not change when the column becomes non-null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property P1DataInicioHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.P1DataInicio).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.P1DataInicio)
            If Not value Then
                SetColumnValue(Columns.P1DataInicio, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.P1DataInicio, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Same null handling as P1DataInicio: a null end date reads as 1 January 1900.
    ''' </summary>
    <XmlAttribute("P1DataFim")> _
    Public Property P1DataFim() As DateTime
        Get
            Dim result As DateTime
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.P1DataFim)
            If Not columnValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = columnValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.P1DataFim, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears P1DataFim to null; setting True fills 1 January 1900 only when it is
    ''' null now, so an existing date is kept.
    ''' </summary>
    <XmlIgnore()> _
    Public Property P1DataFimHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.P1DataFim).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.P1DataFim)
            If Not value Then
                SetColumnValue(Columns.P1DataFim, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.P1DataFim, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Start of the second period; a null reads as 1 January 1900.
    ''' </summary>
    <XmlAttribute("P2DataInicio")> _
    Public Property P2DataInicio() As DateTime
        Get
            Dim result As DateTime
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.P2DataInicio)
            If Not columnValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = columnValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.P2DataInicio, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears P2DataInicio to null; setting True fills 1 January 1900 only if it is
    ''' null now.
    ''' </summary>
    <XmlIgnore()> _
    Public Property P2DataInicioHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.P2DataInicio).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.P2DataInicio)
            If Not value Then
                SetColumnValue(Columns.P2DataInicio, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.P2DataInicio, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' End of the second period; a null reads as 1 January 1900, so a range with both P2 dates null
    ''' reads as one day, 1900-01-01 to 1900-01-01.
    ''' </summary>
    <XmlAttribute("P2DataFim")> _
    Public Property P2DataFim() As DateTime
        Get
            Dim result As DateTime
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.P2DataFim)
            If Not columnValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = columnValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.P2DataFim, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears P2DataFim to null; setting True fills 1 January 1900 only when it is
    ''' null now.
    ''' </summary>
    <XmlIgnore()> _
    Public Property P2DataFimHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.P2DataFim).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.P2DataFim)
            If Not value Then
                SetColumnValue(Columns.P2DataFim, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.P2DataFim, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Start of the third period; a null reads as 1 January 1900.
    ''' </summary>
    <XmlAttribute("P3DataInicio")> _
    Public Property P3DataInicio() As DateTime
        Get
            Dim result As DateTime
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.P3DataInicio)
            If Not columnValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = columnValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.P3DataInicio, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears P3DataInicio to null; setting True fills 1 January 1900 only if it is
    ''' null now.
    ''' </summary>
    <XmlIgnore()> _
    Public Property P3DataInicioHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.P3DataInicio).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.P3DataInicio)
            If Not value Then
                SetColumnValue(Columns.P3DataInicio, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.P3DataInicio, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' End of the third period; a null reads as 1 January 1900.
    ''' </summary>
    <XmlAttribute("P3DataFim")> _
    Public Property P3DataFim() As DateTime
        Get
            Dim result As DateTime
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.P3DataFim)
            If Not columnValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = columnValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.P3DataFim, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears P3DataFim to null; setting True fills 1 January 1900 only when it is
    ''' null now.
    ''' </summary>
    <XmlIgnore()> _
    Public Property P3DataFimHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.P3DataFim).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.P3DataFim)
            If Not value Then
                SetColumnValue(Columns.P3DataFim, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.P3DataFim, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' A null creation date reads as 1 January 1900. Nothing in this class sets it from the clock;
    ''' Insert and Update store the varCreatedOn argument as given.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            Dim result As DateTime
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not columnValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = columnValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears CreatedOn to null; setting True fills 1 January 1900 only if it is null
    ''' now.
    ''' </summary>
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' String column mapped directly, with no default substitution for null.
    ''' </summary>
    <XmlAttribute("CreatedBy")> _
    Public Property CreatedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.CreatedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.CreatedBy, value)
        End Set
    End Property
      
    ''' <summary>
    ''' A null modification date reads as 1 January 1900; Update stores its varModifiedOn argument
    ''' without reading the clock.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            Dim result As DateTime
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not columnValue.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = columnValue.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears ModifiedOn to null; setting True fills 1 January 1900 only if it is
    ''' null now.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' String column mapped directly, with no default substitution for null.
    ''' </summary>
    <XmlAttribute("ModifiedBy")> _
    Public Property ModifiedBy() As String
        Get
            Return GetColumnValue(Of String)(Columns.ModifiedBy)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModifiedBy, value)
        End Set
    End Property
      
    ''' <summary>
    ''' Reads the Double column and returns 0.0 for a null, so a null and a stored 0 read the same.
    ''' </summary>
    <XmlAttribute("NumMinutosTempoLetivo")> _
    Public Property NumMinutosTempoLetivo() As Double
        Get
            Dim columnValue As Double? = GetColumnValue(Of Double?)(Columns.NumMinutosTempoLetivo)
            If Not columnValue.HasValue Then
                Return 0.0
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Double)
            SetColumnValue(Columns.NumMinutosTempoLetivo, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears NumMinutosTempoLetivo to null; setting True writes 0 only when it is
    ''' null now, so a stored 45.5 is kept.
    ''' </summary>
    <XmlIgnore()> _
    Public Property NumMinutosTempoLetivoHasValue() As Boolean
        Get
            If GetColumnValue(Of Double?)(Columns.NumMinutosTempoLetivo).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Double? = GetColumnValue(Of Double?)(Columns.NumMinutosTempoLetivo)
            If Not value Then
                SetColumnValue(Columns.NumMinutosTempoLetivo, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.NumMinutosTempoLetivo, 0)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' A null reads as False, so a row with no value here looks the same as one explicitly set to
    ''' False.
    ''' </summary>
    <XmlAttribute("DisponivelParaConsulta")> _
    Public Property DisponivelParaConsulta() As Boolean
        Get
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.DisponivelParaConsulta)
            If Not columnValue.HasValue Then
                Return False
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.DisponivelParaConsulta, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting True on a null column stores False, so DisponivelParaConsulta still reads False but
    ''' the column is no longer null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DisponivelParaConsultaHasValue() As Boolean
        Get
            If GetColumnValue(Of Boolean?)(Columns.DisponivelParaConsulta).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.DisponivelParaConsulta)
            If Not value Then
                SetColumnValue(Columns.DisponivelParaConsulta, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.DisponivelParaConsulta, False)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' First of three per-period flags; a null reads as False.
    ''' </summary>
    <XmlAttribute("PublicarNotas1P")> _
    Public Property PublicarNotas1P() As Boolean
        Get
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.PublicarNotas1P)
            If Not columnValue.HasValue Then
                Return False
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.PublicarNotas1P, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears PublicarNotas1P to null; setting True fills False only when it is null
    ''' now.
    ''' </summary>
    <XmlIgnore()> _
    Public Property PublicarNotas1PHasValue() As Boolean
        Get
            If GetColumnValue(Of Boolean?)(Columns.PublicarNotas1P).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.PublicarNotas1P)
            If Not value Then
                SetColumnValue(Columns.PublicarNotas1P, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.PublicarNotas1P, False)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Second per-period flag; a null reads as False.
    ''' </summary>
    <XmlAttribute("PublicarNotas2P")> _
    Public Property PublicarNotas2P() As Boolean
        Get
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.PublicarNotas2P)
            If Not columnValue.HasValue Then
                Return False
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.PublicarNotas2P, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears PublicarNotas2P to null; setting True fills False only when it is null
    ''' now.
    ''' </summary>
    <XmlIgnore()> _
    Public Property PublicarNotas2PHasValue() As Boolean
        Get
            If GetColumnValue(Of Boolean?)(Columns.PublicarNotas2P).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.PublicarNotas2P)
            If Not value Then
                SetColumnValue(Columns.PublicarNotas2P, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.PublicarNotas2P, False)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Third per-period flag; a null reads as False.
    ''' </summary>
    <XmlAttribute("PublicarNotas3P")> _
    Public Property PublicarNotas3P() As Boolean
        Get
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.PublicarNotas3P)
            If Not columnValue.HasValue Then
                Return False
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.PublicarNotas3P, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears PublicarNotas3P to null; setting True fills False only when it is null
    ''' now.
    ''' </summary>
    <XmlIgnore()> _
    Public Property PublicarNotas3PHasValue() As Boolean
        Get
            If GetColumnValue(Of Boolean?)(Columns.PublicarNotas3P).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.PublicarNotas3P)
            If Not value Then
                SetColumnValue(Columns.PublicarNotas3P, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.PublicarNotas3P, False)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' A null reads as False, the same as an explicit False.
    ''' </summary>
    <XmlAttribute("BloquearNotasPelaAssiduidade")> _
    Public Property BloquearNotasPelaAssiduidade() As Boolean
        Get
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.BloquearNotasPelaAssiduidade)
            If Not columnValue.HasValue Then
                Return False
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.BloquearNotasPelaAssiduidade, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears BloquearNotasPelaAssiduidade to null; setting True fills False only if
    ''' it is null now, keeping an existing True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property BloquearNotasPelaAssiduidadeHasValue() As Boolean
        Get
            If GetColumnValue(Of Boolean?)(Columns.BloquearNotasPelaAssiduidade).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.BloquearNotasPelaAssiduidade)
            If Not value Then
                SetColumnValue(Columns.BloquearNotasPelaAssiduidade, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.BloquearNotasPelaAssiduidade, False)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Reads the Double column and returns 0.0 for a null.
    ''' </summary>
    <XmlAttribute("ValorMinimoAssiduidadeParaNotas")> _
    Public Property ValorMinimoAssiduidadeParaNotas() As Double
        Get
            Dim columnValue As Double? = GetColumnValue(Of Double?)(Columns.ValorMinimoAssiduidadeParaNotas)
            If Not columnValue.HasValue Then
                Return 0.0
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Double)
            SetColumnValue(Columns.ValorMinimoAssiduidadeParaNotas, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears ValorMinimoAssiduidadeParaNotas to null; setting True writes 0 only if
    ''' it is null now.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ValorMinimoAssiduidadeParaNotasHasValue() As Boolean
        Get
            If GetColumnValue(Of Double?)(Columns.ValorMinimoAssiduidadeParaNotas).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Double? = GetColumnValue(Of Double?)(Columns.ValorMinimoAssiduidadeParaNotas)
            If Not value Then
                SetColumnValue(Columns.ValorMinimoAssiduidadeParaNotas, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.ValorMinimoAssiduidadeParaNotas, 0)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' Reads the Double column and returns 0.0 for a null, so an unset value reads the same as a
    ''' stored 0.
    ''' </summary>
    <XmlAttribute("ValorMaximoFaltasParaNotas")> _
    Public Property ValorMaximoFaltasParaNotas() As Double
        Get
            Dim columnValue As Double? = GetColumnValue(Of Double?)(Columns.ValorMaximoFaltasParaNotas)
            If Not columnValue.HasValue Then
                Return 0.0
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Double)
            SetColumnValue(Columns.ValorMaximoFaltasParaNotas, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears ValorMaximoFaltasParaNotas to null; setting True writes 0 only if it is
    ''' null now.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ValorMaximoFaltasParaNotasHasValue() As Boolean
        Get
            If GetColumnValue(Of Double?)(Columns.ValorMaximoFaltasParaNotas).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Double? = GetColumnValue(Of Double?)(Columns.ValorMaximoFaltasParaNotas)
            If Not value Then
                SetColumnValue(Columns.ValorMaximoFaltasParaNotas, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.ValorMaximoFaltasParaNotas, 0)
            End If
        End Set
    End Property
  
    ''' <summary>
    ''' A null reads as False, the same as an explicit False.
    ''' </summary>
    <XmlAttribute("BloquearNumOrdemTurma")> _
    Public Property BloquearNumOrdemTurma() As Boolean
        Get
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.BloquearNumOrdemTurma)
            If Not columnValue.HasValue Then
                Return False
            Else
                Return columnValue.Value
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.BloquearNumOrdemTurma, value)
        End Set
    End Property
        
    ''' <summary>
    ''' Setting False clears BloquearNumOrdemTurma to null; setting True fills False only when it is
    ''' null now, keeping an existing True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property BloquearNumOrdemTurmaHasValue() As Boolean
        Get
            If GetColumnValue(Of Boolean?)(Columns.BloquearNumOrdemTurma).HasValue Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            Dim columnValue As Boolean? = GetColumnValue(Of Boolean?)(Columns.BloquearNumOrdemTurma)
            If Not value Then
                SetColumnValue(Columns.BloquearNumOrdemTurma, Nothing)
            ElseIf value And Not columnValue.HasValue Then
                SetColumnValue(Columns.BloquearNumOrdemTurma, False)
            End If
        End Set
    End Property
   
#End Region

#Region "Shared Methods"
    ''' <summary>
    ''' Creates and saves a new row from 24 values, one for each non-key column in schema order, and
    ''' leaves the key to the database's auto-increment. Every parameter is non-nullable, so this
    ''' path writes a value into every nullable column; for example, varFk_Escola = 0 stores 0, not
    ''' null, and FK_Escola then has a value.
    ''' </summary>
    Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varAno As Integer, ByVal varAnoLectivoX As String, ByVal varActivo As Boolean, ByVal varPeriodoActivo As Integer, ByVal varP1DataInicio As DateTime, ByVal varP1DataFim As DateTime, ByVal varP2DataInicio As DateTime, ByVal varP2DataFim As DateTime, ByVal varP3DataInicio As DateTime, ByVal varP3DataFim As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varNumMinutosTempoLetivo As Double, ByVal varDisponivelParaConsulta As Boolean, ByVal varPublicarNotas1P As Boolean, ByVal varPublicarNotas2P As Boolean, ByVal varPublicarNotas3P As Boolean, ByVal varBloquearNotasPelaAssiduidade As Boolean, ByVal varValorMinimoAssiduidadeParaNotas As Double, ByVal varValorMaximoFaltasParaNotas As Double, ByVal varBloquearNumOrdemTurma As Boolean)
        ' The parameterless constructor applies defaults and marks the object new, so the Save
        ' below inserts.
        Dim item As New AnoLectivo()
        
        item.Fk_Escola = varFk_Escola        
        item.Ano = varAno        
        ' Goes to the database column AnoLectivo.
        item.AnoLectivoX = varAnoLectivoX        
        item.Activo = varActivo        
        item.PeriodoActivo = varPeriodoActivo        
        item.P1DataInicio = varP1DataInicio        
        item.P1DataFim = varP1DataFim        
        item.P2DataInicio = varP2DataInicio        
        item.P2DataFim = varP2DataFim        
        item.P3DataInicio = varP3DataInicio        
        item.P3DataFim = varP3DataFim        
        ' The audit dates and names are taken from the arguments exactly as passed; nothing here
        ' reads the clock or the current user to fill them.
        item.CreatedOn = varCreatedOn        
        item.CreatedBy = varCreatedBy        
        item.ModifiedOn = varModifiedOn        
        item.ModifiedBy = varModifiedBy        
        item.NumMinutosTempoLetivo = varNumMinutosTempoLetivo        
        item.DisponivelParaConsulta = varDisponivelParaConsulta        
        item.PublicarNotas1P = varPublicarNotas1P        
        item.PublicarNotas2P = varPublicarNotas2P        
        item.PublicarNotas3P = varPublicarNotas3P        
        item.BloquearNotasPelaAssiduidade = varBloquearNotasPelaAssiduidade        
        item.ValorMinimoAssiduidadeParaNotas = varValorMinimoAssiduidadeParaNotas        
        item.ValorMaximoFaltasParaNotas = varValorMaximoFaltasParaNotas        
        item.BloquearNumOrdemTurma = varBloquearNumOrdemTurma        
	    ' The name passed to Save comes from the web request's user when HttpContext.Current
	    ' exists, and from the current thread's principal otherwise, so the same method works
	    ' inside and outside an ASP.NET request.
	    If (System.Web.HttpContext.Current IsNot Nothing) Then
	      item.Save(System.Web.HttpContext.Current.User.Identity.Name)
	    Else
	      item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
	    End If
    End Sub
    
     
    ''' <summary>
    ''' Overwrites one row, chosen by varPk_AnoLectivo, with the 24 given values and does not read
    ''' the row first. Callers therefore have to pass the current values of any column they mean to
    ''' keep, CreatedOn and CreatedBy included.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_AnoLectivo As Integer, ByVal varFk_Escola As Integer, ByVal varAno As Integer, ByVal varAnoLectivoX As String, ByVal varActivo As Boolean, ByVal varPeriodoActivo As Integer, ByVal varP1DataInicio As DateTime, ByVal varP1DataFim As DateTime, ByVal varP2DataInicio As DateTime, ByVal varP2DataFim As DateTime, ByVal varP3DataInicio As DateTime, ByVal varP3DataFim As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varNumMinutosTempoLetivo As Double, ByVal varDisponivelParaConsulta As Boolean, ByVal varPublicarNotas1P As Boolean, ByVal varPublicarNotas2P As Boolean, ByVal varPublicarNotas3P As Boolean, ByVal varBloquearNotasPelaAssiduidade As Boolean, ByVal varValorMinimoAssiduidadeParaNotas As Double, ByVal varValorMaximoFaltasParaNotas As Double, ByVal varBloquearNumOrdemTurma As Boolean)
        ' The parameterless constructor marks the object as new; that flag is cleared just before
        ' saving.
        Dim item As New AnoLectivo()
        
        ' The key decides which existing row the save below targets.
        item.Pk_AnoLectivo = varPk_AnoLectivo
        
        item.Fk_Escola = varFk_Escola
        
        item.Ano = varAno
        
        item.AnoLectivoX = varAnoLectivoX
        
        item.Activo = varActivo
        
        item.PeriodoActivo = varPeriodoActivo
        
        item.P1DataInicio = varP1DataInicio
        
        item.P1DataFim = varP1DataFim
        
        item.P2DataInicio = varP2DataInicio
        
        item.P2DataFim = varP2DataFim
        
        item.P3DataInicio = varP3DataInicio
        
        item.P3DataFim = varP3DataFim
        
        item.CreatedOn = varCreatedOn
        
        item.CreatedBy = varCreatedBy
        
        item.ModifiedOn = varModifiedOn
        
        item.ModifiedBy = varModifiedBy
        
        item.NumMinutosTempoLetivo = varNumMinutosTempoLetivo
        
        item.DisponivelParaConsulta = varDisponivelParaConsulta
        
        item.PublicarNotas1P = varPublicarNotas1P
        
        item.PublicarNotas2P = varPublicarNotas2P
        
        item.PublicarNotas3P = varPublicarNotas3P
        
        item.BloquearNotasPelaAssiduidade = varBloquearNotasPelaAssiduidade
        
        item.ValorMinimoAssiduidadeParaNotas = varValorMinimoAssiduidadeParaNotas
        
        item.ValorMaximoFaltasParaNotas = varValorMaximoFaltasParaNotas
        
        item.BloquearNumOrdemTurma = varBloquearNumOrdemTurma
        
	  ' Clearing IsNew makes Save issue an update for the row with this key instead of inserting a
	  ' new row. Without this line the call would take the insert path.
	  item.IsNew = False
	  ' The user name comes from the same two sources as in Insert: the request's user inside
	  ' ASP.NET, else the thread's principal.
	  If (System.Web.HttpContext.Current IsNot Nothing) Then
	      item.Save(System.Web.HttpContext.Current.User.Identity.Name)
	  Else
	      item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
	  End If
    End Sub
#End Region

#Region "Typed Columns"
    
    ''' <summary>
    ''' Each accessor returns the schema column at a fixed position that matches the order
    ''' GetTableSchema adds them, from 0 for PK_AnoLectivo up to 24 for BloquearNumOrdemTurma.
    ''' Reading Schema triggers the one-time build when needed. Moving or inserting an Add call
    ''' shifts these positions.
    ''' </summary>
    Public Shared ReadOnly Property Pk_AnoLectivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    
    ''' <summary>
    ''' Position 1 is FK_Escola, the second column added.
    ''' </summary>
    Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    
    ''' <summary>
    ''' Position 2 is Ano.
    ''' </summary>
    Public Shared ReadOnly Property AnoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    
    ''' <summary>
    ''' Position 3 is the database column AnoLectivo, the one the AnoLectivoX property reads.
    ''' </summary>
    Public Shared ReadOnly Property AnoLectivoXColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    
    ''' <summary>
    ''' Position 4 is Activo.
    ''' </summary>
    Public Shared ReadOnly Property ActivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
    
    ''' <summary>
    ''' Position 5 is PeriodoActivo.
    ''' </summary>
    Public Shared ReadOnly Property PeriodoActivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property
    
    ''' <summary>
    ''' Positions 6 to 11 run P1 start, P1 end, P2 start, P2 end, P3 start and P3 end.
    ''' </summary>
    Public Shared ReadOnly Property P1DataInicioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property
    
    Public Shared ReadOnly Property P1DataFimColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property
    
    Public Shared ReadOnly Property P2DataInicioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property
    
    Public Shared ReadOnly Property P2DataFimColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property
    
    Public Shared ReadOnly Property P3DataInicioColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property
    
    Public Shared ReadOnly Property P3DataFimColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property
    
    ''' <summary>
    ''' Positions 12 to 15 are the audit columns, CreatedOn, CreatedBy, ModifiedOn and ModifiedBy in
    ''' that order.
    ''' </summary>
    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property
    
    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property
    
    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property
    
    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property
    
    ''' <summary>
    ''' Position 16 is the first of the columns added after the audit block.
    ''' </summary>
    Public Shared ReadOnly Property NumMinutosTempoLetivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(16)
        End Get
    End Property
    
    ''' <summary>
    ''' Position 17 is DisponivelParaConsulta.
    ''' </summary>
    Public Shared ReadOnly Property DisponivelParaConsultaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(17)
        End Get
    End Property
    
    ''' <summary>
    ''' Positions 18 to 20 are the three PublicarNotas flags, in period order.
    ''' </summary>
    Public Shared ReadOnly Property PublicarNotas1PColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(18)
        End Get
    End Property
    
    Public Shared ReadOnly Property PublicarNotas2PColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(19)
        End Get
    End Property
    
    Public Shared ReadOnly Property PublicarNotas3PColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(20)
        End Get
    End Property
    
    ''' <summary>
    ''' Position 21 is BloquearNotasPelaAssiduidade.
    ''' </summary>
    Public Shared ReadOnly Property BloquearNotasPelaAssiduidadeColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(21)
        End Get
    End Property
    
    ''' <summary>
    ''' Positions 22 and 23 are the two Double thresholds, minimum first.
    ''' </summary>
    Public Shared ReadOnly Property ValorMinimoAssiduidadeParaNotasColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(22)
        End Get
    End Property
    
    Public Shared ReadOnly Property ValorMaximoFaltasParaNotasColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(23)
        End Get
    End Property
    
    ''' <summary>
    ''' Position 24 is the last of the 25 columns.
    ''' </summary>
    Public Shared ReadOnly Property BloquearNumOrdemTurmaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(24)
        End Get
    End Property
#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names as shared strings. The properties pass these to
    ''' GetColumnValue and SetColumnValue, and the constructor that takes a column name expects the
    ''' same spelling. Field names follow the property names, so AnoLectivoX holds "AnoLectivo" and
    ''' Pk_AnoLectivo holds "PK_AnoLectivo".
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' x is not read anywhere here; a Visual Basic Structure has to declare at least one
        ''' instance field, and x provides it.
        ''' </summary>
        Dim x As Integer
        
        ''' <summary>
        ''' Each value matches the ColumnName given to the same column in GetTableSchema, which is
        ''' how a property reaches the right column.
        ''' </summary>
        Public Shared Pk_AnoLectivo As String = "PK_AnoLectivo"
        Public Shared Fk_Escola As String = "FK_Escola"
        Public Shared Ano As String = "Ano"
        ''' <summary>
        ''' The one entry whose field name differs from its value by more than letter case.
        ''' </summary>
        Public Shared AnoLectivoX As String = "AnoLectivo"
        Public Shared Activo As String = "Activo"
        Public Shared PeriodoActivo As String = "PeriodoActivo"
        Public Shared P1DataInicio As String = "P1DataInicio"
        Public Shared P1DataFim As String = "P1DataFim"
        Public Shared P2DataInicio As String = "P2DataInicio"
        Public Shared P2DataFim As String = "P2DataFim"
        Public Shared P3DataInicio As String = "P3DataInicio"
        Public Shared P3DataFim As String = "P3DataFim"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
        Public Shared NumMinutosTempoLetivo As String = "NumMinutosTempoLetivo"
        Public Shared DisponivelParaConsulta As String = "DisponivelParaConsulta"
        Public Shared PublicarNotas1P As String = "PublicarNotas1P"
        Public Shared PublicarNotas2P As String = "PublicarNotas2P"
        Public Shared PublicarNotas3P As String = "PublicarNotas3P"
        Public Shared BloquearNotasPelaAssiduidade As String = "BloquearNotasPelaAssiduidade"
        Public Shared ValorMinimoAssiduidadeParaNotas As String = "ValorMinimoAssiduidadeParaNotas"
        Public Shared ValorMaximoFaltasParaNotas As String = "ValorMaximoFaltasParaNotas"
        Public Shared BloquearNumOrdemTurma As String = "BloquearNumOrdemTurma"
    End Structure
#End Region

End Class
End Namespace
