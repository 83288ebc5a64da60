' Defines the D_EscolasPrivadoMISI table as an ActiveRecord entity with an auto-increment key and
' three nullable ANSI strings: Codigo up to 50, Designacao up to 255 and DRE up to 100 characters.
' It also defines a typed collection of those entities. Each entity constructor builds and
' registers the schema once before touching columns. Properties go through the column names held
' in Columns, and the shared Insert and Update methods save a freshly filled instance under the
' current user's name. The collection's Filter removes, in place, every loaded item that fails any
' of the collection's Equals conditions, comparing property values through reflection.
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web
Imports System.Reflection
Imports System.Xml.Serialization

Namespace DAL
	''' <summary>
	''' Strongly-typed collection for the EscolasPrivadoMISI class.
	''' </summary>
	<Serializable()> _
	Public Class EscolasPrivadoMISICollection
		Inherits ActiveList(Of EscolasPrivadoMISI, EscolasPrivadoMISICollection)
		Public Sub New()
		End Sub

		''' <summary>
		''' Applies the conditions in wheres to the items already in memory without querying again,
		''' and returns this same collection, so the caller's existing reference also sees the
		''' removals.
		''' </summary>
		Public Function Filter() As EscolasPrivadoMISICollection

			' Walks from the last index down, so removing an item never shifts the positions still
			' to be visited.
			For i As Integer = Me.Count - 1 To 0 Step -1
				Dim wc As EscolasPrivadoMISI = Me(i)
				' An item is kept only if it passes every condition; with no conditions, nothing
				' is removed.
				For Each w As Where In wheres

					Dim removeItem As Boolean = False
					' w.ColumnName is looked up as a property name, ignoring case, so Dre and the
					' column name DRE both match; with no such property propInfo is Nothing
					' and the next line throws.
					Dim propInfo As PropertyInfo = wc.GetType().GetProperty(w.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
					If propInfo.CanRead = True Then


						Dim propertyValue As Object = propInfo.GetValue(wc, Nothing)
						Dim whereComparison As Comparison = w.Comparison

						' Only Comparison.Equals is handled; any other comparison leaves
						' removeItem False, so such conditions never remove an item.
						Select Case whereComparison

							Case Comparison.Equals
								' Equals on boxed values also compares type, e.g. a
								' Pk_EscolasPrivadoMISI of Integer 5 against a parameter of Long 5
								' is not equal, so the item is removed.
								If Not (propertyValue.Equals(w.ParameterValue)) Then
									removeItem = True
								End If
						End Select

					End If

					If removeItem = True Then
						Me.Remove(wc)
						' The item is already gone, so the remaining conditions are skipped for
						' it.
						Exit For
					End If

				Next

			Next

			Return Me
		End Function
	End Class

	''' <summary>
	''' This is an ActiveRecord class which wraps the D_EscolasPrivadoMISI table.
	''' </summary>
	<Serializable()> _
	Public Class EscolasPrivadoMISI
		Inherits ActiveRecord(Of EscolasPrivadoMISI)
#Region ".ctors and Default Settings"

		''' <summary>
		''' Builds a blank row: schema first, then defaults, then MarkNew so that Save inserts it.
		''' </summary>
		Public Sub New()
			SetSQLProps()
			InitSetDefaults()
			MarkNew()
		End Sub

		''' <summary>
		''' With useDatabaseDefaults True, ForceDefaults supplies the values; with False, no
		''' defaults are applied at all; either way the row is marked new.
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
		''' Loads by primary key value, e.g. 3 for PK_EscolasPrivadoMISI = 3; MarkNew is not called.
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

#End Region

#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Builds the schema on first use when BaseSchema is Nothing, so shared members work before
        ''' any instance exists.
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
            ' The schema is built and registered with the provider only while IsSchemaInitialized
            ' is false, so repeated construction does not redo it.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim schema As TableSchema.Table = New TableSchema.Table("D_EscolasPrivadoMISI", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                schema.Columns = New TableSchema.TableColumnCollection()
                schema.SchemaName = "dbo"
                'columns
                Dim colvarPkEscolasPrivadoMISI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarPkEscolasPrivadoMISI.ColumnName = "PK_EscolasPrivadoMISI"
                colvarPkEscolasPrivadoMISI.DataType = DbType.Int32
                colvarPkEscolasPrivadoMISI.MaxLength = 0
                colvarPkEscolasPrivadoMISI.AutoIncrement = True
                colvarPkEscolasPrivadoMISI.IsNullable = False
                colvarPkEscolasPrivadoMISI.IsPrimaryKey = True
                colvarPkEscolasPrivadoMISI.IsForeignKey = False
                colvarPkEscolasPrivadoMISI.IsReadOnly = False
                schema.Columns.Add(colvarPkEscolasPrivadoMISI)

                Dim colvarCodigo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarCodigo.ColumnName = "Codigo"
                colvarCodigo.DataType = DbType.AnsiString
                colvarCodigo.MaxLength = 50
                colvarCodigo.AutoIncrement = False
                colvarCodigo.IsNullable = True
                colvarCodigo.IsPrimaryKey = False
                colvarCodigo.IsForeignKey = False
                colvarCodigo.IsReadOnly = False
                schema.Columns.Add(colvarCodigo)

                Dim colvarDesignacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                colvarDesignacao.ColumnName = "Designacao"
                colvarDesignacao.DataType = DbType.AnsiString
                colvarDesignacao.MaxLength = 255
                colvarDesignacao.AutoIncrement = False
                colvarDesignacao.IsNullable = True
                colvarDesignacao.IsPrimaryKey = False
                colvarDesignacao.IsForeignKey = False
                colvarDesignacao.IsReadOnly = False
                schema.Columns.Add(colvarDesignacao)

                Dim colvarDre As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
                ' The database name is upper-case DRE while the property is Dre; Columns.Dre holds
                ' the database form used for lookups.
                colvarDre.ColumnName = "DRE"
                colvarDre.DataType = DbType.AnsiString
                colvarDre.MaxLength = 100
                colvarDre.AutoIncrement = False
                colvarDre.IsNullable = True
                colvarDre.IsPrimaryKey = False
                colvarDre.IsForeignKey = False
                colvarDre.IsReadOnly = False
                schema.Columns.Add(colvarDre)

                ' BaseSchema is set before registering so the Schema getter returns this instance;
                ' registering under the table name lets later queries find the schema.
                BaseSchema = schema
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("D_EscolasPrivadoMISI", schema)
            End If
        End Sub

#End Region

#Region "Query Accessor"
		Public Shared Function CreateQuery() As Query
			Return New Query(Schema)
		End Function
#End Region

#Region "Props"

		<XmlAttribute("Pk_EscolasPrivadoMISI")> _
        Public Property Pk_EscolasPrivadoMISI() As Integer
            Get
                Return GetColumnValue(Of Integer)(Columns.Pk_EscolasPrivadoMISI)
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Pk_EscolasPrivadoMISI, value)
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

        <XmlAttribute("Dre")> _
        Public Property Dre() As String
            Get
                Return GetColumnValue(Of String)(Columns.Dre)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Dre, value)
            End Set
        End Property

#End Region

#Region "Shared Insert Method "
		''' <summary>
		''' Inserts a row and leaves the key to the database; the new key value is not returned.
		''' </summary>
		Public Shared Sub Insert(ByVal varCodigo As String, ByVal varDesignacao As String, ByVal varDre As String)
            Dim item As New EscolasPrivadoMISI()

            item.Codigo = varCodigo
            item.Designacao = varDesignacao
            item.Dre = varDre

            ' Saves under the web user's name inside a request, and under the thread principal's
            ' name otherwise.
            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Shared Update Method "
		''' <summary>
		''' Overwrites all three data columns of the row with the given key without reading it
		''' first; setting IsNew to False makes Save update that row instead of inserting one.
		''' </summary>
		Public Shared Sub Update(ByVal varPk_EscolasPrivadoMISI As Integer, ByVal varCodigo As String, ByVal varDesignacao As String, ByVal varDre As String)
            Dim item As New EscolasPrivadoMISI()

            item.Pk_EscolasPrivadoMISI = varPk_EscolasPrivadoMISI
            item.Codigo = varCodigo
            item.Designacao = varDesignacao
            item.Dre = varDre
            item.IsNew = False

            If HttpContext.Current IsNot Nothing Then
                item.Save(HttpContext.Current.User.Identity.Name)
            Else
                item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub

#End Region

#Region "Typed Columns"
        ''' <summary>
        ''' Index 0 relies on the key being the first column added in GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property Pk_EscolasPrivadoMISIColumn() As TableSchema.TableColumn
            Get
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

        Public Shared ReadOnly Property DreColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(3)
            End Get
        End Property

#End Region

#Region "Columns Struct"
		''' <summary>
		''' Holds the database column names used for value lookups; the Integer field is there only
		''' because a VB structure needs an instance member.
		''' </summary>
		Public Structure Columns
            Dim x As Integer
            Public Shared Pk_EscolasPrivadoMISI As String = "PK_EscolasPrivadoMISI"
            Public Shared Codigo As String = "Codigo"
            Public Shared Designacao As String = "Designacao"
            Public Shared Dre As String = "DRE"
        End Structure

#End Region

	End Class

End Namespace
