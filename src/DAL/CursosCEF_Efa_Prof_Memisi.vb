' Maps the dbo.V_CursosCEF_Efa_Prof_Memisi view for SubSonic as a read-only record. A shared
' schema describing nine columns is built once and registered with the "SubSonicProvider"
' provider. Typed properties then read each column through the names in the Columns structure. The
' integer properties read straight as Integer, with no HasValue flags, and no column is flagged as
' a primary key. The collection class can prune a loaded list in memory against equality criteria
' matched to property names.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL
''' <summary>
''' Controller class for V_CursosCEF_Efa_Prof_Memisi
''' </summary>
<Serializable()> _
Public Class CursosCEF_Efa_Prof_MemisiCollection
    Inherits ActiveList(Of CursosCEF_Efa_Prof_Memisi, CursosCEF_Efa_Prof_MemisiCollection)

    ''' <summary>
    ''' The collection adds only Filter to its ActiveList base. The wheres criteria it reads are
    ''' inherited.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters an existing collection based on the set criteria.  This is an in-memory filter
    ''' </summary>
    ''' <returns>CursosCEF_Efa_Prof_MemisiCollection</returns>
    Public Function Filter() As CursosCEF_Efa_Prof_MemisiCollection
        ' Walks backward so each removal only shifts entries already checked. Example: with
        ' FK_CursoEFA values 3, 0, 3 and a criterion FK_CursoEFA Equals 3, only the middle record
        ' is removed. With no criteria, the list is returned unchanged.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim entry As CursosCEF_Efa_Prof_Memisi = Me(i)
            ' An entry stays only if every criterion holds, and the first failing criterion
            ' removes it.
            For Each wh As Where In wheres
                Dim removeEntry As Boolean = False
                ' Criteria must use property names. The column "FK_CursoCEF" is exposed as
                ' FK_CursoCef, and this lookup ignores case so the column spelling still matches.
                Dim pi As Reflection.PropertyInfo = entry.GetType().GetProperty(wh.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                ' The criterion must name a public property of the record, because the result of
                ' GetProperty is used directly.
                If pi.CanRead Then
                    Dim colvalue As Object = pi.GetValue(entry, Nothing)
                    ' Only Equals comparisons are evaluated. Any other comparison leaves the entry
                    ' in place.
                    Select Case wh.Comparison
                        Case Comparison.Equals
                            ' Boxed values must match in type as well as value, so a Long 3 never
                            ' equals an Integer property holding 3.
                            If Not colvalue.Equals(wh.ParameterValue) Then
                                removeEntry = True
                            End If
                    End Select
                End If
                If removeEntry Then
                    Me.Remove(entry)
                    ' The entry is already removed, so the remaining criteria are skipped.
                    Exit For
                End If
            Next
        Next
        ' Returns this same list, pruned in place.
        Return Me
    End Function

End Class

''' <summary>
''' This is an ActiveRecord class which wraps the V_CursosCEF_Efa_Prof_Memisi table.
''' </summary>
<System.ComponentModel.DataObject()> _
Partial Public Class VCursosCEF_Efa_Prof_Memisi
    Inherits ReadOnlyRecord(Of VCursosCEF_Efa_Prof_Memisi)

#Region "Schema and Query Accessor"

    ''' <summary>
    ''' Builds the shared schema on first access so CreateQuery and the column accessors work
    ''' without an instance.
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
    ''' Called from Schema when BaseSchema is still empty. It only triggers the one-time build.
    ''' </summary>
    Private Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

    Private Shared Sub GetTableSchema()
        ' Guarded by IsSchemaInitialized, so the view's columns are described and registered once
        ' per type.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim schemaTable As TableSchema.Table
            ' TableType.View registers this as a view rather than a table, on the provider named
            ' SubSonicProvider.
            schemaTable = New TableSchema.Table("V_CursosCEF_Efa_Prof_Memisi", TableType.View, DataService.GetInstance("SubSonicProvider"))
            schemaTable.Columns = New TableSchema.TableColumnCollection()
            schemaTable.SchemaName = "dbo"
            '
            Dim colvarPK_Curso As New TableSchema.TableColumn(schemaTable)
            ' PK_Curso is not flagged as a primary key. The order of the columns added here sets
            ' indexes 0 to 8, which the Column accessors read.
            colvarPK_Curso.ColumnName = "PK_Curso"
            colvarPK_Curso.DataType = DbType.Int32
            colvarPK_Curso.MaxLength = 0
            colvarPK_Curso.AutoIncrement = False
            colvarPK_Curso.IsNullable = False
            colvarPK_Curso.IsPrimaryKey = False
            colvarPK_Curso.IsForeignKey = False
            colvarPK_Curso.IsReadOnly = False
            schemaTable.Columns.Add(colvarPK_Curso)
            '
            Dim colvarCodigo As New TableSchema.TableColumn(schemaTable)
            colvarCodigo.ColumnName = "Codigo"
            colvarCodigo.DataType = DbType.AnsiString
            colvarCodigo.MaxLength = 20
            colvarCodigo.AutoIncrement = False
            colvarCodigo.IsNullable = True
            colvarCodigo.IsPrimaryKey = False
            colvarCodigo.IsForeignKey = False
            colvarCodigo.IsReadOnly = False
            schemaTable.Columns.Add(colvarCodigo)
            '
            Dim colvarDesignacao As New TableSchema.TableColumn(schemaTable)
            colvarDesignacao.ColumnName = "Designacao"
            colvarDesignacao.DataType = DbType.AnsiString
            colvarDesignacao.MaxLength = -1
            colvarDesignacao.AutoIncrement = False
            colvarDesignacao.IsNullable = True
            colvarDesignacao.IsPrimaryKey = False
            colvarDesignacao.IsForeignKey = False
            colvarDesignacao.IsReadOnly = False
            schemaTable.Columns.Add(colvarDesignacao)
            '
            Dim colvarFK_CursoCef As New TableSchema.TableColumn(schemaTable)
            ' The database spelling is FK_CursoCEF, while the property uses FK_CursoCef.
            ' Columns.FK_CursoCef holds the database spelling.
            colvarFK_CursoCef.ColumnName = "FK_CursoCEF"
            colvarFK_CursoCef.DataType = DbType.Int32
            colvarFK_CursoCef.MaxLength = 0
            colvarFK_CursoCef.AutoIncrement = False
            colvarFK_CursoCef.IsNullable = True
            colvarFK_CursoCef.IsPrimaryKey = False
            colvarFK_CursoCef.IsForeignKey = False
            colvarFK_CursoCef.IsReadOnly = False
            schemaTable.Columns.Add(colvarFK_CursoCef)
            '
            Dim colvarFK_CursoEFA As New TableSchema.TableColumn(schemaTable)
            colvarFK_CursoEFA.ColumnName = "FK_CursoEFA"
            colvarFK_CursoEFA.DataType = DbType.Int32
            colvarFK_CursoEFA.MaxLength = 0
            colvarFK_CursoEFA.AutoIncrement = False
            colvarFK_CursoEFA.IsNullable = True
            colvarFK_CursoEFA.IsPrimaryKey = False
            colvarFK_CursoEFA.IsForeignKey = False
            colvarFK_CursoEFA.IsReadOnly = False
            schemaTable.Columns.Add(colvarFK_CursoEFA)
            '
            Dim colvarFK_CursoProfissional As New TableSchema.TableColumn(schemaTable)
            colvarFK_CursoProfissional.ColumnName = "FK_CursoProfissional"
            colvarFK_CursoProfissional.DataType = DbType.Int32
            colvarFK_CursoProfissional.MaxLength = 0
            colvarFK_CursoProfissional.AutoIncrement = False
            colvarFK_CursoProfissional.IsNullable = True
            colvarFK_CursoProfissional.IsPrimaryKey = False
            colvarFK_CursoProfissional.IsForeignKey = False
            colvarFK_CursoProfissional.IsReadOnly = False
            schemaTable.Columns.Add(colvarFK_CursoProfissional)
            '
            Dim colvarFK_CursoMemisi As New TableSchema.TableColumn(schemaTable)
            colvarFK_CursoMemisi.ColumnName = "FK_CursoMemisi"
            colvarFK_CursoMemisi.DataType = DbType.Int32
            colvarFK_CursoMemisi.MaxLength = 0
            colvarFK_CursoMemisi.AutoIncrement = False
            colvarFK_CursoMemisi.IsNullable = True
            colvarFK_CursoMemisi.IsPrimaryKey = False
            colvarFK_CursoMemisi.IsForeignKey = False
            colvarFK_CursoMemisi.IsReadOnly = False
            schemaTable.Columns.Add(colvarFK_CursoMemisi)
            '
            Dim colvarFK_CursoCurto As New TableSchema.TableColumn(schemaTable)
            colvarFK_CursoCurto.ColumnName = "FK_CursoCurto"
            colvarFK_CursoCurto.DataType = DbType.Int32
            colvarFK_CursoCurto.MaxLength = 0
            colvarFK_CursoCurto.AutoIncrement = False
            colvarFK_CursoCurto.IsNullable = True
            colvarFK_CursoCurto.IsPrimaryKey = False
            colvarFK_CursoCurto.IsForeignKey = False
            colvarFK_CursoCurto.IsReadOnly = False
            schemaTable.Columns.Add(colvarFK_CursoCurto)
            '
            Dim colvarModalidadeCurso As New TableSchema.TableColumn(schemaTable)
            colvarModalidadeCurso.ColumnName = "ModalidadeCurso"
            colvarModalidadeCurso.DataType = DbType.AnsiString
            colvarModalidadeCurso.MaxLength = 22
            colvarModalidadeCurso.AutoIncrement = False
            colvarModalidadeCurso.IsNullable = True
            colvarModalidadeCurso.IsPrimaryKey = False
            colvarModalidadeCurso.IsForeignKey = False
            colvarModalidadeCurso.IsReadOnly = False
            schemaTable.Columns.Add(colvarModalidadeCurso)
            '
            BaseSchema = schemaTable
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("V_CursosCEF_Efa_Prof_Memisi", schemaTable)
        End If
    End Sub

    ''' <summary>
    ''' Starts a SubSonic Query against the view's schema, building it first if needed.
    ''' </summary>
    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("PK_Curso")> _
    Public Property PK_Curso() As Integer
        Get
            ' Reads the non-nullable PK_Curso column straight as Integer.
            Return GetColumnValue(Of Integer)(Columns.PK_Curso)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.PK_Curso, value)
        End Set
    End Property

    <XmlAttribute("Codigo")> _
    Public Property Codigo() As String
        Get
            Return GetColumnValue(Of String)(Columns.Codigo)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Codigo, value)
        End Set
    End Property

    <XmlAttribute("Designacao")> _
    Public Property Designacao() As String
        Get
            Return GetColumnValue(Of String)(Columns.Designacao)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Designacao, value)
        End Set
    End Property

    <XmlAttribute("FK_CursoCef")> _
    Public Property FK_CursoCef() As Integer
        Get
            ' Read as a plain Integer although the column is declared nullable. What a null
            ' becomes is left to GetColumnValue, and there is no HasValue partner.
            Return GetColumnValue(Of Integer)(Columns.FK_CursoCef)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.FK_CursoCef, value)
        End Set
    End Property

    <XmlAttribute("FK_CursoEFA")> _
    Public Property FK_CursoEFA() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.FK_CursoEFA)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.FK_CursoEFA, value)
        End Set
    End Property

    <XmlAttribute("FK_CursoProfissional")> _
    Public Property FK_CursoProfissional() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.FK_CursoProfissional)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.FK_CursoProfissional, value)
        End Set
    End Property

    <XmlAttribute("FK_CursoMemisi")> _
    Public Property FK_CursoMemisi() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.FK_CursoMemisi)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.FK_CursoMemisi, value)
        End Set
    End Property

    <XmlAttribute("FK_CursoCurto")> _
    Public Property FK_CursoCurto() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.FK_CursoCurto)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.FK_CursoCurto, value)
        End Set
    End Property

    <XmlAttribute("ModalidadeCurso")> _
    Public Property ModalidadeCurso() As String
        Get
            Return GetColumnValue(Of String)(Columns.ModalidadeCurso)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.ModalidadeCurso, value)
        End Set
    End Property

#End Region

#Region "Columns Struct"

    Public Shared ReadOnly Property PK_CursoColumn() As TableSchema.TableColumn
        Get
            ' Index 0 is the first column added in GetTableSchema, and every accessor below
            ' depends on that order.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property CodigoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property FK_CursoCefColumn() As TableSchema.TableColumn
        Get
            ' Index 3 is FK_CursoCEF, the fourth column added.
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property FK_CursoEFAColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property FK_CursoProfissionalColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property FK_CursoMemisiColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    Public Shared ReadOnly Property FK_CursoCurtoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property

    Public Shared ReadOnly Property ModalidadeCursoColumn() As TableSchema.TableColumn
        Get
            ' Index 8 is ModalidadeCurso, the last of the nine columns.
            Return Schema.Columns(8)
        End Get
    End Property

    ''' <summary>
    ''' Database column names used as keys by the property accessors.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' Visual Basic requires a structure to have at least one instance member, and this field
        ''' provides it.
        ''' </summary>
        Dim x As Integer
        Public Shared PK_Curso As String = "PK_Curso"
        Public Shared Codigo As String = "Codigo"
        Public Shared Designacao As String = "Designacao"
        ''' <summary>
        ''' Keeps the upper-case CEF spelling that the view uses.
        ''' </summary>
        Public Shared FK_CursoCef As String = "FK_CursoCEF"
        Public Shared FK_CursoEFA As String = "FK_CursoEFA"
        Public Shared FK_CursoProfissional As String = "FK_CursoProfissional"
        Public Shared FK_CursoMemisi As String = "FK_CursoMemisi"
        Public Shared FK_CursoCurto As String = "FK_CursoCurto"
        Public Shared ModalidadeCurso As String = "ModalidadeCurso"
    End Structure

#End Region

End Class
End Namespace
