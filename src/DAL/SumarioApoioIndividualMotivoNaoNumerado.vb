' Maps one database table to a record type and a list type built on SubSonic's ActiveRecord and
' ActiveList bases. GetTableSchema builds the table description once, stores it in BaseSchema and
' registers it with the "SubSonicProvider" provider. The constructors, Schema, CreateQuery and the
' typed column properties all go through that one description, and Schema builds it on first use
' if nothing else has. The record's properties read and write values by column name, and the
' nullable integer and date columns are exposed as plain values with companion HasValue flags. The
' shared Insert and Update methods fill a record from their arguments and save it under the
' current user's name, while the list type adds an in-memory Filter.
Option Strict On
Option Explicit On

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web
Imports System.Xml.Serialization

Namespace DAL

    ''' <summary>
    ''' Strongly-typed collection for the SumarioApoioIndividualMotivoNaoNumerado class.
    ''' </summary>
    <Serializable()> _
    Public Class SumarioApoioIndividualMotivoNaoNumeradoCollection
    	Inherits ActiveList(Of SumarioApoioIndividualMotivoNaoNumerado, SumarioApoioIndividualMotivoNaoNumeradoCollection)



#Region "Filter Method"
        ''' <summary>
        ''' Walks the list from the last index down, so removing an item never shifts an index that
        ''' is still to be visited. Each item is tested against the conditions in wheres and is
        ''' removed at the first Equals condition it fails. The same list is changed in place and
        ''' returned. Example: items with Fk_Motivo 3, 5 and 3 and the condition Fk_Motivo Equals 3
        ''' leave the two items holding 3.
        ''' </summary>
        Public Function Filter() As SumarioApoioIndividualMotivoNaoNumeradoCollection
            For i As Integer = Me.Count - 1 To 0 Step -1
                Dim item As SumarioApoioIndividualMotivoNaoNumerado = Me(i)
                For Each test As SubSonic.Where In wheres

                    Dim remove As Boolean = False
                    ' ColumnName is looked up as a public property name on the record, ignoring
                    ' case.
                    Dim pi As Reflection.PropertyInfo = item.GetType().GetProperty(test.ColumnName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    ' A condition naming no public property, or a property without a getter, is
                    ' skipped and cannot remove the item.
                    If pi Is Nothing OrElse Not pi.CanRead Then Continue For
                    Dim val As Object = pi.GetValue(item, Nothing)
                    Select Case test.Comparison
                    Case Comparison.Equals
                        ' Object.Equals on boxed values also compares their types, so the
                        ' parameter must have the property's type. An Integer 3 tested against a
                        ' Long 3 counts as different and removes the item.
                        If Not Object.Equals(val, test.ParameterValue) Then
                            remove = True
                        End If
Exit Select
                    ' Any comparison other than Equals leaves remove False, so the item is kept.
                    Case Else
                        'other compare classes not implemented
                        Exit Select
                    End Select
                    If remove Then
                        Me.Remove(item)
                        ' Exit For leaves only the loop over conditions, so a removed item is not
                        ' tested again, and the outer loop moves on to the previous index.
                        Exit For
                    End If

                Next
            Next
            Return Me
        End Function
#End Region


    End Class


    ''' <summary>
    ''' This is an ActiveRecord class which wraps the A_SumarioApoioIndividualMotivoNaoNumerado table.
    ''' </summary>
    <Serializable()> _
    Public Class SumarioApoioIndividualMotivoNaoNumerado
        Inherits ActiveRecord(Of SumarioApoioIndividualMotivoNaoNumerado)
        #Region "Constructors"


        ''' <summary>
        ''' Builds the schema before anything reads columns, then applies SetDefaults and marks the
        ''' record as new. Update relies on this state and clears IsNew afterwards.
        ''' </summary>
        Public Sub New()
            SetSQLProps()
            InitSetDefaults()
            MarkNew()
        End Sub

        ''' <summary>
        ''' A True argument applies ForceDefaults instead of SetDefaults. A False argument applies
        ''' no defaults at all.
        ''' </summary>
        Public Sub New(useDatabaseDefaults As Boolean)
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
        ''' Loads an existing row by its key value after defaults are set. The schema must already
        ''' exist when LoadByKey runs, which is why SetSQLProps comes first.
        ''' </summary>
        Public Sub New(keyID As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByKey(keyID)
        End Sub

        ''' <summary>
        ''' Loads the first matching row through LoadByParam, which takes a column name such as one
        ''' of the Columns strings and the value to match.
        ''' </summary>
        Public Sub New(columnName As String, columnValue As Object)
            SetSQLProps()
            InitSetDefaults()
            LoadByParam(columnName, columnValue)
        End Sub
        #End Region




        ''' <summary>
        ''' Forwards to GetTableSchema, which returns at once after the first build, so calling it
        ''' from every constructor costs little after the first time.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            GetTableSchema()
        End Sub

        #Region "Schema Accessor"

        ''' <summary>
        ''' Builds the schema on first access when BaseSchema is still Nothing. Shared members such
        ''' as CreateQuery and the typed column properties therefore work even before any record has
        ''' been created.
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
        ''' Runs its body only while IsSchemaInitialized is False. The order in which columns are
        ''' added here fixes the indexes used by the typed column properties, from 0 for the key to
        ''' 8 for DeletedBy, so adding or moving a column shifts those indexes.
        ''' </summary>
        Private Shared Sub GetTableSchema()

            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table= New TableSchema.Table("A_SumarioApoioIndividualMotivoNaoNumerado", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns

                Dim colvarPkSumarioApoioIndividualMotivoNaoNumerado As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPkSumarioApoioIndividualMotivoNaoNumerado.ColumnName = "PK_SumarioApoioIndividualMotivoNaoNumerado"
                colvarPkSumarioApoioIndividualMotivoNaoNumerado.DataType = DbType.Int32
                colvarPkSumarioApoioIndividualMotivoNaoNumerado.MaxLength = 0
                ' The key is auto-increment and not nullable, which is why Insert never assigns
                ' it.
                colvarPkSumarioApoioIndividualMotivoNaoNumerado.AutoIncrement = True
                colvarPkSumarioApoioIndividualMotivoNaoNumerado.IsNullable = False
                colvarPkSumarioApoioIndividualMotivoNaoNumerado.IsPrimaryKey = True
                colvarPkSumarioApoioIndividualMotivoNaoNumerado.IsForeignKey = False
                colvarPkSumarioApoioIndividualMotivoNaoNumerado.IsReadOnly = False

                schema.Columns.Add(colvarPkSumarioApoioIndividualMotivoNaoNumerado)

                Dim colvarFkSumario As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkSumario.ColumnName = "FK_Sumario"
                colvarFkSumario.DataType = DbType.Int32
                colvarFkSumario.MaxLength = 0
                colvarFkSumario.AutoIncrement = False
                ' Both reference columns are nullable and are not marked as foreign keys in this
                ' schema, so the nullable handling in the properties below applies to them.
                colvarFkSumario.IsNullable = True
                colvarFkSumario.IsPrimaryKey = False
                colvarFkSumario.IsForeignKey = False
                colvarFkSumario.IsReadOnly = False

                schema.Columns.Add(colvarFkSumario)

                Dim colvarFkMotivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarFkMotivo.ColumnName = "FK_Motivo"
                colvarFkMotivo.DataType = DbType.Int32
                colvarFkMotivo.MaxLength = 0
                colvarFkMotivo.AutoIncrement = False
                colvarFkMotivo.IsNullable = True
                colvarFkMotivo.IsPrimaryKey = False
                colvarFkMotivo.IsForeignKey = False
                colvarFkMotivo.IsReadOnly = False

                schema.Columns.Add(colvarFkMotivo)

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
                ' CreatedBy, ModifiedBy and DeletedBy are AnsiString columns with a MaxLength of
                ' 250.
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 250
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
                colvarModifiedBy.MaxLength = 250
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False

                schema.Columns.Add(colvarModifiedBy)

                Dim colvarDeletedOn As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDeletedOn.ColumnName = "DeletedOn"
                colvarDeletedOn.DataType = DbType.DateTime
                colvarDeletedOn.MaxLength = 0
                colvarDeletedOn.AutoIncrement = False
                colvarDeletedOn.IsNullable = True
                colvarDeletedOn.IsPrimaryKey = False
                colvarDeletedOn.IsForeignKey = False
                colvarDeletedOn.IsReadOnly = False

                schema.Columns.Add(colvarDeletedOn)

                Dim colvarDeletedBy As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDeletedBy.ColumnName = "DeletedBy"
                colvarDeletedBy.DataType = DbType.AnsiString
                colvarDeletedBy.MaxLength = 250
                colvarDeletedBy.AutoIncrement = False
                colvarDeletedBy.IsNullable = True
                colvarDeletedBy.IsPrimaryKey = False
                colvarDeletedBy.IsForeignKey = False
                colvarDeletedBy.IsReadOnly = False

                schema.Columns.Add(colvarDeletedBy)


                ' The schema is stored in BaseSchema and then added to the provider under the
                ' table name.
                BaseSchema = schema
                SubSonic.DataService.Providers("SubSonicProvider").AddSchema("A_SumarioApoioIndividualMotivoNaoNumerado",schema)
            End If
        End Sub


        #End Region

        #Region "Query Accessor"
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
        #End Region

        #Region "Columns Struct"
        ''' <summary>
        ''' Holds each column name as a shared string equal to the ColumnName set in GetTableSchema.
        ''' The properties use these strings as lookup keys, so renaming a column means changing
        ''' both places. The unused instance field x is there because a Visual Basic structure must
        ''' declare at least one instance member.
        ''' </summary>
        Public Structure Columns

            Dim x as Integer
            Public Shared Pk_SumarioApoioIndividualMotivoNaoNumerado As String = "PK_SumarioApoioIndividualMotivoNaoNumerado"
            Public Shared Fk_Sumario As String = "FK_Sumario"
            Public Shared Fk_Motivo As String = "FK_Motivo"
            Public Shared CreatedOn As String = "CreatedOn"
            Public Shared CreatedBy As String = "CreatedBy"
            Public Shared ModifiedOn As String = "ModifiedOn"
            Public Shared ModifiedBy As String = "ModifiedBy"
            Public Shared DeletedOn As String = "DeletedOn"
            Public Shared DeletedBy As String = "DeletedBy"

        End Structure

        #End Region	

        #Region "Properties"


        <XmlAttribute("Pk_SumarioApoioIndividualMotivoNaoNumerado")> _
        Public Property Pk_SumarioApoioIndividualMotivoNaoNumerado As Integer
            Get
                Return GetColumnValue(Of Integer) (Columns.Pk_SumarioApoioIndividualMotivoNaoNumerado)
            End Get
            Set

                SetColumnValue(Columns.Pk_SumarioApoioIndividualMotivoNaoNumerado, Value)
            End Set
        End Property

        <XmlAttribute("Fk_Sumario")> _
        Public Property Fk_Sumario As Integer
            Get
                ' A null column returns Nothing, which becomes 0 for an Integer. A null and a
                ' stored 0 therefore read the same, and only Fk_SumarioHasValue can tell them
                ' apart.
                Dim _Value As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer)) (Columns.Fk_Sumario)
                If Not _Value.HasValue Then

                    Return Nothing
                Else

                    Return _Value.Value
                End If
            End Get
            Set

                ' This setter always stores a number, so the column cannot be set back to null
                ' through it; setting Fk_SumarioHasValue to False does that.
                SetColumnValue(Columns.Fk_Sumario, Value)
            End Set
        End Property

		''' <summary>
		''' Get reports whether the column holds a non-null value. Setting False clears the column
		''' to null. Setting True stores 0 only when the column is null and leaves any existing
		''' value unchanged. Example: a null column becomes 0, while a column holding 7 stays 7.
		''' </summary>
		<XmlIgnore> _
			Public Property Fk_SumarioHasValue As Boolean
			Get
				Dim _Value As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer)) (Columns.Fk_Sumario)
				If _Value.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set

				Dim _Value As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer)) (Columns.Fk_Sumario)
				If Not Value Then
					SetColumnValue(Columns.Fk_Sumario, Nothing)
				ElseIf Value And Not _Value.HasValue Then
					SetColumnValue(Columns.Fk_Sumario, 0)
				End If
			End Set
		End Property
        ''' <summary>
        ''' Works like Fk_Sumario: a null column reads as 0, and only Fk_MotivoHasValue tells a null
        ''' apart from a stored 0.
        ''' </summary>
        <XmlAttribute("Fk_Motivo")> _
        Public Property Fk_Motivo As Integer
            Get
                Dim _Value As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer)) (Columns.Fk_Motivo)
                If Not _Value.HasValue Then

                    Return Nothing
                Else

                    Return _Value.Value
                End If
            End Get
            Set

                SetColumnValue(Columns.Fk_Motivo, Value)
            End Set
        End Property

		''' <summary>
		''' Same rules as Fk_SumarioHasValue: False clears the column to null, and True fills a null
		''' column with 0.
		''' </summary>
		<XmlIgnore> _
			Public Property Fk_MotivoHasValue As Boolean
			Get
				Dim _Value As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer)) (Columns.Fk_Motivo)
				If _Value.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set

				Dim _Value As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer)) (Columns.Fk_Motivo)
				If Not Value Then
					SetColumnValue(Columns.Fk_Motivo, Nothing)
				ElseIf Value And Not _Value.HasValue Then
					SetColumnValue(Columns.Fk_Motivo, 0)
				End If
			End Set
		End Property
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn As DateTime
            Get
                ' A null column returns the fixed fallback date built here rather than
                ' DateTime.MinValue. A row that actually stores that date reads the same as a null
                ' one, so use CreatedOnHasValue to tell them apart.
                Dim _Value As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime)) (Columns.CreatedOn)
                If Not _Value.HasValue Then

                    Return New DateTime(1900, 1, 1)
                Else

                    Return _Value.Value
                End If
            End Get
            Set

                SetColumnValue(Columns.CreatedOn, Value)
            End Set
        End Property

		''' <summary>
		''' Setting True on a null column stores the same fallback date that the getter returns, so
		''' CreatedOn reads the same before and after.
		''' </summary>
		<XmlIgnore> _
			Public Property CreatedOnHasValue As Boolean
			Get
				Dim _Value As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime)) (Columns.CreatedOn)
				If _Value.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set

				Dim _Value As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime)) (Columns.CreatedOn)
				If Not Value Then
					SetColumnValue(Columns.CreatedOn, Nothing)
				ElseIf Value And Not _Value.HasValue Then
					SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
				End If
			End Set
		End Property
        ''' <summary>
        ''' The string is returned without any fallback, unlike the date columns.
        ''' </summary>
        <XmlAttribute("CreatedBy")> _
        Public Property CreatedBy As String
            Get
                Return GetColumnValue(Of String) (Columns.CreatedBy)
            End Get
            Set

                SetColumnValue(Columns.CreatedBy, Value)
            End Set
        End Property

        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn As DateTime
            Get
                ' Same fallback as CreatedOn: a null column reads as the fixed date built here.
                Dim _Value As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime)) (Columns.ModifiedOn)
                If Not _Value.HasValue Then

                    Return New DateTime(1900, 1, 1)
                Else

                    Return _Value.Value
                End If
            End Get
            Set

                SetColumnValue(Columns.ModifiedOn, Value)
            End Set
        End Property

		''' <summary>
		''' False clears ModifiedOn to null. True fills a null ModifiedOn with the getter's fallback
		''' date.
		''' </summary>
		<XmlIgnore> _
			Public Property ModifiedOnHasValue As Boolean
			Get
				Dim _Value As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime)) (Columns.ModifiedOn)
				If _Value.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set

				Dim _Value As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime)) (Columns.ModifiedOn)
				If Not Value Then
					SetColumnValue(Columns.ModifiedOn, Nothing)
				ElseIf Value And Not _Value.HasValue Then
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
				End If
			End Set
		End Property
        <XmlAttribute("ModifiedBy")> _
        Public Property ModifiedBy As String
            Get
                Return GetColumnValue(Of String) (Columns.ModifiedBy)
            End Get
            Set

                SetColumnValue(Columns.ModifiedBy, Value)
            End Set
        End Property

        <XmlAttribute("DeletedOn")> _
        Public Property DeletedOn As DateTime
            Get
                ' Same fallback as CreatedOn: a null column reads as the fixed date built here.
                Dim _Value As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime)) (Columns.DeletedOn)
                If Not _Value.HasValue Then

                    Return New DateTime(1900, 1, 1)
                Else

                    Return _Value.Value
                End If
            End Get
            Set

                SetColumnValue(Columns.DeletedOn, Value)
            End Set
        End Property

		''' <summary>
		''' False clears DeletedOn to null. True fills a null DeletedOn with the getter's fallback
		''' date.
		''' </summary>
		<XmlIgnore> _
			Public Property DeletedOnHasValue As Boolean
			Get
				Dim _Value As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime)) (Columns.DeletedOn)
				If _Value.HasValue Then
					Return True
				Else
					Return False
				End If
			End Get
			Set

				Dim _Value As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime)) (Columns.DeletedOn)
				If Not Value Then
					SetColumnValue(Columns.DeletedOn, Nothing)
				ElseIf Value And Not _Value.HasValue Then
					SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1))
				End If
			End Set
		End Property
        <XmlAttribute("DeletedBy")> _
        Public Property DeletedBy As String
            Get
                Return GetColumnValue(Of String) (Columns.DeletedBy)
            End Get
            Set

                SetColumnValue(Columns.DeletedBy, Value)
            End Set
        End Property


        #End Region
        #Region "Methods Insert"

        '''<summary>
        ''' Inserts a record, can be used with the Object Data Source
        '''</summary>
        Public Shared Sub Insert(varFk_Sumario As Integer,varFk_Motivo As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDeletedOn As DateTime,varDeletedBy As String)
	        ' Starts from the parameterless constructor, so the record has its defaults and is
	        ' marked new. Every column except the auto-increment key is assigned. Because the
	        ' parameters are not nullable, the two reference columns and the three dates are
	        ' always written as values and never as null. A 0 or the fallback date is stored just
	        ' as given.
	        Dim item As New SumarioApoioIndividualMotivoNaoNumerado()

			item.Fk_Sumario = varFk_Sumario

			item.Fk_Motivo = varFk_Motivo

			item.CreatedOn = varCreatedOn

			item.CreatedBy = varCreatedBy

			item.ModifiedOn = varModifiedOn

			item.ModifiedBy = varModifiedBy

			item.DeletedOn = varDeletedOn

			item.DeletedBy = varDeletedBy

            ' The save is stamped with the web request user's name when a request is running, and
            ' with the current thread principal's name otherwise.
            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
        #End Region
	
        #Region "Methods Update"

        '''<summary>
        ''' Updates a record, can be used with the Object Data Source
        '''</summary>
        Public Shared Sub Update(varPk_SumarioApoioIndividualMotivoNaoNumerado As Integer,varFk_Sumario As Integer,varFk_Motivo As Integer,varCreatedOn As DateTime,varCreatedBy As String,varModifiedOn As DateTime,varModifiedBy As String,varDeletedOn As DateTime,varDeletedBy As String)
	        ' Builds a fresh record instead of loading the existing row. Every column, including
	        ' the audit columns, is therefore overwritten with the arguments, and the key argument
	        ' chooses which row is changed.
	        Dim item As New SumarioApoioIndividualMotivoNaoNumerado()

			item.Pk_SumarioApoioIndividualMotivoNaoNumerado = varPk_SumarioApoioIndividualMotivoNaoNumerado

			item.Fk_Sumario = varFk_Sumario

			item.Fk_Motivo = varFk_Motivo

			item.CreatedOn = varCreatedOn

			item.CreatedBy = varCreatedBy

			item.ModifiedOn = varModifiedOn

			item.ModifiedBy = varModifiedBy

			item.DeletedOn = varDeletedOn

			item.DeletedBy = varDeletedBy

	
			' The parameterless constructor marks the record as new, so without this line the save
			' would add a row instead of changing the row with the given key.
			item.IsNew = False

            If System.Web.HttpContext.Current IsNot Nothing Then
                item.Save(System.Web.HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
        #End Region

    #Region "Typed Columns"


        ''' <summary>
        ''' Each typed column property returns the column at its position in Schema.Columns. These
        ''' positions follow the order in GetTableSchema, from 0 for the key to 8 for DeletedBy.
        ''' </summary>
        Public Shared ReadOnly Property Pk_SumarioApoioIndividualMotivoNaoNumeradoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(0)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_SumarioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_MotivoColumn() As TableSchema.TableColumn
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
        ''' Index 7 is DeletedOn, the eighth column added in GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(7)
            End Get
        End Property

        Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(8)
            End Get
        End Property


#End Region

End Class
End Namespace
