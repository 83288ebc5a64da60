' Maps rows of the dbo.M_MatriculaComportamentoAlunoModulo table onto a SubSonic ActiveRecord
' object with one typed property per column. Every constructor, and the shared Schema property,
' first runs SetSQLProps. That call builds the twenty-column table description once and registers
' it with the SubSonicProviderIdentificacao provider. All reads and writes then pass through
' GetColumnValue and SetColumnValue, keyed by the name strings held in the nested Columns
' structure. Nullable integer and date columns read as 0 or 1900-01-01 when NULL, and each has a
' paired HasValue property that detects and sets NULL. The shared Insert and Update methods fill
' every column from their arguments and save under the current web or thread user name.
Imports System
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DALIDENT
	''' <summary>
	''' ActiveRecord class for the M_MatriculaComportamentoAlunoModulo table.
	''' </summary>
	<Serializable> _
	Public Class MatriculaComportamentoAlunoModulo
		Inherits ActiveRecord(Of MatriculaComportamentoAlunoModulo)
#Region " Default Settings "
		''' <summary>
		''' Builds an empty record for insertion. SetSQLProps runs first so the table description
		''' exists before SetDefaults touches any column. MarkNew comes last so that a later Save
		''' inserts a row rather than updating one.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub
		
		''' <summary>
		''' Builds a new record without calling SetDefaults. With True it calls ForceDefaults; with
		''' False no defaults are applied at all. Either way MarkNew then flags the object for
		''' insertion.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
			SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
		End Sub

        ''' <summary>
        ''' Thin wrapper over the base class SetDefaults. The parameterless, key and column-value
        ''' constructors all call it after SetSQLProps.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub
		
		''' <summary>
		''' Loads an existing row by its primary key value. Unlike the two constructors above, this
		''' one does not call MarkNew, so after LoadByKey the new or existing state is left to the
		''' base class.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByKey(keyID)
		End Sub
		
		''' <summary>
		''' Loads the row whose named column equals the given value. The name should be one of the
		''' strings in the Columns structure, such as Columns.Fk_Aluno, because those match the
		''' ColumnName values set in GetTableSchema.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			SetSQLProps()
			InitSetDefaults()
			LoadByParam(columnName,columnValue)
		End Sub
		
        ''' <summary>
        ''' Shared entry point that every constructor and the Schema getter use to make sure the
        ''' table description exists. It only delegates, so the once-only guard lives in
        ''' GetTableSchema.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub
#End Region
		
#Region " Schema Accessor "
		''' <summary>
		''' Table description built on first use. The first read finds BaseSchema still Nothing and
		''' triggers SetSQLProps; later reads return the stored object. CreateQuery and the indexed
		''' column properties both go through this getter.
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
        ''' Describes the table column by column and publishes the result to both the base class and
        ''' the named provider. Only the first call that finds IsSchemaInitialized false does the
        ''' work.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            ' The guard makes repeated calls from every constructor cheap. It also keeps the
            ' columns from being built and registered a second time.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As New TableSchema.Table("M_MatriculaComportamentoAlunoModulo", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
                ' A fresh collection is attached before any column is added. The order of the Add
                ' calls below fixes each column's position, which the ...Column properties read as
                ' Columns(0) through Columns(19).
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"

                ' Position 0 is the only primary key column and the only auto-increment one, so
                ' Insert never assigns it.
                Dim colvarPk_MatriculaComportamentoAlunoModulo As New TableSchema.TableColumn(schema)
                colvarPk_MatriculaComportamentoAlunoModulo.ColumnName = "PK_MatriculaComportamentoAlunoModulo"
                colvarPk_MatriculaComportamentoAlunoModulo.DataType = DbType.Int32
                colvarPk_MatriculaComportamentoAlunoModulo.MaxLength = 0
                colvarPk_MatriculaComportamentoAlunoModulo.AutoIncrement = True
                colvarPk_MatriculaComportamentoAlunoModulo.IsNullable = False
                ' Marking this as the primary key identifies the column that LoadByKey and Update
                ' work through.
                colvarPk_MatriculaComportamentoAlunoModulo.IsPrimaryKey = True
                colvarPk_MatriculaComportamentoAlunoModulo.IsForeignKey = False
                colvarPk_MatriculaComportamentoAlunoModulo.IsReadOnly = False
                schema.Columns.Add(colvarPk_MatriculaComportamentoAlunoModulo)

                ' Position 1. From here on every column is nullable, which is why the integer and
                ' date properties below come with HasValue companions. None of the columns in this
                ' description is flagged as a foreign key, FK_ prefix or not.
                Dim colvarFk_Aluno As New TableSchema.TableColumn(schema)
                colvarFk_Aluno.ColumnName = "FK_Aluno"
                colvarFk_Aluno.DataType = DbType.Int32
                colvarFk_Aluno.MaxLength = 0
                colvarFk_Aluno.AutoIncrement = False
                colvarFk_Aluno.IsNullable = True
                colvarFk_Aluno.IsPrimaryKey = False
                colvarFk_Aluno.IsForeignKey = False
                colvarFk_Aluno.IsReadOnly = False
                schema.Columns.Add(colvarFk_Aluno)

                ' Position 2; like FK_Aluno, a nullable Int32 with MaxLength 0, since the length
                ' only applies to the string columns.
                Dim colvarFk_Matricula As New TableSchema.TableColumn(schema)
                colvarFk_Matricula.ColumnName = "FK_Matricula"
                colvarFk_Matricula.DataType = DbType.Int32
                colvarFk_Matricula.MaxLength = 0
                colvarFk_Matricula.AutoIncrement = False
                colvarFk_Matricula.IsNullable = True
                colvarFk_Matricula.IsPrimaryKey = False
                colvarFk_Matricula.IsForeignKey = False
                colvarFk_Matricula.IsReadOnly = False
                schema.Columns.Add(colvarFk_Matricula)

                ' Position 3, read through Fk_TurmaColumn.
                Dim colvarFk_Turma As New TableSchema.TableColumn(schema)
                colvarFk_Turma.ColumnName = "FK_Turma"
                colvarFk_Turma.DataType = DbType.Int32
                colvarFk_Turma.MaxLength = 0
                colvarFk_Turma.AutoIncrement = False
                colvarFk_Turma.IsNullable = True
                colvarFk_Turma.IsPrimaryKey = False
                colvarFk_Turma.IsForeignKey = False
                colvarFk_Turma.IsReadOnly = False
                schema.Columns.Add(colvarFk_Turma)

                ' Position 4, read through Fk_ModuloColumn.
                Dim colvarFk_Modulo As New TableSchema.TableColumn(schema)
                colvarFk_Modulo.ColumnName = "FK_Modulo"
                colvarFk_Modulo.DataType = DbType.Int32
                colvarFk_Modulo.MaxLength = 0
                colvarFk_Modulo.AutoIncrement = False
                colvarFk_Modulo.IsNullable = True
                colvarFk_Modulo.IsPrimaryKey = False
                colvarFk_Modulo.IsForeignKey = False
                colvarFk_Modulo.IsReadOnly = False
                schema.Columns.Add(colvarFk_Modulo)

                ' Position 5, the last of the five FK_-prefixed integers before Grau.
                Dim colvarFk_Professor As New TableSchema.TableColumn(schema)
                colvarFk_Professor.ColumnName = "FK_Professor"
                colvarFk_Professor.DataType = DbType.Int32
                colvarFk_Professor.MaxLength = 0
                colvarFk_Professor.AutoIncrement = False
                colvarFk_Professor.IsNullable = True
                colvarFk_Professor.IsPrimaryKey = False
                colvarFk_Professor.IsForeignKey = False
                colvarFk_Professor.IsReadOnly = False
                schema.Columns.Add(colvarFk_Professor)

                ' Position 6, a nullable Int32 that reads as 0 when NULL.
                Dim colvarGrau As New TableSchema.TableColumn(schema)
                colvarGrau.ColumnName = "Grau"
                colvarGrau.DataType = DbType.Int32
                colvarGrau.MaxLength = 0
                colvarGrau.AutoIncrement = False
                colvarGrau.IsNullable = True
                colvarGrau.IsPrimaryKey = False
                colvarGrau.IsForeignKey = False
                colvarGrau.IsReadOnly = False
                schema.Columns.Add(colvarGrau)

                ' Position 7, the first DateTime column. A NULL here reads as 1900-01-01 through
                ' the Data property.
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

                ' Position 8, a non-Unicode string with MaxLength 8000, the widest column in the
                ' table.
                Dim colvarComportamento As New TableSchema.TableColumn(schema)
                colvarComportamento.ColumnName = "Comportamento"
                colvarComportamento.DataType = DbType.AnsiString
                colvarComportamento.MaxLength = 8000
                colvarComportamento.AutoIncrement = False
                colvarComportamento.IsNullable = True
                colvarComportamento.IsPrimaryKey = False
                colvarComportamento.IsForeignKey = False
                colvarComportamento.IsReadOnly = False
                schema.Columns.Add(colvarComportamento)

                ' Position 9. HoraInicio and HoraTermo are stored as text of at most 50 characters
                ' rather than as time values, so their format is up to callers.
                Dim colvarHoraInicio As New TableSchema.TableColumn(schema)
                colvarHoraInicio.ColumnName = "HoraInicio"
                colvarHoraInicio.DataType = DbType.AnsiString
                colvarHoraInicio.MaxLength = 50
                colvarHoraInicio.AutoIncrement = False
                colvarHoraInicio.IsNullable = True
                colvarHoraInicio.IsPrimaryKey = False
                colvarHoraInicio.IsForeignKey = False
                colvarHoraInicio.IsReadOnly = False
                schema.Columns.Add(colvarHoraInicio)

                Dim colvarHoraTermo As New TableSchema.TableColumn(schema)
                colvarHoraTermo.ColumnName = "HoraTermo"
                colvarHoraTermo.DataType = DbType.AnsiString
                colvarHoraTermo.MaxLength = 50
                colvarHoraTermo.AutoIncrement = False
                colvarHoraTermo.IsNullable = True
                colvarHoraTermo.IsPrimaryKey = False
                colvarHoraTermo.IsForeignKey = False
                colvarHoraTermo.IsReadOnly = False
                schema.Columns.Add(colvarHoraTermo)

                ' Position 11, a nullable Int32 that reads as 0 when NULL.
                Dim colvarAnoLetivo As New TableSchema.TableColumn(schema)
                colvarAnoLetivo.ColumnName = "AnoLetivo"
                colvarAnoLetivo.DataType = DbType.Int32
                colvarAnoLetivo.MaxLength = 0
                colvarAnoLetivo.AutoIncrement = False
                colvarAnoLetivo.IsNullable = True
                colvarAnoLetivo.IsPrimaryKey = False
                colvarAnoLetivo.IsForeignKey = False
                colvarAnoLetivo.IsReadOnly = False
                schema.Columns.Add(colvarAnoLetivo)

                ' Positions 12 and 13 are plain nullable integers with the same 0-when-NULL
                ' reading as the columns above.
                Dim colvarAplicacaoOrigem As New TableSchema.TableColumn(schema)
                colvarAplicacaoOrigem.ColumnName = "AplicacaoOrigem"
                colvarAplicacaoOrigem.DataType = DbType.Int32
                colvarAplicacaoOrigem.MaxLength = 0
                colvarAplicacaoOrigem.AutoIncrement = False
                colvarAplicacaoOrigem.IsNullable = True
                colvarAplicacaoOrigem.IsPrimaryKey = False
                colvarAplicacaoOrigem.IsForeignKey = False
                colvarAplicacaoOrigem.IsReadOnly = False
                schema.Columns.Add(colvarAplicacaoOrigem)

                Dim colvarFk_TabelaOrigem As New TableSchema.TableColumn(schema)
                colvarFk_TabelaOrigem.ColumnName = "FK_TabelaOrigem"
                colvarFk_TabelaOrigem.DataType = DbType.Int32
                colvarFk_TabelaOrigem.MaxLength = 0
                colvarFk_TabelaOrigem.AutoIncrement = False
                colvarFk_TabelaOrigem.IsNullable = True
                colvarFk_TabelaOrigem.IsPrimaryKey = False
                colvarFk_TabelaOrigem.IsForeignKey = False
                colvarFk_TabelaOrigem.IsReadOnly = False
                schema.Columns.Add(colvarFk_TabelaOrigem)

                ' Positions 14 to 19 form three pairs: a DateTime column followed by an AnsiString
                ' column of MaxLength 250. Within this class they are set only from the caller's
                ' arguments in Insert and Update.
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
                colvarCreatedBy.MaxLength = 250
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
                colvarModifiedBy.MaxLength = 250
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                schema.Columns.Add(colvarModifiedBy)

                ' Position 18; like CreatedOn and ModifiedOn, it reads as 1900-01-01 while NULL.
                Dim colvarDeletedOn As New TableSchema.TableColumn(schema)
                colvarDeletedOn.ColumnName = "DeletedOn"
                colvarDeletedOn.DataType = DbType.DateTime
                colvarDeletedOn.MaxLength = 0
                colvarDeletedOn.AutoIncrement = False
                colvarDeletedOn.IsNullable = True
                colvarDeletedOn.IsPrimaryKey = False
                colvarDeletedOn.IsForeignKey = False
                colvarDeletedOn.IsReadOnly = False
                schema.Columns.Add(colvarDeletedOn)

                ' Position 19, the last of twenty columns. Any column added after it would take
                ' position 20.
                Dim colvarDeletedBy As New TableSchema.TableColumn(schema)
                colvarDeletedBy.ColumnName = "DeletedBy"
                colvarDeletedBy.DataType = DbType.AnsiString
                colvarDeletedBy.MaxLength = 250
                colvarDeletedBy.AutoIncrement = False
                colvarDeletedBy.IsNullable = True
                colvarDeletedBy.IsPrimaryKey = False
                colvarDeletedBy.IsForeignKey = False
                colvarDeletedBy.IsReadOnly = False
                schema.Columns.Add(colvarDeletedBy)

                ' Publishes the finished description only after all twenty columns are added. The
                ' Schema getter's Nothing check sees this object on every later call.
                BaseSchema = schema
                ' Registers the same object with the named provider under the table name, so
                ' provider-level lookups by that table name find this description.
                DataService.Providers("SubSonicProviderIdentificacao").AddSchema("M_MatriculaComportamentoAlunoModulo", schema)
            End If
        End Sub
#End Region
		
#Region " Query Accessor"
		''' <summary>
		''' Starts a SubSonic Query against this table. Going through Schema rather than BaseSchema
		''' builds the description even if no record has been constructed yet.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
#End Region
		
#Region " Columns "

        ''' <summary>
        ''' The primary key is a plain Integer with no HasValue companion, because the column is not
        ''' nullable. Update assigns it so that Save targets an existing row.
        ''' </summary>
        <XmlAttribute("Pk_MatriculaComportamentoAlunoModulo")> _
        Public Property Pk_MatriculaComportamentoAlunoModulo() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_MatriculaComportamentoAlunoModulo)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_MatriculaComportamentoAlunoModulo, value)
            End Set
        End Property

        ''' <summary>
        ''' XmlAttribute serializes this value as an attribute named Fk_Aluno. The HasValue
        ''' companion is XmlIgnore'd, so a NULL column and a stored 0 serialize the same way.
        ''' </summary>
        <XmlAttribute("Fk_Aluno")> _
        Public Property Fk_Aluno() As Integer
            Get
                ' The value is read as Integer? so NULL can be detected. In this Integer context
                ' Nothing means 0, so a row with FK_Aluno NULL gives Fk_Aluno = 0 and
                ' Fk_AlunoHasValue = False.
                Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
                Return If(ret.HasValue, ret.Value, Nothing)
            End Get
            Set(ByVal value As Integer)
                ' The setter takes a plain Integer and so never stores NULL. The column is cleared
                ' only through Fk_AlunoHasValue = False.
                SetColumnValue(Columns.Fk_Aluno, value)
            End Set
        End Property
        ''' <summary>
        ''' Reports whether FK_Aluno holds a value. This is the only way to tell NULL from a stored
        ''' 0, since the getter above returns 0 for both.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_AlunoHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Aluno).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting False always writes NULL. Setting True fills an empty column with 0 and
                ' leaves an existing value alone: a column holding 42 stays 42, while a NULL one
                ' becomes 0.
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
                If value = False Then
                    SetColumnValue(Columns.Fk_Aluno, Nothing)
                Else
                    ' value is already True in this branch, so the test comes down to whether the
                    ' column is currently empty.
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.Fk_Aluno, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("Fk_Matricula")> _
        Public Property Fk_Matricula() As Integer
            Get
                ' Same NULL-to-0 reading as Fk_Aluno, applied to FK_Matricula.
                Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula)
                Return If(ret.HasValue, ret.Value, Nothing)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Matricula, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_MatriculaHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Matricula).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Same rules as Fk_AlunoHasValue: False clears FK_Matricula, and True writes 0
                ' only when the column is NULL.
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula)
                If value = False Then
                    SetColumnValue(Columns.Fk_Matricula, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.Fk_Matricula, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("Fk_Turma")> _
        Public Property Fk_Turma() As Integer
            Get
                ' A NULL FK_Turma reads as 0; check Fk_TurmaHasValue to tell it from a real 0.
                Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
                Return If(ret.HasValue, ret.Value, Nothing)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Turma, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_TurmaHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Turma).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False writes NULL to FK_Turma; True fills 0 only if nothing is stored yet.
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Turma)
                If value = False Then
                    SetColumnValue(Columns.Fk_Turma, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.Fk_Turma, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("Fk_Modulo")> _
        Public Property Fk_Modulo() As Integer
            Get
                ' A NULL FK_Modulo reads as 0 here.
                Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Modulo)
                Return If(ret.HasValue, ret.Value, Nothing)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Modulo, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_ModuloHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Modulo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Clears FK_Modulo on False; on True it writes 0 only into an empty column.
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Modulo)
                If value = False Then
                    SetColumnValue(Columns.Fk_Modulo, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.Fk_Modulo, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("Fk_Professor")> _
        Public Property Fk_Professor() As Integer
            Get
                ' A NULL FK_Professor reads as 0 here.
                Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
                Return If(ret.HasValue, ret.Value, Nothing)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Professor, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_ProfessorHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Professor).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Clears FK_Professor on False; on True a stored value is kept and an empty one
                ' becomes 0.
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Professor)
                If value = False Then
                    SetColumnValue(Columns.Fk_Professor, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.Fk_Professor, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("Grau")> _
        Public Property Grau() As Integer
            Get
                ' Grau follows the same pattern: a NULL grade reads as 0, which GrauHasValue can
                ' tell apart from a stored 0.
                Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Grau)
                Return If(ret.HasValue, ret.Value, Nothing)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Grau, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property GrauHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Grau).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False writes NULL to Grau; True changes the column only when it is empty,
                ' setting 0.
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Grau)
                If value = False Then
                    SetColumnValue(Columns.Grau, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.Grau, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("Data")> _
        Public Property Data() As DateTime
            Get
                ' DateTime columns use 1900-01-01 rather than 0 as the empty reading. A NULL Data
                ' reads as New DateTime(1900, 1, 1), so a stored 1900-01-01 can be told apart only
                ' through DataHasValue.
                Dim ret As DateTime? = GetColumnValue(Of DateTime?)(Columns.Data)
                Return If(ret.HasValue, ret.Value, New DateTime(1900, 1, 1))
            End Get
            Set(ByVal value As DateTime)
                ' Any DateTime passed here is stored as given. This setter cannot produce NULL;
                ' DataHasValue = False can.
                SetColumnValue(Columns.Data, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property DataHasValue() As Boolean
            Get
                If GetColumnValue(Of DateTime?)(Columns.Data).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting True on an empty column writes 1900-01-01, the same date the getter
                ' already shows for NULL. The visible value stays the same, but the column stops
                ' being NULL.
                Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.Data)
                If value = False Then
                    SetColumnValue(Columns.Data, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.Data, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' String columns have no HasValue companion, because a String setter can take Nothing
        ''' directly.
        ''' </summary>
        <XmlAttribute("Comportamento")> _
        Public Property Comportamento() As String
            Get
                Return GetColumnValue(Of String)(Columns.Comportamento)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Comportamento, value)
            End Set
        End Property

        ''' <summary>
        ''' Start time kept as free text. Nothing here parses it or compares it with HoraTermo.
        ''' </summary>
        <XmlAttribute("HoraInicio")> _
        Public Property HoraInicio() As String
            Get
                Return GetColumnValue(Of String)(Columns.HoraInicio)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.HoraInicio, value)
            End Set
        End Property

        ''' <summary>
        ''' End time, also free text limited to 50 characters by the schema description.
        ''' </summary>
        <XmlAttribute("HoraTermo")> _
        Public Property HoraTermo() As String
            Get
                Return GetColumnValue(Of String)(Columns.HoraTermo)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.HoraTermo, value)
            End Set
        End Property

        <XmlAttribute("AnoLetivo")> _
        Public Property AnoLetivo() As Integer
            Get
                ' A NULL AnoLetivo reads as 0, which is also what Insert stores if a caller passes
                ' 0.
                Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLetivo)
                Return If(ret.HasValue, ret.Value, Nothing)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.AnoLetivo, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property AnoLetivoHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.AnoLetivo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Clears AnoLetivo on False; on True it writes 0 only when the column is empty.
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLetivo)
                If value = False Then
                    SetColumnValue(Columns.AnoLetivo, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.AnoLetivo, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("AplicacaoOrigem")> _
        Public Property AplicacaoOrigem() As Integer
            Get
                ' A NULL AplicacaoOrigem reads as 0; AplicacaoOrigemHasValue tells the two apart.
                Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.AplicacaoOrigem)
                Return If(ret.HasValue, ret.Value, Nothing)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.AplicacaoOrigem, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property AplicacaoOrigemHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.AplicacaoOrigem).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False writes NULL to AplicacaoOrigem; True writes 0 only into an empty column.
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.AplicacaoOrigem)
                If value = False Then
                    SetColumnValue(Columns.AplicacaoOrigem, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.AplicacaoOrigem, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("Fk_TabelaOrigem")> _
        Public Property Fk_TabelaOrigem() As Integer
            Get
                ' A NULL FK_TabelaOrigem reads as 0 through this property.
                Dim ret As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TabelaOrigem)
                Return If(ret.HasValue, ret.Value, Nothing)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_TabelaOrigem, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_TabelaOrigemHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_TabelaOrigem).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Clears FK_TabelaOrigem on False; on True a stored value is left as it is.
                Dim valueInDb As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TabelaOrigem)
                If value = False Then
                    SetColumnValue(Columns.Fk_TabelaOrigem, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.Fk_TabelaOrigem, 0)
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                ' CreatedOn shows 1900-01-01 when NULL, like Data; CreatedOnHasValue is the real
                ' test.
                Dim ret As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                Return If(ret.HasValue, ret.Value, New DateTime(1900, 1, 1))
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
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
                ' Setting True on an empty CreatedOn writes 1900-01-01; setting False writes NULL.
                Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If value = False Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Up to 250 characters by the schema; any string, including Nothing, is passed straight to
        ''' SetColumnValue.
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

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                ' A NULL ModifiedOn reads as 1900-01-01.
                Dim ret As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                Return If(ret.HasValue, ret.Value, New DateTime(1900, 1, 1))
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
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
                ' Setting True on an empty ModifiedOn writes 1900-01-01; False clears it.
                Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If value = False Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Stored as given. Insert and Update overwrite it with their own argument.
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

        <XmlAttribute("DeletedOn")> _
        Public Property DeletedOn() As DateTime
            Get
                ' A NULL DeletedOn reads as 1900-01-01, so callers who test for deletion should
                ' use DeletedOnHasValue rather than compare dates.
                Dim ret As DateTime? = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
                Return If(ret.HasValue, ret.Value, New DateTime(1900, 1, 1))
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.DeletedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property DeletedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of DateTime?)(Columns.DeletedOn).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting False writes NULL to DeletedOn; setting True on an empty column writes
                ' 1900-01-01.
                Dim valueInDb As DateTime? = GetColumnValue(Of DateTime?)(Columns.DeletedOn)
                If value = False Then
                    SetColumnValue(Columns.DeletedOn, Nothing)
                Else
                    If value And Not valueInDb.HasValue Then
                        SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
                    End If
                End If
            End Set
        End Property

        <XmlAttribute("DeletedBy")> _
        Public Property DeletedBy() As String
            Get
                ' The last column property, stored as given like the other audit names.
                Return GetColumnValue(Of String)(Columns.DeletedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.DeletedBy, value)
            End Set
        End Property

#End Region
		
		
#Region " Shared Methods "

        ''' <summary>
        ''' Inserts a row from one argument per column, leaving out the auto-increment key. Every
        ''' Integer and DateTime parameter is non-nullable and goes through the typed setters, so
        ''' those columns always get concrete values. Passing 0 or 1900-01-01 stores exactly that,
        ''' not NULL. String parameters may be Nothing.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Aluno As Integer, ByVal varFk_Matricula As Integer, ByVal varFk_Turma As Integer, ByVal varFk_Modulo As Integer, ByVal varFk_Professor As Integer, ByVal varGrau As Integer, ByVal varData As DateTime, ByVal varComportamento As String, ByVal varHoraInicio As String, ByVal varHoraTermo As String, ByVal varAnoLetivo As Integer, ByVal varAplicacaoOrigem As Integer, ByVal varFk_TabelaOrigem As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
            ' The parameterless constructor applies defaults and calls MarkNew, so the Save below
            ' inserts a row.
            Dim item As New MatriculaComportamentoAlunoModulo()

            item.Fk_Aluno = varFk_Aluno

            item.Fk_Matricula = varFk_Matricula

            item.Fk_Turma = varFk_Turma

            item.Fk_Modulo = varFk_Modulo

            item.Fk_Professor = varFk_Professor

            item.Grau = varGrau

            item.Data = varData

            item.Comportamento = varComportamento

            item.HoraInicio = varHoraInicio

            item.HoraTermo = varHoraTermo

            item.AnoLetivo = varAnoLetivo

            item.AplicacaoOrigem = varAplicacaoOrigem

            item.Fk_TabelaOrigem = varFk_TabelaOrigem

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.DeletedOn = varDeletedOn

            item.DeletedBy = varDeletedBy

            ' The user name handed to Save comes from the web request user when an HttpContext
            ' exists, otherwise from the current thread's principal. This lets the method run both
            ' inside and outside ASP.NET.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Overwrites the row with the given key using all the arguments. The current row is never
        ''' loaded, so each column, the Created and Deleted pairs included, takes the value passed
        ''' here. Integer and date columns cannot be set back to NULL this way.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_MatriculaComportamentoAlunoModulo As Integer, ByVal varFk_Aluno As Integer, ByVal varFk_Matricula As Integer, ByVal varFk_Turma As Integer, ByVal varFk_Modulo As Integer, ByVal varFk_Professor As Integer, ByVal varGrau As Integer, ByVal varData As DateTime, ByVal varComportamento As String, ByVal varHoraInicio As String, ByVal varHoraTermo As String, ByVal varAnoLetivo As Integer, ByVal varAplicacaoOrigem As Integer, ByVal varFk_TabelaOrigem As Integer, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String)
            ' A fresh object is built instead of loading the row, so no database read happens
            ' before the write.
            Dim item As New MatriculaComportamentoAlunoModulo()

            ' The key is the only value that picks out which row Save changes.
            item.Pk_MatriculaComportamentoAlunoModulo = varPk_MatriculaComportamentoAlunoModulo

            item.Fk_Aluno = varFk_Aluno

            item.Fk_Matricula = varFk_Matricula

            item.Fk_Turma = varFk_Turma

            item.Fk_Modulo = varFk_Modulo

            item.Fk_Professor = varFk_Professor

            item.Grau = varGrau

            item.Data = varData

            item.Comportamento = varComportamento

            item.HoraInicio = varHoraInicio

            item.HoraTermo = varHoraTermo

            item.AnoLetivo = varAnoLetivo

            item.AplicacaoOrigem = varAplicacaoOrigem

            item.Fk_TabelaOrigem = varFk_TabelaOrigem

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            item.DeletedOn = varDeletedOn

            item.DeletedBy = varDeletedBy

            ' This must come after construction, because the constructor's MarkNew flags the
            ' object as new. Clearing the flag makes Save update the row with the key set above
            ' instead of inserting one.
            item.IsNew = False

            ' Same choice of user name as in Insert.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
		
#End Region
	
#Region " Columns Struct "
		''' <summary>
		''' Looked up by position, not by name. Columns(0) is the primary key only because it is the
		''' first column added in GetTableSchema, so inserting or reordering a column there shifts
		''' every index in this region.
		''' </summary>
		Public Shared ReadOnly Property Pk_MatriculaComportamentoAlunoModuloColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(0)
			End Get
		End Property
		
		''' <summary>
		''' Index 1 matches FK_Aluno, the second column added.
		''' </summary>
		Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(1)
			End Get
		End Property
		
		''' <summary>
		''' Index 2 matches FK_Matricula, the third column added.
		''' </summary>
		Public Shared ReadOnly Property Fk_MatriculaColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(2)
			End Get
		End Property
		
		''' <summary>
		''' Index 3 matches FK_Turma.
		''' </summary>
		Public Shared ReadOnly Property Fk_TurmaColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(3)
			End Get
		End Property
		
		''' <summary>
		''' Index 4 matches FK_Modulo.
		''' </summary>
		Public Shared ReadOnly Property Fk_ModuloColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(4)
			End Get
		End Property
		
		''' <summary>
		''' Index 5 matches FK_Professor.
		''' </summary>
		Public Shared ReadOnly Property Fk_ProfessorColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(5)
			End Get
		End Property
		
		''' <summary>
		''' Index 6 matches Grau.
		''' </summary>
		Public Shared ReadOnly Property GrauColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(6)
			End Get
		End Property
		
		''' <summary>
		''' Counting the Add calls gives PK 0, FK_Aluno 1, FK_Matricula 2, FK_Turma 3, FK_Modulo 4,
		''' FK_Professor 5, Grau 6, Data 7, which is why Data sits at index 7.
		''' </summary>
		Public Shared ReadOnly Property DataColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(7)
			End Get
		End Property
		
		''' <summary>
		''' Index 8 matches Comportamento.
		''' </summary>
		Public Shared ReadOnly Property ComportamentoColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(8)
			End Get
		End Property
		
		''' <summary>
		''' Index 9 matches HoraInicio.
		''' </summary>
		Public Shared ReadOnly Property HoraInicioColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(9)
			End Get
		End Property
		
		''' <summary>
		''' Index 10 matches HoraTermo.
		''' </summary>
		Public Shared ReadOnly Property HoraTermoColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(10)
			End Get
		End Property
		
		''' <summary>
		''' Index 11 matches AnoLetivo.
		''' </summary>
		Public Shared ReadOnly Property AnoLetivoColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(11)
			End Get
		End Property
		
		''' <summary>
		''' Index 12 matches AplicacaoOrigem.
		''' </summary>
		Public Shared ReadOnly Property AplicacaoOrigemColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(12)
			End Get
		End Property
		
		''' <summary>
		''' Index 13 matches FK_TabelaOrigem, the last column before the audit block.
		''' </summary>
		Public Shared ReadOnly Property Fk_TabelaOrigemColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(13)
			End Get
		End Property
		
		''' <summary>
		''' Index 14 starts the audit block of DateTime and name pairs.
		''' </summary>
		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(14)
			End Get
		End Property
		
		''' <summary>
		''' Index 15 matches CreatedBy.
		''' </summary>
		Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(15)
			End Get
		End Property
		
		''' <summary>
		''' Index 16 matches ModifiedOn.
		''' </summary>
		Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(16)
			End Get
		End Property
		
		''' <summary>
		''' Index 17 matches ModifiedBy.
		''' </summary>
		Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(17)
			End Get
		End Property
		
		''' <summary>
		''' Index 18 matches DeletedOn.
		''' </summary>
		Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(18)
			End Get
		End Property
		
		''' <summary>
		''' Index 19 is DeletedBy, the last of the twenty columns added; no index beyond it is
		''' valid.
		''' </summary>
		Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
			Get
                Return Schema.Columns(19)
			End Get
		End Property
		
#End Region

#Region " Columns Struct "
		''' <summary>
		''' Column-name strings used by every property getter and setter, and usable with the
		''' column-value constructor. Each string must equal the ColumnName set in GetTableSchema,
		''' including the uppercase PK_ and FK_ prefixes, which differ from the property names.
		''' </summary>
		Public Structure Columns
            ''' <summary>
            ''' A Visual Basic Structure must declare at least one instance member; this field only
            ''' meets that rule, since all the names below are Shared.
            ''' </summary>
            Dim x As Integer
            ''' <summary>
            ''' The field name uses Pk_ while the string uses PK_; the string is what goes to
            ''' GetColumnValue and SetColumnValue.
            ''' </summary>
            Public Shared Pk_MatriculaComportamentoAlunoModulo As String = "PK_MatriculaComportamentoAlunoModulo"
            ''' <summary>
            ''' Used by Fk_Aluno and Fk_AlunoHasValue.
            ''' </summary>
            Public Shared Fk_Aluno As String = "FK_Aluno"
            Public Shared Fk_Matricula As String = "FK_Matricula"
            Public Shared Fk_Turma As String = "FK_Turma"
            Public Shared Fk_Modulo As String = "FK_Modulo"
            Public Shared Fk_Professor As String = "FK_Professor"
            Public Shared Grau As String = "Grau"
            ''' <summary>
            ''' Used by Data and DataHasValue.
            ''' </summary>
            Public Shared Data As String = "Data"
            Public Shared Comportamento As String = "Comportamento"
            Public Shared HoraInicio As String = "HoraInicio"
            Public Shared HoraTermo As String = "HoraTermo"
            Public Shared AnoLetivo As String = "AnoLetivo"
            Public Shared AplicacaoOrigem As String = "AplicacaoOrigem"
            ''' <summary>
            ''' FK_TabelaOrigem keeps the uppercase prefix here, like the other FK_ columns.
            ''' </summary>
            Public Shared Fk_TabelaOrigem As String = "FK_TabelaOrigem"
            ''' <summary>
            ''' The six audit names below match positions 14 to 19 in the schema.
            ''' </summary>
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared DeletedOn As String = "DeletedOn"
            Public Shared DeletedBy As String = "DeletedBy"
		End Structure
#End Region
		
	End Class
End Namespace
