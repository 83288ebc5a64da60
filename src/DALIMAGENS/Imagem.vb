' Maps the Imagem table, with a primary key, a nullable integer and a binary column, to the
' SubSonic ActiveRecord Imagem and the typed list ImagemCollection. Imagem follows the same
' pattern as FicheiroAtasDTProfissional: a shared schema built once and registered with the
' SubSonicProviderImagens provider, typed properties over named columns, and shared Insert and
' Update helpers. The Imagem column is surfaced as the ImagemX property. ImagemCollection.Filter
' applies the list's Equals conditions to already loaded items in memory by reflecting on those
' properties.
Imports SubSonic
Imports System.Web
Imports System.Xml.Serialization

Namespace DALIMAGENS

    ''' <summary>
    ''' Strongly-typed collection for the Imagem class.
    ''' </summary>
    <Serializable()> _
    Public Class ImagemCollection
        Inherits ActiveList(Of Imagem, ImagemCollection)

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Removes each loaded item that fails an Equals condition in wheres, then returns this
        ''' same list rather than a new one.
        ''' </summary>
        Public Function Filter() As ImagemCollection
            ' Walks backwards so removing an item does not shift the positions of items not yet
            ' visited.
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim o As Imagem = Me(i)
                For Each w As SubSonic.Where In wheres
                    Dim remove As Boolean = False
                    ' The condition's ColumnName is looked up as a property of Imagem, ignoring
                    ' case; the Imagem column maps to the ImagemX property.
                    Dim pi As System.Reflection.PropertyInfo = o.GetType().GetProperty(If(w.ColumnName = Imagem.Columns.ImagemX, "ImagemX", w.ColumnName), System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                    If pi.CanRead Then
                        Dim propValue As Object = pi.GetValue(o, Nothing)
                        ' Only Comparison.Equals is evaluated; an item tested against any other
                        ' comparison is never removed.
                        Select Case w.Comparison
                            Case SubSonic.Comparison.Equals
                                ' Object.Equals compares type and value. A condition value of 5
                                ' keeps an item whose Fk_Aluno is 5, but the string "5" does not
                                ' equal it, so that item is removed.
                                If Not propValue.Equals(w.ParameterValue) Then
                                    remove = True
                                End If
                        End Select
                    End If
                    If remove Then
                        Me.Remove(o)
                        ' One failing condition is enough; the remaining conditions are skipped
                        ' for this item.
                        Exit For
                    End If
                Next
            Next
            Return Me
        End Function
    End Class

    ''' <summary>
    ''' This is an ActiveRecord class which wraps the Imagem table.
    ''' </summary>
    <Serializable()> _
    Public Class Imagem
        Inherits ActiveRecord(Of Imagem)

        ''' <summary>
        ''' Builds the schema, applies defaults, then marks the record new so Save inserts.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' Calls ForceDefaults instead of SetDefaults, and only when useDatabaseDefaults is True.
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
        ''' Defaults are set first, then replaced by the values loaded for the row with key keyID.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub

        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                Return BaseSchema
            End Get
        End Property

        Private Shared Sub GetTableSchema()
            ' Builds and registers the schema once; later calls leave BaseSchema as it is.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schemaTable As TableSchema.Table
                schemaTable = New TableSchema.Table("Imagem", TableType.Table, DataService.GetInstance("SubSonicProviderImagens"))
                schemaTable.Columns = New TableSchema.TableColumnCollection()
                schemaTable.SchemaName = "dbo"
                'columns
                Dim colvarPkImagem As New TableSchema.TableColumn(schemaTable)
                colvarPkImagem.ColumnName = "PK_Imagem"
                colvarPkImagem.DataType = DbType.Int32
                colvarPkImagem.MaxLength = 0
                colvarPkImagem.AutoIncrement = True
                colvarPkImagem.IsNullable = False
                colvarPkImagem.IsPrimaryKey = True
                colvarPkImagem.IsForeignKey = False
                colvarPkImagem.IsReadOnly = False
                schemaTable.Columns.Add(colvarPkImagem)
                ' Despite the FK_ prefix, IsForeignKey is False, so no related table is declared.
                Dim colvarFkAluno As New TableSchema.TableColumn(schemaTable)
                colvarFkAluno.ColumnName = "FK_Aluno"
                colvarFkAluno.DataType = DbType.Int32
                colvarFkAluno.MaxLength = 0
                colvarFkAluno.AutoIncrement = False
                colvarFkAluno.IsNullable = True
                colvarFkAluno.IsPrimaryKey = False
                colvarFkAluno.IsForeignKey = False
                colvarFkAluno.IsReadOnly = False
                schemaTable.Columns.Add(colvarFkAluno)
                Dim colvarImagem As New TableSchema.TableColumn(schemaTable)
                colvarImagem.ColumnName = "Imagem"
                colvarImagem.DataType = DbType.Binary
                ' Same maximum length as the binary column of FicheiroAtasDTProfissional, equal to
                ' Int32.MaxValue.
                colvarImagem.MaxLength = 2147483647
                colvarImagem.AutoIncrement = False
                colvarImagem.IsNullable = True
                colvarImagem.IsPrimaryKey = False
                colvarImagem.IsForeignKey = False
                colvarImagem.IsReadOnly = False
                schemaTable.Columns.Add(colvarImagem)
                BaseSchema = schemaTable
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProviderImagens").AddSchema("Imagem", schemaTable)
            End If
        End Sub

        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function

#Region "Props"

        <XmlAttribute("Pk_Imagem")> _
        Public Property Pk_Imagem() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_Imagem)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_Imagem, value)
            End Set
        End Property

        <XmlAttribute("Fk_Aluno")> _
        Public Property Fk_Aluno() As Integer
            Get
                ' A null FK_Aluno reads as 0, so a stored 0 and null look alike here;
                ' Fk_AlunoHasValue separates them.
                Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)

                If Not result.HasValue Then
                    Return 0
                Else
                    Return result.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Aluno, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_AlunoHasValue() As Boolean
            Get
                Return GetColumnValue(Of Integer?)(Columns.Fk_Aluno) IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                ' False writes null. True writes 0 only if the column is null, so an existing
                ' value such as 17 stays.
                Dim valueInDb = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
                If Not value Then
                    SetColumnValue(Columns.Fk_Aluno, Nothing)
                ElseIf value And valueInDb Is Nothing Then
                    SetColumnValue(Columns.Fk_Aluno, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The property is named ImagemX, but Columns.ImagemX holds the database name Imagem, which
        ''' Filter maps back to this property.
        ''' </summary>
        <XmlAttribute("ImagemX")> _
        Public Property ImagemX() As Byte()
            Get
                Return GetColumnValue(Of Byte())(Columns.ImagemX)
            End Get
            Set(ByVal value As Byte())
                SetColumnValue(Columns.ImagemX, value)
            End Set
        End Property

#End Region

        'no foreign key tables defined (0)

        '/ <Summary>
        'Inserts a record
        '/ </Summary>
        Public Shared Sub Insert(ByVal varFk_Aluno As Integer, ByVal varImagemX As Byte())
            ' Fk_Aluno is always stored non-null by this helper; a 0 argument stores 0.
            Dim item As New Imagem()

            item.Fk_Aluno = varFk_Aluno
            item.ImagemX = varImagemX

            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

        '/ <Summary>
        '/ Updates a record
        '/ </Summary>
        Public Shared Sub Update(ByVal varPk_Imagem As Integer, ByVal varFk_Aluno As Integer, ByVal varImagemX As Byte())
            Dim item As New Imagem()

            item.Pk_Imagem = varPk_Imagem
            item.Fk_Aluno = varFk_Aluno
            item.ImagemX = varImagemX

            ' Marking the item not new makes Save update the row keyed by varPk_Imagem; the row is
            ' not read first.
            item.IsNew = False

            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#Region "Columns Struct"
        ''' <summary>
        ''' Index 0 depends on PK_Imagem being added first in GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property Pk_ImagemColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property ImagemXColumn() As TableSchema.TableColumn
            Get
                ' Index 2 is the Imagem column, the third one added.
                Return Schema.Columns(2)
            End Get
        End Property
#End Region

#Region "Columns Struct"
        Public Structure Columns
            Dim x As Integer
            Public Shared Pk_Imagem As String = "PK_Imagem"
            Public Shared Fk_Aluno As String = "FK_Aluno"
            ''' <summary>
            ''' Field name and value differ: callers use ImagemX while the column is named Imagem.
            ''' </summary>
            Public Shared ImagemX As String = "Imagem"
        End Structure
#End Region

    End Class

End Namespace
