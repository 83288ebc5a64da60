' Maps the dbo.C_ComponenteFormacao table to a SubSonic active record and a matching list type.
' The table has an auto-increment key, two required ANSI text columns and a nullable integer
' Ordem. Every constructor and the Schema property go through GetTableSchema, which builds the
' column definitions once, stores them in BaseSchema and registers them with the SubSonicProvider,
' so the shared schema exists before any record reads or writes a column. Properties read and
' write values by the names in the Columns structure, while the typed column accessors read the
' schema by position. The shared Insert and Update helpers build a record from their arguments and
' save it under the current user's name, and the collection's Filter trims an already loaded list
' in memory.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
''' <summary>
''' Strongly-typed collection for the ComponenteFormacao class.
''' </summary>
<Serializable()> _
Public Class ComponenteFormacaoCollection
    Inherits ActiveList(Of ComponenteFormacao, ComponenteFormacaoCollection)
    ''' <summary>
    ''' Creates an empty list; rows arrive through the inherited Where and Load calls, and Filter
    ''' then works on whatever is already held.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Filters an existing collection based on the set criteria. This is an in-memory filter
    ''' </summary>
    Public Function Filter() As ComponenteFormacaoCollection
        ' Walks from the last index down to 0 so that removing the current record does not shift
        ' the ones still to visit; with 3 records the order is 2, 1, 0, and removing index 2
        ' leaves indexes 0 and 1 in place.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim record As ComponenteFormacao = Me(i)
            ' Each criterion in the inherited wheres list is checked in turn, and a record stays
            ' only if it passes every Equals criterion.
            For Each w As SubSonic.Where In wheres
                Dim removeItem As Boolean = False
                ' The property is found by the criterion's column name ignoring case, so the
                ' column name PK_ComponenteFormacao from Columns matches the property
                ' Pk_ComponenteFormacao.
                Dim pi As System.Reflection.PropertyInfo = record.[GetType]().GetProperty(w.ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If pi.CanRead Then
                    Dim propValue As Object = pi.GetValue(record, Nothing)
                    ' Only Comparison.Equals can remove a record; any other comparison falls to
                    ' Case Else and leaves the record in the list.
                    Select Case w.Comparison
                        Case Comparison.Equals
                            ' Object.Equals on a boxed value also compares the type, so an Integer
                            ' property holding 5 is not equal to a parameter stored as the Long 5,
                            ' and that record is removed.
                            If Not propValue.Equals(w.ParameterValue) Then
                                removeItem = True
                            End If
                        Case Else
                    End Select
                End If
                If removeItem Then
                    ' Remove takes the record itself, not the index; Exit For then skips the
                    ' remaining criteria for a record that is already gone.
                    Me.Remove(record)
                    Exit For
                End If
            Next
        Next
        ' Returns the same list, reduced in place, so the call can be chained.
        Return Me
    End Function

End Class


''' <summary>
''' This is an ActiveRecord class which wraps the C_ComponenteFormacao table.
''' </summary>
<Serializable()> _
Public Class ComponenteFormacao
    Inherits ActiveRecord(Of ComponenteFormacao)
#Region ".ctors and Default Settings"

    ''' <summary>
    ''' Builds the shared schema first, then applies default values, then marks the record new so a
    ''' later Save inserts it.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub

    ''' <summary>
    ''' Unlike the parameterless constructor, SetDefaults is skipped: with True the record gets
    ''' ForceDefaults instead, and with False neither defaults step runs.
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
    ''' Loads an existing row by its primary key value; unlike the constructors above, this one does
    ''' not call MarkNew.
    ''' </summary>
    Public Sub New(ByVal keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads a row where the named column equals the given value; passing a name from the Columns
    ''' structure, such as Columns.Abreviatura, keeps the spelling in line with the schema.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    ''' <summary>
    ''' Shared entry point used by every constructor and by Schema; it only delegates to
    ''' GetTableSchema, whose guard limits the work to one build.
    ''' </summary>
    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor  "

    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            ' Builds the schema on first access, so shared members such as CreateQuery and the
            ' typed column properties work before any record has been constructed.
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property

    Private Shared Sub GetTableSchema()

        ' Because of the IsSchemaInitialized guard, the table definition below is built and
        ' registered once, and later constructors skip straight past it.
        If Not IsSchemaInitialized Then
            'Schema declaration
            Dim tbl As New TableSchema.Table("C_ComponenteFormacao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            tbl.Columns = New TableSchema.TableColumnCollection()
            tbl.SchemaName = "dbo"
            'columns

            Dim colvarPkComponenteFormacao As New TableSchema.TableColumn(tbl)
            ' Columns are added in the order key, Designacao, Abreviatura, Ordem, and the typed
            ' column properties read them back by position 0 to 3. Inserting or reordering an Add
            ' here changes what those properties return.
            colvarPkComponenteFormacao.ColumnName = "PK_ComponenteFormacao"
            colvarPkComponenteFormacao.DataType = DbType.Int32
            colvarPkComponenteFormacao.MaxLength = 0
            ' AutoIncrement marks the key as generated by the database, which is why Insert never
            ' sets Pk_ComponenteFormacao.
            colvarPkComponenteFormacao.AutoIncrement = True
            colvarPkComponenteFormacao.IsNullable = False
            colvarPkComponenteFormacao.IsPrimaryKey = True
            colvarPkComponenteFormacao.IsForeignKey = False
            colvarPkComponenteFormacao.IsReadOnly = False
            tbl.Columns.Add(colvarPkComponenteFormacao)

            Dim colvarDesignacao As New TableSchema.TableColumn(tbl)
            colvarDesignacao.ColumnName = "Designacao"
            ' Designacao is a required non-Unicode text column of up to 100 characters;
            ' Abreviatura below follows the same pattern with a limit of 50.
            colvarDesignacao.DataType = DbType.AnsiString
            colvarDesignacao.MaxLength = 100
            colvarDesignacao.AutoIncrement = False
            colvarDesignacao.IsNullable = False
            colvarDesignacao.IsPrimaryKey = False
            colvarDesignacao.IsForeignKey = False
            colvarDesignacao.IsReadOnly = False
            tbl.Columns.Add(colvarDesignacao)

            Dim colvarAbreviatura As New TableSchema.TableColumn(tbl)
            colvarAbreviatura.ColumnName = "Abreviatura"
            colvarAbreviatura.DataType = DbType.AnsiString
            colvarAbreviatura.MaxLength = 50
            colvarAbreviatura.AutoIncrement = False
            colvarAbreviatura.IsNullable = False
            colvarAbreviatura.IsPrimaryKey = False
            colvarAbreviatura.IsForeignKey = False
            colvarAbreviatura.IsReadOnly = False
            tbl.Columns.Add(colvarAbreviatura)

            Dim colvarOrdem As New TableSchema.TableColumn(tbl)
            colvarOrdem.ColumnName = "Ordem"
            colvarOrdem.DataType = DbType.Int32
            colvarOrdem.MaxLength = 0
            colvarOrdem.AutoIncrement = False
            ' Ordem is the only nullable column, which is why its property pair below has to
            ' translate between Integer and a missing value.
            colvarOrdem.IsNullable = True
            colvarOrdem.IsPrimaryKey = False
            colvarOrdem.IsForeignKey = False
            colvarOrdem.IsReadOnly = False
            tbl.Columns.Add(colvarOrdem)

            ' BaseSchema is set before registration so the Schema property returns the finished
            ' table; registering it under the table name with the SubSonicProvider lets
            ' provider-side queries resolve it.
            BaseSchema = tbl
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("C_ComponenteFormacao", tbl)
        End If

    End Sub

    Public Shared Function CreateQuery() As Query
        ' Every call returns a fresh Query over the shared schema, and going through Schema also
        ' triggers the one-time build if it has not happened yet.
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"

    <XmlAttribute("Pk_ComponenteFormacao")> _
    Public Property Pk_ComponenteFormacao() As Integer
        Get
            ' Values are read and written by the column names in Columns, not by position, so
            ' these properties do not depend on the Add order in GetTableSchema.
            Return GetColumnValue(Of Integer)(Columns.Pk_ComponenteFormacao)
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Pk_ComponenteFormacao, value)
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

    <XmlAttribute("Abreviatura")> _
    Public Property Abreviatura() As String
        Get
            Return GetColumnValue(Of String)(Columns.Abreviatura)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Abreviatura, value)
        End Set
    End Property

    <XmlAttribute("Ordem")> _
    Public Property Ordem() As Integer
        Get
            ' A database null in Ordem is reported as 0, so a 0 here is ambiguous; OrdemHasValue
            ' tells the two cases apart.
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Ordem)
            If Not val.HasValue Then
                Return 0
            Else
                Return val.Value
            End If
        End Get
        Set(ByVal value As Integer)
            ' Assigning any Integer, including 0, stores a real value, so this setter cannot put a
            ' null back; setting OrdemHasValue to False does that.
            SetColumnValue(Columns.Ordem, value)
        End Set
    End Property

    ''' <summary>
    ''' Marked XmlIgnore so only Ordem appears in XML, which means a null Ordem is written out as 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property OrdemHasValue() As Boolean
        Get
            Return Not GetColumnValue(Of Integer?)(Columns.Ordem) Is Nothing
        End Get
        Set(ByVal value As Boolean)
            Dim val As Integer? = GetColumnValue(Of Integer?)(Columns.Ordem)
            ' False clears Ordem to null. True turns a null into 0 but leaves an existing value
            ' alone, so with Ordem at 7 setting True keeps 7, while with Ordem null it becomes 0.
            If Not value Then
                SetColumnValue(Columns.Ordem, Nothing)
            ElseIf value And Not val.HasValue Then
                SetColumnValue(Columns.Ordem, 0)
            End If
        End Set
    End Property

#End Region

#Region "PrimaryKey Methods"

#End Region

#Region "ForeignKey Properties"

    ''' <summary>
    ''' Returns a MatrizCurricularCollection ActiveList of MatrizCurricularRecords
    ''' </summary>
    Public Function MatrizCurricularRecords() As MatrizCurricularCollection
        ' Each call builds a new collection and loads from the database the MatrizCurricular rows
        ' whose Fk_ComponenteFormacao equals this record's key; nothing is cached between calls.
        Return New MatrizCurricularCollection().Where(MatrizCurricular.Columns.Fk_ComponenteFormacao, Pk_ComponenteFormacao).Load()
    End Function
#End Region


    '''<summary>
    ''' Inserts a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Insert(ByVal varDesignacao As String, ByVal varAbreviatura As String, ByVal varOrdem As Integer)
        ' The parameterless constructor applies defaults and marks the record new, so Save inserts
        ' it and the database generates the key.
        Dim item As New ComponenteFormacao()

        item.Designacao = varDesignacao

        item.Abreviatura = varAbreviatura

        ' Ordem is taken as a plain Integer, so records inserted here always have a non-null
        ' Ordem, and a 0 is stored as 0 rather than as null.
        item.Ordem = varOrdem

        ' Save receives the current user's name: from the web request's user when an HttpContext
        ' exists, otherwise from the thread's current principal.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    '''<summary>
    ''' Updates a record, can be used with the Object Data Source
    '''</summary>
    Public Shared Sub Update(ByVal varPk_ComponenteFormacao As Integer, ByVal varDesignacao As String, ByVal varAbreviatura As String, ByVal varOrdem As Integer)
        ' The record is not loaded from the database first. Every column is taken from the
        ' arguments, so a caller must pass all current values, including a non-null Ordem.
        Dim item As New ComponenteFormacao()

        item.Pk_ComponenteFormacao = varPk_ComponenteFormacao

        item.Designacao = varDesignacao

        item.Abreviatura = varAbreviatura

        item.Ordem = varOrdem

        ' Clearing IsNew makes Save treat the record as the existing row identified by
        ' varPk_ComponenteFormacao instead of inserting a new one.
        item.IsNew = False

        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#Region "Typed Columns"

    Public Shared ReadOnly Property Pk_ComponenteFormacaoColumn() As TableSchema.TableColumn
        Get
            ' Position 0 is the key because it is the first column added in GetTableSchema;
            ' indexes 1 to 3 below follow the same Add order.
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property AbreviaturaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property OrdemColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

#End Region

#Region "Columns Struct"

    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic structure must have at least one instance member, and x fills that role
        ''' because all the column names are Shared.
        ''' </summary>
        Dim x As Integer

        ''' <summary>
        ''' The text matches the database column name, with PK in capitals, while the property is
        ''' Pk_; Filter's case-insensitive lookup treats them as the same.
        ''' </summary>
        Public Shared Pk_ComponenteFormacao As String = "PK_ComponenteFormacao"
        Public Shared Designacao As String = "Designacao"
        Public Shared Abreviatura As String = "Abreviatura"
        Public Shared Ordem As String = "Ordem"

    End Structure

#End Region

#Region "Shared Methods"
    Public Sub SetPKValues()
    End Sub


    Public Sub DeepSave()
        ' Saves only this record, and without passing a user name as Insert and Update do.
        Save()

    End Sub
#End Region

End Class
End Namespace
