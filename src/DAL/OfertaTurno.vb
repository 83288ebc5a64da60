' Defines the SubSonic record for the M_OfertaTurno table and a list type for such records.
' OfertaTurno builds its table schema once on first use and exposes each column as a typed
' property. Each nullable column is paired with a ...HasValue property, because the typed getters
' replace a database null by 0 or 1 January 1900. Related rows are reached through queries built
' on demand: LinhaMatricula and ProfessorTurno rows by their Fk_OfertaTurno column, and the parent
' OfertaCurricular through FetchByID. OfertaTurnoCollection adds Filter, which prunes records
' already in the list against its equality conditions in memory, and shared Insert and Update save
' a fully populated object under the current user's name.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Web
Imports System.Xml.Serialization
Imports SubSonic

Namespace DAL
''' <summary>
''' Strongly-typed collection for the OfertaTurno class.
''' </summary>
<Serializable> _
Public Class OfertaTurnoCollection
    Inherits ActiveList(Of OfertaTurno, OfertaTurnoCollection)


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Filters the data in the collection.
    ''' </summary>
    ''' <returns>OfertaTurnoCollection.</returns>
    Public Function Filter() As OfertaTurnoCollection
        ' Walks backwards so removing item i never shifts an item not yet visited; with three
        ' items, removing index 2 and then index 1 leaves index 0 where it was.
        For i As Integer = Me.Count - 1 To 0 Step -1
            Dim item As OfertaTurno = Me(i)
            ' An item is dropped as soon as one condition fails, and Exit For then skips its
            ' remaining conditions; conditions whose Comparison is anything other than Equals
            ' never remove an item.
            For Each [where] As Where In Me.wheres
                Dim remove As Boolean = False
                ' Column names are matched to property names ignoring case, so a condition on
                ' "FK_OfertaCurricular" reads the Fk_OfertaCurricular property, which yields 0 for
                ' a null column.
                Dim val = item.GetType().GetProperty([where].ColumnName, System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If (val.CanRead) Then
                    Dim origVal = val.GetValue(item, Nothing)
                    Select Case [where].Comparison
                        Case Comparison.Equals
                            ' Object.Equals compares boxed values including their type: an Integer
                            ' property value 5 matches an Integer parameter 5 but not a Long or
                            ' String 5, which would remove the item; two Nothing values count as
                            ' equal.
                            If (Not Object.Equals(origVal, [where].ParameterValue)) Then
                                remove = True
                            End If
                    End Select
                End If
                If remove Then
                    Me.Remove(item)
                    Exit For
                End If
            Next
        Next
        ' Returns the same list, pruned in place, so the call can be chained.
        Return Me
    End Function


End Class

''' <summary>
''' This is an ActiveRecord class which wraps the M_OfertaTurno table.
''' </summary>
<Serializable> _
Public Class OfertaTurno
    Inherits ActiveRecord(Of OfertaTurno)

#Region ".ctors and Default Settings"
    ''' <summary>
    ''' New, unsaved record: schema first, then defaults, then MarkNew so that Save inserts.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
	
	''' <summary>
	''' Skips SetDefaults; ForceDefaults runs only when useDatabaseDefaults is True.
	''' </summary>
	Public Sub New(useDatabaseDefaults As Boolean)
		SetSQLProps
		If useDatabaseDefaults then
			ForceDefaults
		End If
		MarkNew
	End Sub

    Private Sub InitSetDefaults()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Loads by primary key after the defaults are set, so loaded values replace them.
    ''' </summary>
    Public Sub New(keyID As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByKey(keyID)
    End Sub

    ''' <summary>
    ''' Loads by any column name, normally one of the Columns fields, paired with the value to
    ''' match.
    ''' </summary>
    Public Sub New(columnName As String, columnValue As Object)
        SetSQLProps()
        InitSetDefaults()
        LoadByParam(columnName, columnValue)
    End Sub

    Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub

#End Region

#Region "Schema and Query Accessor"
    ''' <summary>
    ''' Builds the schema on first access, so the shared helpers work before any instance exists.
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
        ' Runs the build once; afterwards the schema already registered with the provider is
        ' reused.
        If (Not IsSchemaInitialized) Then
            'Schema declaration
            Dim schema As TableSchema.Table = New TableSchema.Table("M_OfertaTurno", TableType.Table, DataService.GetInstance("SubSonicProvider"))
            schema.Columns = New TableSchema.TableColumnCollection()
            schema.SchemaName = "dbo"
            'columns

            Dim colvarPkOfertaTurno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPkOfertaTurno.ColumnName = "PK_OfertaTurno"
            colvarPkOfertaTurno.DataType = DbType.Int32
            colvarPkOfertaTurno.MaxLength = 0
            ' The key is generated by the database, so Insert takes no key argument and Update
            ' must receive one.
            colvarPkOfertaTurno.AutoIncrement = True
            colvarPkOfertaTurno.IsNullable = False
            colvarPkOfertaTurno.IsPrimaryKey = True
            colvarPkOfertaTurno.IsForeignKey = False
            colvarPkOfertaTurno.IsReadOnly = False
            schema.Columns.Add(colvarPkOfertaTurno)

            Dim colvarFkOfertaCurricular As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFkOfertaCurricular.ColumnName = "FK_OfertaCurricular"
            colvarFkOfertaCurricular.DataType = DbType.Int32
            colvarFkOfertaCurricular.MaxLength = 0
            colvarFkOfertaCurricular.AutoIncrement = False
            ' Nullable foreign key into M_OfertaCurricular; the OfertaCurricular property reads
            ' and writes through it.
            colvarFkOfertaCurricular.IsNullable = True
            colvarFkOfertaCurricular.IsPrimaryKey = False
            colvarFkOfertaCurricular.IsForeignKey = True
            colvarFkOfertaCurricular.IsReadOnly = False

            colvarFkOfertaCurricular.ForeignKeyTableName = "M_OfertaCurricular"
            schema.Columns.Add(colvarFkOfertaCurricular)

            Dim colvarNumero As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNumero.ColumnName = "Numero"
            colvarNumero.DataType = DbType.Int32
            colvarNumero.MaxLength = 0
            colvarNumero.AutoIncrement = False
            colvarNumero.IsNullable = True
            colvarNumero.IsPrimaryKey = False
            colvarNumero.IsForeignKey = False
            colvarNumero.IsReadOnly = False
            schema.Columns.Add(colvarNumero)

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
            ' CreatedBy and ModifiedBy are AnsiString columns holding at most 100 characters.
            colvarCreatedBy.MaxLength = 100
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
            colvarModifiedBy.MaxLength = 100
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)

            ' The Add order above fixes the indexes 0 to 6 that the ...Column accessors use.
            BaseSchema = schema
            'add this schema to the provider
            'so we can query it later
            DataService.Providers("SubSonicProvider").AddSchema("M_OfertaTurno", schema)
        End If
    End Sub

    Public Shared Function CreateQuery() As Query
        Return New Query(Schema)
    End Function

#End Region

#Region "Props"
    ''' <summary>
    ''' Read and written through the database name "PK_OfertaTurno" held in Columns.
    ''' </summary>
    <XmlAttribute("Pk_OfertaTurno")> _
    Public Property Pk_OfertaTurno() As Integer
        Get
            Return GetColumnValue(Of Integer)(Columns.Pk_OfertaTurno)
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Pk_OfertaTurno, value)
        End Set
    End Property

	<XmlAttribute("Fk_OfertaCurricular")> _
	Public Property Fk_OfertaCurricular() As Integer
		Get
			' A null column reads as 0, which cannot be told apart from a stored 0;
			' Fk_OfertaCurricularHasValue makes the distinction.
			Dim result As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular)
			If Not result.HasValue Then
				Return 0
			Else
				Return result.Value
			End If
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.Fk_OfertaCurricular, value)
		End Set
	 End Property
	
	''' <summary>
	''' Setting False stores null; setting True stores 0 only when the column is null and leaves an
	''' existing value unchanged. XmlIgnore keeps this flag out of XML output.
	''' </summary>
	<XmlIgnore()>
	Public Property Fk_OfertaCurricularHasValue() As Boolean
		Get
			Return Not GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular) Is Nothing
		End Get
		Set(value As Boolean)
			Dim myColumn = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Fk_OfertaCurricular)
			If value = False Then
				SetColumnValue(Columns.Fk_OfertaCurricular, Nothing)
			ElseIf value = True And myColumn Is Nothing Then
				SetColumnValue(Columns.Fk_OfertaCurricular, 0)
			End If
		End Set
	End Property
	
	<XmlAttribute("Numero")> _
	Public Property Numero() As Integer
		Get
			' A null Numero reads as 0; NumeroHasValue tells whether a value is actually stored.
			Dim result As System.Nullable(Of Integer) = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Numero)
			If Not result.HasValue Then
				Return 0
			Else
				Return result.Value
			End If
		End Get
		Set(value As Integer)
			SetColumnValue(Columns.Numero, value)
		End Set
	 End Property
	
	<XmlIgnore()>
	Public Property NumeroHasValue() As Boolean
		Get
			Return Not GetColumnValue(Of System.Nullable(Of Integer))(Columns.Numero) Is Nothing
		End Get
		Set(value As Boolean)
			' With Numero null, setting NumeroHasValue to True stores 0, so Numero then reads 0
			' and NumeroHasValue reads True; setting it True again when Numero is 7 keeps 7.
			Dim myColumn = GetColumnValue(Of System.Nullable(Of Integer))(Columns.Numero)
			If value = False Then
				SetColumnValue(Columns.Numero, Nothing)
			ElseIf value = True And myColumn Is Nothing Then
				SetColumnValue(Columns.Numero, 0)
			End If
		End Set
	End Property
	
	<XmlAttribute("CreatedOn")> _
	Public Property CreatedOn() As DateTime
		Get
			' A null CreatedOn reads as 1 January 1900, so a stored date on that day looks the
			' same; CreatedOnHasValue tells them apart.
			Dim result As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
			If Not result.HasValue Then
				Return New DateTime(1900, 1, 1)
			Else
				Return result.Value
			End If
		End Get
		Set(value As DateTime)
			SetColumnValue(Columns.CreatedOn, value)
		End Set
	 End Property
	
	<XmlIgnore()>
	Public Property CreatedOnHasValue() As Boolean
		Get
			Return Not GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn) Is Nothing
		End Get
		Set(value As Boolean)
			' Setting True on a null column stores 1 January 1900, the same value the getter
			' substitutes for null.
			Dim myColumn = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.CreatedOn)
			If value = False Then
				SetColumnValue(Columns.CreatedOn, Nothing)
			ElseIf value = True And myColumn Is Nothing Then
				SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
			End If
		End Set
	End Property
	
	<XmlAttribute("CreatedBy")> _
	Public Property CreatedBy() As String
		Get
			Return GetColumnValue(Of String)(Columns.CreatedBy)
		End Get
		Set(value As String)
			SetColumnValue(Columns.CreatedBy, value)
		End Set
	End Property
	
	<XmlAttribute("ModifiedOn")> _
	Public Property ModifiedOn() As DateTime
		Get
			' Same null substitution as CreatedOn; ModifiedOnHasValue tells a real value from the
			' substitute.
			Dim result As System.Nullable(Of DateTime) = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
			If Not result.HasValue Then
				Return New DateTime(1900, 1, 1)
			Else
				Return result.Value
			End If
		End Get
		Set(value As DateTime)
			SetColumnValue(Columns.ModifiedOn, value)
		End Set
	 End Property
	
	<XmlIgnore()>
	Public Property ModifiedOnHasValue() As Boolean
		Get
			Return Not GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn) Is Nothing
		End Get
		Set(value As Boolean)
			Dim myColumn = GetColumnValue(Of System.Nullable(Of DateTime))(Columns.ModifiedOn)
			If value = False Then
				SetColumnValue(Columns.ModifiedOn, Nothing)
			ElseIf value = True And myColumn Is Nothing Then
				SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
			End If
		End Set
	End Property
	
	<XmlAttribute("ModifiedBy")> _
	Public Property ModifiedBy() As String
		Get
			Return GetColumnValue(Of String)(Columns.ModifiedBy)
		End Get
		Set(value As String)
			SetColumnValue(Columns.ModifiedBy, value)
		End Set
	End Property
	

#End Region

#Region "ForeignKey Properties"

    ''' <summary>
	''' Returns a LinhaMatriculaCollection ActiveList of .
	''' </summary>
	Public Function LinhaMatriculaRecords() As LinhaMatriculaCollection
		' Runs a new query on every call for the LinhaMatricula rows whose Fk_OfertaTurno equals
		' this record's key; nothing is cached between calls.
		Return (New LinhaMatriculaCollection).Where(LinhaMatricula.Columns.Fk_OfertaTurno, Pk_OfertaTurno).Load
    End Function
    ''' <summary>
	''' Returns a ProfessorTurnoCollection ActiveList of .
	''' </summary>
	Public Function ProfessorTurnoRecords() As ProfessorTurnoCollection
		' Same pattern for the ProfessorTurno rows linked through Fk_OfertaTurno.
		Return (New ProfessorTurnoCollection).Where(ProfessorTurno.Columns.Fk_OfertaTurno, Pk_OfertaTurno).Load
    End Function
    Public Property OfertaCurricular() As OfertaCurricular
		Get
			' Fetches the parent anew on each read, using Fk_OfertaCurricular, which reads 0 when
			' the column is null.
			Return OfertaCurricular.FetchByID(Me.Fk_OfertaCurricular)
		End Get
		Set(value As OfertaCurricular)
			' Only the parent's key is copied into FK_OfertaCurricular, so value must not be
			' Nothing; clearing the link goes through Fk_OfertaCurricularHasValue = False.
			SetColumnValue("FK_OfertaCurricular", value.Pk_OfertaCurricular)
		End Set
	End Property
	
#End Region

#Region "ActiveRecord Methods"


    ''' <summary>
    ''' Every column, including the audit fields, comes from the arguments, while the key is left to
    ''' the database.
    ''' </summary>
    Public Shared Sub Insert(varFk_OfertaCurricular As Integer, varNumero As Integer, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
		Dim item As New OfertaTurno()
		
		item.Fk_OfertaCurricular = varFk_OfertaCurricular
		
		item.Numero = varNumero
		
		item.CreatedOn = varCreatedOn
		
		item.CreatedBy = varCreatedBy
		
		item.ModifiedOn = varModifiedOn
		
		item.ModifiedBy = varModifiedBy
		
	
		' The user name comes from the web request's user when an HttpContext exists, otherwise
		' from the thread's principal.
		if HttpContext.Current is nothing then
			item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
		else
			item.Save(HttpContext.Current.User.Identity.Name)
		end if
    End Sub
	
	
    ''' <summary>
    ''' Writes all columns of the row with key varPk_OfertaTurno without reading it first; because
    ''' the arguments are plain Integer and DateTime, this path cannot store null in the nullable
    ''' columns.
    ''' </summary>
    Public Shared Sub Update(varPk_OfertaTurno As Integer, varFk_OfertaCurricular As Integer, varNumero As Integer, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String)
		Dim item As New OfertaTurno()
		
		item.Pk_OfertaTurno = varPk_OfertaTurno
		
		item.Fk_OfertaCurricular = varFk_OfertaCurricular
		
		item.Numero = varNumero
		
		item.CreatedOn = varCreatedOn
		
		item.CreatedBy = varCreatedBy
		
		item.ModifiedOn = varModifiedOn
		
		item.ModifiedBy = varModifiedBy
		
		' IsNew = False turns the Save into an update of that key instead of an insert.
		item.IsNew = False
		
		if HttpContext.Current is nothing then
			item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
		else
			item.Save(HttpContext.Current.User.Identity.Name)
		end if
	End Sub

#End Region

#Region "Columns Struct"
    ''' <summary>
    ''' Accessors 0 to 6 mirror the Add order in GetTableSchema.
    ''' </summary>
    Public Shared ReadOnly Property Pk_OfertaTurnoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property

    Public Shared ReadOnly Property Fk_OfertaCurricularColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property

    Public Shared ReadOnly Property NumeroColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property

    Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property

    Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property

    ''' <summary>
    ''' Column names as spelled in the database, used by every property and by Where conditions such
    ''' as those in LinhaMatriculaRecords.
    ''' </summary>
    Public Structure Columns
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance member; this field serves
        ''' that rule.
        ''' </summary>
        Dim x As Integer
        Public Shared Pk_OfertaTurno As String = "PK_OfertaTurno"
        Public Shared Fk_OfertaCurricular As String = "FK_OfertaCurricular"
        Public Shared Numero As String = "Numero"
        Public Shared CreatedOn As String = "CreatedOn"
        Public Shared CreatedBy As String = "CreatedBy"
        Public Shared ModifiedOn As String = "ModifiedOn"
        Public Shared ModifiedBy As String = "ModifiedBy"
    End Structure

#End Region

    Public Sub SetPKValues()
    End Sub

    ''' <summary>
    ''' Saves through the parameterless Save, so no user name is passed, and only this record is
    ''' written.
    ''' </summary>
    Public Sub DeepSave()
        Me.Save()
    End Sub
End Class
End Namespace
