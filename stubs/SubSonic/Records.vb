' Stand-in for SubSonic 2, written for this project (SubSonic is not served on NuGet).
' The record base classes the generated DAL classes inherit: column values by name, new/dirty/
' loaded state, loading from a reader or by key, and saving (INSERT with the identity read back
' through SCOPE_IDENTITY(), UPDATE by primary key) and deleting.
Imports SubSonic.Utilities

Namespace Global.SubSonic

    <Serializable>
    Public MustInherit Class RecordBase(Of T As {RecordBase(Of T), New})
        Implements IRecordBase

        ''' <summary>The table schema, shared by every instance of T.</summary>
        Protected Shared BaseSchema As TableSchema.Table

        Private ReadOnly _values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _dirty As New List(Of String)

        Protected Shared ReadOnly Property IsSchemaInitialized As Boolean
            Get
                Return BaseSchema IsNot Nothing AndAlso BaseSchema.Columns IsNot Nothing AndAlso BaseSchema.Columns.Count > 0
            End Get
        End Property

        ''' <summary>T's schema; constructing a T builds it the first time.</summary>
        Friend Shared ReadOnly Property TableSchemaOfT As TableSchema.Table
            Get
                If BaseSchema Is Nothing Then
                    Dim tmp As New T()
                End If
                Return BaseSchema
            End Get
        End Property

#Region "State"

        Public Property IsNew As Boolean = True
        Public Property IsLoaded As Boolean

        Friend ReadOnly Property IsDirty As Boolean
            Get
                Return _dirty.Count > 0
            End Get
        End Property

        Friend ReadOnly Property DirtyColumns As List(Of String)
            Get
                Return _dirty
            End Get
        End Property

        Public Sub MarkNew()
            IsNew = True
        End Sub

        Public Sub MarkOld()
            IsNew = False
        End Sub

        Friend Sub MarkClean()
            _dirty.Clear()
        End Sub

#End Region

#Region "Column values"

        Public Function GetColumnValue(Of TValue)(columnName As String) As TValue
            Dim v As Object = Nothing
            If _values.TryGetValue(columnName, v) Then
                v = Utility.ChangeType(v, GetType(TValue))
                If v IsNot Nothing Then Return CType(v, TValue)
            End If
            Return Nothing
        End Function

        Friend Function GetColumnValue(columnName As String) As Object
            Dim v As Object = Nothing
            _values.TryGetValue(columnName, v)
            Return v
        End Function

        ''' <summary>Every assignment marks the column dirty, so Save writes it.</summary>
        Public Sub SetColumnValue(columnName As String, oValue As Object)
            If oValue Is DBNull.Value Then oValue = Nothing
            _values(columnName) = oValue
            If Not _dirty.Contains(columnName, StringComparer.OrdinalIgnoreCase) Then _dirty.Add(columnName)
        End Sub

        ''' <summary>
        ''' Gives each declared column its starting value: nullable and identity columns start
        ''' empty, the others with their database default or their type's empty value.
        ''' </summary>
        Protected Overridable Sub SetDefaults()
            For Each col In BaseSchema.Columns
                Dim v As Object = Nothing
                If Not col.IsNullable AndAlso Not col.AutoIncrement Then
                    v = DefaultValue(col)
                    If v Is Nothing Then v = EmptyValue(col.DataType)
                End If
                _values(col.ColumnName) = v
            Next
        End Sub

        ''' <summary>Applies each column's database default (DefaultSetting).</summary>
        Protected Sub ForceDefaults()
            For Each col In BaseSchema.Columns
                Dim v = DefaultValue(col)
                If v IsNot Nothing Then SetColumnValue(col.ColumnName, v)
            Next
        End Sub

        ''' <summary>The .NET value of a SQL Server default such as (getdate()), ((0)) or ('x').</summary>
        Private Shared Function DefaultValue(col As TableSchema.TableColumn) As Object
            Dim d = col.DefaultSetting
            If String.IsNullOrEmpty(d) Then Return Nothing
            d = d.Trim()
            While d.StartsWith("(") AndAlso d.EndsWith(")")
                d = d.Substring(1, d.Length - 2).Trim()
            End While
            Select Case d.ToLowerInvariant()
                Case "getdate()", "sysdatetime()", "current_timestamp"
                    Return DateTime.Now
                Case "getutcdate()"
                    Return DateTime.UtcNow
                Case "newid()"
                    Return Guid.NewGuid()
                Case "null"
                    Return Nothing
            End Select
            If d.StartsWith("N'") Then d = d.Substring(1)
            If d.StartsWith("'") AndAlso d.EndsWith("'") AndAlso d.Length >= 2 Then d = d.Substring(1, d.Length - 2).Replace("''", "'")
            Try
                Return Utility.ChangeType(d, Utility.ClrType(col.DataType))
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Private Shared Function EmptyValue(t As DbType) As Object
            Dim clr = Utility.ClrType(t)
            If clr Is GetType(String) Then Return String.Empty
            If clr Is GetType(Byte()) Then Return Nothing
            If clr Is GetType(DateTime) Then Return New DateTime(1900, 1, 1)
            Return Activator.CreateInstance(clr)
        End Function

        ''' <summary>Copies every column value of another record of the same class.</summary>
        Public Sub CopyFrom(copyInstance As T)
            For Each kv In copyInstance._values
                SetColumnValue(kv.Key, kv.Value)
            Next
        End Sub

#End Region

#Region "Loading"

        ''' <summary>Takes the current row of an open reader; the record is then old, loaded and clean.</summary>
        Public Overridable Sub Load(rdr As IDataReader) Implements IRecordBase.Load
            For i = 0 To rdr.FieldCount - 1
                Dim v = rdr.GetValue(i)
                _values(rdr.GetName(i)) = If(v Is DBNull.Value, Nothing, v)
            Next
            MarkLoaded()
        End Sub

        Public Sub LoadAndCloseReader(rdr As IDataReader)
            Using rdr
                If rdr.Read() Then Load(rdr)
            End Using
        End Sub

        Private Sub MarkLoaded()
            IsNew = False
            IsLoaded = True
            _dirty.Clear()
        End Sub

        Protected Sub LoadByKey(keyID As Object)
            LoadByParam(BaseSchema.PrimaryKey.ColumnName, keyID)
        End Sub

        ''' <summary>Loads the first row where columnName equals paramValue; no row leaves the record as it was.</summary>
        Protected Sub LoadByParam(columnName As String, paramValue As Object)
            Dim q As New Query(BaseSchema)
            q.Top = "1"
            q.AddWhere(columnName, paramValue)
            LoadAndCloseReader(q.ExecuteReader())
        End Sub

#End Region

    End Class

    <Serializable>
    Public MustInherit Class ReadOnlyRecord(Of T As {ReadOnlyRecord(Of T), New})
        Inherits RecordBase(Of T)

        Public Shared Function FetchByID(keyValue As Object) As T
            Dim item As New T()
            item.LoadByKey(keyValue)
            Return If(item.IsLoaded, item, Nothing)
        End Function

    End Class

    <Serializable>
    Public MustInherit Class ActiveRecord(Of T As {ActiveRecord(Of T), New})
        Inherits ReadOnlyRecord(Of T)

        Public Sub Save()
            Save(String.Empty)
        End Sub

        ''' <summary>
        ''' A new record is inserted (its identity read back), a changed old one updated by key.
        ''' An insert sets CreatedBy and ModifiedBy to userName and CreatedOn and ModifiedOn to the
        ''' clock; an update sets ModifiedBy and ModifiedOn.
        ''' </summary>
        Public Overridable Sub Save(userName As String)
            If Not IsNew AndAlso Not IsDirty Then Return
            Dim schema = BaseSchema
            Dim stamp = Sub(col As String, v As Object)
                            If schema.Columns.Contains(col) Then SetColumnValue(col, v)
                        End Sub
            If IsNew Then
                stamp("CreatedOn", DateTime.Now)
                stamp("CreatedBy", userName)
            End If
            stamp("ModifiedOn", DateTime.Now)
            stamp("ModifiedBy", userName)

            Dim qc As QueryCommand
            If IsNew Then
                qc = SqlBuilder.InsertCommand(schema, Function(c) GetColumnValue(c))
                Dim pk = schema.PrimaryKey
                Dim newId = schema.Provider.ExecuteScalar(qc)
                If pk IsNot Nothing AndAlso pk.AutoIncrement AndAlso newId IsNot Nothing AndAlso newId IsNot DBNull.Value Then
                    SetColumnValue(pk.ColumnName, Utility.ChangeType(newId, Utility.ClrType(pk.DataType)))
                End If
            Else
                qc = SqlBuilder.UpdateCommand(schema, DirtyColumns, Function(c) GetColumnValue(c))
                If qc IsNot Nothing Then schema.Provider.ExecuteQuery(qc)
            End If
            MarkOld()
            IsLoaded = True
            MarkClean()
        End Sub

        ''' <summary>
        ''' Deletes the row with this key; where the table has a Deleted or IsDeleted column the row
        ''' is only flagged. Returns the rows affected.
        ''' </summary>
        Public Shared Function Delete(keyID As Object) As Integer
            Dim schema = TableSchemaOfT
            Dim flag = If(schema.Columns.GetColumn("IsDeleted"), schema.Columns.GetColumn("Deleted"))
            If flag Is Nothing Then Return Destroy(keyID)
            Dim qc As New QueryCommand("UPDATE " & schema.QualifiedName & " SET [" & flag.ColumnName & "] = 1 WHERE [" & schema.PrimaryKey.ColumnName & "] = @p0", schema.Provider.Name)
            qc.NewParameter(keyID)
            Return schema.Provider.ExecuteQuery(qc)
        End Function

        ''' <summary>Deletes the rows whose column holds the value, flagging them where Delete(keyID) would.</summary>
        Public Shared Function Delete(columnName As String, oValue As Object) As Integer
            Dim schema = TableSchemaOfT
            Dim flag = If(schema.Columns.GetColumn("IsDeleted"), schema.Columns.GetColumn("Deleted"))
            Dim qc As New QueryCommand(If(flag Is Nothing, "DELETE FROM " & schema.QualifiedName, "UPDATE " & schema.QualifiedName & " SET [" & flag.ColumnName & "] = 1") & " WHERE [" & columnName & "] = @p0", schema.Provider.Name)
            qc.NewParameter(oValue)
            Return schema.Provider.ExecuteQuery(qc)
        End Function

        ''' <summary>Removes the row with this key physically. Returns the rows affected.</summary>
        Public Shared Function Destroy(keyID As Object) As Integer
            Dim schema = TableSchemaOfT
            Dim qc As New QueryCommand("DELETE FROM " & schema.QualifiedName & " WHERE [" & schema.PrimaryKey.ColumnName & "] = @p0", schema.Provider.Name)
            qc.NewParameter(keyID)
            Return schema.Provider.ExecuteQuery(qc)
        End Function

    End Class

End Namespace
