' Maps the dbo.I_BoletimVacinas table onto a SubSonic ActiveRecord, so one instance holds one row.
' Every constructor first calls SetSQLProps, which builds the shared column schema once, stores it
' in BaseSchema and registers it with the SubSonicProviderIdentificacao provider. Only after that
' are defaults applied or a row loaded. Typed properties read and write the row through
' GetColumnValue and SetColumnValue, keyed by the Columns name strings. The nullable integer, date
' and boolean columns each have a HasValue partner that exposes or clears the null. The shared
' Insert and Update helpers fill a fresh instance and save it under the current user's name.
Imports System
Imports System.Data
Imports System.Xml.Serialization
Imports SubSonic

Namespace DALIDENT
''' <summary>
''' ActiveRecord class which wraps the I_BoletimVacinas table.
''' </summary>
<Serializable()> _
Public Class BoletimVacina
    Inherits ActiveRecord(Of BoletimVacina)

#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Creates a blank row for insertion. The schema must exist before SetDefaults can apply column
    ''' defaults, and MarkNew flags the record so that a later Save treats it as a new row.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, this one never calls SetDefaults. When
    ''' useDatabaseDefaults is True it calls ForceDefaults instead; when it is False the record
    ''' starts with no defaults applied. The record is still marked new.
    ''' </summary>
    Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
            ForceDefaults()
        End If
        MarkNew()
    End Sub

    ''' <summary>
    ''' Gives the constructors one shared entry point for applying default values.
    ''' </summary>
    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads an existing row by primary key. Defaults are set before LoadByKey runs, and MarkNew is
    ''' not called here, unlike the two constructors that create new rows.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads the row whose column named columnName equals columnValue. columnName is a database
    ''' column name, such as those held in the Columns structure.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' This is Shared so that both Schema and the instance constructors can trigger schema setup.
    ''' It only forwards to GetTableSchema, which does nothing once the schema is initialized.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the schema lazily on first shared access. Static callers such as CreateQuery and the
    ''' *Column properties therefore work even before any instance has been constructed.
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
    ''' Describes the table once per type: fourteen columns added in a fixed order, each with its
    ''' type, length, nullability and key flags. The order is relied on elsewhere, because the
    ''' *Column properties fetch columns by index, from 0 for PK_BoletimVacina to 13 for ModifiedBy.
    ''' Inserting or reordering a column here shifts those indexes.
    ''' </summary>
    Private Shared Sub GetTableSchema()

        ' IsSchemaInitialized stops the schema from being rebuilt and re-registered on every
        ' constructor call.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("I_BoletimVacinas", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
            ' The column collection must exist before the columns below can be added to it.
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPkBoletimVacina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkBoletimVacina.ColumnName = "PK_BoletimVacina"
            colvarPkBoletimVacina.DataType = DbType.Int32
            colvarPkBoletimVacina.MaxLength = 0
            ' The database generates the key on insert, which is why Insert never sets
            ' Pk_BoletimVacina. This is the only column declared non-nullable.
            colvarPkBoletimVacina.AutoIncrement = True
            colvarPkBoletimVacina.IsNullable = False
            colvarPkBoletimVacina.IsPrimaryKey = True
            colvarPkBoletimVacina.IsForeignKey = False
            colvarPkBoletimVacina.IsReadOnly = False
            schema.Columns.Add(colvarPkBoletimVacina)

            ' Every column from here on is nullable and is flagged as neither primary nor foreign
            ' key, so this schema declares no foreign keys.
            Dim colvarIdAluno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIdAluno.ColumnName = "ID_Aluno"
            colvarIdAluno.DataType = DbType.Int32
            colvarIdAluno.MaxLength = 0
            colvarIdAluno.AutoIncrement = False
            colvarIdAluno.IsNullable = True
            colvarIdAluno.IsPrimaryKey = False
            colvarIdAluno.IsForeignKey = False
            colvarIdAluno.IsReadOnly = False
            schema.Columns.Add(colvarIdAluno)

            Dim colvarIdVacina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIdVacina.ColumnName = "ID_Vacina"
            colvarIdVacina.DataType = DbType.Int32
            colvarIdVacina.MaxLength = 0
            colvarIdVacina.AutoIncrement = False
            colvarIdVacina.IsNullable = True
            colvarIdVacina.IsPrimaryKey = False
            colvarIdVacina.IsForeignKey = False
            colvarIdVacina.IsReadOnly = False
            schema.Columns.Add(colvarIdVacina)

            ' Date columns use DbType.DateTime. Their properties substitute DateTime(1900, 1, 1)
            ' when the stored value is null.
            Dim colvarUltimaDose As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarUltimaDose.ColumnName = "Ultima_Dose"
            colvarUltimaDose.DataType = DbType.DateTime
            colvarUltimaDose.MaxLength = 0
            colvarUltimaDose.AutoIncrement = False
            colvarUltimaDose.IsNullable = True
            colvarUltimaDose.IsPrimaryKey = False
            colvarUltimaDose.IsForeignKey = False
            colvarUltimaDose.IsReadOnly = False
            schema.Columns.Add(colvarUltimaDose)

            Dim colvarProximaDose As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarProximaDose.ColumnName = "Proxima_Dose"
            colvarProximaDose.DataType = DbType.DateTime
            colvarProximaDose.MaxLength = 0
            colvarProximaDose.AutoIncrement = False
            colvarProximaDose.IsNullable = True
            colvarProximaDose.IsPrimaryKey = False
            colvarProximaDose.IsForeignKey = False
            colvarProximaDose.IsReadOnly = False
            schema.Columns.Add(colvarProximaDose)

            ' Boolean flags are nullable too, and their properties read null as False.
            Dim colvarAtrasada As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAtrasada.ColumnName = "Atrasada"
            colvarAtrasada.DataType = DbType.[Boolean]
            colvarAtrasada.MaxLength = 0
            colvarAtrasada.AutoIncrement = False
            colvarAtrasada.IsNullable = True
            colvarAtrasada.IsPrimaryKey = False
            colvarAtrasada.IsForeignKey = False
            colvarAtrasada.IsReadOnly = False
            schema.Columns.Add(colvarAtrasada)

            Dim colvarTerminada As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTerminada.ColumnName = "Terminada"
            colvarTerminada.DataType = DbType.[Boolean]
            colvarTerminada.MaxLength = 0
            colvarTerminada.AutoIncrement = False
            colvarTerminada.IsNullable = True
            colvarTerminada.IsPrimaryKey = False
            colvarTerminada.IsForeignKey = False
            colvarTerminada.IsReadOnly = False
            schema.Columns.Add(colvarTerminada)

            Dim colvarIdUtilizador As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIdUtilizador.ColumnName = "ID_Utilizador"
            colvarIdUtilizador.DataType = DbType.Int32
            colvarIdUtilizador.MaxLength = 0
            colvarIdUtilizador.AutoIncrement = False
            colvarIdUtilizador.IsNullable = True
            colvarIdUtilizador.IsPrimaryKey = False
            colvarIdUtilizador.IsForeignKey = False
            colvarIdUtilizador.IsReadOnly = False
            schema.Columns.Add(colvarIdUtilizador)

            Dim colvarIdPosto As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIdPosto.ColumnName = "ID_Posto"
            colvarIdPosto.DataType = DbType.Int32
            colvarIdPosto.MaxLength = 0
            colvarIdPosto.AutoIncrement = False
            colvarIdPosto.IsNullable = True
            colvarIdPosto.IsPrimaryKey = False
            colvarIdPosto.IsForeignKey = False
            colvarIdPosto.IsReadOnly = False
            schema.Columns.Add(colvarIdPosto)

            Dim colvarDataHoraAlt As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataHoraAlt.ColumnName = "Data_Hora_Alt"
            colvarDataHoraAlt.DataType = DbType.DateTime
            colvarDataHoraAlt.MaxLength = 0
            colvarDataHoraAlt.AutoIncrement = False
            colvarDataHoraAlt.IsNullable = True
            colvarDataHoraAlt.IsPrimaryKey = False
            colvarDataHoraAlt.IsForeignKey = False
            colvarDataHoraAlt.IsReadOnly = False
            schema.Columns.Add(colvarDataHoraAlt)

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
            ' CreatedBy and ModifiedBy are the only length-limited columns, both AnsiString of up
            ' to 50 characters. The other columns, none of them strings, use 0.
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

            ' BaseSchema is assigned before the schema is registered. It is the value that Schema
            ' returns and the value its Nothing check tests.
            BaseSchema = schema
            ' add this schema to the provider
            '   so we can query it later
            DataService.Providers("SubSonicProviderIdentificacao").AddSchema("I_BoletimVacinas", schema)
        End If

    End Sub

    ''' <summary>
    ''' Starts a SubSonic Query over this table. Going through Schema ensures the schema is built
    ''' first.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    ''' <summary>
    ''' The key getter reads a plain Integer with no null handling, which matches the non-nullable
    ''' column. The XmlAttribute names make each column serialize as an XML attribute.
    ''' </summary>
    <XmlAttribute("Pk_BoletimVacina")> _
    Public Property Pk_BoletimVacina() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_BoletimVacina)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_BoletimVacina, value)
        End Set
    End Property

    ''' <summary>
    ''' Exposes a nullable integer column as a plain Integer. When the stored value is null, the
    ''' getter returns Nothing, which VB turns into 0 for an Integer. A null ID_Aluno and a stored 0
    ''' therefore read the same; use Id_AlunoHasValue to tell them apart. This setter cannot write
    ''' null.
    ''' </summary>
    <XmlAttribute("Id_Aluno")> _
    Public Property Id_Aluno() As Integer
        Get
            Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Id_Aluno)
            If IsNothing(valueInDb) Then
                ' Nothing returned as an Integer becomes 0.
                Return Nothing
            Else
                Return valueInDb
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_Aluno, value)
        End Set
    End Property
    ''' <summary>
    ''' Reports and controls the null state of ID_Aluno, and is left out of XML. Reading returns
    ''' whether the column is non-null. Setting False writes null. Setting True writes 0 only when
    ''' the column is currently null, and otherwise keeps the existing value. Example: after setting
    ''' Id_AlunoHasValue to False and then to True, Id_Aluno reads 0 and the flag reads True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Id_AlunoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Id_Aluno) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.Id_Aluno, Nothing)
            Else
                ' value is already True in this branch, so only the null test decides whether the
                ' placeholder 0 is written.
                If value And GetColumnValue(Of Integer?)(Columns.Id_Aluno) Is Nothing Then
                    SetColumnValue(Columns.Id_Aluno, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pattern as Id_Aluno: null reads as 0, and Id_VacinaHasValue exposes or
    ''' clears the null.
    ''' </summary>
    <XmlAttribute("Id_Vacina")> _
    Public Property Id_Vacina() As Integer
        Get
            Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Id_Vacina)
            If IsNothing(valueInDb) Then
                Return Nothing
            Else
                Return valueInDb
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_Vacina, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Id_VacinaHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Id_Vacina) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.Id_Vacina, Nothing)
            Else
                If value And GetColumnValue(Of Integer?)(Columns.Id_Vacina) Is Nothing Then
                    SetColumnValue(Columns.Id_Vacina, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null date reads as DateTime(1900, 1, 1) instead of failing. A stored value equal to that
    ''' date cannot be told apart from null through this getter, so check Ultima_DoseHasValue when
    ''' the difference matters.
    ''' </summary>
    <XmlAttribute("Ultima_Dose")> _
    Public Property Ultima_Dose() As DateTime
        Get
            If IsNothing(GetColumnValue(Of Date?)(Columns.Ultima_Dose)) Then
                Return New DateTime(1900, 1, 1)
            Else
                ' This is a second read of the column, reached only after the first read showed it
                ' non-null, so the CType conversion always has a value to convert.
                Return CType(GetColumnValue(Of Date?)(Columns.Ultima_Dose), DateTime)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.Ultima_Dose, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Ultima_DoseHasValue() As Boolean
        Get
            If GetColumnValue(Of Date?)(Columns.Ultima_Dose) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.Ultima_Dose, Nothing)
            Else
                ' Setting the flag True on a null date writes the same 1900 value the getter was
                ' already showing, so Ultima_Dose reads the same before and after.
                If value And GetColumnValue(Of Date?)(Columns.Ultima_Dose) Is Nothing Then
                    SetColumnValue(Columns.Ultima_Dose, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null-to-1900 mapping as Ultima_Dose, with Proxima_DoseHasValue for the null
    ''' state.
    ''' </summary>
    <XmlAttribute("Proxima_Dose")> _
    Public Property Proxima_Dose() As DateTime
        Get
            If IsNothing(GetColumnValue(Of Date?)(Columns.Proxima_Dose)) Then
                Return New DateTime(1900, 1, 1)
            Else
                Return CType(GetColumnValue(Of Date?)(Columns.Proxima_Dose), DateTime)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.Proxima_Dose, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Proxima_DoseHasValue() As Boolean
        Get
            If GetColumnValue(Of Date?)(Columns.Proxima_Dose) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.Proxima_Dose, Nothing)
            Else
                If value And GetColumnValue(Of Date?)(Columns.Proxima_Dose) Is Nothing Then
                    SetColumnValue(Columns.Proxima_Dose, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as False, exactly like a stored False; AtrasadaHasValue tells them apart. Setting
    ''' that flag True on a null stores False, so the visible value does not change.
    ''' </summary>
    <XmlAttribute("Atrasada")> _
    Public Property Atrasada() As Boolean
        Get
            Dim valueInDb As Boolean? = GetColumnValue(Of Boolean?)(Columns.Atrasada)
            If IsNothing(valueInDb) Then
                Return False
            Else
                Return valueInDb
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.Atrasada, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property AtrasadaHasValue() As Boolean
        Get
            If GetColumnValue(Of Boolean?)(Columns.Atrasada) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.Atrasada, Nothing)
            Else
                If value And GetColumnValue(Of Boolean?)(Columns.Atrasada) Is Nothing Then
                    SetColumnValue(Columns.Atrasada, False)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Handles null the same way as Atrasada.
    ''' </summary>
    <XmlAttribute("Terminada")> _
    Public Property Terminada() As Boolean
        Get
            Dim valueInDb As Boolean? = GetColumnValue(Of Boolean?)(Columns.Terminada)
            If IsNothing(valueInDb) Then
                Return False
            Else
                Return valueInDb
            End If
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.Terminada, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property TerminadaHasValue() As Boolean
        Get
            If GetColumnValue(Of Boolean?)(Columns.Terminada) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.Terminada, Nothing)
            Else
                If value And GetColumnValue(Of Boolean?)(Columns.Terminada) Is Nothing Then
                    SetColumnValue(Columns.Terminada, False)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pattern as Id_Aluno: null reads as 0, and the HasValue partner
    ''' distinguishes it.
    ''' </summary>
    <XmlAttribute("Id_Utilizador")> _
    Public Property Id_Utilizador() As Integer
        Get
            Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Id_Utilizador)
            If IsNothing(valueInDb) Then
                Return Nothing
            Else
                Return valueInDb
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_Utilizador, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Id_UtilizadorHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Id_Utilizador) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.Id_Utilizador, Nothing)
            Else
                If value And GetColumnValue(Of Integer?)(Columns.Id_Utilizador) Is Nothing Then
                    SetColumnValue(Columns.Id_Utilizador, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works the same as Id_Utilizador, applied to the ID_Posto column.
    ''' </summary>
    <XmlAttribute("Id_Posto")> _
    Public Property Id_Posto() As Integer
        Get
            Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Id_Posto)
            If IsNothing(valueInDb) Then
                Return Nothing
            Else
                Return valueInDb
            End If
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_Posto, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Id_PostoHasValue() As Boolean
        Get
            If GetColumnValue(Of Integer?)(Columns.Id_Posto) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.Id_Posto, Nothing)
            Else
                If value And GetColumnValue(Of Integer?)(Columns.Id_Posto) Is Nothing Then
                    SetColumnValue(Columns.Id_Posto, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same 1900 fallback for null as the other date columns.
    ''' </summary>
    <XmlAttribute("Data_Hora_Alt")> _
    Public Property Data_Hora_Alt() As DateTime
        Get
            If IsNothing(GetColumnValue(Of Date?)(Columns.Data_Hora_Alt)) Then
                Return New DateTime(1900, 1, 1)
            Else
                Return CType(GetColumnValue(Of Date?)(Columns.Data_Hora_Alt), DateTime)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.Data_Hora_Alt, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property Data_Hora_AltHasValue() As Boolean
        Get
            If GetColumnValue(Of Date?)(Columns.Data_Hora_Alt) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.Data_Hora_Alt, Nothing)
            Else
                If value And GetColumnValue(Of Date?)(Columns.Data_Hora_Alt) Is Nothing Then
                    SetColumnValue(Columns.Data_Hora_Alt, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same 1900 fallback for null as the other date columns.
    ''' </summary>
    <XmlAttribute("CreatedOn")> _
    Public Property CreatedOn() As DateTime
        Get
            If IsNothing(GetColumnValue(Of Date?)(Columns.CreatedOn)) Then
                Return New DateTime(1900, 1, 1)
            Else
                Return CType(GetColumnValue(Of Date?)(Columns.CreatedOn), DateTime)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.CreatedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property CreatedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Date?)(Columns.CreatedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.CreatedOn, Nothing)
            Else
                If value And GetColumnValue(Of Date?)(Columns.CreatedOn) Is Nothing Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' String columns have no HasValue partner. The getter returns whatever GetColumnValue(Of
    ''' String) yields, with no fallback value.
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
    ''' Uses the same 1900 fallback for null as the other date columns.
    ''' </summary>
    <XmlAttribute("ModifiedOn")> _
    Public Property ModifiedOn() As DateTime
        Get
            If IsNothing(GetColumnValue(Of Date?)(Columns.ModifiedOn)) Then
                Return New DateTime(1900, 1, 1)
            Else
                Return CType(GetColumnValue(Of Date?)(Columns.ModifiedOn), DateTime)
            End If
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ModifiedOn, value)
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ModifiedOnHasValue() As Boolean
        Get
            If GetColumnValue(Of Date?)(Columns.ModifiedOn) Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SetColumnValue(Columns.ModifiedOn, Nothing)
            Else
                If value And GetColumnValue(Of Date?)(Columns.ModifiedOn) Is Nothing Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like CreatedBy, this returns the stored string with no substitution.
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

#End Region

#Region "Shared Methods"

    ''' <summary>
    ''' Creates and saves a new row in one call. Every column except the auto-increment key is
    ''' assigned. Because the parameters are non-nullable value types, the integer, date and boolean
    ''' columns are always written as values and never as null, so passing 0 or a 1900 date stores
    ''' that value literally. The generated key is not returned to the caller.
    ''' </summary>
    Public Shared Sub Insert(ByVal varId_Aluno As Integer, ByVal varId_Vacina As Integer, ByVal varUltima_Dose As DateTime, ByVal varProxima_Dose As DateTime, ByVal varAtrasada As Boolean, ByVal varTerminada As Boolean, ByVal varId_Utilizador As Integer, ByVal varId_Posto As Integer, ByVal varData_Hora_Alt As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As New BoletimVacina()

        ' Each assignment goes through a typed setter, which forwards to SetColumnValue with the
        ' matching Columns name.
        item.Id_Aluno = varId_Aluno

        item.Id_Vacina = varId_Vacina

        item.Ultima_Dose = varUltima_Dose

        item.Proxima_Dose = varProxima_Dose

        item.Atrasada = varAtrasada

        item.Terminada = varTerminada

        item.Id_Utilizador = varId_Utilizador

        item.Id_Posto = varId_Posto

        item.Data_Hora_Alt = varData_Hora_Alt

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' Save receives the acting user's name. Inside an ASP.NET request it uses the request
        ' user; otherwise it uses the thread principal, so the helper runs the same way in web and
        ' non-web hosts.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If

    End Sub

    ''' <summary>
    ''' Overwrites the row identified by varPk_BoletimVacina without loading it first. Every column
    ''' is set from the arguments, so the caller must pass the full current values, including
    ''' CreatedOn and CreatedBy, or those values are overwritten.
    ''' </summary>
    Public Shared Sub Update(ByVal varPk_BoletimVacina As Integer, ByVal varId_Aluno As Integer, ByVal varId_Vacina As Integer, ByVal varUltima_Dose As DateTime, ByVal varProxima_Dose As DateTime, ByVal varAtrasada As Boolean, ByVal varTerminada As Boolean, ByVal varId_Utilizador As Integer, ByVal varId_Posto As Integer, ByVal varData_Hora_Alt As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
        Dim item As New BoletimVacina()

        item.Pk_BoletimVacina = varPk_BoletimVacina

        item.Id_Aluno = varId_Aluno

        item.Id_Vacina = varId_Vacina

        item.Ultima_Dose = varUltima_Dose

        item.Proxima_Dose = varProxima_Dose

        item.Atrasada = varAtrasada

        item.Terminada = varTerminada

        item.Id_Utilizador = varId_Utilizador

        item.Id_Posto = varId_Posto

        item.Data_Hora_Alt = varData_Hora_Alt

        item.CreatedOn = varCreatedOn

        item.CreatedBy = varCreatedBy

        item.ModifiedOn = varModifiedOn

        item.ModifiedBy = varModifiedBy

        ' The constructor marked this fresh instance as new. Clearing IsNew makes Save treat it as
        ' the existing row keyed by Pk_BoletimVacina instead of inserting another row.
        item.IsNew = False

        ' Picks the user name the same way as Insert.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If

    End Sub

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Holds the database column names as shared strings. The property accessors pass these to
    ''' GetColumnValue and SetColumnValue, so each string must match the ColumnName set in
    ''' GetTableSchema exactly.
    ''' </summary>
    Public Structure Columns

        ''' <summary>
        ''' A VB Structure must declare at least one instance member, and this field fills that
        ''' role.
        ''' </summary>
        Dim x As Integer

        Public Shared Pk_BoletimVacina As String = "PK_BoletimVacina"
        Public Shared Id_Aluno As String = "ID_Aluno"
        Public Shared Id_Vacina As String = "ID_Vacina"
        Public Shared Ultima_Dose As String = "Ultima_Dose"
        Public Shared Proxima_Dose As String = "Proxima_Dose"
        Public Shared Atrasada As String = "Atrasada"
        Public Shared Terminada As String = "Terminada"
        Public Shared Id_Utilizador As String = "ID_Utilizador"
        Public Shared Id_Posto As String = "ID_Posto"
        Public Shared Data_Hora_Alt As String = "Data_Hora_Alt"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure
#End Region

#Region "Columns Properties"

    ''' <summary>
    ''' Each of these returns a column by its position in Schema.Columns, not by name, so the
    ''' indexes 0 to 13 must stay aligned with the add order in GetTableSchema. Access goes through
    ''' Schema, so the schema is built on first use.
    ''' </summary>
    Public Shared ReadOnly Property Pk_BoletimVacinaColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Id_AlunoColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property Id_VacinaColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property Ultima_DoseColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property Proxima_DoseColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property AtrasadaColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property TerminadaColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property Id_UtilizadorColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property Id_PostoColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(8)
        End Get
    End Property

    Public Shared ReadOnly Property Data_Hora_AltColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(9)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(10)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(11)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return BoletimVacina.Schema.Columns(12)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            ' Index 13 is the last column added, ModifiedBy.
            Return BoletimVacina.Schema.Columns(13)
        End Get
    End Property

#End Region

End Class

End Namespace
