' Maps one row of the LogotiposRelatoriosProfissional table onto a SubSonic ActiveRecord. Each
' constructor first makes sure the shared table schema exists, then either marks the object new or
' loads it by key or by a column value. GetTableSchema builds that schema once, adding eleven
' columns in a fixed order, and registers it with the SubSonicProviderImagens provider so queries
' can find it by table name. Typed properties read and write column values through the names in
' the Columns structure, and the nullable value columns have companion HasValue properties. Shared
' Insert and Update build a record from plain arguments and save it under the current request or
' thread user.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DALIMAGENS

    ''' <summary>
    ''' This is an ActiveRecord class which wraps the LogotiposRelatoriosProfissional table.
    ''' </summary>
    <Serializable()> _
    Public Class LogotiposRelatoriosProfissional
        Inherits ActiveRecord(Of LogotiposRelatoriosProfissional)

#Region " Constructors "

        ''' <summary>
        ''' Runs in a fixed order: the schema is built first, then the class's own defaults are
        ''' applied through SetDefaults, and finally MarkNew makes a later Save insert a row.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Skips SetDefaults. When useDatabaseDefaults is True, ForceDefaults is called instead;
        ''' when it is False, no defaults are applied at all. Either way, the object is marked new.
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
        ''' Defaults are applied before LoadByKey fetches the row whose primary key equals keyID, so
        ''' columns the load fills replace them.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads by matching the named column against columnValue instead of by primary key.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        ''' <summary>
        ''' Can be called repeatedly: GetTableSchema does its work only while IsSchemaInitialized is
        ''' False, so each constructor can call this without rebuilding the schema.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region " Schema and Query Accessor  "

        ''' <summary>
        ''' Builds the schema on first use when no instance has been created yet, so shared members
        ''' such as CreateQuery and the column accessors work before any constructor runs.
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
            If Not IsSchemaInitialized Then
                ' The table is bound to the provider named SubSonicProviderImagens, and the same
                ' name is used below to register the schema, so the two strings must stay equal.
                Dim tblSchema As TableSchema.Table = New TableSchema.Table("LogotiposRelatoriosProfissional", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
                tblSchema.Columns = New TableSchema.TableColumnCollection()
                ' Queries generated from this schema qualify the table name with the dbo schema.
                tblSchema.SchemaName = "dbo"
                '-- columns

                'PK_LogotipoRelatorioProfissional
                Dim colvarPk_LogotipoRelatorioProfissional As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarPk_LogotipoRelatorioProfissional.ColumnName = "PK_LogotipoRelatorioProfissional"
                colvarPk_LogotipoRelatorioProfissional.DataType = DbType.Int32
                colvarPk_LogotipoRelatorioProfissional.MaxLength = 0
                ' The primary key is auto-incremented by the database, which is why the shared
                ' Insert never assigns it.
                colvarPk_LogotipoRelatorioProfissional.AutoIncrement = True
                colvarPk_LogotipoRelatorioProfissional.IsNullable = False
                colvarPk_LogotipoRelatorioProfissional.IsPrimaryKey = True
                colvarPk_LogotipoRelatorioProfissional.IsForeignKey = False
                colvarPk_LogotipoRelatorioProfissional.IsReadOnly = False

                ' Columns are added in this order, and the accessors in the Columns Struct region
                ' fetch them by position 0 to 10. Inserting or reordering an Add call therefore
                ' shifts every later accessor onto the wrong column.
                tblSchema.Columns.Add(colvarPk_LogotipoRelatorioProfissional)

                'FK_Escola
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

                'LogotipoEscola
                Dim colvarLogotipoEscola As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarLogotipoEscola.ColumnName = "LogotipoEscola"
                ' The four logo columns are binary with MaxLength 2147483647, which is
                ' Int32.MaxValue, and they map to the Byte() properties below.
                colvarLogotipoEscola.DataType = DbType.Binary
                colvarLogotipoEscola.MaxLength = 2147483647
                colvarLogotipoEscola.AutoIncrement = False
                colvarLogotipoEscola.IsNullable = True
                colvarLogotipoEscola.IsPrimaryKey = False
                colvarLogotipoEscola.IsForeignKey = False
                colvarLogotipoEscola.IsReadOnly = False

                tblSchema.Columns.Add(colvarLogotipoEscola)

                'LogotipoMinisterio
                Dim colvarLogotipoMinisterio As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarLogotipoMinisterio.ColumnName = "LogotipoMinisterio"
                colvarLogotipoMinisterio.DataType = DbType.Binary
                colvarLogotipoMinisterio.MaxLength = 2147483647
                colvarLogotipoMinisterio.AutoIncrement = False
                colvarLogotipoMinisterio.IsNullable = True
                colvarLogotipoMinisterio.IsPrimaryKey = False
                colvarLogotipoMinisterio.IsForeignKey = False
                colvarLogotipoMinisterio.IsReadOnly = False

                tblSchema.Columns.Add(colvarLogotipoMinisterio)

                'LogotipoMinisterioTrabalho
                Dim colvarLogotipoMinisterioTrabalho As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarLogotipoMinisterioTrabalho.ColumnName = "LogotipoMinisterioTrabalho"
                colvarLogotipoMinisterioTrabalho.DataType = DbType.Binary
                colvarLogotipoMinisterioTrabalho.MaxLength = 2147483647
                colvarLogotipoMinisterioTrabalho.AutoIncrement = False
                colvarLogotipoMinisterioTrabalho.IsNullable = True
                colvarLogotipoMinisterioTrabalho.IsPrimaryKey = False
                colvarLogotipoMinisterioTrabalho.IsForeignKey = False
                colvarLogotipoMinisterioTrabalho.IsReadOnly = False

                tblSchema.Columns.Add(colvarLogotipoMinisterioTrabalho)

                'LogotipoFundoSocialEuropeu
                Dim colvarLogotipoFundoSocialEuropeu As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarLogotipoFundoSocialEuropeu.ColumnName = "LogotipoFundoSocialEuropeu"
                colvarLogotipoFundoSocialEuropeu.DataType = DbType.Binary
                colvarLogotipoFundoSocialEuropeu.MaxLength = 2147483647
                colvarLogotipoFundoSocialEuropeu.AutoIncrement = False
                colvarLogotipoFundoSocialEuropeu.IsNullable = True
                colvarLogotipoFundoSocialEuropeu.IsPrimaryKey = False
                colvarLogotipoFundoSocialEuropeu.IsForeignKey = False
                colvarLogotipoFundoSocialEuropeu.IsReadOnly = False

                tblSchema.Columns.Add(colvarLogotipoFundoSocialEuropeu)

                'LogotipoEscolaDireita
                Dim colvarLogotipoEscolaDireita As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarLogotipoEscolaDireita.ColumnName = "LogotipoEscolaDireita"
                ' This boolean column is nullable, and the LogotipoEscolaDireita getter turns a
                ' null into False.
                colvarLogotipoEscolaDireita.DataType = DbType.Boolean
                colvarLogotipoEscolaDireita.MaxLength = 0
                colvarLogotipoEscolaDireita.AutoIncrement = False
                colvarLogotipoEscolaDireita.IsNullable = True
                colvarLogotipoEscolaDireita.IsPrimaryKey = False
                colvarLogotipoEscolaDireita.IsForeignKey = False
                colvarLogotipoEscolaDireita.IsReadOnly = False

                tblSchema.Columns.Add(colvarLogotipoEscolaDireita)

                'CreatedOn
                Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.DateTime
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False

                tblSchema.Columns.Add(colvarCreatedOn)

                'CreatedBy
                Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
                colvarCreatedBy.ColumnName = "CreatedBy"
                ' CreatedBy and ModifiedBy are AnsiString columns with MaxLength 50, so user names
                ' are held as non-Unicode text of up to 50 characters.
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False

                tblSchema.Columns.Add(colvarCreatedBy)

                'ModifiedOn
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

                'ModifiedBy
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

                ' BaseSchema is assigned before the schema is registered; once it is set, the
                ' Schema property no longer calls SetSQLProps.
                BaseSchema = tblSchema
                ' add this schema to the provider
                ' so we can query it later
                DataService.Providers("SubSonicProviderImagens").AddSchema("LogotiposRelatoriosProfissional", tblSchema)
            End If
        End Sub

#End Region

#Region "Query Accessor"
        ''' <summary>
        ''' Returns a Query over this table with no conditions; callers add their conditions before
        ''' executing it.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region

#Region " Properties "

        <XmlAttribute("Pk_LogotipoRelatorioProfissional")> _
        Public Property Pk_LogotipoRelatorioProfissional() As Integer
            Get
                ' Every property reads and writes through the string names in the Columns
                ' structure, and these names must equal the ColumnName values set in
                ' GetTableSchema.
                Return GetColumnValue(Of Integer)(Columns.Pk_LogotipoRelatorioProfissional)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_LogotipoRelatorioProfissional, value)
            End Set
        End Property

        <XmlAttribute("Fk_Escola")> _
        Public Property Fk_Escola() As Integer
            Get
                ' A null FK_Escola reads as 0, because Nothing converted to Integer is 0. A stored
                ' 0 and a null therefore look the same here, and Fk_EscolaHasValue tells them
                ' apart.
                Dim temp As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Escola)
                If temp.HasValue = False Then
                    Return Nothing
                Else
                    Return temp.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property Fk_EscolaHasValue() As Boolean
            Get
                ' Reads the raw nullable value directly because the Fk_Escola getter hides a null
                ' behind 0.
                If GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Escola).HasValue Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Setting False writes null. Setting True writes 0 only when the column is
                ' currently null and leaves an existing value alone. For example, a null column
                ' becomes 0, while a column holding 7 stays 7.
                Dim temp As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_Escola)
                If value = False Then
                    SetColumnValue(Columns.Fk_Escola, Nothing)
                ElseIf value And temp.HasValue = False Then
                    SetColumnValue(Columns.Fk_Escola, 0)
                End If
            End Set
        End Property

        <XmlAttribute("LogotipoEscola")> _
        Public Property LogotipoEscola() As Byte()
            Get
                Return GetColumnValue(Of Byte())(Columns.LogotipoEscola)
            End Get
            Set(ByVal value As Byte())
                SetColumnValue(Columns.LogotipoEscola, value)
            End Set
        End Property

        <XmlAttribute("LogotipoMinisterio")> _
        Public Property LogotipoMinisterio() As Byte()
            Get
                Return GetColumnValue(Of Byte())(Columns.LogotipoMinisterio)
            End Get
            Set(ByVal value As Byte())
                SetColumnValue(Columns.LogotipoMinisterio, value)
            End Set
        End Property

        <XmlAttribute("LogotipoMinisterioTrabalho")> _
        Public Property LogotipoMinisterioTrabalho() As Byte()
            Get
                Return GetColumnValue(Of Byte())(Columns.LogotipoMinisterioTrabalho)
            End Get
            Set(ByVal value As Byte())
                SetColumnValue(Columns.LogotipoMinisterioTrabalho, value)
            End Set
        End Property

        <XmlAttribute("LogotipoFundoSocialEuropeu")> _
        Public Property LogotipoFundoSocialEuropeu() As Byte()
            Get
                Return GetColumnValue(Of Byte())(Columns.LogotipoFundoSocialEuropeu)
            End Get
            Set(ByVal value As Byte())
                SetColumnValue(Columns.LogotipoFundoSocialEuropeu, value)
            End Set
        End Property

        <XmlAttribute("LogotipoEscolaDireita")> _
        Public Property LogotipoEscolaDireita() As Boolean
            Get
                ' A null reads as False, the same as a stored False; LogotipoEscolaDireitaHasValue
                ' distinguishes the two cases.
                Dim temp As System.Nullable(Of Boolean) = GetColumnValue(Of System.Nullable(Of Boolean))(Columns.LogotipoEscolaDireita)
                If temp.HasValue = False Then
                    Return False
                Else
                    Return temp.Value
                End If
            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.LogotipoEscolaDireita, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property LogotipoEscolaDireitaHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of Boolean))(Columns.LogotipoEscolaDireita).HasValue Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Follows the same rule as Fk_EscolaHasValue: False writes null, and True writes
                ' False only when the column is null.
                Dim temp As System.Nullable(Of Boolean) = GetColumnValue(Of System.Nullable(Of Boolean))(Columns.LogotipoEscolaDireita)
                If value = False Then
                    SetColumnValue(Columns.LogotipoEscolaDireita, Nothing)
                ElseIf value And temp.HasValue = False Then
                    SetColumnValue(Columns.LogotipoEscolaDireita, False)
                End If
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                ' A null CreatedOn reads as 1 January 1900, which is also the date that
                ' CreatedOnHasValue = True writes into a null column. Through this property, that
                ' date therefore stands for no value, and only CreatedOnHasValue shows whether it
                ' is real.
                Dim temp As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                If temp.HasValue = False Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return temp.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn).HasValue Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                Dim temp As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
                If value = False Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And temp.HasValue = False Then
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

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
                ' ModifiedOn follows the same null-to-1900-01-01 rule as CreatedOn, and
                ' ModifiedOnHasValue is the way to tell the two apart.
                Dim temp As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                If temp.HasValue = False Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return temp.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn).HasValue Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                Dim temp As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
                If value = False Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And temp.HasValue = False Then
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

#End Region

#Region " Per-Column Shortcut Methods "

        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varLogotipoEscola As Byte(), ByVal varLogotipoMinisterio As Byte(), ByVal varLogotipoMinisterioTrabalho As Byte(), ByVal varLogotipoFundoSocialEuropeu As Byte(), ByVal varLogotipoEscolaDireita As Boolean, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' Fk_Escola, LogotipoEscolaDireita, CreatedOn and ModifiedOn are value-type arguments
            ' and are always written as real values. This shortcut can never leave those columns
            ' null, and passing 0 for Fk_Escola stores 0.
            Dim item As New LogotiposRelatoriosProfissional()

            item.Fk_Escola = varFk_Escola

            item.LogotipoEscola = varLogotipoEscola

            item.LogotipoMinisterio = varLogotipoMinisterio

            item.LogotipoMinisterioTrabalho = varLogotipoMinisterioTrabalho

            item.LogotipoFundoSocialEuropeu = varLogotipoFundoSocialEuropeu

            item.LogotipoEscolaDireita = varLogotipoEscolaDireita

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            ' The save is stamped with the web request user when HttpContext.Current exists, and
            ' with the thread principal's name otherwise. The name is looked up on every call and
            ' never cached.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_LogotipoRelatorioProfissional As Integer, ByVal varFk_Escola As Integer, ByVal varLogotipoEscola As Byte(), ByVal varLogotipoMinisterio As Byte(), ByVal varLogotipoMinisterioTrabalho As Byte(), ByVal varLogotipoFundoSocialEuropeu As Byte(), ByVal varLogotipoEscolaDireita As Boolean, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' Builds a record from the arguments instead of loading the existing row, so every
            ' column, including the audit columns, is overwritten with what the caller passes.
            Dim item As New LogotiposRelatoriosProfissional()

            item.Pk_LogotipoRelatorioProfissional = varPk_LogotipoRelatorioProfissional

            item.Fk_Escola = varFk_Escola

            item.LogotipoEscola = varLogotipoEscola

            item.LogotipoMinisterio = varLogotipoMinisterio

            item.LogotipoMinisterioTrabalho = varLogotipoMinisterioTrabalho

            item.LogotipoFundoSocialEuropeu = varLogotipoFundoSocialEuropeu

            item.LogotipoEscolaDireita = varLogotipoEscolaDireita

            item.CreatedOn = varCreatedOn

            item.CreatedBy = varCreatedBy

            item.ModifiedOn = varModifiedOn

            item.ModifiedBy = varModifiedBy

            ' Clearing IsNew before Save makes it update the row keyed by
            ' varPk_LogotipoRelatorioProfissional; with IsNew still True, Save would insert a new
            ' row.
            item.IsNew = False

            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region " Columns Struct "
        ''' <summary>
        ''' Each accessor returns the column at a fixed index in Schema.Columns, where 0 is the
        ''' primary key and 10 is ModifiedBy, following the Add order in GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property Pk_LogotipoRelatorioProfissionalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property LogotipoEscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property LogotipoMinisterioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property LogotipoMinisterioTrabalhoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        Public Shared ReadOnly Property LogotipoFundoSocialEuropeuColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property LogotipoEscolaDireitaColumn() As TableSchema.TableColumn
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

#End Region

#Region " Columns Struct "
        Public Structure Columns
            ''' <summary>
            ''' Visual Basic requires a Structure to declare at least one instance member; x meets
            ''' that rule, while all the column names are Shared.
            ''' </summary>
            Dim x As Integer
            ''' <summary>
            ''' The names use upper-case PK and FK as in the database, while the properties use Pk_
            ''' and Fk_, so any lookup of a property by one of these names must ignore case.
            ''' </summary>
            Public Shared Pk_LogotipoRelatorioProfissional As String = "PK_LogotipoRelatorioProfissional"
            Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared LogotipoEscola As String = "LogotipoEscola"
            Public Shared LogotipoMinisterio As String = "LogotipoMinisterio"
            Public Shared LogotipoMinisterioTrabalho As String = "LogotipoMinisterioTrabalho"
            Public Shared LogotipoFundoSocialEuropeu As String = "LogotipoFundoSocialEuropeu"
            Public Shared LogotipoEscolaDireita As String = "LogotipoEscolaDireita"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"

        End Structure
#End Region

    End Class
End Namespace
