Option Strict On
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Schema
Imports SubSonic.DataService
Imports SubSonic.SqlQuery
Imports System.Collections.Generic
Imports System.Xml.Serialization


Namespace DALIDENT


    ''' <summary>
    ''' Active record for the I_PreInscricaoAluno table.
    ''' </summary>
    <Serializable()> _
    Public Class PreInscricaoAluno
        Inherits ActiveRecord(Of PreInscricaoAluno)

#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Creates an unsaved record: the schema is ensured first, SetDefaults then fills default
        ''' values, and MarkNew flags the record as new so a later Save inserts rather than updates.
        ''' </summary>
        Public Sub New()
            ' Runs first in every constructor so the table description exists before defaults are
            ' applied or a row is loaded.
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' When useDatabaseDefaults is True, ForceDefaults is called instead of SetDefaults; when
        ''' it is False, neither default routine runs before MarkNew.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            SetSQLProps()
            If useDatabaseDefaults Then
                ForceDefaults()
            End If
            MarkNew()
        End Sub

        ''' <summary>
        ''' Thin wrapper over the inherited SetDefaults, shared by the three constructors that apply
        ''' defaults.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub

        ''' <summary>
        ''' Unlike the two constructors above, this one does not call MarkNew; the record's state
        ''' after construction comes from LoadByKey, which runs after the defaults have been set.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Same sequence as the key constructor but loads through LoadByParam; the Columns
        ''' structure gives the database spelling to pass as columnName, e.g. Columns.Bi is "BI".
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Protected entry point used by every constructor and by Schema; it only delegates to
        ''' GetTableSchema, which holds the build and its guard.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"

        ''' <summary>
        ''' If BaseSchema is still Nothing the schema is built on demand, so CreateQuery and the
        ''' typed column properties work even before any instance has been constructed.
        ''' </summary>
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return (BaseSchema)
            End Get
        End Property

        ''' <summary>
        ''' Builds the column list in a fixed order and registers it; the IsSchemaInitialized check
        ''' skips the whole build once a schema is reported as present.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim tblSchema As TableSchema.Table = New TableSchema.Table("I_PreInscricaoAluno", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
                tblSchema.Columns = New TableSchema.TableColumnCollection()
                tblSchema.SchemaName = "dbo"
                'columns

                Dim colvarPk_PreInscricaoAluno As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                ' Column 0. Insert never assigns it, while Update assigns it to say which row the
                ' save applies to.
                colvarPk_PreInscricaoAluno.ColumnName = "PK_PreInscricaoAluno"
                colvarPk_PreInscricaoAluno.DataType = DbType.Int32
                colvarPk_PreInscricaoAluno.MaxLength = 0
                ' AutoIncrement together with IsPrimaryKey marks the key as generated by the
                ' database rather than supplied by the caller.
                colvarPk_PreInscricaoAluno.AutoIncrement = True
                colvarPk_PreInscricaoAluno.IsNullable = False
                colvarPk_PreInscricaoAluno.IsPrimaryKey = True
                ' IsForeignKey is False for every column in this schema, the FK_ ones included, so
                ' no relationship is declared here.
                colvarPk_PreInscricaoAluno.IsForeignKey = False
                colvarPk_PreInscricaoAluno.IsReadOnly = False
                tblSchema.Columns.Add(colvarPk_PreInscricaoAluno)

                ' Column 1. Nullable Int32 columns like this one are exposed as plain Integer
                ' properties that read null as 0, each with a HasValue companion to tell the two
                ' apart.
                Dim colvarFk_Escola As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarFk_Escola.ColumnName = "FK_Escola"
                colvarFk_Escola.DataType = DbType.Int32
                colvarFk_Escola.MaxLength = 0
                colvarFk_Escola.AutoIncrement = False
                colvarFk_Escola.IsNullable = True
                colvarFk_Escola.IsPrimaryKey = False
                colvarFk_Escola.IsForeignKey = False
                colvarFk_Escola.IsReadOnly = False
                tblSchema.Columns.Add(colvarFk_Escola)

                Dim colvarAnoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarAnoLectivo.ColumnName = "AnoLectivo"
                colvarAnoLectivo.DataType = DbType.Int32
                colvarAnoLectivo.MaxLength = 0
                colvarAnoLectivo.AutoIncrement = False
                colvarAnoLectivo.IsNullable = True
                colvarAnoLectivo.IsPrimaryKey = False
                colvarAnoLectivo.IsForeignKey = False
                colvarAnoLectivo.IsReadOnly = False
                tblSchema.Columns.Add(colvarAnoLectivo)

                Dim colvarNome As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarNome.ColumnName = "Nome"
                ' AnsiString is non-Unicode text; MaxLength 255 is the declared width, and the
                ' Nome setter does no length check of its own.
                colvarNome.DataType = DbType.AnsiString
                colvarNome.MaxLength = 255
                colvarNome.AutoIncrement = False
                colvarNome.IsNullable = True
                colvarNome.IsPrimaryKey = False
                colvarNome.IsForeignKey = False
                colvarNome.IsReadOnly = False
                tblSchema.Columns.Add(colvarNome)

                Dim colvarBi As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                ' Column 4 keeps the upper-case name "BI" while the property is called Bi;
                ' Columns.Bi carries the same upper-case spelling.
                colvarBi.ColumnName = "BI"
                colvarBi.DataType = DbType.Int32
                colvarBi.MaxLength = 0
                colvarBi.AutoIncrement = False
                colvarBi.IsNullable = True
                colvarBi.IsPrimaryKey = False
                colvarBi.IsForeignKey = False
                colvarBi.IsReadOnly = False
                tblSchema.Columns.Add(colvarBi)

                Dim colvarDataNascimento As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarDataNascimento.ColumnName = "DataNascimento"
                ' DateTime columns like this one are read back as 1 January 1900 when null.
                colvarDataNascimento.DataType = DbType.DateTime
                colvarDataNascimento.MaxLength = 0
                colvarDataNascimento.AutoIncrement = False
                colvarDataNascimento.IsNullable = True
                colvarDataNascimento.IsPrimaryKey = False
                colvarDataNascimento.IsForeignKey = False
                colvarDataNascimento.IsReadOnly = False
                tblSchema.Columns.Add(colvarDataNascimento)

                Dim colvarResidencia As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarResidencia.ColumnName = "Residencia"
                colvarResidencia.DataType = DbType.AnsiString
                colvarResidencia.MaxLength = 255
                colvarResidencia.AutoIncrement = False
                colvarResidencia.IsNullable = True
                colvarResidencia.IsPrimaryKey = False
                colvarResidencia.IsForeignKey = False
                colvarResidencia.IsReadOnly = False
                tblSchema.Columns.Add(colvarResidencia)

                Dim colvarFk_CodigoPostal As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarFk_CodigoPostal.ColumnName = "FK_CodigoPostal"
                colvarFk_CodigoPostal.DataType = DbType.Int32
                colvarFk_CodigoPostal.MaxLength = 0
                colvarFk_CodigoPostal.AutoIncrement = False
                colvarFk_CodigoPostal.IsNullable = True
                colvarFk_CodigoPostal.IsPrimaryKey = False
                colvarFk_CodigoPostal.IsForeignKey = False
                colvarFk_CodigoPostal.IsReadOnly = False
                tblSchema.Columns.Add(colvarFk_CodigoPostal)

                Dim colvarTelefone As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                ' Telefone, Telemovel, TelefonePai and TelefoneMae are declared 50 characters
                ' wide, narrower than the 255 used for Nome, Residencia, Email, Habilitacao, Pai
                ' and Mae.
                colvarTelefone.ColumnName = "Telefone"
                colvarTelefone.DataType = DbType.AnsiString
                colvarTelefone.MaxLength = 50
                colvarTelefone.AutoIncrement = False
                colvarTelefone.IsNullable = True
                colvarTelefone.IsPrimaryKey = False
                colvarTelefone.IsForeignKey = False
                colvarTelefone.IsReadOnly = False
                tblSchema.Columns.Add(colvarTelefone)

                Dim colvarTelemovel As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarTelemovel.ColumnName = "Telemovel"
                colvarTelemovel.DataType = DbType.AnsiString
                colvarTelemovel.MaxLength = 50
                colvarTelemovel.AutoIncrement = False
                colvarTelemovel.IsNullable = True
                colvarTelemovel.IsPrimaryKey = False
                colvarTelemovel.IsForeignKey = False
                colvarTelemovel.IsReadOnly = False
                tblSchema.Columns.Add(colvarTelemovel)

                Dim colvarEmail As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarEmail.ColumnName = "Email"
                colvarEmail.DataType = DbType.AnsiString
                colvarEmail.MaxLength = 255
                colvarEmail.AutoIncrement = False
                colvarEmail.IsNullable = True
                colvarEmail.IsPrimaryKey = False
                colvarEmail.IsForeignKey = False
                colvarEmail.IsReadOnly = False
                tblSchema.Columns.Add(colvarEmail)

                Dim colvarHabilitacao As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarHabilitacao.ColumnName = "Habilitacao"
                colvarHabilitacao.DataType = DbType.AnsiString
                colvarHabilitacao.MaxLength = 255
                colvarHabilitacao.AutoIncrement = False
                colvarHabilitacao.IsNullable = True
                colvarHabilitacao.IsPrimaryKey = False
                colvarHabilitacao.IsForeignKey = False
                colvarHabilitacao.IsReadOnly = False
                tblSchema.Columns.Add(colvarHabilitacao)

                Dim colvarPai As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarPai.ColumnName = "Pai"
                colvarPai.DataType = DbType.AnsiString
                colvarPai.MaxLength = 255
                colvarPai.AutoIncrement = False
                colvarPai.IsNullable = True
                colvarPai.IsPrimaryKey = False
                colvarPai.IsForeignKey = False
                colvarPai.IsReadOnly = False
                tblSchema.Columns.Add(colvarPai)

                Dim colvarTelefonePai As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarTelefonePai.ColumnName = "TelefonePai"
                colvarTelefonePai.DataType = DbType.AnsiString
                colvarTelefonePai.MaxLength = 50
                colvarTelefonePai.AutoIncrement = False
                colvarTelefonePai.IsNullable = True
                colvarTelefonePai.IsPrimaryKey = False
                colvarTelefonePai.IsForeignKey = False
                colvarTelefonePai.IsReadOnly = False
                tblSchema.Columns.Add(colvarTelefonePai)

                Dim colvarMae As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarMae.ColumnName = "Mae"
                colvarMae.DataType = DbType.AnsiString
                colvarMae.MaxLength = 255
                colvarMae.AutoIncrement = False
                colvarMae.IsNullable = True
                colvarMae.IsPrimaryKey = False
                colvarMae.IsForeignKey = False
                colvarMae.IsReadOnly = False
                tblSchema.Columns.Add(colvarMae)

                Dim colvarTelefoneMae As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarTelefoneMae.ColumnName = "TelefoneMae"
                colvarTelefoneMae.DataType = DbType.AnsiString
                colvarTelefoneMae.MaxLength = 50
                colvarTelefoneMae.AutoIncrement = False
                colvarTelefoneMae.IsNullable = True
                colvarTelefoneMae.IsPrimaryKey = False
                colvarTelefoneMae.IsForeignKey = False
                colvarTelefoneMae.IsReadOnly = False
                tblSchema.Columns.Add(colvarTelefoneMae)

                Dim colvarFk_Curso As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarFk_Curso.ColumnName = "FK_Curso"
                colvarFk_Curso.DataType = DbType.Int32
                colvarFk_Curso.MaxLength = 0
                colvarFk_Curso.AutoIncrement = False
                colvarFk_Curso.IsNullable = True
                colvarFk_Curso.IsPrimaryKey = False
                colvarFk_Curso.IsForeignKey = False
                colvarFk_Curso.IsReadOnly = False
                tblSchema.Columns.Add(colvarFk_Curso)

                Dim colvarInscrito As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarInscrito.ColumnName = "Inscrito"
                ' Column 17, the only Boolean column; its property reads null as False.
                colvarInscrito.DataType = DbType.Boolean
                colvarInscrito.MaxLength = 0
                colvarInscrito.AutoIncrement = False
                colvarInscrito.IsNullable = True
                colvarInscrito.IsPrimaryKey = False
                colvarInscrito.IsForeignKey = False
                colvarInscrito.IsReadOnly = False
                tblSchema.Columns.Add(colvarInscrito)

                Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                ' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy (indexes 18 to 21) are ordinary
                ' nullable columns; none is marked read-only, and Insert and Update take each of
                ' them as an argument.
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                tblSchema.Columns.Add(colvarCreatedOn)

                Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                tblSchema.Columns.Add(colvarCreatedBy)

                Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.DateTime
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                tblSchema.Columns.Add(colvarModifiedOn)

                Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                tblSchema.Columns.Add(colvarModifiedBy)

                ' BaseSchema is assigned only after all 22 columns have been added, so this build
                ' does not publish a partial column list.
                BaseSchema = tblSchema
                ' Registers the same table object with the provider under the table name, so
                ' lookups by "I_PreInscricaoAluno" on that provider find these column definitions.
                DataService.Providers("SubSonicProviderIdentificacao").AddSchema("I_PreInscricaoAluno", tblSchema)
            End If
        End Sub


#End Region

#Region "Query Accessor"

        ''' <summary>
        ''' Each call returns a new Query over Schema; reading Schema builds the table description
        ''' first if needed.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#End Region

#Region "Props"

        ''' <summary>
        ''' XmlAttribute names follow the property names, not the database spelling, e.g.
        ''' "Pk_PreInscricaoAluno" for column "PK_PreInscricaoAluno".
        ''' </summary>
        <XmlAttribute("Pk_PreInscricaoAluno")> _
        Public Property [Pk_PreInscricaoAluno]() As Integer
            Get
                ' Read as a plain Integer with no Nothing check, matching the non-nullable
                ' declaration of the key column.
                Return GetColumnValue(Of Integer)(Columns.Pk_PreInscricaoAluno)
            End Get
            Set(ByVal value As Integer)
                ' Update sets the key through this setter before saving so the record refers to an
                ' existing row.
                SetColumnValue(Columns.Pk_PreInscricaoAluno, value)
            End Set
        End Property

        ''' <summary>
        ''' A stored null and a stored 0 both read as 0 here, so Fk_EscolaHasValue is the way to
        ''' tell them apart.
        ''' </summary>
        <XmlAttribute("Fk_Escola")> _
        Public Property [Fk_Escola]() As Integer
            Get
                ' Reads as Integer? so a null column shows up as Nothing before the getter falls
                ' back to 0.
                Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
                If result Is Nothing Then
                    Return 0
                Else
                    Return result.Value
                End If
            End Get
            Set(ByVal value As Integer)
                ' The setter always stores a non-null value; the only way in this class to put
                ' null back in the column is Fk_EscolaHasValue = False.
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore keeps this helper out of XML serialization, which then carries only the column
        ''' values.
        ''' </summary>
        <XmlIgnore()> _
        Public Property [Fk_EscolaHasValue]() As Boolean
            Get
                ' True exactly when the column is non-null, whatever the Fk_Escola getter returns.
                If GetColumnValue(Of Integer?)(Columns.Fk_Escola).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' False clears the column to null; True on a null column stores 0; True on a
                ' column that already has a value leaves it alone. Example: null, set True, gives
                ' 0 and HasValue then reads True; 7, set True, stays 7.
                Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Escola)
                If Not Value Then
                    ' Nothing is passed as the Object value, which clears the column rather than
                    ' storing 0.
                    SetColumnValue(Columns.Fk_Escola, Nothing)
                ElseIf Value And val Is Nothing Then
                    ' Storing 0 makes the column non-null while the Fk_Escola getter keeps
                    ' returning the same 0 it returned for null.
                    SetColumnValue(Columns.Fk_Escola, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as Fk_Escola: null reads as 0, AnoLectivoHasValue separates null from 0,
        ''' and the setter always writes a value.
        ''' </summary>
        <XmlAttribute("AnoLectivo")> _
        Public Property [AnoLectivo]() As Integer
            Get
                Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLectivo)
                If result Is Nothing Then
                    Return 0
                Else
                    Return result.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.AnoLectivo, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [AnoLectivoHasValue]() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.AnoLectivo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' False sets the column to null; True on a null column stores 0 and leaves any
                ' existing value as it is.
                Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLectivo)
                If Not Value Then
                    SetColumnValue(Columns.AnoLectivo, Nothing)
                ElseIf Value And val Is Nothing Then
                    SetColumnValue(Columns.AnoLectivo, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' No default is substituted: whatever GetColumnValue returns is passed straight through,
        ''' and string columns have no HasValue companion.
        ''' </summary>
        <XmlAttribute("Nome")> _
        Public Property [Nome]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Nome)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Nome, value)
            End Set
        End Property

        ''' <summary>
        ''' Same null-as-0 pattern over the column spelled "BI"; check BiHasValue before treating 0
        ''' as a real value.
        ''' </summary>
        <XmlAttribute("Bi")> _
        Public Property [Bi]() As Integer
            Get
                Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Bi)
                If result Is Nothing Then
                    Return 0
                Else
                    Return result.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Bi, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [BiHasValue]() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Bi).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Same contract as the other HasValue setters: False clears to null, True on null
                ' stores 0, True with a value present changes nothing.
                Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Bi)
                If Not Value Then
                    SetColumnValue(Columns.Bi, Nothing)
                ElseIf Value And val Is Nothing Then
                    SetColumnValue(Columns.Bi, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A null column reads as 1 January 1900, so that date cannot be told apart from null
        ''' without DataNascimentoHasValue.
        ''' </summary>
        <XmlAttribute("DataNascimento")> _
        Public Property [DataNascimento]() As Date
            Get
                Dim result As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataNascimento)
                If result Is Nothing Then
                    ' The date matches what DataNascimentoHasValue = True writes, so turning
                    ' HasValue on does not change what this getter returns.
                    Return New System.DateTime(1900, 1, 1)
                Else
                    Return result.Value
                End If
            End Get
            Set(ByVal value As Date)
                SetColumnValue(Columns.DataNascimento, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [DataNascimentoHasValue]() As Boolean
            Get
                If GetColumnValue(Of DateTime?)(Columns.DataNascimento).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' False clears the column; True on a null column stores 1 January 1900, the same
                ' date the getter already reports for null.
                Dim val As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataNascimento)
                If Not Value Then
                    SetColumnValue(Columns.DataNascimento, Nothing)
                ElseIf Value And val Is Nothing Then
                    SetColumnValue(Columns.DataNascimento, New System.DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text columns such as Residencia pass the stored value through without substitution.
        ''' </summary>
        <XmlAttribute("Residencia")> _
        Public Property [Residencia]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Residencia)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Residencia, value)
            End Set
        End Property

        ''' <summary>
        ''' Same null-as-0 pattern; Fk_CodigoPostalHasValue separates a missing value from 0.
        ''' </summary>
        <XmlAttribute("Fk_CodigoPostal")> _
        Public Property [Fk_CodigoPostal]() As Integer
            Get
                Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_CodigoPostal)
                If result Is Nothing Then
                    Return 0
                Else
                    Return result.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_CodigoPostal, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [Fk_CodigoPostalHasValue]() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_CodigoPostal).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' False clears to null; True on null stores 0; True with a value present leaves it
                ' untouched.
                Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_CodigoPostal)
                If Not Value Then
                    SetColumnValue(Columns.Fk_CodigoPostal, Nothing)
                ElseIf Value And val Is Nothing Then
                    SetColumnValue(Columns.Fk_CodigoPostal, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Telefone and the text properties below have no HasValue companion; their setters write
        ''' whatever string is passed, Nothing included.
        ''' </summary>
        <XmlAttribute("Telefone")> _
        Public Property [Telefone]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Telefone)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Telefone, value)
            End Set
        End Property

        <XmlAttribute("Telemovel")> _
        Public Property [Telemovel]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Telemovel)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Telemovel, value)
            End Set
        End Property

        <XmlAttribute("Email")> _
        Public Property [Email]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Email)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Email, value)
            End Set
        End Property

        <XmlAttribute("Habilitacao")> _
        Public Property [Habilitacao]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Habilitacao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Habilitacao, value)
            End Set
        End Property

        <XmlAttribute("Pai")> _
        Public Property [Pai]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Pai)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Pai, value)
            End Set
        End Property

        <XmlAttribute("TelefonePai")> _
        Public Property [TelefonePai]() As String
            Get
                Return GetColumnValue(Of String)(Columns.TelefonePai)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.TelefonePai, value)
            End Set
        End Property

        <XmlAttribute("Mae")> _
        Public Property [Mae]() As String
            Get
                Return GetColumnValue(Of String)(Columns.Mae)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Mae, value)
            End Set
        End Property

        <XmlAttribute("TelefoneMae")> _
        Public Property [TelefoneMae]() As String
            Get
                Return GetColumnValue(Of String)(Columns.TelefoneMae)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.TelefoneMae, value)
            End Set
        End Property

        ''' <summary>
        ''' Same null-as-0 pattern as the other integer columns, here for FK_Curso.
        ''' </summary>
        <XmlAttribute("Fk_Curso")> _
        Public Property [Fk_Curso]() As Integer
            Get
                Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Curso)
                If result Is Nothing Then
                    Return 0
                Else
                    Return result.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Curso, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [Fk_CursoHasValue]() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Curso).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' False clears to null, True on null stores 0.
                Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Curso)
                If Not Value Then
                    SetColumnValue(Columns.Fk_Curso, Nothing)
                ElseIf Value And val Is Nothing Then
                    SetColumnValue(Columns.Fk_Curso, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A null column reads as False, so InscritoHasValue is needed to tell an unset flag from
        ''' an explicit False.
        ''' </summary>
        <XmlAttribute("Inscrito")> _
        Public Property [Inscrito]() As Boolean
            Get
                Dim result As Boolean? = GetColumnValue(Of Boolean?)(Columns.Inscrito)
                If result Is Nothing Then
                    Return False
                Else
                    Return result.Value
                End If
            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.Inscrito, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [InscritoHasValue]() As Boolean
            Get
                If GetColumnValue(Of Boolean?)(Columns.Inscrito).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' True on a null column stores False, which leaves the Inscrito getter's answer
                ' unchanged but makes the column non-null.
                Dim val As Boolean? = GetColumnValue(Of Boolean?)(Columns.Inscrito)
                If Not Value Then
                    SetColumnValue(Columns.Inscrito, Nothing)
                ElseIf Value And val Is Nothing Then
                    SetColumnValue(Columns.Inscrito, False)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Null reads as 1 January 1900 as with the other dates; Insert and Update write whatever
        ''' date they are given, including that one.
        ''' </summary>
        <XmlAttribute("CreatedOn")> _
        Public Property [CreatedOn]() As Date
            Get
                Dim result As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If result Is Nothing Then
                    Return New System.DateTime(1900, 1, 1)
                Else
                    Return result.Value
                End If
            End Get
            Set(ByVal value As Date)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [CreatedOnHasValue]() As Boolean
            Get
                If GetColumnValue(Of DateTime?)(Columns.CreatedOn).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                Dim val As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not Value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf Value And val Is Nothing Then
                    ' Same 1 January 1900 as the getter, so the reported date does not change.
                    SetColumnValue(Columns.CreatedOn, New System.DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Insert and Update set CreatedBy from their varCreatedBy argument.
        ''' </summary>
        <XmlAttribute("CreatedBy")> _
        Public Property [CreatedBy]() As String
            Get
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property

        ''' <summary>
        ''' Same date pattern; ModifiedOnHasValue is the way to detect a null.
        ''' </summary>
        <XmlAttribute("ModifiedOn")> _
        Public Property [ModifiedOn]() As Date
            Get
                Dim result As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If result Is Nothing Then
                    Return New System.DateTime(1900, 1, 1)
                Else
                    Return result.Value
                End If
            End Get
            Set(ByVal value As Date)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property [ModifiedOnHasValue]() As Boolean
            Get
                If GetColumnValue(Of DateTime?)(Columns.ModifiedOn).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' False clears to null; True on null stores 1 January 1900.
                Dim val As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not Value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf Value And val Is Nothing Then
                    SetColumnValue(Columns.ModifiedOn, New System.DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Insert and Update write ModifiedBy from varModifiedBy, separately from the user name
        ''' they pass to Save.
        ''' </summary>
        <XmlAttribute("ModifiedBy")> _
        Public Property [ModifiedBy]() As String
            Get
                Return GetColumnValue(Of String)(Columns.ModifiedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.ModifiedBy, value)
            End Set
        End Property

#End Region

#Region "Shared Functions"
#Region "Inserts"

        ''' <summary>
        ''' Saves a new row from every column except the auto-increment key. Each numeric, date and
        ''' boolean setter writes a non-null value, so varFk_Escola = 0 is stored as 0, not null; to
        ''' save nulls, build a record directly and set the HasValue properties to False.
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varAnoLectivo As Integer, ByVal varNome As String, ByVal varBi As Integer, ByVal varDataNascimento As Date, ByVal varResidencia As String, ByVal varFk_CodigoPostal As Integer, ByVal varTelefone As String, ByVal varTelemovel As String, ByVal varEmail As String, ByVal varHabilitacao As String, ByVal varPai As String, ByVal varTelefonePai As String, ByVal varMae As String, ByVal varTelefoneMae As String, ByVal varFk_Curso As Integer, ByVal varInscrito As Boolean, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String)
            ' The parameterless constructor applies defaults and marks the record new, so Save
            ' takes the insert path.
            Dim item As New PreInscricaoAluno()

            ' The key is not assigned here; the schema marks it auto-increment.
            item.Fk_Escola = varFk_Escola
            item.AnoLectivo = varAnoLectivo
            item.Nome = varNome
            item.Bi = varBi
            item.DataNascimento = varDataNascimento
            item.Residencia = varResidencia
            item.Fk_CodigoPostal = varFk_CodigoPostal
            item.Telefone = varTelefone
            item.Telemovel = varTelemovel
            item.Email = varEmail
            item.Habilitacao = varHabilitacao
            item.Pai = varPai
            item.TelefonePai = varTelefonePai
            item.Mae = varMae
            item.TelefoneMae = varTelefoneMae
            item.Fk_Curso = varFk_Curso
            item.Inscrito = varInscrito
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy

            ' Inside a web request the user name comes from HttpContext.Current; otherwise it
            ' comes from the thread's current principal.
            If Not System.Web.HttpContext.Current Is Nothing Then
                ' The name goes to Save as its user-name argument.
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)

            End If
        End Sub
#End Region

#Region "Updates"
        ''' <summary>
        ''' Writes the row identified by varPk_PreInscricaoAluno. Nothing is read from the database
        ''' first, so the record carries only the argument values, CreatedOn and CreatedBy included.
        ''' The non-null rule from Insert applies too, e.g. varBi = 0 is written as 0.
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_PreInscricaoAluno As Integer, ByVal varFk_Escola As Integer, ByVal varAnoLectivo As Integer, ByVal varNome As String, ByVal varBi As Integer, ByVal varDataNascimento As Date, ByVal varResidencia As String, ByVal varFk_CodigoPostal As Integer, ByVal varTelefone As String, ByVal varTelemovel As String, ByVal varEmail As String, ByVal varHabilitacao As String, ByVal varPai As String, ByVal varTelefonePai As String, ByVal varMae As String, ByVal varTelefoneMae As String, ByVal varFk_Curso As Integer, ByVal varInscrito As Boolean, ByVal varCreatedOn As Date, ByVal varCreatedBy As String, ByVal varModifiedOn As Date, ByVal varModifiedBy As String)
            ' Built with the parameterless constructor, so it starts marked as new until the IsNew
            ' line below.
            Dim item As New PreInscricaoAluno()

            ' The key chooses which row the save applies to.
            item.Pk_PreInscricaoAluno = varPk_PreInscricaoAluno
            item.Fk_Escola = varFk_Escola
            item.AnoLectivo = varAnoLectivo
            item.Nome = varNome
            item.Bi = varBi
            item.DataNascimento = varDataNascimento
            item.Residencia = varResidencia
            item.Fk_CodigoPostal = varFk_CodigoPostal
            item.Telefone = varTelefone
            item.Telemovel = varTelemovel
            item.Email = varEmail
            item.Habilitacao = varHabilitacao
            item.Pai = varPai
            item.TelefonePai = varTelefonePai
            item.Mae = varMae
            item.TelefoneMae = varTelefoneMae
            item.Fk_Curso = varFk_Curso
            item.Inscrito = varInscrito
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy

            ' Clearing IsNew makes Save treat the record as existing and update the row with this
            ' key; without it Save would take the insert path.
            item.IsNew = False

            ' Same user-name choice as in Insert.
            If Not System.Web.HttpContext.Current Is Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)

            End If
        End Sub
#End Region
#End Region

#Region "Typed Columns"

        ''' <summary>
        ''' Typed accessors return schema columns by position; index 0 is the key only because
        ''' GetTableSchema adds PK_PreInscricaoAluno first, so reordering those Add calls shifts
        ''' every accessor here.
        ''' </summary>
        Public Shared ReadOnly Property Pk_PreInscricaoAlunoColumn() As TableSchema.TableColumn
            Get
                ' Reading Schema also builds it if no instance has done so yet.
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property NomeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        ''' <summary>
        ''' Index 4 is the column named "BI".
        ''' </summary>
        Public Shared ReadOnly Property BiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property DataNascimentoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property ResidenciaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_CodigoPostalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property TelefoneColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

        Public Shared ReadOnly Property TelemovelColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property

        Public Shared ReadOnly Property EmailColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(10)
            End Get
        End Property

        Public Shared ReadOnly Property HabilitacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property

        Public Shared ReadOnly Property PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(12)
            End Get
        End Property

        Public Shared ReadOnly Property TelefonePaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property

        Public Shared ReadOnly Property MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(14)
            End Get
        End Property

        Public Shared ReadOnly Property TelefoneMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(15)
            End Get
        End Property

        ''' <summary>
        ''' Index 16 is FK_Curso; positions follow the Add order, from 0 for the key to 21 for
        ''' ModifiedBy.
        ''' </summary>
        Public Shared ReadOnly Property Fk_CursoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(16)
            End Get
        End Property

        ''' <summary>
        ''' Index 17, the Boolean column.
        ''' </summary>
        Public Shared ReadOnly Property InscritoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(17)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(18)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(19)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(20)
            End Get
        End Property

        ''' <summary>
        ''' Index 21 is the last of the 22 columns; a column added at the end of GetTableSchema
        ''' would take index 22 and need its own accessor.
        ''' </summary>
        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(21)
            End Get
        End Property

#End Region

#Region "Columns Struct"

        ''' <summary>
        ''' Properties read and write through these names, and each string equals the ColumnName
        ''' given in GetTableSchema, so a column rename must be made in both places.
        ''' </summary>
        Public Structure Columns
            Public x As Integer 'just placeholder code in case the list is empty
            'ADAPTED FROM subsonic generated code, in order for the case sensitivity of the columns names, writing to the DB, to be 
            'in accordance with the Table that every query, update or insert specifies
            Public Shared Pk_PreInscricaoAluno As String = "PK_PreInscricaoAluno"
            ''' <summary>
            ''' Upper-case "FK_" as in the schema, while the field and property use "Fk_".
            ''' </summary>
            Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared AnoLectivo As String = "AnoLectivo"
            Public Shared Nome As String = "Nome"
            ''' <summary>
            ''' Field Bi holds "BI", the spelling the schema uses.
            ''' </summary>
            Public Shared Bi As String = "BI"
            Public Shared DataNascimento As String = "DataNascimento"
            Public Shared Residencia As String = "Residencia"
            Public Shared Fk_CodigoPostal As String = "FK_CodigoPostal"
            Public Shared Telefone As String = "Telefone"
            Public Shared Telemovel As String = "Telemovel"
            Public Shared Email As String = "Email"
            Public Shared Habilitacao As String = "Habilitacao"
            Public Shared Pai As String = "Pai"
            Public Shared TelefonePai As String = "TelefonePai"
            Public Shared Mae As String = "Mae"
            Public Shared TelefoneMae As String = "TelefoneMae"
            ''' <summary>
            ''' Same "FK_" spelling rule, here for FK_Curso.
            ''' </summary>
            Public Shared Fk_Curso As String = "FK_Curso"
            ''' <summary>
            ''' Inscrito and the names after it match their property names exactly.
            ''' </summary>
            Public Shared Inscrito As String = "Inscrito"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
        End Structure

#End Region


    End Class


End Namespace
