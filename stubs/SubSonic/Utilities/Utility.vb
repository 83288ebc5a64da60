' Stand-in for SubSonic 2, written for this project (SubSonic is not served on NuGet).
' Value conversions between what a provider returns and the types the records ask for.
Imports System.Globalization

Namespace Global.SubSonic.Utilities

    Public Class Utility

        ''' <summary>value as type t (or t's underlying type when t is Nullable); Nothing for NULL.</summary>
        Public Shared Function ChangeType(value As Object, t As Type) As Object
            If value Is Nothing OrElse value Is DBNull.Value Then Return Nothing
            Dim u = If(Nullable.GetUnderlyingType(t), t)
            If u.IsInstanceOfType(value) OrElse u Is GetType(Object) Then Return value
            If u Is GetType(Guid) Then Return If(TypeOf value Is Byte(), New Guid(CType(value, Byte())), New Guid(value.ToString()))
            If u.IsEnum Then Return [Enum].ToObject(u, Convert.ToInt64(value, CultureInfo.InvariantCulture))
            If u Is GetType(String) Then Return Convert.ToString(value, CultureInfo.InvariantCulture)
            If TypeOf value Is String Then
                Dim s = CStr(value)
                If u Is GetType(Boolean) Then
                    If s = "1" Then Return True
                    If s = "0" Then Return False
                End If
                If u Is GetType(DateTime) Then Return DateTime.Parse(s, CultureInfo.InvariantCulture)
                If u Is GetType(TimeSpan) Then Return TimeSpan.Parse(s, CultureInfo.InvariantCulture)
            End If
            If u Is GetType(TimeSpan) AndAlso TypeOf value Is DateTime Then Return CType(value, DateTime).TimeOfDay
            Return Convert.ChangeType(value, u, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The .NET type that holds a column of this DbType.</summary>
        Public Shared Function ClrType(t As DbType) As Type
            Select Case t
                Case DbType.Int32 : Return GetType(Integer)
                Case DbType.Int64 : Return GetType(Long)
                Case DbType.Int16 : Return GetType(Short)
                Case DbType.Byte : Return GetType(Byte)
                Case DbType.Boolean : Return GetType(Boolean)
                Case DbType.Decimal, DbType.Currency, DbType.VarNumeric : Return GetType(Decimal)
                Case DbType.Double : Return GetType(Double)
                Case DbType.Single : Return GetType(Single)
                Case DbType.Date, DbType.DateTime, DbType.DateTime2, DbType.DateTimeOffset : Return GetType(DateTime)
                Case DbType.Time : Return GetType(TimeSpan)
                Case DbType.Guid : Return GetType(Guid)
                Case DbType.Binary : Return GetType(Byte())
                Case Else : Return GetType(String)
            End Select
        End Function

    End Class

End Namespace
