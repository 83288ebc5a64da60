Namespace DAL
Partial Public Class HabilitacaoService

    ''' <summary>
    ''' The PAP grade of the student's qualification (D_Habilitacao of the enrolment, as the course
    ''' certificates read it) for his enrolment in the class; 0 when none is recorded.
    ''' </summary>
    Public Function DaNotaPAPAlunoTurma(ByVal IDAluno As Integer, ByVal IDTurma As Integer) As Double
        Dim ds As DataSet = DB.Select(LinhaMatricula.Fk_MatriculaColumn.QualifiedName).From(LinhaMatricula.Schema) _
            .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .Where(Matricula.Fk_AlunoColumn).IsEqualTo(IDAluno) _
            .And(OfertaCurricular.Fk_TurmaColumn).IsEqualTo(IDTurma).ExecuteDataSet()
        For Each r As DataRow In ds.Tables(0).Rows
            Dim Hab As New Habilitacao(Habilitacao.Columns.Fk_Matricula, CInt(r(0)))
            If Not Hab.IsNew AndAlso Hab.PapHasValue Then Return Hab.Pap
        Next
        Return 0
    End Function

End Class
End Namespace
