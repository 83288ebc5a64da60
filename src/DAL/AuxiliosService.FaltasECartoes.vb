' Copies absence records for a chosen set of students from up to three source classes to the
' matching enrolment lines in up to three destination classes, and logs the copy only when at
' least one absence was created. Each absence is matched by student, subject, training component
' and year, then passed to CriaRegistoFalta, which creates it only if the same date, type and
' period are not already recorded on that line. The other routines are independent of each other:
' one builds delimited card-export lines per enrolment for a school year, one adds a subject to a
' course after reusing or creating the subject by name, and one sets null equivalence grades to
' zero and logs it.
Imports GalmelioMais.Core.SQL
Imports System.Data.SqlClient
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core

Namespace DAL
Partial Public Class AuxiliosService


    ''' <summary>
    ''' Loads the destination lines once into memory, then walks every source absence period and
    ''' looks up matching destination lines in that table, so the database is queried again only
    ''' inside CriaRegistoFalta.
    ''' </summary>
    Public Sub CopiaFaltasAlunos(PKTurma1De As Integer, PKTurma2De As Integer, PKTurma3De As Integer,
                                 PKTurma1Para As Integer, PKTurma2Para As Integer, PKTurma3Para As Integer,
                                 ListaAlunos As List(Of Integer), EnderecoIP As String, Utilizador As String)

        Dim _strSQL As String = ""
        Dim _util As New UtilService

        ' The same student list text is spliced into both queries so source and destination cover
        ' the same students; it must already carry its own parentheses, because the SQL adds none
        ' after IN.
        Dim _ListaAlunos As String = UtilService.BuildIN(ListaAlunos, "")

        'dataset que vai guardar o curso das turmas de destino da copia
        _strSQL = "SELECT M_Matricula.FK_Aluno, C_MatrizCurricular.FK_Disciplina, C_MatrizCurricular.FK_ComponenteFormacao, " &
                "M_Turma.FK_Ano, M_LinhaMatricula.PK_LinhaMatricula " &
                "FROM M_LinhaMatricula INNER JOIN " &
                "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN " &
                "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN " &
                "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN " &
                "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN " &
                "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN " &
                "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        ' Destination lines whose curricular offer has CargaHoraria 0 are excluded, so subjects
        ' with no hours in the destination classes never receive copied absences.
        _strSQL &= "WHERE (M_OfertaCurricular.FK_Turma IN (@PKTurma1Para, @PKTurma2Para, @PKTurma3Para)) AND (M_Matricula.FK_Aluno IN " & _ListaAlunos & ") AND (M_OfertaCurricular.CargaHoraria <> 0) "

        ' SQL.Q takes the first parameter on its own and the remaining ones as an array; the same
        ' pattern is used by every query here.
        Dim _dt As DataTable = SQL.Q(Me.cnn, _strSQL, SQL.Parameter("PKTurma1Para", PKTurma1Para), New SqlParameter() {SQL.Parameter("PKTurma2Para", PKTurma2Para), SQL.Parameter("PKTurma3Para", PKTurma3Para)})

        'dataset com a faltas do aluno
        _strSQL = "SELECT M_Matricula.FK_Aluno, M_LinhaMatriculaFalta.DataFalta, M_TempoTipoFalta.Fk_TipoFalta, " &
                "M_TempoTipoFalta.Tempo, C_MatrizCurricular.FK_Disciplina, C_MatrizCurricular.FK_ComponenteFormacao, " &
                "M_Turma.FK_Ano " &
                "FROM M_TempoTipoFalta INNER JOIN " &
                "M_LinhaMatriculaFalta ON M_TempoTipoFalta.FK_LinhaMatriculaFalta = M_LinhaMatriculaFalta.PK_LinhaMatriculaFalta INNER JOIN " &
                "M_LinhaMatricula ON M_LinhaMatriculaFalta.FK_LinhaMatricula = M_LinhaMatricula.PK_LinhaMatricula INNER JOIN " &
                "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN " &
                "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN " &
                "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN " &
                "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN " &
                "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN " &
                "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma "
        ' No CargaHoraria filter on the source side, and each row is one M_TempoTipoFalta period,
        ' so a day with three missed periods yields three rows.
        _strSQL &= "WHERE (M_OfertaCurricular.FK_Turma IN (@PKTurma1De, @PKTurma2De, @PKTurma3De)) AND (M_Matricula.FK_Aluno IN " & _ListaAlunos & ") "

        Dim _dtFaltas As DataTable = SQL.Q(Me.cnn, _strSQL, SQL.Parameter("PKTurma1De", PKTurma1De), New SqlParameter() {SQL.Parameter("PKTurma2De", PKTurma2De), SQL.Parameter("PKTurma3De", PKTurma3De)})

        ' Stays False when every absence already existed or nothing matched, which suppresses the
        ' log entry.
        Dim _houveAlteracao As Boolean = False

        For Each drFaltas As DataRow In _dtFaltas.Rows
            Dim _fkAluno As Integer = drFaltas.Try("FK_Aluno", 0)
            Dim _dataFalta As Date = drFaltas.Try(Of Date)("DataFalta", New Date(1900, 1, 1))
            Dim _fktipoFalta As Integer = drFaltas.Try("FK_TipoFalta", 0)
            Dim _tempo As Integer = drFaltas.Try("Tempo", 0)
            Dim _fkdisci As Integer = drFaltas.Try("FK_Disciplina", 0)
            Dim _fkcompf As Integer = drFaltas.Try("FK_ComponenteFormacao", 0)
            Dim _fkdAno As Integer = drFaltas.Try("FK_Ano", 0)

            ' Rows whose values fell back to the defaults passed to Try are skipped. For example,
            ' a period with Tempo 0 or a null DataFalta read as 1900-01-01 is never copied.
            If _fktipoFalta = 0 Or _tempo = 0 Or _dataFalta = New Date(1900, 1, 1) Then Continue For

            ' The three source and three destination class ids play no part in the match. An
            ' absence from the first source class lands on every destination line that shares
            ' student, subject, component and year, whichever destination class it belongs to.
            Dim drRows() As DataRow = _dt.Select("FK_Aluno = " & _fkAluno & " AND FK_Disciplina = " & _fkdisci & " AND FK_ComponenteFormacao = " & _fkcompf & " AND FK_Ano = " & _fkdAno & " ")

            For Each dr As DataRow In drRows

                Dim _PKLinhaMat As Integer = dr.Try("PK_LinhaMatricula", 0)

                If _PKLinhaMat = 0 Then Continue For

                ' se conseguiu criar falta coloca flag a true
                If CriaRegistoFalta(_PKLinhaMat, _dataFalta, _fktipoFalta, _tempo, Utilizador) Then _houveAlteracao = True

            Next
        Next

        'grava log das alterações
        If _houveAlteracao Then
            Dim _Log As New LogService
            ' With source classes 1, 2, 3 and destinations 4, 5, 6 the text reads "Copiou Faltas
            ' das Turmas '1'#'2'#'3' Para as Turmas '4'#'5'#'6' dos Alunos " followed by the
            ' student list.
            Dim _textoLOG As String = "Copiou Faltas das Turmas '" & PKTurma1De & "'#'" & PKTurma2De & "'#'" & PKTurma3De & "' Para as Turmas '" & PKTurma1Para & "'#'" & PKTurma2Para & "'#'" & PKTurma3Para & "' dos Alunos " & _ListaAlunos & " "
            _Log.SaveLog("AUXILIO COPIA FALTAS ENTRE CURSOS", EnderecoIP, _textoLOG, "", Nothing, Utilizador, 0)
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when it inserted a new absence header and period. Repeating the same copy
    ''' therefore creates nothing the second time and returns False for each row.
    ''' </summary>
    Private Function CriaRegistoFalta(PKLinhaM As Integer, DiaFalta As Date, FKTipoFalta As Integer, Tempo As Integer, UtilizadorLOG As String) As Boolean

        Dim _strSQL As String = ""
        Dim _util As New UtilService

        _strSQL = "SELECT M_LinhaMatriculaFalta.PK_LinhaMatriculaFalta "
        _strSQL &= "FROM  M_TempoTipoFalta INNER JOIN M_LinhaMatriculaFalta ON M_TempoTipoFalta.FK_LinhaMatriculaFalta = M_LinhaMatriculaFalta.PK_LinhaMatriculaFalta "
        ' The date is compared through SQLDateEqual against DiaFalta.Date, so the time of day on
        ' the input is dropped. The absence type is inserted as integer text rather than as a
        ' parameter.
        _strSQL &= "WHERE (" & UtilService.SQLDateEqual(LinhaMatriculaFaltum.Columns.DataFalta, DiaFalta.Date) & ") AND (M_TempoTipoFalta.Fk_TipoFalta = " & FKTipoFalta & ") "
        _strSQL &= "AND (M_TempoTipoFalta.Tempo = @Tempo) AND (M_LinhaMatriculaFalta.FK_LinhaMatricula = @PKLinhaM) "
        _strSQL &= "GROUP BY M_LinhaMatriculaFalta.PK_LinhaMatriculaFalta"

        Dim _dtaux As DataTable = SQL.Q(Me.cnn, _strSQL, SQL.Parameter("Tempo", Tempo), New SqlParameter() {SQL.Parameter("PKLinhaM", PKLinhaM)})
        ' The check needs the exact period. If the line already has period 1 on a day and period 2
        ' is copied, no row matches and a second header for the same day is created.
        If _dtaux.Rows.Count = 0 Then
            'se não existir falta cria
            Dim _lFalta As New LinhaMatriculaFaltum(0)
            _lFalta.Fk_LinhaMatricula = PKLinhaM
            _lFalta.DataFalta = DiaFalta.Date
            ' The period row reads Pk_LinhaMatriculaFalta after this Save, so the header must be
            ' saved before the child is built.
            _lFalta.Save(UtilizadorLOG)

            Dim _TempoTipo As New TempoTipoFaltum(0)
            _TempoTipo.Fk_LinhaMatriculaFalta = _lFalta.Pk_LinhaMatriculaFalta
            _TempoTipo.Tempo = Tempo
            _TempoTipo.Fk_TipoFalta = FKTipoFalta
            _TempoTipo.Save(UtilizadorLOG)

            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Returns one line per distinct enrolment and class grouping, with twelve fields joined by
    ''' Separador. An enrolment spread over two classes with different Designacao produces two
    ''' lines.
    ''' </summary>
    Public Function GetAlunosCartoesQUALATIA(AnoLectivo As Integer, Separador As String) As List(Of String)

        Dim _strSQL As String = ""
        Dim _util As New UtilService
        Dim _lstreturn As New List(Of String)
        _strSQL = "SELECT M_Matricula.PK_Matricula, M_Matricula.FK_Aluno, M_Turma.FK_Ano, M_Turma.Designacao, M_Matricula.EscalaoAse, " &
                 "M_Matricula.AutorizaSairLivre, M_Matricula.AutorizaSairAlmoco, M_Matricula.AutorizaSairTempo, " &
                 "D_EncarregadoEducacao.Nome AS NomeEE "
        _strSQL &= "FROM M_Matricula INNER JOIN M_LinhaMatricula ON M_Matricula.PK_Matricula = M_LinhaMatricula.FK_Matricula INNER JOIN " &
                  "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno INNER JOIN " &
                  "M_OfertaCurricular ON M_OfertaTurno.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN " &
                  "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma " &
                  "LEFT OUTER JOIN D_EncarregadoEducacao ON M_Matricula.EncarregadoEducacao = D_EncarregadoEducacao.PK_EncarregadoEducacao "
        _strSQL &= "WHERE (M_Turma.AnoLectivo = @AnoLectivo) "
        _strSQL &= "GROUP BY M_Matricula.PK_Matricula, M_Matricula.FK_Aluno, M_Turma.FK_Ano, M_Turma.Designacao, M_Matricula.EscalaoAse, " &
                  "D_EncarregadoEducacao.Nome, M_Matricula.AutorizaSairLivre, M_Matricula.AutorizaSairAlmoco, M_Matricula.AutorizaSairTempo"

        Dim _dt As DataTable = SQL.Q(Me.cnn, _strSQL, SQL.Parameter("AnoLectivo", AnoLectivo))

        For Each dr As DataRow In _dt.Rows
            ' Guardian name is cut to its first 60 characters; a null name yields an empty field.
            Dim _EE As String = Mid(dr.Try(Of String)("NomeEE", ""), 1, 60)
            ' Student details are loaded separately for each row, by the FK_Aluno value read from
            ' it.
            Dim _aluno As New DALIDENT.IdentAluno(dr.Try("FK_Aluno", 0))

            'Ano a partir specificações do QUALATIA
            Dim _ano As Integer = 0
            ' Years other than 10th, 11th and 12th leave the field as 0.
            Select Case dr.Try("FK_Ano", 0)
                Case Ano._10ºAno
                    _ano = 10
                Case Ano._11ºAno
                    _ano = 11
                Case Ano._12ºAno
                    _ano = 12
            End Select

            'Turma partir de specificações QUALATIA
            Dim _turmaAluno As String = Mid(dr.Try(Of String)("Designacao", ""), 1, 5)

            'Escalão
            Dim _escalao As String = ""
            ' Matching ignores case and surrounding spaces, so " popha " maps to "A". Any other
            ' value, including null, leaves the field empty.
            Select Case UCase(Trim(dr.Try(Of String)("EscalaoAse", "")))
                Case "A", "POPHA"
                    _escalao = "A"
                Case "B", "POPHB"
                    _escalao = "B"
            End Select

            'Autorização de saidas durante o tempo de almoço
            Dim _autorizaLivre As String = "I"
            ' Later checks overwrite earlier ones and null columns are skipped. If Livre and
            ' Almoco are both true and Tempo is false the result is "C". Tempo true always ends in
            ' "I", as does all-null or all-false.
            If dr("AutorizaSairLivre") Is DBNull.Value Then
            Else
                If CBool(dr("AutorizaSairLivre")) = True Then _autorizaLivre = "L"
            End If
            If dr("AutorizaSairAlmoco") Is DBNull.Value Then
            Else
                If CBool(dr("AutorizaSairAlmoco")) = True Then _autorizaLivre = "C"
            End If
            If dr("AutorizaSairTempo") Is DBNull.Value Then
            Else
                If CBool(dr("AutorizaSairTempo")) = True Then _autorizaLivre = "I"
            End If

            'Data Nascimento
            Dim _dataNasc As String = "1900-01-01"
            ' Builds a zero-padded year-month-day string. For example, 5 March 2007 becomes
            ' "2007-03-05"; without a birth date the default 1900-01-01 is kept.
            If _aluno.NascimentoHasValue = True Then
                Dim _AP As String = _aluno.Nascimento.Year
                Dim _MP As String = IIf(_aluno.Nascimento.Month < 10, "0", "") & CStr(_aluno.Nascimento.Month)
                Dim _DP As String = IIf(_aluno.Nascimento.Day < 10, "0", "") & CStr(_aluno.Nascimento.Day)
                _dataNasc = _AP & "-" & _MP & "-" & _DP
            End If

            Dim _NFiscal As String = ""
            If _aluno.NFiscalHasValue = True Then
                _NFiscal = _aluno.NFiscal
            End If
            ' Phone numbers are trimmed and cut to 9 characters, the process number to 9, the name
            ' to 60 and the email to 50; the tax number is not shortened.
            _lstreturn.Add(Mid(CStr(_aluno.NumeroProcesso), 1, 9) & Separador &
                           Mid(_aluno.Nome, 1, 60) & Separador &
                           _dataNasc & Separador &
                           _ano & Separador &
                           _turmaAluno & Separador &
                           _escalao & Separador &
                           _autorizaLivre & Separador &
                           _EE & Separador &
                           Mid(Trim(_aluno.TELEFONE1), 1, 9) & Separador &
                           Mid(_aluno.Email, 1, 50) & Separador &
                           Mid(Trim(_aluno.Telemovel), 1, 9) & Separador &
                           _NFiscal)
        Next

        Return _lstreturn

    End Function

    ''' <summary>
    ''' Reuses an existing subject with the same name ignoring case, or creates one for the school,
    ''' then hands its id to the course service to attach it with hours, order, component and
    ''' modules.
    ''' </summary>
    Public Sub CriaNovaDisciplinaNoCurso(IDEscola As Integer, AnoLetivo As Integer, IDCurso As Integer,
                                         NomeDisciplina As String, Sigla As String, CargaHoraria As Double, Ordem As Integer,
                                         ListaModulos As List(Of DALDTOs.DTOModulosDisciplina), FKCompFormacao As Integer)

        Dim _IDDisc As Integer = 0
        Dim _strSQL As String = ""
        Dim _dt As New DataTable
        Dim _util As New UtilService
        Dim _userLog As String = "AUXILIO INOVAR CRIA DISCIPLINA"


        'Verifica se já existe disciplina com esse nome
        _strSQL = "SELECT PK_Disciplina "
        _strSQL &= "FROM C_Disciplina "
        ' Both sides are upper-cased, so "Matemática" and "MATEMÁTICA" are treated as the same
        ' subject.
        _strSQL &= "WHERE ({ fn UCASE(NomeExtenso) } =@NomeDisciplina) "
        _strSQL &= "GROUP BY PK_Disciplina"

        _dt = SQL.Q(Me.cnn, _strSQL, SQL.Parameter("NomeDisciplina", UCase(NomeDisciplina)))
        ' With several subjects of the same name only the first returned row is used, and without
        ' ORDER BY that row is not fixed. The name match does not filter by school.
        If _dt.Rows.Count = 0 Then
        Else
            If _dt.Rows(0).Item(0) Is DBNull.Value Then
            Else
                _IDDisc = CInt(_dt.Rows(0).Item(0))
            End If
        End If

        If _IDDisc = 0 Then
            'Cria nova Disciplina
            Dim _LDisci As New Disciplina(0)
            _LDisci.NomeExtenso = NomeDisciplina
            _LDisci.NomeReduzido = ""
            _LDisci.Sigla = Sigla
            _LDisci.Fk_Escola = IDEscola
            _LDisci.Cod_Misi = 0
            _LDisci.PodeMexerCodMISI = True
            _LDisci.ParametroDisciplinaMISI = ""
            _LDisci.Save(_userLog)

            ' The new key is read after Save and used for the course insertion below.
            _IDDisc = _LDisci.Pk_Disciplina

        End If

        'Adicoonar nova disciplina no curso
        Dim _cursoService As New CursoServiceNew
        _cursoService.InsertNovaDisciplinaNoCurso_AuxCriaDisciplina(IDEscola,
                                                                    AnoLetivo,
                                                                    IDCurso,
                                                                    _IDDisc,
                                                                    CInt(CargaHoraria),
                                                                    Ordem,
                                                                    FKCompFormacao,
                                                                    ListaModulos,
                                                                    _userLog)

    End Sub

    ''' <summary>
    ''' Applies to every row in M_LinhaMatriculaModulo, with no school or year filter. The log entry
    ''' is written even when no rows were null.
    ''' </summary>
    Public Sub UpdateNotasEquivalenciaNulas(LogUtilizador As String, EnderecoIP As String)

        Dim _strSQL As String = ""
        Dim _LogService As New LogService

        _strSQL = "UPDATE M_LinhaMatriculaModulo SET NotaPorEquivalencia = 0 " &
                 " WHERE (NotaPorEquivalencia IS NULL) "

        ' No parameters are needed, so the empty parameter set is passed.
        SQL.X(Me.cnn, _strSQL, SQL.EmptyParam)

        _LogService.SaveLog("AUXILIO NOTAS EQUIVALENCIA NULAS",
                            EnderecoIP,
                            "Atualizou notas por equivalência Nulas",
                            "",
                            Nothing,
                            LogUtilizador,
                            0)

    End Sub



End Class
End Namespace
