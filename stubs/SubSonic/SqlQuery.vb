' Stand-in for SubSonic 2, written for this project (SubSonic is not served on NuGet).
' The fluent query: DB.Select(...).From(...).InnerJoin(...).Where(...).IsEqualTo(...)...
' It builds SQL Server SQL with @p parameters and runs it through the provider's connection.
' Update, Delete and Insert build on the same parts.
Imports System.Reflection
Imports SubSonic.Utilities

Namespace Global.SubSonic

    ''' <summary>
    ''' Avg, StDev and Var are absent here, though SubSonic's AggregateFunction has them.
    ''' </summary>
    Public Enum AggregateFunction
        Count
        Sum
        Min
        Max
        GroupBy
    End Enum

    ''' <summary>A selected column with an aggregate function (GroupBy adds it to GROUP BY).</summary>
    Public Class Aggregate
        ''' <summary>
        ''' Only constructors are offered here; SubSonic's Aggregate also has shared helpers such as
        ''' Count, Sum and GroupBy that build one from a column.
        ''' </summary>
        Public Sub New(column As TableSchema.TableColumn, func As AggregateFunction)
            Me.New(column.QualifiedName, Nothing, func)
            ColumnName = column.ColumnName
        End Sub

        Public Sub New(column As TableSchema.TableColumn, aggregateAlias As String, func As AggregateFunction)
            Me.New(column.QualifiedName, aggregateAlias, func)
            ColumnName = column.ColumnName
        End Sub

        Public Sub New(columnName As String, aggregateAlias As String, func As AggregateFunction)
            Me.ColumnExpression = columnName
            Me.ColumnName = columnName
            Me.Alias = aggregateAlias
            Me.AggregateType = func
        End Sub

        Friend Property ColumnExpression As String
        Friend Property ColumnName As String
        Friend Property [Alias] As String
        Friend Property AggregateType As AggregateFunction

        Friend Function SelectText() As String
            If AggregateType = AggregateFunction.GroupBy Then
                Return ColumnExpression & If(String.IsNullOrEmpty([Alias]), "", " AS [" & [Alias] & "]")
            End If
            Dim name = If(String.IsNullOrEmpty([Alias]), AggregateType.ToString() & "Of" & ColumnName.Replace("[", "").Replace("]", "").Replace(".", "_"), [Alias])
            Return AggregateType.ToString().ToUpperInvariant() & "(" & ColumnExpression & ") AS [" & name & "]"
        End Function
    End Class

    Friend Class Join
        Public Kind As String
        Public Table As TableSchema.Table
        Public OnText As String
    End Class

    ''' <summary>One WHERE condition of a fluent query, waiting for its comparison.</summary>
    Public Class Constraint
        Private ReadOnly _query As SqlQuery
        Friend ReadOnly Condition As String
        Friend ReadOnly ColumnName As String
        Friend Comparison As Comparison
        Friend Value As Object
        Friend Value2 As Object
        Friend IsBetween As Boolean
        Friend OpensParen As Boolean
        Friend ClosesParen As Boolean

        Friend Sub New(query As SqlQuery, condition As String, columnName As String)
            _query = query
            Me.Condition = condition
            Me.ColumnName = columnName
        End Sub

        Private Function Done(comp As Comparison, v As Object) As SqlQuery
            Comparison = comp
            Value = v
            _query.Constraints.Add(Me)
            Return _query
        End Function

        Public Function IsEqualTo(val As Object) As SqlQuery
            Return Done(Comparison.Equals, val)
        End Function

        Public Function IsNotEqualTo(val As Object) As SqlQuery
            Return Done(Comparison.NotEquals, val)
        End Function

        Public Function IsGreaterThan(val As Object) As SqlQuery
            Return Done(Comparison.GreaterThan, val)
        End Function

        Public Function IsGreaterThanOrEqualTo(val As Object) As SqlQuery
            Return Done(Comparison.GreaterOrEquals, val)
        End Function

        Public Function IsLessThan(val As Object) As SqlQuery
            Return Done(Comparison.LessThan, val)
        End Function

        Public Function IsLessThanOrEqualTo(val As Object) As SqlQuery
            Return Done(Comparison.LessOrEquals, val)
        End Function

        Public Function [Like](val As String) As SqlQuery
            Return Done(Comparison.Like, val)
        End Function

        Public Function NotLike(val As String) As SqlQuery
            Return Done(Comparison.NotLike, val)
        End Function

        Public Function IsNull() As SqlQuery
            Return Done(Comparison.Is, Nothing)
        End Function

        Public Function IsNotNull() As SqlQuery
            Return Done(Comparison.IsNot, Nothing)
        End Function

        Public Function IsBetweenAnd(val1 As Object, val2 As Object) As SqlQuery
            IsBetween = True
            Value2 = val2
            Return Done(Comparison.Equals, val1)
        End Function

        ''' <summary>Values as an array or list, or a sub-select.</summary>
        Public Function [In](ParamArray vals As Object()) As SqlQuery
            Return Done(Comparison.In, SqlBuilder.Flatten(vals))
        End Function

        Public Function [In](selectQuery As SqlQuery) As SqlQuery
            Return Done(Comparison.In, selectQuery)
        End Function

        Public Function NotIn(ParamArray vals As Object()) As SqlQuery
            Return Done(Comparison.NotIn, SqlBuilder.Flatten(vals))
        End Function

        Public Function NotIn(selectQuery As SqlQuery) As SqlQuery
            Return Done(Comparison.NotIn, selectQuery)
        End Function
    End Class

    Public Class SqlQuery

        Friend Provider As DataProvider
        Friend ReadOnly SelectColumns As New List(Of Object)
        Friend IsDistinct As Boolean
        Friend ReadOnly FromTables As New List(Of TableSchema.Table)
        Friend ReadOnly Joins As New List(Of Join)
        Friend ReadOnly Constraints As New List(Of Constraint)
        Friend ReadOnly Orders As New List(Of String)
        Friend PageIndex As Integer
        Friend PageSize As Integer
        Private _openParen As Boolean

        Public Sub New()
        End Sub

        Public Sub New(provider As DataProvider)
            Me.Provider = provider
        End Sub

        Friend ReadOnly Property ActiveProvider As DataProvider
            Get
                If Provider IsNot Nothing Then Return Provider
                If FromTables.Count > 0 AndAlso FromTables(0).Provider IsNot Nothing Then Return FromTables(0).Provider
                Return DataService.Provider
            End Get
        End Property

#Region "Building"

        ''' <summary>The query runs on the provider of its first table, whichever one it was started on.</summary>
        Public Function From(tbl As TableSchema.Table) As SqlQuery
            If FromTables.Count = 0 AndAlso tbl.Provider IsNot Nothing OrElse Provider Is Nothing Then Provider = tbl.Provider
            FromTables.Add(tbl)
            Return Me
        End Function

        ''' <summary>The table called tableName, its schema from the query's provider.</summary>
        Public Function From(tableName As String) As SqlQuery
            Return From(ActiveProvider.GetTableSchema(tableName))
        End Function

        Friend Function From(Of T As {RecordBase(Of T), New})() As SqlQuery
            Return From(RecordBase(Of T).TableSchemaOfT)
        End Function

        Private Function AddJoin(kind As String, fromColumn As TableSchema.TableColumn, toColumn As TableSchema.TableColumn) As SqlQuery
            Joins.Add(New Join With {.Kind = kind, .Table = fromColumn.Table, .OnText = fromColumn.QualifiedName & " = " & toColumn.QualifiedName})
            Return Me
        End Function

        ''' <summary>Joins the table of fromColumn, on fromColumn = toColumn.</summary>
        Public Function InnerJoin(fromColumn As TableSchema.TableColumn, toColumn As TableSchema.TableColumn) As SqlQuery
            Return AddJoin("INNER JOIN", fromColumn, toColumn)
        End Function

        ''' <summary>
        ''' Joins the table called tableName to a table of the query through the foreign key between
        ''' them: a column of one whose ForeignKeyTableName is the other, on the other's primary key.
        ''' </summary>
        Public Function InnerJoin(tableName As String) As SqlQuery
            Dim other = ActiveProvider.GetTableSchema(tableName)
            For Each t In AllTables().ToList()
                Dim fk = t.Columns.FirstOrDefault(Function(c) c.IsForeignKey AndAlso String.Equals(c.ForeignKeyTableName, other.Name, StringComparison.OrdinalIgnoreCase))
                If fk IsNot Nothing AndAlso other.PrimaryKey IsNot Nothing Then Return AddJoin("INNER JOIN", other.PrimaryKey, fk)
                fk = other.Columns.FirstOrDefault(Function(c) c.IsForeignKey AndAlso String.Equals(c.ForeignKeyTableName, t.Name, StringComparison.OrdinalIgnoreCase))
                If fk IsNot Nothing AndAlso t.PrimaryKey IsNot Nothing Then Return AddJoin("INNER JOIN", fk, t.PrimaryKey)
            Next
            Throw New InvalidOperationException("SubSonic: no foreign key joins " & tableName & " to the query's tables.")
        End Function

        Public Function LeftOuterJoin(fromColumn As TableSchema.TableColumn, toColumn As TableSchema.TableColumn) As SqlQuery
            Return AddJoin("LEFT OUTER JOIN", fromColumn, toColumn)
        End Function

        Private Function NewConstraint(condition As String, columnName As String) As Constraint
            Dim c As New Constraint(Me, condition, columnName)
            If _openParen Then
                c.OpensParen = True
                _openParen = False
            End If
            Return c
        End Function

        Public Function Where(columnName As String) As Constraint
            Return NewConstraint("AND", columnName)
        End Function

        Public Function Where(column As TableSchema.TableColumn) As Constraint
            Return NewConstraint("AND", column.QualifiedName)
        End Function

        Public Function [And](columnName As String) As Constraint
            Return NewConstraint("AND", columnName)
        End Function

        Public Function [And](column As TableSchema.TableColumn) As Constraint
            Return NewConstraint("AND", column.QualifiedName)
        End Function

        Public Function [Or](columnName As String) As Constraint
            Return NewConstraint("OR", columnName)
        End Function

        ''' <summary>AND ( condition ... up to CloseExpression.</summary>
        Public Function AndExpression(columnName As String) As Constraint
            _openParen = True
            Return NewConstraint("AND", columnName)
        End Function

        Public Function CloseExpression() As SqlQuery
            If Constraints.Count > 0 Then Constraints(Constraints.Count - 1).ClosesParen = True
            Return Me
        End Function

        Public Function OrderAsc(ParamArray columns As String()) As SqlQuery
            For Each c In columns
                Orders.Add(ResolveColumn(c) & " ASC")
            Next
            Return Me
        End Function

        Public Function OrderDesc(ParamArray columns As String()) As SqlQuery
            For Each c In columns
                Orders.Add(ResolveColumn(c) & " DESC")
            Next
            Return Me
        End Function

        Public Function Distinct() As SqlQuery
            IsDistinct = True
            Return Me
        End Function

        ''' <summary>Page pageIndex (from 1) of pageSize rows.</summary>
        Public Function Paged(pageIndex As Integer, pageSize As Integer) As SqlQuery
            Me.PageIndex = pageIndex
            Me.PageSize = pageSize
            Return Me
        End Function

        ''' <summary>Lets a Visual Basic query (From q [As T] In query ...) stand for the query itself.</summary>
        Public Function Cast(Of T)() As CastQuery(Of T)
            Return New CastQuery(Of T)(Me)
        End Function

        Public Function [Select](Of TResult)(selector As Func(Of Object, TResult)) As SqlQuery
            Return Me
        End Function

        Public Class CastQuery(Of T)
            Private ReadOnly _query As SqlQuery

            Friend Sub New(query As SqlQuery)
                _query = query
            End Sub

            Public Function [Select](Of TResult)(selector As Func(Of T, TResult)) As SqlQuery
                Return _query
            End Function
        End Class

#End Region

#Region "SQL"

        Private Function AllTables() As IEnumerable(Of TableSchema.Table)
            Return FromTables.Concat(Joins.Select(Function(j) j.Table))
        End Function

        ''' <summary>
        ''' A bare column name is qualified with the first table of the query that has it (FROM
        ''' tables first, then joined ones); any other text is used as written.
        ''' </summary>
        Friend Function ResolveColumn(name As String) As String
            If String.IsNullOrEmpty(name) OrElse Not SqlBuilder.IsBareName(name) Then Return name
            For Each t In AllTables()
                If t.Columns IsNot Nothing Then
                    Dim c = t.Columns.GetColumn(name)
                    If c IsNot Nothing Then Return c.QualifiedName
                End If
            Next
            Return "[" & name & "]"
        End Function

        Friend Function FromText() As String
            Dim sb As New Text.StringBuilder()
            sb.Append("FROM ").Append(String.Join(", ", FromTables.Select(Function(t) t.QualifiedName))).Append(vbCrLf)
            For Each j In Joins
                sb.Append(j.Kind).Append(" ").Append(j.Table.QualifiedName).Append(" ON ").Append(j.OnText).Append(vbCrLf)
            Next
            Return sb.ToString()
        End Function

        Friend Function WhereText(cmd As QueryCommand) As String
            If Constraints.Count = 0 Then Return ""
            Dim sb As New Text.StringBuilder("WHERE ")
            For i = 0 To Constraints.Count - 1
                Dim c = Constraints(i)
                If i > 0 Then sb.Append(" ").Append(c.Condition).Append(" ")
                If c.OpensParen Then sb.Append("(")
                Dim col = ResolveColumn(c.ColumnName)
                If c.IsBetween Then
                    sb.Append(col).Append(" BETWEEN ").Append(cmd.NewParameter(c.Value)).Append(" AND ").Append(cmd.NewParameter(c.Value2))
                Else
                    sb.Append(SqlBuilder.Condition(col, c.Comparison, c.Value, Me, cmd))
                End If
                If c.ClosesParen Then sb.Append(")")
            Next
            Return sb.Append(vbCrLf).ToString()
        End Function

        Private Function SelectList() As String
            If SelectColumns.Count = 0 Then
                Return If(Joins.Count = 0, "*", FromTables(0).QualifiedName & ".*")
            End If
            Return String.Join(", ", SelectColumns.Select(Function(c) If(TypeOf c Is Aggregate, CType(c, Aggregate).SelectText(), ResolveColumn(CStr(c)))))
        End Function

        Friend Overridable Function BuildCommand() As QueryCommand
            Dim cmd As New QueryCommand("", ActiveProvider.Name)
            Dim sb As New Text.StringBuilder("SELECT ")
            If IsDistinct Then sb.Append("DISTINCT ")
            sb.Append(SelectList())
            ' A page is numbered by ROW_NUMBER() in the query's order (else by its first column).
            If PageSize > 0 Then sb.Append(", ROW_NUMBER() OVER (ORDER BY ").Append(If(Orders.Count > 0, String.Join(", ", Orders), FirstColumnText())).Append(") AS [RowNumber]")
            sb.Append(vbCrLf).Append(FromText())
            sb.Append(WhereText(cmd))
            Dim groups = SelectColumns.OfType(Of Aggregate)().Where(Function(a) a.AggregateType = AggregateFunction.GroupBy).ToList()
            If groups.Count > 0 Then
                sb.Append("GROUP BY ").Append(String.Join(", ", groups.Select(Function(a) a.ColumnExpression))).Append(vbCrLf)
            End If
            If PageSize > 0 Then
                Dim first = (Math.Max(PageIndex, 1) - 1) * PageSize + 1
                sb.Insert(0, "SELECT * FROM (").Append(") AS PagedResults").Append(vbCrLf)
                sb.Append("WHERE [RowNumber] BETWEEN ").Append(first).Append(" AND ").Append(first + PageSize - 1).Append(vbCrLf)
                sb.Append("ORDER BY [RowNumber]").Append(vbCrLf)
            ElseIf Orders.Count > 0 Then
                sb.Append("ORDER BY ").Append(String.Join(", ", Orders)).Append(vbCrLf)
            End If
            cmd.CommandSql = sb.ToString()
            Return cmd
        End Function

        Private Function FirstColumnText() As String
            If SelectColumns.Count = 0 Then Return ResolveColumn(FromTables(0).PrimaryKey.ColumnName)
            Dim c = SelectColumns(0)
            Return If(TypeOf c Is Aggregate, CType(c, Aggregate).ColumnExpression, ResolveColumn(CStr(c)))
        End Function

        ''' <summary>The statement's SQL; parameters appear by name (@p0, @p1 ...).</summary>
        Public Function BuildSqlStatement() As String
            Return BuildCommand().CommandSql
        End Function

#End Region

#Region "Running"

        Public Function ExecuteReader() As IDataReader
            Return ActiveProvider.ExecuteReader(BuildCommand())
        End Function

        Public Function ExecuteDataSet() As DataSet
            Return ActiveProvider.GetDataSet(BuildCommand())
        End Function

        Public Function ExecuteScalar() As Object
            Return ActiveProvider.ExecuteScalar(BuildCommand())
        End Function

        Public Function ExecuteScalar(Of T)() As T
            Dim v = Utility.ChangeType(ExecuteScalar(), GetType(T))
            Return If(v Is Nothing, Nothing, CType(v, T))
        End Function

        ''' <summary>Runs an UPDATE, DELETE or INSERT; returns the rows affected.</summary>
        Public Function Execute() As Integer
            Return ActiveProvider.ExecuteQuery(BuildCommand())
        End Function

        Public Function GetRecordCount() As Integer
            Dim cmd As New QueryCommand("", ActiveProvider.Name)
            Dim inner = "SELECT " & If(IsDistinct, "DISTINCT ", "") & SelectList() & vbCrLf & FromText() & WhereText(cmd)
            Dim groups = SelectColumns.OfType(Of Aggregate)().Where(Function(a) a.AggregateType = AggregateFunction.GroupBy).ToList()
            If groups.Count > 0 Then inner &= "GROUP BY " & String.Join(", ", groups.Select(Function(a) a.ColumnExpression)) & vbCrLf
            cmd.CommandSql = "SELECT COUNT(*) FROM (" & inner & ") AS RecordCountQuery"
            Return CInt(ActiveProvider.ExecuteScalar(cmd))
        End Function

        Public Function ExecuteAsCollection(Of TList As {IAbstractList, New})() As TList
            Dim list As New TList()
            list.LoadAndCloseReader(ExecuteReader())
            Return list
        End Function

        ''' <summary>One T per row, its properties filled from the columns of the same name.</summary>
        Public Function ExecuteTypedList(Of T As New)() As List(Of T)
            Dim result As New List(Of T)
            Using rdr = ExecuteReader()
                While rdr.Read()
                    Dim item As New T()
                    Dim rec = TryCast(item, IRecordBase)
                    If rec IsNot Nothing Then
                        rec.Load(rdr)
                    Else
                        For i = 0 To rdr.FieldCount - 1
                            Dim p = GetType(T).GetProperty(rdr.GetName(i), BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                            If p IsNot Nothing AndAlso p.CanWrite AndAlso Not rdr.IsDBNull(i) Then p.SetValue(item, Utility.ChangeType(rdr.GetValue(i), p.PropertyType), Nothing)
                        Next
                    End If
                    result.Add(item)
                End While
            End Using
            Return result
        End Function

#End Region

    End Class

    Public Class [Select]
        Inherits SqlQuery

        Public Sub New(ParamArray columns As String())
            Me.New(DataService.Provider, columns)
        End Sub

        Public Sub New(provider As DataProvider)
            MyBase.New(provider)
        End Sub

        Public Sub New(provider As DataProvider, ParamArray columns As String())
            MyBase.New(provider)
            If columns IsNot Nothing Then SelectColumns.AddRange(columns.Where(Function(c) Not String.IsNullOrEmpty(c)))
        End Sub

        Public Sub New(provider As DataProvider, aggregates As Aggregate())
            MyBase.New(provider)
            SelectColumns.AddRange(aggregates)
        End Sub

        Public Sub New(aggregates As Aggregate())
            Me.New(DataService.Provider, aggregates)
        End Sub
    End Class

    Public Class Delete
        Inherits SqlQuery

        Public Sub New(provider As DataProvider)
            MyBase.New(provider)
        End Sub

        Friend Overrides Function BuildCommand() As QueryCommand
            Dim cmd As New QueryCommand("", ActiveProvider.Name)
            cmd.CommandSql = "DELETE " & FromText() & WhereText(cmd)
            Return cmd
        End Function
    End Class

    Public Class Update
        Inherits SqlQuery

        Private ReadOnly _settings As New List(Of KeyValuePair(Of String, Object))

        Public Sub New(tbl As TableSchema.Table)
            MyBase.New(tbl.Provider)
            From(tbl)
        End Sub

        Public Function [Set](columnName As String) As Setting
            Return New Setting(Me, columnName)
        End Function

        Public Function [Set](column As TableSchema.TableColumn) As Setting
            Return New Setting(Me, column.ColumnName)
        End Function

        Friend Sub AddSetting(columnName As String, value As Object)
            _settings.Add(New KeyValuePair(Of String, Object)(columnName, value))
        End Sub

        Friend Overrides Function BuildCommand() As QueryCommand
            Dim cmd As New QueryCommand("", ActiveProvider.Name)
            cmd.CommandSql = "UPDATE " & FromTables(0).QualifiedName & " SET " &
                String.Join(", ", _settings.Select(Function(s) "[" & s.Key & "] = " & cmd.NewParameter(s.Value))) & vbCrLf & WhereText(cmd)
            Return cmd
        End Function

        Public Class Setting
            Private ReadOnly _update As Update
            Private ReadOnly _column As String

            Friend Sub New(update As Update, columnName As String)
                _update = update
                _column = columnName
            End Sub

            Public Function EqualTo(value As Object) As Update
                _update.AddSetting(_column, value)
                Return _update
            End Function
        End Class
    End Class

    ''' <summary>An INSERT; the project only obtains it (DB.Insert).</summary>
    Public Class Insert
        Inherits SqlQuery

        ''' <summary>
        ''' This Insert adds nothing to SqlQuery, so it has no Into or Values step and builds no
        ''' INSERT text, unlike SubSonic's Insert.
        ''' </summary>
        Public Sub New(provider As DataProvider)
            MyBase.New(provider)
        End Sub
    End Class

    ''' <summary>A query written as SQL text; the project only obtains it (DB.Query).</summary>
    Public Class InlineQuery
        ''' <summary>
        ''' The provider is ignored here and the class has no members, unlike SubSonic's
        ''' InlineQuery, which runs the SQL text it is given on its provider.
        ''' </summary>
        Public Sub New(provider As DataProvider)
        End Sub
    End Class

End Namespace
