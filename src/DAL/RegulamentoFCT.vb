' Maps the dbo.D_RegulamentoFCT table for SubSonic. RegulamentoFCT describes the table's nine
' columns once in a shared schema and registers that schema with the "SubSonicProvider" data
' provider. Each property then reads and writes its column through GetColumnValue and
' SetColumnValue, keyed by the names in the nested Columns structure. The schema is built lazily:
' the constructors, Schema and CreateQuery all reach GetTableSchema, which does the work only
' while IsSchemaInitialized is false. The shared Insert and Update build a record from plain
' arguments and save it under the current web or thread user name, and RegulamentoFCTCollection
' holds loaded records and can prune them in place against its Equals conditions.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web

Namespace DAL
    ''' <summary>
    ''' Collection of RegulamentoFCT
    ''' </summary>
    <Serializable()> _
    Public Class RegulamentoFCTCollection
        Inherits ActiveList(Of RegulamentoFCT, RegulamentoFCTCollection)

        ''' <summary>
        '''Filter the collection based on the inline filter
        ''' </summary>
        ''' <returns></returns>
        Public Function Filter() As RegulamentoFCTCollection

            ' Walks from the last index down, so removing item i leaves indices 0 to i-1, which
            ' are still to be visited, where they were. With three items, i runs 2, 1, 0, and
            ' removing the item at 2 does not move the other two.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As RegulamentoFCT = Me(i)
                ' An item is kept only if it passes every Equals condition in wheres. A condition
                ' with any other Comparison matches no Case below, so remove stays False and the
                ' item is not touched by that condition.
                For Each where As Where In wheres
                    Dim remove As Boolean = False
                    ' ColumnName is looked up as a property name, and the lookup ignores case.
                    ' The Columns values are database names, such as
                    ' "PK_RegulamentoFCT" for the Pk_RegulamentoFCT property.
                    Dim propInfo As System.Reflection.PropertyInfo = item.GetType().GetProperty(where.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If propInfo.CanRead Then
                        Dim val = propInfo.GetValue(item, Nothing)
                        Select Case where.Comparison
                            Case Comparison.Equals
                                ' Compares boxed values, so ParameterValue must have the
                                ' property's exact type: an Integer 5 does not equal a Long 5. A
                                ' null property value equals only a null ParameterValue.
                                If Not Object.Equals(val, where.ParameterValue) Then
                                    remove = True
                                End If
                        End Select

                    End If
                    ' Exit For stops testing further conditions once the item has been removed, so
                    ' it is removed at most once even when several conditions fail.
                    If remove Then
                        Me.Remove(item)
                        Exit For
                    End If
                Next
            Next
            ' Returns this same instance after pruning it in place, not a new list, so the
            ' caller's collection has already shrunk.
            Return Me
        End Function

    End Class
    ''' <summary>
    ''' An ActiveRecord class which wraps the D_RegulamentoFCT table.
    ''' </summary>
    <Serializable()> _
    Public Class RegulamentoFCT
        Inherits ActiveRecord(Of RegulamentoFCT)

#Region ".ctors and Default Settings"

        ''' <summary>
        ''' Gives a blank record: the schema is ensured, SetDefaults applies the defaults, and
        ''' MarkNew flags the record as new before any property is set.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub


        ''' <summary>
        ''' Skips SetDefaults. With True, ForceDefaults runs instead; with False, no defaults are
        ''' applied before MarkNew.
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
        ''' Applies defaults first and then loads by key, so the loaded values replace the defaults.
        ''' Unlike the first two constructors, it does not call MarkNew.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Same order as the key constructor: schema, defaults, then LoadByParam with the given
        ''' column name and value, and no MarkNew.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub


        ''' <summary>
        ''' Only forwards to GetTableSchema, so calling it from every constructor costs a single
        ''' guard check after the first build.
        ''' </summary>
        Protected Overloads Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

#End Region

#Region "Schema and Query Accessor"
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' Builds the schema on first access, so the typed column properties and
                ' CreateQuery work before any instance has been constructed.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property

        Private Shared Sub GetTableSchema()

            ' Once the schema is initialized, later calls return at once, with no rebuild and no
            ' second registration with the provider.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As New TableSchema.Table("D_RegulamentoFCT", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns

                Dim colvarPkRegulamentoFct As New TableSchema.TableColumn(schema)
                colvarPkRegulamentoFct.ColumnName = "PK_RegulamentoFCT"
                colvarPkRegulamentoFct.DataType = DbType.Int32
                colvarPkRegulamentoFct.MaxLength = 0
                ' The key is marked AutoIncrement and not nullable, and Insert never sets
                ' Pk_RegulamentoFCT, leaving it to the database.
                colvarPkRegulamentoFct.AutoIncrement = True
                colvarPkRegulamentoFct.IsNullable = False
                colvarPkRegulamentoFct.IsPrimaryKey = True
                colvarPkRegulamentoFct.IsForeignKey = False
                colvarPkRegulamentoFct.IsReadOnly = False
                schema.Columns.Add(colvarPkRegulamentoFct)

                Dim colvarFkEscola As New TableSchema.TableColumn(schema)
                colvarFkEscola.ColumnName = "FK_Escola"
                colvarFkEscola.DataType = DbType.Int32
                colvarFkEscola.MaxLength = 0
                colvarFkEscola.AutoIncrement = False
                ' Nullable integer column. IsForeignKey is False, so this schema declares no
                ' relation for it.
                colvarFkEscola.IsNullable = True
                colvarFkEscola.IsPrimaryKey = False
                colvarFkEscola.IsForeignKey = False
                colvarFkEscola.IsReadOnly = False
                schema.Columns.Add(colvarFkEscola)

                Dim colvarClausula As New TableSchema.TableColumn(schema)
                colvarClausula.ColumnName = "Clausula"
                colvarClausula.DataType = DbType.AnsiString
                colvarClausula.MaxLength = 255
                colvarClausula.AutoIncrement = False
                colvarClausula.IsNullable = True
                colvarClausula.IsPrimaryKey = False
                colvarClausula.IsForeignKey = False
                colvarClausula.IsReadOnly = False
                schema.Columns.Add(colvarClausula)

                Dim colvarTitulo As New TableSchema.TableColumn(schema)
                colvarTitulo.ColumnName = "Titulo"
                colvarTitulo.DataType = DbType.AnsiString
                colvarTitulo.MaxLength = 255
                colvarTitulo.AutoIncrement = False
                colvarTitulo.IsNullable = True
                colvarTitulo.IsPrimaryKey = False
                colvarTitulo.IsForeignKey = False
                colvarTitulo.IsReadOnly = False
                schema.Columns.Add(colvarTitulo)

                Dim colvarDescricao As New TableSchema.TableColumn(schema)
                colvarDescricao.ColumnName = "Descricao"
                colvarDescricao.DataType = DbType.AnsiString
                ' Integer.MaxValue stands in the MaxLength slot here, where Clausula and Titulo
                ' use 255.
                colvarDescricao.MaxLength = Integer.MaxValue
                colvarDescricao.AutoIncrement = False
                colvarDescricao.IsNullable = True
                colvarDescricao.IsPrimaryKey = False
                colvarDescricao.IsForeignKey = False
                colvarDescricao.IsReadOnly = False
                schema.Columns.Add(colvarDescricao)

                ' The four audit columns are all nullable. The matching DateTime properties below
                ' turn a null into a fixed sentinel value instead of failing.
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

                ' BaseSchema is what Schema returns, and it is assigned before the schema is
                ' registered with the provider.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_RegulamentoFCT", schema)
            End If
        End Sub

        ''' <summary>
        ''' Starts a Query over this table. Going through Schema makes sure the schema has been
        ''' built first.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#End Region

#Region "Props"

        ''' <summary>
        ''' Update sets this value to choose the row to save; Insert leaves it unset.
        ''' </summary>
        <XmlAttribute("Pk_RegulamentoFCT")> _
        Public Property Pk_RegulamentoFCT() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_RegulamentoFCT)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_RegulamentoFCT, value)
            End Set
        End Property

        <XmlAttribute("Fk_Escola")> _
        Public Property Fk_Escola() As Integer
            Get
                ' A null FK_Escola reads as 0, so here 0 cannot be told apart from null;
                ' Fk_EscolaHasValue makes that distinction.
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
                If Not valueInDb.HasValue Then
                    Return 0
                Else
                    Return valueInDb.Value
                End If
            End Get
            Set(ByVal value As Integer)
                ' The setter always stores a non-null Integer, so assigning 0 stores 0, not null.
                SetColumnValue(Columns.Fk_Escola, value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of XML. After a round trip through XmlSerializer only
        ''' Fk_Escola remains, and a null comes back as 0 through that setter.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Fk_EscolaHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
                ' False writes null. True writes 0 only when the column is null and leaves any
                ' existing value alone. Examples: null then True gives 0, 7 then True stays 7, and
                ' 7 then False gives null.
                If Not value Then
                    SetColumnValue(Columns.Fk_Escola, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Fk_Escola, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Clausula")> _
        Public Property Clausula() As String
            Get
                Return GetColumnValue(Of String)(Columns.Clausula)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Clausula, value)
            End Set
        End Property

        <XmlAttribute("Titulo")> _
        Public Property Titulo() As String
            Get
                Return GetColumnValue(Of String)(Columns.Titulo)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Titulo, value)
            End Set
        End Property

        <XmlAttribute("Descricao")> _
        Public Property Descricao() As String
            Get
                Return GetColumnValue(Of String)(Columns.Descricao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Descricao, value)
            End Set
        End Property

        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                ' The local named timeNow holds a fixed sentinel date, not the clock. It is
                ' returned for a null CreatedOn and is the same value CreatedOnHasValue writes
                ' when set to True.
                Dim timeNow As New DateTime(1900, 1, 1)
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not valueInDb.HasValue Then
                    Return timeNow
                Else
                    Return valueInDb.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                ' Stores whatever DateTime it is given, so after this setter CreatedOnHasValue is
                ' True.
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Same rules as Fk_EscolaHasValue, with the sentinel date in place of 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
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
                ' Same null-to-sentinel mapping as CreatedOn, so a null ModifiedOn cannot be told
                ' apart from a stored sentinel except through ModifiedOnHasValue.
                Dim timeNow As New DateTime(1900, 1, 1)
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not valueInDb.HasValue Then
                    Return timeNow
                Else
                    Return valueInDb.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Same rules as CreatedOnHasValue, applied to ModifiedOn.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                Return Not GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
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

#Region "ObjectDataSource support"


        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        Public Shared Sub Insert(ByVal varFk_Escola As Integer, ByVal varClausula As String, ByVal varTitulo As String, ByVal varDescricao As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' The parameterless constructor marks the record new and applies defaults, and the
            ' arguments below then overwrite every column except the key.
            Dim item As New RegulamentoFCT()

            ' Every argument is non-nullable, so no nullable column can be saved as null from
            ' here. A 0 for Fk_Escola is stored as 0, and each date column gets the DateTime that
            ' was passed.
            item.Fk_Escola = varFk_Escola
            item.Clausula = varClausula
            item.Titulo = varTitulo
            item.Descricao = varDescricao
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy

            ' The user name passed to Save comes from the current web request when there is one,
            ' otherwise from the thread's principal, so the method also runs outside ASP.NET.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        Public Shared Sub Update(ByVal varPk_RegulamentoFCT As Integer, ByVal varFk_Escola As Integer, ByVal varClausula As String, ByVal varTitulo As String, ByVal varDescricao As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String)
            ' The record is built from the arguments alone; the existing row is not read first.
            Dim item As New RegulamentoFCT()

            item.Pk_RegulamentoFCT = varPk_RegulamentoFCT
            item.Fk_Escola = varFk_Escola
            item.Clausula = varClausula
            item.Titulo = varTitulo
            item.Descricao = varDescricao
            item.CreatedOn = varCreatedOn
            item.CreatedBy = varCreatedBy
            item.ModifiedOn = varModifiedOn
            item.ModifiedBy = varModifiedBy
            ' Set after the properties. It clears the new flag that the constructor set, so Save
            ' treats the record as an existing row keyed by Pk_RegulamentoFCT.
            item.IsNew = False


            ' Chooses the user name the same way Insert does.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Typed Columns"

        ''' <summary>
        ''' Index 0 is the first column added in GetTableSchema. Reading Schema builds the schema if
        ''' it does not exist yet.
        ''' </summary>
        Public Shared ReadOnly Property Pk_RegulamentoFCTColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property ClausulaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(2)
            End Get
        End Property

        Public Shared ReadOnly Property TituloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

        Public Shared ReadOnly Property DescricaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(4)
            End Get
        End Property

        ''' <summary>
        ''' Indices 5 to 8 are the audit columns, in the order CreatedOn, CreatedBy, ModifiedOn,
        ''' ModifiedBy.
        ''' </summary>
        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(5)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(6)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property

#End Region

#Region "Columns Struct"
        ''' <summary>
        ''' Column names used as keys for GetColumnValue and SetColumnValue. Each one must equal a
        ''' ColumnName set in GetTableSchema, or the property reads and writes a column the schema
        ''' does not describe.
        ''' </summary>
        Public Structure Columns

            Dim x As Integer

            Public Shared Pk_RegulamentoFCT As String = "PK_RegulamentoFCT"
            Public Shared Fk_Escola As String = "FK_Escola"
            Public Shared Clausula As String = "Clausula"
            Public Shared Titulo As String = "Titulo"
            Public Shared Descricao As String = "Descricao"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"

        End Structure
#End Region

    End Class

End Namespace
