' Maps the M_LinhaMatricula table to a SubSonic active record, LinhaMatricula, and a typed list of
' such records, LinhaMatriculaCollection. Every constructor first builds the shared table schema
' once and registers it with the SubSonicProvider. The order in which the columns are added fixes
' the indexes that the shared column accessors read. Nullable columns are exposed as a
' non-nullable value plus a HasValue flag, and the two foreign keys also yield the records they
' point to. Three functions load child records keyed by this row's primary key, and shared Insert
' and Update write a whole row in one call, saving under the current user name.
Imports SubSonic
Imports System.Xml.Serialization

Namespace DAL

	''' <summary>
	''' A type safe collection of LinhaMatricula
	''' </summary>
	<Serializable()> _
	Public Class LinhaMatriculaCollection
		Inherits ActiveList(Of LinhaMatricula, LinhaMatriculaCollection)

		Public Sub New()
		End Sub

		''' <summary>
		''' Removes, in memory, each loaded item that fails an Equals condition held in wheres and
		''' returns the same list, so no query is run. The loop walks from the last index down to
		''' zero so that removing the current item never shifts the items still to be checked.
		''' </summary>
		Public Function Filter() As LinhaMatriculaCollection
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim item As LinhaMatricula = Me(i)
				' An item is kept only if it passes every condition; a condition whose comparison
				' is not Equals never causes removal.
				For Each w As Where In wheres
					Dim remove As Boolean = False
					' The lookup is by property name, ignoring case, so w.ColumnName may be the
					' property "Pk_LinhaMatricula" or the column name "PK_LinhaMatricula".
					Dim prop As System.Reflection.PropertyInfo = item.GetType().GetProperty(w.ColumnName, System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
					If prop.CanRead Then
						Dim val As Object = prop.GetValue(item, Nothing)
						Select Case w.Comparison
							Case Comparison.Equals
								' Object.Equals compares boxed values by type as well as value, so
								' an Integer property holding 3 matches a parameter of Integer 3
								' but not Long 3. Nullable columns read as 0 when NULL, so a
								' condition Fk_Matricula = 0 also keeps rows whose column is NULL.
								If Not val.Equals(w.ParameterValue) Then
									remove = True
								End If
						End Select
					End If
					If remove Then
						Me.Remove(item)
						' Once removed, the item's remaining conditions are skipped, so Remove
						' runs at most once per item.
						Exit For
					End If
				Next
			Next
			' The list itself is returned, so the call can be chained.
			Return Me
		End Function

	End Class

	''' <summary>
	''' This is an ActiveRecord class which wraps the M_LinhaMatricula table.
	''' </summary>
	<Serializable()> _
	Partial Public Class LinhaMatricula
		Inherits ActiveRecord(Of LinhaMatricula)
		#Region ".ctors and Default Settings"

		''' <summary>
		''' SetSQLProps must run first so the schema exists before the defaults are applied; MarkNew
		''' flags the record as new so a later Save inserts it.
		''' </summary>
		Public Sub New()
			Me.SetSQLProps
			InitSetDefaults
			MarkNew
		End Sub

	    ''' <summary>
	    ''' With True, ForceDefaults is called; with False, neither ForceDefaults nor SetDefaults
	    ''' runs, unlike the parameterless constructor.
	    ''' </summary>
	    Public Sub New(ByVal useDatabaseDefaults As Boolean)
			Me.SetSQLProps
			if useDatabaseDefaults then
				ForceDefaults
			End if
			MarkNew
		End Sub

		''' <summary>
		''' Private wrapper around the base class's SetDefaults, called by the other constructors
		''' after the schema is built.
		''' </summary>
		Private Sub InitSetDefaults()
		SetDefaults
		End Sub

		''' <summary>
		''' Applies defaults and then loads the row whose primary key equals keyID.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
			Me.SetSQLProps
			InitSetDefaults
			LoadByKey(keyID)
		 End Sub

		''' <summary>
		''' Same sequence as the key constructor, but the row is located by the named column equal
		''' to columnValue; columnName is a database column name such as those held in Columns.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
			Me.SetSQLProps
			InitSetDefaults
			LoadByParam(columnName,columnValue)
		End Sub

		''' <summary>
		''' Shared so that Schema can build the table definition without an instance; it only
		''' forwards to GetTableSchema.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub

		#End Region

		#Region "Schema and Query Accessor"
	    ''' <summary>
	    ''' Builds the schema on first access when BaseSchema is still Nothing, so CreateQuery and
	    ''' the column accessors work before any record is constructed.
	    ''' </summary>
	    Public Shared ReadOnly Property Schema() As TableSchema.Table
	        Get
	            If BaseSchema Is Nothing Then
	                SetSQLProps
	            End If
	            Return BaseSchema
	        End Get
	    End Property

		''' <summary>
		''' The IsSchemaInitialized guard makes the build happen once, and later calls from
		''' constructors do nothing. Columns are added in a fixed order, PK_LinhaMatricula at index
		''' 0 through ObservacoesClassifDisciplina at index 10, and the shared accessors near the
		''' end of the class read them by those indexes, so adding or reordering a column here means
		''' updating those indexes too.
		''' </summary>
		Private Shared Sub GetTableSchema()
			If Not IsSchemaInitialized Then
				'Schema declaration
				Dim schema As TableSchema.Table = New TableSchema.Table("M_LinhaMatricula", TableType.Table, DataService.GetInstance("SubSonicProvider"))
				schema.Columns = New TableSchema.TableColumnCollection()
				schema.SchemaName = "dbo"
				'columns

				Dim colvarPKLinhaMatricula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarPKLinhaMatricula.ColumnName = "PK_LinhaMatricula"
				colvarPKLinhaMatricula.DataType = DbType.Int32
				colvarPKLinhaMatricula.MaxLength = 0
				' The key is auto-incremented and not nullable, so Insert leaves it unset for the
				' database to assign, and only Update sets it explicitly.
				colvarPKLinhaMatricula.AutoIncrement = true
				colvarPKLinhaMatricula.IsNullable = false
				colvarPKLinhaMatricula.IsPrimaryKey = true
				colvarPKLinhaMatricula.IsForeignKey = false
				colvarPKLinhaMatricula.IsReadOnly = false

				schema.Columns.Add(colvarPKLinhaMatricula)

				Dim colvarFKMatricula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFKMatricula.ColumnName = "FK_Matricula"
				colvarFKMatricula.DataType = DbType.Int32
				colvarFKMatricula.MaxLength = 0
				colvarFKMatricula.AutoIncrement = false
				colvarFKMatricula.IsNullable = true
				colvarFKMatricula.IsPrimaryKey = false
				' Marked as a foreign key to M_Matricula, which the Matricula property below
				' follows.
				colvarFKMatricula.IsForeignKey = true
				colvarFKMatricula.IsReadOnly = false
					colvarFKMatricula.ForeignKeyTableName = "M_Matricula"
				schema.Columns.Add(colvarFKMatricula)

				Dim colvarFKOfertaTurno As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFKOfertaTurno.ColumnName = "FK_OfertaTurno"
				colvarFKOfertaTurno.DataType = DbType.Int32
				colvarFKOfertaTurno.MaxLength = 0
				colvarFKOfertaTurno.AutoIncrement = false
				colvarFKOfertaTurno.IsNullable = true
				colvarFKOfertaTurno.IsPrimaryKey = false
				' Marked as a foreign key to M_OfertaTurno, which the OfertaTurno property below
				' follows.
				colvarFKOfertaTurno.IsForeignKey = true
				colvarFKOfertaTurno.IsReadOnly = false
					colvarFKOfertaTurno.ForeignKeyTableName = "M_OfertaTurno"
				schema.Columns.Add(colvarFKOfertaTurno)

				Dim colvarFKSituacaoMatricula As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarFKSituacaoMatricula.ColumnName = "FK_SituacaoMatricula"
				colvarFKSituacaoMatricula.DataType = DbType.Int32
				colvarFKSituacaoMatricula.MaxLength = 0
				colvarFKSituacaoMatricula.AutoIncrement = false
				colvarFKSituacaoMatricula.IsNullable = true
				colvarFKSituacaoMatricula.IsPrimaryKey = false
				' Unlike the two columns above, this one is recorded without a foreign key, so no
				' referenced table is named and the class has no navigation property for it.
				colvarFKSituacaoMatricula.IsForeignKey = false
				colvarFKSituacaoMatricula.IsReadOnly = false

				schema.Columns.Add(colvarFKSituacaoMatricula)

				Dim colvarDataSituacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarDataSituacao.ColumnName = "DataSituacao"
				colvarDataSituacao.DataType = DbType.DateTime
				colvarDataSituacao.MaxLength = 0
				colvarDataSituacao.AutoIncrement = false
				colvarDataSituacao.IsNullable = true
				colvarDataSituacao.IsPrimaryKey = false
				colvarDataSituacao.IsForeignKey = false
				colvarDataSituacao.IsReadOnly = false

				schema.Columns.Add(colvarDataSituacao)

				Dim colvarClassificacaoFinal As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarClassificacaoFinal.ColumnName = "ClassificacaoFinal"
				' Stored as a Double; a NULL reads back as 0 through ClassificacaoFinal.
				colvarClassificacaoFinal.DataType = DbType.Double
				colvarClassificacaoFinal.MaxLength = 0
				colvarClassificacaoFinal.AutoIncrement = false
				colvarClassificacaoFinal.IsNullable = true
				colvarClassificacaoFinal.IsPrimaryKey = false
				colvarClassificacaoFinal.IsForeignKey = false
				colvarClassificacaoFinal.IsReadOnly = false

				schema.Columns.Add(colvarClassificacaoFinal)

				Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedOn.ColumnName = "CreatedOn"
				colvarCreatedOn.DataType = DbType.DateTime
				colvarCreatedOn.MaxLength = 0
				colvarCreatedOn.AutoIncrement = false
				colvarCreatedOn.IsNullable = true
				colvarCreatedOn.IsPrimaryKey = false
				colvarCreatedOn.IsForeignKey = false
				colvarCreatedOn.IsReadOnly = false

				schema.Columns.Add(colvarCreatedOn)

				Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarCreatedBy.ColumnName = "CreatedBy"
				' AnsiString with MaxLength 50 describes a non-Unicode text column of up to 50
				' characters; ModifiedBy is declared the same way.
				colvarCreatedBy.DataType = DbType.AnsiString
				colvarCreatedBy.MaxLength = 50
				colvarCreatedBy.AutoIncrement = false
				colvarCreatedBy.IsNullable = true
				colvarCreatedBy.IsPrimaryKey = false
				colvarCreatedBy.IsForeignKey = false
				colvarCreatedBy.IsReadOnly = false

				schema.Columns.Add(colvarCreatedBy)

				Dim colvarModifiedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarModifiedOn.ColumnName = "ModifiedOn"
				colvarModifiedOn.DataType = DbType.DateTime
				colvarModifiedOn.MaxLength = 0
				colvarModifiedOn.AutoIncrement = false
				colvarModifiedOn.IsNullable = true
				colvarModifiedOn.IsPrimaryKey = false
				colvarModifiedOn.IsForeignKey = false
				colvarModifiedOn.IsReadOnly = false

				schema.Columns.Add(colvarModifiedOn)

				Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarModifiedBy.ColumnName = "ModifiedBy"
				colvarModifiedBy.DataType = DbType.AnsiString
				colvarModifiedBy.MaxLength = 50
				colvarModifiedBy.AutoIncrement = false
				colvarModifiedBy.IsNullable = true
				colvarModifiedBy.IsPrimaryKey = false
				colvarModifiedBy.IsForeignKey = false
				colvarModifiedBy.IsReadOnly = false

				schema.Columns.Add(colvarModifiedBy)

				Dim colvarObservacoesClassifDisciplina As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
				colvarObservacoesClassifDisciplina.ColumnName = "ObservacoesClassifDisciplina"
				colvarObservacoesClassifDisciplina.DataType = DbType.AnsiString
				' The longest text column, up to 255 non-Unicode characters.
				colvarObservacoesClassifDisciplina.MaxLength = 255
				colvarObservacoesClassifDisciplina.AutoIncrement = false
				colvarObservacoesClassifDisciplina.IsNullable = true
				colvarObservacoesClassifDisciplina.IsPrimaryKey = false
				colvarObservacoesClassifDisciplina.IsForeignKey = false
				colvarObservacoesClassifDisciplina.IsReadOnly = false

				schema.Columns.Add(colvarObservacoesClassifDisciplina)

				' BaseSchema is set before the provider registration, so Schema returns this table
				' from here on.
				BaseSchema = schema
				'add this schema to the provider
				'so we can query it later
				DataService.Providers("SubSonicProvider").AddSchema("M_LinhaMatricula",schema)
			End If
		End Sub
	    ''' <summary>
	    ''' Starts a SubSonic Query over this table; going through Schema ensures the table
	    ''' definition exists first.
	    ''' </summary>
	    Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
	    #End Region

	#Region "Props"
		''' <summary>
		''' The primary key column is not nullable, so it is read directly as an Integer with no
		''' HasValue companion.
		''' </summary>
		<XmlAttribute("Pk_LinhaMatricula")> _
		Public Property Pk_LinhaMatricula As Integer
			Get
				Return GetColumnValue (Of Integer)(Columns.Pk_LinhaMatricula)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Pk_LinhaMatricula, value)
			End Set
		End Property

		<XmlAttribute("Fk_Matricula")> _
		Public Property Fk_Matricula As Integer
			Get
				' A NULL column reads as 0, so it cannot be told apart from a stored 0 here;
				' Fk_MatriculaHasValue makes that distinction. Every nullable value column below
				' uses the same pattern.
				Dim result As Integer? = GetColumnValue (Of Integer?)(Columns.Fk_Matricula)
				Return If (result.HasValue = False, 0, result.Value)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_Matricula, value)
			End Set
		End Property
		''' <summary>
		''' Not serialized to XML. Setting False writes Nothing to the column; setting True stores 0
		''' only when the column is NULL and leaves an existing value alone. For example, with
		''' FK_Matricula NULL, setting True makes Fk_Matricula read 0 and Fk_MatriculaHasValue read
		''' True.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_MatriculaHasValue As Boolean
			Get
				Return If (GetColumnValue (Of Integer?)(Columns.Fk_Matricula).HasValue, True, False)
			End Get
			Set(value As Boolean)
				Dim result As Integer? = GetColumnValue (Of Integer?)(Columns.Fk_Matricula)
				If value = false
					SetColumnValue(Columns.Fk_Matricula, nothing)
				ElseIf value and result.HasValue = false
					SetColumnValue(Columns.Fk_Matricula, 0)
				End If
			End Set
		End Property
		<XmlAttribute("Fk_OfertaTurno")> _
		Public Property Fk_OfertaTurno As Integer
			Get
				Dim result As Integer? = GetColumnValue (Of Integer?)(Columns.Fk_OfertaTurno)
				Return If (result.HasValue = False, 0, result.Value)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_OfertaTurno, value)
			End Set
		End Property
		''' <summary>
		''' Same rules as Fk_MatriculaHasValue, applied to FK_OfertaTurno.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_OfertaTurnoHasValue As Boolean
			Get
				Return If (GetColumnValue (Of Integer?)(Columns.Fk_OfertaTurno).HasValue, True, False)
			End Get
			Set(value As Boolean)
				Dim result As Integer? = GetColumnValue (Of Integer?)(Columns.Fk_OfertaTurno)
				If value = false
					SetColumnValue(Columns.Fk_OfertaTurno, nothing)
				ElseIf value and result.HasValue = false
					SetColumnValue(Columns.Fk_OfertaTurno, 0)
				End If
			End Set
		End Property
		<XmlAttribute("Fk_SituacaoMatricula")> _
		Public Property Fk_SituacaoMatricula As Integer
			Get
				Dim result As Integer? = GetColumnValue (Of Integer?)(Columns.Fk_SituacaoMatricula)
				' FK_SituacaoMatricula follows the same NULL-as-0 rule as the foreign keys above.
				Return If (result.HasValue = False, 0, result.Value)
			End Get
			Set(value As Integer)
				SetColumnValue(Columns.Fk_SituacaoMatricula, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property Fk_SituacaoMatriculaHasValue As Boolean
			Get
				Return If (GetColumnValue (Of Integer?)(Columns.Fk_SituacaoMatricula).HasValue, True, False)
			End Get
			Set(value As Boolean)
				Dim result As Integer? = GetColumnValue (Of Integer?)(Columns.Fk_SituacaoMatricula)
				If value = false
					SetColumnValue(Columns.Fk_SituacaoMatricula, nothing)
				ElseIf value and result.HasValue = false
					SetColumnValue(Columns.Fk_SituacaoMatricula, 0)
				End If
			End Set
		End Property
		<XmlAttribute("DataSituacao")> _
		Public Property DataSituacao As DateTime
			Get
				Dim result As DateTime? = GetColumnValue (Of DateTime?)(Columns.DataSituacao)
				' A NULL date reads as the fixed DateTime built here rather than Nothing;
				' DataSituacaoHasValue distinguishes it from a stored date with the same value.
				Return If (result.HasValue = False, CType(New DateTime(1900, 1, 1), DateTime), result.Value)
			End Get
			Set(value As DateTime)
				SetColumnValue(Columns.DataSituacao, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property DataSituacaoHasValue As Boolean
			Get
				Return If (GetColumnValue (Of DateTime?)(Columns.DataSituacao).HasValue, True, False)
			End Get
			Set(value As Boolean)
				Dim result As DateTime? = GetColumnValue (Of DateTime?)(Columns.DataSituacao)
				If value = false
					SetColumnValue(Columns.DataSituacao, nothing)
				ElseIf value and result.HasValue = false
					' Setting True on a NULL column stores the same fixed DateTime the getter
					' returns for NULL, so the visible value does not change but HasValue becomes
					' True.
					SetColumnValue(Columns.DataSituacao, CType(New DateTime(1900, 1, 1), DateTime))
				End If
			End Set
		End Property
		<XmlAttribute("ClassificacaoFinal")> _
		Public Property ClassificacaoFinal As Double
			Get
				Dim result As Double? = GetColumnValue (Of Double?)(Columns.ClassificacaoFinal)
				' A NULL grade reads as 0.0, identical to a stored grade of 0;
				' ClassificacaoFinalHasValue tells them apart.
				Return If (result.HasValue = False, CType(0, Double), result.Value)
			End Get
			Set(value As Double)
				SetColumnValue(Columns.ClassificacaoFinal, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property ClassificacaoFinalHasValue As Boolean
			Get
				Return If (GetColumnValue (Of Double?)(Columns.ClassificacaoFinal).HasValue, True, False)
			End Get
			Set(value As Boolean)
				Dim result As Double? = GetColumnValue (Of Double?)(Columns.ClassificacaoFinal)
				If value = false
					SetColumnValue(Columns.ClassificacaoFinal, nothing)
				ElseIf value and result.HasValue = false
					SetColumnValue(Columns.ClassificacaoFinal, CType(0, Double))
				End If
			End Set
		End Property
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn As DateTime
			Get
				Dim result As DateTime? = GetColumnValue (Of DateTime?)(Columns.CreatedOn)
				' CreatedOn and ModifiedOn follow the same NULL-to-fixed-date rule as
				' DataSituacao.
				Return If (result.HasValue = False, CType(New DateTime(1900, 1, 1), DateTime), result.Value)
			End Get
			Set(value As DateTime)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property CreatedOnHasValue As Boolean
			Get
				Return If (GetColumnValue (Of DateTime?)(Columns.CreatedOn).HasValue, True, False)
			End Get
			Set(value As Boolean)
				Dim result As DateTime? = GetColumnValue (Of DateTime?)(Columns.CreatedOn)
				If value = false
					SetColumnValue(Columns.CreatedOn, nothing)
				ElseIf value and result.HasValue = false
					SetColumnValue(Columns.CreatedOn, CType(New DateTime(1900, 1, 1), DateTime))
				End If
			End Set
		End Property
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy As String
			Get
				' Text columns are read as String directly, with no HasValue companion and no
				' substituted default.
				Return GetColumnValue (Of String)(Columns.CreatedBy)
			End Get
			Set(value As String)
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property

		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn As DateTime
			Get
				Dim result As DateTime? = GetColumnValue (Of DateTime?)(Columns.ModifiedOn)
				Return If (result.HasValue = False, CType(New DateTime(1900, 1, 1), DateTime), result.Value)
			End Get
			Set(value As DateTime)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue As Boolean
			Get
				Return If (GetColumnValue (Of DateTime?)(Columns.ModifiedOn).HasValue, True, False)
			End Get
			Set(value As Boolean)
				Dim result As DateTime? = GetColumnValue (Of DateTime?)(Columns.ModifiedOn)
				If value = false
					SetColumnValue(Columns.ModifiedOn, nothing)
				ElseIf value and result.HasValue = false
					SetColumnValue(Columns.ModifiedOn, CType(New DateTime(1900, 1, 1), DateTime))
				End If
			End Set
		End Property
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy As String
			Get
				Return GetColumnValue (Of String)(Columns.ModifiedBy)
			End Get
			Set(value As String)
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property

		<XmlAttribute("ObservacoesClassifDisciplina")> _
		Public Property ObservacoesClassifDisciplina As String
			Get
				Return GetColumnValue (Of String)(Columns.ObservacoesClassifDisciplina)
			End Get
			Set(value As String)
				SetColumnValue(Columns.ObservacoesClassifDisciplina, value)
			End Set
		End Property

	#End Region

		#Region "ColumnNames"
		''' <summary>
		''' Holds the database column names used by the properties, queries and child filters. Some
		''' field names differ in case from their column, as Pk_LinhaMatricula maps to
		''' PK_LinhaMatricula.
		''' </summary>
		Public Structure Columns
			''' <summary>
			''' A Visual Basic structure must declare at least one instance member, and this field
			''' fills that role while the column names themselves are shared.
			''' </summary>
			Dim x As Integer
			public Shared Pk_LinhaMatricula As string = "PK_LinhaMatricula"
			public Shared Fk_Matricula As string = "FK_Matricula"
			public Shared Fk_OfertaTurno As string = "FK_OfertaTurno"
			public Shared Fk_SituacaoMatricula As string = "FK_SituacaoMatricula"
			public Shared DataSituacao As string = "DataSituacao"
			public Shared ClassificacaoFinal As string = "ClassificacaoFinal"
			public Shared CreatedOn As string = "CreatedOn"
			public Shared CreatedBy As string = "CreatedBy"
			public Shared ModifiedOn As string = "ModifiedOn"
			public Shared ModifiedBy As string = "ModifiedBy"
			public Shared ObservacoesClassifDisciplina As string = "ObservacoesClassifDisciplina"
		End Structure

		#End Region

		#Region "Child Collections"

		''' <summary>
		''' Each call builds a new list with the condition Fk_LinhaMatricula equal to this row's key
		''' and loads it from the database, so results are not cached between calls.
		''' </summary>
		Public Function LinhaMatriculaFalta() As LinhaMatriculaFaltumCollection
			Return New LinhaMatriculaFaltumCollection().Where(LinhaMatriculaFaltum.Columns.Fk_LinhaMatricula, Pk_LinhaMatricula).Load()
		End Function

		''' <summary>
		''' Same pattern for the LinhaMatriculaModulo rows that point to this row.
		''' </summary>
		Public Function LinhaMatriculaModuloRecords() As LinhaMatriculaModuloCollection
			Return New LinhaMatriculaModuloCollection().Where(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula, Pk_LinhaMatricula).Load()
		End Function

		''' <summary>
		''' Same pattern for the LinhaMatriculaRegistoAvaliacao rows that point to this row.
		''' </summary>
		Public Function LinhaMatriculaRegistoAvaliacaoRecords() As LinhaMatriculaRegistoAvaliacaoCollection
			Return New LinhaMatriculaRegistoAvaliacaoCollection().Where(LinhaMatriculaRegistoAvaliacao.Columns.Fk_LinhaMatricula, Pk_LinhaMatricula).Load()
		End Function
#End Region

		#Region "ForeignKey Properties"

		''' <summary>
		''' Returns the Matricula ActiveRecord referenced by Fk_Matricula.
		''' </summary>
		''' <returns>Matricula ActiveRecord</returns>
		Public Property Matricula() As Matricula
			Get
				' Fetches the referenced record on every read; when FK_Matricula is NULL the
				' getter passes 0, the value Fk_Matricula returns for NULL.
				Return Matricula.FetchByID(Me.Fk_Matricula)
			End Get
			Set(ByVal v As Matricula)
				' Only the referenced record's key is copied into FK_Matricula; the setter neither
				' saves nor keeps the record itself.
				Me.SetColumnValue("FK_Matricula", v.Pk_Matricula)
			End Set
		End Property

		''' <summary>
		''' Returns the OfertaTurno ActiveRecord referenced by Fk_OfertaTurno.
		''' </summary>
		''' <returns>OfertaTurno ActiveRecord</returns>
		Public Property OfertaTurno() As OfertaTurno
			Get
				' Like Matricula, fetched on each read, with 0 passed when FK_OfertaTurno is NULL.
				Return OfertaTurno.FetchByID(Me.Fk_OfertaTurno)
			End Get
			Set(ByVal v As OfertaTurno)
				Me.SetColumnValue("FK_OfertaTurno", v.Pk_OfertaTurno)
			End Set
		End Property
#End Region

		#Region "静态 Insert 方法"

	''' <summary>
	''' Creates and saves a new row in one call. All parameters are non-nullable, so this method
	''' cannot leave a nullable column NULL: passing 0 or a date stores that value. The primary key
	''' is not set, leaving it to the auto-increment column.
	''' </summary>
	Public Overloads Shared Sub Insert(varFk_Matricula As Int32, varFk_OfertaTurno As Int32, varFk_SituacaoMatricula As Int32, varDataSituacao As DateTime, varClassificacaoFinal As Double, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varObservacoesClassifDisciplina As String)
			Dim item As LinhaMatricula = new LinhaMatricula()

			item.Fk_Matricula = varFk_Matricula

			item.Fk_OfertaTurno = varFk_OfertaTurno

			item.Fk_SituacaoMatricula = varFk_SituacaoMatricula

			item.DataSituacao = varDataSituacao

			item.ClassificacaoFinal = varClassificacaoFinal

			item.CreatedOn = varCreatedOn

			item.CreatedBy = varCreatedBy

			item.ModifiedOn = varModifiedOn

			item.ModifiedBy = varModifiedBy

			item.ObservacoesClassifDisciplina = varObservacoesClassifDisciplina

			' Inside a web request the signed-in user name is passed to Save; otherwise the
			' current thread principal's name is used.
			If not System.Web.HttpContext.Current is nothing then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
	End Sub
		#End Region

		#Region "静态 Update 方法"

	''' <summary>
	''' Overwrites an existing row identified by varPk_LinhaMatricula without loading it first.
	''' Every column is assigned from the arguments, so callers must pass the current values of any
	''' columns they do not mean to change.
	''' </summary>
	Public Overloads Shared Sub Update(varPk_LinhaMatricula As Int32, varFk_Matricula As Int32, varFk_OfertaTurno As Int32, varFk_SituacaoMatricula As Int32, varDataSituacao As DateTime, varClassificacaoFinal As Double, varCreatedOn As DateTime, varCreatedBy As String, varModifiedOn As DateTime, varModifiedBy As String, varObservacoesClassifDisciplina As String)
			Dim item As LinhaMatricula = new LinhaMatricula()

			item.Pk_LinhaMatricula = varPk_LinhaMatricula

			item.Fk_Matricula = varFk_Matricula

			item.Fk_OfertaTurno = varFk_OfertaTurno

			item.Fk_SituacaoMatricula = varFk_SituacaoMatricula

			item.DataSituacao = varDataSituacao

			item.ClassificacaoFinal = varClassificacaoFinal

			item.CreatedOn = varCreatedOn

			item.CreatedBy = varCreatedBy

			item.ModifiedOn = varModifiedOn

			item.ModifiedBy = varModifiedBy

			item.ObservacoesClassifDisciplina = varObservacoesClassifDisciplina

			' Clearing IsNew after the values are set makes Save treat the record as an existing
			' row and update it rather than insert a new one.
			item.IsNew = false
			If not System.Web.HttpContext.Current is nothing then
				item.Save(System.Web.HttpContext.Current.User.Identity.Name)
			Else
				item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
			End If
	End Sub
		#End Region

	#Region "Shared 查询 Accessor"

		''' <summary>
		''' These indexes follow the order in which GetTableSchema adds columns: 0 is
		''' PK_LinhaMatricula and 10 is ObservacoesClassifDisciplina.
		''' </summary>
		Public Shared ReadOnly Property Pk_LinhaMatriculaColumn as TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_MatriculaColumn as TableSchema.TableColumn
			Get
				Return Schema.Columns(1)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_OfertaTurnoColumn as TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_SituacaoMatriculaColumn as TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property

		Public Shared ReadOnly Property DataSituacaoColumn as TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property

		Public Shared ReadOnly Property ClassificacaoFinalColumn as TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property

		Public Shared ReadOnly Property CreatedOnColumn as TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property

		Public Shared ReadOnly Property CreatedByColumn as TableSchema.TableColumn
			Get
				Return Schema.Columns(7)
			End Get
		End Property

		Public Shared ReadOnly Property ModifiedOnColumn as TableSchema.TableColumn
			Get
				Return Schema.Columns(8)
			End Get
		End Property

		Public Shared ReadOnly Property ModifiedByColumn as TableSchema.TableColumn
			Get
				Return Schema.Columns(9)
			End Get
		End Property

		Public Shared ReadOnly Property ObservacoesClassifDisciplinaColumn as TableSchema.TableColumn
			Get
				Return Schema.Columns(10)
			End Get
		End Property

	#End Region

	#Region "设置Primary key的值"
		Public Sub SetPKValues()

		End Sub
    #End Region

		#Region "Save/Update"

	''' <summary>
	''' Saves only this record, with no user name; child records returned by the collection
	''' functions above are not saved by it.
	''' </summary>
	Public Overloads Sub DeepSave()
			Me.Save()
	End Sub
#End Region
	End Class
End Namespace
