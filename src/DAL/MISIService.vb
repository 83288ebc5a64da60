Imports SubSonic

Namespace DAL
    ''' <summary>
    ''' The checks that the ministry (MISI) exports make on an enrolment's situation.
    ''' </summary>
    Public Class MISIService

        ' D_SituacaoMatricula's EF (excluído por faltas).
        Private Const SituacaoExcluidoFaltas As Integer = 4

        ''' <summary>
        ''' True when the enrolment has lines and every one of them (one per subject) is in
        ''' situation EF, excluded for absences.
        ''' </summary>
        Public Function VerificaAlunoExcluidoFaltasTodasDisciplinas(ByVal IDMatricula As Integer) As Boolean
            Dim ds As DataSet = DB.Select(LinhaMatricula.Columns.Fk_SituacaoMatricula).From(LinhaMatricula.Schema).Where(LinhaMatricula.Columns.Fk_Matricula).IsEqualTo(IDMatricula).ExecuteDataSet()
            Dim linhas = ds.Tables(0).Rows.Cast(Of DataRow)()
            Return linhas.Any() AndAlso linhas.All(Function(r) Not IsDBNull(r(0)) AndAlso CInt(r(0)) = SituacaoExcluidoFaltas)
        End Function

    End Class
End Namespace
