Imports System.Runtime.CompilerServices

Namespace Extensions

    ''' <summary>
    ''' Text helpers.
    ''' </summary>
    Public Module StringExt

        ''' <summary>
        ''' String.Format with the text as the format: "{0}.xml".FormatWith("a") gives "a.xml".
        ''' </summary>
        <Extension()>
        Public Function FormatWith(format As String, ParamArray args() As Object) As String
            Return String.Format(format, args)
        End Function

        ''' <summary>
        ''' The text made safe inside a quoted SQL literal: each ' doubled.
        ''' </summary>
        <Extension()>
        Public Function EscapeToSql(value As String) As String
            If value Is Nothing Then Return ""
            Return value.Replace("'", "''")
        End Function

    End Module

End Namespace
