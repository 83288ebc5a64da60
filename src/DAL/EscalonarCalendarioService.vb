' Builds candidate exam timetables for a recovery period. GetDadosCalendarioProvas reads the
' period's pending exams into DTOs. GetDicDisciplinasAlunos turns those DTOs into a linked list of
' subject/module lines keyed as sigla##code. GeraCalendario then runs the planner: it rotates that
' list and, for each rotation, greedily packs the lines into numbered blocks, giving one block map
' per starting order. Other methods build lookup tables over the same DTOs and a fixed set of 60
' time blocks, and they save and read block reports as byte arrays.
Imports BriteRix.Calendarios
Imports BriteRix.DAL
Imports BriteRix.DALDTOs
Imports System.ServiceModel
Imports GalmelioMais.Core.Extensions.Data


Namespace DAL
''' <summary>
''' Holds no fields, so each call depends only on its arguments and the database.
''' </summary>
Public Class EscalonarCalendarioService

    ''' <summary>
    ''' Calcular os horários duma época de recuperação que já contenha os dados mínimos para calcular (modulos, alunos e disciplinas)
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GeraCalendario(LDTODados As List(Of DTODadosCalendarioProvas)) As List(Of Dictionary(Of Integer, List(Of LinhaDisciplinaModuloAlunos)))
        Dim res As List(Of Dictionary(Of Integer, List(Of LinhaDisciplinaModuloAlunos)))
        Dim ldicDisciplinaAlunos As LinkedList(Of LinhaDisciplinaModuloAlunos)
        ' The planner walks this list, so its order decides which line leads each rotation.
        ldicDisciplinaAlunos = GetDicDisciplinasAlunos(LDTODados)
        res = PlanificaDisciplinasAlunosMaximosreunioes(ldicDisciplinaAlunos)
        ' Callers always get a list, possibly empty, and never Nothing.
        If res Is Nothing Then Return New List(Of Dictionary(Of Integer, List(Of LinhaDisciplinaModuloAlunos)))
        Return res
    End Function

    Public Function GetDadosCalendarioProvas(IDEpoca As Integer, OrdemNaturalModulos As Boolean, Recalcular As Boolean) As List(Of DTODadosCalendarioProvas)
        Dim LDTOCalendarioProvas As New List(Of DTODadosCalendarioProvas)
        Dim LUtil As UtilService = New UtilService
        Dim dtcalendar As DataTable
        dtcalendar = GetProvasParaCalendario(IDEpoca)
        ' With no candidate exams, the second query and the student load are skipped.
        If dtcalendar.Rows.Count = 0 Then Return LDTOCalendarioProvas
        Dim dtcalendcadastradas As DataTable
        ' These are the subject/module pairs that already have an exam date in this period. They
        ' are used below to skip pairs that are already scheduled unless Recalcular is True.
        dtcalendcadastradas = DB.Select(CalendarioEpocaRecuperacao.Columns.Fk_Disciplina, CalendarioEpocaRecuperacao.Columns.Fk_Modulo).From(CalendarioEpocaRecuperacao.Schema).Where(CalendarioEpocaRecuperacao.Columns.Fk_EpocaRecuperacao).IsEqualTo(IDEpoca).And(CalendarioEpocaRecuperacao.Columns.DataProva).IsNotNull().ExecuteDataSet.Tables(0)
        ' Students are loaded in one query for all distinct IDs, instead of one query per row.
        Dim LFKAlunos As List(Of Integer) = dtcalendar.Distinct("FK_Aluno").ToList()
        Dim LIdentAlunos As New List(Of DALIDENT.IdentAluno)
        LIdentAlunos = (From a As DALIDENT.IdentAluno In New DALIDENT.IdentAlunoCollection().Where(DALIDENT.IdentAluno.Columns.Pk_IdentAluno, SubSonic.Comparison.In, LFKAlunos).Load()
              Select a).ToList
        For Each rowCandidatas As DataRow In dtcalendar.Rows
            Dim PKProva As Integer = rowCandidatas.Try("Pk_ProvaRecuperacao", 0)
            Dim FKAluno As Integer = rowCandidatas.Try("fk_aluno", 0)
            Dim FKDisciplina As Integer = rowCandidatas.Try("PK_Disciplina", 0)
            Dim FKModulo As Integer = rowCandidatas.Try("PK_ModuloCurricular", 0)
            ' The match is on the pair, not on the student. If any student's exam for that
            ' subject/module already has a date, every row of that pair is skipped when Recalcular
            ' is False.
            If dtcalendcadastradas.Select("FK_Disciplina = " & FKDisciplina & " AND FK_Modulo = " & FKModulo & "").Count > 0 AndAlso Recalcular = False Then
            Else
                Dim Sigla As String = rowCandidatas.Try(Of String)("Sigla", "")
                Dim Designacao As String = rowCandidatas.Try(Of String)("NomeExtenso", "")
                Dim DesignacaoModulo As String = rowCandidatas.Try(Of String)("Designacao", "")
                ' Only rows that have a disciplinary option group and a formation component of 14
                ' get the suffix on both the name and the short code. That suffix changes the
                ' sigla##code key, so such rows plan separately from the plain subject.
                If rowCandidatas.Try("FK_GrupoOpcaoDisciplinar", 0) <> 0 AndAlso rowCandidatas.Try("fk_ComponenteFormacao", 0) = 14 Then
                    Designacao = Designacao & " - F. Técnica"
                    Sigla = Sigla & " (F. Tecn.)"
                End If
                Dim strModulo As String = rowCandidatas.Try(Of String)("Codigo", "0")
                ' When OrdemNaturalModulos is False, the module's distribution order replaces its
                ' code in the key. For example, code "M3" with order "2" becomes "2".
                If OrdemNaturalModulos = False Then strModulo = rowCandidatas.Try(Of String)("Ordem", "0")
                Dim NumeroProcesso As String = ""
                Dim NomeAluno As String = ""
                Dim aluno As DALIDENT.IdentAluno = LIdentAlunos.FirstOrDefault(Function(x) x.Pk_IdentAluno = FKAluno)
                ' If a student is missing from the loaded set, the row is still added, with an
                ' empty process number and name.
                If aluno IsNot Nothing Then
                    NumeroProcesso = aluno.NumeroProcesso
                    NomeAluno = aluno.Nome
                End If
                LDTOCalendarioProvas.Add(New DTODadosCalendarioProvas(PKProva, FKDisciplina, Designacao, Sigla, FKModulo, DesignacaoModulo, strModulo, FKAluno, NumeroProcesso, NomeAluno))
            End If
        Next
        Return LDTOCalendarioProvas
    End Function

    ''' <summary>
    ''' Lists one row per pending recovery exam, joining the exam to its enrolment module line,
    ''' curricular offer, matrix, subject and module.
    ''' </summary>
    Public Function GetProvasParaCalendario(IDEpoca As Integer) As DataTable
        Dim str As String = ""
        str = "SELECT " & ProvaRecuperacao.Pk_ProvaRecuperacaoColumn.QualifiedName & ", " & Disciplina.Pk_DisciplinaColumn.QualifiedName & ", " & Disciplina.NomeExtensoColumn.QualifiedName & ", " & Disciplina.SiglaColumn.QualifiedName & ", " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & ", " & ModuloCurricular.CodigoColumn.QualifiedName & " , " & ModuloCurricular.DesignacaoColumn.QualifiedName & ", "
        str = str & DistribuicaoModulo.OrdemColumn.QualifiedName & ", " & ProvaRecuperacao.Fk_AlunoColumn.QualifiedName & ", " & MatrizCurricular.Fk_GrupoOpcaoDisciplinarColumn.QualifiedName & ", " & MatrizCurricular.Fk_ComponenteFormacaoColumn.QualifiedName & " "
        str = str & "FROM " & Tables.DistribuicaoModulo & " INNER JOIN "
        str = str & Tables.LinhaMatriculaModulo & " ON " & DistribuicaoModulo.Pk_DistribuicaoModuloColumn.QualifiedName & " = " & LinhaMatriculaModulo.Fk_DistribuicaoModuloColumn.QualifiedName & " INNER JOIN "
        str = str & Tables.OfertaCurricular & " ON " & DistribuicaoModulo.Fk_OfertaCurricularColumn.QualifiedName & " = " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
        str = str & Tables.DistribuicaoCurricular & " ON " & OfertaCurricular.Fk_DistribuicaoCurricularColumn.QualifiedName & " = " & DistribuicaoCurricular.Pk_DistribuicaoCurricularColumn.QualifiedName & " INNER JOIN "
        str = str & Tables.MatrizCurricular & " ON " & DistribuicaoCurricular.Fk_MatrizCurricularColumn.QualifiedName & " = " & MatrizCurricular.Pk_MatrizCurricularColumn.QualifiedName & " INNER JOIN "
        str = str & Tables.Disciplina & " ON " & MatrizCurricular.Fk_DisciplinaColumn.QualifiedName & " = " & Disciplina.Pk_DisciplinaColumn.QualifiedName & " INNER JOIN "
        str = str & Tables.ProvaRecuperacao & " ON " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " = " & ProvaRecuperacao.Fk_LinhaMatriculaModuloColumn.QualifiedName & " AND "
        str = str & Disciplina.Pk_DisciplinaColumn.QualifiedName & " = " & ProvaRecuperacao.Fk_DisciplinaColumn.QualifiedName & " INNER JOIN "
        str = str & Tables.ModuloCurricular & " ON " & ProvaRecuperacao.Fk_ModuloColumn.QualifiedName & " = " & ModuloCurricular.Pk_ModuloCurricularColumn.QualifiedName & " "
        ' Only exams of this period count where FaltouProva and Nota are both null or 0, which
        ' means neither an absence nor a grade is recorded. The period ID is passed as a parameter
        ' rather than concatenated.
        str = str & "WHERE (" & ProvaRecuperacao.Fk_EpocaRecuperacaoColumn.QualifiedName & " = @IDEpoca) AND (ISNULL(" & ProvaRecuperacao.FaltouProvaColumn.QualifiedName & ", 0) = 0) AND (ISNULL(" & ProvaRecuperacao.NotaColumn.QualifiedName & ", 0) = 0) "
        Return GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, str, GalmelioMais.Core.SQL.Parameter(Of Integer)("IDEpoca", IDEpoca))
    End Function

    Public Function GetDicDisciplinasAlunos(LDTODados As List(Of DTODadosCalendarioProvas)) As LinkedList(Of LinhaDisciplinaModuloAlunos)
        Dim ldicDisciplinaAlunos As New LinkedList(Of LinhaDisciplinaModuloAlunos)
        For Each oDTODados As DTODadosCalendarioProvas In LDTODados
            ' The key joins sigla and module code with "##". For example, "MAT" and "3" give
            ' "MAT##3". GetDicDisciplinaModulo builds the same format, so the two must change
            ' together.
            LinhaDisciplinaModuloAlunos.AssociaAlunosDisciplinaModulos(ldicDisciplinaAlunos, oDTODados._FKAluno, oDTODados._SiglaDisciplina & "##" & oDTODados._CodigoModulo, oDTODados._PKCalendarioProva)
        Next
        Return ldicDisciplinaAlunos
    End Function

    ''' <summary>
    ''' As disciplinas de pior rácio alunos / maximo de alunos nos blocos (da planificação automática) vão para os primeiros blocos de exames
    ''' </summary>
    ''' <remarks></remarks>
    Private Function PlanificaDisciplinasAlunosMaximosreunioes(ldicDisciplinaAlunos As LinkedList(Of LinhaDisciplinaModuloAlunos)) As List(Of Dictionary(Of Integer, List(Of LinhaDisciplinaModuloAlunos)))
        ' Because this guard returns on an empty list, the placeholder insertion further down
        ' never runs.
        If ldicDisciplinaAlunos Is Nothing OrElse ldicDisciplinaAlunos.Count = 0 Then Return New List(Of Dictionary(Of Integer, List(Of LinhaDisciplinaModuloAlunos)))
        Dim PrimeiraLinha As LinhaDisciplinaModuloAlunos = ldicDisciplinaAlunos.First.Value
        Dim PrimeiraLinhaStr As String = ""
        Dim blocoAtual As Integer
        Dim respossiveis As Integer = 0 'para correr todas as opções de encaixe no bloco
        Dim dicDisciplinaAlunosMaximosResumido As New Dictionary(Of Integer, List(Of LinhaDisciplinaModuloAlunos))
        Dim ldicBlocoDisciplinasAlunos As New List(Of Dictionary(Of Integer, List(Of LinhaDisciplinaModuloAlunos)))
        If ldicDisciplinaAlunos.Count = 0 Then ldicDisciplinaAlunos.AddFirst(New LinhaDisciplinaModuloAlunos("0", New List(Of Integer), 0))
        ' The key at the front at the start marks when a full rotation cycle is done.
        PrimeiraLinhaStr = ldicDisciplinaAlunos.First.Value.DisciplinaModulo
        Dim PrimeiraLinhaAtual As String
        Dim dicDisciplinaAlunosMaximosResumidoAux As Dictionary(Of Integer, List(Of LinhaDisciplinaModuloAlunos))

        Do While True
            ' The rotation runs before the For Each below, because a LinkedList cannot be changed
            ' while it is being enumerated. It also changes the caller's list in place.
            PrimeiraLinhaAtual = DeslocaElemetosLista(ldicDisciplinaAlunos)

            'Limpar as disciplinas que já foram alocadas dum bloco
            'Não mexe na ldicDisciplinaAlunos pois é uma var nova que muda a cada ciclo
            '-----------------------------------------------------------
            dicDisciplinaAlunosMaximosResumidoAux = Clone(dicDisciplinaAlunosMaximosResumido)
            For Each Disciplinaatual In ldicDisciplinaAlunos
                blocoAtual = 1
                respossiveis = 0
                ' First-fit placement: a line moves on to the next block while
                ' DisciplinaTemAlunosNobloco reports True for that block's lines, and stops at the
                ' first block where it is False or at the first number that has no block yet.
                Do While dicDisciplinaAlunosMaximosResumidoAux.ContainsKey(blocoAtual) AndAlso Disciplinaatual.DisciplinaTemAlunosNobloco(dicDisciplinaAlunosMaximosResumidoAux(blocoAtual)) = True
                    blocoAtual = blocoAtual + 1
                Loop
                If dicDisciplinaAlunosMaximosResumidoAux.ContainsKey(blocoAtual) = False Then
                    ' A block number not yet present opens a new block holding just this line.
                    ' Block numbers stay contiguous from 1 because the search stops at the first
                    ' missing number.
                    dicDisciplinaAlunosMaximosResumidoAux(blocoAtual) = {Disciplinaatual}.ToList
                Else
                    dicDisciplinaAlunosMaximosResumidoAux(blocoAtual).Add(Disciplinaatual)
                    blocoAtual = 1
                End If
            Next
            '-----------------------------------------------------------
            ldicBlocoDisciplinasAlunos.Add(dicDisciplinaAlunosMaximosResumidoAux)
            ' Example with lines A, B, C: the rotations give C,A,B, then B,C,A, then A,B,C. The
            ' third matches the starting front key A, so the loop ends with three plans and the
            ' list back in its original order. If keys repeat, the loop can end earlier.
            If PrimeiraLinhaStr = PrimeiraLinhaAtual Then Exit Do
        Loop

        Return ldicBlocoDisciplinasAlunos
    End Function

    ''' <summary>
    ''' The first DTO seen for each student supplies its process number and name, and later
    ''' duplicates are ignored.
    ''' </summary>
    Public Function GetDicFKAlunosNome(LDTODados As List(Of DTODadosCalendarioProvas)) As Dictionary(Of Integer, Tuple(Of String, String))
        Dim dicFKAlunoNumeroProcessoNome As New Dictionary(Of Integer, Tuple(Of String, String))
        For Each oDTODados As DTODadosCalendarioProvas In LDTODados
            If dicFKAlunoNumeroProcessoNome.ContainsKey(oDTODados._FKAluno) = False Then
                dicFKAlunoNumeroProcessoNome.Add(oDTODados._FKAluno, Tuple.Create(Of String, String)(oDTODados._NumeroProcesso, oDTODados._NomeAluno))
            End If
        Next
        Return dicFKAlunoNumeroProcessoNome
    End Function

    ''' <summary>
    ''' The dictionary serves as a set of distinct sigla##code keys, each mapped to itself, in order
    ''' of first appearance.
    ''' </summary>
    Public Function GetDicDisciplinaModulo(LDTODados As List(Of DTODadosCalendarioProvas)) As Dictionary(Of String, String)
        Dim dicDisciplinaModulo As New Dictionary(Of String, String)
        For Each oDTODados As DTODadosCalendarioProvas In LDTODados
            Dim disciplinamodulo As String = oDTODados._SiglaDisciplina & "##" & oDTODados._CodigoModulo
            If dicDisciplinaModulo.ContainsKey(disciplinamodulo) = False Then
                dicDisciplinaModulo.Add(disciplinamodulo, disciplinamodulo)
            End If
        Next
        Return dicDisciplinaModulo
    End Function

    Public Function GetDicBlocosTempos(opcao As Integer) As Dictionary(Of Integer, DTOBlocoTempo)
        Dim dicBlocosTempos As New Dictionary(Of Integer, DTOBlocoTempo)
        ' Always gives 60 blocks keyed 1 to 60, each with ID 0 and empty text fields.
        For i As Integer = 1 To 60
            dicBlocosTempos.Add(i, New DTOBlocoTempo(0, i, "", "", ""))
        Next
        Return dicBlocosTempos
    End Function


    ''' <summary>
    ''' Moves the last node to the front and returns the new front key. The list must not be empty,
    ''' because Last would be Nothing and RemoveLast would throw.
    ''' </summary>
    Private Function DeslocaElemetosLista(ByRef lista As LinkedList(Of LinhaDisciplinaModuloAlunos)) As String
        Dim ultimoElemento As LinkedListNode(Of LinhaDisciplinaModuloAlunos)
        ultimoElemento = lista.Last
        lista.RemoveLast()
        ' The removed node no longer belongs to any list, so the same node can be added back at
        ' the front.
        lista.AddFirst(ultimoElemento)
        Return lista.First.Value.DisciplinaModulo
    End Function

    ''' <summary>
    ''' Faz uma cópia do dictionary mas clonando as criasdas no elementos da coleção
    ''' </summary>
    ''' <param name="d"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Clone(d As Dictionary(Of Integer, List(Of LinhaDisciplinaModuloAlunos))) As Dictionary(Of Integer, List(Of LinhaDisciplinaModuloAlunos))
        Dim normalDict As New Dictionary(Of Integer, List(Of LinhaDisciplinaModuloAlunos))
        For Each pair As KeyValuePair(Of Integer, List(Of LinhaDisciplinaModuloAlunos)) In d
            ' ToList gives each block a new list, so adding lines to the copy's blocks leaves the
            ' source map's lists unchanged.
            normalDict(pair.Key) = LinhaDisciplinaModuloAlunos.Clone(pair.Value.ToList())
        Next
        Dim L As New LogService
        Return normalDict
    End Function

    Public Sub SaveRelatorioBlocos(FKEpoca As Integer, Relatorio() As Byte, UtilizadorLOG As String)
        ' The record is built through the constructor with key 0, given the period and the report
        ' bytes, and saved under the user name used for logging.
        Dim bl As New DALIMAGENS.BlocosEpocaRecuperacaoProfissional(0)
        bl.Fk_EpocaRecuperacao = FKEpoca
        bl.Relatorio = Relatorio
        bl.Save(UtilizadorLOG)
    End Sub

    Public Function GetRelatoriosBlocosGravados(FKEpoca As Integer) As Dictionary(Of Integer, Date)
        Dim dicKeyImagens As New Dictionary(Of Integer, Date)
        ' The query returns key and creation date pairs for the period, ordered newest first, and
        ' turns them into a dictionary from record key to date.
        dicKeyImagens = DALIMAGENS.DB.Select(DALIMAGENS.BlocosEpocaRecuperacaoProfissional.Columns.Pk_BlocoEpocaRecuperacaoProfissional,
                                    DALIMAGENS.BlocosEpocaRecuperacaoProfissional.Columns.CreatedOn).
                                    From(DALIMAGENS.BlocosEpocaRecuperacaoProfissional.Schema).
                                    Where(DALIMAGENS.BlocosEpocaRecuperacaoProfissional.Columns.Fk_EpocaRecuperacao).IsEqualTo(FKEpoca).
                                    OrderDesc(DALIMAGENS.BlocosEpocaRecuperacaoProfissional.Columns.CreatedOn).
                                    ExecuteDataSet.Tables(0).
                                    ToDictionary(Of Integer, Date) _
                            ("Pk_BlocoEpocaRecuperacaoProfissional", "CreatedOn")
        Return dicKeyImagens
    End Function

    Public Function GetRelatorioBloco(PKRegisto As Integer) As Byte()
        ' Loads the record by its key and returns its stored report bytes.
        Dim RegistoBloco As New DALIMAGENS.BlocosEpocaRecuperacaoProfissional(PKRegisto)
        Return RegistoBloco.Relatorio
    End Function
End Class
End Namespace
