' Reads and updates enrolment data around module grades, registration dates, enrolment situations
' and guardians, through SubSonic query builders, raw SQL run with SQL.Q, and the generated record
' classes. Enrolment queries follow the join chain OfertaCurricular, OfertaTurno, LinhaMatricula,
' Matricula, and add Turma when the school year or course offering matters. Several lookups fall
' back to 0, an empty string or an empty collection when a field or its rows are missing. Writers
' check IsNew before changing a record. Averbamento and situation changes write a LogService
' entry. External enrolment hands record creation to TurmaWebService, then stores guardian data on
' the matricula it finds.
Imports System.Web
Imports BriteRix.DAL
Imports ServiceStack.Text
Imports GalmelioServices
Imports SubSonic
Imports GalmelioDal.DAL
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data


Namespace DAL
Partial Public Class MatriculaService

    ''' <summary>
    ''' Returns the Fk_LinhaMatricula of every LinhaMatriculaModulo row with a non-zero grade in the
    ''' summary's distribution module. With AulasConjuntas, it also includes the modules of every
    ''' summary sharing the same SumarioAulasConjuntas value. Results are not made distinct, so a
    ''' line can appear more than once.
    ''' </summary>
    Public Function GetLinhaMatriculasModulosComNotas(IDSumario As Integer, AulasConjuntas As Boolean) As List(Of Integer)
        Dim ListaLMM As New List(Of Integer)

        'ir buscar DistribModulo do sumario
        'e linhas matricula modulo com nota
        Dim ListaDM As New List(Of Integer)
        ' Loads by primary key. If the id does not exist, the HasValue and string checks below
        ' simply find nothing, and the method returns an empty list.
        Dim Sumario As New ProfessorSumario(IDSumario)
        If Sumario.Fk_DistribuicaoModuloHasValue Then
            ListaDM.Add(Sumario.Fk_DistribuicaoModulo)
        End If
        If AulasConjuntas Then

            If Not String.IsNullOrEmpty(Sumario.SumarioAulasConjuntas) Then

                ' The summary itself matches this filter too, so its own module is usually added a
                ' second time. The IN clause below tolerates repeated ids.
                Dim dsA As DataSet = DB.Select(ProfessorSumario.Columns.Fk_DistribuicaoModulo).From(ProfessorSumario.Schema).Where(ProfessorSumario.Columns.SumarioAulasConjuntas).IsEqualTo(Sumario.SumarioAulasConjuntas).ExecuteDataSet()
                For Each rowA As DataRow In dsA.Tables(0).Rows
                    If rowA("Fk_DistribuicaoModulo") IsNot DBNull.Value Then
                        ListaDM.Add(CInt(rowA("Fk_DistribuicaoModulo")))
                    End If
                Next
            End If
        End If

        ' Skips the query entirely when no module was found, returning the empty list.
        If (ListaDM.Count() = 0) Then
            Return ListaLMM
        End If

        ' IsNotEqualTo(0) becomes SQL <> 0, which also excludes rows whose Nota is NULL.
        Dim ds As DataSet = DB.Select(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula).From(LinhaMatriculaModulo.Schema).Where(LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo).In(ListaDM). _
            And(LinhaMatriculaModulo.Columns.Nota).IsNotEqualTo(0).ExecuteDataSet()

        For Each row As DataRow In ds.Tables(0).Rows
            If row("FK_LinhaMatricula") IsNot DBNull.Value Then
                ListaLMM.Add(CInt(row("FK_LinhaMatricula")))
            End If
        Next

        Return ListaLMM
    End Function

    ''' <summary>
    ''' Same grade filter as GetLinhaMatriculasModulosComNotas, but for one known distribution
    ''' module with no summary lookup. The result can also contain repeated line ids.
    ''' </summary>
    Public Function GetLinhaMatriculasModulosComNotas_SemSumario(IDDistribuicaoModulo As Integer) As List(Of Integer)

        Dim ListaLMM As New List(Of Integer)

        Dim ds As DataSet = DB.Select(LinhaMatriculaModulo.Columns.Fk_LinhaMatricula).From(LinhaMatriculaModulo.Schema). _
                            Where(LinhaMatriculaModulo.Columns.Fk_DistribuicaoModulo).IsEqualTo(IDDistribuicaoModulo). _
                            And(LinhaMatriculaModulo.Columns.Nota).IsNotEqualTo(0).ExecuteDataSet()

        For Each row As DataRow In ds.Tables(0).Rows
            If row("FK_LinhaMatricula") IsNot DBNull.Value Then
                ListaLMM.Add(CInt(row("FK_LinhaMatricula")))
            End If
        Next

        Return ListaLMM
    End Function

    ''' <summary>
    ''' Replaces the averbamento of an existing matricula and logs both values. A missing matricula
    ''' returns silently with nothing saved or logged.
    ''' </summary>
    Public Sub SaveAverbamentoMatricula(PKMatricula As Integer, FKAverbamento As Integer, EnderecoIP As String, UtilizadorLOG As String)

        Dim objMatricula As New Matricula(PKMatricula)
        If objMatricula.IsNew Then
            Exit Sub
        End If

        'guardar anterior para log
        Dim Anterior As Integer = 0
        If (objMatricula.Fk_AverbamentoHasValue) Then
            Anterior = objMatricula.Fk_Averbamento
        End If


        objMatricula.Fk_Averbamento = FKAverbamento
        objMatricula.Save(UtilizadorLOG)

        'log
        Dim LogSv As New LogService
        ' The log is written only after Save returns, so a failing save throws before any log
        ' entry exists.
        LogSv.SaveLog("GRAVOU AVERBAMENTO", EnderecoIP, "Gravou PKMatricula:" & PKMatricula & ", Averbamento Anterior:" & Anterior & ", Averbamento Atual:" & FKAverbamento & "", "", Nothing, UtilizadorLOG, PKMatricula)

    End Sub

    ''' <summary>
    ''' Returns 0 whenever Fk_Averbamento has no value, so callers cannot tell "no averbamento"
    ''' apart from a stored 0.
    ''' </summary>
    Public Function GetAverbamentoMatricula(PKMatricula As Integer) As Integer

        Dim objMatricula As New Matricula(PKMatricula)

        If objMatricula.Fk_AverbamentoHasValue Then
            Return objMatricula.Fk_Averbamento
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Parses DataNota with UtilService.CDateMinha and keeps only the date part, dropping any time.
    ''' Unknown primary keys are ignored. The save is attributed to a fixed label instead of a user.
    ''' </summary>
    Public Sub UpdateDataNotaModulo(PKLinhaMatricModulo As Integer, DataNota As String)
        Dim objLMM As New LinhaMatriculaModulo(PKLinhaMatricModulo)
        If objLMM.IsNew = False Then
            objLMM.DataNota = UtilService.CDateMinha(DataNota).Date
            objLMM.Save("VALIDADOR NOTAS NODULOS")
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 when the line has no situation set.
    ''' </summary>
    Public Function GetSituacaoLinhaMatricula(IDLinhaMatricula As Integer) As Integer

        Dim objLM As New LinhaMatricula(IDLinhaMatricula)

        If objLM.Fk_SituacaoMatriculaHasValue Then
            Return objLM.Fk_SituacaoMatricula
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Does not check IsNew and returns Fk_Aluno as loaded.
    ''' </summary>
    Public Function GetIDAlunoPelaMatricula(IDMatricula As Integer) As Integer
        Dim objMatricula As New Matricula(IDMatricula)
        Return objMatricula.Fk_Aluno
    End Function

    ''' <summary>
    ''' Resolves the student in two loads: line to matricula, then matricula to student.
    ''' </summary>
    Public Function GetIDAlunoPelaLinhaMatricula(IDLinhaMatricula As Integer) As Integer
        Dim objLM As New LinhaMatricula(IDLinhaMatricula)
        Return GetIDAlunoPelaMatricula(objLM.Fk_Matricula)
    End Function

    ''' <summary>
    ''' Collects the distinct students of the given classes who have an enrolment line in the
    ''' situation returned by DaIDSituacaoMatricula(2, "F").
    ''' </summary>
    Public Function GetAlunosFalecidos(ListaIDTurma As List(Of Integer)) As List(Of Integer)
        Dim List As New List(Of Integer)

        Dim FKSituacaoFalecido As Integer = DaIDSituacaoMatricula(2, "F")
        Dim ds As DataSet = DB.Select("DISTINCT " & Matricula.Columns.Fk_Aluno) _
        .From(OfertaCurricular.Schema) _
        .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
        .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
        .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
        .Where(OfertaCurricular.Columns.Fk_Turma).In(ListaIDTurma).And(LinhaMatricula.Columns.Fk_SituacaoMatricula).IsEqualTo(FKSituacaoFalecido) _
        .ExecuteDataSet()

        ' De-duplicates Fk_Aluno again on the client side. The result replaces the list created
        ' above.
        List = DataTables.Distinct(ds.Tables(0), "Fk_Aluno").ToList

        Return List

    End Function

    ''' <summary>
    ''' Looks for a non-zero guardian on the same student's enrolments in other classes of the same
    ''' school year. If one exists, it copies that guardian record and attaches the copy to the
    ''' student's matricula in IDTurma. Returns True once a copy is made, even when the matricula is
    ''' missing or already had a guardian and is left unchanged.
    ''' </summary>
    Private Function CheckRecuperaEE(IDAluno As Integer, IDTurma As Integer, AnoLetivo As Integer, UtilizadorLOG As String) As Boolean
        'nao existe EE na turma, pode ser turma recuperada, vamos verificar outras turmas deste ano letivo

        Dim dsEE As DataSet = DB.Select("DISTINCT " & Matricula.Columns.EncarregadoEducacao) _
            .From(Turma.Schema) _
            .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
            .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
            .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
            .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
            .Where(OfertaCurricular.Columns.Fk_Turma).IsNotEqualTo(IDTurma).And(Matricula.Columns.Fk_Aluno).IsEqualTo(IDAluno) _
            .And(Turma.Columns.AnoLectivo).IsEqualTo(AnoLetivo).And(Matricula.Columns.EncarregadoEducacao).IsNotEqualTo(0) _
            .ExecuteDataSet()

        If (dsEE.Tables(0).Rows.Count = 0) Then
            Return False
        End If

        ' Several distinct guardians can match. Only the first returned row is used, and the query
        ' sets no order.
        Dim IDEEOutraTurma As Integer = DataRows.Try(dsEE.Tables(0).Rows(0), "EncarregadoEducacao", 0)

        If IDEEOutraTurma = 0 Then Return False

        'gravar na turma aula o EE para as proximas matriculas
        Dim objEE As New EncarregadoEducacao(IDEEOutraTurma)
        ' MarkNew makes Save insert a new row carrying the loaded values, instead of updating the
        ' guardian linked to the other class. The new primary key is read back after the save.
        objEE.MarkNew()
        objEE.Save(UtilizadorLOG)
        Dim IDEE As Integer = objEE.Pk_EncarregadoEducacao 'identificador da EE

        'fazer update à base de dados
        Dim IDMatric As Integer = DaIDMatriculaAluno(IDAluno, IDTurma, "")
        Dim objMatricula As New Matricula(IDMatric)
        If objMatricula.IsNew = False Then
            ' An existing guardian on this matricula is never overwritten.
            If objMatricula.EncarregadoEducacao = 0 Then
                'MARCAR EE JA EXISTENTE
                objMatricula.EncarregadoEducacao = IDEE
                objMatricula.Save(UtilizadorLOG)
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns a dictionary holding exactly one entry, keyed by success. Early checks return
    ''' (False, message). An exception returns (False, exception text). Success returns (True, "").
    ''' The early returns inside the Try leave before the final Add, so a second key is never added.
    ''' </summary>
    Public Function SaveMatriculaAluno_FromExternal(ByVal IDAluno As Integer, ByVal NumeroProcesso As Integer, ByVal IDTurma As Integer, ByVal TipoEE As Integer, ByVal NomeEE As String, ByVal ResidenciaEE As String, ByVal IDCodPostalEE As Integer, ByVal TelefoneEE As String, ByVal TelemovelEE As String, ByVal FaxEE As String, ByVal EmailEE As String, ByVal NIFEE As Integer, ByVal IDNacionalidadeEE As Integer, ByVal IDNaturalidadeEE As Integer, ByVal IDDistritoEE As Integer, ByVal IDConcelhoEE As Integer, ByVal IDFreguesiaEE As Integer, ByVal IDFormacaoProfissionalEE As Integer, ByVal IDProfissaoEE As Integer, ByVal IDSituacaoEmpregoEE As Integer, ByVal UtilizadorLog As String, ByVal DataNascimentoEE As String, ByVal DocIdentEE As String, ByVal Sexo As String, ByVal IDTipoDocIdentificacao As Integer, ByVal EnderecoIP As String) As Dictionary(Of Boolean, String)

        'Devolve True extes => Criou nova matricula
        Dim res As New Dictionary(Of Boolean, String)

        'instanciar turma web service
        Dim TurmaWS As New TurmaWebService

        If VerificaAlunoMatriculado(IDAluno, IDTurma) = True Then
            res.Add(False, "Aluno(a) já matriculado(a)")
            Return res
        End If

        Dim objTurma As New Turma(IDTurma)
        If objTurma.IsNew Then
            res.Add(False, "Turma não existe")
            Return res
        End If

        'gravar Matricula
        Dim strErro As String = ""
        Dim ret As Boolean = False
        Try

            ' Enrolment creation is delegated to the web service, with NumeroProcesso passed twice
            ' and a fresh GUID string. The new matricula is then located by student and class
            ' rather than taken from this call.
            TurmaWS.GravaNovaMatriculaAlunoNumaTurma(IDTurma, objTurma.AnoLectivo, IDAluno, NumeroProcesso, NumeroProcesso, True, UtilizadorLog, Guid.NewGuid().ToString())

            ' A zero id means the enrolment could not be found after creation, and guardian data
            ' is then not written.
            Dim IDMatriculaAluno As Integer = DaIDMatriculaAluno(IDAluno, IDTurma, "")
            If IDMatriculaAluno = 0 Then
                res.Add(False, "Falhou o registo da matricula")
                Return res
            End If

            'gravar EE
            'Se EE for alterado usar o mesmo registo na tabela EncarregadoEducacao
            GravaDadosMatriculaEncEdu(IDMatriculaAluno, TipoEE, NomeEE, ResidenciaEE, IDCodPostalEE, TelefoneEE, TelemovelEE, FaxEE, EmailEE, NIFEE, IDNacionalidadeEE, IDNaturalidadeEE, IDDistritoEE, IDConcelhoEE, IDFreguesiaEE, IDFormacaoProfissionalEE, IDProfissaoEE, IDSituacaoEmpregoEE, UtilizadorLog, DataNascimentoEE, DocIdentEE, Sexo, IDTipoDocIdentificacao, EnderecoIP)

            ret = True

        Catch ex As Exception
            strErro = ex.ToString()
        End Try

        res.Add(ret, strErro)

        Return res

    End Function

    ''' <summary>
    ''' Returns the registration dates of the student's 10th, 11th and 12th year enrolments within
    ''' the same course offering (NumeroOfertaCurso) as FKTurma. Each date is formatted with
    ''' ToShortDateString in the current culture. A year with no enrolment or a NULL date stays "".
    ''' </summary>
    Public Function GetDatasMatriculaAluno3Anos(FKAluno As Integer, FKTurma As Integer) As Tuple(Of String, String, String)
        '10º ano  - é o Fk_ano numero 14
        '11º ano  - é o Fk_ano numero 15
        '12º ano  - é o Fk_ano numero 16

        Dim Data14 As String = ""
        Dim Data15 As String = ""
        Dim Data16 As String = ""

        Dim objTurma As New Turma(FKTurma)

        ' DISTINCT applies to the (year, date) pair. If one year has two different dates, both
        ' rows come back, and whichever is read last wins, because only Fk_Ano is ordered.
        Dim dsMatric As DataSet = DB.Select("DISTINCT " & Turma.Columns.Fk_Ano, Matricula.Columns.DataMatricula) _
            .From(Turma.Schema) _
            .InnerJoin(OfertaCurricular.Fk_TurmaColumn, Turma.Pk_TurmaColumn) _
            .InnerJoin(OfertaTurno.Fk_OfertaCurricularColumn, OfertaCurricular.Pk_OfertaCurricularColumn) _
            .InnerJoin(LinhaMatricula.Fk_OfertaTurnoColumn, OfertaTurno.Pk_OfertaTurnoColumn) _
            .InnerJoin(Matricula.Pk_MatriculaColumn, LinhaMatricula.Fk_MatriculaColumn) _
            .Where(Turma.Columns.NumeroOfertaCurso).IsEqualTo(objTurma.NumeroOfertaCurso) _
            .And(Matricula.Columns.Fk_Aluno).IsEqualTo(FKAluno).OrderAsc({Turma.Columns.Fk_Ano}) _
            .ExecuteDataSet()

        For Each rowM As DataRow In dsMatric.Tables(0).Rows
            ' Unreadable or NULL years become 0 and match no Case, so such rows are ignored.
            Dim FKAno As Integer = DataRows.Try(rowM, "FK_Ano", 0)

            Select Case FKAno
                Case Ano._10ºAno
                    If rowM("DataMatricula") IsNot DBNull.Value Then
                        Data14 = DataRows.Try(Of Date)(rowM, "DataMatricula", #1/1/1900#).ToShortDateString
                    End If
                Case Ano._11ºAno
                    If rowM("DataMatricula") IsNot DBNull.Value Then
                        Data15 = DataRows.Try(Of Date)(rowM, "DataMatricula", #1/1/1900#).ToShortDateString
                    End If
                Case Ano._12ºAno
                    If rowM("DataMatricula") IsNot DBNull.Value Then
                        Data16 = DataRows.Try(Of Date)(rowM, "DataMatricula", #1/1/1900#).ToShortDateString
                    End If
            End Select

        Next


        Return Tuple.Create(Data14, Data15, Data16)

    End Function

    ''' <summary>
    ''' Builds a dictionary from student id to the earliest registration date across all classes of
    ''' the course offering. MIN ignores NULL dates, so a student with one NULL and one set date
    ''' gets the set date. Only a student whose dates are all NULL gets the server's current date
    ''' and time from getdate().
    ''' </summary>
    Public Function GetDataMatriculaInicioCurso(NumOfertaCurso As Integer, Ano10 As Boolean) As Dictionary(Of Integer, Date)
        'Retorna Dic(IDAluno,DataMatricula)

        Dim res As New Dictionary(Of Integer, Date)

        Dim Str As String = "SELECT " & Matricula.Fk_AlunoColumn.QualifiedName & ", CASE WHEN (MIN(" & Matricula.DataMatriculaColumn.QualifiedName & ") IS NULL) THEN getdate() ELSE MIN(" & Matricula.DataMatriculaColumn.QualifiedName & ") END AS Data "
        Str &= "FROM " & Tables.OfertaCurricular & " INNER JOIN "
        Str &= Tables.Turma & " ON " & OfertaCurricular.Fk_TurmaColumn.QualifiedName & " = " & Turma.Pk_TurmaColumn.QualifiedName & " INNER JOIN "
        Str &= Tables.OfertaTurno & " ON " & OfertaCurricular.Pk_OfertaCurricularColumn.QualifiedName & " = " & OfertaTurno.Fk_OfertaCurricularColumn.QualifiedName & " INNER JOIN "
        Str &= Tables.LinhaMatricula & " INNER JOIN "
        ' This is a nested join: LinhaMatricula is joined to Matricula first, and the combined
        ' result is then joined to OfertaTurno by the trailing ON.
        Str &= Tables.Matricula & " ON " & LinhaMatricula.Fk_MatriculaColumn.QualifiedName & " = " & Matricula.Pk_MatriculaColumn.QualifiedName & " ON " & OfertaTurno.Pk_OfertaTurnoColumn.QualifiedName & " = " & LinhaMatricula.Fk_OfertaTurnoColumn.QualifiedName & " "
        Str &= "WHERE (" & Turma.NumeroOfertaCursoColumn.QualifiedName & " = @NumOfertaCurso) "

        ' Unless Ano10 is set, only active matriculas count. A NULL MatriculaActiva is treated as
        ' 0, which means inactive.
        If Ano10 = False Then
            Str &= "AND (ISNULL(" & Matricula.MatriculaActivaColumn.QualifiedName & ",0) <> 0) "
        End If

        Str &= "GROUP BY " & Matricula.Fk_AlunoColumn.QualifiedName & " "

        ' The course offering number is sent as a SQL parameter, not concatenated into the query.
        Dim dt As DataTable = SQL.Q(BdItem.Galmelio_Live, Str, SQL.Parameter("NumOfertaCurso", NumOfertaCurso))

        res = DataTables.ToDictionary(Of Integer, Date)(dt, "Fk_Aluno", "Data")

        Return res

    End Function

    ''' <summary>
    ''' Toggles enrolment lines only between situation 1 and situation 5. The Boolean in each tuple
    ''' selects 1 when True and 5 otherwise, and lines in any other situation are left untouched.
    ''' Dictionary keys must contain "#", or sep(1) throws IndexOutOfRangeException and stops the
    ''' remaining updates.
    ''' </summary>
    Public Sub AtualizaSituacaoNF(IDTurma As Integer, Dict As Dictionary(Of String, List(Of Tuple(Of Integer, Boolean))), EnderecoIP As String, UtilizadorLOG As String)

        'atualizar fk_SituacaoMatricula=1 para =5
        'e fk_SituacaoMatricula=5 para =1
        '***AQUI APENAS VAMOS PERMITIR ALTERAR DUMA PARA A OUTRA

        Dim LogSv As New LogService

        For Each ChaveDict As String In Dict.Keys

            'separar chave para ID aluno e numero processo (o numero processo para referencia apenas)
            Dim sep() As String = Split(ChaveDict, ("#"))
            Dim IDAl As String = sep(0)
            Dim NumProcesso As String = sep(1)

            For Each Tpl As Tuple(Of Integer, Boolean) In Dict(ChaveDict)
                Dim objLM As New LinhaMatricula(Tpl.Item1)

                If objLM.IsNew Then
                    'nithing
                Else
                    'marcar apenas alunos que estao SIT MATRIC =1 (Cursante) ou =5
                    If ({1, 5}.Contains(objLM.Fk_SituacaoMatricula)) Then

                        'existia 2 validacoes, cursante e aula cursada, vamos manter
                        Dim SIM = 5
                        ' Example: a line at 1 with Item2 False becomes 5, gets DataSituacao set
                        ' to today and logs "De:1 Para:5". A line already at its target is skipped
                        ' without a log entry.
                        If Tpl.Item2 Then SIM = 1

                        If objLM.Fk_SituacaoMatricula = SIM Then
                            'nao faz nada
                        Else
                            Dim Log As String = "Atualizou turma PK:" & IDTurma & "; Aluno:" & ChaveDict & "; PKLM:" & Tpl.Item1 & "; De:" & objLM.Fk_SituacaoMatricula & " Para:" & SIM & ""
                            ' The log entry is written before the save, so a save that fails still
                            ' leaves a logged change.
                            LogSv.SaveLog("ATUALIZACAO SITUACAO NF", EnderecoIP, Log, "", Nothing, UtilizadorLOG, Tpl.Item1)

                            'Alterar Situacao
                            objLM.Fk_SituacaoMatricula = SIM
                            Select Case SIM
                                Case 1 'limpar dataSit
                                    ' Moving back to 1 clears the situation date. Moving to 5
                                    ' stamps today's date.
                                    objLM.DataSituacaoHasValue = False
                                Case 5 'coloca hoje
                                    objLM.DataSituacao = Date.Now.Date
                            End Select
                            ' Mid keeps at most the first 50 characters of the prefixed user name.
                            objLM.Save(Mid("A.S.NF- " & UtilizadorLOG, 1, 50))

                        End If
                    End If
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' For the given LinhaMatriculaModulo keys, returns the situation date of each parent
    ''' LinhaMatricula whose situation is not 1 and whose date is set. Keys that fail the filter are
    ''' absent from the result. An empty input returns before any SQL runs.
    ''' </summary>
    Public Function GetLinhaMatricNotasComDataSituacaoNotX(LPKsLMM As List(Of Integer)) As Dictionary(Of Integer, Date)
        Dim res As New Dictionary(Of Integer, Date)

        'se nao notas nada
        If (LPKsLMM.Count() = 0) Then
            Return res
        End If

        ' Each module line joins through the primary key to a single LinhaMatricula row, so MAX
        ' just returns that row's DataSituacao.
        Dim Str As String = "SELECT " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & ", MAX(" & LinhaMatricula.DataSituacaoColumn.QualifiedName & ") AS DataSit "
        Str &= "FROM " & Tables.LinhaMatriculaModulo & " INNER JOIN "
        Str &= Tables.LinhaMatricula & " ON " & LinhaMatricula.Pk_LinhaMatriculaColumn.QualifiedName & " = " & LinhaMatriculaModulo.Fk_LinhaMatriculaColumn.QualifiedName & " "
        ' The comparison <> 1 also drops lines whose situation is NULL, since a NULL comparison is
        ' not true in SQL.
        Str &= "WHERE (" & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " IN " & UtilService.BuildIN(LPKsLMM, "") & ") AND (" & LinhaMatricula.Fk_SituacaoMatriculaColumn.QualifiedName & " <> 1) AND (NOT " & LinhaMatricula.DataSituacaoColumn.QualifiedName & " IS NULL) "
        Str &= "GROUP BY " & LinhaMatriculaModulo.Pk_LinhaMatriculaModuloColumn.QualifiedName & " "

        Dim dt As DataTable = SQL.Q(BdItem.Galmelio_Live, Str, SQL.EmptyParam)

        res = DataTables.ToDictionary(Of Integer, Date)(dt, "Pk_LinhaMatriculaModulo", "DataSit")

        Return res

    End Function

End Class
End Namespace
