' Maps the dbo.H_HorarioDatas table onto a SubSonic ActiveRecord class, HorarioData, and gives it
' a list type, HorarioDataCollection, that can prune itself in memory. GetTableSchema builds the
' column schema once, when first needed. It stores the schema in BaseSchema and registers it with
' the SubSonicProvider. Every constructor runs that step first, and so does the Schema property
' while BaseSchema is still Nothing. The typed properties read and write values by the name
' strings held in the Columns structure. The typed column accessors fetch schema columns by
' position, so they depend on the order in which columns are added. The shared Insert and Update
' methods fill a fresh record from their arguments and save it under the current identity name.
Option Strict Off
Imports GalmelioServices
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace DAL


    ''' <summary>
    ''' Strongly-typed collection for the Horario class.
    ''' </summary>
    <Serializable()> _
    Public Class HorarioDataCollection
        Inherits ActiveList(Of HorarioData, HorarioDataCollection)

        Public Sub New()


        End Sub

        ''' <summary>
        ''' Removes, in place, each item that fails any where condition using Comparison.Equals,
        ''' then returns this same instance rather than a new list. Conditions with any other
        ''' comparison are ignored. An item is only dropped on an Equals mismatch, and when wheres
        ''' is empty nothing is removed.
        ''' </summary>
        Public Function Filter() As HorarioDataCollection
            ' Walks from the last index down to 0, so removing the current item only shifts items
            ' already visited. With 3 items, removing index 2 leaves indices 1 and 0 pointing at
            ' the same unvisited items. An upward scan would skip the item that follows each
            ' removal.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As HorarioData = Me(i)

                For Each w As SubSonic.Where In wheres
                    ' Reset for each condition, so only the condition being checked decides
                    ' whether this item goes.
                    Dim remove As Boolean = False
                    Dim trueVal As Boolean
                    ' ColumnName is looked up as a public property name of HorarioData, ignoring
                    ' case. The property spelling Fk_Sala and the column name FK_Sala both
                    ' match.
                    Dim property1 As System.Reflection.PropertyInfo = item.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    ' A property without a getter leaves remove False, so that condition never
                    ' removes the item.
                    trueVal = property1.CanRead

                    If trueVal Then
                        ' The value comes through the public property, not the raw column. A null
                        ' Data or CreatedOn therefore compares as 1900-01-01, and a null
                        ' Fk_OfertaCurricular compares as 0.
                        Dim val As Object = property1.GetValue(item, Nothing)
                        Select Case w.Comparison
                            Case Comparison.Equals
                                ' This is equality of boxed values, so the types must agree as
                                ' well as the numbers. With Fk_Sala = 5, an Integer 5 parameter
                                ' keeps the item, while a Long 5 or the string "5" is unequal and
                                ' removes it.
                                If Not val.Equals(w.ParameterValue) Then
                                    remove = True
                                End If
                        End Select
                    End If

                    If remove Then
                        ' Exit For stops testing further conditions against an item that is no
                        ' longer in the list. The outer loop then continues at i - 1.
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next

            ' The caller gets the same, now shorter, collection it called Filter on.
            Return Me
        End Function


    End Class

    ''' <summary>
    ''' This is an ActiveRecord class which wraps the H_HorarioDatas table.
    ''' </summary>
    <Serializable()> _
    Public Class HorarioData
        Inherits ActiveRecord(Of HorarioData)
#Region " .ctors and Default Settings "

        ''' <summary>
        ''' Creates a blank record. It loads the schema, applies SetDefaults, then calls MarkNew so
        ''' the record is treated as a new row. Insert relies on this constructor.
        ''' </summary>
        Public Sub New()
            Me.SetSQLProps()
            Me.InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Skips SetDefaults. With useDatabaseDefaults True it calls ForceDefaults instead; with
        ''' False no defaults step runs before MarkNew.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            Me.SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Single wrapper around SetDefaults, shared by the parameterless, key and column/value
        ''' constructors.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Applies defaults before LoadByKey, so values read for the row with primary key keyID are
        ''' set after the defaults. This constructor does not call MarkNew.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            Me.SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub
        ''' <summary>
        ''' columnName is a database column name such as the strings in Columns, for example
        ''' "FK_Sala", not a property name.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            Me.SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Only delegates to GetTableSchema. Each constructor calls it first, so the schema exists
        ''' before any column value is read or set.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region


#Region " Schema and Query Accessor  "
        ''' <summary>
        ''' Lazy accessor for the shared table definition. While BaseSchema is Nothing it builds the
        ''' schema first, so shared callers such as CreateQuery and the typed column properties work
        ''' without any instance having been created.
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
        ''' Builds the definition only when IsSchemaInitialized is False. Columns are added in a
        ''' fixed order, fourteen in all, and that order is the index used by the Typed Columns
        ''' region (0 for PK_HorarioDatas through 13 for HoraTermo).
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As New TableSchema.Table("H_HorarioDatas", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"


                Dim colvarPk_HorarioDatas As New TableSchema.TableColumn(schema)
                colvarPk_HorarioDatas.ColumnName = "PK_HorarioDatas"
                colvarPk_HorarioDatas.DataType = DbType.Int32
                colvarPk_HorarioDatas.MaxLength = 0
                ' The key is auto-increment and non-nullable. Insert never sets it, while Update
                ' must supply it.
                colvarPk_HorarioDatas.AutoIncrement = True
                colvarPk_HorarioDatas.IsNullable = False
                colvarPk_HorarioDatas.IsPrimaryKey = True
                ' None of the FK_ columns is flagged IsForeignKey either. At this level they are
                ' plain Int32 columns.
                colvarPk_HorarioDatas.IsForeignKey = False
                colvarPk_HorarioDatas.IsReadOnly = False
                schema.Columns.Add(colvarPk_HorarioDatas)

                Dim colvarData As New TableSchema.TableColumn(schema)
                colvarData.ColumnName = "Data"
                colvarData.DataType = DbType.DateTime
                colvarData.MaxLength = 0
                colvarData.AutoIncrement = False
                colvarData.IsNullable = True
                colvarData.IsPrimaryKey = False
                colvarData.IsForeignKey = False
                colvarData.IsReadOnly = False
                schema.Columns.Add(colvarData)

                Dim colvarTempoLectivo As New TableSchema.TableColumn(schema)
                colvarTempoLectivo.ColumnName = "TempoLectivo"
                colvarTempoLectivo.DataType = DbType.Int32
                colvarTempoLectivo.MaxLength = 0
                colvarTempoLectivo.AutoIncrement = False
                colvarTempoLectivo.IsNullable = False
                colvarTempoLectivo.IsPrimaryKey = False
                colvarTempoLectivo.IsForeignKey = False
                colvarTempoLectivo.IsReadOnly = False
                ' DefaultSetting holds the database default expression text for this non-nullable
                ' integer. FK_OfertaTurno, FK_Sala and FK_Turma carry the same setting.
                colvarTempoLectivo.DefaultSetting = "((0))"
                schema.Columns.Add(colvarTempoLectivo)

                Dim colvarFk_OfertaTurno As New TableSchema.TableColumn(schema)
                colvarFk_OfertaTurno.ColumnName = "FK_OfertaTurno"
                colvarFk_OfertaTurno.DataType = DbType.Int32
                colvarFk_OfertaTurno.MaxLength = 0
                colvarFk_OfertaTurno.AutoIncrement = False
                colvarFk_OfertaTurno.IsNullable = False
                colvarFk_OfertaTurno.IsPrimaryKey = False
                colvarFk_OfertaTurno.IsForeignKey = False
                colvarFk_OfertaTurno.IsReadOnly = False
                colvarFk_OfertaTurno.DefaultSetting = "((0))"
                schema.Columns.Add(colvarFk_OfertaTurno)

                Dim colvarFk_Sala As New TableSchema.TableColumn(schema)
                colvarFk_Sala.ColumnName = "FK_Sala"
                colvarFk_Sala.DataType = DbType.Int32
                colvarFk_Sala.MaxLength = 0
                colvarFk_Sala.AutoIncrement = False
                colvarFk_Sala.IsNullable = False
                colvarFk_Sala.IsPrimaryKey = False
                colvarFk_Sala.IsForeignKey = False
                colvarFk_Sala.IsReadOnly = False
                colvarFk_Sala.DefaultSetting = "((0))"
                schema.Columns.Add(colvarFk_Sala)

                Dim colvarFk_Turma As New TableSchema.TableColumn(schema)
                colvarFk_Turma.ColumnName = "FK_Turma"
                colvarFk_Turma.DataType = DbType.Int32
                colvarFk_Turma.MaxLength = 0
                colvarFk_Turma.AutoIncrement = False
                colvarFk_Turma.IsNullable = False
                colvarFk_Turma.IsPrimaryKey = False
                colvarFk_Turma.IsForeignKey = False
                colvarFk_Turma.IsReadOnly = False
                colvarFk_Turma.DefaultSetting = "((0))"
                schema.Columns.Add(colvarFk_Turma)

                Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                schema.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                ' CreatedBy and ModifiedBy are AnsiString columns limited to 50 characters.
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                schema.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                schema.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                schema.Columns.Add(colvarModifiedBy)

                Dim colvarFk_OfertaCurricular As New TableSchema.TableColumn(schema)
                colvarFk_OfertaCurricular.ColumnName = "FK_OfertaCurricular"
                colvarFk_OfertaCurricular.DataType = DbType.Int32
                colvarFk_OfertaCurricular.MaxLength = 0
                colvarFk_OfertaCurricular.AutoIncrement = False
                colvarFk_OfertaCurricular.IsNullable = True
                colvarFk_OfertaCurricular.IsPrimaryKey = False
                colvarFk_OfertaCurricular.IsForeignKey = False
                colvarFk_OfertaCurricular.IsReadOnly = False
                schema.Columns.Add(colvarFk_OfertaCurricular)

                Dim colvarFk_DoProfessor_Unused As New TableSchema.TableColumn(schema)
                colvarFk_DoProfessor_Unused.ColumnName = "FK_DoProfessor_UNUSED"
                colvarFk_DoProfessor_Unused.DataType = DbType.Int32
                colvarFk_DoProfessor_Unused.MaxLength = 0
                colvarFk_DoProfessor_Unused.AutoIncrement = False
                colvarFk_DoProfessor_Unused.IsNullable = True
                colvarFk_DoProfessor_Unused.IsPrimaryKey = False
                colvarFk_DoProfessor_Unused.IsForeignKey = False
                colvarFk_DoProfessor_Unused.IsReadOnly = False
                schema.Columns.Add(colvarFk_DoProfessor_Unused)

                Dim colvarHoraInicio As New TableSchema.TableColumn(schema)
                colvarHoraInicio.ColumnName = "HoraInicio"
                colvarHoraInicio.DataType = DbType.AnsiString
                ' HoraInicio and HoraTermo are stored as AnsiString of at most 10 characters
                ' rather than as a time type. The properties pass the text through unchecked.
                colvarHoraInicio.MaxLength = 10
                colvarHoraInicio.AutoIncrement = False
                colvarHoraInicio.IsNullable = True
                colvarHoraInicio.IsPrimaryKey = False
                colvarHoraInicio.IsForeignKey = False
                colvarHoraInicio.IsReadOnly = False
                schema.Columns.Add(colvarHoraInicio)

                Dim colvarHoraTermo As New TableSchema.TableColumn(schema)
                colvarHoraTermo.ColumnName = "HoraTermo"
                colvarHoraTermo.DataType = DbType.AnsiString
                colvarHoraTermo.MaxLength = 10
                colvarHoraTermo.AutoIncrement = False
                colvarHoraTermo.IsNullable = True
                colvarHoraTermo.IsPrimaryKey = False
                colvarHoraTermo.IsForeignKey = False
                colvarHoraTermo.IsReadOnly = False
                schema.Columns.Add(colvarHoraTermo)

                ' BaseSchema is set before the provider registration, so the Schema property
                ' returns this table from now on.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("H_HorarioDatas", schema)
            End If
        End Sub

        Public Shared Function CreateQuery() As Query
            ' Goes through Schema rather than BaseSchema, so a query can be created before any
            ' instance exists.
            Return New Query(Schema)
        End Function

#End Region

#Region " Props "

        ''' <summary>
        ''' The XmlAttribute names follow the property spelling (Pk_, Fk_), which differs in case
        ''' from the database column names in Columns.
        ''' </summary>
        <XmlAttribute("Pk_HorarioDatas")> _
        Public Property Pk_HorarioDatas() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_HorarioDatas)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_HorarioDatas, value)
            End Set
        End Property

        <XmlAttribute("Data")> _
        Public Property Data() As DateTime
            Get
                ' A null column cannot be returned as a plain DateTime, so the getter returns
                ' 1900-01-01 instead. A stored 1900-01-01 and a null look the same here; only
                ' DataHasValue tells them apart.
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.Data) IsNot Nothing Then
                    Return GetColumnValue(Of Nullable(Of DateTime))(Columns.Data).Value
                Else
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.Data, value)
            End Set
        End Property

        ''' <summary>
        ''' Excluded from XML so only the Data value itself is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property DataHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of DateTime))(Columns.Data) IsNot Nothing
            End Get

            Set(ByVal value As Boolean)
                Dim nullable As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data)
                ' False writes Nothing to the column. True on a null column writes the 1900-01-01
                ' placeholder. True on a column that already holds a value changes nothing, so an
                ' existing value stays as it is.
                If Not value Then
                    SetColumnValue(Columns.Data, Nothing)
                ElseIf value And Not nullable.HasValue Then
                    SetColumnValue(Columns.Data, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' TempoLectivo, Fk_OfertaTurno, Fk_Sala and Fk_Turma are non-nullable columns, so they are
        ''' read straight as Integer with no HasValue companion.
        ''' </summary>
        <XmlAttribute("TempoLectivo")> _
        Public Property TempoLectivo() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.TempoLectivo)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.TempoLectivo, value)
            End Set
        End Property

        <XmlAttribute("Fk_OfertaTurno")> _
        Public Property Fk_OfertaTurno() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Fk_OfertaTurno)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_OfertaTurno, value)
            End Set
        End Property

        <XmlAttribute("Fk_Sala")> _
        Public Property Fk_Sala() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Fk_Sala)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Sala, value)
            End Set
        End Property

        <XmlAttribute("Fk_Turma")> _
        Public Property Fk_Turma() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Fk_Turma)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Turma, value)
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                ' Same null-to-1900-01-01 handling as Data, paired with CreatedOnHasValue.
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) IsNot Nothing Then
                    Return GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn).Value
                Else
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) IsNot Nothing
            End Get

            Set(ByVal value As Boolean)
                Dim nullable As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                ' Same rule as DataHasValue: False stores Nothing, True on a null column stores
                ' 1900-01-01, and True on an existing value keeps it.
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not nullable.HasValue Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        <XmlAttribute("CreatedBy")> _
        Public Property CreatedBy() As String
            Get
                ' Returns the stored string, which may be Nothing since the column is nullable.
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                ' Same null-to-1900-01-01 handling as Data, paired with ModifiedOnHasValue.
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) IsNot Nothing Then
                    Return GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn).Value
                Else
                    Return New DateTime(1900, 1, 1)
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) IsNot Nothing
            End Get

            Set(ByVal value As Boolean)
                Dim nullable As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                ' False stores Nothing, True on a null column stores 1900-01-01, and True on an
                ' existing value keeps it.
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not nullable.HasValue Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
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

        <XmlAttribute("Fk_OfertaCurricular")> _
        Public Property Fk_OfertaCurricular() As Integer
            Get
                ' A null column reads as 0, so 0 and null look the same here.
                ' Fk_OfertaCurricularHasValue separates them.
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaCurricular) IsNot Nothing Then
                    Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaCurricular).Value
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                ' Always stores an Integer, so setting this property can never make the column
                ' null; only the HasValue setter can.
                SetColumnValue(Columns.Fk_OfertaCurricular, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_OfertaCurricularHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaCurricular) IsNot Nothing
            End Get

            Set(ByVal value As Boolean)
                Dim nullable As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_OfertaCurricular)
                ' False clears the column to Nothing. True on a null column stores 0. True on an
                ' existing value keeps it.
                If Not value Then
                    SetColumnValue(Columns.Fk_OfertaCurricular, Nothing)
                ElseIf value And Not nullable.HasValue Then
                    SetColumnValue(Columns.Fk_OfertaCurricular, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Fk_DoProfessor_Unused")> _
        Public Property Fk_DoProfessor_Unused() As Integer
            Get
                ' Same null-to-0 handling as Fk_OfertaCurricular, paired with
                ' Fk_DoProfessor_UnusedHasValue.
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DoProfessor_Unused) IsNot Nothing Then
                    Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DoProfessor_Unused).Value
                Else
                    Return 0
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_DoProfessor_Unused, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_DoProfessor_UnusedHasValue() As Boolean
            Get
                Return GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DoProfessor_Unused) IsNot Nothing
            End Get

            Set(ByVal value As Boolean)
                Dim nullable As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_DoProfessor_Unused)
                ' False stores Nothing, True on a null column stores 0, and True on an existing
                ' value keeps it.
                If Not value Then
                    SetColumnValue(Columns.Fk_DoProfessor_Unused, Nothing)
                ElseIf value And Not nullable.HasValue Then
                    SetColumnValue(Columns.Fk_DoProfessor_Unused, 0)
                End If
            End Set
        End Property

        <XmlAttribute("HoraInicio")> _
        Public Property HoraInicio() As String
            Get
                ' Nothing when the column is null, since there is no HasValue companion for this
                ' string column.
                Return GetColumnValue(Of String)(Columns.HoraInicio)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.HoraInicio, value)
            End Set
        End Property

        <XmlAttribute("HoraTermo")> _
        Public Property HoraTermo() As String
            Get
                Return GetColumnValue(Of String)(Columns.HoraTermo)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.HoraTermo, value)
            End Set
        End Property

#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Maps property-style names to the exact database column names, for example Fk_Sala to
        ''' "FK_Sala" and Fk_DoProfessor_Unused to "FK_DoProfessor_UNUSED". The typed properties
        ''' pass these strings to GetColumnValue and SetColumnValue.
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' A Visual Basic Structure must declare at least one instance member, and this field
            ''' meets that requirement.
            ''' </summary>
            Dim x As Integer
            Public Shared Pk_HorarioDatas As String = "PK_HorarioDatas"
            Public Shared Data As String = "Data"
            Public Shared TempoLectivo As String = "TempoLectivo"
            Public Shared Fk_OfertaTurno As String = "FK_OfertaTurno"
            Public Shared Fk_Sala As String = "FK_Sala"
            Public Shared Fk_Turma As String = "FK_Turma"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared Fk_OfertaCurricular As String = "FK_OfertaCurricular"
            Public Shared Fk_DoProfessor_Unused As String = "FK_DoProfessor_UNUSED"
            Public Shared HoraInicio As String = "HoraInicio"
            Public Shared HoraTermo As String = "HoraTermo"
        End Structure
#End Region


#Region "Typed Columns"


        ''' <summary>
        ''' Columns are fetched by position, so each index here must match the order of Columns.Add
        ''' in GetTableSchema. Inserting a column there shifts every later index.
        ''' </summary>
        Public Shared ReadOnly Property Pk_HorarioDatasColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property


        Public Shared ReadOnly Property DataColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property


        Public Shared ReadOnly Property TempoLectivoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property


        Public Shared ReadOnly Property Fk_OfertaTurnoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property


        Public Shared ReadOnly Property Fk_SalaColumn() As TableSchema.TableColumn
            Get
                ' Index 4 is FK_Sala because it is the fifth column added, after PK_HorarioDatas,
                ' Data, TempoLectivo and FK_OfertaTurno.
                Return Schema.Columns(4)
            End Get
        End Property


        Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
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


        Public Shared ReadOnly Property Fk_OfertaCurricularColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property


        Public Shared ReadOnly Property Fk_DoProfessor_UnusedColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property


        Public Shared ReadOnly Property HoraInicioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property


        Public Shared ReadOnly Property HoraTermoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

#End Region

#Region "Shared Insert"
        ''' <summary>
        ''' Sets every column except the auto-increment key on a new record and saves it. Every
        ''' argument goes through a typed setter, so the nullable columns are written with values: a
        ''' 0 for varFk_OfertaCurricular is stored as 0, not null.
        ''' </summary>
        Public Shared Sub Insert(ByVal varData As DateTime, ByVal varTempoLectivo As Integer, ByVal varFk_OfertaTurno As Integer, ByVal varFk_Sala As Integer, ByVal varFk_Turma As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_OfertaCurricular As Integer, ByVal varFk_DoProfessor_Unused As Integer, ByVal varHoraInicio As String, ByVal varHoraTermo As String)
            Dim item As New HorarioData()

            item.Data = varData

            item.TempoLectivo = varTempoLectivo

            item.Fk_OfertaTurno = varFk_OfertaTurno

            item.Fk_Sala = varFk_Sala

            item.Fk_Turma = varFk_Turma

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.Fk_OfertaCurricular = varFk_OfertaCurricular

            item.Fk_DoProfessor_Unused = varFk_DoProfessor_Unused

            item.HoraInicio = varHoraInicio

            item.HoraTermo = varHoraTermo

            ' In a web request the save is attributed to the request user's name. Outside one, the
            ' thread's current principal supplies the name.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region

#Region "Shared Update"
        ''' <summary>
        ''' Builds a detached record from the arguments instead of loading the row first. Every
        ''' column, including CreatedOn and CreatedBy, is overwritten with the values passed in.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_HorarioDatas As Integer, ByVal varData As DateTime, ByVal varTempoLectivo As Integer, ByVal varFk_OfertaTurno As Integer, ByVal varFk_Sala As Integer, ByVal varFk_Turma As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_OfertaCurricular As Integer, ByVal varFk_DoProfessor_Unused As Integer, ByVal varHoraInicio As String, ByVal varHoraTermo As String)
            Dim item As New HorarioData()

            ' The key picks which existing row the save writes to.
            item.Pk_HorarioDatas = varPk_HorarioDatas

            item.Data = varData

            item.TempoLectivo = varTempoLectivo

            item.Fk_OfertaTurno = varFk_OfertaTurno

            item.Fk_Sala = varFk_Sala

            item.Fk_Turma = varFk_Turma

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.Fk_OfertaCurricular = varFk_OfertaCurricular

            item.Fk_DoProfessor_Unused = varFk_DoProfessor_Unused

            item.HoraInicio = varHoraInicio

            item.HoraTermo = varHoraTermo
            ' Clears the new flag the parameterless constructor set through MarkNew, so Save
            ' treats the record as an existing row rather than a new one.
            item.IsNew = False

            ' Same user-name choice as Insert: the web request user when there is one, otherwise
            ' the thread principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region

    End Class

End Namespace
