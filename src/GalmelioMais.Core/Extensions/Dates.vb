Imports System.Globalization
Imports System.Runtime.CompilerServices

Namespace Extensions

    ''' <summary>
    ''' Dates and hours as the programs write and read them: "dd-MM-yyyy" for people,
    ''' "yyyyMMdd" for SQL, and hours of the day as "HH:mm" text.
    ''' </summary>
    Public Module Dates

        ''' <summary>
        ''' "dd-MM-yyyy", every part zero padded: 5 March 2024 gives "05-03-2024".
        ''' </summary>
        <Extension()>
        Public Function To_ddmmyyyy_ZeroPadded(value As Date) As String
            Return value.ToString("dd-MM-yyyy", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' "dd-MM-yyyy HH:mm:ss".
        ''' </summary>
        <Extension()>
        Public Function To_ddmmyyyyhhmmss(value As Date) As String
            Return value.ToString("dd-MM-yyyy HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' The day as SQL Server reads it in any language setting, and as a number: "yyyyMMdd".
        ''' </summary>
        <Extension()>
        Public Function ToSqlDate(value As Date) As String
            Return value.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' The day and time as SQL Server reads them in any language setting: "yyyyMMdd HH:mm:ss".
        ''' </summary>
        <Extension()>
        Public Function ToSqlDateTime(value As Date) As String
            Return value.ToString("yyyyMMdd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' True when value reads as a date.
        ''' </summary>
        <Extension()>
        Public Function IsDate(value As String) As Boolean
            Return Information.IsDate(value)
        End Function

        ''' <summary>
        ''' True when value is an hour of the day, "H:mm" or "HH:mm" (seconds allowed).
        ''' </summary>
        Public Function EHora(value As String) As Boolean
            Return ReadHora(value).HasValue
        End Function

        ''' <summary>
        ''' True when hora lies strictly between inicio and fim.
        ''' </summary>
        Public Function HoraFicaEntre(hora As String, inicio As String, fim As String) As Boolean
            Return ReadHora(inicio) < ReadHora(hora) AndAlso ReadHora(hora) < ReadHora(fim)
        End Function

        ''' <summary>
        ''' True when hora is at or before referencia.
        ''' </summary>
        Public Function HoraAntes(hora As String, referencia As String) As Boolean
            Return ReadHora(hora) <= ReadHora(referencia)
        End Function

        ''' <summary>
        ''' True when hora is at or after referencia.
        ''' </summary>
        Public Function HoraDepois(hora As String, referencia As String) As Boolean
            Return ReadHora(hora) >= ReadHora(referencia)
        End Function

        Private Function ReadHora(value As String) As TimeSpan?
            Dim result As Date
            If value IsNot Nothing AndAlso Date.TryParseExact(value.Trim(), {"H:mm", "HH:mm", "H:mm:ss", "HH:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None, result) Then
                Return result.TimeOfDay
            End If
            Return Nothing
        End Function

    End Module

End Namespace
