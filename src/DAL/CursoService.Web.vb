Namespace DAL
Partial Public Class CursoService

    ''' <summary>
    ''' The highest grade of the class's modules that is still a fail: a module grade counts only
    ''' above it (MatriculaService.IDsESituacoes and ImpressoesServiceNew2 compare with "&gt;"; their comment gives
    ''' 9.4, so 9.5 and up, which round to 10 on the 0-20 scale, pass).
    ''' </summary>
    Public Shared Function GetNotaMaximaNegativa(ByVal IDTurma As Integer) As Double
        Return 9.4
    End Function

    ''' <summary>The subject whose internal code (CodigoInternoDiscipExtra) is CodigoInterno, or 0.</summary>
    Public Function GetPKDisciplinaPeloCodigoInterno(ByVal CodigoInterno As String) As Integer
        Return Actualizacoes_Funcoes4.GetPKDisciplinaPeloCodigoInterno(Databases.SubSonicProvider, CInt(CodigoInterno))
    End Function

    ''' <summary>The shifts (PK_OfertaTurno) of the curricular offer.</summary>
    Public Function GetFKsOfertasTurno(ByVal FKOfertaCurricular As Integer) As List(Of Integer)
        Dim ds As DataSet = DB.Select(OfertaTurno.Columns.Pk_OfertaTurno).From(OfertaTurno.Schema).Where(OfertaTurno.Columns.Fk_OfertaCurricular).IsEqualTo(FKOfertaCurricular).ExecuteDataSet()
        Return ds.Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToList()
    End Function

End Class
End Namespace
