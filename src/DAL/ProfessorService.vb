' Reads and writes teacher records and their assignments to course-offering shifts, returning them
' as DTO lists, DataSets or DataTables. The listing methods load Professor records and map them
' into DTOProfessores or DTOProfessoresDaDisciplina. The DataSet and DataTable variants build a
' fixed column layout and fill it from those DTO methods. GravaProfessor saves teachers through
' DocenteService and, only for teachers created in that call, creates a membership account, adds
' it to a role and links it to the teacher. Shift assignments flow from
' GravaProfessorTurnoDataSet, which converts table rows to DTOs, into GravaProfessorTurno, which
' creates or updates ProfessorTurno records.
Imports System.Web.Security
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Extensions.Collections
Imports BriteRix.DALIDENT
Imports BriteRix.DALIDENT.DB
Imports BriteRix.DALDTOs
Imports GalmelioServices
Imports GalmelioServices.ProfissionaisService
Imports GalmelioServices.EnsinoBasico

Namespace DAL
    Public Class ProfessorService
        ''' <summary>
        ''' Shared by the listing methods to derive a short name whenever NomeReduzido is blank.
        ''' </summary>
        Dim ServicoUtil As New UtilService
        Dim ServicoCurso As New CursoService

        ''' <summary>
        ''' The Professor constructor loads the record by key, and its NumeroContribuinte is
        ''' returned as is.
        ''' </summary>
        Public Function DaNIFDoProfessor(ByVal idProfessor As Integer) As String
            Dim Prof As New Professor(idProfessor)

            Return Prof.NumeroContribuinte
        End Function

        Public Function DaListaProfessores(ByVal IDEscola As Integer) As List(Of DTOProfessores)

            Dim Professores As New List(Of DTOProfessores)
            Dim lstProfessor As New ProfessorCollection
            ' Filters only on Apagado = 0. IDEscola does not narrow the query and is only copied
            ' into each DTO.
            lstProfessor = lstProfessor.Where(Professor.Columns.Apagado, 0).Load
            For Each Prof As Professor In lstProfessor
                ' IIf evaluates both branches, so DaPrimeiroUltimoNome runs for every teacher, but
                ' its result is used only when NomeReduzido is blank or whitespace.
                Professores.Add(New DTOProfessores(Prof.Nome, IIf(Trim(Prof.NomeReduzido) = "", ServicoUtil.DaPrimeiroUltimoNome(Prof.Nome), Prof.NomeReduzido), Prof.NumeroContribuinte,
                                                   Prof.Email, IDEscola, Prof.Pk_Professor, Prof.Telefone, Prof.NumeroIdentificacao, "", "", Prof.ProfessorExterno))

            Next

            Return Professores

        End Function

        ''' <summary>
        ''' Values are added by position, so this column order must match the argument order of both
        ''' Rows.Add calls below.
        ''' </summary>
        Public Function DaListaProfessoresDataSet(ByVal IDEscola As Integer, Optional ColocaProfessorVazio As Boolean = False) As DataSet
            Dim Tabela As New DataTable
            Tabela.Columns.Add("Nome", GetType(String))
            Tabela.Columns.Add("NomeReduzido", GetType(String))
            Tabela.Columns.Add("NumeroContribuinte", GetType(String))
            Tabela.Columns.Add("Email", GetType(String))
            Tabela.Columns.Add("FK_Escola", GetType(Integer))
            Tabela.Columns.Add("PK_Professor", GetType(Integer))
            Tabela.Columns.Add("Telefone", GetType(String))
            Tabela.Columns.Add("NumeroIdentificacao", GetType(String))
            Tabela.Columns.Add("Login", GetType(String))
            Tabela.Columns.Add("Senha", GetType(String))
            Tabela.Columns.Add("ProfessorExterno", GetType(Boolean))
            Tabela.AcceptChanges()
            If ColocaProfessorVazio Then
                ' The placeholder row has Nome "--", PK_Professor 0 and FK_Escola 1. It is sorted
                ' by Nome along with the real rows rather than pinned to a fixed position.
                Tabela.Rows.Add("--", "--", "", "", 1, 0, "", "", "", "", False)
            End If
            Dim LstProfessores As List(Of DTOProfessores) = DaListaProfessores(IDEscola)
            For Each Prof As DTOProfessores In LstProfessores
                ' Login and Senha are always empty strings here.
                Tabela.Rows.Add(Prof.Nome, Prof.NomeReduzido, Prof.NumeroContribuinte, Prof.Email, Prof.FK_Escola, Prof.PK_Professor, Prof.Telefone, Prof.NumeroIdentificacao, "", "", Prof.Professor_Externo)
            Next

            Dim ReturnDs As New DataSet

            ' The DataSet holds the table produced by sorting on Nome, not Tabela itself.
            ReturnDs.Tables.Add(Tabela.Sort("Nome").ToTable)
            Return ReturnDs

        End Function

        ''' <summary>
        ''' Soft delete: the row stays in the database with Apagado set, so DaListaProfessores no
        ''' longer lists it and VerificaProfessorApagado finds it. The method returns True whatever
        ''' Save does.
        ''' </summary>
        Public Function ApagaProfessor(ByVal IDProfessor As Integer, ByVal LogUtilizadorIP As String) As Boolean

            Dim MeuProfessor As New Professor(IDProfessor)
            MeuProfessor.Apagado = True
            MeuProfessor.Save(LogUtilizadorIP)

            Return True

        End Function

        Public Sub UpadateNomeProfessor(ByVal IDProfessor As Integer, ByVal Nome As String, ByVal UtilizadorLOG As String)
            Dim Servico As New UtilService
            Dim CurProf As New Professor(IDProfessor)
            ' IsNew means no record was loaded for the key, so unknown ids are ignored. Name and
            ' short name are saved together so they stay consistent.
            If Not CurProf.IsNew Then
                CurProf.Nome = Nome
                CurProf.NomeReduzido = Servico.DaNomeReduzido(Nome)
                CurProf.Save(UtilizadorLOG)

            End If

        End Sub

        ''' <summary>
        ''' The returned dictionary maps each membership ProviderUserKey created in this call to the
        ''' teacher's Nome. Teachers that get no account are absent from it.
        ''' </summary>
        Public Function GravaProfessor(Lista As List(Of DALDTOs.DTOProfessores), LoginPretendido As String, PasswPretendida As String, LoginBI As Boolean, PasswBI As Boolean, user As String, ip As String) As Generic.Dictionary(Of Integer, String)
            Dim ListaR As New Generic.Dictionary(Of Integer, String)

            Dim ServicoEB As New DocenteService

            For Each OProfessor In Lista
                Dim ProfessorNovo As Boolean = False

                ' Whether the teacher is new must be captured before GravaDocente runs, because
                ' its return value overwrites PK_Professor.
                If OProfessor.PK_Professor = 0 Then
                    ProfessorNovo = True
                Else
                    ProfessorNovo = False
                End If

                ' The saved key is written back into the caller's DTO, so the list passed in ends
                ' up holding real ids. The IP is logged with a "@Prof:" prefix.
                OProfessor.PK_Professor = ServicoEB.GravaDocente(OProfessor, user, "@Prof:" & ip)

                ' The login defaults to the NIF, or to NumeroIdentificacao when LoginBI is set,
                ' and the password follows the same rule with PasswBI. A non-blank LoginPretendido
                ' or PasswPretendida overrides both for every teacher in the list. Example:
                ' LoginBI True, PasswBI False, both overrides blank gives login =
                ' NumeroIdentificacao and password = NumeroContribuinte.
                Dim CodigoUser As String = OProfessor.NumeroContribuinte
                If LoginBI Then CodigoUser = OProfessor.NumeroIdentificacao
                Dim CodigoPassw As String = OProfessor.NumeroContribuinte
                If PasswBI Then CodigoPassw = OProfessor.NumeroIdentificacao

                If Trim(LoginPretendido) <> "" Then CodigoUser = LoginPretendido
                If Trim(PasswPretendida) <> "" Then CodigoPassw = PasswPretendida

                ' Accounts are created only for teachers new in this call with a non-blank login.
                ' If that login name already exists, nothing is created and no entry is returned.
                If ProfessorNovo AndAlso Trim(CodigoUser) <> "" Then
                    Dim Membro As MembershipUser = GalmelioMembership.GetUser(CodigoUser)
                    If Membro Is Nothing Then
                        Dim NovoMembroGalmelio As MembershipUser = GalmelioMembership.CreateUser(CodigoUser, CodigoPassw, OProfessor.Email)

                        ' When the teacher already has a linked user, the account created just
                        ' above is given no role or link and is not added to the result.
                        If ServicoEB.VerificaSeDocenteTemUtilizador(OProfessor.PK_Professor) = True Then
                            Continue For
                        Else

                            System.Web.Security.Roles.AddUserToRole(CodigoUser, "Pessoal Docente")

                            ServicoEB.CriaLigacaoEntreUtilizadorEProfessor(NovoMembroGalmelio.ProviderUserKey, OProfessor.PK_Professor, user, ip)
                            ListaR(NovoMembroGalmelio.ProviderUserKey) = OProfessor.Nome

                        End If
                    End If
                End If
            Next

            Return ListaR

        End Function



        Public Function ApagaProfessorTurno(ByVal IDProfessorTurno As Integer, ByVal FKTurma As Integer, ByVal FKDisciplina As Integer, UtilizadorLOG As String, EnderecoIP As String) As Boolean

            Dim Professor As New ProfessorTurno(IDProfessorTurno)
            ' The assignment is loaded before the deletes so its Fk_OfertaTurno and Fk_Professor
            ' are still readable for the log. This removes every ProfessorCargaHorarium row with
            ' that Fk_OfertaTurno, not only rows tied to this assignment.
            SubSonic.ActiveRecord(Of ProfessorCargaHorarium).Delete(ProfessorCargaHorarium.Columns.Fk_OfertaTurno, Professor.Fk_OfertaTurno)
            SubSonic.ActiveRecord(Of ProfessorTurno).Delete(IDProfessorTurno)

            Dim CServ As New LogService()
            ' FKTurma and FKDisciplina are used only in this log text.
            CServ.SaveLog("APAGOU DOCENTE TURMA/DISCIPLINA", EnderecoIP, "Apagou Docente PK:" & Professor.Fk_Professor &
                       " da Turma PK:" & FKTurma & " da Disciplina PK:" & FKDisciplina & " da OfertaTurno PK:" & Professor.Fk_OfertaTurno & "", "", Nothing, UtilizadorLOG, Professor.Fk_Professor)

            Return True

        End Function

        ''' <summary>
        ''' Each DTO is loaded by PK_ProfessorTurno. A new record takes its shift and teacher from
        ''' the DTO. An existing record keeps its teacher and changes shift only when the Turno
        ''' number differs. The method returns True after saving every item.
        ''' </summary>
        Public Function GravaProfessorTurno(Lista As List(Of DTOProfessoresDaDisciplina), UtilizadorLOG As String) As Boolean

            Dim ServicoMatr As New MatriculaService
            For Each OProfessor In Lista

                Dim ProfessorGRT As New ProfessorTurno(OProfessor.PK_ProfessorTurno)

                If ProfessorGRT.IsNew Then
                    ProfessorGRT.Fk_OfertaTurno = OProfessor.FK_OfertaTurno
                    ProfessorGRT.Fk_Professor = OProfessor.FK_Professor
                Else
                    'VAMOS VERIFICAR SE HOUVE ALTERAÇÃO DE TURNO
                    Dim OfertaTurnoActual As New OfertaTurno(ProfessorGRT.Fk_OfertaTurno)
                    Dim NovaFkTurno As Integer = 0
                    ' Example: the current shift has Numero 1 and the DTO has Turno 2. The id of
                    ' shift 2 within the same Fk_OfertaCurricular is looked up, and a result of 0
                    ' or less leaves the shift unchanged.
                    If Not OfertaTurnoActual.IsNew AndAlso OfertaTurnoActual.Numero <> OProfessor.Turno Then
                        NovaFkTurno = ServicoMatr.DaIdOfertaTurno(OfertaTurnoActual.Fk_OfertaCurricular, OProfessor.Turno)
                    End If
                    If NovaFkTurno > 0 AndAlso ProfessorGRT.Fk_OfertaTurno <> NovaFkTurno Then ProfessorGRT.Fk_OfertaTurno = NovaFkTurno
                End If

                ProfessorGRT.Inicio = OProfessor.Inicio
                ProfessorGRT.Fim = OProfessor.Fim
                ProfessorGRT.Activo = OProfessor.Activo

                ' Both a null substitute and a substitute of 0 clear the substitute flag. Any
                ' other value is stored as the substitute id.
                If Not OProfessor.FK_ProfessorSubstitui.HasValue Then
                    ProfessorGRT.Fk_ProfessorSubstituiHasValue = False
                Else
                    If OProfessor.FK_ProfessorSubstitui.Value = 0 Then
                        ProfessorGRT.Fk_ProfessorSubstituiHasValue = False
                    Else
                        ProfessorGRT.Fk_ProfessorSubstitui = OProfessor.FK_ProfessorSubstitui.Value
                    End If
                End If

                ProfessorGRT.Save(UtilizadorLOG)
            Next
            Return True

        End Function
        Public Function GravaProfessorTurnoDataSet(DSProfessorTurno As DataSet, IDOfertaCurricular As Integer, UtilizadorLOG As String) As Boolean
            Dim ServicoMatr As New MatriculaService
            ' First pass: each row's FK_OfertaTurno is resolved from its Turno within
            ' IDOfertaCurricular, then AcceptChanges marks the row Unchanged. Deleted rows are
            ' skipped in both passes, because reading their values throws, and nothing here
            ' removes them from the database.
            For Each DR As DataRow In DSProfessorTurno.Tables(0).Rows
                If DR.RowState <> DataRowState.Deleted Then
                    DR("FK_OfertaTurno") = ServicoMatr.DaIdOfertaTurno(IDOfertaCurricular, CInt(DR("Turno")))
                    DR.AcceptChanges()
                End If
            Next

            Dim ListaDisc As New List(Of DTOProfessoresDaDisciplina)
            For Each DRA As DataRow In DSProfessorTurno.Tables(0).Rows
                If DRA.RowState <> DataRowState.Deleted Then
                    Dim IDProfessorSubstitui As Nullable(Of Integer)
                    IDProfessorSubstitui = Nothing
                    ' DBNull becomes a null substitute, which GravaProfessorTurno then treats as
                    ' "no substitute".
                    If DRA.Item(ProfessorTurno.Columns.Fk_ProfessorSubstitui) IsNot DBNull.Value Then IDProfessorSubstitui = DRA.Item(ProfessorTurno.Columns.Fk_ProfessorSubstitui)
                    ' Inicio and Fim are converted to strings and parsed back through
                    ' UtilService.CDateMinha. Names are left empty and the last three DTO fields
                    ' are Nothing, since saving does not use them.
                    ListaDisc.Add(New DTOProfessoresDaDisciplina(CDbl(DRA.Item(ProfessorTurno.Columns.Pk_ProfessorTurno)), CDbl(DRA.Item(ProfessorTurno.Columns.Fk_OfertaTurno)), CInt(DRA("Turno")), CDbl(DRA.Item(ProfessorTurno.Columns.Fk_Professor)), "", "", UtilService.CDateMinha(CStr(DRA.Item(ProfessorTurno.Columns.Inicio))), UtilService.CDateMinha(CStr(DRA.Item(ProfessorTurno.Columns.Fim))), CBool(DRA.Item(ProfessorTurno.Columns.Activo)), IDProfessorSubstitui, Nothing, Nothing, Nothing))
                End If
            Next
            Return GravaProfessorTurno(ListaDisc, UtilizadorLOG)

        End Function



        Public Function DaListaProfessoresTurmaDisciplina(ByVal IDOfertaCurricular As Integer) As List(Of DTOProfessoresDaDisciplina)

            Dim Lista As New List(Of DTOProfessoresDaDisciplina)
            Dim DS As New DataSet

            ' The inner join to OfertaTurno restricts the result to assignments of this offering
            ' and supplies each shift's Numero.
            DS = DB.Select(ProfessorTurno.Columns.Pk_ProfessorTurno, ProfessorTurno.Columns.Fk_OfertaTurno, ProfessorTurno.Columns.Fk_Professor, ProfessorTurno.Columns.Inicio,
                            ProfessorTurno.Columns.Fim, ProfessorTurno.Columns.Activo, ProfessorTurno.Columns.Fk_ProfessorSubstitui, ProfessorTurno.Columns.Fk_OfertaProfessorSubstituido,
                            ProfessorTurno.Columns.DataAtribuicao, ProfessorTurno.Columns.Fk_MotivoSubstituicao, OfertaTurno.Columns.Numero).From(ProfessorTurno.Schema).
                            InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).Where(OfertaTurno.Columns.Fk_OfertaCurricular).IsEqualTo(IDOfertaCurricular).ExecuteDataSet

            ' The distinct teacher ids let all needed teachers load in one query instead of one
            ' per row.
            Dim ListaProfs As List(Of Integer) = DS.Tables(0).Distinct(ProfessorTurno.Columns.Fk_Professor).ToList

            ' An empty id list is replaced with {-1} so the IN clause always has a value. Apagado
            ' is not filtered, so deleted teachers still supply names.
            Dim ListaProfessores As List(Of Professor) = New ProfessorCollection().Where(Professor.Columns.Pk_Professor, SubSonic.Comparison.IN, IIf(ListaProfs.Count = 0, New List(Of Integer) From {-1}, ListaProfs)).Load.GetList

            For Each SomeRow As DataRow In DS.Tables(0).Rows

                Dim NomeReduzido As String = ""
                Dim NomeCompleto As String = ""
                Dim IDProf As Integer = SomeRow.Try(Of Integer)(ProfessorTurno.Columns.Fk_Professor, 0)
                Dim ProfessorGRT As Professor = ListaProfessores.Find(Function(f) f.Pk_Professor = IDProf)

                ' A teacher id with no loaded record leaves both names empty. A blank stored short
                ' name falls back to DaNomeReduzido.
                If ProfessorGRT IsNot Nothing Then
                    NomeCompleto = ProfessorGRT.Nome
                    NomeReduzido = ProfessorGRT.NomeReduzido
                    If Trim(NomeReduzido) = "" Then NomeReduzido = ServicoUtil.DaNomeReduzido(ProfessorGRT.Nome)
                End If


                ' Try supplies defaults for missing values: 0 for ids, 1 January 1900 for Inicio
                ' and Fim, False for Activo, and Nothing for DataAtribuicao.
                Lista.Add(New DTOProfessoresDaDisciplina(SomeRow.Try(Of Integer)("Pk_ProfessorTurno", 0), SomeRow.Try(Of Integer)("Fk_OfertaTurno", 0), SomeRow.Try(Of Integer)("Numero", 0), SomeRow.Try(Of Integer)("FK_Professor", 0),
                                                         NomeCompleto, NomeReduzido, SomeRow.Try(Of DateTime)("Inicio", New Date(1900, 1, 1)).Date, SomeRow.Try(Of DateTime)("Fim", New Date(1900, 1, 1)).Date, SomeRow.Try(Of Boolean)("Activo", False), SomeRow.Try(Of Integer)("Fk_ProfessorSubstitui", 0),
                                                         SomeRow.Try(Of Integer)("Fk_OfertaProfessorSubstituido", 0), SomeRow.Try(Of DateTime)("DataAtribuicao", Nothing), SomeRow.Try(Of Integer)("Fk_MotivoSubstituicao", 0)))

            Next


            Return Lista

        End Function

        ''' <summary>
        ''' These column names are what GravaProfessorTurnoDataSet reads back. A missing substitute
        ''' arrives here as 0 rather than DBNull, which GravaProfessorTurno also treats as no
        ''' substitute.
        ''' </summary>
        Public Function DaListaProfessoresTurmaDisciplinaDataTable(ByVal IDOfertaCurricular As Integer) As DataTable

            Dim Lista As New DataTable()
            Lista.Columns.Add("PK_ProfessorTurno", GetType(Integer))
            Lista.Columns.Add("FK_OfertaTurno", GetType(Integer))
            Lista.Columns.Add("Turno", GetType(Integer))
            Lista.Columns.Add("FK_Professor", GetType(Integer))
            Lista.Columns.Add("Inicio", GetType(DateTime))
            Lista.Columns.Add("Fim", GetType(DateTime))
            Lista.Columns.Add("Activo", GetType(Boolean))
            Lista.Columns.Add("FK_ProfessorSubstitui", GetType(Integer))
            Lista.AcceptChanges()

            Dim ListaProfDisc As List(Of DTOProfessoresDaDisciplina) = DaListaProfessoresTurmaDisciplina(IDOfertaCurricular)
            For Each dtoProf As DTOProfessoresDaDisciplina In ListaProfDisc

                Lista.Rows.Add(dtoProf.PK_ProfessorTurno, dtoProf.FK_OfertaTurno, dtoProf.Turno, dtoProf.FK_Professor, dtoProf.Inicio, dtoProf.Fim, dtoProf.Activo, dtoProf.FK_ProfessorSubstitui)
                ' Accepting each row leaves it Unchanged. Later edits by the caller then show as
                ' Modified, and rows the caller deletes become Deleted, which the save path skips.
                Lista.AcceptChanges()
            Next

            Return Lista

        End Function

        Public Function DaListaProfessoresTurma(ByVal IDTurma As Integer) As DataTable

            Dim Results As New DataTable
            Results.Columns.Add("IDProfessor", GetType(Integer))
            Results.Columns.Add("Professor", GetType(String))
            Results.Columns.Add("ProfessorReduzido", GetType(String))
            Results.Columns.Add("Fk_Turma", GetType(Integer))
            Results.AcceptChanges()

            Dim DS As New DataSet

            'COLOCAR AQUI SO PROFESSORES DAS DISCIPLINAS DA TURMA
            DS = DB.Select(New SubSonic.Aggregate(ProfessorTurno.Fk_ProfessorColumn, "IDProfessor", SubSonic.AggregateFunction.GroupBy)).From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).
                                        InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).Where(OfertaCurricular.Columns.Fk_Turma).IsEqualTo(IDTurma).ExecuteDataSet

            Dim ListaProfs As List(Of Integer) = DS.Tables(0).Distinct("IDProfessor").ToList

            ' The same {-1} substitution keeps the IN clause non-empty when the class has no
            ' assignments.
            Dim ListaProfessores As List(Of Professor) = New ProfessorCollection().Where(Professor.Columns.Pk_Professor, SubSonic.Comparison.IN, IIf(ListaProfs.Count = 0, New List(Of Integer) From {-1}, ListaProfs)).Load.GetList

            For Each SomeRow As DataRow In DS.Tables(0).Rows

                Dim IDPROF As Integer = SomeRow.Try(Of Integer)("IDProfessor", 0)
                Dim ProfessorGRT As Professor = ListaProfessores.Find(Function(f) f.Pk_Professor = IDPROF)
                Dim NomeP As String = ""
                Dim NomePR As String = ""
                If ProfessorGRT IsNot Nothing Then
                    NomeP = ProfessorGRT.Nome
                    NomePR = ProfessorGRT.NomeReduzido
                End If
                ' IIf evaluates DaNomeReduzido even when a stored short name exists. A teacher
                ' with no loaded record yields empty names.
                Results.Rows.Add(IDPROF, NomeP, IIf(Trim(NomePR) = "", ServicoUtil.DaNomeReduzido(NomeP), NomePR), IDTurma)

            Next

            Return Results

        End Function

        Public Function VerificaProfessorApagado(ByVal Professor As Integer) As DataSet

            ' The result has one row only if that teacher exists and is marked Apagado. Otherwise
            ' the table is empty.
            Return DALIDENT.DB.Select(DALIDENT.Professor.Columns.Nome, DALIDENT.Professor.Columns.NomeReduzido, DALIDENT.Professor.Columns.NumeroContribuinte, DALIDENT.Professor.Columns.Fk_Escola, DALIDENT.Professor.Columns.Pk_Professor).
                From(DALIDENT.Professor.Schema).Where(DALIDENT.Professor.Columns.Pk_Professor).IsEqualTo(Professor).And(DALIDENT.Professor.Columns.Apagado).IsEqualTo(True).OrderAsc(DALIDENT.Professor.Columns.Nome).ExecuteDataSet()
        End Function
        Public Function DaListaProfessoresAnoLectivo(ByVal AnoLectivo As Integer, ByVal IDEscola As Integer, ByVal SoExternos As Boolean) As DataTable

            Dim Results As New DataTable
            Results.Columns.Add("IDProfessor", GetType(Integer))
            Results.Columns.Add("Professor", GetType(String))
            Results.Columns.Add("AnoLectivo", GetType(Integer))
            Results.Columns.Add("NomeReduzido", GetType(String))
            Results.AcceptChanges()

            Dim ListaProfessores As New List(Of Professor)
            ' IDEscola is not used. Without SoExternos, every teacher is loaded regardless of
            ' Apagado.
            If SoExternos Then
                ListaProfessores = New ProfessorCollection().Where(Professor.Columns.ProfessorExterno, True).Load.GetList
            Else
                ListaProfessores = New ProfessorCollection().Load.GetList
            End If

            ' The joins reach Turma so that only teachers with an assignment in a class of the
            ' given AnoLectivo are grouped.
            Dim DT As DataTable = DB.Select(New SubSonic.Aggregate(ProfessorTurno.Fk_ProfessorColumn, "IDProfessor", SubSonic.AggregateFunction.GroupBy)).From(ProfessorTurno.Schema).InnerJoin(OfertaTurno.Pk_OfertaTurnoColumn, ProfessorTurno.Fk_OfertaTurnoColumn).
                                                          InnerJoin(OfertaCurricular.Pk_OfertaCurricularColumn, OfertaTurno.Fk_OfertaCurricularColumn).InnerJoin(Turma.Pk_TurmaColumn, OfertaCurricular.Fk_TurmaColumn).
                                                          Where(Turma.Columns.AnoLectivo).IsEqualTo(AnoLectivo).ExecuteDataSet.Tables(0)
            Dim ListaProfs As List(Of Integer) = DT.Distinct("IDProfessor").ToList

            ' This keeps only the loaded teachers who have an assignment that year. With
            ' SoExternos, those must also be external.
            Dim ListaFinal As List(Of Professor) = ListaProfessores.FindAll(Function(f) ListaProfs.Contains(f.Pk_Professor))
            For Each PROF As Professor In ListaFinal
                Dim NomeReduzido As String = PROF.NomeReduzido
                ' A blank short name falls back to DaPrimeiroUltimoNome here, not DaNomeReduzido
                ' as in the shift listings.
                If Trim(NomeReduzido) = "" Then NomeReduzido = ServicoUtil.DaPrimeiroUltimoNome(PROF.Nome)
                Results.Rows.Add(PROF.Pk_Professor, PROF.Nome, AnoLectivo, NomeReduzido)
            Next

            ' The table returned is the one produced by sorting on the Professor column, not
            ' Results itself.
            Return Results.Sort("Professor").ToTable

        End Function

    End Class

End Namespace
