' Maps rows of the D_CalendarioEpocaRecuperacao table onto a SubSonic ActiveRecord. A shared table
' schema is built once and registered with the SubSonicProvider data provider, and every
' constructor, query and typed column accessor then uses it. Instance properties read and write
' column values by the names held in the Columns structure. They turn database nulls into 0 or 1
' January 1900 and expose paired HasValue flags that tell those defaults apart from stored values.
' The shared Insert and Update helpers fill a fresh instance from their parameters and save it
' under the current user's name. The typed column properties index the schema's column list by
' position, so they rely on the order in which GetTableSchema adds columns.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' This is an ActiveRecord class which wraps the D_CalendarioEpocaRecuperacao table.
    ''' </summary>
    <Serializable()> _
    Partial Public Class CalendarioEpocaRecuperacao
        Inherits ActiveRecord(Of CalendarioEpocaRecuperacao)
        ''' <summary>
        ''' Creates a new CalendarioEpocaRecuperacao instance.
        ''' </summary>
        Public Sub New()
            ' The schema must exist before defaults are applied or values are set, because column
            ' access goes through it; MarkNew then flags the instance so that Save inserts it.
            Call SetSQLProps()
            Call InitSetDefaults()
            Call MarkNew()
        End Sub
        ''' <summary>
        ''' Creates a new CalendarioEpocaRecuperacao instance.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            ' Unlike the parameterless constructor, this one skips SetDefaults: passing True
            ' applies ForceDefaults instead, and passing False leaves the columns with neither set
            ' of defaults.
            Call SetSQLProps()
            If useDatabaseDefaults Then
                Call ForceDefaults()
            End If
            Call MarkNew()
        End Sub
        ''' <summary>
        ''' Wraps the base SetDefaults so that the three constructors that use it share one call.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub
        ''' <summary>
        ''' Creates a new CalendarioEpocaRecuperacao instance.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            ' This constructor does not call MarkNew, so whether the instance counts as new is
            ' left to what LoadByKey does with the key.
            Call SetSQLProps()
            Call InitSetDefaults()
            Call LoadByKey(keyID)
        End Sub
        ''' <summary>
        ''' Creates a new CalendarioEpocaRecuperacao instance.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            ' Loads by any column name and value, such as Columns.Fk_Disciplina and 5, instead of
            ' by primary key; the name should be one of the strings in the Columns structure.
            Call SetSQLProps()
            Call InitSetDefaults()
            Call LoadByParam(columnName, columnValue)
        End Sub
        ''' <summary>
        ''' Shared and safe to call repeatedly, because GetTableSchema only does its work until the
        ''' schema is marked initialized.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            Call GetTableSchema()
        End Sub
        ''' <summary>
        ''' Return the schema of CalendarioEpocaRecuperacao 
        ''' </summary>
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' Builds the schema on first access, so shared members such as CreateQuery and the
                ' typed column properties work before any instance has been created.
                If BaseSchema Is Nothing Then
                    Call SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property
        ''' <summary>
        ''' Declares the twelve columns in a fixed order, stores the result as BaseSchema, and
        ''' registers it with the SubSonicProvider provider under the table name so that later
        ''' queries can resolve it.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            ' This guard keeps the schema from being rebuilt and registered again on every
            ' constructor call.
            If (Not IsSchemaInitialized) Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("D_CalendarioEpocaRecuperacao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection
                schema.SchemaName = "dbo"
                'columns

                Dim colvarPkCalendarioEpocaRecuperacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                ' The primary key is an identity column: AutoIncrement True means the database
                ' assigns its value on insert, which is why Insert never sets it.
                colvarPkCalendarioEpocaRecuperacao.ColumnName = "PK_CalendarioEpocaRecuperacao"
                colvarPkCalendarioEpocaRecuperacao.DataType = DbType.Int32
                colvarPkCalendarioEpocaRecuperacao.MaxLength = 0
                colvarPkCalendarioEpocaRecuperacao.AutoIncrement = True
                colvarPkCalendarioEpocaRecuperacao.IsNullable = False
                colvarPkCalendarioEpocaRecuperacao.IsPrimaryKey = True
                colvarPkCalendarioEpocaRecuperacao.IsForeignKey = False
                colvarPkCalendarioEpocaRecuperacao.IsReadOnly = False
                schema.Columns.Add(colvarPkCalendarioEpocaRecuperacao)

                ' The four FK_ integer columns are nullable and declared with IsForeignKey False,
                ' so the schema itself carries no link to other tables.
                Dim colvarFkEpocaRecuperacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkEpocaRecuperacao.ColumnName = "FK_EpocaRecuperacao"
                colvarFkEpocaRecuperacao.DataType = DbType.Int32
                colvarFkEpocaRecuperacao.MaxLength = 0
                colvarFkEpocaRecuperacao.AutoIncrement = False
                colvarFkEpocaRecuperacao.IsNullable = True
                colvarFkEpocaRecuperacao.IsPrimaryKey = False
                colvarFkEpocaRecuperacao.IsForeignKey = False
                colvarFkEpocaRecuperacao.IsReadOnly = False
                schema.Columns.Add(colvarFkEpocaRecuperacao)

                Dim colvarFkDisciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkDisciplina.ColumnName = "FK_Disciplina"
                colvarFkDisciplina.DataType = DbType.Int32
                colvarFkDisciplina.MaxLength = 0
                colvarFkDisciplina.AutoIncrement = False
                colvarFkDisciplina.IsNullable = True
                colvarFkDisciplina.IsPrimaryKey = False
                colvarFkDisciplina.IsForeignKey = False
                colvarFkDisciplina.IsReadOnly = False
                schema.Columns.Add(colvarFkDisciplina)

                Dim colvarFkModulo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkModulo.ColumnName = "FK_Modulo"
                colvarFkModulo.DataType = DbType.Int32
                colvarFkModulo.MaxLength = 0
                colvarFkModulo.AutoIncrement = False
                colvarFkModulo.IsNullable = True
                colvarFkModulo.IsPrimaryKey = False
                colvarFkModulo.IsForeignKey = False
                colvarFkModulo.IsReadOnly = False
                schema.Columns.Add(colvarFkModulo)

                ' DataProva holds the date as a DateTime, while the time of day is kept separately
                ' as text in HoraProva.
                Dim colvarDataProva As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDataProva.ColumnName = "DataProva"
                colvarDataProva.DataType = DbType.DateTime
                colvarDataProva.MaxLength = 0
                colvarDataProva.AutoIncrement = False
                colvarDataProva.IsNullable = True
                colvarDataProva.IsPrimaryKey = False
                colvarDataProva.IsForeignKey = False
                colvarDataProva.IsReadOnly = False
                schema.Columns.Add(colvarDataProva)

                Dim colvarHoraProva As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarHoraProva.ColumnName = "HoraProva"
                ' HoraProva is free text of up to 50 non-Unicode characters, so no time format is
                ' enforced at this level.
                colvarHoraProva.DataType = DbType.AnsiString
                colvarHoraProva.MaxLength = 50
                colvarHoraProva.AutoIncrement = False
                colvarHoraProva.IsNullable = True
                colvarHoraProva.IsPrimaryKey = False
                colvarHoraProva.IsForeignKey = False
                colvarHoraProva.IsReadOnly = False
                schema.Columns.Add(colvarHoraProva)

                Dim colvarFkProfessor As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkProfessor.ColumnName = "FK_Professor"
                colvarFkProfessor.DataType = DbType.Int32
                colvarFkProfessor.MaxLength = 0
                colvarFkProfessor.AutoIncrement = False
                colvarFkProfessor.IsNullable = True
                colvarFkProfessor.IsPrimaryKey = False
                colvarFkProfessor.IsForeignKey = False
                colvarFkProfessor.IsReadOnly = False
                schema.Columns.Add(colvarFkProfessor)

                ' The four audit columns are ordinary nullable columns in this schema, with no
                ' read-only flag and no automatic value declared here.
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
                Dim colvarSalaProva As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                ' SalaProva is added last, after the audit columns, which is why it sits at index
                ' 11 in the typed column properties.
                colvarSalaProva.ColumnName = "SalaProva"
                colvarSalaProva.DataType = DbType.AnsiString
                colvarSalaProva.MaxLength = 255
                colvarSalaProva.AutoIncrement = False
                colvarSalaProva.IsNullable = True
                colvarSalaProva.IsPrimaryKey = False
                colvarSalaProva.IsForeignKey = False
                colvarSalaProva.IsReadOnly = False
                schema.Columns.Add(colvarSalaProva)
                ' The Schema property checks BaseSchema, so assigning it here lets later calls
                ' return this table instead of building it again.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_CalendarioEpocaRecuperacao", schema)
            End If
        End Sub
        ''' <summary>
        ''' Query accessor for building queries against the CalendarioEpocaRecuperacao table.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            ' Each call returns a new query bound to the shared schema, and the schema is created
            ' first if needed.
            Return New Query(Schema)
        End Function
#Region "Properties"

        <XmlAttribute("Pk_CalendarioEpocaRecuperacao")> _
       Public Property Pk_CalendarioEpocaRecuperacao() As Integer
            Get
                ' The primary key is read as a plain Integer because the column is declared not
                ' nullable.
                Return GetColumnValue(Of Integer)(Columns.Pk_CalendarioEpocaRecuperacao)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_CalendarioEpocaRecuperacao, value)
            End Set
        End Property

        <XmlAttribute("Fk_EpocaRecuperacao")> _
        Public Property Fk_EpocaRecuperacao() As Integer
            Get
                ' A database null is returned as 0, so this getter cannot tell null from a stored
                ' 0; Fk_EpocaRecuperacaoHasValue reports which one it is.
                Dim value As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_EpocaRecuperacao)
                If value.HasValue Then
                    Return value.Value
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                ' Setting any Integer, including 0, stores a real value; only the HasValue
                ' property can put null back.
                SetColumnValue(Columns.Fk_EpocaRecuperacao, value)
            End Set
        End Property

        ''' <summary>
        ''' Paired flag for the nullable column. Reading it reports whether a value is stored.
        ''' Writing False clears the column to null, and writing True stores 0 only when the column
        ''' is currently null, leaving any existing value untouched. Example: after True is set on a
        ''' null column, Fk_EpocaRecuperacao reads 0 and this flag reads True.
        ''' </summary>
        <XmlIgnore()>
        Public Property [Fk_EpocaRecuperacaoHasValue]() As Boolean
            Get
                Return GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_EpocaRecuperacao).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val As System.Nullable(Of Integer) = Me.GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_EpocaRecuperacao)
                If value = False Then
                    DirectCast(Me, ActiveRecord(Of CalendarioEpocaRecuperacao)).SetColumnValue(Columns.Fk_EpocaRecuperacao, Nothing)
                Else
                    ' Reached only when value is True, so this test reduces to checking that no
                    ' value is stored yet.
                    If value And (val Is Nothing) Then
                        DirectCast(Me, ActiveRecord(Of CalendarioEpocaRecuperacao)).SetColumnValue(Columns.Fk_EpocaRecuperacao, 0)
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same null-to-0 mapping and HasValue pairing as Fk_EpocaRecuperacao.
        ''' </summary>
        <XmlAttribute("Fk_Disciplina")> _
        Public Property Fk_Disciplina() As Integer
            Get
                Dim value As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Disciplina)
                If value.HasValue Then
                    Return value.Value
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Disciplina, value)
            End Set
        End Property

        ''' <summary>
        ''' Writing False stores Nothing, and writing True on a null column stores 0.
        ''' </summary>
        <XmlIgnore()>
        Public Property [Fk_DisciplinaHasValue]() As Boolean
            Get
                Return GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Disciplina).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val As System.Nullable(Of Integer) = Me.GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Disciplina)
                If value = False Then
                    DirectCast(Me, ActiveRecord(Of CalendarioEpocaRecuperacao)).SetColumnValue(Columns.Fk_Disciplina, Nothing)
                Else
                    If value And (val Is Nothing) Then
                        DirectCast(Me, ActiveRecord(Of CalendarioEpocaRecuperacao)).SetColumnValue(Columns.Fk_Disciplina, 0)
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' A null FK_Modulo reads as 0, just like the other integer columns.
        ''' </summary>
        <XmlAttribute("Fk_Modulo")> _
        Public Property Fk_Modulo() As Integer
            Get
                Dim value As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Modulo)
                If value.HasValue Then
                    Return value.Value
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Modulo, value)
            End Set
        End Property

        ''' <summary>
        ''' Writing True on a column that already holds a value, such as 7, leaves 7 in place.
        ''' </summary>
        <XmlIgnore()>
        Public Property [Fk_ModuloHasValue]() As Boolean
            Get
                Return GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Modulo).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val As System.Nullable(Of Integer) = Me.GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Modulo)
                If value = False Then
                    DirectCast(Me, ActiveRecord(Of CalendarioEpocaRecuperacao)).SetColumnValue(Columns.Fk_Modulo, Nothing)
                Else
                    If value And (val Is Nothing) Then
                        DirectCast(Me, ActiveRecord(Of CalendarioEpocaRecuperacao)).SetColumnValue(Columns.Fk_Modulo, 0)
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' A null date is reported as 1 January 1900, the same value the DataProvaHasValue setter
        ''' writes when it is switched on, so check DataProvaHasValue rather than comparing dates.
        ''' </summary>
        <XmlAttribute("DataProva")> _
        Public Property DataProva() As DateTime
            Get
                Dim value As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataProva)
                If value.HasValue Then
                    Return value.Value
                Else
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DataProva, value)
            End Set
        End Property

        ''' <summary>
        ''' Writing True on a null DataProva stores 1 January 1900 as an actual value, so once saved
        ''' the column is no longer null in the database.
        ''' </summary>
        <XmlIgnore()>
        Public Property [DataProvaHasValue]() As Boolean
            Get
                Return GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataProva).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val As System.Nullable(Of DateTime) = Me.GetColumnValue(Of System.Nullable(Of DateTime))(Columns.DataProva)
                If value = False Then
                    DirectCast(Me, ActiveRecord(Of CalendarioEpocaRecuperacao)).SetColumnValue(Columns.DataProva, Nothing)
                Else
                    If value And (val Is Nothing) Then
                        DirectCast(Me, ActiveRecord(Of CalendarioEpocaRecuperacao)).SetColumnValue(Columns.DataProva, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' String properties have no HasValue pair because a String can itself carry Nothing.
        ''' </summary>
        <XmlAttribute("HoraProva")> _
        Public Property HoraProva() As String
            Get
                Return GetColumnValue(Of String)(Columns.HoraProva)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.HoraProva, value)
            End Set
        End Property

        ''' <summary>
        ''' Uses the shorter Integer? syntax but behaves like the other FK getters: null reads as 0.
        ''' </summary>
        <XmlAttribute("Fk_Professor")> _
        Public Property Fk_Professor As Integer
            Get
                Dim value As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
                Return If(value.HasValue, value.Value, 0)
            End Get
            Set(value As Integer)
                SetColumnValue(Columns.Fk_Professor, value)
            End Set
        End Property

        ''' <summary>
        ''' Handles the same three cases as the other HasValue setters, written as If and ElseIf
        ''' without DirectCast: False clears the column, True on null stores 0, and True on a value
        ''' changes nothing.
        ''' </summary>
        <XmlIgnore> _
        Public Property Fk_ProfessorHasValue As Boolean
            Get
                Return GetColumnValue(Of Integer?)(Columns.Fk_Professor).HasValue
            End Get
            Set(value As Boolean)
                Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
                If Not value Then
                    SetColumnValue(Columns.Fk_Professor, Nothing)
                ElseIf value And (val Is Nothing) Then
                    SetColumnValue(Columns.Fk_Professor, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A null CreatedOn reads as 1 January 1900; the getter never writes that default back into
        ''' the record.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim value As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                If value.HasValue Then
                    Return value.Value
                Else
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Switching this on for a null column stores 1 January 1900, which the getter cannot tell
        ''' apart from an absent value.
        ''' </summary>
        <XmlIgnore()>
        Public Property [CreatedOnHasValue]() As Boolean
            Get
                Return GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val As System.Nullable(Of DateTime) = Me.GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                If value = False Then
                    DirectCast(Me, ActiveRecord(Of CalendarioEpocaRecuperacao)).SetColumnValue(Columns.CreatedOn, Nothing)
                Else
                    If value And (val Is Nothing) Then
                        DirectCast(Me, ActiveRecord(Of CalendarioEpocaRecuperacao)).SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' The schema allows up to 50 characters; this setter does not check the length.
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
        ''' Null reads as 1 January 1900, the same mapping as CreatedOn.
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim value As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                If value.HasValue Then
                    Return value.Value
                Else
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Same three-case behaviour as CreatedOnHasValue, applied to ModifiedOn.
        ''' </summary>
        <XmlIgnore()>
        Public Property [ModifiedOnHasValue]() As Boolean
            Get
                Return GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn).HasValue
            End Get
            Set(ByVal value As Boolean)
                Dim val As System.Nullable(Of DateTime) = Me.GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                If value = False Then
                    DirectCast(Me, ActiveRecord(Of CalendarioEpocaRecuperacao)).SetColumnValue(Columns.ModifiedOn, Nothing)
                Else
                    If value And (val Is Nothing) Then
                        DirectCast(Me, ActiveRecord(Of CalendarioEpocaRecuperacao)).SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' The schema allows up to 50 characters; this setter does not check the length.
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
        ''' The schema allows up to 255 characters; this setter does not check the length.
        ''' </summary>
        <XmlAttribute("SalaProva")> _
       Public Property SalaProva() As String
            Get
                Return GetColumnValue(Of String)(Columns.SalaProva)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.SalaProva, value)
            End Set
        End Property
#End Region
#Region "ForeignKey Properties"
#End Region
#Region "Methods"
        ''' <summary>
        ''' Builds a new record, copies every non-key column from the arguments and saves it as an
        ''' insert, leaving the key to the database. Integer and DateTime parameters cannot be
        ''' Nothing, so every FK and date column is stored as a value, for example 0 rather than
        ''' null.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_EpocaRecuperacao As Integer, ByVal varFk_Disciplina As Integer, ByVal varFk_Modulo As Integer, ByVal varDataProva As DateTime, ByVal varHoraProva As String, ByVal varFk_Professor As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varSalaProva As String)
            Dim ins As CalendarioEpocaRecuperacao = New CalendarioEpocaRecuperacao()
            ins.Fk_EpocaRecuperacao = varFk_EpocaRecuperacao
            ins.Fk_Disciplina = varFk_Disciplina
            ins.Fk_Modulo = varFk_Modulo
            ins.DataProva = varDataProva
            ins.HoraProva = varHoraProva
            ins.Fk_Professor = varFk_Professor
            ins.CreatedOn = varCreatedOn
            ins.CreatedBy = varCreatedBy
            ins.ModifiedOn = varModifiedOn
            ins.ModifiedBy = varModifiedBy
            ins.SalaProva = varSalaProva
            ' Outside a web request HttpContext.Current is Nothing, so the user name comes from
            ' the thread's principal; inside a request it comes from the request's user.
            If System.Web.HttpContext.Current Is Nothing Then
                ins.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            Else
                ins.Save(HttpContext.Current.User.Identity.Name)
            End If
        End Sub
        ''' <summary>
        ''' Writes every column of the row identified by varPk_CalendarioEpocaRecuperacao without
        ''' loading it first, so each column, including CreatedOn and CreatedBy, is overwritten with
        ''' the arguments given.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_CalendarioEpocaRecuperacao As Integer, ByVal varFk_EpocaRecuperacao As Integer, ByVal varFk_Disciplina As Integer, ByVal varFk_Modulo As Integer, ByVal varDataProva As DateTime, ByVal varHoraProva As String, ByVal varFk_Professor As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varSalaProva As String)
            Dim Item As CalendarioEpocaRecuperacao = New CalendarioEpocaRecuperacao()
            Item.Pk_CalendarioEpocaRecuperacao = varPk_CalendarioEpocaRecuperacao
            Item.Fk_EpocaRecuperacao = varFk_EpocaRecuperacao
            Item.Fk_Disciplina = varFk_Disciplina
            Item.Fk_Modulo = varFk_Modulo
            Item.DataProva = varDataProva
            Item.HoraProva = varHoraProva
            Item.Fk_Professor = varFk_Professor
            Item.CreatedOn = varCreatedOn
            Item.CreatedBy = varCreatedBy
            Item.ModifiedOn = varModifiedOn
            Item.ModifiedBy = varModifiedBy
            Item.SalaProva = varSalaProva
            ' A freshly constructed instance is marked new, so clearing IsNew makes Save treat it
            ' as an existing row and update it by the key set above instead of inserting it.
            Item.IsNew = False
            ' Chooses the user name the same way as Insert.
            If System.Web.HttpContext.Current Is Nothing Then
                Item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            Else
                Item.Save(HttpContext.Current.User.Identity.Name)
            End If
        End Sub
#End Region
#Region "Typed Columns"

        ''' <summary>
        ''' The indexes follow the order in which GetTableSchema adds columns, from 0 for the key to
        ''' 11 for SalaProva; inserting a column in the middle of that method shifts every later
        ''' index.
        ''' </summary>
        Public Shared ReadOnly Property Pk_CalendarioEpocaRecuperacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property


        ''' <summary>
        ''' Index 1, because FK_EpocaRecuperacao is the first column added after the key.
        ''' </summary>
        Public Shared ReadOnly Property Fk_EpocaRecuperacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property


        Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property


        Public Shared ReadOnly Property Fk_ModuloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property


        ''' <summary>
        ''' Index 4, the first column after the three FK_ integers.
        ''' </summary>
        Public Shared ReadOnly Property DataProvaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property


        Public Shared ReadOnly Property HoraProvaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property
        ''' <summary>
        ''' Index 6, because FK_Professor is added right after HoraProva.
        ''' </summary>
        Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property


        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property


        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property


        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property


        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property
        ''' <summary>
        ''' Index 11, the last column added.
        ''' </summary>
        Public Shared ReadOnly Property SalaProvaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property
#End Region
#Region "Columns Struct"
        ''' <summary>
        ''' Holds the database column names as shared strings used by every property accessor and
        ''' for building queries; the names keep the database's PK_ and FK_ capitals, while the
        ''' property names use Pk_ and Fk_.
        ''' </summary>
        Public Structure Columns
            Public x As Integer
            Public Shared Pk_CalendarioEpocaRecuperacao As String = "PK_CalendarioEpocaRecuperacao"
            Public Shared Fk_EpocaRecuperacao As String = "FK_EpocaRecuperacao"
            Public Shared Fk_Disciplina As String = "FK_Disciplina"
            Public Shared Fk_Modulo As String = "FK_Modulo"
            Public Shared DataProva As String = "DataProva"
            Public Shared HoraProva As String = "HoraProva"
            Public Shared Fk_Professor As String = "FK_Professor"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared SalaProva As String = "SalaProva"
        End Structure
#End Region
    End Class
End Namespace
