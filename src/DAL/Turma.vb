' Maps one row of the M_Turma table in the dbo schema to a SubSonic ActiveRecord object, with one
' typed property per column and a schema built in code. Every constructor first calls SetSQLProps,
' which builds the shared table schema once, registers it with the "SubSonicProvider" data service
' and stores it in BaseSchema. Only after that does the constructor apply defaults or load a row.
' The value properties read and write through GetColumnValue and SetColumnValue, keyed by the name
' strings in the nested Columns structure. The shared Insert and Update methods fill a fresh
' instance from arguments and save it under the current user's identity name. The positional
' column accessors depend on the order in which GetTableSchema adds columns.
Imports SubSonic
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL

	''' <summary>
	''' This is an ActiveRecord class which wraps the M_TURMA table.
	''' </summary>
	<Serializable()> _
	Partial Public Class Turma
		Inherits ActiveRecord(Of Turma)
		''' <summary>
		''' Creates an instance of the <see cref="Turma"/> class and initialises it with default values.
		''' </summary>
		''' <remarks>
		''' You can change the default initialisation behaviour by implementing a 
		''' partial method called "SetDefaults" in the <see cref="Turma"/> class. For example:
		''' <code>
		''' Partial Class Turma
		'''		Private Sub SetDefaults()
		'''			' Set various default values
		'''			Me.ColumnName = "Example Value"
		'''		End Sub
		''' End Class
		''' </code>
		''' 
		''' </remarks>
		Public Sub New()
		' The order matters: the schema must exist before defaults can be written into column
		' values, and MarkNew comes last so the record is flagged as new whatever SetDefaults
		' assigned.
		SetSQLProps()
		InitSetDefaults()
		MarkNew()
		End Sub

		''' <summary>
		''' Unlike the parameterless constructor, this overload never calls InitSetDefaults, so
		''' code-level defaults from SetDefaults are skipped in both branches. Passing False leaves
		''' the columns with no defaults applied at all.
		''' </summary>
		Public Sub New(ByVal useDatabaseDefaults As Boolean)
		SetSQLProps()
		' ForceDefaults runs only when the caller asks for database defaults. In GetTableSchema
		' only CreatedOn and ModifiedOn declare a DefaultSetting.
		If useDatabaseDefaults Then ForceDefaults()
		MarkNew()
		End Sub
		
		''' <summary>
		''' Gives every constructor except the Boolean overload a single place to invoke the
		''' SetDefaults hook described in the class remarks.
		''' </summary>
		Private Sub InitSetDefaults()
			SetDefaults()
		End Sub

		''' <summary>
		''' Creates an instance of the <see cref="Turma"/> class and loads its data from the database by primary key.
		''' </summary>
		Public Sub New(ByVal keyID As Object)
		' This overload does not call MarkNew. Whether the instance is treated as new or existing
		' is left to LoadByKey and the row it finds.
		SetSQLProps()
		InitSetDefaults()
		' The key is matched against the column flagged IsPrimaryKey in GetTableSchema, which is
		' PK_Turma. Defaults set just before are overwritten by any loaded values.
		LoadByKey(keyID)
		End Sub

		''' <summary>
		''' Creates an instance of the <see cref="Turma"/> class loading a single record from the database on a specific criteria.
		''' </summary>
		Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
		' columnName is a database column name, so it should be one of the strings in the Columns
		' structure, for example Columns.Fk_Ano, which holds "FK_Ano".
		SetSQLProps()
		InitSetDefaults()
		' Loads at most one record for the given column and value, as the summary states.
		' SetDefaults has already run, so any column the load does not fill keeps its default.
		LoadByParam(columnName, columnValue)
		End Sub

		''' <summary>
		''' This method is shared and is called by every constructor and by the Schema property.
		''' Repeat calls pass through the IsSchemaInitialized check in GetTableSchema, so the schema
		''' is built only once.
		''' </summary>
		Protected Shared Sub SetSQLProps()
			GetTableSchema()
		End Sub
		
		''' <summary>
		''' This is the identity key. It is read as a plain Integer because PK_Turma is declared not
		''' nullable and auto-increment. Insert never assigns it, while Update assigns it to choose
		''' which row gets written.
		''' </summary>
		<XmlAttribute("Pk_Turma")> _
		Public Property Pk_Turma As Integer
			Get
				Return GetColumnValue(Of Integer)(Columns.Pk_Turma)
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Pk_Turma, value)
			End Set
		End Property
		
		''' <summary>
		''' The getter folds a database null into 0, so a null FK_Ano and a stored 0 read the same.
		''' Use Fk_AnoHasValue to tell them apart. Serialized XML carries only this folded value, so
		''' a null comes back from XML as 0.
		''' </summary>
		<XmlAttribute("Fk_Ano")> _
		Public Property Fk_Ano As Integer
			Get
				' The column is read as Integer? here because FK_Ano is nullable in the schema.
				' Reading it as Integer would lose the null case.
				Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Ano)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				' Assigning through this setter always stores a non-null number. The only way to
				' write a database null is to set Fk_AnoHasValue to False.
				SetColumnValue(Columns.Fk_Ano, value)
			End Set
		End Property

		''' <summary>
		''' The XmlIgnore attribute keeps this flag out of XML. It reports whether FK_Ano currently
		''' holds a non-null value, whatever that value is.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_AnoHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Integer?)(Columns.Fk_Ano) Is Nothing
			End Get
			Set
				' The current value is read first because the setter's middle branch acts only
				' when the column is null.
				Dim col As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Ano)
				' The setter works as a truth table. False clears the column to null. True on a
				' null column writes 0. True on a non-null column changes nothing. For example,
				' with FK_Ano at 7, setting True keeps 7, while setting False makes Fk_Ano read 0
				' and Fk_AnoHasValue read False.
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.Fk_Ano, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.Fk_Ano, 0)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' This follows the same nullable-integer pattern as Fk_Ano. A null AnoLectivo reads as 0,
		''' and AnoLectivoHasValue tells that null apart from a stored 0. It is column 2 in the
		''' schema order.
		''' </summary>
		<XmlAttribute("AnoLectivo")> _
		Public Property AnoLectivo As Integer
			Get
				Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLectivo)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.AnoLectivo, value)
			End Set
		End Property

		''' <summary>
		''' The flag reads True when AnoLectivo is non-null. Setting it True on a null column writes
		''' 0, so afterwards AnoLectivo still reads 0 but the flag now reads True.
		''' </summary>
		<XmlIgnore()> _
		Public Property AnoLectivoHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Integer?)(Columns.AnoLectivo) Is Nothing
			End Get
			Set
				Dim col As Integer? = GetColumnValue(Of Integer?)(Columns.AnoLectivo)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.AnoLectivo, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.AnoLectivo, 0)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' The string is passed through unchanged, so a null column reads as Nothing rather than an
		''' empty string. The schema declares the column AnsiString with a MaxLength of 50.
		''' </summary>
		<XmlAttribute("Designacao")> _
		Public Property Designacao As String
			Get
				Return GetColumnValue(Of String)(Columns.Designacao)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.Designacao, value)
			End Set
		End Property
		
		''' <summary>
		''' A null NumeroOfertaCurso reads as 0. Its companion flag below follows the same three-way
		''' rule as Fk_AnoHasValue.
		''' </summary>
		<XmlAttribute("NumeroOfertaCurso")> _
		Public Property NumeroOfertaCurso As Integer
			Get
				Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.NumeroOfertaCurso)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.NumeroOfertaCurso, value)
			End Set
		End Property

		''' <summary>
		''' Setting this flag False is the only way to store a null in NumeroOfertaCurso, because
		''' the value setter takes a non-nullable Integer.
		''' </summary>
		<XmlIgnore()> _
		Public Property NumeroOfertaCursoHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Integer?)(Columns.NumeroOfertaCurso) Is Nothing
			End Get
			Set
				Dim col As Integer? = GetColumnValue(Of Integer?)(Columns.NumeroOfertaCurso)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.NumeroOfertaCurso, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.NumeroOfertaCurso, 0)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' This is a nullable integer column that reads as 0 when null. Insert and Update always
		''' pass an Integer for it, so neither can leave FK_ProfessorDirectorTurma null.
		''' </summary>
		<XmlAttribute("Fk_ProfessorDirectorTurma")> _
		Public Property Fk_ProfessorDirectorTurma As Integer
			Get
				Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDirectorTurma)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_ProfessorDirectorTurma, value)
			End Set
		End Property

		''' <summary>
		''' The flag reads True when FK_ProfessorDirectorTurma is non-null. Setting it True on a
		''' null column writes 0, and setting it False clears the column.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_ProfessorDirectorTurmaHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDirectorTurma) Is Nothing
			End Get
			Set
				Dim col As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDirectorTurma)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.Fk_ProfessorDirectorTurma, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.Fk_ProfessorDirectorTurma, 0)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' The getter folds null into 0. This is column 6 in the schema order, which
		''' Fk_ProfessorDirectorCursoColumn depends on.
		''' </summary>
		<XmlAttribute("Fk_ProfessorDirectorCurso")> _
		Public Property Fk_ProfessorDirectorCurso As Integer
			Get
				Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDirectorCurso)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_ProfessorDirectorCurso, value)
			End Set
		End Property

		''' <summary>
		''' This flag follows the same three-way rule as the other HasValue properties and applies
		''' it to FK_ProfessorDirectorCurso.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_ProfessorDirectorCursoHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDirectorCurso) Is Nothing
			End Get
			Set
				Dim col As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDirectorCurso)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.Fk_ProfessorDirectorCurso, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.Fk_ProfessorDirectorCurso, 0)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' The getter returns a fixed fallback date when the column is null, so callers always get
		''' a DateTime. Read CreatedOnHasValue to learn whether that date was actually stored.
		''' </summary>
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn As DateTime
			Get
				Dim result As DateTime
				' The column is read as DateTime? so that a null can be seen. DateTime is a value
				' type and cannot carry Nothing by itself.
				Dim col As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				If Not col.HasValue Then
					' This is the same date the HasValue setter writes below. The getter's output
					' therefore does not change when that setter fills a null column.
					result = New DateTime(1900, 1, 1)
				Else
					result = col.Value
				End If
				Return result
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.CreatedOn, value)
			End Set
		End Property

		''' <summary>
		''' The flag reads True when CreatedOn is non-null. The schema gives this column the
		''' DefaultSetting "(getdate())".
		''' </summary>
		<XmlIgnore()> _
		Public Property CreatedOnHasValue As Boolean
			Get
					Return Not GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing
			End Get
			Set
				Dim col As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' The string is passed through unchanged, so a null reads as Nothing. The column is
		''' declared AnsiString with a MaxLength of 50.
		''' </summary>
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy As String
			Get
				Return GetColumnValue(Of String)(Columns.CreatedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.CreatedBy, value)
			End Set
		End Property
		
		''' <summary>
		''' This mirrors CreatedOn. A null returns the fixed fallback date, and ModifiedOnHasValue
		''' is the only way to see the null.
		''' </summary>
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn As DateTime
			Get
				Dim result As DateTime
				Dim col As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				If Not col.HasValue Then
					result = New DateTime(1900, 1, 1)
				Else
					result = col.Value
				End If
				Return result
			End Get
			Set(ByVal value As DateTime)
				SetColumnValue(Columns.ModifiedOn, value)
			End Set
		End Property

		''' <summary>
		''' The flag reads True when ModifiedOn is non-null. Setting it True on a null column writes
		''' the getter's fallback date, and setting it False clears the column.
		''' </summary>
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue As Boolean
			Get
					Return Not GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing
			End Get
			Set
				Dim col As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' The string is passed through unchanged. The column is AnsiString with a MaxLength of 50,
		''' like CreatedBy.
		''' </summary>
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy As String
			Get
				Return GetColumnValue(Of String)(Columns.ModifiedBy)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.ModifiedBy, value)
			End Set
		End Property
		
		''' <summary>
		''' A null DTDiaSemanaAtende reads as 0. No range check is made on this value in either the
		''' getter or the setter.
		''' </summary>
		<XmlAttribute("DTDiaSemanaAtende")> _
		Public Property DTDiaSemanaAtende As Integer
			Get
				Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.DTDiaSemanaAtende)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.DTDiaSemanaAtende, value)
			End Set
		End Property

		''' <summary>
		''' This flag follows the same three-way rule, here for DTDiaSemanaAtende.
		''' </summary>
		<XmlIgnore()> _
		Public Property DTDiaSemanaAtendeHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Integer?)(Columns.DTDiaSemanaAtende) Is Nothing
			End Get
			Set
				Dim col As Integer? = GetColumnValue(Of Integer?)(Columns.DTDiaSemanaAtende)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.DTDiaSemanaAtende, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.DTDiaSemanaAtende, 0)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' A null FK_TempoLectivoDTTempoAtende reads as 0. This is column 12 in the schema order.
		''' </summary>
		<XmlAttribute("Fk_TempoLectivoDTTempoAtende")> _
		Public Property Fk_TempoLectivoDTTempoAtende As Integer
			Get
				Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TempoLectivoDTTempoAtende)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_TempoLectivoDTTempoAtende, value)
			End Set
		End Property

		''' <summary>
		''' Setting this flag False is the only way to store null in FK_TempoLectivoDTTempoAtende.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_TempoLectivoDTTempoAtendeHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Integer?)(Columns.Fk_TempoLectivoDTTempoAtende) Is Nothing
			End Get
			Set
				Dim col As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_TempoLectivoDTTempoAtende)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.Fk_TempoLectivoDTTempoAtende, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.Fk_TempoLectivoDTTempoAtende, 0)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' A null FK_EscolaAgrupamento reads as 0. As with every FK_ column here, the schema does
		''' not flag it as a foreign key.
		''' </summary>
		<XmlAttribute("Fk_EscolaAgrupamento")> _
		Public Property Fk_EscolaAgrupamento As Integer
			Get
				Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_EscolaAgrupamento)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_EscolaAgrupamento, value)
			End Set
		End Property

		''' <summary>
		''' The flag reads True when FK_EscolaAgrupamento is non-null. Setting it True on a null
		''' column writes 0.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_EscolaAgrupamentoHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Integer?)(Columns.Fk_EscolaAgrupamento) Is Nothing
			End Get
			Set
				Dim col As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_EscolaAgrupamento)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.Fk_EscolaAgrupamento, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.Fk_EscolaAgrupamento, 0)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' This is a nullable Boolean column whose getter folds null into False. A null and a
		''' stored False therefore read the same, and ExportarTurmaParaMISIHasValue is the only way
		''' to tell them apart.
		''' </summary>
		<XmlAttribute("ExportarTurmaParaMISI")> _
		Public Property ExportarTurmaParaMISI As Boolean
			Get
				' The column is read as Boolean? because the schema declares the column nullable
				' with DbType.Boolean.
				Dim result As Boolean? = GetColumnValue(Of Boolean?)(Columns.ExportarTurmaParaMISI)
				If Not result.HasValue Then
					Return False
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Boolean)
				SetColumnValue(Columns.ExportarTurmaParaMISI, value)
			End Set
		End Property

		''' <summary>
		''' Setting the flag True on a null column writes False, so ExportarTurmaParaMISI still
		''' reads False but the flag now reads True. Setting the flag False clears the column back
		''' to null.
		''' </summary>
		<XmlIgnore()> _
		Public Property ExportarTurmaParaMISIHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Boolean?)(Columns.ExportarTurmaParaMISI) Is Nothing
			End Get
			Set
				Dim col As Boolean? = GetColumnValue(Of Boolean?)(Columns.ExportarTurmaParaMISI)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.ExportarTurmaParaMISI, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.ExportarTurmaParaMISI, False)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' This follows the same nullable Boolean pattern as ExportarTurmaParaMISI, with null read
		''' as False. It is column 15 in the schema order.
		''' </summary>
		<XmlAttribute("ExportarFSE")> _
		Public Property ExportarFSE As Boolean
			Get
				Dim result As Boolean? = GetColumnValue(Of Boolean?)(Columns.ExportarFSE)
				If Not result.HasValue Then
					Return False
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Boolean)
				SetColumnValue(Columns.ExportarFSE, value)
			End Set
		End Property

		''' <summary>
		''' The flag reads True when ExportarFSE is non-null. Setting it True on a null column
		''' writes False, and setting it False clears the column.
		''' </summary>
		<XmlIgnore()> _
		Public Property ExportarFSEHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Boolean?)(Columns.ExportarFSE) Is Nothing
			End Get
			Set
				Dim col As Boolean? = GetColumnValue(Of Boolean?)(Columns.ExportarFSE)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.ExportarFSE, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.ExportarFSE, False)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' A null FK_ProfessorDirectorCurso_Deleted reads as 0. The class treats this column as an
		''' ordinary integer; it has no link to Fk_ProfessorDirectorCurso.
		''' </summary>
		<XmlAttribute("Fk_ProfessorDirectorCurso_Deleted")> _
		Public Property Fk_ProfessorDirectorCurso_Deleted As Integer
			Get
				Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDirectorCurso_Deleted)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_ProfessorDirectorCurso_Deleted, value)
			End Set
		End Property

		''' <summary>
		''' This flag follows the same three-way rule, here for FK_ProfessorDirectorCurso_Deleted.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_ProfessorDirectorCurso_DeletedHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDirectorCurso_Deleted) Is Nothing
			End Get
			Set
				Dim col As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDirectorCurso_Deleted)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.Fk_ProfessorDirectorCurso_Deleted, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.Fk_ProfessorDirectorCurso_Deleted, 0)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' A null value reads as 0. This is column 17 in the schema order, which
		''' Fk_ProfessorDirectorTurma_DeletedColumn depends on.
		''' </summary>
		<XmlAttribute("Fk_ProfessorDirectorTurma_Deleted")> _
		Public Property Fk_ProfessorDirectorTurma_Deleted As Integer
			Get
				Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDirectorTurma_Deleted)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_ProfessorDirectorTurma_Deleted, value)
			End Set
		End Property

		''' <summary>
		''' Setting this flag False is the only way to store null in
		''' FK_ProfessorDirectorTurma_Deleted.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_ProfessorDirectorTurma_DeletedHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDirectorTurma_Deleted) Is Nothing
			End Get
			Set
				Dim col As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorDirectorTurma_Deleted)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.Fk_ProfessorDirectorTurma_Deleted, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.Fk_ProfessorDirectorTurma_Deleted, 0)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' A null SubDT reads as 0. Its value is stored as given and is not checked against any
		''' other column.
		''' </summary>
		<XmlAttribute("SubDT")> _
		Public Property SubDT As Integer
			Get
				Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.SubDT)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.SubDT, value)
			End Set
		End Property

		''' <summary>
		''' The flag reads True when SubDT is non-null. Setting it True on a null column writes 0.
		''' </summary>
		<XmlIgnore()> _
		Public Property SubDTHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Integer?)(Columns.SubDT) Is Nothing
			End Get
			Set
				Dim col As Integer? = GetColumnValue(Of Integer?)(Columns.SubDT)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.SubDT, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.SubDT, 0)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		
		''' <summary>
		''' The string is passed through unchanged. The schema gives this column a MaxLength of
		''' Integer.MaxValue, the only string column here without a small fixed limit.
		''' </summary>
		<XmlAttribute("DadosExtra")> _
		Public Property DadosExtra As String
			Get
				Return GetColumnValue(Of String)(Columns.DadosExtra)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.DadosExtra, value)
			End Set
		End Property
		
		''' <summary>
		''' The string is passed through unchanged, so a null reads as Nothing. The column is
		''' AnsiString with a MaxLength of 250.
		''' </summary>
		<XmlAttribute("PortariaDoCurso")> _
		Public Property PortariaDoCurso As String
			Get
				Return GetColumnValue(Of String)(Columns.PortariaDoCurso)
			End Get
			Set(ByVal value As String)
				SetColumnValue(Columns.PortariaDoCurso, value)
			End Set
		End Property
		
		''' <summary>
		''' This is the last column, index 21 in the schema order. A null reads as 0.
		''' </summary>
		<XmlAttribute("Fk_ProfessorSecretario")> _
		Public Property Fk_ProfessorSecretario As Integer
			Get
				Dim result As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorSecretario)
				If Not result.HasValue Then
					Return 0
				Else
					Return result.Value
				End If
			End Get
			Set(ByVal value As Integer)
				SetColumnValue(Columns.Fk_ProfessorSecretario, value)
			End Set
		End Property

		''' <summary>
		''' The flag reads True when FK_ProfessorSecretario is non-null. Setting it True on a null
		''' column writes 0, and setting it False clears the column.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_ProfessorSecretarioHasValue As Boolean
			Get
					Return Not GetColumnValue(Of Integer?)(Columns.Fk_ProfessorSecretario) Is Nothing
			End Get
			Set
				Dim col As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_ProfessorSecretario)
				If (Not value) Then
					' The caller wants this property reset to null.
					SetColumnValue(Columns.Fk_ProfessorSecretario, Nothing)
				ElseIf value And (col Is Nothing) Then
					' The caller wants this property set to default (empty) value iif it is currently null.
					SetColumnValue(Columns.Fk_ProfessorSecretario, 0)
				Else 
					' We should not change the value. It has to be left as it is.
				End If
			End Set
		End Property
		

		#Region "ActiveRecord support methods"

		''' <summary>
		''' Creates and saves a new row in one call. It takes one argument for each of the 21
		''' non-key columns, in schema order. Pk_Turma is not a parameter because PK_Turma is
		''' auto-increment.
		''' </summary>
		Public Overloads Shared Sub Insert(varFk_Ano As Integer,varAnoLectivo As Integer,varDesignacao As String,varNumeroOfertaCurso As Integer,varFk_ProfessorDirectorTurma As Integer,varFk_ProfessorDirectorCurso As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDTDiaSemanaAtende As Integer,varFk_TempoLectivoDTTempoAtende As Integer,varFk_EscolaAgrupamento As Integer,varExportarTurmaParaMISI As Boolean,varExportarFSE As Boolean,varFk_ProfessorDirectorCurso_Deleted As Integer,varFk_ProfessorDirectorTurma_Deleted As Integer,varSubDT As Integer,varDadosExtra As String,varPortariaDoCurso As String,varFk_ProfessorSecretario As Integer)
		' The parameterless constructor runs SetDefaults and MarkNew, so the instance is flagged
		' as new before any values are assigned.
		Dim item As New Turma()
		
		' Each assignment below overwrites whatever SetDefaults put in that column. Because the
		' value setters take non-nullable types, every integer, Boolean and DateTime column ends
		' up non-null. Only the string columns can be left null, by passing Nothing.
		item.Fk_Ano = varFk_Ano
		
		item.AnoLectivo = varAnoLectivo
		
		item.Designacao = varDesignacao
		
		item.NumeroOfertaCurso = varNumeroOfertaCurso
		
		item.Fk_ProfessorDirectorTurma = varFk_ProfessorDirectorTurma
		
		item.Fk_ProfessorDirectorCurso = varFk_ProfessorDirectorCurso
		
		' The CreatedOn and ModifiedOn values passed in are stored as given, so the "(getdate())"
		' DefaultSetting in the schema is not what supplies them on this path.
		item.CreatedOn = varCreatedOn
		
		item.CreatedBy = varCreatedBy
		
		item.ModifiedOn = varModifiedOn
		
		item.ModifiedBy = varModifiedBy
		
		item.DTDiaSemanaAtende = varDTDiaSemanaAtende
		
		item.Fk_TempoLectivoDTTempoAtende = varFk_TempoLectivoDTTempoAtende
		
		item.Fk_EscolaAgrupamento = varFk_EscolaAgrupamento
		
		item.ExportarTurmaParaMISI = varExportarTurmaParaMISI
		
		item.ExportarFSE = varExportarFSE
		
		item.Fk_ProfessorDirectorCurso_Deleted = varFk_ProfessorDirectorCurso_Deleted
		
		item.Fk_ProfessorDirectorTurma_Deleted = varFk_ProfessorDirectorTurma_Deleted
		
		item.SubDT = varSubDT
		
		item.DadosExtra = varDadosExtra
		
		item.PortariaDoCurso = varPortariaDoCurso
		
		item.Fk_ProfessorSecretario = varFk_ProfessorSecretario
		
	    ' The user name passed to Save comes from the web request when one exists. This lets the
	    ' same method work inside and outside ASP.NET.
	    If HttpContext.Current IsNot Nothing Then
		item.Save(HttpContext.Current.User.Identity.Name)
        Else
            ' Outside a web request, the name is taken from the thread's current principal
            ' instead.
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
	    End If
		End Sub
	
		''' <summary>
		''' Writes all columns of an existing row, identified by varPk_Turma, without first loading
		''' that row. Every non-key column is replaced by the arguments, so a caller that wants to
		''' keep a stored value must pass that value back in.
		''' </summary>
		Public Overloads Shared Sub Update(varPk_Turma As Integer,varFk_Ano As Integer,varAnoLectivo As Integer,varDesignacao As String,varNumeroOfertaCurso As Integer,varFk_ProfessorDirectorTurma As Integer,varFk_ProfessorDirectorCurso As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDTDiaSemanaAtende As Integer,varFk_TempoLectivoDTTempoAtende As Integer,varFk_EscolaAgrupamento As Integer,varExportarTurmaParaMISI As Boolean,varExportarFSE As Boolean,varFk_ProfessorDirectorCurso_Deleted As Integer,varFk_ProfessorDirectorTurma_Deleted As Integer,varSubDT As Integer,varDadosExtra As String,varPortariaDoCurso As String,varFk_ProfessorSecretario As Integer)
		' A fresh instance is used instead of loading by key, so no database read happens before
		' the write.
		Dim item As New Turma()
		
		    ' Setting the key picks the row that Save writes. The key column is the only one
		    ' flagged IsPrimaryKey in GetTableSchema.
		    item.Pk_Turma = varPk_Turma
		
		item.Fk_Ano = varFk_Ano
		
		item.AnoLectivo = varAnoLectivo
		
		item.Designacao = varDesignacao
		
		item.NumeroOfertaCurso = varNumeroOfertaCurso
		
		item.Fk_ProfessorDirectorTurma = varFk_ProfessorDirectorTurma
		
		item.Fk_ProfessorDirectorCurso = varFk_ProfessorDirectorCurso
		
		' CreatedOn and CreatedBy are overwritten as well. To keep the original creation details,
		' the caller has to pass them in.
		item.CreatedOn = varCreatedOn
		
		item.CreatedBy = varCreatedBy
		
		item.ModifiedOn = varModifiedOn
		
		item.ModifiedBy = varModifiedBy
		
		item.DTDiaSemanaAtende = varDTDiaSemanaAtende
		
		item.Fk_TempoLectivoDTTempoAtende = varFk_TempoLectivoDTTempoAtende
		
		item.Fk_EscolaAgrupamento = varFk_EscolaAgrupamento
		
		item.ExportarTurmaParaMISI = varExportarTurmaParaMISI
		
		item.ExportarFSE = varExportarFSE
		
		item.Fk_ProfessorDirectorCurso_Deleted = varFk_ProfessorDirectorCurso_Deleted
		
		item.Fk_ProfessorDirectorTurma_Deleted = varFk_ProfessorDirectorTurma_Deleted
		
		item.SubDT = varSubDT
		
		item.DadosExtra = varDadosExtra
		
		item.PortariaDoCurso = varPortariaDoCurso
		
		item.Fk_ProfessorSecretario = varFk_ProfessorSecretario
		
	        ' This must come after the constructor, which called MarkNew. Without it, Save would
	        ' treat the instance as a new record rather than an existing one.
	        item.IsNew = False
	    If HttpContext.Current IsNot Nothing Then
		' The user name is chosen the same way as in Insert: the HTTP context user when a request
		' exists, otherwise the thread principal.
		item.Save(HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
	    End If
		End Sub
	
	
		''' <summary>
		''' Returns an OfertaCurricularCollection collection from the OfertaCurricular table.
		''' </summary>
		Public Function OfertaCurricularRecords() As OfertaCurricularCollection
		' Runs a new query on each call, filtering OfertaCurricular on its Fk_Turma column against
		' this record's Pk_Turma. Results are not cached, and later changes to the key show up on
		' the next call.
		Return New OfertaCurricularCollection().Where(OfertaCurricular.Columns.Fk_Turma, Pk_Turma).Load()
		End Function

		Public Sub SetPKValues()
		End Sub

		''' <summary>
		''' Calls the base Save with no user name, unlike Insert and Update, which pass the current
		''' identity name.
		''' </summary>
		Public Sub DeepSave()
			MyBase.Save()
		End Sub

		#End Region
		
		#Region "Schema Accessor"
		
		''' <summary>
		''' Builds its Query from the Schema property rather than BaseSchema directly, so the schema
		''' is built first if it does not exist yet.
		''' </summary>
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
		
		''' <summary>
		''' The schema is built lazily. Shared callers such as CreateQuery and the column accessors
		''' can use it before any instance has been constructed.
		''' </summary>
		Public Overloads Shared ReadOnly Property Schema() As TableSchema.Table
			Get
				' When BaseSchema is still Nothing, SetSQLProps builds it and stores it, and the
				' getter then returns the stored object.
				If BaseSchema Is Nothing Then
					SetSQLProps
				End If
				Return BaseSchema
			End Get
		End Property

		''' <summary>
		''' Every column accessor returns the column at a fixed position in Schema.Columns.
		''' Positions follow the order of the Add calls in GetTableSchema, so reordering, inserting
		''' or removing an Add call shifts what each accessor returns. For example, index 0 is
		''' PK_Turma only because it is added first.
		''' </summary>
		Public Shared ReadOnly Property Pk_TurmaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(0)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_AnoColumn() As TableSchema.TableColumn
			Get
				' Index 1 matches the second Add call in GetTableSchema, which is FK_Ano.
				Return Schema.Columns(1)
			End Get
		End Property

		Public Shared ReadOnly Property AnoLectivoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(2)
			End Get
		End Property

		Public Shared ReadOnly Property DesignacaoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(3)
			End Get
		End Property

		Public Shared ReadOnly Property NumeroOfertaCursoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(4)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_ProfessorDirectorTurmaColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(5)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_ProfessorDirectorCursoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(6)
			End Get
		End Property

		Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
			Get
				' Index 7 is CreatedOn, the eighth column added, after the key and six other
				' columns.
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

		Public Shared ReadOnly Property DTDiaSemanaAtendeColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(11)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_TempoLectivoDTTempoAtendeColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(12)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_EscolaAgrupamentoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(13)
			End Get
		End Property

		Public Shared ReadOnly Property ExportarTurmaParaMISIColumn() As TableSchema.TableColumn
			Get
				' Index 14 is ExportarTurmaParaMISI, the first of the two Boolean columns added.
				Return Schema.Columns(14)
			End Get
		End Property

		Public Shared ReadOnly Property ExportarFSEColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(15)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_ProfessorDirectorCurso_DeletedColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(16)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_ProfessorDirectorTurma_DeletedColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(17)
			End Get
		End Property

		Public Shared ReadOnly Property SubDTColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(18)
			End Get
		End Property

		Public Shared ReadOnly Property DadosExtraColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(19)
			End Get
		End Property

		Public Shared ReadOnly Property PortariaDoCursoColumn() As TableSchema.TableColumn
			Get
				Return Schema.Columns(20)
			End Get
		End Property

		Public Shared ReadOnly Property Fk_ProfessorSecretarioColumn() As TableSchema.TableColumn
			Get
				' Index 21 is FK_ProfessorSecretario, the last Add call. Schema.Columns therefore
				' holds 22 columns, indices 0 to 21.
				Return Schema.Columns(21)
			End Get
		End Property
		
		''' <summary>
		''' Builds the table description column by column and publishes it. The IsSchemaInitialized
		''' check means the construction runs only until the schema is in place, and later calls
		''' from constructors or the Schema property return at once.
		''' </summary>
		Private Shared Sub GetTableSchema()
		    If Not IsSchemaInitialized Then
		        'Schema declaration
		        Dim schema As TableSchema.Table = New TableSchema.Table("M_Turma", TableType.Table, DataService.GetInstance("SubSonicProvider"))
		        schema.Columns = New TableSchema.TableColumnCollection()
		        ' The schema name is combined with the table name "M_Turma" to identify the
		        ' database object.
		        schema.SchemaName = "dbo"
				' columns

		        Dim colvarPk_Turma As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarPk_Turma.ColumnName = "PK_Turma"
		        colvarPk_Turma.DataType = DbType.Int32
		        colvarPk_Turma.MaxLength = 0
		        ' PK_Turma is the only column with AutoIncrement and IsPrimaryKey set. This is why
		        ' Insert omits it and Update needs it.
		        colvarPk_Turma.AutoIncrement = True
		        colvarPk_Turma.IsNullable = False
		        colvarPk_Turma.IsPrimaryKey = True
		        colvarPk_Turma.IsForeignKey = False
		        colvarPk_Turma.IsReadOnly = False
		        schema.Columns.Add(colvarPk_Turma)

		        Dim colvarFk_Ano As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarFk_Ano.ColumnName = "FK_Ano"
		        colvarFk_Ano.DataType = DbType.Int32
		        colvarFk_Ano.MaxLength = 0
		        colvarFk_Ano.AutoIncrement = False
		        ' Every column after the key is declared nullable. This is why each non-string
		        ' property reads its column through a nullable type and has a HasValue companion.
		        colvarFk_Ano.IsNullable = True
		        colvarFk_Ano.IsPrimaryKey = False
		        colvarFk_Ano.IsForeignKey = False
		        colvarFk_Ano.IsReadOnly = False
		        schema.Columns.Add(colvarFk_Ano)

		        Dim colvarAnoLectivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarAnoLectivo.ColumnName = "AnoLectivo"
		        colvarAnoLectivo.DataType = DbType.Int32
		        colvarAnoLectivo.MaxLength = 0
		        colvarAnoLectivo.AutoIncrement = False
		        colvarAnoLectivo.IsNullable = True
		        colvarAnoLectivo.IsPrimaryKey = False
		        colvarAnoLectivo.IsForeignKey = False
		        colvarAnoLectivo.IsReadOnly = False
		        schema.Columns.Add(colvarAnoLectivo)

		        Dim colvarDesignacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarDesignacao.ColumnName = "Designacao"
		        ' MaxLength is 0 for the numeric, Boolean and date columns, and set only for the
		        ' AnsiString columns: 50 for Designacao, CreatedBy and ModifiedBy, 250 for
		        ' PortariaDoCurso, and Integer.MaxValue for DadosExtra.
		        colvarDesignacao.DataType = DbType.AnsiString
		        colvarDesignacao.MaxLength = 50
		        colvarDesignacao.AutoIncrement = False
		        colvarDesignacao.IsNullable = True
		        colvarDesignacao.IsPrimaryKey = False
		        colvarDesignacao.IsForeignKey = False
		        colvarDesignacao.IsReadOnly = False
		        schema.Columns.Add(colvarDesignacao)

		        Dim colvarNumeroOfertaCurso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarNumeroOfertaCurso.ColumnName = "NumeroOfertaCurso"
		        colvarNumeroOfertaCurso.DataType = DbType.Int32
		        colvarNumeroOfertaCurso.MaxLength = 0
		        colvarNumeroOfertaCurso.AutoIncrement = False
		        colvarNumeroOfertaCurso.IsNullable = True
		        colvarNumeroOfertaCurso.IsPrimaryKey = False
		        colvarNumeroOfertaCurso.IsForeignKey = False
		        colvarNumeroOfertaCurso.IsReadOnly = False
		        schema.Columns.Add(colvarNumeroOfertaCurso)

		        Dim colvarFk_ProfessorDirectorTurma As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarFk_ProfessorDirectorTurma.ColumnName = "FK_ProfessorDirectorTurma"
		        colvarFk_ProfessorDirectorTurma.DataType = DbType.Int32
		        colvarFk_ProfessorDirectorTurma.MaxLength = 0
		        colvarFk_ProfessorDirectorTurma.AutoIncrement = False
		        colvarFk_ProfessorDirectorTurma.IsNullable = True
		        colvarFk_ProfessorDirectorTurma.IsPrimaryKey = False
		        colvarFk_ProfessorDirectorTurma.IsForeignKey = False
		        colvarFk_ProfessorDirectorTurma.IsReadOnly = False
		        schema.Columns.Add(colvarFk_ProfessorDirectorTurma)

		        Dim colvarFk_ProfessorDirectorCurso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarFk_ProfessorDirectorCurso.ColumnName = "FK_ProfessorDirectorCurso"
		        colvarFk_ProfessorDirectorCurso.DataType = DbType.Int32
		        colvarFk_ProfessorDirectorCurso.MaxLength = 0
		        colvarFk_ProfessorDirectorCurso.AutoIncrement = False
		        colvarFk_ProfessorDirectorCurso.IsNullable = True
		        colvarFk_ProfessorDirectorCurso.IsPrimaryKey = False
		        colvarFk_ProfessorDirectorCurso.IsForeignKey = False
		        colvarFk_ProfessorDirectorCurso.IsReadOnly = False
		        schema.Columns.Add(colvarFk_ProfessorDirectorCurso)

		        Dim colvarCreatedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarCreatedOn.ColumnName = "CreatedOn"
		        colvarCreatedOn.DataType = DbType.DateTime
		        colvarCreatedOn.MaxLength = 0
		        colvarCreatedOn.AutoIncrement = False
		        colvarCreatedOn.IsNullable = True
		        colvarCreatedOn.IsPrimaryKey = False
		        colvarCreatedOn.IsForeignKey = False
		        colvarCreatedOn.IsReadOnly = False
		            ' CreatedOn and ModifiedOn are the only columns given a DefaultSetting. It is
		            ' kept as a SQL expression string, not a .NET value.
		            colvarCreatedOn.DefaultSetting = "(getdate())"
		        schema.Columns.Add(colvarCreatedOn)

		        Dim colvarCreatedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarCreatedBy.ColumnName = "CreatedBy"
		        colvarCreatedBy.DataType = DbType.AnsiString
		        colvarCreatedBy.MaxLength = 50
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
		            ' This is the same SQL default expression as for CreatedOn.
		            colvarModifiedOn.DefaultSetting = "(getdate())"
		        schema.Columns.Add(colvarModifiedOn)

		        Dim colvarModifiedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarModifiedBy.ColumnName = "ModifiedBy"
		        colvarModifiedBy.DataType = DbType.AnsiString
		        colvarModifiedBy.MaxLength = 50
		        colvarModifiedBy.AutoIncrement = False
		        colvarModifiedBy.IsNullable = True
		        colvarModifiedBy.IsPrimaryKey = False
		        colvarModifiedBy.IsForeignKey = False
		        colvarModifiedBy.IsReadOnly = False
		        schema.Columns.Add(colvarModifiedBy)

		        Dim colvarDTDiaSemanaAtende As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarDTDiaSemanaAtende.ColumnName = "DTDiaSemanaAtende"
		        colvarDTDiaSemanaAtende.DataType = DbType.Int32
		        colvarDTDiaSemanaAtende.MaxLength = 0
		        colvarDTDiaSemanaAtende.AutoIncrement = False
		        colvarDTDiaSemanaAtende.IsNullable = True
		        colvarDTDiaSemanaAtende.IsPrimaryKey = False
		        colvarDTDiaSemanaAtende.IsForeignKey = False
		        colvarDTDiaSemanaAtende.IsReadOnly = False
		        schema.Columns.Add(colvarDTDiaSemanaAtende)

		        Dim colvarFk_TempoLectivoDTTempoAtende As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarFk_TempoLectivoDTTempoAtende.ColumnName = "FK_TempoLectivoDTTempoAtende"
		        colvarFk_TempoLectivoDTTempoAtende.DataType = DbType.Int32
		        colvarFk_TempoLectivoDTTempoAtende.MaxLength = 0
		        colvarFk_TempoLectivoDTTempoAtende.AutoIncrement = False
		        colvarFk_TempoLectivoDTTempoAtende.IsNullable = True
		        colvarFk_TempoLectivoDTTempoAtende.IsPrimaryKey = False
		        colvarFk_TempoLectivoDTTempoAtende.IsForeignKey = False
		        colvarFk_TempoLectivoDTTempoAtende.IsReadOnly = False
		        schema.Columns.Add(colvarFk_TempoLectivoDTTempoAtende)

		        Dim colvarFk_EscolaAgrupamento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarFk_EscolaAgrupamento.ColumnName = "FK_EscolaAgrupamento"
		        colvarFk_EscolaAgrupamento.DataType = DbType.Int32
		        colvarFk_EscolaAgrupamento.MaxLength = 0
		        colvarFk_EscolaAgrupamento.AutoIncrement = False
		        colvarFk_EscolaAgrupamento.IsNullable = True
		        colvarFk_EscolaAgrupamento.IsPrimaryKey = False
		        colvarFk_EscolaAgrupamento.IsForeignKey = False
		        colvarFk_EscolaAgrupamento.IsReadOnly = False
		        schema.Columns.Add(colvarFk_EscolaAgrupamento)

		        Dim colvarExportarTurmaParaMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarExportarTurmaParaMISI.ColumnName = "ExportarTurmaParaMISI"
		        ' This is one of two Boolean columns. The matching properties fold a null into
		        ' False.
		        colvarExportarTurmaParaMISI.DataType = DbType.Boolean
		        colvarExportarTurmaParaMISI.MaxLength = 0
		        colvarExportarTurmaParaMISI.AutoIncrement = False
		        colvarExportarTurmaParaMISI.IsNullable = True
		        colvarExportarTurmaParaMISI.IsPrimaryKey = False
		        colvarExportarTurmaParaMISI.IsForeignKey = False
		        colvarExportarTurmaParaMISI.IsReadOnly = False
		        schema.Columns.Add(colvarExportarTurmaParaMISI)

		        Dim colvarExportarFSE As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarExportarFSE.ColumnName = "ExportarFSE"
		        colvarExportarFSE.DataType = DbType.Boolean
		        colvarExportarFSE.MaxLength = 0
		        colvarExportarFSE.AutoIncrement = False
		        colvarExportarFSE.IsNullable = True
		        colvarExportarFSE.IsPrimaryKey = False
		        colvarExportarFSE.IsForeignKey = False
		        colvarExportarFSE.IsReadOnly = False
		        schema.Columns.Add(colvarExportarFSE)

		        Dim colvarFk_ProfessorDirectorCurso_Deleted As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarFk_ProfessorDirectorCurso_Deleted.ColumnName = "FK_ProfessorDirectorCurso_Deleted"
		        colvarFk_ProfessorDirectorCurso_Deleted.DataType = DbType.Int32
		        colvarFk_ProfessorDirectorCurso_Deleted.MaxLength = 0
		        colvarFk_ProfessorDirectorCurso_Deleted.AutoIncrement = False
		        colvarFk_ProfessorDirectorCurso_Deleted.IsNullable = True
		        colvarFk_ProfessorDirectorCurso_Deleted.IsPrimaryKey = False
		        colvarFk_ProfessorDirectorCurso_Deleted.IsForeignKey = False
		        colvarFk_ProfessorDirectorCurso_Deleted.IsReadOnly = False
		        schema.Columns.Add(colvarFk_ProfessorDirectorCurso_Deleted)

		        Dim colvarFk_ProfessorDirectorTurma_Deleted As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarFk_ProfessorDirectorTurma_Deleted.ColumnName = "FK_ProfessorDirectorTurma_Deleted"
		        colvarFk_ProfessorDirectorTurma_Deleted.DataType = DbType.Int32
		        colvarFk_ProfessorDirectorTurma_Deleted.MaxLength = 0
		        colvarFk_ProfessorDirectorTurma_Deleted.AutoIncrement = False
		        colvarFk_ProfessorDirectorTurma_Deleted.IsNullable = True
		        colvarFk_ProfessorDirectorTurma_Deleted.IsPrimaryKey = False
		        colvarFk_ProfessorDirectorTurma_Deleted.IsForeignKey = False
		        colvarFk_ProfessorDirectorTurma_Deleted.IsReadOnly = False
		        schema.Columns.Add(colvarFk_ProfessorDirectorTurma_Deleted)

		        Dim colvarSubDT As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarSubDT.ColumnName = "SubDT"
		        colvarSubDT.DataType = DbType.Int32
		        colvarSubDT.MaxLength = 0
		        colvarSubDT.AutoIncrement = False
		        colvarSubDT.IsNullable = True
		        colvarSubDT.IsPrimaryKey = False
		        colvarSubDT.IsForeignKey = False
		        colvarSubDT.IsReadOnly = False
		        schema.Columns.Add(colvarSubDT)

		        Dim colvarDadosExtra As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarDadosExtra.ColumnName = "DadosExtra"
		        colvarDadosExtra.DataType = DbType.AnsiString
		        ' Integer.MaxValue marks this column as having no practical length limit in the
		        ' schema, unlike the 50 and 250 limits on the other strings.
		        colvarDadosExtra.MaxLength = Integer.MaxValue
		        colvarDadosExtra.AutoIncrement = False
		        colvarDadosExtra.IsNullable = True
		        colvarDadosExtra.IsPrimaryKey = False
		        colvarDadosExtra.IsForeignKey = False
		        colvarDadosExtra.IsReadOnly = False
		        schema.Columns.Add(colvarDadosExtra)

		        Dim colvarPortariaDoCurso As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarPortariaDoCurso.ColumnName = "PortariaDoCurso"
		        colvarPortariaDoCurso.DataType = DbType.AnsiString
		        ' PortariaDoCurso has the largest fixed length of the string columns here, at 250.
		        colvarPortariaDoCurso.MaxLength = 250
		        colvarPortariaDoCurso.AutoIncrement = False
		        colvarPortariaDoCurso.IsNullable = True
		        colvarPortariaDoCurso.IsPrimaryKey = False
		        colvarPortariaDoCurso.IsForeignKey = False
		        colvarPortariaDoCurso.IsReadOnly = False
		        schema.Columns.Add(colvarPortariaDoCurso)

		        Dim colvarFk_ProfessorSecretario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
		        colvarFk_ProfessorSecretario.ColumnName = "FK_ProfessorSecretario"
		        colvarFk_ProfessorSecretario.DataType = DbType.Int32
		        colvarFk_ProfessorSecretario.MaxLength = 0
		        colvarFk_ProfessorSecretario.AutoIncrement = False
		        colvarFk_ProfessorSecretario.IsNullable = True
		        colvarFk_ProfessorSecretario.IsPrimaryKey = False
		        colvarFk_ProfessorSecretario.IsForeignKey = False
		        colvarFk_ProfessorSecretario.IsReadOnly = False
		        schema.Columns.Add(colvarFk_ProfessorSecretario)

                ' The built schema is stored in BaseSchema, which the Schema property and the
                ' positional accessors read. It is then registered with the provider under
                ' "M_Turma" so it can be found by table name.
                BaseSchema = schema
				'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_Turma", schema)
            End If
		End Sub
		
		#End Region
    	
		#Region "Columns Struct"
		''' <summary>
		''' Holds the database column names used as keys by every property's GetColumnValue and
		''' SetColumnValue call. Each string must equal the ColumnName set in GetTableSchema, or the
		''' property will refer to a column the schema does not define.
		''' </summary>
		Public Structure Columns
		
			Dim x As Integer
			
			 ''' <summary>
			 ''' These are shared fields, not constants, so the names are read at run time, for
			 ''' example Columns.Fk_Ano gives "FK_Ano". The property names use the casing Fk_ and
			 ''' Pk_, but the strings keep the database casing FK_ and PK_.
			 ''' </summary>
			 Public Shared Pk_Turma As String = "PK_Turma"
			 Public Shared Fk_Ano As String = "FK_Ano"
			 Public Shared AnoLectivo As String = "AnoLectivo"
			 Public Shared Designacao As String = "Designacao"
			 Public Shared NumeroOfertaCurso As String = "NumeroOfertaCurso"
			 Public Shared Fk_ProfessorDirectorTurma As String = "FK_ProfessorDirectorTurma"
			 Public Shared Fk_ProfessorDirectorCurso As String = "FK_ProfessorDirectorCurso"
			 Public Shared CreatedOn As String = "CreatedOn"
			 Public Shared CreatedBy As String = "CreatedBy"
			 Public Shared ModifiedOn As String = "ModifiedOn"
			 Public Shared ModifiedBy As String = "ModifiedBy"
			 Public Shared DTDiaSemanaAtende As String = "DTDiaSemanaAtende"
			 Public Shared Fk_TempoLectivoDTTempoAtende As String = "FK_TempoLectivoDTTempoAtende"
			 Public Shared Fk_EscolaAgrupamento As String = "FK_EscolaAgrupamento"
			 Public Shared ExportarTurmaParaMISI As String = "ExportarTurmaParaMISI"
			 Public Shared ExportarFSE As String = "ExportarFSE"
			 Public Shared Fk_ProfessorDirectorCurso_Deleted As String = "FK_ProfessorDirectorCurso_Deleted"
			 Public Shared Fk_ProfessorDirectorTurma_Deleted As String = "FK_ProfessorDirectorTurma_Deleted"
			 Public Shared SubDT As String = "SubDT"
			 Public Shared DadosExtra As String = "DadosExtra"
			 Public Shared PortariaDoCurso As String = "PortariaDoCurso"
			 Public Shared Fk_ProfessorSecretario As String = "FK_ProfessorSecretario"
			
		End Structure
		#End Region
		
		
	End Class
	
End Namespace
