Imports SubSonic

Namespace DAL
''' <summary>
''' The school year's holidays, kept in D_FeriadosAnoLetivo.
''' </summary>
Public Class FeriadosService

    ''' <summary>
    ''' True when a holiday not deleted falls on Data's day; the time of day is ignored.
    ''' </summary>
    Public Shared Function EFeriado(ByVal Data As Date) As Boolean
        Return DB.Select(DALIDENT.FeriadosAnoLetivo.Columns.Dia).From(DALIDENT.FeriadosAnoLetivo.Schema) _
            .Where(DALIDENT.FeriadosAnoLetivo.Columns.Dia).IsGreaterThanOrEqualTo(Data.Date) _
            .And(DALIDENT.FeriadosAnoLetivo.Columns.Dia).IsLessThan(Data.Date.AddDays(1)) _
            .And(DALIDENT.FeriadosAnoLetivo.Columns.DeletedOn).IsNull() _
            .GetRecordCount() > 0
    End Function

End Class
End Namespace
