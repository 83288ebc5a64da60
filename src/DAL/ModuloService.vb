Imports BriteRix.DALDTOs
Imports SubSonic

Namespace DAL
''' <summary>
''' Look-ups about curricular modules: a module (C_ModuloCurricular) is given to a class through a
''' distribution (M_DistribuicaoModulo) of one of its curricular offers, and a student's grade in
''' it is a module line (M_LinhaMatriculaModulo) of his enrolment line. A module whose
''' CodigoInterno is negative is a UFCD. Module situation 4 is EF and 5 is NF.
''' </summary>
Public Class ModuloService

    Private Const SituacaoModuloEF As Integer = 4
    Private Const SituacaoModuloNF As Integer = 5

#Region "UFCD"
    ''' <summary>True when the module is a UFCD (negative CodigoInterno).</summary>
    Public Function checkModuloUFCD(ByVal IDModuloCurricular As Integer) As Boolean
        Dim m As New ModuloCurricular(IDModuloCurricular)
        Return Not m.IsNew AndAlso m.CodigoInterno < 0
    End Function

    ''' <summary>The module's own code when it is a UFCD, else Codigo as given (the label in the course's order).</summary>
    Public Function CheckCodigoModuloUFCD(ByVal IDModuloCurricular As Integer, ByVal Codigo As String) As String
        Dim m As New ModuloCurricular(IDModuloCurricular)
        If Not m.IsNew AndAlso m.CodigoInterno < 0 Then Return m.Codigo
        Return Codigo
    End Function

    ''' <summary>The own code of each UFCD module line of the enrolment lines, by PK_LinhaMatriculaModulo.</summary>
    Public Function CheckCodigoModuloUFCD(ByVal IDsLinhaMatricula As List(Of Integer)) As Dictionary(Of Integer, String)
        Dim res As New Dictionary(Of Integer, String)
        If IDsLinhaMatricula Is Nothing OrElse IDsLinhaMatricula.Count = 0 Then Return res
        Dim ds As DataSet = DB.Select(LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName, ModuloCurricular.CodigoColumn.QualifiedName).From(LinhaMatriculaModulo.Schema) _
            .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
            .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
            .Where(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn).In(IDsLinhaMatricula) _
            .And(ModuloCurricular.CodigoInternoColumn).IsLessThan(0).ExecuteDataSet()
        For Each r As DataRow In ds.Tables(0).Rows
            res(CInt(r(0))) = If(IsDBNull(r(1)), "", CStr(r(1)))
        Next
        Return res
    End Function

    ''' <summary>
    ''' True when the module with this CodigoInterno belongs to the Portuguese programme in force in
    ''' 2016/2017: its school years of start and end (when set) include 2016.
    ''' </summary>
    Public Function CheckModulosPortugues2016_2017(ByVal CodigoInterno As Integer) As Boolean
        Dim dt As DataTable = DB.Select(ModuloCurricular.Columns.AnoLetivoDeInicio, ModuloCurricular.Columns.AnoLetivoDeTermo).From(ModuloCurricular.Schema) _
            .Where(ModuloCurricular.Columns.CodigoInterno).IsEqualTo(CodigoInterno).ExecuteDataSet().Tables(0)
        For Each r As DataRow In dt.Rows
            Dim inicio As Integer = If(IsDBNull(r(0)), 0, CInt(r(0)))
            Dim termo As Integer = If(IsDBNull(r(1)), 0, CInt(r(1)))
            If (inicio = 0 OrElse inicio <= 2016) AndAlso (termo = 0 OrElse termo >= 2016) Then Return True
        Next
        Return False
    End Function
#End Region

#Region "Notas e situações"
    ''' <summary>
    ''' For a module in situation EF: the grade when it was given after the EF date
    ''' (DataSituacaoModulo), else ValorAlternativo (shown as "EF").
    ''' </summary>
    Public Function CheckMostraNotaModulo_EF(ByVal Nota As Double, ByVal ValorAlternativo As Integer, ByVal DataNota As Date, ByVal DataSituacaoModulo As Date) As Double
        If Nota > 0 AndAlso DataNota.Date > DataSituacaoModulo.Date Then Return Nota
        Return ValorAlternativo
    End Function

    Private Function ModulosComSituacao(ByVal IDsDistribuicaoModulo As List(Of Integer), ByVal Situacoes As List(Of Integer)) As Dictionary(Of Integer, List(Of Tuple(Of Integer, String, Date)))
        Dim res As New Dictionary(Of Integer, List(Of Tuple(Of Integer, String, Date)))
        If IDsDistribuicaoModulo Is Nothing OrElse IDsDistribuicaoModulo.Count = 0 Then Return res
        Dim ds As DataSet = DB.Select(LinhaMatricula.Fk_MatriculaColumn.QualifiedName, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName,
                                      LinhaMatriculaModulo.Fk_SituacaoModuloColumn.QualifiedName, LinhaMatriculaModulo.DataSituacaoModuloColumn.QualifiedName,
                                      LinhaMatriculaModulo.DataNotaColumn.QualifiedName).From(LinhaMatriculaModulo.Schema) _
            .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
            .Where(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn).In(IDsDistribuicaoModulo) _
            .And(LinhaMatriculaModulo.Fk_SituacaoModuloColumn).In(Situacoes).ExecuteDataSet()
        For Each r As DataRow In ds.Tables(0).Rows
            Dim matricula As Integer = CInt(r(0))
            Dim situacao As Integer = CInt(r(2))
            Dim data As Date = If(Not IsDBNull(r(3)), CDate(r(3)), If(Not IsDBNull(r(4)), CDate(r(4)), New Date(1900, 1, 1)))
            If Not res.ContainsKey(matricula) Then res.Add(matricula, New List(Of Tuple(Of Integer, String, Date)))
            res(matricula).Add(Tuple.Create(CInt(r(1)), If(situacao = SituacaoModuloEF, "EF", "NF"), data.Date))
        Next
        Return res
    End Function

    ''' <summary>
    ''' The enrolments with a module of these distributions in situation EF or NF, by PK_Matricula:
    ''' (distribution, "EF"/"NF", date of the situation).
    ''' </summary>
    Public Function GetListaAlunosComModulos_EF_NF(ByVal IDsDistribuicaoModulo As List(Of Integer)) As Dictionary(Of Integer, List(Of Tuple(Of Integer, String, Date)))
        Return ModulosComSituacao(IDsDistribuicaoModulo, New List(Of Integer) From {SituacaoModuloEF, SituacaoModuloNF})
    End Function

    ''' <summary>As GetListaAlunosComModulos_EF_NF, for situation NF only.</summary>
    Public Function GetListaAlunosDistribuicaoModulos_NF(ByVal IDsDistribuicaoModulo As List(Of Integer)) As Dictionary(Of Integer, List(Of Tuple(Of Integer, String, Date)))
        Return ModulosComSituacao(IDsDistribuicaoModulo, New List(Of Integer) From {SituacaoModuloNF})
    End Function

    ''' <summary>The process numbers of the students with a grade above 0 in the distribution.</summary>
    Public Function VerificaDistribuicaoModuloJaTemNotas(ByVal IDDistribuicaoModulo As Integer) As List(Of Integer)
        Dim ds As DataSet = DB.Select("DISTINCT " & Matricula.Fk_AlunoColumn.QualifiedName).From(LinhaMatriculaModulo.Schema) _
            .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
            .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
            .Where(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn).IsEqualTo(IDDistribuicaoModulo) _
            .And(LinhaMatriculaModulo.NotaColumn).IsGreaterThan(0).ExecuteDataSet()
        Dim res As New List(Of Integer)
        For Each r As DataRow In ds.Tables(0).Rows
            Dim aluno As New Entidade
            aluno.LoadAluno(CInt(r(0)))
            res.Add(aluno.Processo)
        Next
        Return res
    End Function

    ''' <summary>
    ''' ds.Tables(0) is the list of students (IDLinhaMatricula, FK_Aluno, NumOrdem, Situacao,
    ''' NomeAluno, Processo). Returns a copy of it with each student's grade in the module
    ''' (IDModulo, a curricular module) in the class: Nota, DataNota and FKSituacaoModulo (0 and
    ''' empty when there is no module line).
    ''' </summary>
    Public Function DaListaAlunosClassificacoesModulosProfessorDataTable(ByVal ds As DataSet, ByVal IDModulo As Integer, ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal IDEscola As Integer, ByVal IDComponenteFormacao As Integer) As DataTable
        Dim res As DataTable = ds.Tables(0).Copy()
        res.Columns.Add("Nota", GetType(Double))
        res.Columns.Add("DataNota", GetType(Date))
        res.Columns.Add("FKSituacaoModulo", GetType(Integer))
        Dim linhas As List(Of Integer) = res.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("IDLinhaMatricula"))).Distinct().ToList()
        Dim notas As New Dictionary(Of Integer, DataRow)
        If linhas.Count > 0 Then
            Dim dt As DataTable = DB.Select(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName, LinhaMatriculaModulo.NotaColumn.QualifiedName,
                                            LinhaMatriculaModulo.DataNotaColumn.QualifiedName, LinhaMatriculaModulo.Fk_SituacaoModuloColumn.QualifiedName).From(LinhaMatriculaModulo.Schema) _
                .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
                .Where(LinhaMatriculaModulo.Fk_LinhaMatriculaColumn).In(linhas) _
                .And(DistribuicaoModulo.Fk_ModuloCurricularColumn).IsEqualTo(IDModulo) _
                .And(OfertaCurricular.Fk_TurmaColumn).IsEqualTo(IDTurma).ExecuteDataSet().Tables(0)
            For Each r As DataRow In dt.Rows
                notas(CInt(r(0))) = r
            Next
        End If
        For Each r As DataRow In res.Rows
            Dim n As DataRow = Nothing
            If notas.TryGetValue(CInt(r("IDLinhaMatricula")), n) Then
                r("Nota") = If(IsDBNull(n(1)), 0, CDbl(n(1)))
                r("DataNota") = n(2)
                r("FKSituacaoModulo") = If(IsDBNull(n(3)), 0, CInt(n(3)))
            Else
                r("Nota") = 0
                r("FKSituacaoModulo") = 0
            End If
        Next
        res.AcceptChanges()
        Return res
    End Function
#End Region

#Region "Módulos e anos"
    ''' <summary>Per module line: its curricular module, its class's FK_Ano and school year.</summary>
    Private Function DadosDasLinhasModulo(ByVal IDsLinhaMatriculaModulo As IEnumerable(Of Integer)) As DataTable
        Dim l As List(Of Integer) = IDsLinhaMatriculaModulo.Distinct().ToList()
        If l.Count = 0 Then l.Add(0)
        Return DB.Select(LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName, DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName,
                         Turma.Fk_AnoColumn.QualifiedName, Turma.AnoLectivoColumn.QualifiedName).From(LinhaMatriculaModulo.Schema) _
            .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
            .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
            .Where(LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn).In(l).ExecuteDataSet().Tables(0)
    End Function

    ''' <summary>The year of the course (1, 2, 3: FK_Ano 14 to 16) or, outside it, the school year number (FK_Ano less 4).</summary>
    Private Shared Function AnoDoCurso(ByVal FKAno As Integer) As Integer
        Return If(FKAno >= Ano._10ºAno AndAlso FKAno <= Ano._12ºAno, FKAno - 13, FKAno - 4)
    End Function

    ''' <summary>The FK_Ano of the class in which the module line's module is given (0 when unknown).</summary>
    Public Function DaIDAnoDoModulo(ByVal IDLinhaMatriculaModulo As Integer) As Integer
        Dim dt As DataTable = DadosDasLinhasModulo({IDLinhaMatriculaModulo})
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(2)) Then Return 0
        Return CInt(dt.Rows(0)(2))
    End Function

    ''' <summary>The description of that year, e.g. "11º" (or "2º" with AnoCurricular123); "" when unknown.</summary>
    Public Function DaAnoDoModulo(ByVal IDLinhaMatriculaModulo As Integer, ByVal AnoCurricular123 As Boolean) As String
        Dim fkAno As Integer = DaIDAnoDoModulo(IDLinhaMatriculaModulo)
        If fkAno = 0 Then Return ""
        Return UtilService.GetDescricaoAnoCurricular(fkAno, AnoCurricular123)
    End Function

    ''' <summary>
    ''' The year of the course of each module line, by PK_LinhaMatriculaModulo, as "1º Ano"; with
    ''' ComAnoLectivo followed by the school year, "1º Ano (2019/2020)".
    ''' </summary>
    Public Function GetAnosDosModulos(ByVal IDsLinhaMatriculaModulo As List(Of Integer), ByVal ComAnoLectivo As Boolean) As Dictionary(Of Integer, String)
        Dim res As New Dictionary(Of Integer, String)
        For Each r As DataRow In DadosDasLinhasModulo(IDsLinhaMatriculaModulo).Rows
            Dim texto As String = AnoDoCurso(CInt(r(2))) & "º Ano"
            If ComAnoLectivo Then texto &= " (" & CInt(r(3)) & "/" & (CInt(r(3)) + 1) & ")"
            res(CInt(r(0))) = texto
        Next
        Return res
    End Function

    ''' <summary>The school year of each module line's class, by PK_LinhaMatriculaModulo, as "2019/2020".</summary>
    Public Function GetAnosLetivosDosModulos(ByVal IDsLinhaMatriculaModulo As List(Of Integer)) As Dictionary(Of Integer, String)
        Dim res As New Dictionary(Of Integer, String)
        For Each r As DataRow In DadosDasLinhasModulo(IDsLinhaMatriculaModulo).Rows
            res(CInt(r(0))) = CInt(r(3)) & "/" & (CInt(r(3)) + 1)
        Next
        Return res
    End Function

    ''' <summary>The curricular module of each module line, by PK_LinhaMatriculaModulo.</summary>
    Public Function GetPKModulo(ByVal IDsLinhaMatriculaModulo As List(Of Integer)) As Dictionary(Of Integer, Integer)
        Dim res As New Dictionary(Of Integer, Integer)
        For Each r As DataRow In DadosDasLinhasModulo(IDsLinhaMatriculaModulo).Rows
            res(CInt(r(0))) = CInt(r(1))
        Next
        Return res
    End Function

    ''' <summary>
    ''' True when the student has the module of this module line (the same curricular module, or,
    ''' with ConsiderarCodigo, the same module code) in the same subject and training component in
    ''' a class of the course (NumeroOfertaCurso) of a later school year than the line's class.
    ''' </summary>
    Public Function VerificaMatriculaModuloNosAnosPosteriores(ByVal IDAluno As Integer, ByVal IDDisciplina As Integer, ByVal IDComponenteFormacao As Integer, ByVal Codigo As String,
                                                              ByVal IDLinhaMatriculaModulo As Integer, ByVal NumeroOfertaCurso As Integer, ByVal IDModuloCurricular As Integer,
                                                              ByVal ConsiderarCodigo As Boolean) As Boolean
        Dim dados As DataTable = DadosDasLinhasModulo({IDLinhaMatriculaModulo})
        If dados.Rows.Count = 0 Then Return False
        Dim anoLectivo As Integer = CInt(dados.Rows(0)(3))
        Dim dt As DataTable = DB.Select(DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName, ModuloCurricular.CodigoColumn.QualifiedName).From(LinhaMatriculaModulo.Schema) _
            .InnerJoin(DistribuicaoModulo.Pk_DistribuicaoModuloColumn, LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn) _
            .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
            .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
            .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
            .Where(Matricula.Fk_AlunoColumn).IsEqualTo(IDAluno) _
            .And(Turma.NumeroOfertaCursoColumn).IsEqualTo(NumeroOfertaCurso) _
            .And(Turma.AnoLectivoColumn).IsGreaterThan(anoLectivo) _
            .And(MatrizCurricular.Fk_DisciplinaColumn).IsEqualTo(IDDisciplina) _
            .And(MatrizCurricular.Fk_ComponenteFormacaoColumn).IsEqualTo(IDComponenteFormacao).ExecuteDataSet().Tables(0)
        For Each r As DataRow In dt.Rows
            If CInt(r(0)) = IDModuloCurricular Then Return True
            If ConsiderarCodigo AndAlso Not String.IsNullOrEmpty(Codigo) AndAlso Not IsDBNull(r(1)) AndAlso CStr(r(1)) = Codigo Then Return True
        Next
        Return False
    End Function
#End Region

#Region "Distribuições e cargas horárias"
    ''' <summary>
    ''' The distribution of the curricular module in the curricular offer (0 when the offer does
    ''' not have it); used to find, for a joint lesson, the same module in another class's offer.
    ''' </summary>
    Public Function DaIDDistribuicaoModulo(ByVal IDOfertaCurricular As Integer, ByVal IDModuloCurricular As Integer, ByVal PeloModuloCurricular As Boolean, ByVal AulasConjuntas As Boolean) As Integer
        Dim dt As DataTable = DB.Select(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo).From(DistribuicaoModulo.Schema) _
            .Where(DistribuicaoModulo.Columns.Fk_OfertaCurricular).IsEqualTo(IDOfertaCurricular) _
            .And(DistribuicaoModulo.Columns.Fk_ModuloCurricular).IsEqualTo(IDModuloCurricular) _
            .OrderAsc(DistribuicaoModulo.Columns.Pk_DistribuicaoModulo).ExecuteDataSet().Tables(0)
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' The load of the curricular module in the class's course (the classes sharing its
    ''' NumeroOfertaCurso), for the subject and training component: {hours (CargaHoraria), lesson
    ''' periods (CargaHorariaTempos)}, summed over its distributions, as FaltasService.AssiduidadeTurno reads it.
    ''' </summary>
    Public Function GetCargaHorariaModulo(ByVal IDTurma As Integer, ByVal IDModuloCurricular As Integer, ByVal IDDisciplina As Integer, ByVal IDComponenteFormacao As Integer) As List(Of Double)
        Dim turmas As List(Of Integer) = (New TurmaService).DaLista3TurmasCurso(IDTurma, 0).Where(Function(t) t <> 0).ToList()
        If Not turmas.Contains(IDTurma) Then turmas.Add(IDTurma)
        Dim dt As DataTable = DB.Select(DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName, DistribuicaoModulo.CargaHorariaColumn.QualifiedName).From(DistribuicaoModulo.Schema) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .Where(OfertaCurricular.Fk_TurmaColumn).In(turmas) _
            .And(DistribuicaoModulo.Fk_ModuloCurricularColumn).IsEqualTo(IDModuloCurricular) _
            .And(MatrizCurricular.Fk_DisciplinaColumn).IsEqualTo(IDDisciplina) _
            .And(MatrizCurricular.Fk_ComponenteFormacaoColumn).IsEqualTo(IDComponenteFormacao).ExecuteDataSet().Tables(0)
        Dim tempos As Double = dt.Rows.Cast(Of DataRow)().Sum(Function(r) If(IsDBNull(r(0)), 0, CDbl(r(0))))
        Dim horas As Double = dt.Rows.Cast(Of DataRow)().Sum(Function(r) If(IsDBNull(r(1)), 0, CDbl(r(1))))
        Return New List(Of Double) From {Math.Round(horas, 2), Math.Round(tempos, 2)}
    End Function

    ''' <summary>
    ''' The load of each curricular module of the curricular matrix in the course's classes
    ''' (NumeroOfertaCurso), by FK_ModuloCurricular: {hours, lesson periods}, the order of
    ''' ModuloServiceNew.GetCargaHorariaModuloTotal_Portaria235.
    ''' </summary>
    Public Function GetCargaHorariaModuloTotal(ByVal NumeroOfertaCurso As Integer, ByVal IDMatrizCurricular As Integer) As Dictionary(Of Integer, List(Of Double))
        Dim dt As DataTable = DB.Select(DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName, DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName, DistribuicaoModulo.CargaHorariaColumn.QualifiedName).From(DistribuicaoModulo.Schema) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
            .Where(Turma.NumeroOfertaCursoColumn).IsEqualTo(NumeroOfertaCurso) _
            .And(DistribuicaoCurricular.Fk_MatrizCurricularColumn).IsEqualTo(IDMatrizCurricular).ExecuteDataSet().Tables(0)
        Dim res As New Dictionary(Of Integer, List(Of Double))
        For Each r As DataRow In dt.Rows
            Dim m As Integer = CInt(r(0))
            If Not res.ContainsKey(m) Then res.Add(m, New List(Of Double) From {0, 0})
            res(m)(0) += If(IsDBNull(r(2)), 0, CDbl(r(2)))
            res(m)(1) += If(IsDBNull(r(1)), 0, CDbl(r(1)))
        Next
        Return res
    End Function

    ''' <summary>
    ''' The planned load of the module distribution (FKDistribuicaoModulo): its hours
    ''' (CargaHoraria) when summaries go by start and end time, else its lesson periods
    ''' (CargaHorariaTempos).
    ''' </summary>
    Public Function DaTotalHorasTemposModuloDisciplinaPrevistos(ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal FKDistribuicaoModulo As Integer, ByVal IDEscola As Integer,
                                                                ByVal SumariosPorHoraInicioFim As Boolean, ByVal OrdemNaturalModulos As Boolean, ByVal IDComponenteFormacao As Integer, ByVal IDOfertaTurno As Integer) As Double
        Dim dm As New DistribuicaoModulo(FKDistribuicaoModulo)
        If dm.IsNew Then Return 0
        Return If(SumariosPorHoraInicioFim, dm.CargaHoraria, dm.CargaHorariaTempos)
    End Function

    ''' <summary>
    ''' The load already given of the module distribution in the class, over the summaries of the
    ''' given shifts (0: summaries of no shift): the hours from their start and end times when
    ''' summaries go by time (rounded to 2 places), else the number of summaries (lesson periods).
    ''' </summary>
    Public Function DaTotalHorasTemposModuloDisciplinaDados(ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal FKDistribuicaoModulo As Integer, ByVal IDsOfertaTurno As List(Of Integer),
                                                            ByVal SumariosPorHoraInicioFim As Boolean, ByVal ValorFormulaMinutosTempo As Double) As Double
        Dim dt As DataTable = DB.Select(ProfessorSumario.Columns.HoraInicio, ProfessorSumario.Columns.HoraFim).From(ProfessorSumario.Schema) _
            .Where(ProfessorSumario.Columns.Fk_Turma).IsEqualTo(IDTurma) _
            .And(ProfessorSumario.Columns.Fk_DistribuicaoModulo).IsEqualTo(FKDistribuicaoModulo) _
            .And(ProfessorSumario.Columns.Fk_OfertaTurno).In(IDsOfertaTurno).ExecuteDataSet().Tables(0)
        If Not SumariosPorHoraInicioFim Then Return dt.Rows.Count
        Dim total As TimeSpan = TimeSpan.Zero
        For Each r As DataRow In dt.Rows
            total += UtilService.CalculaDiferencaEntreHoras(If(IsDBNull(r(0)), "00:00", CStr(r(0))), If(IsDBNull(r(1)), "00:00", CStr(r(1))))
        Next
        Return Math.Round(total.TotalHours, 2)
    End Function
#End Region

#Region "Listas de módulos"
    ''' <summary>
    ''' The curricular modules of the subject given in the classes (only those of the training
    ''' component, when it is not 0), each with the year of the course of the class that gives it
    ''' (its FK_Ano less FKAnoInicial, plus 1), in the classes' order.
    ''' </summary>
    Public Function DaListaModulos3AnosCursoPelaDisciplina(ByVal IDsTurmas As List(Of Integer), ByVal IDDisciplina As Integer, ByVal IDComponenteFormacao As Integer, ByVal FKAnoInicial As Integer) As List(Of Tuple(Of Integer, Integer))
        Dim res As New List(Of Tuple(Of Integer, Integer))
        Dim turmas As List(Of Integer) = IDsTurmas.Where(Function(t) t <> 0).ToList()
        If turmas.Count = 0 Then Return res
        Dim q = DB.Select(DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName, Turma.Fk_AnoColumn.QualifiedName).From(DistribuicaoModulo.Schema) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
            .InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .Where(OfertaCurricular.Fk_TurmaColumn).In(turmas) _
            .And(MatrizCurricular.Fk_DisciplinaColumn).IsEqualTo(IDDisciplina)
        If IDComponenteFormacao <> 0 Then q = q.And(MatrizCurricular.Fk_ComponenteFormacaoColumn).IsEqualTo(IDComponenteFormacao)
        For Each r As DataRow In q.OrderAsc(Turma.Fk_AnoColumn.QualifiedName, DistribuicaoModulo.OrdemColumn.QualifiedName).ExecuteDataSet().Tables(0).Rows
            Dim t = Tuple.Create(CInt(r(0)), CInt(r(1)) - FKAnoInicial + 1)
            If Not res.Contains(t) Then res.Add(t)
        Next
        Return res
    End Function

    ''' <summary>
    ''' The modules of the curricular matrix (C_ModuloDisciplina) with, for each of the course's
    ''' three classes, their distribution there (order, hours, lesson periods, key; 0 when the
    ''' class does not give it). In the modules' number order with OrdemNaturalNosModulos, else by
    ''' their order in the first class that gives them.
    ''' </summary>
    Public Function DaListaModulosDisciplinaDisponivel(ByVal IDTurma1 As Integer, ByVal IDTurma2 As Integer, ByVal IDTurma3 As Integer, ByVal IDDisciplina As Integer,
                                                       ByVal IDMatrizCurricular As Integer, ByVal OrdemNaturalNosModulos As Boolean) As List(Of DTOModulosDisciplina)
        Dim modulos As DataTable = DB.Select(ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName, ModuloCurricular.NumeroColumn.QualifiedName, ModuloCurricular.CodigoColumn.QualifiedName,
                                             ModuloCurricular.DesignacaoColumn.QualifiedName, ModuloCurricular.CargaHorariaColumn.QualifiedName, ModuloCurricular.AnoLetivoDeInicioColumn.QualifiedName,
                                             ModuloCurricular.AnoLetivoDeTermoColumn.QualifiedName, ModuloCurricular.UsarParaEfeitoDeMediaColumn.QualifiedName).From(ModuloDisciplina.Schema) _
            .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, ModuloDisciplina.Fk_ModuloCurricularColumn) _
            .Where(ModuloDisciplina.Fk_MatrizCurricularColumn).IsEqualTo(IDMatrizCurricular) _
            .OrderAsc(ModuloCurricular.NumeroColumn.QualifiedName).ExecuteDataSet().Tables(0)
        Dim turmas As Integer() = {IDTurma1, IDTurma2, IDTurma3}
        Dim distribuicoes As New List(Of Dictionary(Of Integer, DataRow))
        For Each idTurma As Integer In turmas
            Dim d As New Dictionary(Of Integer, DataRow)
            If idTurma <> 0 Then
                Dim dt As DataTable = DB.Select(DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName, DistribuicaoModulo.OrdemColumn.QualifiedName, DistribuicaoModulo.CargaHorariaColumn.QualifiedName,
                                                DistribuicaoModulo.CargaHorariaTemposColumn.QualifiedName, DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName,
                                                DistribuicaoModulo.PrecedenciaColumn.QualifiedName).From(DistribuicaoModulo.Schema) _
                    .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, DistribuicaoModulo.Fk_OfertaCurricularColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .Where(OfertaCurricular.Fk_TurmaColumn).IsEqualTo(idTurma) _
                    .And(DistribuicaoCurricular.Fk_MatrizCurricularColumn).IsEqualTo(IDMatrizCurricular).ExecuteDataSet().Tables(0)
                For Each r As DataRow In dt.Rows
                    If Not d.ContainsKey(CInt(r(0))) Then d.Add(CInt(r(0)), r)
                Next
            End If
            distribuicoes.Add(d)
        Next
        Dim valor = Function(i As Integer, idModulo As Integer, coluna As Integer) As Double
                        Dim r As DataRow = Nothing
                        If Not distribuicoes(i).TryGetValue(idModulo, r) OrElse IsDBNull(r(coluna)) Then Return 0
                        Return CDbl(r(coluna))
                    End Function
        Dim res As New List(Of DTOModulosDisciplina)
        For Each m As DataRow In modulos.Rows
            Dim id As Integer = CInt(m(0))
            Dim precedencia As Integer? = Nothing
            For i As Integer = 0 To 2
                Dim r As DataRow = Nothing
                If distribuicoes(i).TryGetValue(id, r) AndAlso Not IsDBNull(r(5)) Then precedencia = CInt(r(5)) : Exit For
            Next
            Dim horas As Double() = {valor(0, id, 2), valor(1, id, 2), valor(2, id, 2)}
            res.Add(New DTOModulosDisciplina(id, If(IsDBNull(m(1)), 0, CInt(m(1))), If(IsDBNull(m(2)), "", CStr(m(2))), If(IsDBNull(m(3)), "", CStr(m(3))), precedencia,
                                             If(IsDBNull(m(4)), 0, CDbl(m(4))), CInt(valor(0, id, 1)), horas(0), CInt(valor(1, id, 1)), horas(1), CInt(valor(2, id, 1)), horas(2),
                                             horas.Sum(), CInt(valor(0, id, 4)), CInt(valor(1, id, 4)), CInt(valor(2, id, 4)), valor(0, id, 3), valor(1, id, 3), valor(2, id, 3),
                                             If(IsDBNull(m(5)), 0, CInt(m(5))), If(IsDBNull(m(6)), 0, CInt(m(6))), Not IsDBNull(m(7)) AndAlso CBool(m(7))))
        Next
        If Not OrdemNaturalNosModulos Then
            res = res.OrderBy(Function(x) If(x.Ordem1Ano > 0, x.Ordem1Ano, If(x.Ordem2Ano > 0, 1000 + x.Ordem2Ano, If(x.Ordem3Ano > 0, 2000 + x.Ordem3Ano, 3000 + x.Numero)))).ToList()
        End If
        Return res
    End Function
#End Region

End Class
End Namespace
