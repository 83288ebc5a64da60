' Maps one row of the M_ProvaRecuperacao table in the dbo schema to an ActiveRecord object,
' reached through the "SubSonicProvider" data provider. The first constructor or Schema access
' builds a shared column schema once, and every later instance and query reuses it. Each nullable
' column is exposed as a pair: a typed property that turns NULL into a placeholder (0, False or 1
' January 1900) and an XmlIgnore'd HasValue flag that tells NULL apart from that placeholder. The
' static Insert and Update build a fresh instance, copy every argument into it and save it under
' the current user's name. The typed column accessors use fixed positions that must stay in step
' with the order columns are added to the schema.
Imports System
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
    '''<summary>
    ''' This is an ActiveRecord class which wraps the M_ProvaRecuperacao table.
    '''</summary>
    <Serializable()> _
    Public Class ProvaRecuperacao
        Inherits ActiveRecord(Of ProvaRecuperacao)
#Region ".ctors and Default Settings"
        ''' <summary>
        ''' Builds a blank record for insertion: the schema must exist before SetDefaults or any
        ''' column access can work, which is why SetSQLProps runs first.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            ' Flags the object as new so a later Save performs an insert rather than an update.
            MarkNew()
        End Sub
        ''' <summary>
        ''' Unlike the parameterless constructor, this one never calls InitSetDefaults; with False
        ''' the columns start without defaults, and with True the base ForceDefaults supplies them
        ''' instead.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Single place the constructors go through to apply the base class defaults, so the three
        ''' constructors that call it stay alike.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub
        ''' <summary>
        ''' Loads an existing row by its primary key value; the object is not marked new, so a Save
        ''' after changes writes back to that row.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub
        ''' <summary>
        ''' Loads a row by matching one column to a value; pass a name from the Columns structure so
        ''' it matches the schema's column names exactly.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Shared and protected so both the constructors and the Schema property can make sure the
        ''' table definition exists before it is used.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub
#End Region

#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Lazy accessor: any shared member such as CreateQuery or the typed column properties can
        ''' be used before any instance is created, and the schema is built on first touch.
        ''' </summary>
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' BaseSchema stays Nothing until GetTableSchema has assigned it, so this check
                ' triggers the build at most until that first assignment succeeds.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property
        ''' <summary>
        ''' Describes all seventeen columns and registers the table with the provider. The order of
        ''' the Columns.Add calls fixes each column's index, which the typed column properties
        ''' further down read by number, so inserting or reordering a column here shifts every later
        ''' index.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            ' Guard that keeps the schema from being rebuilt and registered again when several
            ' instances are created.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schemaTable As New TableSchema.Table("M_ProvaRecuperacao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schemaTable.Columns = New TableSchema.TableColumnCollection()
                schemaTable.SchemaName = "dbo"
                'columns
                Dim colvarPk_ProvaRecuperacao As New TableSchema.TableColumn(schemaTable)
                colvarPk_ProvaRecuperacao.ColumnName = "PK_ProvaRecuperacao"
                colvarPk_ProvaRecuperacao.DataType = DbType.Int32
                colvarPk_ProvaRecuperacao.MaxLength = 0
                ' Marked as identity, so the database supplies the key value on insert rather than
                ' the value set on the object.
                colvarPk_ProvaRecuperacao.AutoIncrement = True
                colvarPk_ProvaRecuperacao.IsNullable = False
                colvarPk_ProvaRecuperacao.IsPrimaryKey = True
                colvarPk_ProvaRecuperacao.IsForeignKey = False
                colvarPk_ProvaRecuperacao.IsReadOnly = False
                schemaTable.Columns.Add(colvarPk_ProvaRecuperacao)

                ' Index 1. Like the other integer columns below, MaxLength is 0 because a
                ' fixed-size type needs no length, and IsNullable True is why the matching
                ' property pairs with a HasValue flag.
                Dim colvarAnoLectivo As New TableSchema.TableColumn(schemaTable)
                colvarAnoLectivo.ColumnName = "AnoLectivo"
                colvarAnoLectivo.DataType = DbType.Int32
                colvarAnoLectivo.MaxLength = 0
                colvarAnoLectivo.AutoIncrement = False
                colvarAnoLectivo.IsNullable = True
                colvarAnoLectivo.IsPrimaryKey = False
                colvarAnoLectivo.IsForeignKey = False
                colvarAnoLectivo.IsReadOnly = False
                schemaTable.Columns.Add(colvarAnoLectivo)

                ' Index 2. Although named as a key to another table, this column and the other FK_
                ' columns are declared with IsForeignKey False, so the schema records no relation
                ' for them.
                Dim colvarFk_LinhaMatriculaModulo As New TableSchema.TableColumn(schemaTable)
                colvarFk_LinhaMatriculaModulo.ColumnName = "FK_LinhaMatriculaModulo"
                colvarFk_LinhaMatriculaModulo.DataType = DbType.Int32
                colvarFk_LinhaMatriculaModulo.MaxLength = 0
                colvarFk_LinhaMatriculaModulo.AutoIncrement = False
                colvarFk_LinhaMatriculaModulo.IsNullable = True
                colvarFk_LinhaMatriculaModulo.IsPrimaryKey = False
                colvarFk_LinhaMatriculaModulo.IsForeignKey = False
                colvarFk_LinhaMatriculaModulo.IsReadOnly = False
                schemaTable.Columns.Add(colvarFk_LinhaMatriculaModulo)

                Dim colvarFk_Aluno As New TableSchema.TableColumn(schemaTable)
                colvarFk_Aluno.ColumnName = "FK_Aluno"
                colvarFk_Aluno.DataType = DbType.Int32
                colvarFk_Aluno.MaxLength = 0
                colvarFk_Aluno.AutoIncrement = False
                colvarFk_Aluno.IsNullable = True
                colvarFk_Aluno.IsPrimaryKey = False
                colvarFk_Aluno.IsForeignKey = False
                colvarFk_Aluno.IsReadOnly = False
                schemaTable.Columns.Add(colvarFk_Aluno)

                Dim colvarFk_Turma As New TableSchema.TableColumn(schemaTable)
                colvarFk_Turma.ColumnName = "FK_Turma"
                colvarFk_Turma.DataType = DbType.Int32
                colvarFk_Turma.MaxLength = 0
                colvarFk_Turma.AutoIncrement = False
                colvarFk_Turma.IsNullable = True
                colvarFk_Turma.IsPrimaryKey = False
                colvarFk_Turma.IsForeignKey = False
                colvarFk_Turma.IsReadOnly = False
                schemaTable.Columns.Add(colvarFk_Turma)

                Dim colvarFk_Disciplina As New TableSchema.TableColumn(schemaTable)
                colvarFk_Disciplina.ColumnName = "FK_Disciplina"
                colvarFk_Disciplina.DataType = DbType.Int32
                colvarFk_Disciplina.MaxLength = 0
                colvarFk_Disciplina.AutoIncrement = False
                colvarFk_Disciplina.IsNullable = True
                colvarFk_Disciplina.IsPrimaryKey = False
                colvarFk_Disciplina.IsForeignKey = False
                colvarFk_Disciplina.IsReadOnly = False
                schemaTable.Columns.Add(colvarFk_Disciplina)

                Dim colvarFk_Modulo As New TableSchema.TableColumn(schemaTable)
                colvarFk_Modulo.ColumnName = "FK_Modulo"
                colvarFk_Modulo.DataType = DbType.Int32
                colvarFk_Modulo.MaxLength = 0
                colvarFk_Modulo.AutoIncrement = False
                colvarFk_Modulo.IsNullable = True
                colvarFk_Modulo.IsPrimaryKey = False
                colvarFk_Modulo.IsForeignKey = False
                colvarFk_Modulo.IsReadOnly = False
                schemaTable.Columns.Add(colvarFk_Modulo)

                ' Index 7, the only floating point column; its property reports 0.0 when the
                ' stored value is NULL.
                Dim colvarNota As New TableSchema.TableColumn(schemaTable)
                colvarNota.ColumnName = "Nota"
                colvarNota.DataType = DbType.Double
                colvarNota.MaxLength = 0
                colvarNota.AutoIncrement = False
                colvarNota.IsNullable = True
                colvarNota.IsPrimaryKey = False
                colvarNota.IsForeignKey = False
                colvarNota.IsReadOnly = False
                schemaTable.Columns.Add(colvarNota)

                ' Index 8, the first of three nullable DateTime columns whose properties fall back
                ' to 1 January 1900 when empty.
                Dim colvarDataNota As New TableSchema.TableColumn(schemaTable)
                colvarDataNota.ColumnName = "DataNota"
                colvarDataNota.DataType = DbType.DateTime
                colvarDataNota.MaxLength = 0
                colvarDataNota.AutoIncrement = False
                colvarDataNota.IsNullable = True
                colvarDataNota.IsPrimaryKey = False
                colvarDataNota.IsForeignKey = False
                colvarDataNota.IsReadOnly = False
                schemaTable.Columns.Add(colvarDataNota)

                Dim colvarCreatedOn As New TableSchema.TableColumn(schemaTable)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedOn)

                ' Index 10: an AnsiString limited to 50 characters; the same rule applies to
                ' ModifiedBy at index 12. These string columns have no HasValue property, since
                ' Nothing already represents NULL.
                Dim colvarCreatedBy As New TableSchema.TableColumn(schemaTable)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                schemaTable.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As New TableSchema.TableColumn(schemaTable)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                schemaTable.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As New TableSchema.TableColumn(schemaTable)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                schemaTable.Columns.Add(colvarModifiedBy)

                ' Index 13: this column follows the four audit columns, so its position, and the
                ' three after it, must stay as listed for the typed accessors to line up.
                Dim colvarFk_EpocaRecuperacao As New TableSchema.TableColumn(schemaTable)
                colvarFk_EpocaRecuperacao.ColumnName = "FK_EpocaRecuperacao"
                colvarFk_EpocaRecuperacao.DataType = DbType.Int32
                colvarFk_EpocaRecuperacao.MaxLength = 0
                colvarFk_EpocaRecuperacao.AutoIncrement = False
                colvarFk_EpocaRecuperacao.IsNullable = True
                colvarFk_EpocaRecuperacao.IsPrimaryKey = False
                colvarFk_EpocaRecuperacao.IsForeignKey = False
                colvarFk_EpocaRecuperacao.IsReadOnly = False
                schemaTable.Columns.Add(colvarFk_EpocaRecuperacao)

                ' Index 14: a nullable bit-style column; its property reports False for NULL, so
                ' only FaltouProvaHasValue can tell an unset value from a real False.
                Dim colvarFaltouProva As New TableSchema.TableColumn(schemaTable)
                colvarFaltouProva.ColumnName = "FaltouProva"
                colvarFaltouProva.DataType = DbType.Boolean
                colvarFaltouProva.MaxLength = 0
                colvarFaltouProva.AutoIncrement = False
                colvarFaltouProva.IsNullable = True
                colvarFaltouProva.IsPrimaryKey = False
                colvarFaltouProva.IsForeignKey = False
                colvarFaltouProva.IsReadOnly = False
                schemaTable.Columns.Add(colvarFaltouProva)

                Dim colvarInscricaoPorProgramaExterno As New TableSchema.TableColumn(schemaTable)
                colvarInscricaoPorProgramaExterno.ColumnName = "InscricaoPorProgramaExterno"
                colvarInscricaoPorProgramaExterno.DataType = DbType.Boolean
                colvarInscricaoPorProgramaExterno.MaxLength = 0
                colvarInscricaoPorProgramaExterno.AutoIncrement = False
                colvarInscricaoPorProgramaExterno.IsNullable = True
                colvarInscricaoPorProgramaExterno.IsPrimaryKey = False
                colvarInscricaoPorProgramaExterno.IsForeignKey = False
                colvarInscricaoPorProgramaExterno.IsReadOnly = False
                schemaTable.Columns.Add(colvarInscricaoPorProgramaExterno)

                ' Index 16, the last column; Fk_EmailEnviadoColumn reads this exact position.
                Dim colvarFk_EmailEnviado As New TableSchema.TableColumn(schemaTable)
                colvarFk_EmailEnviado.ColumnName = "FK_EmailEnviado"
                colvarFk_EmailEnviado.DataType = DbType.Int32
                colvarFk_EmailEnviado.MaxLength = 0
                colvarFk_EmailEnviado.AutoIncrement = False
                colvarFk_EmailEnviado.IsNullable = True
                colvarFk_EmailEnviado.IsPrimaryKey = False
                colvarFk_EmailEnviado.IsForeignKey = False
                colvarFk_EmailEnviado.IsReadOnly = False
                schemaTable.Columns.Add(colvarFk_EmailEnviado)

                ' Stored on the base class first so the Schema property and base methods see the
                ' finished table before the provider registration step.
                BaseSchema = schemaTable
                ' add this schema to the provider
                ' so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_ProvaRecuperacao", schemaTable)
            End If
        End Sub
#End Region

#Region "Query Accessor"
        ''' <summary>
        ''' Returns a query bound to this table's schema, building the schema first if nothing has
        ''' touched it yet.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region "Data Properties"
        ''' <summary>
        ''' Reads the key without a null check; for a record not yet saved this yields whatever was
        ''' set, normally the 0 placeholder.
        ''' </summary>
        <XmlAttribute("Pk_ProvaRecuperacao")> _
        Public Property Pk_ProvaRecuperacao() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_ProvaRecuperacao)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_ProvaRecuperacao, value)
            End Set
        End Property

        ''' <summary>
        ''' Reading a NULL column returns 0 here, so a caller cannot tell NULL from a stored 0
        ''' without checking AnoLectivoHasValue.
        ''' </summary>
        <XmlAttribute("AnoLectivo")> _
        Public Property AnoLectivo() As Integer
            Get
                Dim tempVal As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivo)
                If Not tempVal.HasValue Then
                    Return 0
                Else
                    Return tempVal.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.AnoLectivo, value)
            End Set
        End Property
        ''' <summary>
        ''' Excluded from XML, so a serialized record carries only the placeholder value; after an
        ''' XmlSerializer round trip a NULL AnoLectivo comes back as 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property AnoLectivoHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivo) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                ' Reads the current value first so that turning the flag on never overwrites a
                ' real value.
                Dim tempVal = GetColumnValue(Of Nullable(Of Integer))(Columns.AnoLectivo)
                ' False always clears the column to NULL, whatever it held; afterwards AnoLectivo
                ' reads 0 and this flag reads False.
                If Not value Then
                    SetColumnValue(Columns.AnoLectivo, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.AnoLectivo, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same nullable pattern as AnoLectivo: a NULL value reads as 0 and only the HasValue
        ''' property below exposes the difference.
        ''' </summary>
        <XmlAttribute("Fk_LinhaMatriculaModulo")> _
        Public Property Fk_LinhaMatriculaModulo() As Integer
            Get
                Dim tempVal As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaModulo)
                If Not tempVal.HasValue Then
                    Return 0
                Else
                    Return tempVal.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_LinhaMatriculaModulo, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_LinhaMatriculaModuloHasValue() As Boolean
            Get
                ' True when the underlying column holds any value, including 0.
                Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaModulo) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_LinhaMatriculaModulo)
                If Not value Then
                    SetColumnValue(Columns.Fk_LinhaMatriculaModulo, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.Fk_LinhaMatriculaModulo, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A NULL value reads as 0; note that the setter always stores a real integer, so assigning
        ''' 0 writes 0, not NULL; use Fk_AlunoHasValue = False to store NULL.
        ''' </summary>
        <XmlAttribute("Fk_Aluno")> _
        Public Property Fk_Aluno() As Integer
            Get
                Dim tempVal As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno)
                If Not tempVal.HasValue Then
                    Return 0
                Else
                    Return tempVal.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Aluno, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_AlunoHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Aluno)
                If Not value Then
                    SetColumnValue(Columns.Fk_Aluno, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.Fk_Aluno, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same pattern: a NULL value reads as 0, and writing NULL requires setting
        ''' Fk_TurmaHasValue to False.
        ''' </summary>
        <XmlAttribute("Fk_Turma")> _
        Public Property Fk_Turma() As Integer
            Get
                Dim tempVal As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
                If Not tempVal.HasValue Then
                    Return 0
                Else
                    Return tempVal.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Turma, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_TurmaHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Turma)
                If Not value Then
                    SetColumnValue(Columns.Fk_Turma, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.Fk_Turma, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same pattern: a NULL value reads as 0, and only Fk_DisciplinaHasValue separates it from
        ''' a stored 0.
        ''' </summary>
        <XmlAttribute("Fk_Disciplina")> _
        Public Property Fk_Disciplina() As Integer
            Get
                Dim tempVal As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina)
                If Not tempVal.HasValue Then
                    Return 0
                Else
                    Return tempVal.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Disciplina, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_DisciplinaHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Disciplina)
                If Not value Then
                    SetColumnValue(Columns.Fk_Disciplina, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.Fk_Disciplina, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same pattern: a NULL value reads as 0, and only Fk_ModuloHasValue separates it from a
        ''' stored 0.
        ''' </summary>
        <XmlAttribute("Fk_Modulo")> _
        Public Property Fk_Modulo() As Integer
            Get
                Dim tempVal As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Modulo)
                If Not tempVal.HasValue Then
                    Return 0
                Else
                    Return tempVal.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Modulo, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_ModuloHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Modulo) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Modulo)
                If Not value Then
                    SetColumnValue(Columns.Fk_Modulo, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.Fk_Modulo, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A NULL value reads as 0.0, so a NULL score and a stored zero score look the same here;
        ''' check NotaHasValue when that difference matters.
        ''' </summary>
        <XmlAttribute("Nota")> _
        Public Property Nota() As Double
            Get
                Dim tempVal As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Nota)
                If Not tempVal.HasValue Then
                    Return 0.0
                Else
                    Return tempVal.Value
                End If
            End Get
            Set(ByVal value As Double)
                SetColumnValue(Columns.Nota, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property NotaHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of Double))(Columns.Nota) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = GetColumnValue(Of Nullable(Of Double))(Columns.Nota)
                ' Clearing to NULL is the only way to remove a score, because the Nota setter
                ' always stores a number.
                If Not value Then
                    SetColumnValue(Columns.Nota, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.Nota, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns 1 January 1900 for NULL; code that compares dates should check DataNotaHasValue
        ''' rather than rely on that sentinel.
        ''' </summary>
        <XmlAttribute("DataNota")> _
        Public Property DataNota() As DateTime
            Get
                Dim tempDt As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataNota)
                If tempDt Is Nothing Then
                    Return New DateTime(1900, 1, 1)
                Else
                    ' The value is present on this branch, so the nullable converts to a plain
                    ' DateTime without error.
                    Return tempDt
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DataNota, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property DataNotaHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.DataNota) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                ' Example: a NULL DataNota set to True becomes 1 January 1900; a stored date is
                ' left unchanged.
                Dim tempVal = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataNota)
                If Not value Then
                    SetColumnValue(Columns.DataNota, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.DataNota, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same DateTime fallback as DataNota: a NULL creation time reads as 1 January 1900.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                Dim tempDt As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If tempDt Is Nothing Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return tempDt
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Passes the stored text straight through; NULL comes back as Nothing, and the schema caps
        ''' the column at 50 characters.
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
        ''' Same DateTime fallback: a NULL modification time reads as 1 January 1900, and
        ''' ModifiedOnHasValue tells the two apart.
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                Dim tempDt As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If tempDt Is Nothing Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return tempDt
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Like CreatedBy, returns Nothing for NULL and has no HasValue companion.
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
        ''' A NULL value reads as 0; set Fk_EpocaRecuperacaoHasValue to False to store NULL.
        ''' </summary>
        <XmlAttribute("Fk_EpocaRecuperacao")> _
        Public Property Fk_EpocaRecuperacao() As Integer
            Get
                Dim tempVal As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EpocaRecuperacao)
                If Not tempVal.HasValue Then
                    Return 0
                Else
                    Return tempVal.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_EpocaRecuperacao, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_EpocaRecuperacaoHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EpocaRecuperacao) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EpocaRecuperacao)
                If Not value Then
                    SetColumnValue(Columns.Fk_EpocaRecuperacao, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.Fk_EpocaRecuperacao, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A NULL value reads as False, the same as a stored False.
        ''' </summary>
        <XmlAttribute("FaltouProva")> _
        Public Property FaltouProva() As Boolean
            Get
                Dim tempVal As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.FaltouProva)
                If Not tempVal.HasValue Then
                    Return False
                Else
                    Return tempVal.Value
                End If
            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.FaltouProva, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property FaltouProvaHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of Boolean))(Columns.FaltouProva) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = GetColumnValue(Of Nullable(Of Boolean))(Columns.FaltouProva)
                If Not value Then
                    SetColumnValue(Columns.FaltouProva, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    ' Turning the flag on for an empty column stores False; an existing True or
                    ' False is kept.
                    SetColumnValue(Columns.FaltouProva, False)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A NULL value reads as False; use InscricaoPorProgramaExternoHasValue to detect an unset
        ''' column.
        ''' </summary>
        <XmlAttribute("InscricaoPorProgramaExterno")> _
        Public Property InscricaoPorProgramaExterno() As Boolean
            Get
                Dim tempVal As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.InscricaoPorProgramaExterno)
                If Not tempVal.HasValue Then
                    Return False
                Else
                    Return tempVal.Value
                End If
            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.InscricaoPorProgramaExterno, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property InscricaoPorProgramaExternoHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of Boolean))(Columns.InscricaoPorProgramaExterno) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = GetColumnValue(Of Nullable(Of Boolean))(Columns.InscricaoPorProgramaExterno)
                If Not value Then
                    SetColumnValue(Columns.InscricaoPorProgramaExterno, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.InscricaoPorProgramaExterno, False)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A NULL value reads as 0; setting Fk_EmailEnviadoHasValue to False is the way to store
        ''' NULL.
        ''' </summary>
        <XmlAttribute("Fk_EmailEnviado")> _
        Public Property Fk_EmailEnviado() As Integer
            Get
                Dim tempVal As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EmailEnviado)
                If Not tempVal.HasValue Then
                    Return 0
                Else
                    Return tempVal.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_EmailEnviado, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_EmailEnviadoHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EmailEnviado) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim tempVal = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_EmailEnviado)
                If Not value Then
                    SetColumnValue(Columns.Fk_EmailEnviado, Nothing)
                ElseIf value And Not tempVal.HasValue Then
                    SetColumnValue(Columns.Fk_EmailEnviado, 0)
                End If
            End Set
        End Property

#End Region

#Region "Methods"
        ''' <summary>
        ''' Creates and saves a new row from the arguments. Because every typed setter writes a
        ''' concrete value, each nullable column is stored with the given value (for example 0 or 1
        ''' January 1900), never NULL; callers needing NULL should build an instance and use the
        ''' HasValue properties instead.
        ''' </summary>
        Public Shared Sub Insert(ByVal varAnoLectivo As Integer, ByVal varFk_LinhaMatriculaModulo As Integer, ByVal varFk_Aluno As Integer, ByVal varFk_Turma As Integer, ByVal varFk_Disciplina As Integer, ByVal varFk_Modulo As Integer, ByVal varNota As Double, ByVal varDataNota As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_EpocaRecuperacao As Integer, ByVal varFaltouProva As Boolean, ByVal varInscricaoPorProgramaExterno As Boolean, ByVal varFk_EmailEnviado As Integer)
            ' The parameterless constructor applies defaults and marks the item new, so Save below
            ' inserts.
            Dim item As New ProvaRecuperacao()

            item.AnoLectivo = varAnoLectivo

            item.Fk_LinhaMatriculaModulo = varFk_LinhaMatriculaModulo

            item.Fk_Aluno = varFk_Aluno

            item.Fk_Turma = varFk_Turma

            item.Fk_Disciplina = varFk_Disciplina

            item.Fk_Modulo = varFk_Modulo

            item.Nota = varNota

            item.DataNota = varDataNota

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.Fk_EpocaRecuperacao = varFk_EpocaRecuperacao

            item.FaltouProva = varFaltouProva

            item.InscricaoPorProgramaExterno = varInscricaoPorProgramaExterno

            item.Fk_EmailEnviado = varFk_EmailEnviado

            ' Chooses the user name for Save: the web request's user when running inside an HTTP
            ' request, otherwise the thread's principal.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Overwrites an existing row without loading it first: every column, including CreatedOn
        ''' and CreatedBy, is replaced by the arguments, so callers must pass the current values of
        ''' any field they mean to keep.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_ProvaRecuperacao As Integer, ByVal varAnoLectivo As Integer, ByVal varFk_LinhaMatriculaModulo As Integer, ByVal varFk_Aluno As Integer, ByVal varFk_Turma As Integer, ByVal varFk_Disciplina As Integer, ByVal varFk_Modulo As Integer, ByVal varNota As Double, ByVal varDataNota As DateTime, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varFk_EpocaRecuperacao As Integer, ByVal varFaltouProva As Boolean, ByVal varInscricaoPorProgramaExterno As Boolean, ByVal varFk_EmailEnviado As Integer)
            Dim item As New ProvaRecuperacao()

            ' The key identifies the row to change; with IsNew set False below, Save targets this
            ' key rather than inserting.
            item.Pk_ProvaRecuperacao = varPk_ProvaRecuperacao

            item.AnoLectivo = varAnoLectivo

            item.Fk_LinhaMatriculaModulo = varFk_LinhaMatriculaModulo

            item.Fk_Aluno = varFk_Aluno

            item.Fk_Turma = varFk_Turma

            item.Fk_Disciplina = varFk_Disciplina

            item.Fk_Modulo = varFk_Modulo

            item.Nota = varNota

            item.DataNota = varDataNota

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.Fk_EpocaRecuperacao = varFk_EpocaRecuperacao

            item.FaltouProva = varFaltouProva

            item.InscricaoPorProgramaExterno = varInscricaoPorProgramaExterno

            item.Fk_EmailEnviado = varFk_EmailEnviado

            ' Must follow the key assignment and precede Save; the constructor marked the item
            ' new, and without this line Save would insert a second row.
            item.IsNew = False
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
#End Region

#Region "Typed Columns"
        ''' <summary>
        ''' Returns the schema column at a fixed position; the index must match the order of
        ''' Columns.Add in GetTableSchema, where the primary key was added first.
        ''' </summary>
        Public Shared ReadOnly Property Pk_ProvaRecuperacaoColumn() As TableSchema.TableColumn
            Get
                ' Index 0 corresponds to PK_ProvaRecuperacao, the first column added to the
                ' schema.
                Return Schema.Columns(0)
            End Get
        End Property
        Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property
        Public Shared ReadOnly Property Fk_LinhaMatriculaModuloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property
        Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property
        Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property
        Public Shared ReadOnly Property Fk_DisciplinaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property
        Public Shared ReadOnly Property Fk_ModuloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property
        Public Shared ReadOnly Property NotaColumn() As TableSchema.TableColumn
            Get
                ' Index 7 is the Nota column, added eighth in GetTableSchema.
                Return Schema.Columns(7)
            End Get
        End Property
        Public Shared ReadOnly Property DataNotaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property
        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property
        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property
        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property
        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property
        Public Shared ReadOnly Property Fk_EpocaRecuperacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property
        Public Shared ReadOnly Property FaltouProvaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(14)
            End Get
        End Property
        Public Shared ReadOnly Property InscricaoPorProgramaExternoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(15)
            End Get
        End Property
        Public Shared ReadOnly Property Fk_EmailEnviadoColumn() As TableSchema.TableColumn
            Get
                ' Index 16 is FK_EmailEnviado, the last of the seventeen columns added, so this is
                ' the highest valid position.
                Return Schema.Columns(16)
            End Get
        End Property
#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Holds the database column names as shared strings; the property getters and setters pass
        ''' these names to the base column store, so each value must equal a ColumnName set in
        ''' GetTableSchema.
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' Visual Basic requires a Structure to declare at least one instance member, and this
            ''' field meets that requirement; the shared names below do not count.
            ''' </summary>
            Dim x As Integer
            ''' <summary>
            ''' The property name uses Pk_ while the database column is PK_; the string, not the
            ''' member name, is what the column lookups match.
            ''' </summary>
            Public Shared Pk_ProvaRecuperacao As String = "PK_ProvaRecuperacao"
            Public Shared AnoLectivo As String = "AnoLectivo"
            Public Shared Fk_LinhaMatriculaModulo As String = "FK_LinhaMatriculaModulo"
            Public Shared Fk_Aluno As String = "FK_Aluno"
            Public Shared Fk_Turma As String = "FK_Turma"
            Public Shared Fk_Disciplina As String = "FK_Disciplina"
            Public Shared Fk_Modulo As String = "FK_Modulo"
            Public Shared Nota As String = "Nota"
            Public Shared DataNota As String = "DataNota"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            ''' <summary>
            ''' Maps Fk_EpocaRecuperacao to the FK_EpocaRecuperacao column, matching the ColumnName
            ''' given to it in the schema.
            ''' </summary>
            Public Shared Fk_EpocaRecuperacao As String = "FK_EpocaRecuperacao"
            Public Shared FaltouProva As String = "FaltouProva"
            Public Shared InscricaoPorProgramaExterno As String = "InscricaoPorProgramaExterno"
            ''' <summary>
            ''' The last name listed; it matches the column at index 16, which Fk_EmailEnviadoColumn
            ''' returns.
            ''' </summary>
            Public Shared Fk_EmailEnviado As String = "FK_EmailEnviado"
        End Structure
#End Region
    End Class
End Namespace
