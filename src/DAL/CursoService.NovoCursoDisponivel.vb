' Creates the class groups (Turma) for a new offer of a course and checks whether a set of groups
' may be removed. A new offer is built in one of two ways: from the course's curriculum by
' GravaNovoCursoDisponivel, or by GravaNovoCursoDisponivelCopiaEstrutura, which clones groups
' whose IDs VerificaNovoCursoDisponivelJaExisteCopiarEstrutura can supply. Both builders number
' every group they create with one more than the highest NumeroOfertaCurso in the Turma table, so
' all groups from one call share an offer number. Each builder saves a parent record before its
' children so the new primary key can be used as their foreign key. VerificaPodeApagarCursoTurma
' returns True only when no enrolment or ProfessorSumario row references the groups.
Imports System.Data.SqlClient
Imports InovarServices.GLOBAL_.Profissional
Imports SubSonic
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DALDTOs

Namespace DAL
    Partial Public Class CursoService

        ''' <summary>
        ''' Returns the group IDs of the most recent offer of the course at the school, or an empty
        ''' list when the course has none there.
        ''' </summary>
        Public Function VerificaNovoCursoDisponivelJaExisteCopiarEstrutura(PK_Curso As Integer, IDEscola As Integer) As List(Of Integer)

            Dim ListaIDTurma As New List(Of Integer)

            ' Joins Turma through OfertaCurricular, DistribuicaoCurricular and MatrizCurricular to
            ' Curso, keeps the course's offers whose Fk_Escola is the school, and sorts by
            ' AnoLectivo then offer number, both descending; e.g. rows (offer 9, 2018) and (offer
            ' 7, 2019) put offer 7 in row 0 because the year sorts first.
            Dim IDTurmaUltima As DataSet = DB.Select(New Aggregate(Turma.NumeroOfertaCursoColumn, "NumeroOferta", AggregateFunction.GroupBy), New Aggregate(MatrizCurricular.Fk_CursoColumn, AggregateFunction.GroupBy), New Aggregate(OfertaCurricular.Pk_OfertaCurricularColumn, AggregateFunction.GroupBy), New Aggregate(Turma.AnoLectivoColumn, AggregateFunction.GroupBy)).From(Turma.Schema).InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).InnerJoin(Curso.Pk_CursoColumn, MatrizCurricular.Fk_CursoColumn).InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).Where(MatrizCurricular.Columns.Fk_Curso).IsEqualTo(PK_Curso).And(OfertaCurricular.Columns.Pk_OfertaCurricular).In(DB.Select(OfertaCurricular.Columns.Pk_OfertaCurricular).From(OfertaCurricular.Schema).Where(OfertaCurricular.Columns.Fk_Escola).IsEqualTo(IDEscola)).OrderDesc(Turma.Columns.AnoLectivo).OrderDesc(Turma.Columns.NumeroOfertaCurso).ExecuteDataSet()

            ' No row means no earlier offer of this course at this school, so the caller gets an
            ' empty list.
            If IDTurmaUltima.Tables(0).Rows.Count = 0 Then

                ' 1ª Turma

                Return ListaIDTurma

            End If

            ' Column 0 of row 0 is the NumeroOferta aggregate; this query selects every group
            ' carrying that offer number, with no other filter.
            Dim SQL As DataSet = DB.Select(Turma.Columns.Pk_Turma).From(Turma.Schema).Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(IDTurmaUltima.Tables(0).Rows(0)(0)).ExecuteDataSet()

            For Each r As DataRow In SQL.Tables(0).Rows

                ListaIDTurma.Add(CInt(r("PK_Turma")))

            Next

            Return ListaIDTurma

        End Function


        ''' <summary>
        ''' Builds a new offer from the curriculum: one group per year of DuracaoCurso, each with
        ''' its curricular offers, module distributions and one default shift, then runs the
        ''' follow-up adjustments; the result is always True.
        ''' </summary>
        Public Function GravaNovoCursoDisponivel(IDEscola As Integer, DuracaoCurso As Integer, PK_Curso As Integer, AnoInicio1 As Integer, Utilizador As String) As Boolean

            Dim ServiceEscola As New EscolaService
            Dim ServiceModulo As New ModuloService

            ' Groups are attached to the agrupamento seat returned here, while the curricular
            ' offers below keep IDEscola itself.
            Dim IDEscolaSede As Integer = ServiceEscola.GetIDEscolaAgrupamentoSede(IDEscola)
            ' Ends up holding the Pk_Turma of the group with fk_Ano 14, which is passed to
            ' AtualizaModulosPortuguesCursosApos2016 at the end.
            Dim fk_professorDirectorTurma As Integer = 0

            '##############################
            ' Acerta Oper - se faltar
            '##############################

            Dim numoper As Integer = 1

            'Só preencher o número do curso com oper caso o valor não seja nulo

            Dim CheckModulosPortugues_Falta As Boolean = False
            ' Across all groups, these record whether any module of discipline 578 failed or
            ' passed CheckModulosPortugues2016_2017; the later update runs only when one failed
            ' and none passed.
            Dim CheckModulosPortugues_Certo As Boolean = False

            ' Courses whose internal code is in this list keep every module and skip the final
            ' adjustments.
            Dim ListaCursosAngola = (New CursoServiceNew).GetCodigosCursosAngola()
            Dim CodigoInternoCursoNovo As Integer = 0

            Dim CursoNovo As Curso = New Curso(PK_Curso)

            ' A course without an internal code keeps 0, and 0 is what gets looked up in
            ' ListaCursosAngola.
            If CursoNovo.CodigoInternoCursoHasValue Then
                CodigoInternoCursoNovo = CursoNovo.CodigoInternoCurso
            End If

            ' numoper becomes the highest NumeroOfertaCurso in the whole Turma table, or stays 1
            ' when there is none; groups are saved with numoper + 1, e.g. a maximum of 41 gives 42
            ' and an empty table gives 2.
            Dim OPER As DataSet = DB.Select(New Aggregate(Turma.NumeroOfertaCursoColumn, "Oferta", AggregateFunction.Max)).From(Turma.Schema).ExecuteDataSet()

            For Each r As DataRow In OPER.Tables(0).Rows

                If r("Oferta") IsNot DBNull.Value Then

                    numoper = CInt(r("Oferta"))

                End If

            Next

            'Cria as turmas

            Dim ptService As New ProfissionalTurmaService

            ' Only years 1 to 3 are mapped below; a longer duration creates further groups with
            ' fk_Ano and AnoLectivo left at 0.
            For i As Integer = 1 To DuracaoCurso

                Dim fk_Ano As Integer = 0
                Dim AnoLectivo As Integer = 0

                ' Year i gives fk_Ano 13 + i and AnoLectivo AnoInicio1 + i - 1, e.g. AnoInicio1
                ' 2020 and i = 3 give fk_Ano 16 and 2022.
                Select Case i

                    Case 1
                        fk_Ano = 14
                        AnoLectivo = AnoInicio1
                    Case 2
                        fk_Ano = 15
                        AnoLectivo = AnoInicio1 + 1
                    Case 3
                        fk_Ano = 16
                        AnoLectivo = AnoInicio1 + 2

                End Select

                Dim ObjTurma As New Turma(0)

                ObjTurma.Fk_Ano = fk_Ano
                ObjTurma.AnoLectivo = AnoLectivo
                ObjTurma.Designacao = ""
                ObjTurma.NumeroOfertaCurso = numoper + 1
                ObjTurma.DTDiaSemanaAtende = 0
                ObjTurma.Fk_TempoLectivoDTTempoAtende = 0
                ObjTurma.Fk_EscolaAgrupamento = IDEscolaSede

                'Estes dois valores têm de ser por default a True para as turmas novas

                ObjTurma.ExportarTurmaParaMISI = True
                ObjTurma.ExportarFSE = True
                ' The group is saved first because its Pk_Turma is read right after as the foreign
                ' key for its configuration and offers.
                ObjTurma.Save(Utilizador)

                ' Adds the default evaluation configuration for the new group in its school year.
                ptService.CriaConfigTurmaAvaliacaoDefault(ObjTurma.Pk_Turma, AnoLectivo, Utilizador, "")

                ' Only the fk_Ano 14 group is remembered, so a one-year course still gets a value.
                If fk_Ano = 14 Then

                    fk_professorDirectorTurma = ObjTurma.Pk_Turma

                End If

                '########################################
                ' Cria as ofertas curriculares
                '########################################

                Dim Oferta As DataSet = DB.Select(MatrizCurricular.Columns.Pk_MatrizCurricular, MatrizCurricular.Columns.Fk_Disciplina, Disciplina.Columns.NomeExtenso, DistribuicaoCurricular.Columns.CargaHorariaMaxima, Tables.DistribuicaoCurricular & "." & DistribuicaoCurricular.Columns.Ordem, DistribuicaoCurricular.Columns.Pk_DistribuicaoCurricular).From(MatrizCurricular.Schema).InnerJoin(Disciplina.Pk_DisciplinaColumn, MatrizCurricular.Fk_DisciplinaColumn).InnerJoin(DistribuicaoCurricular.Fk_MatrizCurricularColumn, MatrizCurricular.Pk_MatrizCurricularColumn).Where(MatrizCurricular.Columns.Fk_Curso).IsEqualTo(PK_Curso).And(DistribuicaoCurricular.Columns.Ano).IsEqualTo(i).OrderAsc(Tables.DistribuicaoCurricular & "." & DistribuicaoCurricular.Columns.Ordem).ExecuteDataSet()

                ' Each row is one discipline distribution of the course for year i, ordered by
                ' Ordem, and becomes one OfertaCurricular of the new group.
                For Each rOferta As DataRow In Oferta.Tables(0).Rows

                    Dim ObjOfertaCurricular As New OfertaCurricular(0)
                    ObjOfertaCurricular.Fk_DistribuicaoCurricular = CInt(rOferta(DistribuicaoCurricular.Columns.Pk_DistribuicaoCurricular))

                    'Preencher o campo Ordem da tabela OfertaCurricular com o Ordem da Disciplina em DistribuicaoCurricular

                    ObjOfertaCurricular.Ordem = CInt(rOferta(DistribuicaoCurricular.Columns.Ordem))
                    ' Hours and absence limit start at 0 here, whereas the copy path carries over
                    ' the source values.
                    ObjOfertaCurricular.CargaHoraria = 0
                    ObjOfertaCurricular.NumMaximoFaltas = 0
                    ObjOfertaCurricular.Fk_Turma = ObjTurma.Pk_Turma
                    ObjOfertaCurricular.Fk_Escola = IDEscola
                    ' Saved before its modules and shift, which use its Pk_OfertaCurricular.
                    ObjOfertaCurricular.Save(Utilizador)

                    ' Cria Distribuicao Modulos (Unidade Tematicas)

                    Dim UnidadesTematicas As DataSet = DB.Select(ModuloCurricular.Columns.Pk_ModuloCurricular, ModuloDisciplina.Columns.Fk_MatrizCurricular, ModuloCurricular.Columns.Numero, ModuloCurricular.Columns.Codigo, ModuloCurricular.Columns.Designacao, ModuloCurricular.Columns.CargaHoraria, ModuloCurricular.CodigoInternoColumn.QualifiedName).From(ModuloDisciplina.Schema).InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, ModuloDisciplina.Fk_ModuloCurricularColumn).Where(ModuloDisciplina.Columns.Fk_MatrizCurricular).IsEqualTo(rOferta(MatrizCurricular.Columns.Pk_MatrizCurricular)).ExecuteDataSet()

                    ' A missing Fk_Disciplina reads as 0, so the module filter below is then
                    ' skipped.
                    Dim FkDisciplina As Integer = DataRows.Try(rOferta, "Fk_Disciplina", 0)

                    For Each rUT As DataRow In UnidadesTematicas.Tables(0).Rows

                        ' The module filter applies only to discipline 578 in offers starting in
                        ' 2016 or later.
                        If FkDisciplina = 578 AndAlso AnoInicio1 >= 2016 Then

                            Dim CodigoInterno = DataRows.Try(rUT, "CodigoInterno", 0)

                            ' A module failing the check marks the Falta flag and is skipped,
                            ' except for courses in ListaCursosAngola, which still receive it.
                            If Not ServiceModulo.CheckModulosPortugues2016_2017(CodigoInterno) Then

                                CheckModulosPortugues_Falta = True

                                If Not ListaCursosAngola.Contains(CodigoInternoCursoNovo) Then Continue For

                            Else

                                CheckModulosPortugues_Certo = True

                            End If

                        End If

                        ' Each module linked to the matrix row through ModuloDisciplina becomes
                        ' one DistribuicaoModulo of the new offer.
                        Dim ObjDistribuicaoModulo As New DistribuicaoModulo(0)

                        ObjDistribuicaoModulo.Fk_OfertaCurricular = ObjOfertaCurricular.Pk_OfertaCurricular
                        ' Numero comes from the module itself.
                        ObjDistribuicaoModulo.Fk_ModuloCurricular = CInt(rUT(ModuloCurricular.Columns.Pk_ModuloCurricular))
                        ObjDistribuicaoModulo.Ordem = 0    'Nao tem significado
                        ObjDistribuicaoModulo.Numero = CInt(rUT(ModuloCurricular.Columns.Numero))
                        ObjDistribuicaoModulo.CargaHoraria = 0      'Nao tem significado, pois vai buscar a carga horaria ao pai Modulo Curricular.
                        ObjDistribuicaoModulo.Save(Utilizador)
                    Next

                    '########################################
                    '   Cria tabela OfertaTurno (pormenor)
                    '###########################################
                    'Cria um turno por defeito. Nao deveria ter efeitos no campos da Distribuicao de Turnos.
                    Dim ObjOfertaTurno As New OfertaTurno(0)

                    ' Each curricular offer gets exactly one shift, numbered 1.
                    ObjOfertaTurno.Fk_OfertaCurricular = ObjOfertaCurricular.Pk_OfertaCurricular
                    ObjOfertaTurno.Numero = 1

                    ObjOfertaTurno.Save(Utilizador)
                Next

            Next

            ' Both follow-up adjustments are skipped for courses in ListaCursosAngola.
            If Not ListaCursosAngola.Contains(CodigoInternoCursoNovo) Then

                ' Runs only when some module failed the check and none passed, passing the
                ' first-year group ID.
                If Not CheckModulosPortugues_Certo AndAlso CheckModulosPortugues_Falta Then

                    Dim serviceNew As New AuxiliosService
                    serviceNew.AtualizaModulosPortuguesCursosApos2016(fk_professorDirectorTurma, "", Utilizador, True, True)


                End If

                ' Offers starting in 2018 or later also get CheckDisciplinas_NovasComCodigoInterno
                ' for the course.
                If AnoInicio1 >= 2018 Then

                    CheckDisciplinas_NovasComCodigoInterno(PK_Curso, AnoInicio1, Utilizador)

                End If

            End If

            Return True


        End Function

        ''' <summary>
        ''' Clones the given groups into a new offer starting at AnoInicio1, copying each group's
        ''' extra data, curricular offers, module distributions and shifts, then runs the follow-up
        ''' steps and copies the FCT weights between the first old and first new group.
        ''' </summary>
        Public Function GravaNovoCursoDisponivelCopiaEstrutura(IDEscola As Integer, ListaIDsTurma As List(Of Integer), AnoInicio1 As Integer, Utilizador As String) As Boolean

            '###############################################
            '  Para - modulos, dist modulos, ofertas turno
            '###############################################

            '##############################
            ' Acerta Oper - se faltar
            '##############################
            Dim numoper As Integer = 1
            Dim AnoInicio As Integer
            ' Reassigned per group from its year designation; any other designation keeps the
            ' previous group's value.
            AnoInicio = AnoInicio1
            Dim ServiceModulo As New ModuloService
            ' Ends as the Fk_Curso of the last offer row read and drives every step after the
            ' loop; it stays 0 if the source groups have no offers.
            Dim IDCurso As Integer = 0
            Dim ListaIDTurmaNovo As New List(Of Integer)
            Dim ListaCursosAngola = (New CursoServiceNew).GetCodigosCursosAngola()

            ' Filled once, from the course of the first offer row whose course has an internal
            ' code.
            Dim CodigoInternoCursoNovo As Integer = 0

            ' Same numbering rule as in GravaNovoCursoDisponivel: the highest offer number plus
            ' one for every new group.
            Dim OPER As DataSet = DB.Select(New Aggregate(Turma.NumeroOfertaCursoColumn, "Oferta", AggregateFunction.Max)).From(Turma.Schema).ExecuteDataSet()

            For Each r As DataRow In OPER.Tables(0).Rows

                If r("Oferta") IsNot DBNull.Value Then numoper = CInt(r("Oferta"))

            Next

            'Cria as turmas

            Dim SQLTurma As DataSet = DB.Select(Turma.Columns.Pk_Turma, Turma.Columns.Fk_Ano,
                                                 Turma.Columns.Fk_ProfessorDirectorTurma, Turma.Columns.Fk_ProfessorDirectorCurso,
                                                 Tables.NomeAnoEscolar & "." & NomeAnoEscolar.Columns.Designacao,
                                                 Turma.Fk_EscolaAgrupamentoColumn.QualifiedName
                                                 ).From(Turma.Schema).InnerJoin(NomeAnoEscolar.Pk_NomeAnoEscolarColumn, Turma.Fk_AnoColumn).Where(Turma.Columns.Pk_Turma).In(ListaIDsTurma).ExecuteDataSet()

            Dim svc As New InovarServices.DadosExtraTurmaProfissionalService
            Dim ptService As New ProfissionalTurmaService

            ' Source groups are visited in query order, so ListaIDTurmaNovo follows that order,
            ' not the order of ListaIDsTurma.
            For Each rturma As DataRow In SQLTurma.Tables(0).Rows

                Dim AnoNome As String = CStr(rturma(NomeAnoEscolar.Columns.Designacao))

                Select Case AnoNome
                    ' Shifts the school year by the group's grade, e.g. AnoInicio1 2021 and "12"
                    ' give 2023.
                    Case "10" : AnoInicio = AnoInicio1
                    Case "11" : AnoInicio = AnoInicio1 + 1
                    Case "12" : AnoInicio = AnoInicio1 + 2
                End Select

                Dim ObjTurma As New Turma(0)

                ' The new group keeps the source group's year and agrupamento; only the school
                ' year and offer number change.
                ObjTurma.Fk_Ano = CInt(rturma(Turma.Columns.Fk_Ano))
                ObjTurma.AnoLectivo = AnoInicio
                ObjTurma.Designacao = ""
                ObjTurma.NumeroOfertaCurso = numoper + 1
                ObjTurma.DTDiaSemanaAtende = 0
                ObjTurma.Fk_TempoLectivoDTTempoAtende = 0
                ObjTurma.Fk_EscolaAgrupamento = DataRows.Try(rturma, "FK_EscolaAgrupamento", 0)

                'Estes dois valores têm de ser por default a True para as turmas novas

                ObjTurma.ExportarTurmaParaMISI = True
                ObjTurma.ExportarFSE = True
                ObjTurma.Save(Utilizador)

                ' Collected for CopyNovoCursoComEstrutura and the FCT weight copy after the loop.
                ListaIDTurmaNovo.Add(ObjTurma.Pk_Turma)

                ' Copies the source group's extra data onto the new group before its evaluation
                ' configuration is created.
                svc.Clone(DataRows.Try(rturma, Turma.Columns.Pk_Turma, 0), ObjTurma.Pk_Turma, Utilizador, "")
                ptService.CriaConfigTurmaAvaliacaoDefault(ObjTurma.Pk_Turma, AnoInicio, Utilizador, "")

                Dim oferta As DataSet = DB.Select(Tables.OfertaCurricular & ".* ", MatrizCurricular.Fk_DisciplinaColumn.QualifiedName, MatrizCurricular.Columns.Fk_Curso).From(OfertaCurricular.Schema).InnerJoin(DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn, OfertaCurricular.Fk_DistribuicaoCurricularColumn).InnerJoin(MatrizCurricular.Pk_MatrizCurricularColumn, DistribuicaoCurricular.Fk_MatrizCurricularColumn).Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(rturma(Turma.Columns.Pk_Turma)).ExecuteDataSet()

                ' Each source offer row carries OfertaCurricular columns plus the discipline and
                ' course from its matrix row.
                For Each rOferta As DataRow In oferta.Tables(0).Rows

                    IDCurso = DataRows.Try(rOferta, "Fk_Curso", 0)

                    If CodigoInternoCursoNovo = 0 Then

                        Dim CursoLido As New Curso(IDCurso)

                        If CursoLido.CodigoInternoCursoHasValue Then

                            CodigoInternoCursoNovo = CursoLido.CodigoInternoCurso

                        End If

                    End If

                    Dim ObjOfertaCurricular As New OfertaCurricular(0)
                    ' Unlike the curriculum path, the distribution, order, hours and absence limit
                    ' are taken from the source offer.
                    ObjOfertaCurricular.Fk_DistribuicaoCurricular = CInt(rOferta(OfertaCurricular.Columns.Fk_DistribuicaoCurricular))
                    ObjOfertaCurricular.Ordem = CInt(rOferta(OfertaCurricular.Columns.Ordem))
                    ObjOfertaCurricular.CargaHoraria = CInt(rOferta(OfertaCurricular.Columns.CargaHoraria))
                    ObjOfertaCurricular.NumMaximoFaltas = DataRows.Try(Of Double)(rOferta, OfertaCurricular.Columns.NumMaximoFaltas, 0)
                    ObjOfertaCurricular.Fk_Turma = ObjTurma.Pk_Turma
                    ObjOfertaCurricular.Fk_Escola = CInt(rOferta(OfertaCurricular.Columns.Fk_Escola))        'Fica para alterar na importacao
                    ' Saved before its modules and shifts, which use its new primary key.
                    ObjOfertaCurricular.Save(Utilizador)

                    '########################################
                    ' Cria Distribuicao Modulos 
                    '########################################

                    Dim distModulo As DataSet = DB.Select(Tables.DistribuicaoModulo & ".* ", ModuloCurricular.CodigoInternoColumn.QualifiedName).From(DistribuicaoModulo.Schema).InnerJoin(ModuloCurricular.Pk_ModuloCurricularColumn, DistribuicaoModulo.Fk_ModuloCurricularColumn).Where(DistribuicaoModulo.Columns.Fk_OfertaCurricular).IsEqualTo(rOferta(OfertaCurricular.Columns.Pk_OfertaCurricular)).ExecuteDataSet()

                    ' A missing Fk_Disciplina reads as 0, so the module filter below is then
                    ' skipped.
                    Dim FkDisciplina As Integer = DataRows.Try(rOferta, "Fk_Disciplina", 0)

                    For Each rDistMod As DataRow In distModulo.Tables(0).Rows

                        ' Failing modules of discipline 578 from 2016 on are dropped unless the
                        ' course is in ListaCursosAngola; no flags are kept and no later update
                        ' runs in this path.
                        If Not ListaCursosAngola.Contains(CodigoInternoCursoNovo) AndAlso FkDisciplina = 578 AndAlso AnoInicio1 >= 2016 Then

                            Dim CodigoInterno = DataRows.Try(rDistMod, "CodigoInterno", 0)

                            If Not ServiceModulo.CheckModulosPortugues2016_2017(CodigoInterno) Then

                                Continue For

                            End If

                        End If

                        Dim ObjDistribuicaoModulo As New DistribuicaoModulo(0)

                        ObjDistribuicaoModulo.Fk_OfertaCurricular = ObjOfertaCurricular.Pk_OfertaCurricular
                        ' Missing numeric values read as 0 through DataRows.Try.
                        ObjDistribuicaoModulo.Fk_ModuloCurricular = DataRows.Try(rDistMod, DistribuicaoModulo.Columns.Fk_ModuloCurricular, 0)
                        ObjDistribuicaoModulo.Ordem = DataRows.Try(rDistMod, DistribuicaoModulo.Columns.Ordem, 0)
                        ObjDistribuicaoModulo.Numero = DataRows.Try(rDistMod, DistribuicaoModulo.Columns.Numero, 0)
                        ObjDistribuicaoModulo.CargaHoraria = DataRows.Try(Of Double)(rDistMod, DistribuicaoModulo.Columns.CargaHoraria, 0)

                        ' Precedencia is set only when the source has one; otherwise it is left as
                        ' the new object has it.
                        If rDistMod(DistribuicaoModulo.Columns.Precedencia) IsNot DBNull.Value Then

                            ObjDistribuicaoModulo.Precedencia = CInt(rDistMod(DistribuicaoModulo.Columns.Precedencia))

                        End If

                        ObjDistribuicaoModulo.CargaHorariaTempos = DataRows.Try(Of Double)(rDistMod, DistribuicaoModulo.Columns.CargaHorariaTempos, 0)
                        ObjDistribuicaoModulo.Save(Utilizador)

                    Next

                    '########################################
                    '   Cria tabela OfertaTurno (pormenor)
                    '###########################################
                    Dim SQLofertaTr As DataSet = DB.Select().From(OfertaTurno.Schema).Where(OfertaTurno.Columns.Fk_OfertaCurricular).IsEqualTo(rOferta(OfertaCurricular.Columns.Pk_OfertaCurricular)).ExecuteDataSet()

                    ' Every shift of the source offer is copied with its number onto the new
                    ' offer.
                    For Each rOfertaTurno As DataRow In SQLofertaTr.Tables(0).Rows

                        Dim ObjOfertaTurno As New OfertaTurno(0)
                        ObjOfertaTurno.Fk_OfertaCurricular = ObjOfertaCurricular.Pk_OfertaCurricular
                        ObjOfertaTurno.Numero = CInt(rOfertaTurno(OfertaTurno.Columns.Numero))

                        ObjOfertaTurno.Save(Utilizador)

                    Next

                Next

            Next

            ' Same 2018 rule as the curriculum path, applied to the course read from the copied
            ' offers.
            If AnoInicio1 >= 2018 Then

                CheckDisciplinas_NovasComCodigoInterno(IDCurso, AnoInicio1, Utilizador)

            End If

            Dim CursoTemp As New Curso(IDCurso)

            ' A negative internal code triggers CopyNovoCursoComEstrutura for the newly created
            ' groups.
            If CursoTemp.CodigoInternoCursoHasValue AndAlso CursoTemp.CodigoInternoCurso < 0 Then

                Dim serviceTemp As New CursoServiceNew

                serviceTemp.CopyNovoCursoComEstrutura(IDCurso, ListaIDTurmaNovo, Utilizador)


            End If

            'Dá copy do Modulo FCT

            Dim Id_Ano1_Velho As Integer = DaIDOfertaCurricularPelaTurmaDisciplina(ListaIDsTurma.Item(0), 323)
            ' Both lists must be non-empty or Item(0) throws; the first entries of each are looked
            ' up for discipline 323.
            Dim Id_Ano1_Novo As Integer = DaIDOfertaCurricularPelaTurmaDisciplina(ListaIDTurmaNovo.Item(0), 323)

            ' A result of 0 for either group means no such offer, so the weight copy is skipped
            ' and True is returned.
            If Id_Ano1_Velho = 0 OrElse Id_Ano1_Novo = 0 Then

                Return True

            End If

            Dim serviceOld As New ModuloServiceNew

            Dim ObjOld As DTOModuloFCTPeso = serviceOld.GetPesosModulosFCT(Id_Ano1_Velho, False)
            ' The new DTO is loaded first so its other fields stay as read when only the five
            ' weight fields are overwritten and saved.
            Dim ObjNovo As DTOModuloFCTPeso = serviceOld.GetPesosModulosFCT(Id_Ano1_Novo, False)

            ObjNovo._PesoFCTAno1 = ObjOld._PesoFCTAno1
            ObjNovo._PesoFCTAno2 = ObjOld._PesoFCTAno2
            ObjNovo._PesoFCTAno3 = ObjOld._PesoFCTAno3
            ObjNovo._PesoUFCD = ObjOld._PesoUFCD
            ObjNovo._UsaConfiguracaoPorPeso = ObjOld._UsaConfiguracaoPorPeso

            serviceOld.SavePesosModulosFCT(ObjNovo, Utilizador)

            ' Every path that completes returns True.
            Return True

        End Function


        ''' <summary>
        ''' Returns True only when no enrolment reaches the groups through OfertaCurricular,
        ''' OfertaTurno and LinhaMatricula, and no ProfessorSumario row references them.
        ''' </summary>
        Public Function VerificaPodeApagarCursoTurma(ListaIDTurmas As List(Of Integer)) As Boolean

            '################################
            'Verifica se existem alunos
            '##################################

            Dim IDMatricula As DataSet = DB.Select(New Aggregate(Matricula.Pk_MatriculaColumn, "IDMatricula", AggregateFunction.GroupBy), New Aggregate(OfertaCurricular.Fk_TurmaColumn, AggregateFunction.GroupBy)).From(Turma.Schema).InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn).InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn).InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn).InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn).Where(OfertaCurricular.Columns.Fk_Turma).In(ListaIDTurmas).ExecuteDataSet()

            ' Any enrolment row blocks removal before the ProfessorSumario check is made.
            If IDMatricula.Tables(0).Rows.Count = 0 Then

                ' Pode apagar curso e turmas. 
                ' Antes, ver se ha alguma situação de professor-sumario

                Dim IDProfessorSumario As DataSet = DB.Select(New Aggregate(ProfessorSumario.Pk_ProfessorSumarioColumn, "PK", AggregateFunction.GroupBy), New Aggregate(ProfessorSumario.Fk_TurmaColumn, AggregateFunction.GroupBy)).From(ProfessorSumario.Schema).Where(ProfessorSumario.Columns.Fk_Turma).In(ListaIDTurmas).ExecuteDataSet()

                ' Any ProfessorSumario row for one of the groups also blocks removal.
                If IDProfessorSumario.Tables(0).Rows.Count = 0 Then

                    Return True

                Else

                    'Há situação de professor - sumario. Logo, nao pode apagar o curso e turmas

                    Return False

                End If

            Else

                'Há aluno associado a este curso - turmas. Logo nao pode apagar o curso e turmas

                Return False

            End If


        End Function

    End Class

End Namespace
