Imports SubSonic

Namespace DAL
''' <summary>
''' The lesson-period grid of a school year (D_AnoLectivoTempoLectivoTurma): rows with
''' FK_TurmaSeAplicavel 0 are the year's shared grid, the others a class's own copy of it.
''' </summary>
Public Class AnoLectivoService

    ''' <summary>
    ''' Makes sure the class has its own grid in the school year (PK_AnoLectivo): when it has no
    ''' row yet, the year's shared rows are copied for it, with Origem as the user of the copy.
    ''' </summary>
    Public Shared Sub CheckTurmaTemGrelhaTempos(ByVal PKAnoLectivo As Integer, ByVal IDTurma As Integer, ByVal Origem As String)
        If IDTurma = 0 Then Exit Sub
        Dim linhas As AnoLectivoTempoLectivoTurmaCollection = DB.Select().From(AnoLectivoTempoLectivoTurma.Schema) _
            .Where(AnoLectivoTempoLectivoTurma.Columns.Fk_AnoLectivo).IsEqualTo(PKAnoLectivo) _
            .And(AnoLectivoTempoLectivoTurma.Columns.Fk_TurmaSeAplicavel).In(New List(Of Integer) From {0, IDTurma}) _
            .ExecuteAsCollection(Of AnoLectivoTempoLectivoTurmaCollection)()
        If linhas.Any(Function(x) x.Fk_TurmaSeAplicavel = IDTurma) Then Exit Sub
        For Each partilhada As AnoLectivoTempoLectivoTurma In linhas.Where(Function(x) x.Fk_TurmaSeAplicavel = 0).ToList()
            Dim nova As New AnoLectivoTempoLectivoTurma()
            nova.Fk_AnoLectivo = PKAnoLectivo
            nova.Tempo = partilhada.Tempo
            nova.HoraInicio = partilhada.HoraInicio
            nova.HoraTermo = partilhada.HoraTermo
            nova.Fk_TurmaSeAplicavel = IDTurma
            nova.Save(Origem)
        Next
    End Sub

    ''' <summary>CheckTurmaTemGrelhaTempos for every D_AnoLectivo row of the school year Ano (e.g. 2020).</summary>
    Public Shared Sub CheckTurmaTemGrelhaTempos_PeloAno(ByVal Ano As Integer, ByVal IDTurma As Integer, ByVal Origem As String)
        Dim anos As AnoLectivoCollection = DB.Select().From(AnoLectivo.Schema).Where(AnoLectivo.Columns.Ano).IsEqualTo(Ano) _
            .ExecuteAsCollection(Of AnoLectivoCollection)()
        For Each a As AnoLectivo In anos
            CheckTurmaTemGrelhaTempos(a.Pk_AnoLectivo, IDTurma, Origem)
        Next
    End Sub

    ''' <summary>The grid rows of the school's year Ano for the class (IDTurma 0: the shared grid).</summary>
    Private Function LinhasGrelha(ByVal IDEscola As Integer, ByVal Ano As Integer, ByVal IDTurma As Integer) As List(Of AnoLectivoTempoLectivoTurma)
        Dim anos As List(Of Integer) = DB.Select(AnoLectivo.Columns.Pk_AnoLectivo).From(AnoLectivo.Schema) _
            .Where(AnoLectivo.Columns.Fk_Escola).IsEqualTo(IDEscola).And(AnoLectivo.Columns.Ano).IsEqualTo(Ano) _
            .ExecuteDataSet().Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToList()
        If anos.Count = 0 Then Return New List(Of AnoLectivoTempoLectivoTurma)
        Return DB.Select().From(AnoLectivoTempoLectivoTurma.Schema) _
            .Where(AnoLectivoTempoLectivoTurma.Columns.Fk_AnoLectivo).In(anos) _
            .And(AnoLectivoTempoLectivoTurma.Columns.Fk_TurmaSeAplicavel).IsEqualTo(IDTurma) _
            .ExecuteAsCollection(Of AnoLectivoTempoLectivoTurmaCollection)().ToList()
    End Function

    ''' <summary>
    ''' Start and end time of lesson period Tempo in the school's year (the class's grid, IDTurma
    ''' 0: the shared one), as {HoraInicio, HoraTermo}; {"", ""} when the period is not in it.
    ''' </summary>
    Public Function DaHoraInicioFimTempoLectivo(ByVal IDEscola As Integer, ByVal Ano As Integer, ByVal Tempo As Integer, ByVal IDTurma As Integer) As List(Of String)
        Dim l As AnoLectivoTempoLectivoTurma = LinhasGrelha(IDEscola, Ano, IDTurma).FirstOrDefault(Function(x) x.Tempo = Tempo)
        If l Is Nothing Then Return New List(Of String) From {"", ""}
        Return New List(Of String) From {If(l.HoraInicio, ""), If(l.HoraTermo, "")}
    End Function

    ''' <summary>
    ''' The key (PK_AnoLectivoTempoLectivo) of the period that starts at HoraInicio in the class's
    ''' grid of the school's year Ano, else in the shared grid; 0 when neither has one.
    ''' </summary>
    Public Function GetPKTempoLectivo(ByVal IDEscola As Integer, ByVal Ano As Integer, ByVal HoraInicio As String, ByVal IDTurma As Integer) As Integer
        If String.IsNullOrWhiteSpace(HoraInicio) Then Return 0
        For Each turma As Integer In {IDTurma, 0}.Distinct()
            Dim l As AnoLectivoTempoLectivoTurma = LinhasGrelha(IDEscola, Ano, turma) _
                .FirstOrDefault(Function(x) UtilService.CalculaDiferencaEntreHoras(x.HoraInicio, HoraInicio) = TimeSpan.Zero)
            If l IsNot Nothing Then Return l.Pk_AnoLectivoTempoLectivo
        Next
        Return 0
    End Function

End Class
End Namespace
