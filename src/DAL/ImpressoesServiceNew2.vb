' Builds the DataTables and string lists behind several printed grade and absence maps for classes
' (turmas), reading data through SubSonic query builders and raw SQL strings run with SQL.Q. The
' two 014P methods work as a pair. ImprimirPautaAvaliacaoPeriodicaListaNotas_014P turns "id#short
' name#component" discipline strings into "#"-separated column descriptors.
' ImprimirPautaAvaliacaoPeriodica_014P reads those descriptors back by position to fill one row
' per student, after calling RemoveRegistosDuplicadosP014_MesmoAluno to drop superseded enrolment
' rows. ImprimirMapa110_V2 builds a per-discipline table and a paged per-module table for a
' three-year course, ImprimirMapa061_ComMeses merges monthly attendance tables, and
' ImprimirMapa040_V2 totals absences per module; none of them keeps state between calls.
Imports Inovar.MISI.Bll.Exports
Imports Inovar.MISI.Bll.Templates
Imports InovarDal
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports KPIService
Imports SubSonic
Imports InovarDal.Queries
Imports InovarServices
Imports BriteRix.DALDTOs
Imports UtilsProfissional
Imports SimNet.Helpers.DistributionMethods
Imports BriteRix.DALIDENT
Imports BriteRix.DAL
Imports BriteRix.DAL.DALCONTS
Imports BriteRix.DAL.DALOtherViews
Imports GalmelioMais.Core
Imports GalmelioMais.Core.[Shared]


Namespace DAL
''' <summary>
''' Has no fields, so every method works only from its arguments and the services it creates; the
''' 014P pair shares data only through the ListaNotas and ListaDisciplinas lists the caller passes
''' to both.
''' </summary>
Public Class ImpressoesServiceNew2

#Region "Imprimir Pauta Avaliação Periodica com opcao de não ter numeros nos modulos tipo - MAP Formação P014"

    ''' <summary>
    ''' Appends one column descriptor per module that has a grade proposal in the period, plus
    ''' absence descriptors, to ListaNotas and returns that same list. Each ListaDisciplinas entry
    ''' must be "IDDisciplina#NomeCurto#IDComponenteFormacao", because fields 0 to 2 are parsed with
    ''' CInt and no length check. The caller's ListaDisciplinas can also lose entries at the end, so
    ''' the caller sees the change.
    ''' </summary>
    Function ImprimirPautaAvaliacaoPeriodicaListaNotas_014P(ByVal ListaDisciplinas As List(Of String), ByVal ListaNotas As List(Of String), ByVal ListaT As List(Of Integer), ByVal DataInicioPeriodo As Date, ByVal DataFimPeriodo As Date, ByVal ColocaFalta As Boolean, OrdemNaturalNosModulos As Boolean, ModulosFinaisSemNotas As Boolean, IncluirFCT As Boolean) As List(Of String)
        Dim cont As Integer = 0
        Dim Faltou As Boolean = False
        ' The list opens with a 0 so the SQL IN clause stays valid when ListaT is empty; for
        ' ListaT {12, 15} the loop below yields "(0 , 12, 15)".
        Dim StringTurmas As String = "(0 "
        ' Same pattern with -1 as the seed, so an empty discipline list becomes "(-1)" and matches
        ' no real discipline instead of breaking the SQL.
        Dim StringDisciplinas As String = "(-1"
        Dim UtilService As New UtilService
        Dim ModuloService As New ModuloService()

        For cont = 0 To ListaT.Count - 1
            StringTurmas = StringTurmas & ", " & ListaT.Item(cont)
        Next
        StringTurmas = StringTurmas & ")"

        ' Only the first "#" field, the discipline id, goes into the IN list; the short name and
        ' component are read later in the second loop.
        For cont = 0 To ListaDisciplinas.Count - 1
            Dim Linha() As String
            Linha = Split(ListaDisciplinas.Item(cont), "#")
            StringDisciplinas = StringDisciplinas & ", " & Linha(0)
        Next
        StringDisciplinas = StringDisciplinas & ")"

        ' MODULOS COM DATAS ATUAIS
        Dim DtTAtual As New DataTable
        Dim qs As String = ""

        ' The two branches differ only in what is reported as Codigo and how modules are ordered.
        ' Natural order takes ModuloCurricular.Codigo sorted by module Numero. Otherwise
        ' DistribuicaoModulo.Ordem is aliased as Codigo and is also the sort key.
        If OrdemNaturalNosModulos Then
            ' MAX of the distribution year gives each module one Ano value even when it was
            ' offered in several years, and that value is written into the descriptor's last
            ' field.
            qs = DB.Select(ModuloCurricular.Columns.Pk_ModuloCurricular, ModuloCurricular.Columns.Codigo, MatrizCurricular.Columns.Fk_ComponenteFormacao, MatrizCurricular.Columns.Fk_Disciplina, "MAX(" + DistribuicaoCurricular.AnoColumn.QualifiedName + ") AS Ano ") _
                    .From(OfertaCurricular.Schema) _
                    .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                    .InnerJoin(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
                    .BuildSqlStatement()

            ' With ModulosFinaisSemNotas a module also qualifies when its situation date, not only
            ' its grade proposal date, falls in the period. This lets modules closed without a
            ' grade still get a column.
            If ModulosFinaisSemNotas Then
                qs &= "WHERE (" + UtilService.SQLIsBetween(LinhaMatriculaModulo.Columns.DataPropostaDeNota, DataInicioPeriodo.Date, DataFimPeriodo.Date) + " OR " + UtilService.SQLIsBetween(LinhaMatriculaModulo.Columns.DataSituacaoModulo, DataInicioPeriodo.Date, DataFimPeriodo.Date) + ") "
            Else
                qs &= "WHERE (" + UtilService.SQLIsBetween(LinhaMatriculaModulo.Columns.DataPropostaDeNota, DataInicioPeriodo.Date, DataFimPeriodo.Date) + ") "
            End If
            ' Modules with zero or negative hours in the distribution are excluded, so they never
            ' get a column in the sheet.
            qs &= "AND (" + MatrizCurricular.Columns.Fk_Disciplina + " IN " + StringDisciplinas + ") AND (" + OfertaCurricular.Columns.Fk_Turma + " IN " + StringTurmas + ") AND (" + Tables.DistribuicaoModulo + "." + DistribuicaoModulo.Columns.CargaHoraria + " > 0) "
            ' Grouping on the module key plus discipline and component collapses the
            ' one-row-per-enrolled-student join into one row per module.
            qs &= "GROUP BY " & ModuloCurricular.Columns.Pk_ModuloCurricular & ", " & ModuloCurricular.Columns.Codigo & ", " & Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Numero & ", " & MatrizCurricular.Columns.Fk_Disciplina & ", " & MatrizCurricular.Columns.Fk_ComponenteFormacao & " "
            qs &= "ORDER BY " & Tables.ModuloCurricular & "." & ModuloCurricular.Columns.Numero & " "

        Else
            ' Same joins as above, but the distribution order stands in for the module code, so
            ' later CheckCodigoModuloUFCD can replace it.
            qs = DB.Select(ModuloCurricular.Columns.Pk_ModuloCurricular, Tables.DistribuicaoModulo + "." + DistribuicaoModulo.Columns.Ordem + " AS Codigo", MatrizCurricular.Columns.Fk_ComponenteFormacao, MatrizCurricular.Columns.Fk_Disciplina, "MAX(" + DistribuicaoCurricular.AnoColumn.QualifiedName + ") AS Ano ") _
                    .From(OfertaCurricular.Schema) _
                    .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                    .InnerJoin(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
                    .BuildSqlStatement()
            If ModulosFinaisSemNotas Then
                qs &= "WHERE (" + UtilService.SQLIsBetween(LinhaMatriculaModulo.Columns.DataPropostaDeNota, DataInicioPeriodo.Date, DataFimPeriodo.Date) + " OR " + UtilService.SQLIsBetween(LinhaMatriculaModulo.Columns.DataSituacaoModulo, DataInicioPeriodo.Date, DataFimPeriodo.Date) + ") "
            Else
                qs &= "WHERE (" + UtilService.SQLIsBetween(LinhaMatriculaModulo.Columns.DataPropostaDeNota, DataInicioPeriodo.Date, DataFimPeriodo.Date) + ") "
            End If
            qs &= "AND (" + MatrizCurricular.Columns.Fk_Disciplina + " IN " + StringDisciplinas + ") AND (" + OfertaCurricular.Columns.Fk_Turma + " IN " + StringTurmas + ") AND (" + Tables.DistribuicaoModulo + "." + DistribuicaoModulo.Columns.CargaHoraria + " > 0) "
            qs &= "GROUP BY " & ModuloCurricular.Columns.Pk_ModuloCurricular & ", " & ModuloCurricular.Columns.Codigo & ", " & Tables.DistribuicaoModulo + "." + DistribuicaoModulo.Columns.Ordem & ", " & MatrizCurricular.Columns.Fk_Disciplina & ", " & MatrizCurricular.Columns.Fk_ComponenteFormacao & " "
            qs &= "ORDER BY " & Tables.DistribuicaoModulo + "." + DistribuicaoModulo.Columns.Ordem & " "
        End If


        ' Runs the query once for all disciplines; the loop below filters it in memory with
        ' DataTable.Select instead of querying per discipline.
        DtTAtual = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, qs, SQL.EmptyParam)

        For cont = 0 To ListaDisciplinas.Count - 1
            Dim Linha() As String
            Dim IDDisciplina As Integer
            Dim NomeCurto As String
            Dim IDComponenteFormacao As Integer
            Dim temUFCD As Boolean = False
            Dim isFCT As Boolean

            Dim drs As DataRow()

            Linha = Split(ListaDisciplinas.Item(cont), "#")
            IDDisciplina = CInt(Linha(0))
            NomeCurto = Linha(1)
            IDComponenteFormacao = CInt(Linha(2))
            ' The FCT discipline gets special handling: only its modules that ModuloService
            ' reports as UFCD are kept, and its absence column depends on whether any of them was
            ' found.
            isFCT = IDDisciplina = BriteRix.Disciplina.FCT

            ' The filter matches discipline and component together, so the same discipline offered
            ' under two components yields two separate sets of columns.
            drs = DtTAtual.Select("FK_Disciplina = " & IDDisciplina & " AND Fk_ComponenteFormacao = " + CStr(IDComponenteFormacao) + "")
            For Each r As DataRow In drs

                Dim IDModuloCurricular As Integer
                Dim CodigoModulo As String

                IDModuloCurricular = r.Try("Pk_ModuloCurricular", 0)
                CodigoModulo = r.Try("Codigo", "")

                ' A non-UFCD module of the FCT discipline is skipped entirely, with no note and no
                ' absence descriptor.
                If isFCT Then
                    If ModuloService.checkModuloUFCD(IDModuloCurricular) Then
                        temUFCD = True
                    Else
                        Continue For
                    End If
                End If

                ' In the Ordem-based mode the numeric order held in CodigoModulo is handed to
                ' CheckCodigoModuloUFCD, which may return a different code for UFCD modules.
                If Not OrdemNaturalNosModulos Then
                    CodigoModulo = New ModuloService().CheckCodigoModuloUFCD(IDModuloCurricular, CodigoModulo)
                End If

                ' The note descriptor has seven fields: discipline, short name, module id, code,
                ' the "Nt" marker, component and year. For example "45#Mat#812#M3#Nt#6#2" is read
                ' back by the second 014P method at positions 0, 2, 4, 5 and 6.
                ListaNotas.Add(IDDisciplina & "#" & NomeCurto & "#" & IDModuloCurricular & "#" & CodigoModulo & "#Nt#" & IDComponenteFormacao & "#" & r.Try("Ano", 0)) 'Codigo Modulo em posição 3 é o CriterioModulo
                ' Without ColocaFalta each module gets its own absence descriptor. It has an empty
                ' code, the "Flts" marker and -1 as the year field, so the position-6 parse in the
                ' caller still finds an integer.
                If Not ColocaFalta Then
                    ListaNotas.Add(IDDisciplina & "#" & NomeCurto & "#" & IDModuloCurricular & "##Flts#" & IDComponenteFormacao & "#-1")
                End If
            Next


            ' With ColocaFalta there is one absence descriptor per discipline, with module id 0,
            ' added after all its module notes. For FCT it is added only when at least one UFCD
            ' module was kept.
            If ColocaFalta Then

                If isFCT Then
                    If temUFCD Then
                        ListaNotas.Add(IDDisciplina & "#" & NomeCurto & "#" & 0 & "##Flts#" & IDComponenteFormacao & "#-1")
                    End If
                Else
                    ListaNotas.Add(IDDisciplina & "#" & NomeCurto & "#" & 0 & "##Flts#" & IDComponenteFormacao & "#-1")
                End If


            End If

            ' Records that FCT was asked for but had no UFCD module in the period; this flag
            ' drives the removal below.
            If isFCT AndAlso IncluirFCT AndAlso Not temUFCD Then Faltou = True

        Next

        ' Removes every discipline entry whose id prefix is 323 from the caller's list, so later
        ' steps that read ListaDisciplinas no longer see it.
        If IncluirFCT AndAlso Faltou Then
            ListaDisciplinas.RemoveAll(Function(x) x.StartsWith("323#"))
        End If

        Return ListaNotas

    End Function

    ''' <summary>
    ''' Returns one row per student with the number and name, then one text cell per ListaNotas
    ''' descriptor: a module grade, a situation abbreviation, "EF"/"NF", an absence count or "--".
    ''' ListaNotas is expected to come from ImprimirPautaAvaliacaoPeriodicaListaNotas_014P with the
    ''' same ListaDisciplinas, because the generated Campo columns are counted from the disciplines
    ''' while the cells come from ListaNotas.
    ''' </summary>
    Function ImprimirPautaAvaliacaoPeriodica_014P(ByVal ListaDisciplinas As List(Of String), ByVal ListaNotas As List(Of String), ByVal ListaT As List(Of Integer), ByVal DataInicioPeriodo As Date, ByVal DataFimPeriodo As Date, ByVal DataInicioFaltas As Date, ByVal DataFimFaltas As Date, OrdemNaturalNosModulos As Boolean, ByVal IDEscola As Integer, OrdemPautaAlfabetica As Boolean, ImpNumeroProcesso As Boolean, LTipoFaltas As List(Of Integer), SoNotasNoIntervalo As Boolean, ModulosFinaisSemNotas As Boolean, Optional ByVal IDTurmaPrincipal As Integer = 0) As DataTable
        Dim MISIService As New MISIService

        Dim NotasTable As New DataTable
        Dim cont As Integer = 0

        Dim MatriculaService As New MatriculaService
        Dim UtilService As New UtilService
        Dim TurmaService As New TurmaService
        ' Students listed here are skipped when rows are built, whatever enrolment data they still
        ' have.
        Dim ListaAlunosFalecidos As List(Of Integer) = MatriculaService.GetAlunosFalecidos(ListaT)

        Dim StringTurmas As String = "(0 "
        Dim StringTipoFaltas As String = "(-1 "
        Dim StringDisciplinas As String = "(-1"

        Dim IDTurmaFinal As Integer = IDTurmaPrincipal
        ' When no principal class is given, the last id in ListaT is used, so ListaT must not be
        ' empty.
        If IDTurmaPrincipal = 0 Then IDTurmaFinal = ListaT(ListaT.Count - 1)
        Dim TurmaActual As New Turma(IDTurmaFinal)

        For cont = 0 To ListaT.Count - 1
            StringTurmas = StringTurmas & ", " & ListaT.Item(cont)
        Next
        StringTurmas = StringTurmas & ")"

        ' Seeded with -1 like the other IN lists, so an empty LTipoFaltas selects no absence types
        ' rather than producing invalid SQL.
        For cont = 0 To LTipoFaltas.Count - 1
            StringTipoFaltas = StringTipoFaltas & ", " & LTipoFaltas(cont)
        Next
        StringTipoFaltas = StringTipoFaltas & ")"

        For cont = 0 To ListaDisciplinas.Count - 1
            Dim Linha2() As String
            Linha2 = Split(ListaDisciplinas.Item(cont), "#")
            StringDisciplinas = StringDisciplinas & ", " & Linha2(0)
        Next
        StringDisciplinas = StringDisciplinas & ")"

        ' The first two columns are fixed. The grade columns added later are named Campo3, Campo4
        ' and so on, because the counter starts at 2.
        NotasTable.Columns.Add("NumProcesso", GetType(Integer))
        NotasTable.Columns.Add("Nome", GetType(String))

        NotasTable.AcceptChanges()

        'Apanha numero de progressao e calcula numero de modulos da disciplina corrente para criar notas table
        Dim ModuloNumero As Integer = 2

        ' --- Calculo faltas
        Dim sqlFaltas As String
        ' Inner query: keys of absence lines in the chosen classes, of the chosen types and dated
        ' between DataInicioFaltas and DataFimFaltas. It is used below as an IN subquery so the
        ' date filter needs no second join path.
        sqlFaltas = DB.Select(LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta) _
                .From(LinhaMatriculaFaltum.Schema) _
                .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
                .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn) _
                .InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn) _
                .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
                .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
                .BuildSqlStatement()
        sqlFaltas = sqlFaltas + "WHERE (" + OfertaCurricular.Columns.Fk_Turma + " IN " + StringTurmas + ") AND (" + TempoTipoFaltum.Columns.Fk_TipoFalta + " IN " + StringTipoFaltas + ") AND " + UtilService.SQLIsBetween(LinhaMatriculaFaltum.Columns.DataFalta, DataInicioFaltas, DataFimFaltas) + " "

        sqlFaltas = sqlFaltas + "GROUP BY " + LinhaMatriculaFaltum.Columns.Pk_LinhaMatriculaFalta + " "

        ' Outer query: one row per absence time slot (grouped by its key) with student, enrolment,
        ' discipline and component. The count of matching rows later becomes the absence number
        ' shown.
        Dim SQL2 As String = DB.Select(TempoTipoFaltum.Columns.Pk_TempoTipoFalta, Matricula.Columns.Fk_Aluno, LinhaMatricula.Columns.Fk_Matricula, MatrizCurricular.Columns.Fk_Disciplina, MatrizCurricular.Columns.Fk_ComponenteFormacao) _
                .From(LinhaMatriculaFaltum.Schema) _
               .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
               .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
               .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn) _
               .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
               .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
               .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
               .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
               .BuildSqlStatement()
        SQL2 = SQL2 & "WHERE (" + TempoTipoFaltum.Columns.Fk_LinhaMatriculaFalta + " IN (" + sqlFaltas + ")) AND (" + TempoTipoFaltum.Columns.Fk_TipoFalta + " IN " + StringTipoFaltas + ")  "

        SQL2 = SQL2 & "GROUP BY " + TempoTipoFaltum.Columns.Pk_TempoTipoFalta + ", " + Matricula.Columns.Fk_Aluno + ", " + LinhaMatricula.Columns.Fk_Matricula + ", " + MatrizCurricular.Columns.Fk_Disciplina + ", " + MatrizCurricular.Columns.Fk_ComponenteFormacao + " "


        ' DtTFaltas is read only by the "Flts" branch further down, where rows are counted per
        ' student, discipline and component.
        Dim DtTFaltas As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, SQL2, SQL.EmptyParam)

        ' Loads every enrolment line not in situation 1, with its abbreviation, date and year.
        ' Later it explains why a student has no grade for a module.
        Dim dsSituacoesMatricula As DataSet = DB.Select(LinhaMatricula.Columns.Fk_SituacaoMatricula, Matricula.Columns.Fk_Aluno, LinhaMatricula.Columns.Fk_Matricula, MatrizCurricular.Columns.Fk_Disciplina, MatrizCurricular.Columns.Fk_ComponenteFormacao, LinhaMatricula.Columns.DataSituacao, SituacaoMatricula.Columns.Abreviatura, DistribuicaoCurricular.AnoColumn.QualifiedName) _
        .From(OfertaCurricular.Schema) _
        .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
        .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
        .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
        .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
        .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
        .InnerJoin(SituacaoMatricula.Pk_SituacaoMatriculaColumn, LinhaMatricula.Fk_SituacaoMatriculaColumn) _
        .Where(OfertaCurricular.Columns.Fk_Turma).In(ListaT) _
        .And(LinhaMatricula.Columns.Fk_SituacaoMatricula).IsNotEqualTo(1).ExecuteDataSet()

        ' Grades must be strictly above this value to be loaded; modules in situation 4 or 5 are
        ' loaded regardless of grade.
        Dim NotaMaximaNegativa As Double = CursoService.GetNotaMaximaNegativa(ListaT.Item(0))

        ' MODULOS COM DATAS ATUAIS
        Dim DtTAtual As DataTable

        Dim qs As String = ""

        If OrdemNaturalNosModulos Then
            ' Loads one row per student module grade with the module, class, discipline,
            ' component, hours, module situation and enrolment line situation.
            ' RemoveRegistosDuplicadosP014_MesmoAluno relies on the FK_Turma and
            ' FK_SituacaoMatricula columns here.
            qs = DB.Select(LinhaMatriculaModulo.Columns.PropostaDeNota + " AS Nota ", DistribuicaoModulo.Columns.Fk_ModuloCurricular, OfertaCurricular.Columns.Fk_Turma, LinhaMatriculaModulo.Columns.DataPropostaDeNota + " AS DataNota ", MatrizCurricular.Columns.Fk_Disciplina, MatrizCurricular.Columns.Fk_ComponenteFormacao, LinhaMatricula.Columns.Fk_Matricula, Matricula.Columns.Fk_Aluno, DistribuicaoModulo.CargaHorariaColumn.QualifiedName,
                    LinhaMatriculaModulo.Columns.Fk_SituacaoModulo, LinhaMatriculaModulo.Columns.DataSituacaoModulo, LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName) _
                    .From(OfertaCurricular.Schema) _
                    .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                    .InnerJoin(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn) _
                    .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .BuildSqlStatement()
            ' The threshold is passed as the @NotaMaximaNegativa parameter at execution, not
            ' concatenated. With a threshold of 9.4, a grade of 9 is dropped unless the module
            ' situation is 4 or 5.
            qs = qs + "WHERE (" + OfertaCurricular.Columns.Fk_Turma + " In " + StringTurmas + ") AND ((" + LinhaMatriculaModulo.Columns.PropostaDeNota + " > @NotaMaximaNegativa) OR (" + LinhaMatriculaModulo.Columns.Fk_SituacaoModulo + " IN (4, 5))) "
            ' Without SoNotasNoIntervalo, grades from any date are loaded; the period then only
            ' shapes the columns and the situation date check.
            If SoNotasNoIntervalo Then
                qs = qs + "AND " + UtilService.SQLIsBetween(LinhaMatriculaModulo.Columns.DataPropostaDeNota, DataInicioPeriodo.Date, DataFimPeriodo.Date) + "  "
            End If
            ' Newest grade first, so when a student has several rows for one module the first one
            ' met later is the latest.
            qs = qs + "ORDER BY " + Tables.LinhaMatriculaModulo + "." + LinhaMatriculaModulo.Columns.DataNota + " DESC"

        Else
            ' Same columns, joins and filters as the natural-order branch.
            qs = DB.Select(LinhaMatriculaModulo.Columns.PropostaDeNota + " AS Nota ", DistribuicaoModulo.Columns.Fk_ModuloCurricular, OfertaCurricular.Columns.Fk_Turma, LinhaMatriculaModulo.Columns.DataPropostaDeNota + " AS DataNota ", MatrizCurricular.Columns.Fk_Disciplina, MatrizCurricular.Columns.Fk_ComponenteFormacao, LinhaMatricula.Columns.Fk_Matricula, Matricula.Columns.Fk_Aluno, DistribuicaoModulo.CargaHorariaColumn.QualifiedName,
                    LinhaMatriculaModulo.Columns.Fk_SituacaoModulo, LinhaMatriculaModulo.Columns.DataSituacaoModulo, LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName) _
                    .From(OfertaCurricular.Schema) _
                    .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                    .InnerJoin(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn) _
                    .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaModulo.Fk_LinhaMatriculaColumn) _
                    .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
                    .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                    .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                    .BuildSqlStatement()
            qs = qs + "WHERE (" + OfertaCurricular.Columns.Fk_Turma + " In " + StringTurmas + ") AND ((" + LinhaMatriculaModulo.Columns.PropostaDeNota + " > @NotaMaximaNegativa) OR (" + LinhaMatriculaModulo.Columns.Fk_SituacaoModulo + " IN (4, 5))) "
            If SoNotasNoIntervalo Then
                qs = qs + "AND " + UtilService.SQLIsBetween(LinhaMatriculaModulo.Columns.DataPropostaDeNota, DataInicioPeriodo.Date, DataFimPeriodo.Date) + "  "
            End If
            qs = qs + "ORDER BY " + Tables.LinhaMatriculaModulo + "." + LinhaMatriculaModulo.Columns.DataNota + " DESC"
        End If


        ' Only this query takes a real parameter; the others are plain concatenated strings with
        ' SQL.EmptyParam.
        DtTAtual = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, qs, SQL.Parameter("NotaMaximaNegativa", NotaMaximaNegativa))

        ' 1 -- remover linhas de módulos sem carga horária
        Dim RegistosParaEliminar As New List(Of DataRow)
        ' Rows from modules with no hours are dropped before deduplication so they neither produce
        ' cells nor count as an active duplicate.
        For Each r As DataRow In DtTAtual.Select("CargaHoraria <= 0")
            RegistosParaEliminar.Add(r)
        Next
        For cont = 0 To RegistosParaEliminar.Count - 1
            DtTAtual.Rows.Remove(RegistosParaEliminar.Item(cont))
        Next
        DtTAtual.AcceptChanges()

        ' The student list comes from the principal class when one is given, otherwise from the
        ' last class in ListaT, which matches the rule used for IDTurmaFinal.
        Dim IDTurmaParaListaAlunos As Integer = ListaT(ListaT.Count - 1)
        If IDTurmaPrincipal <> 0 Then IDTurmaParaListaAlunos = IDTurmaPrincipal
        Dim Lalunos As List(Of DTOListaAlunosDirectorTurma) = TurmaService.DaListaAlunosTurma(IDTurmaParaListaAlunos)

        Dim ServicoImpressoes = New ImpressoesServiceNew2
        ' DtTAtual is passed ByRef and loses rows here. The returned enrolment ids are then used
        ' both to hide whole students and to ignore situation rows of those enrolments.
        Dim ListaIDMatriculasRemovidas As List(Of Integer) = ServicoImpressoes.RemoveRegistosDuplicadosP014_MesmoAluno(DtTAtual, Lalunos)

        Dim DtTNomesModulos As New DataTable

        ' VB names are case-insensitive, so this reuses SQL2 from the absence query; its earlier
        ' text is no longer needed.
        sql2 = ""

        ' Repeats the module selection of the list-building method to count columns only. It is
        ' always ordered by distribution order, whatever OrdemNaturalNosModulos says.
        sql2 = DB.Select(ModuloCurricular.Columns.Pk_ModuloCurricular, ModuloCurricular.Columns.Codigo, MatrizCurricular.Columns.Fk_Disciplina, MatrizCurricular.Columns.Fk_ComponenteFormacao) _
                .From(OfertaCurricular.Schema) _
                .InnerJoin(DistribuicaoModulo.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
                .InnerJoin(LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn, DistribuicaoModulo.Pk_DistribuicaoModuloColumn) _
                .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
                .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
                .InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn) _
                .BuildSqlStatement()

        If ModulosFinaisSemNotas Then
            sql2 &= "WHERE (" + UtilService.SQLIsBetween(LinhaMatriculaModulo.Columns.DataPropostaDeNota, DataInicioPeriodo.Date, DataFimPeriodo.Date) + " OR " + UtilService.SQLIsBetween(LinhaMatriculaModulo.Columns.DataSituacaoModulo, DataInicioPeriodo.Date, DataFimPeriodo.Date) + ") "
        Else
            sql2 &= "WHERE (" + UtilService.SQLIsBetween(LinhaMatriculaModulo.Columns.DataPropostaDeNota, DataInicioPeriodo.Date, DataFimPeriodo.Date) + ") "
        End If

        sql2 &= "AND (" + MatrizCurricular.Columns.Fk_Disciplina + " IN " + StringDisciplinas + ") AND (" + OfertaCurricular.Columns.Fk_Turma + " IN " + StringTurmas + ") AND (" + Tables.DistribuicaoModulo + "." + DistribuicaoModulo.Columns.CargaHoraria + " > 0) "
        sql2 &= "GROUP BY " & ModuloCurricular.Columns.Pk_ModuloCurricular & ", " & ModuloCurricular.Columns.Codigo & ", " & Tables.DistribuicaoModulo + "." + DistribuicaoModulo.Columns.Ordem & " ," & MatrizCurricular.Columns.Fk_Disciplina & ", " & MatrizCurricular.Columns.Fk_ComponenteFormacao & " "
        sql2 &= "ORDER BY " & Tables.DistribuicaoModulo + "." + DistribuicaoModulo.Columns.Ordem & " "

        DtTNomesModulos = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, sql2, SQL.EmptyParam)
        ' Adds one Campo column per module row plus one extra per discipline for its absence
        ' column. For two disciplines with 3 and 2 modules this gives Campo3 to Campo9, seven
        ' columns in all.
        For cont = 0 To ListaDisciplinas.Count - 1

            Dim Linha2() As String
            Dim IDDisciplina As Integer
            Dim IDComponenteFormacao As Integer
            Linha2 = Split(ListaDisciplinas.Item(cont), "#")
            IDDisciplina = CInt(Linha2(0))
            IDComponenteFormacao = CInt(Linha2(2))

            Dim drs As DataRow() = DtTNomesModulos.Select("FK_Disciplina = " & IDDisciplina & " AND FK_ComponenteFormacao = " + CStr(IDComponenteFormacao) + "")

            For Each r As DataRow In drs
                ModuloNumero += 1
                NotasTable.Columns.Add("Campo" & ModuloNumero & "", GetType(String))
                NotasTable.AcceptChanges()
            Next

            ModuloNumero += 1
            NotasTable.Columns.Add("Campo" & ModuloNumero & "", GetType(String))
            NotasTable.AcceptChanges()

        Next

        ' Tracks the longest row built, so unused trailing Campo columns can be dropped after the
        ' loop.
        Dim MaxNumeros As Integer = 0

        For Each al As DTOListaAlunosDirectorTurma In Lalunos

            ' Excluded students get no row at all, so row count can be lower than the class list.
            If ListaAlunosFalecidos.Contains(al.FK_Aluno) Then Continue For
            If ListaIDMatriculasRemovidas.Contains(al.IDMatricula) Then Continue For
            Dim MotivoNaoTer As String = ""
            Dim DoisModulos As List(Of String) = New List(Of String)

            ' The NumProcesso column holds either the process number or the class order number,
            ' depending on ImpNumeroProcesso. Sorting by NumProcesso below then follows whichever
            ' was chosen.
            If ImpNumeroProcesso Then
                DoisModulos.Add(CStr(al.Processo))
            Else
                DoisModulos.Add(CStr(al.NumOrdem))
            End If
            DoisModulos.Add(al.NomeAluno)

            ' Per-student scratch table of (discipline, module, grade, component) used to look up
            ' each "Nt" descriptor; it is rebuilt for every student.
            Dim DtModulosdaDisciplina As New DataTable
            DtModulosdaDisciplina.Columns.Add("IDDisciplina", GetType(Integer))
            DtModulosdaDisciplina.Columns.Add("IDModulo", GetType(Integer))
            DtModulosdaDisciplina.Columns.Add("Nota", GetType(Double))
            DtModulosdaDisciplina.Columns.Add("IDComponenteFormacao", GetType(Integer))
            DtModulosdaDisciplina.AcceptChanges()

            For cont = 0 To ListaDisciplinas.Count - 1

                Dim Linha2() As String
                Dim IDDisciplina As Integer
                Dim IDComponenteFormacao As Integer
                Linha2 = Split(ListaDisciplinas.Item(cont), "#")
                IDDisciplina = CInt(Linha2(0))
                IDComponenteFormacao = CInt(Linha2(2))

                ' The filter includes FK_Aluno, so only this student's grades from DtTAtual are
                ' copied.
                Dim LinhasParaAdicionar As DataRow() = DtTAtual.Select("FK_Disciplina = " & IDDisciplina & " AND FK_ComponenteFormacao = " + CStr(IDComponenteFormacao) + " AND FK_Aluno = " + CStr(al.FK_Aluno) + "")

                For Each r As DataRow In LinhasParaAdicionar
                    Dim Nota As Double = r.Try("Nota", 0.0)
                    Dim FK_SituacaoModulo As Integer = r.Try("FK_SituacaoModulo", 0)

                    ' Situation 4 lets ModuloService decide the shown grade from the grade date
                    ' and situation date, with -99 as the sentinel that is shown as "EF" later.
                    If FK_SituacaoModulo = 4 Then
                        Nota = New ModuloService().CheckMostraNotaModulo_EF(Nota, -99, r.Try("DataNota", New Date(1900, 1, 1).Date), r.Try("DataSituacaoModulo", New Date(1900, 1, 1).Date))
                    End If

                    ' Modules marked NaoConsiderada get -999, which is shown as "NF" when the cell
                    ' is written.
                    If FK_SituacaoModulo = TipoSituacaoClassificacao.NaoConsiderada Then
                        Nota = -999
                    End If

                    ' Linha2(0) is the discipline id still as text; the Integer column converts it
                    ' on insert.
                    DtModulosdaDisciplina.Rows.Add(New Object() {Linha2(0), r.Item("Fk_ModuloCurricular"), Nota, IDComponenteFormacao})
                Next

                DtModulosdaDisciplina.AcceptChanges()

            Next

            'Faltas
            For cont = 0 To ListaNotas.Count - 1

                Dim LinhaNota() As String
                Dim IDDisciplinaCorrente As Integer
                Dim IDModuloCorrente As Integer
                Dim CriterioNota As String
                Dim IDComponenteFormacao As Integer
                Dim AnoNota As Integer

                ' Descriptor fields are read by fixed position: 0 discipline, 2 module, 4 "Nt" or
                ' "Flts", 5 component, 6 year. Any other layout breaks the CInt calls.
                LinhaNota = Split(ListaNotas.Item(cont), "#")
                IDDisciplinaCorrente = CInt(LinhaNota(0))
                IDModuloCorrente = CInt(LinhaNota(2))
                CriterioNota = LinhaNota(4)
                IDComponenteFormacao = CInt(LinhaNota(5))
                AnoNota = CInt(LinhaNota(6))

                'Faltas

                Dim NotaFalta As String = "--"

                ' Default cell is "--"; a "Nt" descriptor fills it from the student's grade or,
                ' failing that, from a situation abbreviation.
                If CriterioNota = "Nt" Then
                    Dim temUFCD As Boolean = False
                    ' Only the first matching grade is used. The numeric value becomes text, so
                    ' -99 and -999 arrive here as "-99" and "-999".
                    Dim drs As DataRow() = DtModulosdaDisciplina.Select("IDDisciplina = " & IDDisciplinaCorrente & " AND IDComponenteFormacao = " + CStr(IDComponenteFormacao) + " AND IDModulo = " + CStr(IDModuloCorrente) + "")

                    For Each r As DataRow In drs
                        NotaFalta = r.Try("Nota", "--")
                        If NotaFalta = "-99" Then NotaFalta = "EF"
                        If NotaFalta = "-999" Then NotaFalta = "NF"
                        temUFCD = True
                        Exit For
                    Next

                    ' Matches situation rows on the descriptor's year as well, so a situation from
                    ' another year of the same discipline does not explain this module.
                    Dim drtss As DataRow() = dsSituacoesMatricula.Tables(0).Select("Ano = " & AnoNota & " AND FK_Aluno = " + CStr(al.FK_Aluno) + " AND FK_Disciplina = " & IDDisciplinaCorrente & " AND FK_ComponenteFormacao = " + CStr(IDComponenteFormacao) + "")
                    For Each r As DataRow In drtss

                        ' Only the first matching row is checked, because of the Exit For at the
                        ' end of the loop body. A situation of 1 or lower leaves the cell
                        ' unchanged.
                        If CInt(r.Item("Fk_SituacaoMatricula")) > 1 Then

                            ' Situations of an enrolment dropped as a duplicate never overwrite
                            ' the cell.
                            If ListaIDMatriculasRemovidas.Contains(r.Try("FK_Matricula", 0)) Then Exit For

                            ' With no grade, the situation abbreviation fills the cell whatever
                            ' its date.
                            If Not temUFCD Then
                                If NotaFalta = "--" Then
                                    NotaFalta = CStr(r.Item("Abreviatura"))
                                    MotivoNaoTer = If(NotaFalta = "NF", "", NotaFalta)
                                End If
                            Else

                                ' With a grade present, the situation counts only if dated on or
                                ' after the period start. Even then it replaces the cell only
                                ' while the cell is still "--".
                                If Not (UtilService.CDateMinha(CStr(r.Item("DataSituacao"))).Date < DataInicioPeriodo.Date) Then

                                    If NotaFalta = "--" Then
                                        NotaFalta = CStr(r.Item("Abreviatura"))
                                        MotivoNaoTer = If(NotaFalta = "NF", "", NotaFalta)
                                    End If
                                    If Trim(MotivoNaoTer) = "" Then
                                        If NotaFalta = "EF" Then MotivoNaoTer = NotaFalta
                                    End If
                                End If

                            End If

                        End If

                        Exit For
                    Next
                Else

                    ' For an absence descriptor the cell is the number of absence slots for this
                    ' student in the discipline and component, not per module. A count of 0 is
                    ' shown as "--".
                    NotaFalta = CStr(DtTFaltas.Select("FK_Aluno = " + CStr(al.FK_Aluno) + " AND FK_Disciplina = " & IDDisciplinaCorrente & " AND FK_ComponenteFormacao = " + CStr(IDComponenteFormacao) + "").Length)
                    If NotaFalta = "0" Then NotaFalta = "--"

                End If

                DoisModulos.Add(NotaFalta)

            Next
            ' Every row has 2 + ListaNotas.Count cells, so MaxNumeros ends as that number whenever
            ' at least one student row is added.
            If DoisModulos.Count > MaxNumeros Then MaxNumeros = DoisModulos.Count

            ' Cells map to columns by position: number, name, then Campo3 onwards in ListaNotas
            ' order.
            NotasTable.Rows.Add(DoisModulos.ToArray())
            NotasTable.AcceptChanges()
        Next


        'remove columns

        If MaxNumeros <> NotasTable.Columns.Count Then
            ' Drops columns from the end down to index MaxNumeros. With 9 columns and rows of 7
            ' cells, indexes 8 and 7 are removed.
            For cont = NotasTable.Columns.Count - 1 To MaxNumeros Step -1
                NotasTable.Columns.RemoveAt(cont)
                NotasTable.AcceptChanges()
            Next
        End If

        ' Sorting via DefaultView.ToTable returns a new table; it is skipped for an empty table.
        If NotasTable.Rows.Count <> 0 Then
            Dim VistaTabela1 As DataView = NotasTable.DefaultView
            If OrdemPautaAlfabetica Then
                VistaTabela1.Sort = "Nome"
            Else
                VistaTabela1.Sort = "NumProcesso"
            End If
            NotasTable = New DataTable
            NotasTable = VistaTabela1.ToTable

        End If


        Return NotasTable

    End Function

    ''' <summary>
    ''' Returns two tables for the class and its three-year course: the per-discipline sheet first,
    ''' then the per-module pages. The module table is filled only when IncluirModulos is set, but
    ''' it is always returned.
    ''' </summary>
    Public Function ImprimirMapa110_V2(ByVal IDEscola As Integer, ByVal IDTurma As Integer, ByVal DataFimFaltas As Date, ByVal UsaNumeroOrdemTurma As Boolean, ByVal OrdemAlfabetica As Boolean, ByVal MediaCursoDecLei139 As Boolean, ByVal VerificarAverbamentoAnosNaoTerminais As Boolean, ByVal CodigoEscolaMISI As String, ByVal IncluirModulos As Boolean) As List(Of DataTable)
        'Variaveis de controle do ciclo
        Dim cont1 As Integer = 0
        'Variaveis a passar a funções
        Dim Linha As List(Of String)
        Dim TabelaNotasTurma_Tecnica As DataTable = New DataTable
        Dim TabelaNotasTurma_Modular As DataTable = New DataTable
        Dim ds As DataSet = New DataSet
        Dim ListaValoresAverbamento As New List(Of DTOGenericoPK_Valor)
        Dim listaTurmasC110 As List(Of Integer)
        Dim Aluno As IdentAluno
        Dim Situacao As String
        Dim ListaNotasModularesDosAlunos As List(Of DTOMatriculaDeAlunoEmModulo)
        Dim ListasG_Y As List(Of Integer)
        Dim TurmaService As New TurmaService
        Dim UtilService As New UtilService
        Dim MatriculaService As New MatriculaService
        Dim CursoService As New CursoService
        Dim HabilitacaoService As New HabilitacaoService
        Dim ModuloService As New ModuloService

        Dim Lista As New List(Of DataTable)


        ' Technical sheet layout: number, name, 14 groups of four cells (name, grade, absences,
        ' observation), then PAP grade, PAP observation, course grade and final situation, for 62
        ' columns. Each row below is built in the same order.
        TabelaNotasTurma_Tecnica.Columns.Add("Numero", GetType(String))
        TabelaNotasTurma_Tecnica.Columns.Add("Nome", GetType(String))
        For cont1 = 1 To 14
            TabelaNotasTurma_Tecnica.Columns.Add("Disciplina" & cont1, GetType(String))
            TabelaNotasTurma_Tecnica.Columns.Add("CF" & cont1, GetType(String))
            TabelaNotasTurma_Tecnica.Columns.Add("Faltas" & cont1, GetType(String))
            TabelaNotasTurma_Tecnica.Columns.Add("Obs" & cont1, GetType(String))
        Next

        TabelaNotasTurma_Tecnica.Columns.Add("PAP_CF", GetType(String))
        TabelaNotasTurma_Tecnica.Columns.Add("PAP_OBS", GetType(String))
        TabelaNotasTurma_Tecnica.Columns.Add("CFC", GetType(String))
        TabelaNotasTurma_Tecnica.Columns.Add("SitFinal", GetType(String))
        TabelaNotasTurma_Tecnica.AcceptChanges()

        ' Module pages: page number, student number, name, then 15 groups of four, for 63 columns.
        ' A student with more than 15 modules gets several rows with increasing Pagina.
        TabelaNotasTurma_Modular.Columns.Add("Pagina", GetType(Integer))
        TabelaNotasTurma_Modular.Columns.Add("Numero", GetType(String))
        TabelaNotasTurma_Modular.Columns.Add("Nome", GetType(String))
        For cont1 = 1 To 15
            TabelaNotasTurma_Modular.Columns.Add("Modulo" & cont1, GetType(String))
            TabelaNotasTurma_Modular.Columns.Add("CF" & cont1, GetType(String))
            TabelaNotasTurma_Modular.Columns.Add("Faltas" & cont1, GetType(String))
            TabelaNotasTurma_Modular.Columns.Add("Obs" & cont1, GetType(String))
        Next
        TabelaNotasTurma_Modular.AcceptChanges()

        ' The course's classes are always read by index 0, 1 and 2 below, so this list must hold
        ' three entries.
        listaTurmasC110 = TurmaService.DaLista3TurmasCurso(IDTurma, IDEscola)

        Dim ListaTurmasAverbamento As New List(Of Integer)

        ' Classes used to find per-discipline situations: the first year always, plus the second
        ' year for an 11th-year class or the third year for a 12th-year class.
        ListaTurmasAverbamento.Add(listaTurmasC110(0))

        Dim ObjectoTurmaActual As New Turma(IDTurma)
        If ObjectoTurmaActual.Fk_Ano = Ano._11ºAno Then

            ListaTurmasAverbamento.Add(listaTurmasC110.Item(1))

        End If

        If ObjectoTurmaActual.Fk_Ano = Ano._12ºAno Then

            ListaTurmasAverbamento.Add(listaTurmasC110.Item(2))
            ' Only 12th-year classes load the list of averbamento values here.
            ListaValoresAverbamento = UtilService.GetListaValoresAverbamento(0)
        End If


        ' For other years the averbamento values are loaded only when
        ' VerificarAverbamentoAnosNaoTerminais is set; otherwise the list stays empty and no
        ' override can match.
        If ListaValoresAverbamento.Count = 0 Then
            If VerificarAverbamentoAnosNaoTerminais Then
                ListaValoresAverbamento = UtilService.GetListaValoresAverbamento(0)
            End If
        End If

        Dim DataInicio As New Date(1900, 1, 1)
        Dim PrimeiraTurma As New Turma(listaTurmasC110(0))

        ' The absence window starts at the first-period start of the first year's school year when
        ' that is known; otherwise it keeps the default set just above.
        If Not PrimeiraTurma.IsNew Then
            Dim AnoLectivoPrimeiraTurma As New AnoLectivo(AnoLectivo.Columns.Ano, PrimeiraTurma.AnoLectivo)
            If AnoLectivoPrimeiraTurma.P1DataInicioHasValue Then DataInicio = AnoLectivoPrimeiraTurma.P1DataInicio
        End If


        Dim Lista_DisciplinasTurma As List(Of String) = TurmaService.DaListaDisciplinasTurma3Anos(listaTurmasC110, True)
        ' Maps situation ids to abbreviations. Codes missing from it leave the student's situation
        ' unset.
        Dim DTSituacoesMatricula As IDictionary(Of Integer, String) = MatriculaService.DaListaValoresSituacaoMatricula(2).ToDictionary(Of Integer, String)()

        'FALTAS
        Dim TempoTipoFalta As String = DB.Select(Matricula.Columns.Fk_Aluno, MatrizCurricular.Fk_DisciplinaColumn.QualifiedName,
            "COUNT(" + TempoTipoFaltum.Columns.Pk_TempoTipoFalta + ") AS Faltas", DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName) _
            .From(DistribuicaoModulo.Schema).BuildSqlStatement()
        ' The right outer joins through P_ProfessorSumario keep every absence time slot even when
        ' it has no summary or distribution module, so the module column can be null. Such
        ' absences still count in discipline totals but match no module later.
        TempoTipoFalta &= "RIGHT OUTER JOIN "
        TempoTipoFalta &= "P_ProfessorSumario ON M_DistribuicaoModulo.PK_DistribuicaoModulo = P_ProfessorSumario.FK_DistribuicaoModulo RIGHT OUTER JOIN "
        TempoTipoFalta &= "M_OfertaCurricular INNER JOIN "
        TempoTipoFalta &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
        TempoTipoFalta &= "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "
        TempoTipoFalta &= "M_OfertaTurno ON M_OfertaCurricular.PK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular INNER JOIN "
        TempoTipoFalta &= "M_LinhaMatricula ON M_OfertaTurno.PK_OfertaTurno = M_LinhaMatricula.FK_OfertaTurno INNER JOIN "
        TempoTipoFalta &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        TempoTipoFalta &= "M_LinhaMatriculaFalta ON M_LinhaMatricula.PK_LinhaMatricula = M_LinhaMatriculaFalta.FK_LinhaMatricula INNER JOIN "
        TempoTipoFalta &= "M_TempoTipoFalta ON M_LinhaMatriculaFalta.PK_LinhaMatriculaFalta = M_TempoTipoFalta.FK_LinhaMatriculaFalta ON "
        TempoTipoFalta &= "P_ProfessorSumario.PK_ProfessorSumario = M_TempoTipoFalta.FK_ProfessorSumario "
        ' Counts absence types 1, 3 and 4 across all three classes, up to DataFimFaltas.
        TempoTipoFalta &= "WHERE (" + Tables.OfertaCurricular + "." + OfertaCurricular.Columns.Fk_Turma + " IN " + UtilService.BuildIN(listaTurmasC110, "") + ") AND (" + Tables.TempoTipoFaltum + "." + TempoTipoFaltum.Columns.Fk_TipoFalta + " IN (1, 3, 4)) AND (" + UtilService.SQLIsBetween(Tables.LinhaMatriculaFaltum + "." + LinhaMatriculaFaltum.Columns.DataFalta, DataInicio, DataFimFaltas) + ") "
        ' One count per student, discipline and module. Discipline totals later add up the
        ' per-module counts.
        TempoTipoFalta &= "GROUP BY " + Matricula.Columns.Fk_Aluno + " , " + MatrizCurricular.Fk_DisciplinaColumn.QualifiedName + ", " + DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName + " "
        Dim DtTFaltas As DataTable = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, TempoTipoFalta, SQL.EmptyParam)

        ' MODULOS COM DATAS ATUAIS
        Dim DtTAtual As DataTable

        Dim qs As String = ""

        ' One row per student and module with the highest grade recorded, the module code,
        ' internal code, discipline sigla and module number. MAX of matrix Ordem supplies a
        ' per-discipline sort key without splitting the group.
        qs = "SELECT " + Matricula.Fk_AlunoColumn.QualifiedName + ", MAX(" + LinhaMatriculaModulo.NotaColumn.QualifiedName + ") AS Nota, " + ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName + ", " + ModuloCurricular.CodigoColumn.QualifiedName + ", " + ModuloCurricular.CodigoInternoColumn.QualifiedName + ", "
        qs += MatrizCurricular.Fk_DisciplinaColumn.QualifiedName + ", MAX(" + MatrizCurricular.OrdemColumn.QualifiedName + ") AS Ordem, " + Disciplina.SiglaColumn.QualifiedName + ", " + ModuloCurricular.NumeroColumn.QualifiedName + " AS NumeroModulo "
        qs += "FROM " + Tables.LinhaMatriculaModulo + " INNER JOIN "
        qs += Tables.LinhaMatricula + " ON " + LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName + " = " + LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName + " INNER JOIN "
        qs += Tables.Matricula + " ON " + LinhaMatricula.Fk_MatriculaColumn.QualifiedName + " = " + Matricula.Pk_MatriculaColumn.QualifiedName + " INNER JOIN "
        qs += Tables.OfertaTurno + " ON " + LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName + " = " + OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName + " INNER JOIN "
        qs += Tables.DistribuicaoModulo + " ON " + LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName + " = " + DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName + " INNER JOIN "
        qs += Tables.ModuloCurricular + " ON " + DistribuicaoModulo.Fk_ModuloCurricularColumn.QualifiedName + " = " + ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName + " INNER JOIN "
        qs += Tables.OfertaCurricular + " ON " + OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName + " = " + OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName + " AND "
        qs += DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName + " = " + OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName + " INNER JOIN "
        qs += "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
        qs += "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "
        qs += "C_Disciplina ON C_Disciplina.PK_Disciplina = C_MatrizCurricular.FK_Disciplina "
        ' Only enrolment lines in situation 1 and modules with hours count. These rows feed both
        ' the PAP admission percentage and the module pages.
        qs += "WHERE (" + OfertaCurricular.Fk_TurmaColumn.QualifiedName + " IN " + UtilService.BuildIN(listaTurmasC110, "") + ") AND (" + DistribuicaoModulo.CargaHorariaColumn.QualifiedName + " > 0) AND (" + LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName + " = 1) "
        qs += "GROUP BY " + Matricula.Fk_AlunoColumn.QualifiedName + ", " + ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName + ", " + ModuloCurricular.CodigoColumn.QualifiedName + ", " + ModuloCurricular.CodigoInternoColumn.QualifiedName + ", " + MatrizCurricular.Fk_DisciplinaColumn.QualifiedName + ", "
        qs += Disciplina.SiglaColumn.QualifiedName + ", " + ModuloCurricular.NumeroColumn.QualifiedName + " "

        DtTAtual = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, qs, SQL.EmptyParam)

        ' A negative internal code anywhere switches the technical-component average to
        ' whole-number rounding and drops the sigla prefix from that module's label.
        Dim TEMCODIGOS As Boolean = DtTAtual.Select("CodigoInterno < 0").Length > 0

        ' The next three queries fetch the discipline ids of components 13, 6 and 14 offered with
        ' hours in the course. Each list decides which group of the technical sheet a discipline
        ' falls into.
        ds = DB.Select("DISTINCT " + MatrizCurricular.Columns.Fk_Disciplina) _
            .From(OfertaCurricular.Schema) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .Where(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(13) _
            .And(OfertaCurricular.Columns.Fk_Turma).In(listaTurmasC110) _
            .And(OfertaCurricular.CargaHorariaColumn.QualifiedName).IsGreaterThan(0).ExecuteDataSet()

        Dim listaDisciplinasTurmaT As List(Of Integer) = ds.Tables(0).Distinct("Fk_Disciplina").ToList()

        ds = DB.Select("DISTINCT " + MatrizCurricular.Columns.Fk_Disciplina) _
            .From(OfertaCurricular.Schema) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .Where(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(6) _
            .And(OfertaCurricular.Columns.Fk_Turma).In(listaTurmasC110) _
            .And(OfertaCurricular.CargaHorariaColumn.QualifiedName).IsGreaterThan(0).ExecuteDataSet()

        Dim listaModulosCompTecnica As List(Of Integer) = ds.Tables(0).Distinct("Fk_Disciplina").ToList()

        ' Discipline 323 is kept out of the component 14 list, so its modules are neither averaged
        ' nor paged.
        ds = DB.Select("DISTINCT " + MatrizCurricular.Columns.Fk_Disciplina) _
            .From(OfertaCurricular.Schema) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .Where(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(14) _
            .And(OfertaCurricular.Columns.Fk_Turma).In(listaTurmasC110) _
            .And(OfertaCurricular.CargaHorariaColumn.QualifiedName).IsGreaterThan(0) _
            .And(MatrizCurricular.Columns.Fk_Disciplina).IsNotEqualTo(323) _
            .ExecuteDataSet()

        Dim ListadisciplinasFormacao As List(Of Integer) = ds.Tables(0).Distinct("Fk_Disciplina").ToList()

        ' One row per enrolment in the printed class only. MIN of the line situations gives the
        ' student's situation, and rows come ordered by class order number.
        ds = DB.Select(
            New Aggregate(Matricula.Fk_AlunoColumn, "FK_Aluno", AggregateFunction.GroupBy),
            New Aggregate(Matricula.Pk_MatriculaColumn, "PK_Matricula", AggregateFunction.GroupBy),
            New Aggregate(Matricula.NumeroOrdemTurmaColumn, "NumeroOrdemTurma", AggregateFunction.GroupBy),
            New Aggregate(LinhaMatricula.Fk_SituacaoMatriculaColumn, "FK_Situacao", AggregateFunction.Min)
        ).From(OfertaCurricular.Schema) _
            .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
            .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
            .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
            .Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma) _
            .And(OfertaCurricular.Columns.CargaHoraria).IsGreaterThan(0) _
            .OrderAsc(Matricula.Columns.NumeroOrdemTurma).ExecuteDataSet()


        Dim DisciplinasCursoDisponivel As List(Of DTODisciplinasCurso) = CursoService.PreencheDisciplinasCursoDisponivel(listaTurmasC110(0), listaTurmasC110.Item(1), listaTurmasC110.Item(2))
        ' A discipline with no hours in any of the three years is dropped and gets no cells.
        DisciplinasCursoDisponivel.RemoveAll(Function(x) x.Horas1Ano = 0 And x.Horas2Ano = 0 And x.Horas3Ano = 0)

        ' Caches each discipline's sigla once, instead of reloading it for every student.
        Dim nomesDisciplinas As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
        For Each DC As DTODisciplinasCurso In DisciplinasCursoDisponivel
            Dim disciplina As New Disciplina(DC.Fk_Disciplina)
            If Not nomesDisciplinas.ContainsKey(DC.Fk_Disciplina) Then
                nomesDisciplinas.Add(DC.Fk_Disciplina, disciplina.Sigla)
            End If
        Next

        ' Grades must be strictly above this value to be "AP", here and in the module pages.
        Dim ClassificacaoMaximaAPNegativa As Double = CursoService.GetNotaMaximaNegativa(IDTurma)

        ' Cache of UFCD module ids per discipline, shared by all students in the loop, so the
        ' module list is computed only for the first student reaching that discipline.
        Dim dicModulosUFCD As New Dictionary(Of Integer, List(Of Integer))

        For Each r As DataRow In ds.Tables(0).Rows

            Dim Modulos As New List(Of String)
            Dim ModulosFormacao As New List(Of String)
            Dim ModulosFinais As New List(Of String)

            Dim TotalFaltas As Integer = 0
            Dim IDMatricula As Integer = r.Try("PK_Matricula", 0)
            Dim IDAluno As Integer = r.Try("FK_Aluno", 0)
            Dim OrdemEm3Ano As Integer = r.Try("NumeroOrdemTurma", 0)
            Dim FKsituacao As Integer = r.Try("FK_Situacao", 0)
            Dim Conta As Integer = 0
            Dim Menu As Integer = 0
            'Variaveis para controlo IF,ELSE
            Dim CFT As Boolean = False

            Dim FCT As String = "--"
            Dim FCTFinal As String = "NA"
            Dim NotaPAP As String = "--"
            Dim PAPFinal As String = "NA"
            Dim CFC As String = "--"
            Dim SituacaoFinal As String = "--"
            ' The student's final classifications per discipline come from HabilitacaoService; the
            ' first entry per discipline is the one read.
            Dim ListaHabilitacoes As List(Of DTODisciplinasHabilitacoes) = HabilitacaoService.DaListaDisciplinasHabilitacoes(IDTurma, IDAluno, IDEscola, CodigoEscolaMISI, "")
            'Obtem Situacao do Aluno
            If DTSituacoesMatricula.ContainsKey(FKsituacao) Then
                ' "X" and "NF" leave SituacaoFinal as "--", so later rules can still set it. Any
                ' other abbreviation becomes the final situation outright.
                Situacao = DTSituacoesMatricula(FKsituacao)
                If Situacao = "X" OrElse Situacao = "NF" Then
                    If Situacao = "NF" Then
                        CFT = True  '    IMPORTANTE - AO CRIAR OUTRO MAPA COPIAR DESTA LINHA
                    End If
                Else
                    SituacaoFinal = DTSituacoesMatricula(FKsituacao)
                End If
            End If

            ' SemNotas becomes true if any discipline lacks a passing grade. SemNotasModulares
            ' becomes true once a component-14 discipline lacks a full set of module grades.
            Dim SemNotas As Boolean = False
            Dim SemNotasModulares As Boolean = False
            Dim notasModulos As New List(Of DTOMatriculaDeAlunoEmModulo)
            For Each DC As DTODisciplinasCurso In DisciplinasCursoDisponivel
                Dim DisciplinaFinal As String = "--"
                Dim NotaAluno As Double = 0
                Dim NotaModular As String = "--"
                Dim Faltas As Integer = 0
                Dim ACFinal As String = "NA"
                Dim NomeCurtoDisciplina As String = ""

                Dim IDDisciplina As Integer = DC.Fk_Disciplina
                If nomesDisciplinas.ContainsKey(DC.Fk_Disciplina) Then
                    NomeCurtoDisciplina = nomesDisciplinas.Item(DC.Fk_Disciplina)
                End If


                Dim LDC As List(Of DTODisciplinasHabilitacoes) = ListaHabilitacoes.Where(Function(x) x.Pk_Disciplina = IDDisciplina).ToList()

                ' Without a classification the grade stays 0, which is not above the threshold, so
                ' the discipline counts as missing.
                If LDC IsNot Nothing AndAlso LDC.Count > 0 Then
                    NotaAluno = UtilService.TryGetValue(LDC(0).ClassificacaoFinal, 0.0R)
                End If

                ' For threshold 9.4, a final grade of 10 is written and marked "AP", while 9
                ' leaves the cell "--" and sets SemNotas.
                If NotaAluno > ClassificacaoMaximaAPNegativa Then
                    DisciplinaFinal = CStr(NotaAluno)
                    ACFinal = "AP"
                Else
                    SemNotas = True
                End If

                If ACFinal = "NA" Then
                    'Verifica Situacao do aluno na disciplina
                    Dim SXTemp As Integer = MatriculaService.GetSituacaoAlunoDisciplina(IDAluno, DC.IDMatrizCurricular, ListaTurmasAverbamento)
                    ' The per-discipline situation explains a missing grade. "X" keeps "NA", "NF"
                    ' becomes "NI", "EF" is resolved by AlunoService, and any other code is shown
                    ' as is.
                    If DTSituacoesMatricula.ContainsKey(SXTemp) Then
                        Select Case DTSituacoesMatricula(SXTemp)
                            Case "X"
                            Case "NF"
                                ACFinal = "NI"
                            Case "EF"
                                ACFinal = New AlunoService().checkSituacaoAlunoRetidoFaltas(ObjectoTurmaActual.AnoLectivo, IDAluno, IDMatricula, "EF", DC.IDMatrizCurricular)
                            Case Else
                                ACFinal = DTSituacoesMatricula(SXTemp)
                        End Select
                    End If
                End If
                'Faltas
                For Each ro As DataRow In DtTFaltas.Select("FK_Aluno = " + CStr(IDAluno) + " AND FK_Disciplina = " + CStr(DC.Fk_Disciplina))
                    ' Sums the module-level absence counts for this student and discipline; the
                    ' sum is shown only when above zero.
                    Faltas = Faltas + ro.Try("Faltas", 0)
                Next

                If Faltas > 0 Then
                    NotaModular = CStr(Faltas)
                End If

                ' Component-13 disciplines fill up to 8 groups, in course order; a ninth such
                ' discipline is silently not shown.
                If listaDisciplinasTurmaT.Contains(DC.Fk_Disciplina) And Conta < 8 Then

                    Modulos.Add(NomeCurtoDisciplina)
                    Modulos.Add(DisciplinaFinal)
                    Modulos.Add(NotaModular)
                    Modulos.Add(ACFinal)
                    Conta = Conta + 1

                End If

                ' Component-6 disciplines fill up to 4 groups with the same four cells.
                If listaModulosCompTecnica.Contains(DC.Fk_Disciplina) And Menu < 4 Then


                    ModulosFormacao.Add(NomeCurtoDisciplina)
                    ModulosFormacao.Add(DisciplinaFinal)
                    ModulosFormacao.Add(NotaModular)
                    ModulosFormacao.Add(ACFinal)
                    Menu += 1

                End If

                ' Component-14 disciplines get no group of their own. Their absences add to one
                ' total, and their module grades feed a single averaged technical-component grade.
                If ListadisciplinasFormacao.Contains(DC.Fk_Disciplina) Then

                    'Faltas
                    For Each ro As DataRow In DtTFaltas.Select("FK_Aluno = " + CStr(IDAluno) + " AND FK_Disciplina = " + CStr(DC.Fk_Disciplina))
                        TotalFaltas = TotalFaltas + ro.Try("Faltas", 0)
                    Next

                    ' Once one discipline lacks module grades, later component-14 disciplines
                    ' still add absences but no longer contribute grades.
                    If SemNotasModulares Then Continue For

                    If LDC IsNot Nothing AndAlso LDC.Count > 0 Then

                        ListaNotasModularesDosAlunos = MatriculaService.DaModulosMatriculaDisciplinaDosAnosTurmas(LDC(0).PK_LinhaMatricula, LDC(0).Pk_OfertaCurricular, IDAluno, DC.Fk_Disciplina, True, False)

                        ' The first time a discipline is seen, its modules across the three years
                        ' are listed, minus the ids returned by ClearModulosExtensao, and only
                        ' distinct module ids are kept.
                        If Not dicModulosUFCD.ContainsKey(DC.Fk_Disciplina) Then
                            Dim listaFull As List(Of Tuple(Of Integer, Integer))
                            listaFull = ModuloService.DaListaModulos3AnosCursoPelaDisciplina(listaTurmasC110, DC.Fk_Disciplina, 0, 14)
                            Dim lalunosIrmaos As List(Of Integer) = New ModuloServiceNew().ClearModulosExtensao(1, listaTurmasC110, DC.Fk_Disciplina, ListaNotasModularesDosAlunos)

                            If lalunosIrmaos.Count > 0 Then listaFull.RemoveAll(Function(x) lalunosIrmaos.Contains(x.Item1))

                            dicModulosUFCD.Add(DC.Fk_Disciplina, listaFull.Select(Function(x) x.Item1).Distinct().ToList()) 'Notas Modulares de todos os UFCDs da disciplina
                        End If

                        ListasG_Y = dicModulosUFCD(DC.Fk_Disciplina) ' UFCDs da disciplina 

                        ' If the student has fewer module grades than the discipline has modules,
                        ' the average is abandoned: collected grades are cleared and
                        ' SemNotasModulares stops further collection.
                        If ListasG_Y.Count > ListaNotasModularesDosAlunos.Count Then
                            SemNotasModulares = True
                            notasModulos.Clear()
                        Else

                            ' Grades of modules in situations above 1 are dropped only after the
                            ' count check. A zero grade among the rest also abandons the average.
                            ListaNotasModularesDosAlunos.RemoveAll(Function(x) x.FK_SituacaoModulo > 1) ' filtra manualmente por disciplinas nao anuladas 05-03-2019
                            If ListaNotasModularesDosAlunos.Exists(Function(x) x.Nota = 0) Then
                                SemNotasModulares = True
                                notasModulos.Clear()
                            Else
                                notasModulos.AddRange(ListaNotasModularesDosAlunos)
                            End If

                        End If

                    End If

                End If

            Next

            ' Plain average of all collected module grades. Grades 14, 15, 16 and 12 give 57 / 4 =
            ' 14.25 before rounding; with no grades it stays 0 and shows "NA".
            Dim NotaFinalModular As Decimal = 0
            If notasModulos.Count > 0 Then
                Dim Somamod As Double = notasModulos.Sum(Function(x) x.Nota)
                Dim NrMod As Integer = notasModulos.Count
                NotaFinalModular = CDec(Somamod / NrMod)
            End If
            ' ArredondaUnidade is used when any module has a negative internal code, otherwise
            ' ArredondaDecima.
            NotaFinalModular = If(TEMCODIGOS, HabilitacaoService.ArredondaUnidade(NotaFinalModular), HabilitacaoService.ArredondaDecima(NotaFinalModular))
            Dim AP As String = "NA"
            If CDbl(NotaFinalModular) > ClassificacaoMaximaAPNegativa Then
                AP = "AP"
            End If
            ' The technical-component group fills one of the 14 sheet groups after the 8 + 4
            ' discipline groups, and FCT fills the last one.
            ModulosFinais.Add("ComponenteTécnica")
            ModulosFinais.Add(CStr(NotaFinalModular))

            ModulosFinais.Add(If(TotalFaltas > 0, CStr(TotalFaltas), "--"))
            ModulosFinais.Add(AP)

            ' Pads to exactly 8 groups. With Conta = 5 this adds three empty groups, so the cells
            ' of later groups stay in their columns.
            For ComtemFalta = Conta + 1 To 8
                Modulos.Add("")
                Modulos.Add("--")
                Modulos.Add("--")
                Modulos.Add("--")
            Next

            ' Pads the component-6 groups to exactly 4 in the same way.
            For ComtemFalta = Menu + 1 To 4
                ModulosFormacao.Add("")
                ModulosFormacao.Add("--")
                ModulosFormacao.Add("--")
                ModulosFormacao.Add("--")
            Next

            ' 12 FCT e PAP
            Dim HabilitacaoAluno As New Habilitacao(Habilitacao.Columns.Fk_Matricula, IDMatricula)
            If Not HabilitacaoAluno.IsNew Then
                If HabilitacaoAluno.FctHasValue Then
                    If HabilitacaoAluno.Fct > 0 Then
                        FCT = CStr(HabilitacaoAluno.Fct)
                        ' A grade must be above 9 to mark FCT or PAP as "AP"; 10 qualifies, 9 does
                        ' not.
                        If HabilitacaoAluno.Fct > 9 Then FCTFinal = "AP"
                    End If
                End If

                If HabilitacaoAluno.PapHasValue Then
                    If HabilitacaoAluno.Pap > 0 Then
                        NotaPAP = CStr(HabilitacaoAluno.Pap)
                        If HabilitacaoAluno.Pap > 9 Then PAPFinal = "AP"
                    End If
                End If

                ' Chooses which stored course average is shown; zero or missing leaves "--".
                If MediaCursoDecLei139 Then

                    If HabilitacaoAluno.MediaCurso_DecLei139HasValue Then
                        If HabilitacaoAluno.MediaCurso_DecLei139 > 0 Then CFC = CStr(HabilitacaoAluno.MediaCurso_DecLei139)
                    End If

                Else
                    If HabilitacaoAluno.MediaCursoHasValue Then
                        If HabilitacaoAluno.MediaCurso > 0 Then CFC = CStr(HabilitacaoAluno.MediaCurso)
                    End If
                End If

            End If

            ' The FCT group never shows absences, so its third cell is fixed at "--".
            ModulosFinais.Add("FCT")
            ModulosFinais.Add(FCT)
            ModulosFinais.Add("--")
            ModulosFinais.Add(FCTFinal)

            ' Ver se situacao final já foi atribuida, se NF ou X

            Select Case True
                ' Select Case True takes the first true case only. Passing both FCT and PAP with
                ' no prior situation gives "Concluiu" when a course grade exists, or "Não
                ' Concluiu" otherwise.
                Case FCTFinal = "AP" And PAPFinal = "AP" And SituacaoFinal = "--"
                    If CFC = "--" Then
                        SituacaoFinal = "Não Concluiu"
                    Else
                        SituacaoFinal = "Concluiu"
                    End If
                Case SituacaoFinal = "AM"
                    SituacaoFinal = "Anulou Matricula"
                Case SituacaoFinal = "TR"
                    SituacaoFinal = "Transferido"
                ' With a missing discipline grade, PAP admission depends on the share of the
                ' student's modules with a grade above zero. If there are no modules at all and no
                ' PAP grade, the student is not admitted.
                Case SemNotas

                    Dim TotalModulosAluno As Integer = DtTAtual.Select("FK_Aluno = " + CStr(IDAluno) + "").Length
                    Dim TotalModulosAlunoComClassificao As Integer = DtTAtual.Select("FK_Aluno = " + CStr(IDAluno) + " AND Nota > 0").Length
                    If TotalModulosAluno = 0 Then
                        If NotaPAP = "--" Then
                            SituacaoFinal = "Não Admitido PAP"
                        End If
                    Else
                        ' 18 graded modules out of 20 gives 90, which reaches the 90 threshold.
                        ' With no PAP grade yet this sets "Admitido PAP", while 17 of 20 gives 85
                        ' and "Não Admitido PAP".
                        Dim PercentagemNotas As Double = (TotalModulosAlunoComClassificao * 100) / TotalModulosAluno
                        If PercentagemNotas >= 90.0 Then
                            If NotaPAP = "--" Then
                                SituacaoFinal = "Admitido PAP"
                            End If

                        Else
                            If NotaPAP = "--" Then
                                SituacaoFinal = "Não Admitido PAP"
                            End If
                        End If

                    End If

                ' All discipline grades present but FCT or PAP not passed. Having no habilitation
                ' rows at all means "Não Concluiu"; otherwise a missing PAP grade means "Admitido
                ' PAP".
                Case Else
                    If ListaHabilitacoes.Count = 0 Then

                        SituacaoFinal = "Não Concluiu"

                    Else
                        If NotaPAP = "--" Then
                            SituacaoFinal = "Admitido PAP"
                        End If
                    End If

            End Select

            ' Any path that left the situation unset ends as "Não Concluiu".
            If SituacaoFinal = "--" Then SituacaoFinal = "Não Concluiu"

            ' Averbamento can only replace one of the four computed outcomes, never an
            ' abbreviation or "Anulou Matricula"/"Transferido".
            If (ObjectoTurmaActual.Fk_Ano = Ano._12ºAno OrElse VerificarAverbamentoAnosNaoTerminais) AndAlso {"Não Admitido PAP", "Admitido PAP", "Não Concluiu", "Concluiu"}.Contains(SituacaoFinal) Then

                ' The enrolment's averbamento value is matched against the loaded list by
                ' PK_Registo. No match, or an empty list, leaves the situation unchanged.
                Dim AverbamentoValor As Integer = MatriculaService.GetAverbamentoMatricula(IDMatricula)
                Dim ListaValoresAverbamentoMatricula As List(Of DTOGenericoPK_Valor) = ListaValoresAverbamento.Where(Function(x) x.PK_Registo = AverbamentoValor).ToList
                If ListaValoresAverbamentoMatricula IsNot Nothing AndAlso ListaValoresAverbamentoMatricula.Count <> 0 Then

                    ' A 12th-year class with the non-terminal option off takes any matching
                    ' averbamento. Otherwise only registos 3 and 4 replace the situation.
                    If ObjectoTurmaActual.Fk_Ano = Ano._12ºAno AndAlso Not VerificarAverbamentoAnosNaoTerminais Then

                        SituacaoFinal = ListaValoresAverbamentoMatricula(0).Valor_Registo

                    Else

                        If {3, 4}.Contains(ListaValoresAverbamentoMatricula(0).PK_Registo) Then
                            SituacaoFinal = ListaValoresAverbamentoMatricula(0).Valor_Registo
                        End If
                    End If

                End If
            End If

            'Aluno
            Aluno = New IdentAluno(IDAluno)

            ' The student number is the class order number or the process number depending on
            ' UsaNumeroOrdemTurma. Both values are read, because IIf evaluates both arguments.
            Linha = New List(Of String)()
            Linha.Add(CStr(IIf(UsaNumeroOrdemTurma, OrdemEm3Ano, Aluno.NumeroProcesso)))
            Linha.Add(Aluno.Nome)
            Linha.AddRange(Modulos)
            Linha.AddRange(ModulosFormacao)
            Linha.AddRange(ModulosFinais)
            Linha.Add(NotaPAP)
            Linha.Add(PAPFinal)
            Linha.Add(CFC)
            Linha.Add(SituacaoFinal)
            ' The row has 2 + 32 + 16 + 8 + 4 = 62 cells, matching the 62 columns created at the
            ' start.
            TabelaNotasTurma_Tecnica.Rows.Add(Linha.ToArray())

            ' MODULOS MODULOS MODULOS MODULOS 

            If IncluirModulos Then

                ' Maps page number to the flat list of module cells for that page.
                Dim modulosDict As New Dictionary(Of Integer, List(Of String))

                Dim CONTADICO As Integer = 1
                Dim ContaDisciplina As Integer = 1

                ' Modules of component-14 disciplines for this student, ordered by discipline
                ' order and then module number, so pages list them discipline by discipline.
                For Each ro2 As DataRow In DtTAtual.Select("FK_Aluno = " + CStr(IDAluno) + " AND Fk_Disciplina IN " + UtilService.BuildIN(ListadisciplinasFormacao, "") + "", "Ordem ASC, NumeroModulo ASC")


                    Dim VectormodulosLinha As New List(Of String)
                    ' Modules with a negative internal code show only their code; others are
                    ' labelled "sigla - code".
                    Dim DisciplinaModuloTxt = If(ro2.Try("CodigoInterno", 0) < 0, "", ro2.Try("Sigla", "") & " - ") & ro2.Try("Codigo", "")

                    VectormodulosLinha.Add(DisciplinaModuloTxt)

                    Dim NotaModulo As Double = ro2.Try("Nota", 0.0)
                    VectormodulosLinha.Add(CStr(NotaModulo))

                    ' linha faltas
                    Dim TotalFaltasModulo As Integer = 0
                    Dim TotalFaltasModulocomt As String = "--"

                    ' Absences per module come from the module-level counts; absences with no
                    ' module never match here.
                    For Each rf As DataRow In DtTFaltas.Select("FK_Aluno = " + CStr(IDAluno) + " AND FK_Disciplina = " + CStr(ro2.Try("Fk_Disciplina", 0)) + " AND FK_Modulocurricular = " + CStr(ro2.Try("Pk_ModuloCurricular", 0)) + "")
                        TotalFaltasModulo = TotalFaltasModulo + rf.Try("Faltas", 0)
                    Next

                    If TotalFaltasModulo > 0 Then
                        TotalFaltasModulocomt = CStr(TotalFaltasModulo)
                    End If

                    VectormodulosLinha.Add(TotalFaltasModulocomt)
                    VectormodulosLinha.Add(If(NotaModulo > ClassificacaoMaximaAPNegativa, "AP", "NA"))

                    ' Each page holds 15 modules. With 17 modules, the 16th starts page 2, which
                    ' ends up with 2 modules.
                    If ContaDisciplina > 15 Then
                        CONTADICO += 1
                        ContaDisciplina = 1
                    End If

                    If modulosDict.ContainsKey(CONTADICO) Then
                        modulosDict(CONTADICO).AddRange(VectormodulosLinha)
                    Else
                        modulosDict.Add(CONTADICO, VectormodulosLinha)
                    End If

                    ContaDisciplina += 1

                Next

                For Each key In modulosDict.Keys
                    Dim MainModulesLinha As List(Of String)

                    Dim LastCount = modulosDict(key).Count
                    ' Fills the page up to 60 cells. Page 2 in the 17-module example gets 8 real
                    ' cells and 52 "--".
                    For j = LastCount To (15 * 4) - 1
                        modulosDict(key).Add("--")
                    Next

                    MainModulesLinha = New List(Of String)()
                    MainModulesLinha.Add(CStr(key))
                    MainModulesLinha.Add(CStr(IIf(UsaNumeroOrdemTurma, OrdemEm3Ano, Aluno.NumeroProcesso)))
                    MainModulesLinha.Add(Aluno.Nome)
                    MainModulesLinha.AddRange(modulosDict(key))
                    TabelaNotasTurma_Modular.Rows.Add(MainModulesLinha.ToArray())

                Next

                TabelaNotasTurma_Modular.AcceptChanges()

            End If

        Next

        TabelaNotasTurma_Tecnica.AcceptChanges()

        ' Both tables are sorted by name only when OrdemAlfabetica is set. The technical table
        ' keeps its enrolment order otherwise, and the module table its page order.
        If OrdemAlfabetica Then

            Dim VistaTabela2 As DataView = TabelaNotasTurma_Tecnica.DefaultView
            VistaTabela2.Sort = "Nome"
            TabelaNotasTurma_Tecnica = VistaTabela2.ToTable

            Dim VistaTabela2Modular As DataView = TabelaNotasTurma_Modular.DefaultView
            VistaTabela2Modular.Sort = "Nome"
            TabelaNotasTurma_Modular = VistaTabela2Modular.ToTable

            Lista.Add(TabelaNotasTurma_Tecnica)
            Lista.Add(TabelaNotasTurma_Modular)

        Else

            Lista.Add(TabelaNotasTurma_Tecnica)
            Lista.Add(TabelaNotasTurma_Modular)

        End If

        Return Lista

    End Function

    ''' <summary>
    ''' Builds a per-student attendance table with three values per month (T, H, D) for up to eight
    ''' months, plus totals. Each month comes from
    ''' ImpressoesServiceNew.ImprimirHorasAlunosDiario_V2. The first month's table decides which
    ''' students get a row.
    ''' </summary>
    Function ImprimirMapa061_ComMeses(ByVal IDTurma As Integer, ByVal LIDMeses As List(Of Integer), ByVal ValorFormulaParaMinutosTempoLectivo As Double, ByVal MinimoHorasSR As Double, ByVal IncluirFaltasRecuperadas As Boolean, ByVal SumariosPorHoraInicioFim As Boolean, ByVal FaltasRecuperadasPelaDataSumario As Boolean, ByVal IncluirSumariosNormaisFCT As Boolean, ByVal IncluirAssiduidadeFCT As Boolean) As DataTable

        Dim count As Integer

        Dim fctserv As New FCTService
        Dim utillserv As New UtilService
        Dim impserv As New ImpressoesServiceNew

        Dim TabelaImp As New DataTable

        ' A zero value would make the divisions below fail, so it falls back to 50 minutes per
        ' lesson time.
        If ValorFormulaParaMinutosTempoLectivo = 0 Then
            ValorFormulaParaMinutosTempoLectivo = 50
        End If

        ' Columns: student name, 8 groups of T/H/D, three totals, then process and order numbers,
        ' filled in a second pass.
        TabelaImp.Columns.Add("Aluno", GetType(String))
        TabelaImp.Columns.Add("T1", GetType(Double))
        TabelaImp.Columns.Add("H1", GetType(Double))
        TabelaImp.Columns.Add("D1", GetType(Double))
        TabelaImp.Columns.Add("T2", GetType(Double))
        TabelaImp.Columns.Add("H2", GetType(Double))
        TabelaImp.Columns.Add("D2", GetType(Double))
        TabelaImp.Columns.Add("T3", GetType(Double))
        TabelaImp.Columns.Add("H3", GetType(Double))
        TabelaImp.Columns.Add("D3", GetType(Double))
        TabelaImp.Columns.Add("T4", GetType(Double))
        TabelaImp.Columns.Add("H4", GetType(Double))
        TabelaImp.Columns.Add("D4", GetType(Double))
        TabelaImp.Columns.Add("T5", GetType(Double))
        TabelaImp.Columns.Add("H5", GetType(Double))
        TabelaImp.Columns.Add("D5", GetType(Double))
        TabelaImp.Columns.Add("T6", GetType(Double))
        TabelaImp.Columns.Add("H6", GetType(Double))
        TabelaImp.Columns.Add("D6", GetType(Double))
        TabelaImp.Columns.Add("T7", GetType(Double))
        TabelaImp.Columns.Add("H7", GetType(Double))
        TabelaImp.Columns.Add("D7", GetType(Double))
        TabelaImp.Columns.Add("T8", GetType(Double))
        TabelaImp.Columns.Add("H8", GetType(Double))
        TabelaImp.Columns.Add("D8", GetType(Double))
        TabelaImp.Columns.Add("TTotal", GetType(Double))
        TabelaImp.Columns.Add("HTotal", GetType(Double))
        TabelaImp.Columns.Add("DTotal", GetType(Double))
        TabelaImp.Columns.Add("NumeroProcesso", GetType(Integer))
        TabelaImp.Columns.Add("NumeroOrdem", GetType(Integer))
        TabelaImp.AcceptChanges()

        Dim TurmaActual As New Turma(IDTurma)
        Dim AnoLectivoTurma As Integer = TurmaActual.AnoLectivo
        Dim AnoLectivo As Integer = 0

        'mês, dias, % tempos sumariados por dia
        Dim ListadasStrings As New List(Of String)
        Dim ListaDatas0 As New List(Of Date)
        Dim ListaMeses As New List(Of Integer)
        Dim DicionarioAlunosNumeroproc As New Dictionary(Of String, Tuple(Of Integer, Integer))
        Dim ResultadoGlobal As New List(Of DataTable)

        For Each mes In LIDMeses

            ' Months 9 to 12 belong to the class's starting year and the rest to the next one. For
            ' a class of year Y, month 10 uses Y and month 2 uses Y + 1.
            Select Case mes
                Case 9, 10, 11, 12
                    AnoLectivo = AnoLectivoTurma
                Case Else
                    AnoLectivo = AnoLectivoTurma + 1
            End Select

            ListaMeses.Add(mes)

            ListadasStrings = utillserv.ConstroiListaDiasMes(mes, AnoLectivo, False, False)
            ListaDatas0 = fctserv.GetDiasFCTMesAno(IDTurma, AnoLectivo, mes)

            ' FCT days not already in the month's day list are appended as day numbers, so the
            ' daily report also covers them.
            ListadasStrings.AddRange(ListaDatas0.Select(Function(x) CStr(x.Day)).Where(Function(x) Not ListadasStrings.Contains(x)))

            ' Results are kept in LIDMeses order, and that order is the order of the month groups
            ' in each row.
            ResultadoGlobal.Add(impserv.ImprimirHorasAlunosDiario_V2(IDTurma, mes, AnoLectivo, ListadasStrings, MinimoHorasSR, ValorFormulaParaMinutosTempoLectivo, IncluirFaltasRecuperadas, 0, IncluirAssiduidadeFCT, IncluirSumariosNormaisFCT, SumariosPorHoraInicioFim, New List(Of Integer)()))

        Next


        'Exibe todos os alunos
        For Each re As DataRow In ResultadoGlobal.Item(0).Rows ' PRIMEIRA TABELA DO RESULTADO PARA INICIAR TABELA OUTPUT

            Dim Linha As New List(Of String)
            Dim NomeAluno As String = ""
            Dim TotalGeralT As Integer = 0
            Dim AccountDoubles As Double = 0.0
            Dim NumeroAula As Integer = 0
            Dim Total As Double = 0.0
            Dim Total2 As Integer = 0
            Dim DisciplinaATempo As Integer = 0
            If Not re.Item("NomeAluno") Is DBNull.Value Then
                NomeAluno = CStr(re.Item("NomeAluno"))
            End If
            Linha.Add(NomeAluno)

            ' The first row for a name wins, so two students with the same name share one process
            ' and order number in the output.
            If Not DicionarioAlunosNumeroproc.ContainsKey(NomeAluno) Then
                DicionarioAlunosNumeroproc.Add(NomeAluno, Tuple.Create(re.Try("NumeroProcesso", 0), re.Try("NumeroOrdem", 0)))
            End If

            Total = CDbl(re.Item("Total"))
            ' T is the total divided by the minutes per time, rounded by CInt to the nearest even
            ' integer on a tie: 150 / 50 = 3, and 125 / 50 = 2.5 becomes 2.
            Total2 = CInt(Total / ValorFormulaParaMinutosTempoLectivo)
            DisciplinaATempo = CInt(re.Item("DisAReceber"))
            ' The unrounded totals are summed separately from the rounded T values, for the H
            ' total column.
            AccountDoubles = AccountDoubles + re.Try("TotalSemArredondamento", 0.0)
            TotalGeralT = TotalGeralT + Total2
            NumeroAula = NumeroAula + DisciplinaATempo

            Linha.Add(CStr(Total2))
            Linha.Add(CStr(Total))
            Linha.Add(CStr(DisciplinaATempo))

            ' Later months are joined by IDAluno. A student missing from a month's table gets no
            ' cells for that month.
            For count = 1 To ResultadoGlobal.Count - 1  ' VAI FAZER toda a impressao por meses

                ' Escrever informação ao lado
                For Each rt As DataRow In ResultadoGlobal.Item(count).Select("IDAluno = " & CInt(re.Item("IDAluno")) & "")

                    Total = CDbl(rt.Item("Total"))
                    Total2 = CInt(Total / ValorFormulaParaMinutosTempoLectivo)
                    DisciplinaATempo = CInt(rt.Item("DisAReceber"))
                    AccountDoubles = AccountDoubles + rt.Try("TotalSemArredondamento", 0.0)
                    TotalGeralT = TotalGeralT + Total2
                    NumeroAula = NumeroAula + DisciplinaATempo
                    Linha.Add(CStr(Total2))
                    Linha.Add(CStr(Total))
                    Linha.Add(CStr(DisciplinaATempo))

                Next


            Next

            ' Pads the row with zero groups up to eight months. Three months leave indexes 3 to 7,
            ' so five groups of "0" are added.
            For MesVazio = ResultadoGlobal.Count To 7
                Linha.Add("0")
                Linha.Add("0")
                Linha.Add("0")
            Next

            Linha.Add(CStr(TotalGeralT))
            ' With timed summaries the hour total is rounded with Math.Round; otherwise
            ' UtilService.Arredonda is used, both to two places.
            If SumariosPorHoraInicioFim Then
                Linha.Add(CStr(Math.Round(AccountDoubles, 2)))
            Else
                Linha.Add(CStr(UtilService.Arredonda(AccountDoubles, 2)))
            End If
            Linha.Add(CStr(NumeroAula))

            TabelaImp.Rows.Add(Linha.ToArray())
            TabelaImp.AcceptChanges()

        Next

        ' The row array leaves the last two columns empty. They are filled here by name from the
        ' dictionary, and unmatched names keep them empty.
        For Each r2 As DataRow In TabelaImp.Rows

            Dim Temp As String = r2.Try("Aluno", "")

            If DicionarioAlunosNumeroproc.ContainsKey(Temp) Then

                r2.Item("NumeroProcesso") = DicionarioAlunosNumeroproc.Item(Temp).Item1
                r2.Item("NumeroOrdem") = DicionarioAlunosNumeroproc.Item(Temp).Item2
            End If
            TabelaImp.AcceptChanges()

        Next

        Return TabelaImp

    End Function


    ''' <summary>
    ''' Mapa das faltas dos alunos por módulo na disciplina/componente de formação indicada
    ''' </summary>
    Function ImprimirMapa040_V2(ByVal IDTurma As Integer, ByVal IDDisciplina As Integer, ByVal Disciplina As String, ByVal ValorFormulaParaMinutosTempoLectivo As Double, ByVal IDComponenteFormacao As Integer, SumariosPorHoraInicioFim As Boolean) As DataTable

        ' Output layout: process number, name, 14 groups of absence times, hours and module name,
        ' then total times, total hours and class order number.
        Dim TabelaOutput As DataTable = New DataTable

        TabelaOutput.Columns.Add("Num_Processo", GetType(Integer))
        TabelaOutput.Columns.Add("Nome", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M1", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M1", GetType(Double))
        TabelaOutput.Columns.Add("NomeM1", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M2", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M2", GetType(Double))
        TabelaOutput.Columns.Add("NomeM2", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M3", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M3", GetType(Double))
        TabelaOutput.Columns.Add("NomeM3", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M4", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M4", GetType(Double))
        TabelaOutput.Columns.Add("NomeM4", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M5", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M5", GetType(Double))
        TabelaOutput.Columns.Add("NomeM5", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M6", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M6", GetType(Double))
        TabelaOutput.Columns.Add("NomeM6", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M7", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M7", GetType(Double))
        TabelaOutput.Columns.Add("NomeM7", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M8", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M8", GetType(Double))
        TabelaOutput.Columns.Add("NomeM8", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M9", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M9", GetType(Double))
        TabelaOutput.Columns.Add("NomeM9", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M10", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M10", GetType(Double))
        TabelaOutput.Columns.Add("NomeM10", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M11", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M11", GetType(Double))
        TabelaOutput.Columns.Add("NomeM11", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M12", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M12", GetType(Double))
        TabelaOutput.Columns.Add("NomeM12", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M13", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M13", GetType(Double))
        TabelaOutput.Columns.Add("NomeM13", GetType(String))
        TabelaOutput.Columns.Add("F_Tempos_M14", GetType(Double))
        TabelaOutput.Columns.Add("F_Horas_M14", GetType(Double))
        TabelaOutput.Columns.Add("NomeM14", GetType(String))
        TabelaOutput.Columns.Add("Total_T", GetType(Double))
        TabelaOutput.Columns.Add("Total_H", GetType(Double))
        TabelaOutput.Columns.Add("NumOrdemTurma", GetType(Integer))
        TabelaOutput.AcceptChanges()

        Dim Modulo_Count As Integer = 1
        Dim Matriculas As New List(Of Integer)
        ' Students and their enrolments come from the class list, and the absence query is limited
        ' to those enrolments.
        Dim Lalunos As List(Of DTOListaAlunosDirectorTurma) = New TurmaService().DaListaAlunosTurma(IDTurma)

        Matriculas = Lalunos.Select(Function(x) x.IDMatricula).ToList

        Dim turmaObj As New Turma(IDTurma)
        ' The school year runs from 1 September of the class year to 31 August of the next, built
        ' as day-month-year text for CDateMinha.
        Dim DataInicioLectivo As Date = UtilService.CDateMinha("01-09-" & turmaObj.AnoLectivo)
        Dim DataFimLectivo As Date = UtilService.CDateMinha("31-08-" & turmaObj.AnoLectivo + 1)
        Dim ListaFaltas As New List(Of Integer)

        ' Only absence types 1, 3 and 4 are counted, both in the query and when matching the
        ' detailed records.
        ListaFaltas.Add(1)
        ListaFaltas.Add(3)
        ListaFaltas.Add(4)
        Dim dic As New Dictionary(Of Integer, String)

        ' One row per absence time slot of the discipline and component, with its date, letter,
        ' time number and start and end hours. The module is added next by matching against the
        ' detailed records.
        Dim Faltas As DataSet = DB.Select(
            New Aggregate(LinhaMatriculaFaltum.DataFaltaColumn, "Data", AggregateFunction.GroupBy),
            New Aggregate(TipoFaltum.LetraColumn, "Falta", AggregateFunction.GroupBy),
            New Aggregate(Global.BriteRix.DAL.Disciplina.NomeExtensoColumn, "Disciplina", AggregateFunction.GroupBy),
            New Aggregate(TempoTipoFaltum.Pk_TempoTipoFaltaColumn, "IDTempo", AggregateFunction.GroupBy),
            New Aggregate(TempoTipoFaltum.TempoColumn, "Tempo", AggregateFunction.GroupBy),
            New Aggregate(MatrizCurricular.Fk_DisciplinaColumn, "IDDisciplina", AggregateFunction.GroupBy),
            New Aggregate(MatrizCurricular.Fk_ComponenteFormacaoColumn, "IDComponenteFormacao", AggregateFunction.GroupBy),
            New Aggregate(LinhaMatricula.Fk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy),
            New Aggregate(TempoTipoFaltum.HoraInicioColumn, TempoTipoFaltum.Columns.HoraInicio, AggregateFunction.GroupBy),
            New Aggregate(TempoTipoFaltum.HoraTermoColumn, TempoTipoFaltum.Columns.HoraTermo, AggregateFunction.GroupBy)
        ).From(LinhaMatriculaFaltum.Schema) _
            .InnerJoin(LinhaMatricula.Pk_LinhaMatriculaColumn, LinhaMatriculaFaltum.Fk_LinhaMatriculaColumn) _
            .InnerJoin(TempoTipoFaltum.Fk_LinhaMatriculaFaltaColumn, LinhaMatriculaFaltum.Pk_LinhaMatriculaFaltaColumn) _
            .InnerJoin(TipoFaltum.Pk_TipoFaltaColumn, TempoTipoFaltum.Fk_TipoFaltaColumn) _
            .InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, LinhaMatricula.Fk_OfertaTurnoColumn) _
            .InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn) _
            .InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn) _
            .InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn) _
            .InnerJoin(Global.BriteRix.DAL.Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn) _
            .Where(LinhaMatricula.Columns.Fk_Matricula).In(Matriculas) _
            .And(MatrizCurricular.Columns.Fk_Disciplina).IsEqualTo(IDDisciplina) _
            .And(MatrizCurricular.Columns.Fk_ComponenteFormacao).IsEqualTo(IDComponenteFormacao) _
            .And(TempoTipoFaltum.Columns.Fk_TipoFalta).In(ListaFaltas) _
            .OrderAsc(LinhaMatriculaFaltum.Columns.DataFalta) _
            .ExecuteDataSet()


        ' The detailed records carry the module id of each absence and are matched to the rows
        ' above by enrolment, date text and both hours.
        Dim RegistosFaltas As List(Of DTOFaltasAlunoDisciplinaDiscriminado) = New FaltasService().DaListaFaltasAlunoDisciplinaDiscriminado(1, IDTurma, Matriculas, IDDisciplina, DataInicioLectivo, DataFimLectivo, True, IDComponenteFormacao, True, 0, 0, False)

        Dim dtNewFaltas As New DataTable
        dtNewFaltas.Columns.Add("IDMatricula", GetType(Integer))
        dtNewFaltas.Columns.Add("Data", GetType(String))
        dtNewFaltas.Columns.Add("Modulo", GetType(String))
        dtNewFaltas.Columns.Add("Faltas", GetType(String))
        dtNewFaltas.Columns.Add("Tempos", GetType(Integer))
        dtNewFaltas.Columns.Add("HoraInicio", GetType(String))
        dtNewFaltas.Columns.Add("HoraTermo", GetType(String))
        dtNewFaltas.AcceptChanges()

        Dim DVFaltas = Faltas.Tables(0).DefaultView
        DVFaltas.Sort = "Disciplina"
        Dim dtFaltasOrdenadas = DVFaltas.ToTable()

        For Each r As DataRow In dtFaltasOrdenadas.Rows

            ' Dates are compared as zero-padded day-month-year text on both sides, so the time
            ' part never prevents a match.
            Dim DataOutput As String = r.Try("Data", New Date(1900, 1, 1)).Date.To_ddmmyyyy_ZeroPadded
            Dim IDMatricula As Integer = CInt(r.Item("IDMatricula"))
            Dim Tempo As Integer = CInt(r.Item("Tempo"))
            Dim HoraInicio As String = CType(r.Item(TempoTipoFaltum.Columns.HoraInicio), String)
            Dim HoraFim As String = CType(r.Item(TempoTipoFaltum.Columns.HoraTermo), String)
            Dim ModuloCurricularTXT As String = ""
            Dim ModuloCurricularRegisto As ModuloCurricular
            Dim CodigoMOdulocurricular As String

            ' Every detailed record matching the slot adds a row, so a slot matched by two records
            ' is counted twice.
            For Each registo In RegistosFaltas.Where(Function(x) x.PK_Matricula = IDMatricula AndAlso x.Data_Falta.To_ddmmyyyy_ZeroPadded = DataOutput AndAlso x.HoraInicio = HoraInicio AndAlso x.HoraFim = HoraFim)

                If Not ListaFaltas.Contains(registo.FK_TipoFalta) Then Continue For
                ModuloCurricularTXT = ""

                ' Caches the module code per module id, so each module is loaded at most once per
                ' call.
                If Not dic.ContainsKey(registo.PK_Modulo) Then
                    ModuloCurricularRegisto = New ModuloCurricular(registo.PK_Modulo)
                    dic(registo.PK_Modulo) = ModuloCurricularRegisto.Codigo
                End If


                CodigoMOdulocurricular = dic(registo.PK_Modulo)

                If Not String.IsNullOrWhiteSpace(CodigoMOdulocurricular) Then
                    ModuloCurricularTXT = CodigoMOdulocurricular
                End If

                ' Absences whose module has a blank code are dropped and count nowhere.
                If Trim(ModuloCurricularTXT) = "" Then Continue For

                dtNewFaltas.Rows.Add(New Object() {IDMatricula, DataOutput, ModuloCurricularTXT, "(" & CStr(r("Falta")) & ")", Tempo, HoraInicio, HoraFim})

            Next

        Next

        ' Obter lista de módulos a que respeita a disciplina

        Dim dtListaModulos As New List(Of String)

        ' Sorting by module text gives the column order: module names appear alphabetically, each
        ' once.
        Dim dv = dtNewFaltas.DefaultView
        dv.Sort = "Modulo"

        For Each rFinal As DataRowView In dv
            If dtListaModulos.Contains(CStr(rFinal("Modulo"))) Then Continue For
            dtListaModulos.Add(CStr(rFinal("Modulo")))
        Next

        Dim ListaModulos As Integer = dtListaModulos.Count

        ' Pads the module list to 14 names. Five modules leave indexes 5 to 13, so nine blank
        ' names are added; blanks match no absence rows and print zeros.
        For l = ListaModulos To 13
            dtListaModulos.Add("")
        Next

        ' Every student in the class gets a row, even with no absences.
        For Each alun As DTOListaAlunosDirectorTurma In Lalunos
            Dim VectorTotais As New List(Of String)

            VectorTotais.Add(alun.Processo.ToString)
            VectorTotais.Add(alun.NomeAluno)

            Dim SomaTotalTempos As Integer = 0
            Dim SomaTotalHoras As Double = 0.0
            Dim TIME As New TimeSpan

            Modulo_Count = 0

            For i = 0 To dtListaModulos.Count - 1
                Modulo_Count = 0
                Dim HorasModulo As Double
                Dim TIME2 As New TimeSpan()


                ' The module filter is a quoted text comparison on the module code.
                For Each R As DataRow In dtNewFaltas.Select("IDMatricula = " + CStr(alun.IDMatricula) + " AND Modulo = '" + dtListaModulos(i) + "'")

                    Modulo_Count = Modulo_Count + 1

                    ' Adds each slot's length from its start and end hours, defaulting to "00:00"
                    ' when missing. It is only used when summaries are timed.
                    TIME2 = TIME2 + UtilService.CalculaDiferencaEntreHoras(R.Try(Of String)(TempoTipoFaltum.Columns.HoraInicio, "00:00"), R.Try(Of String)(TempoTipoFaltum.Columns.HoraTermo, "00:00"))

                Next

                SomaTotalTempos += Modulo_Count

                ' Hours come from real slot lengths when summaries record start and end hours.
                If SumariosPorHoraInicioFim Then
                    HorasModulo = Math.Round(TIME2.TotalHours, 2)
                Else
                    ' Otherwise the value is the count times the per-time value: 3 absences at 50
                    ' give 150.
                    HorasModulo = Math.Round(Modulo_Count * ValorFormulaParaMinutosTempoLectivo, 2)
                End If

                SomaTotalHoras += HorasModulo
                VectorTotais.Add(CStr(Modulo_Count))
                VectorTotais.Add(CStr(HorasModulo))
                VectorTotais.Add(CStr(dtListaModulos(i)))

            Next

            VectorTotais.Add(CStr(SomaTotalTempos))
            VectorTotais.Add(CStr(Math.Round(SomaTotalHoras, 2)))
            VectorTotais.Add(alun.NumOrdem.ToString())

            TabelaOutput.Rows.Add(VectorTotais.ToArray())

        Next


        Return TabelaOutput

    End Function

#End Region


#Region "Funcoes Auxiliares PAP014"

    ''' <summary>
    ''' Removes rows of inactive enrolment lines from dt when the same student, class, discipline
    ''' and component also has an active (situation 1) row. It returns the enrolment ids of the
    ''' removed rows. The caller hides those enrolments entirely.
    ''' </summary>
    Function RemoveRegistosDuplicadosP014_MesmoAluno(ByRef dt As DataTable, ByVal Lalunos As List(Of DTOListaAlunosDirectorTurma)) As List(Of Integer)
        Dim LinhasRemoviver As New List(Of DataRow)
        Dim listaDeMatriculasNaLinhaMatricula As New List(Of Integer)
        ' Only rows whose line situation differs from 1 are candidates for removal.
        For Each R As DataRow In dt.Select("FK_SituacaoMatricula <> 1")
            Dim FK_Aluno As Integer = R.Try("FK_Aluno", 0)
            Dim FK_Turma As Integer = R.Try("FK_Turma", 0)
            Dim FK_Disciplina As Integer = R.Try("FK_Disciplina", 0)
            Dim FK_ComponenteFormacao As Integer = R.Try("FK_ComponenteFormacao", 0)
            ' An active row must exist for exactly the same student, class, discipline and
            ' component. An inactive row with no active partner stays.
            If dt.Select("FK_Aluno = " & FK_Aluno & " AND FK_Turma = " & FK_Turma & " AND " & "FK_Disciplina = " & FK_Disciplina & " AND FK_ComponenteFormacao = " + CStr(FK_ComponenteFormacao) + " AND FK_SituacaoMatricula = 1").Length > 0 Then
                LinhasRemoviver.Add(R)
                listaDeMatriculasNaLinhaMatricula.Add(R.Try("FK_Matricula", 0))
            End If
        Next

        ' Rows are removed only after the scan, since the checks above query the same table.
        For Each row In LinhasRemoviver
            dt.Rows.Remove(row)
        Next
        dt.AcceptChanges()

        ' Limpar alunos que tenham uma linha de matricula associada
        If listaDeMatriculasNaLinhaMatricula.Count = 0 Then
            ' This fallback runs only when no rows were removed. It looks for students listed more
            ' than once in the class list.
            Dim lista As List(Of Integer) = Lalunos.GroupBy(Function(x) x.FK_Aluno).Where(Function(g) g.Count > 1).Select(Function(g) g.Key).ToList

            If lista.Count > 0 Then
                For Each aluno In lista

                    Dim listamatriculas As List(Of Integer) = Lalunos.Where(Function(x) x.FK_Aluno = aluno).Select(Function(y) y.IDMatricula).ToList()

                    ' Finds, among that student's enrolments, one with more than four active
                    ' lines; that one is treated as the enrolment to keep.
                    Dim query As String = "SELECT FK_Matricula FROM M_LinhaMatricula "
                    query &= "WHERE (FK_Matricula IN " & UtilService.BuildIN(listamatriculas, "") & ") And (FK_SituacaoMatricula = 1) "
                    query &= "GROUP BY FK_Matricula HAVING (COUNT(FK_SituacaoMatricula) > 4)"


                    ' This query runs on the BdItem.Profissional connection rather than the
                    ' SubSonic provider used elsewhere in the file.
                    Dim tabela As DataTable = SQL.Q(BdItem.Profissional, query, SQL.EmptyParam)

                    ' The first enrolment returned is kept and the student's other enrolments are
                    ' returned for hiding. For enrolments 101 and 102 with 102 returned, the
                    ' result is {101}. The search stops after the first student that yields any.
                    If tabela.Rows.Count > 0 Then
                        Dim ID As Integer = tabela.Rows(0).Try("FK_Matricula", 0)
                        listamatriculas.RemoveAll(Function(x) x = ID)
                        If listamatriculas.Count > 0 Then
                            listaDeMatriculasNaLinhaMatricula.AddRange(listamatriculas)
                            Exit For
                        End If
                    End If

                Next

            End If

        End If

        Return listaDeMatriculasNaLinhaMatricula
    End Function


#End Region

End Class
End Namespace
