' Stand-in for SubSonic 2, written for this project (SubSonic is not served on NuGet).
' A table's description as the generated record classes declare it (or as DataService.GetSchema
' reads it from the database): its name, owner schema, provider and columns.

Namespace Global.SubSonic

    ''' <summary>
    ''' Describes a table by its name, owner schema (dbo unless set), provider and column list,
    ''' builds bracketed [schema].[table] and [schema].[table].[column] names, takes the first
    ''' column flagged as key for the primary key, and finds columns by name ignoring case.
    ''' </summary>
    Public Enum TableType
        Table
        View
    End Enum

    Public Class TableSchema

        Public MustInherit Class AbstractTableSchema
            Public Property Name As String
            Public Property SchemaName As String = "dbo"
            Public Property Provider As DataProvider
        End Class

        <Serializable>
        Public Class Table
            Inherits AbstractTableSchema

            Public Sub New(tableName As String, tableType As TableType, provider As DataProvider)
                Me.Name = tableName
                Me.TableType = tableType
                Me.Provider = provider
            End Sub

            Public Property TableType As TableType
            Public Property Columns As New TableColumnCollection()

            Public ReadOnly Property TableName As String
                Get
                    Return Name
                End Get
            End Property

            ''' <summary>[schema].[table], as SQL Server names it.</summary>
            Public ReadOnly Property QualifiedName As String
                Get
                    Return If(String.IsNullOrEmpty(SchemaName), "", "[" & SchemaName & "].") & "[" & Name & "]"
                End Get
            End Property

            Friend ReadOnly Property PrimaryKey As TableColumn
                Get
                    Return Columns.FirstOrDefault(Function(c) c.IsPrimaryKey)
                End Get
            End Property

            Public Overrides Function ToString() As String
                Return Name
            End Function
        End Class

        <Serializable>
        Public Class TableColumn

            Public Sub New(table As Table)
                Me.Table = table
            End Sub

            Public Property Table As Table
            Public Property ColumnName As String
            Public Property DataType As DbType
            Public Property MaxLength As Integer
            Public Property AutoIncrement As Boolean
            Public Property IsNullable As Boolean
            Public Property IsPrimaryKey As Boolean
            Public Property IsForeignKey As Boolean
            Public Property IsReadOnly As Boolean
            Public Property DefaultSetting As String
            Public Property ForeignKeyTableName As String

            ''' <summary>[schema].[table].[column]</summary>
            Public ReadOnly Property QualifiedName As String
                Get
                    Return Table.QualifiedName & ".[" & ColumnName & "]"
                End Get
            End Property

            Public Overrides Function ToString() As String
                Return ColumnName
            End Function
        End Class

        <Serializable>
        Public Class TableColumnCollection
            Inherits List(Of TableColumn)

            Friend Function GetColumn(columnName As String) As TableColumn
                Return Me.FirstOrDefault(Function(c) String.Equals(c.ColumnName, columnName, StringComparison.OrdinalIgnoreCase))
            End Function

            Friend Overloads Function Contains(columnName As String) As Boolean
                Return GetColumn(columnName) IsNot Nothing
            End Function
        End Class

    End Class

End Namespace
