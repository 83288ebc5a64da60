Namespace DAL
Partial Public Class ProfessorWebServise

    ''' <summary>The short name (NomeReduzido) of each of the teachers that has one, by PK_Professor.</summary>
    Public Function GetNomeReduzidoProfessores(ByVal IDsProfessores As List(Of Integer)) As Dictionary(Of Integer, String)
        Dim Nomes As New Dictionary(Of Integer, String)
        ' A null or empty list returns an empty dictionary at once, so no query is built with an
        ' empty IN list.
        If IDsProfessores Is Nothing OrElse IDsProfessores.Count = 0 Then Return Nomes
        ' All requested teachers come back from one query filtered with IN on the key, so a
        ' repeated ID in the list still yields one row.
        For Each p As Professor In New ProfessorCollection().Where(Professor.Columns.Pk_Professor, SubSonic.Comparison.In, IDsProfessores).Load()
            ' Teachers with a blank or whitespace short name get no entry, so callers must expect
            ' missing keys rather than empty strings.
            If Not String.IsNullOrWhiteSpace(p.NomeReduzido) Then Nomes(p.Pk_Professor) = p.NomeReduzido
        Next
        Return Nomes
    End Function

    ''' <summary>
    ''' The lessons (summaries) and hours (start to end) given in a module distribution on the shifts
    ''' listed, by curricular module, as FaltasService.AssiduidadeTurno counts them: each summary once, unnumbered ones
    ''' left out.
    ''' </summary>
    Public Function GetTotalSumariosDoModulo(ByVal IDDistribuicaoModulo As Integer, ByVal IDsOfertaTurno As List(Of Integer)) As Dictionary(Of Integer, Tuple(Of Integer, Double))
        Dim Totais As New Dictionary(Of Integer, Tuple(Of Integer, Double))
        Dim ds As DataSet = DB.Select(ProfessorSumario.Pk_ProfessorSumarioColumn.QualifiedName, DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName, ProfessorSumario.HoraInicioColumn.QualifiedName,
                                      ProfessorSumario.HoraFimColumn.QualifiedName, ProfessorSumario.SumarioNaoNumeradoColumn.QualifiedName).From(ProfessorSumario.Schema) _
            .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, ProfessorSumario.Fk_DistribuicaoModuloColumn) _
            .Where(ProfessorSumario.Fk_DistribuicaoModuloColumn).IsEqualTo(IDDistribuicaoModulo) _
            .And(ProfessorSumario.Fk_OfertaTurnoColumn).In(IDsOfertaTurno).ExecuteDataSet
        For Each r As DataRow In ds.Tables(0).Rows
            ' A null or missing flag reads as False, so such a summary is counted.
            If r.Try(Of Boolean)("SumarioNaoNumerado", False) Then Continue For
            ' A row without a curricular module is totalled under key 0.
            Dim IDModulo As Integer = r.Try(Of Integer)("Fk_ModuloCurricular", 0)
            ' Missing times default to 00:00, and TotalHours keeps fractions of an hour.
            Dim Horas As Double = UtilService.CalculaDiferencaEntreHoras(r.Try(Of String)("HoraInicio", "00:00"), r.Try(Of String)("HoraFim", "00:00")).TotalHours
            ' Tuples cannot be changed, so each summary replaces the entry with a new one: Item1
            ' counts summaries and Item2 sums hours, so two 1.5-hour summaries in module 7 give
            ' (2, 3.0).
            Dim Antes As Tuple(Of Integer, Double) = If(Totais.ContainsKey(IDModulo), Totais(IDModulo), Tuple.Create(0, 0.0))
            Totais(IDModulo) = Tuple.Create(Antes.Item1 + 1, Antes.Item2 + Horas)
        Next
        Return Totais
    End Function

End Class
End Namespace
