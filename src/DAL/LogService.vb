' Writes audit entries to the Log table and reads grade-change entries back. Change-specific
' methods compare old and new values, build a "Key:value; " description and pass it to SaveLog,
' which stores the entry against the source row's key. SaveAlteracaoDadosEE instead serialises a
' snapshot object to JSON through the SetLog overloads; these compress descriptions over 40 KB
' into the file field. GetDataTableLOGNotasAlteradas_InovarAlunos depends on the exact text layout
' written by SaveLogAlteracaoNotas, splitting it on ';' to rebuild the old and new values per
' module.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DALIDENT
Imports InovarDal.DALMISI
Imports ServiceStack.Text
Imports ServiceStack.StringExtensions
Imports System.IO
Imports System.IO.Compression

Namespace DAL

''' <summary>
''' Holds no state, so each call builds and saves its own Log object.
''' </summary>
Public Class LogService

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copies the arguments onto a new Log and saves it. The user name is cut to its first 50
    ''' characters by Mid before Save. Ficheiro is assigned only when an array is supplied, so a
    ''' Nothing argument leaves that field as Log initialises it.
    ''' </summary>
    Public Sub SaveLog(ByVal TipoRegisto As String, ByVal IP As String, ByVal Descricao As String, ByVal NomeFicheiro As String, _
                               ByVal Ficheiro() As Byte, ByVal Utilizador As String, ByVal FKRegistoTabelaOrigem As Integer)

        Dim RegistoLog As New Log
        RegistoLog.Ip = IP
        RegistoLog.Tipo = TipoRegisto
        RegistoLog.Descricao = Descricao
        RegistoLog.NomeFicheiro = NomeFicheiro
        If Ficheiro IsNot Nothing Then
            RegistoLog.Ficheiro = Ficheiro
        End If
        RegistoLog.Fk_RegistoTabelaOrigem = FKRegistoTabelaOrigem
        RegistoLog.Save(Mid(Utilizador, 1, 50))

    End Sub

    ''' <summary>
    ''' Logs a grade change on an existing module enrolment line, using the line's primary key as
    ''' the source key. That key is later read back by the grade-log query.
    ''' </summary>
    Public Sub SaveLogAlteracaoNotas(ByVal M As LinhaMatriculaModulo, ByVal NotaGravar As Double, ByVal DataNotaGravar As String, _
                                     ByVal TipoRegisto As String, ByVal IP As String, ByVal Utilizador As String, Optional ByVal ObservacaoGravar As String = Nothing)

        ' Unsaved lines have no stored grade to compare against, so nothing is logged.
        If M.IsNew Then Exit Sub

        Dim DataGravada As String = ""
        Dim NotaGravada As Double = 0
        Dim ObservacaoGravada As String = ""

        ' A missing grade becomes 0 and a missing date becomes "". A new grade of 0 with an empty
        ' date therefore counts as unchanged.
        If M.NotaHasValue Then
            NotaGravada = M.Nota
        End If
        If M.DataNotaHasValue Then
            DataGravada = M.DataNota.ToShortDateString
        End If

        ' The observation parts are added only when the caller passes a value; an empty string
        ' still counts as passed.
        Dim GuardaObservacao As Boolean = Not ObservacaoGravar Is Nothing

        If GuardaObservacao = True Then
            ObservacaoGravada = If(IsDBNull(M.NotaObs) = False AndAlso String.IsNullOrWhiteSpace(M.NotaObs) = False, M.NotaObs, "")
        End If

        ' Only grade and date are compared. A call where just the observation differs writes no
        ' entry.
        If NotaGravada = NotaGravar And DataGravada = DataNotaGravar Then Exit Sub 'Não houve alteração

        ' The field order is relied on by GetDataTableLOGNotasAlteradas_InovarAlunos. Part 0 must
        ' stay "Alterou PK:<key>" and the values follow from part 3 onwards.
        Dim Descricao As String = "Alterou PK:" & M.Pk_LinhaMatriculaModulo & "; "
        Descricao &= "FKLinhaMatricula:" & M.Fk_LinhaMatricula & "; "
        Descricao &= "FKDistribModulo:" & M.Fk_DistribuicaoModulo & "; "
        Descricao &= "NotaGravada:" & NotaGravada & "; "
        Descricao &= "DataGravada:" & DataGravada & "; "
        If GuardaObservacao = True Then
            Descricao &= "ObservacaoGravada:" & ObservacaoGravada & "; "
        End If
        Descricao &= "NotaParaGravar:" & NotaGravar & "; "
        Descricao &= "DataNotaParaGravar:" & DataNotaGravar & " "
        If GuardaObservacao = True Then
            Descricao &= "ObservacaoParaGravar:" & ObservacaoGravar & " "
        End If

        SaveLog(TipoRegisto, IP, Descricao, "", Nothing, Utilizador, M.Pk_LinhaMatriculaModulo)

    End Sub

    ''' <summary>
    ''' Logs a change of enrolment-line situation, keyed by FKLinhaMatricula.
    ''' </summary>
    Public Sub SaveLogAlteracaoSituacaoLinhaMatricula(ByVal FKLinhaMatricula As Integer, ByVal FKSituacaoAnterior As Integer, ByVal DataSituacaoAnterior As Date, ByVal FKSituacaoAtual As Integer, ByVal DataSituacaoAtual As String, _
                                                       ByVal TipoRegisto As String, ByVal IP As String, ByVal Utilizador As String)

        Dim DataGravada As String = ""
        ' A Date compared with Nothing is the default 01/01/0001, so both that default and
        ' 01/01/1900 are written as an empty previous date.
        If DataSituacaoAnterior <> Nothing AndAlso DataSituacaoAnterior.Date <> New Date(1900, 1, 1).Date Then
            DataGravada = DataSituacaoAnterior.ToShortDateString
        End If

        Dim Descricao As String = "Alterou PK:" & FKLinhaMatricula & "; "
        Descricao &= "FKSituacaoAnterior:" & FKSituacaoAnterior & "; "
        Descricao &= "DataSituacaoAnterior:" & DataGravada & "; "
        Descricao &= "FKSituacaoAtual:" & FKSituacaoAtual & "; "
        Descricao &= "DataSituacaoAtual:" & DataSituacaoAtual & " "

        SaveLog(TipoRegisto, IP, Descricao, "", Nothing, Utilizador, FKLinhaMatricula)

    End Sub

    ''' <summary>
    ''' Logs a change of ASE level or family allowance level for an existing enrolment. When
    ''' ForcaRegistoLog is True, an entry is written even without a change.
    ''' </summary>
    Public Sub SaveLogAlteracaoEscalaoAse(ByVal EscalaoAseInicial As String, ByVal AbonoFamiliaInical As Integer, _
                                         ByVal EscalaoAseAtual As String, ByVal AbonoFamiliaAtual As Integer, _
                                         ByVal Mat As Matricula, ByVal EnderecoIP As String, ByVal UtilizadorLog As String, _
                                         ByVal TipoRegisto As String, ByVal ForcaRegistoLog As Boolean)

        If Mat.IsNew Then Exit Sub

        Dim NaoAlterouEscalaoAse As Boolean = False
        ' Levels are compared after Trim, so "A" and "A " count as equal. Both the level and the
        ' allowance must match to count as unchanged.
        If Trim(EscalaoAseInicial) = Trim(EscalaoAseAtual) AndAlso AbonoFamiliaInical = AbonoFamiliaAtual Then
            NaoAlterouEscalaoAse = True
        End If

        If NaoAlterouEscalaoAse = False OrElse ForcaRegistoLog = True Then

            ' The student identity and the class are loaded only when an entry will be written.
            ' This keeps the extra lookups off the unchanged path.
            Dim AlunoIdent As New IdentAluno(Mat.Fk_Aluno)
            Dim IDTurma As Integer = (New TurmaService).DaIDTurmaPelaMatricula(Mat.Pk_Matricula)
            Dim TurmaMatricula As New Turma(IDTurma)
            Dim DescricaoAno As String = ""
            ' Only the 10th, 11th and 12th year map to a label. Any other year leaves Ano empty
            ' while IdAno still carries the raw key.
            Select Case TurmaMatricula.Fk_Ano
                Case Ano._10ºAno
                    DescricaoAno = "1(10)"
                Case Ano._11ºAno
                    DescricaoAno = "2(11)"
                Case Ano._12ºAno
                    DescricaoAno = "3(12)"
            End Select

            Dim Descricao As String = "idAluno:" & Mat.Fk_Aluno & "; "
            Descricao &= "NomeAluno:" & AlunoIdent.Nome & "; "
            Descricao &= "NumeroProcesso:" & AlunoIdent.NumeroProcesso & "; "
            Descricao &= "idMatricula:" & Mat.Pk_Matricula & "; "
            ' The description records the initial level and allowance values passed in, not the
            ' current ones.
            Descricao &= "EscalaoAbonoFamilia:" & AbonoFamiliaInical & "; "
            Descricao &= "EscalaoAse:" & EscalaoAseInicial & "; "
            Descricao &= "idTurma:" & IDTurma & "; "
            Descricao &= "DesignacaoTurma:" & TurmaMatricula.Designacao & "; "
            Descricao &= "Ano:" & DescricaoAno & "; "
            Descricao &= "IdAno:" & TurmaMatricula.Fk_Ano & "; "
            Descricao &= "AnoLectivo:" & TurmaMatricula.AnoLectivo & " "

            SaveLog(TipoRegisto, EnderecoIP, Descricao, "", Nothing, UtilizadorLog, Mat.Pk_Matricula)
        End If

    End Sub

    ''' <summary>
    ''' Builds a Log from a lookup on the Tipo column. A result that is still new is taken to mean
    ''' that no entry of that type exists.
    ''' </summary>
    Public Function CheckLogExiste(ByVal Tipo As String) As Boolean

        Dim RegistoLog As New Log(Log.Columns.Tipo, Tipo)

        If RegistoLog.IsNew Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Returns one row per logged grade or proposed-grade change on any of the student's module
    ''' lines. The result is an empty 14-column table when the student has none.
    ''' </summary>
    Public Function GetDataTableLOGNotasAlteradas_InovarAlunos(ByVal FKAluno As Integer, ByVal UserInovar As Boolean) As DataTable

        Dim SQL As String = ""
        Dim DTLOG As New DataTable

        DTLOG.Columns.Add("modulo", GetType(String))
        DTLOG.Columns.Add("ano", GetType(String))
        DTLOG.Columns.Add("CreatedBy", GetType(String))
        DTLOG.Columns.Add("CreatedOn", GetType(Date))
        DTLOG.Columns.Add("ModifiedBy", GetType(String))
        DTLOG.Columns.Add("ModifiedOn", GetType(Date))
        DTLOG.Columns.Add("NotaValor", GetType(String))
        DTLOG.Columns.Add("NotaDescricao", GetType(String))
        DTLOG.Columns.Add("pk_Turma", GetType(Integer))
        DTLOG.Columns.Add("TurmaNome", GetType(String))
        DTLOG.Columns.Add("PK_Disciplina", GetType(Integer))
        DTLOG.Columns.Add("DisciplinaNome", GetType(String))
        DTLOG.Columns.Add("pk_modulo", GetType(Integer))
        DTLOG.Columns.Add("ModuloNome", GetType(String))

        ' Accepting changes on the empty schema means that only the rows added below appear as
        ' added.
        DTLOG.AcceptChanges()

        '***** obter Modulos da matricula do aluno **********

        SQL = "SELECT M_LinhaMatriculaModulo.PK_LinhaMatriculaModulo, C_ModuloCurricular.Codigo, M_Turma.PK_Turma, M_Turma.FK_Ano, M_Turma.Designacao AS NomeTurma, "
        SQL &= "C_Disciplina.PK_Disciplina, C_Disciplina.NomeExtenso, C_ModuloCurricular.PK_ModuloCurricular, C_ModuloCurricular.Designacao AS NomeModulo, M_LinhaMatriculaModulo.CreatedON, M_LinhaMatriculaModulo.CreatedBY "
        SQL &= "FROM M_LinhaMatriculaModulo INNER JOIN "
        SQL &= "M_DistribuicaoModulo ON M_LinhaMatriculaModulo.FK_DistribuicaoModulo = M_DistribuicaoModulo.PK_DistribuicaoModulo INNER JOIN "
        SQL &= "C_ModuloCurricular ON M_DistribuicaoModulo.FK_ModuloCurricular = C_ModuloCurricular.PK_ModuloCurricular INNER JOIN "
        SQL &= "M_LinhaMatricula ON M_LinhaMatriculaModulo.FK_LinhaMatricula = M_LinhaMatricula.PK_LinhaMatricula INNER JOIN "
        SQL &= "M_Matricula ON M_LinhaMatricula.FK_Matricula = M_Matricula.PK_Matricula INNER JOIN "
        SQL &= "M_OfertaCurricular ON M_DistribuicaoModulo.FK_OfertaCurricular = M_OfertaCurricular.PK_OfertaCurricular INNER JOIN "
        SQL &= "M_OfertaTurno ON M_LinhaMatricula.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno AND "
        SQL &= "M_OfertaCurricular.PK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular INNER JOIN "
        SQL &= "M_Turma ON M_OfertaCurricular.FK_Turma = M_Turma.PK_Turma INNER JOIN "
        SQL &= "C_DistribuicaoCurricular ON M_OfertaCurricular.FK_DistribuicaoCurricular = C_DistribuicaoCurricular.PK_DistribuicaoCurricular INNER JOIN "
        SQL &= "C_MatrizCurricular ON C_DistribuicaoCurricular.FK_MatrizCurricular = C_MatrizCurricular.PK_MatrizCurricular INNER JOIN "
        SQL &= "C_Disciplina ON C_MatrizCurricular.FK_Disciplina = C_Disciplina.PK_Disciplina "
        SQL &= "WHERE (M_Matricula.FK_Aluno = @FKAluno) "

        Dim DTMatricula As DataTable = GalmelioMais.Core.SQL.Q(GalmelioMais.Core.[Shared].BdItem.Principal, SQL, GalmelioMais.Core.SQL.Parameter("FKAluno", FKAluno))

        ' Returning early also avoids building an IN list from an empty key set.
        If DTMatricula.Rows.Count = 0 Then Return DTLOG

        Dim IDsLinhaMatricula As List(Of Integer) = DTMatricula.ColumnAsList("PK_LinhaMatriculaModulo")
        ' Both halves select the same columns from the two entry types; UNION merges them and
        ' drops identical rows. The SQL PK column takes the text before the first ';' and removes
        ' "Alterou PK:", but the loop below parses the key again from Descricao.
        SQL = "SELECT IP, Tipo, cast(descricao as varchar(8000)) AS Descricao, CreatedOn, CreatedBy, replace(left(cast(descricao as varchar(8000)), CHARINDEX(';',Descricao )-1),'Alterou PK:','') AS PK "
        SQL &= "FROM D_Log "
        SQL &= "WHERE (Tipo LIKE 'ALTEROU REGISTO NOTA MODULO -%') AND (Fk_RegistoTabelaOrigem IN " & UtilService.BuildIN(IDsLinhaMatricula, "") & ") "
        SQL &= "UNION "
        SQL &= "SELECT IP, Tipo, cast(descricao as varchar(8000)) AS Descricao, CreatedOn, CreatedBy, replace(left(cast(descricao as varchar(8000)), CHARINDEX(';',Descricao )-1),'Alterou PK:','') AS PK "
        SQL &= "FROM D_Log "
        SQL &= "WHERE (Tipo LIKE 'ALTEROU REGISTO NOTA PROPOSTA MODULO -%') AND (Fk_RegistoTabelaOrigem IN " & UtilService.BuildIN(IDsLinhaMatricula, "") & ") "

        Dim DTLOGnotas As DataTable = GalmelioMais.Core.SQL.Q(GalmelioMais.Core.[Shared].BdItem.Principal, SQL, GalmelioMais.Core.SQL.EmptyParam)

        For Each R As DataRow In DTLOGnotas.Rows

            ' With the layout from SaveLogAlteracaoNotas, "Alterou PK:12; FKLinhaMatricula:3;
            ' FKDistribModulo:7; NotaGravada:10; DataGravada:01/02/2020; NotaParaGravar:14;
            ' DataNotaParaGravar:03/02/2020 " splits into parts 0 to 6. From that example the key
            ' 12 is taken, and parts 3 to 6 give old grade, old date, new grade and new date.
            Dim arrDescr() As String = Split(R.Try("descricao", ""), ";")

            Dim PK As Integer = 0
            If arrDescr.Length >= 1 Then
                Dim strPK As String = Replace(arrDescr(0), "Alterou PK:", "")
                If IsNumeric(strPK) Then
                    PK = CInt(strPK)
                End If
            End If

            ' Entries whose first part is not numeric after removing the prefix are skipped.
            If PK = 0 Then Continue For

            ' PK is an Integer, so the filter expression needs no quoting.
            Dim DRSM() As DataRow = DTMatricula.Select("PK_LinhaMatriculaModulo = " & PK & "")

            ' Entries keyed to a line outside this student's enrolments are dropped.
            If DRSM Is Nothing OrElse DRSM.Count = 0 Then Continue For

            Dim CriadoPor As String = R.Try("CreatedBy", "")
            ' Entries whose author contains "I9_" are returned only when UserInovar is True.
            If CriadoPor.Contains("I9_") AndAlso UserInovar = False Then Continue For


            Dim CriadoEm As Date = R.Try("CreatedOn", New Date(1900, 1, 1))
            CriadoPor &= " (" & R.Try("IP", "") & ")"

            Dim DescrAno As String = ""
            Select Case DRSM(0).Try("FK_Ano", 0)
                Case Ano._10ºAno
                    DescrAno = "1(10)"
                Case Ano._11ºAno
                    DescrAno = "2(11)"
                Case Ano._12ºAno
                    DescrAno = "3(12)"
            End Select

            ' When an observation was logged, part 5 is ObservacaoGravada and part 6 is
            ' NotaParaGravar. The new date is then not shown.
            Dim strDescrLog As String = " (" & arrDescr(3) & "; " & arrDescr(4) & "; " & arrDescr(5) & "; " & arrDescr(6) & ") "

            ' Created columns come from the module line; Modified columns come from the log entry.
            ' The same summary fills both NotaValor and NotaDescricao.
            DTLOG.Rows.Add(DRSM(0).Try("Codigo", ""), DescrAno, DRSM(0).Try("CreatedBY", ""), _
                           DRSM(0).Try("CreatedON", New Date(1900, 1, 1)), _
                           CriadoPor, CriadoEm, strDescrLog, strDescrLog, DRSM(0).Try("PK_Turma", 0), DRSM(0).Try("NomeTurma", ""), DRSM(0).Try("PK_Disciplina", 0), DRSM(0).Try("NomeExtenso", ""), DRSM(0).Try("PK_ModuloCurricular", 0), DRSM(0).Try("NomeModulo", ""))

        Next

        Return DTLOG

    End Function

    ''' <summary>
    ''' Snapshots a guardian's data with each foreign key stored next to its resolved text. The
    ''' snapshot is saved as JSON under a fixed task identifier.
    ''' </summary>
    Public Sub SaveAlteracaoDadosEE(ByVal EncEdu As EncarregadoEducacao, ByVal UtilizadorLOG As String, ByVal EnderecoIP As String)

        Dim Obj As New DTOEE

        ' Each lookup object is built from its key only to read the display text copied into the
        ' snapshot.
        Dim Nac As New NacionalidadeMISI(EncEdu.Fk_Nacionalidade)
        Dim Nat As New NacionalidadeMISI(EncEdu.Fk_Naturalidade)
        Dim CodP As New T_Codigos_Postai(EncEdu.Fk_CodigoPostal)
        Dim Distr As New DistritosMISI(EncEdu.Fk_Distrito)
        Dim Conc As New ConcelhosMISI(EncEdu.Fk_Concelho)
        Dim Freg As New FreguesiasMISI(EncEdu.Fk_Freguesia)
        Dim AF As New AreaFormacao(EncEdu.Fk_FormacaoProfissional)
        Dim PROF As New ProfissaoMISI(EncEdu.Fk_Profissao)
        Dim SEM As New SituacaoEmpregoMISI(EncEdu.Fk_SituacaoEmprego)

        Obj.Tipo = EncEdu.Tipo
        Obj.Nome = EncEdu.Nome
        Obj.Residencia = EncEdu.Residencia
        Obj.IdCodigoPostal = EncEdu.Fk_CodigoPostal
        Obj.CodigoPostal = CodP.Codigo
        Obj.Telefone = EncEdu.Telefone
        Obj.Telemovel = EncEdu.Telemovel
        Obj.Fax = EncEdu.Fax
        Obj.Email = EncEdu.Email
        Obj.EmailInstitucional = EncEdu.EmailInstitucional
        Obj.Nif = EncEdu.Nif
        Obj.IdNacionalidade = EncEdu.Fk_Nacionalidade
        Obj.Nacionalidade = Nac.Nacionalidade
        Obj.IdNaturalidade = EncEdu.Fk_Naturalidade
        Obj.Naturalidade = Nat.Nacionalidade
        Obj.IdDistrito = EncEdu.Fk_Distrito
        Obj.Distrito = Distr.Distrito
        Obj.IdConcelho = EncEdu.Fk_Concelho
        Obj.Concelho = Conc.Concelho
        Obj.IdFreguesia = EncEdu.Fk_Freguesia
        Obj.Freguesia = Freg.Freguesia
        Obj.IdFormacaoProfissional = EncEdu.Fk_FormacaoProfissional
        Obj.FormacaoProfissional = AF.Designacao
        Obj.IdProfissao = EncEdu.Fk_Profissao
        Obj.Profissao = PROF.Profissao
        Obj.IdSituacaoEmprego = EncEdu.Fk_SituacaoEmprego
        Obj.SituacaoEmprego = SEM.SituacaoEmp
        Obj.DataNascimento = EncEdu.DataNascimento
        Obj.DocIdent = EncEdu.DocIdent
        Obj.Sexo = EncEdu.Sexo
        Obj.TipoDoc = EncEdu.TipoDocumentoIdentificacao
        Obj.CreatedOn = EncEdu.CreatedOn
        Obj.ModifiedOn = EncEdu.ModifiedOn

        SetLog("D88D121B-03BE-406E-9924-3FFE12524E47", Obj, UtilizadorLOG, EnderecoIP)

    End Sub

#Region " S E T "

    ''' <summary>
    ''' Public entry for object snapshots; no extra text is attached.
    ''' </summary>
    Public Sub SetLog(Of T)(ByVal task As String, ByVal obj As T,
                            ByVal User As String, ByVal IP As String)
        SetLog(task, obj, "", User, IP)
    End Sub

    Private Sub SetLog(Of T)(ByVal task As String, ByVal obj As T,
                                       ByVal adicional As String,
                                       ByVal User As String, ByVal IP As String)

        ' The JSON and the extra text are joined with the literal four-character separator \::\
        ' (VB strings do not escape backslashes). An empty extra therefore leaves the separator at
        ' the end.
        SetLog(task, String.Join("\::\", {obj.ToJson(), adicional}), Nothing, "", User, IP)

    End Sub

    ''' <summary>
    ''' Stores a task entry with either inline text or a compressed file.
    ''' </summary>
    Private Sub SetLog(task As String, ByVal description As String, ByVal file As Byte(), ByVal fileName As String,
                           ByVal User As String, ByVal IP As String)

        ' With ASCII every character counts as one byte, so the limit is 40960 characters. For
        ' example, a 50000-character description gives about 48.8 > 40 and is moved into the file
        ' field.
        If Text.Encoding.ASCII.GetByteCount(description) / 1024 > 40 Then
            file = ComprimeLog(description)
            description = ""
            ' A file name supplied by the caller is kept; otherwise the task identifier plus
            ' ".zip" is used.
            fileName = If(String.IsNullOrWhiteSpace(fileName), task & ".zip", fileName)
        End If

        ' Any exception while building or saving the entry is caught and discarded, so the caller
        ' never sees a logging failure.
        Try
            Dim RegistoLog As New Log
            RegistoLog.Ip = IP
            RegistoLog.Tipo = task
            RegistoLog.Descricao = description
            RegistoLog.Ficheiro = file
            RegistoLog.NomeFicheiro = fileName
            RegistoLog.Save(User)
        Catch
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Gzips the description's ASCII bytes; characters outside ASCII become '?' before compression.
    ''' </summary>
    Private Function ComprimeLog(ByVal description As String) As Byte()

        Dim ficheiro As Byte() = Text.Encoding.ASCII.GetBytes(description)

        Dim MS As New IO.MemoryStream
        Dim zipstream As New GZipStream(MS, CompressionMode.Compress)

        zipstream.Write(ficheiro, 0, ficheiro.Length)
        ' Closing the gzip stream writes its final block and footer before the buffer is read.
        ' This also closes MS, but ToArray still returns the bytes of a closed MemoryStream.
        zipstream.Close()

        ficheiro = MS.ToArray()
        MS.Close()

        zipstream.Dispose()
        MS.Dispose()

        Return ficheiro

    End Function

    ''' <summary>
    ''' Flat snapshot of guardian data, serialised to JSON by SetLog. Each Id property holds a key,
    ''' and the matching text property holds the name resolved at save time.
    ''' </summary>
    Friend Class DTOEE

        Public Property Tipo As Integer
        Public Property Nome As String
        Public Property Residencia As String
        Public Property IdCodigoPostal As Integer
        Public Property CodigoPostal As String
        Public Property Telefone As String
        Public Property Telemovel As String
        Public Property Fax As String
        Public Property Email As String
        Public Property EmailInstitucional As String
        Public Property Nif As Integer

        Public Property IdNacionalidade As Integer
        Public Property Nacionalidade As String
        Public Property IdNaturalidade As Integer
        Public Property Naturalidade As String
        Public Property IdDistrito As Integer
        Public Property Distrito As String
        Public Property IdConcelho As Integer
        Public Property Concelho As String
        Public Property IdFreguesia As Integer
        Public Property Freguesia As String
        Public Property IdFormacaoProfissional As Integer
        Public Property FormacaoProfissional As String

        Public Property IdProfissao As Integer
        Public Property Profissao As String
        Public Property IdSituacaoEmprego As Integer
        Public Property SituacaoEmprego As String

        Public Property DataNascimento As Date
        Public Property DocIdent As String
        Public Property Sexo As String
        Public Property TipoDoc As Integer

        Public Property CreatedOn As Date
        Public Property ModifiedOn As Date

    End Class

End Class

End Namespace
