' SQL Server stand-in over SQLite: a reader over Mono.Data.Sqlite's that gives values the types SQL
' Server gives: Int32 for int (SQLite's INTEGER keys and counts come as Int64), DateTime for date
' expressions such as GETDATE() or MAX(Data) (SQLite returns them as text), and for an expression
' column the type that its T-SQL text gives it (TSqlTranslator.SelectTypes), with rows or without.
' It reads the first row ahead, so that the column types are known before Read.
Public Class StandInDataReader
    Inherits DbDataReader

    Private ReadOnly _inner As SqliteDataReader
    Private ReadOnly _command As SqliteCommand
    Private _ahead As Boolean
    Private _hasRow As Boolean
    Private _types As Type()
    Private ReadOnly _selectTypes As List(Of Type())
    Private _result As Integer

    Friend Sub New(inner As SqliteDataReader, command As SqliteCommand, selectTypes As List(Of Type()))
        _inner = inner
        _command = command
        _selectTypes = selectTypes
        ReadAhead()
    End Sub

    Private Sub ReadAhead()
        _types = Nothing
        _hasRow = _inner.FieldCount > 0 AndAlso _inner.Read()
        _ahead = True
    End Sub

    Private Shared Function IsDateText(v As Object) As Boolean
        Dim s = TryCast(v, String)
        Return s IsNot Nothing AndAlso System.Text.RegularExpressions.Regex.IsMatch(s, "^\d{4}-\d\d-\d\d( \d\d:\d\d(:\d\d(\.\d+)?)?)?$")
    End Function

    Public Overrides Function GetFieldType(ordinal As Integer) As Type
        If _types Is Nothing Then
            _types = New Type(_inner.FieldCount - 1) {}
            Dim known = If(_selectTypes IsNot Nothing AndAlso _result < _selectTypes.Count, _selectTypes(_result), Nothing)
            If known IsNot Nothing AndAlso known.Length <> _types.Length Then known = Nothing
            For i = 0 To _types.Length - 1
                Dim t = _inner.GetFieldType(i)
                Dim declared = _inner.GetDataTypeName(i).ToUpperInvariant()
                If declared = "" AndAlso known IsNot Nothing AndAlso known(i) IsNot Nothing Then
                    t = known(i)
                ElseIf t Is GetType(Long) AndAlso declared <> "BIGINT" Then
                    t = GetType(Integer)
                ElseIf declared = "" AndAlso _hasRow AndAlso IsDateText(_inner.GetValue(i)) Then
                    t = GetType(DateTime)
                End If
                _types(i) = t
            Next
        End If
        Return _types(ordinal)
    End Function

    Public Overrides Function GetValue(ordinal As Integer) As Object
        Dim t = GetFieldType(ordinal)
        Dim v = _inner.GetValue(ordinal)
        If v Is DBNull.Value OrElse v.GetType() Is t Then Return v
        If t Is GetType(Integer) AndAlso TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
        If t Is GetType(DateTime) AndAlso IsDateText(v) Then Return DateTime.Parse(CStr(v), Globalization.CultureInfo.InvariantCulture)
        If t IsNot GetType(DateTime) AndAlso (TypeOf v Is Double OrElse TypeOf v Is Long AndAlso t IsNot GetType(Integer)) Then Return Convert.ChangeType(v, t, Globalization.CultureInfo.InvariantCulture)
        Return v
    End Function

    Public Overrides Function Read() As Boolean
        If _ahead Then
            _ahead = False
            Return _hasRow
        End If
        Return _inner.Read()
    End Function

    Public Overrides Function NextResult() As Boolean
        If Not _inner.NextResult() Then Return False
        _result += 1
        ReadAhead()
        Return True
    End Function

    Public Overrides Function GetValues(values() As Object) As Integer
        Dim n = Math.Min(values.Length, FieldCount)
        For i = 0 To n - 1
            values(i) = GetValue(i)
        Next
        Return n
    End Function

    Public Overrides ReadOnly Property FieldCount As Integer
        Get
            Return _inner.FieldCount
        End Get
    End Property

    Public Overrides ReadOnly Property HasRows As Boolean
        Get
            Return _hasRow OrElse Not _ahead AndAlso _inner.HasRows
        End Get
    End Property

    Public Overrides ReadOnly Property IsClosed As Boolean
        Get
            Return _inner.IsClosed
        End Get
    End Property

    Public Overrides ReadOnly Property RecordsAffected As Integer
        Get
            Return _inner.RecordsAffected
        End Get
    End Property

    Public Overrides ReadOnly Property Depth As Integer
        Get
            Return 0
        End Get
    End Property

    Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
        Get
            Return GetValue(ordinal)
        End Get
    End Property

    Default Public Overrides ReadOnly Property Item(name As String) As Object
        Get
            Return GetValue(GetOrdinal(name))
        End Get
    End Property

    ''' <summary>
    ''' Also disposes the command, which SqlDataReader.Close leaves to its caller.
    ''' </summary>
    Public Overrides Sub Close()
        _inner.Close()
        _command.Dispose()
    End Sub

    Public Overrides Function GetName(ordinal As Integer) As String
        Return _inner.GetName(ordinal)
    End Function

    Public Overrides Function GetOrdinal(name As String) As Integer
        Return _inner.GetOrdinal(name)
    End Function

    Public Overrides Function GetDataTypeName(ordinal As Integer) As String
        Return _inner.GetDataTypeName(ordinal)
    End Function

    Public Overrides Function GetSchemaTable() As DataTable
        ' Comes straight from SQLite, so its column types may not match those GetFieldType reports
        ' here, unlike SqlDataReader's.
        Return _inner.GetSchemaTable()
    End Function

    Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
        Return _inner.IsDBNull(ordinal)
    End Function

    Public Overrides Function GetEnumerator() As IEnumerator
        Return New DbEnumerator(Me)
    End Function

    Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
        Return Convert.ToBoolean(GetValue(ordinal))
    End Function

    Public Overrides Function GetByte(ordinal As Integer) As Byte
        Return Convert.ToByte(GetValue(ordinal))
    End Function

    Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
        Return _inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
    End Function

    Public Overrides Function GetChar(ordinal As Integer) As Char
        Return Convert.ToChar(GetValue(ordinal))
    End Function

    Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
        Return _inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
    End Function

    Public Overrides Function GetDateTime(ordinal As Integer) As DateTime
        Dim v = GetValue(ordinal)
        If TypeOf v Is String Then Return DateTime.Parse(CStr(v), Globalization.CultureInfo.InvariantCulture)
        Return Convert.ToDateTime(v)
    End Function

    Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
        Return Convert.ToDecimal(GetValue(ordinal))
    End Function

    Public Overrides Function GetDouble(ordinal As Integer) As Double
        Return Convert.ToDouble(GetValue(ordinal))
    End Function

    Public Overrides Function GetFloat(ordinal As Integer) As Single
        Return Convert.ToSingle(GetValue(ordinal))
    End Function

    Public Overrides Function GetGuid(ordinal As Integer) As Guid
        Return _inner.GetGuid(ordinal)
    End Function

    Public Overrides Function GetInt16(ordinal As Integer) As Short
        Return Convert.ToInt16(GetValue(ordinal))
    End Function

    Public Overrides Function GetInt32(ordinal As Integer) As Integer
        Return Convert.ToInt32(GetValue(ordinal))
    End Function

    Public Overrides Function GetInt64(ordinal As Integer) As Long
        Return Convert.ToInt64(GetValue(ordinal))
    End Function

    Public Overrides Function GetString(ordinal As Integer) As String
        Return Convert.ToString(GetValue(ordinal), Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
