' Reads and writes the records behind school work placements: companies, their monitors, protocols
' and protocol clauses, FCT and PAP student enrolments, PAP juries and minutes, supervisor
' summaries, and placement attendance. Reads turn SubSonic DataSet rows into DTOs. Writes copy DTO
' or argument values onto SubSonic records and save them. Most save methods follow one pattern:
' build the record from an ID, where an ID with no stored row gives a new record, assign fields,
' call Save with the user name, and return the key that Save produced. Delete methods write a
' LogService entry before removing the row. Guards such as VerificaPodeApagarEmpresa are separate
' calls that the caller must make first.
Imports BriteRix.DAL
Imports GalmelioMais.Core.Extensions.Data
Imports GalmelioMais.Core.Shared
Imports SubSonic
Imports BriteRix.DALDTOs

Namespace DAL
''' <summary>
''' Stateless service with no fields. Each method opens its own queries, so instances can be created
''' freely and calls do not share state.
''' </summary>
Public Class EmpresaService

    ''' <summary>
    ''' Returns the school's companies sorted by DesignacaoSocial. Postal code text is filled in by
    ''' loading one postal code record per company, so each company that has a postal code costs an
    ''' extra query.
    ''' </summary>
    Public Function DaListaEmpresas(ByVal IDEscola As Integer) As List(Of DTOListaEmpresas)
        Dim Lista As New List(Of DTOListaEmpresas)
        Dim RsET As DataSet
        RsET = DB.Select.From(Empresa.Schema).Where(Empresa.Columns.Fk_Escola).IsEqualTo(IDEscola).OrderAsc(Empresa.Columns.DesignacaoSocial).ExecuteDataSet
        For Each Rw As DataRow In RsET.Tables(0).Rows
            ' A company without a postal code gets key 0 and three empty strings for code, CP3 and
            ' locality. This keeps the DTO shape the same as in the other branch, and callers can
            ' test for 0 instead of null.
            If Rw("FK_CodigoPostal") Is DBNull.Value Then
                Lista.Add(New DTOListaEmpresas(DataRows.Try(Rw, "PK_Empresa"),
                                               DataRows.Try(Rw, "DesignacaoSocial", ""),
                                               DataRows.Try(Rw, "NIF", ""),
                                               DataRows.Try(Rw, "Morada", ""),
                                                0, "", "", "",
                                               DataRows.Try(Rw, "Telefone", ""),
                                               DataRows.Try(Rw, "Email", ""),
                                               DataRows.Try(Rw, "NaturezaJuridica", ""),
                                               DataRows.Try(Rw, "ActividadePrincipal", ""),
                                               DataRows.Try(Rw, "CAE"),
                                               DataRows.Try(Rw, "Observacoes", ""),
                                               DataRows.Try(Rw, "RepresentanteEmpresa", ""),
                                               DataRows.Try(Rw, "CargoRepresentante", "")))
            Else
                ' The postal code record is loaded by the foreign key. Its Codigo, CP3 and
                ' Localidade fill the three address slots that the null branch leaves empty.
                Dim rwCP As New T_Codigos_Postai(DataRows.Try(Rw, "FK_CodigoPostal"))
                Lista.Add(New DTOListaEmpresas(DataRows.Try(Rw, "PK_Empresa"),
                                              DataRows.Try(Rw, "DesignacaoSocial", ""),
                                              DataRows.Try(Rw, "NIF", ""),
                                              DataRows.Try(Rw, "Morada", ""),
                                              DataRows.Try(Rw, "FK_CodigoPostal"),
                                              rwCP.Codigo, rwCP.CP3, rwCP.Localidade,
                                              DataRows.Try(Rw, "Telefone", ""),
                                              DataRows.Try(Rw, "Email", ""),
                                              DataRows.Try(Rw, "NaturezaJuridica", ""),
                                              DataRows.Try(Rw, "ActividadePrincipal", ""),
                                              DataRows.Try(Rw, "CAE"),
                                              DataRows.Try(Rw, "Observacoes", ""),
                                              DataRows.Try(Rw, "RepresentanteEmpresa", ""),
                                              DataRows.Try(Rw, "CargoRepresentante", "")))
            End If
        Next
        Return Lista
    End Function

    ''' <summary>
    ''' Uses the same row-to-DTO mapping as DaListaEmpresas but filters by the company's own key.
    ''' The result is a list that is empty when no company has that ID, so callers take the first
    ''' element themselves. Any change to the DTO constructor must be made in both methods.
    ''' </summary>
    Public Function DaEmpresa(ByVal IDEmpresa As Integer) As List(Of DTOListaEmpresas)
        Dim Lista As New List(Of DTOListaEmpresas)
        Dim RsET As DataSet
        RsET = DB.Select.From(Empresa.Schema).Where(Empresa.Columns.Pk_Empresa).IsEqualTo(IDEmpresa).ExecuteDataSet
        For Each Rw As DataRow In RsET.Tables(0).Rows
            If Rw("FK_CodigoPostal") Is DBNull.Value Then
                Lista.Add(New DTOListaEmpresas(DataRows.Try(Rw, "PK_Empresa"),
                                               DataRows.Try(Rw, "DesignacaoSocial", ""),
                                               DataRows.Try(Rw, "NIF", ""),
                                               DataRows.Try(Rw, "Morada", ""),
                                                0, "", "", "",
                                               DataRows.Try(Rw, "Telefone", ""),
                                               DataRows.Try(Rw, "Email", ""),
                                               DataRows.Try(Rw, "NaturezaJuridica", ""),
                                               DataRows.Try(Rw, "ActividadePrincipal", ""),
                                               DataRows.Try(Rw, "CAE"),
                                               DataRows.Try(Rw, "Observacoes", ""),
                                               DataRows.Try(Rw, "RepresentanteEmpresa", ""),
                                               DataRows.Try(Rw, "CargoRepresentante", "")))
            Else
                Dim rwCP As New T_Codigos_Postai(DataRows.Try(Rw, "FK_CodigoPostal"))
                Lista.Add(New DTOListaEmpresas(DataRows.Try(Rw, "PK_Empresa"),
                                              DataRows.Try(Rw, "DesignacaoSocial", ""),
                                              DataRows.Try(Rw, "NIF", ""),
                                              DataRows.Try(Rw, "Morada", ""),
                                              DataRows.Try(Rw, "FK_CodigoPostal"),
                                              rwCP.Codigo, rwCP.CP3, rwCP.Localidade,
                                              DataRows.Try(Rw, "Telefone", ""),
                                              DataRows.Try(Rw, "Email", ""),
                                              DataRows.Try(Rw, "NaturezaJuridica", ""),
                                              DataRows.Try(Rw, "ActividadePrincipal", ""),
                                              DataRows.Try(Rw, "CAE"),
                                              DataRows.Try(Rw, "Observacoes", ""),
                                              DataRows.Try(Rw, "RepresentanteEmpresa", ""),
                                              DataRows.Try(Rw, "CargoRepresentante", "")))
            End If
        Next
        Return Lista
    End Function

    Public Function CheckJaExisteEmpresa(ByVal Nome As String, NIF As String) As Boolean
        Dim uS As New UtilService

        Dim Sql As String
        Sql = DB.Select(Empresa.Pk_EmpresaColumn.QualifiedName).From(Empresa.Schema).BuildSqlStatement
        Sql &= "WHERE (" & Empresa.DesignacaoSocialColumn.QualifiedName & " = @Nome) AND (" & Empresa.NifColumn.QualifiedName & " = @NIF) "
        ' Grouping by the key means each matching company yields one row, so reading the first row
        ' is enough to decide the answer.
        Sql &= "GROUP BY " & Empresa.Pk_EmpresaColumn.QualifiedName

        Dim Rs As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, Sql, GalmelioMais.Core.SQL.Parameter("Nome", Nome), GalmelioMais.Core.SQL.Parameter("NIF", NIF))
        If Rs.Rows.Count > 0 Then
            ' True as long as the first matching row has a non-zero key. An empty result falls
            ' through to False.
            Return Rs.Rows(0).Try("Pk_Empresa") <> 0
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Lists a company's monitors sorted by Nome, mapping each column by position into the DTO
    ''' constructor.
    ''' </summary>
    Public Function DaListaMonitores(ByVal IDEmpresa As Integer) As List(Of DTOMonitorEmpresa)
        Dim Lista As New List(Of DTOMonitorEmpresa)
        Dim Rsmon As DataSet
        Rsmon = DB.Select.From(MonitorEmpresa.Schema).Where(MonitorEmpresa.Columns.Fk_Empresa).IsEqualTo(IDEmpresa).OrderAsc(MonitorEmpresa.Columns.Nome).ExecuteDataSet
        For Each Rw As DataRow In Rsmon.Tables(0).Rows
            Lista.Add(New DTOMonitorEmpresa(Rw.Item("PK_MonitorEmpresa"), Rw.Item("FK_Empresa"), Rw.Item("Nome"), Rw.Item("NomeReduzido"), Rw.Item("Cargo"), Rw.Item("Telefone"), Rw.Item("Email")))
        Next
        Return Lista
    End Function

    ''' <summary>
    ''' Saves each monitor in the list. A DTO whose PK_MonitorEmpresa matches no stored row is
    ''' inserted; otherwise the existing row is loaded and every field is overwritten, including the
    ''' owning company.
    ''' </summary>
    Public Sub GravaMonitoresEmpresa(ByVal Lista As List(Of DTOMonitorEmpresa), ByVal UtilizadorLOG As String)
        For Each mon As DTOMonitorEmpresa In Lista
            Dim Monit As New MonitorEmpresa(mon.PK_MonitorEmpresa)
            Monit.Fk_Empresa = mon.FK_Empresa
            Monit.Nome = mon.Nome
            Monit.NomeReduzido = mon.NomeReduzido
            Monit.Cargo = mon.Cargo
            Monit.Telefone = mon.Telefone
            Monit.EMail = mon.Email
            Monit.Save(UtilizadorLOG)
        Next
    End Sub

    ''' <summary>
    ''' Logs the deletion with the monitor key before removing it. It does not check whether
    ''' placements still point at this monitor; CheckPodeApagarMonitor is the call that answers
    ''' that.
    ''' </summary>
    Public Sub ApagaMonitor(ByVal IDMonitor As Integer, ByVal Utilizador As String, ByVal EnderecoIP As String)
        Dim LServ As New LogService
        LServ.SaveLog("APAGOU MONITOR EMPRESA", EnderecoIP, "Apagou Monitor PK:" & IDMonitor & "", "", Nothing, Utilizador, IDMonitor)
        ActiveRecord(Of MonitorEmpresa).Delete(IDMonitor)
    End Sub

    ''' <summary>
    ''' Builds one entry per protocol that has clauses linked to companies. It groups by protocol
    ''' name and company name and takes the highest protocol key in each group.
    ''' </summary>
    Public Function DaListaProtocolosFCTJaExistentes() As List(Of DTOContratos)
        Dim Lista As New List(Of DTOContratos)
        Dim Rs As DataSet
        ' The join runs through ProtocoloEmpresa, so a protocol with no clause rows never appears.
        ' A protocol whose clauses name several companies produces one group per company name.
        Rs = DB.Select(
                New Aggregate(Protocolo.Pk_ProtocoloColumn, "IDProtocolo", AggregateFunction.Max),
                New Aggregate(Protocolo.ProtocoloXColumn, "Protocolo", AggregateFunction.GroupBy),
                New Aggregate(Empresa.DesignacaoSocialColumn, "NomeEmpresa", AggregateFunction.GroupBy)).From(ProtocoloEmpresa.Schema).
            InnerJoin(Protocolo.Pk_ProtocoloColumn, ProtocoloEmpresa.Fk_ProtocoloColumn).
            InnerJoin(Empresa.Pk_EmpresaColumn, ProtocoloEmpresa.Fk_EmpresaColumn).
            OrderAsc(Empresa.Columns.DesignacaoSocial).ExecuteDataSet
        ' Tracks keys already added. When the same maximum key comes out of several groups, only
        ' the first is kept, which is the one with the alphabetically first company name, given
        ' the ORDER BY.
        Dim LList As New List(Of Integer)
        For Each Rw As DataRow In Rs.Tables(0).Rows
            If Not LList.Contains(Rw("IDProtocolo")) Then
                ' Reuses DTOContratos for a different shape: the clause slot is empty, the title
                ' slot holds the protocol name, and the text slot holds the company name.
                Lista.Add(New DTOContratos(Rw("IDProtocolo"), "", Rw("Protocolo"), Rw("NomeEmpresa")))
                LList.Add(Rw("IDProtocolo"))
            End If
        Next
        Return Lista
    End Function

    ''' <summary>
    ''' Returns every clause row of the company across all its protocols and school years, in key
    ''' order. Key order is the order in which the rows were inserted.
    ''' </summary>
    Public Function DaListaProtocolosEmpresa(ByVal IDEmpresa As Integer) As List(Of DTOContratos)
        Dim Lista As New List(Of DTOContratos)
        Dim RsP As DataSet
        RsP = DB.Select.From(ProtocoloEmpresa.Schema).Where(ProtocoloEmpresa.Columns.Fk_Empresa).IsEqualTo(IDEmpresa).
                OrderAsc(ProtocoloEmpresa.Columns.Pk_ProtocoloEmpresa).ExecuteDataSet
        For Each RwList As DataRow In RsP.Tables(0).Rows
            Lista.Add(New DTOContratos(RwList.Try("PK_ProtocoloEmpresa"),
                                       RwList.Try("Clausula", ""),
                                       RwList.Try("TituloClausula", ""),
                                       RwList.Try("Contrato", "")))
        Next
        Return Lista
    End Function

    ''' <summary>
    ''' Same mapping as DaListaProtocolosEmpresa, restricted to one protocol. CopiaProtocoloEmpresa
    ''' uses it to read the clauses it duplicates.
    ''' </summary>
    Public Function DaListaProtocolosEmpresaPeloIDProtocolo(ByVal IDEmpresa As Integer, ByVal IDProtocolo As Integer) As List(Of DTOContratos)
        Dim Lista As New List(Of DTOContratos)
        Dim RsP As DataSet
        RsP = DB.Select.From(ProtocoloEmpresa.Schema).
            Where(ProtocoloEmpresa.Columns.Fk_Empresa).IsEqualTo(IDEmpresa).
            And(ProtocoloEmpresa.Columns.Fk_Protocolo).IsEqualTo(IDProtocolo).
                OrderAsc(ProtocoloEmpresa.Columns.Pk_ProtocoloEmpresa).ExecuteDataSet
        For Each RwList As DataRow In RsP.Tables(0).Rows
            Lista.Add(New DTOContratos(RwList.Try("PK_ProtocoloEmpresa"),
                                       RwList.Try("Clausula", ""),
                                       RwList.Try("TituloClausula", ""),
                                       RwList.Try("Contrato", "")))
        Next
        Return Lista
    End Function

    ''' <summary>
    ''' Creates or updates a student's FCT enrolment and its placement row in one call, and returns
    ''' the enrolment key. The enrolment must be saved first, because the placement row takes its
    ''' Fk_MatriculaAlunoFCT from the key that this save produces.
    ''' </summary>
    Public Function GravaMatriculaAlunoFCT(ByVal IDMatriculaAlunoFCT As Integer, ByVal IDMatriculaAlunoFCTEstagio As Integer, ByVal IDTurma As Integer, ByVal IDAluno As Integer,
                                            ByVal IDEmpresa As Integer, ByVal IDMonitor As Integer, ByVal IDOrientador As Integer,
                                            ByVal UtilizadorLOG As String) As Integer
        Dim FServ As New FCTService
        ' An ID of 0 means "look it up": FCTService is asked for the student's existing enrolment
        ' in the class, so repeated calls for the same student and class can reuse one record.
        If IDMatriculaAlunoFCT = 0 Then
            IDMatriculaAlunoFCT = FServ.DaIDMatriculaFCT(IDAluno, IDTurma)
        End If
        Dim MatFCT As New MatriculaAlunoFCT(IDMatriculaAlunoFCT)
        MatFCT.Fk_Turma = IDTurma
        MatFCT.Fk_Aluno = IDAluno
        MatFCT.Save(UtilizadorLOG)

        ' The placement key is resolved the same way, from enrolment, company, monitor and
        ' supervisor. This happens after the enrolment ID is settled above.
        If IDMatriculaAlunoFCTEstagio = 0 Then
            IDMatriculaAlunoFCTEstagio = FServ.GetIDMatriculaFCTEstagio(IDMatriculaAlunoFCT, IDEmpresa, IDMonitor, IDOrientador)
        End If
        Dim MatFCTe As New MatriculaAlunoFCTEstagio(IDMatriculaAlunoFCTEstagio)
        ' Uses MatFCT's key after Save instead of the incoming argument, so a newly inserted
        ' enrolment is linked correctly.
        MatFCTe.Fk_MatriculaAlunoFCT = MatFCT.Pk_MatriculaAlunoFCT
        MatFCTe.Fk_Empresa = IDEmpresa
        MatFCTe.Fk_Monitor = IDMonitor
        MatFCTe.Fk_ProfessorOrientador = IDOrientador
        MatFCTe.Save(UtilizadorLOG)
        Return MatFCT.Pk_MatriculaAlunoFCT
    End Function

    ''' <summary>
    ''' Creates or updates a PAP enrolment and returns its key. An empty DataNota clears the grade
    ''' date instead of trying to convert an empty string.
    ''' </summary>
    Public Function GravaMatriculaAlunoPAP(ByVal IDMatriculaAlunoPAP As Integer, ByVal IDTurma As Integer, ByVal IDAluno As Integer, ByVal Projecto As String, ByVal IDOrientador As Integer, ByVal DataNota As String, ByVal UtilizadorLOG As String) As Integer
        Dim MatPAP As New MatriculaAlunoPAP(IDMatriculaAlunoPAP)
        MatPAP.Fk_Turma = IDTurma
        MatPAP.Fk_Aluno = IDAluno
        MatPAP.Projecto = Projecto
        MatPAP.Fk_ProfessorOrientador = IDOrientador
        If DataNota <> "" Then
            MatPAP.DataNota = UtilService.CDateMinha(DataNota)
        Else
            ' Setting HasValue to False stores a null date. On an existing record this erases any
            ' date saved earlier.
            MatPAP.DataNotaHasValue = False
        End If
        MatPAP.Save(UtilizadorLOG)
        Return MatPAP.Pk_MatriculaAlunoPAP
    End Function

    ''' <summary>
    ''' Lists the contract clauses attached to one placement, taken from the placement key in the
    ''' DTO and ordered by insertion.
    ''' </summary>
    Public Function DaListaProtocolosAlunoEmpresa(ByVal dtoEstagio As DTOAlunosFCTEstagio) As List(Of DTOContratos)
        Dim Lista As New List(Of DTOContratos)
        Dim Rs As DataSet
        Rs = DB.Select.From(ContratoAlunoEmpresa.Schema).Where(ContratoAlunoEmpresa.Columns.Fk_MatriculaAlunoFCTEstagio).IsEqualTo(dtoEstagio._PKMatriculaAlunoFCTEstagio).
                OrderAsc(ContratoAlunoEmpresa.Columns.Pk_ContratoAlunoEmpresa).ExecuteDataSet
        For Each RwList As DataRow In Rs.Tables(0).Rows
            Lista.Add(New DTOContratos(RwList.Try("PK_ContratoAlunoEmpresa"), RwList.Try("Clausula", ""), RwList.Try("TituloClausula", ""), RwList.Try("Contrato", "")))
        Next
        Return Lista
    End Function

    ''' <summary>
    ''' Copies one contract clause to every other FCT enrolment in the same class. The class is
    ''' found by the inner query on IDMatriculaAlunoFCT, and that enrolment is excluded. For each of
    ''' those enrolments' placements, a clause row is inserted only if none already has the same
    ''' clause and title. Running it twice therefore adds no duplicates.
    ''' </summary>
    Public Sub CopiaContratosAlunosEmpresa(ByVal IDMatriculaAlunoFCT As Integer, Clausula As String, Titulo As String, Contrato As String, ByVal UtilizadorLOG As String)
        Dim FServ As New FCTService
        Dim ds As DataSet

        ds = DB.Select(MatriculaAlunoFCT.Columns.Pk_MatriculaAlunoFCT).From(MatriculaAlunoFCT.Schema).
            Where(MatriculaAlunoFCT.Columns.Pk_MatriculaAlunoFCT).IsNotEqualTo(IDMatriculaAlunoFCT).
            And(MatriculaAlunoFCT.Columns.Fk_Turma).In(DB.Select(MatriculaAlunoFCT.Columns.Fk_Turma).From(MatriculaAlunoFCT.Schema).
            Where(MatriculaAlunoFCT.Columns.Pk_MatriculaAlunoFCT).IsEqualTo(IDMatriculaAlunoFCT)).ExecuteDataSet

        ' Collects the distinct enrolment keys so that the placements of all of them can be
        ' fetched in one FCTService call, instead of one call per enrolment.
        Dim Lista As List(Of Integer) = DataTables.Distinct(ds.Tables(0), "Pk_MatriculaAlunoFCT").ToList
        Dim ListaEstagios As List(Of DTOAlunosFCTEstagio)
        ListaEstagios = FServ.GetEstagiosAlunosFCT(Lista)

        For Each Rw As DataRow In ds.Tables(0).Rows
            Dim IDMatriculaAlunoFCTLinha As Integer = Rw.Try("Pk_MatriculaAlunoFCT")
            ' Matches placements back to the current enrolment row by its foreign key. An
            ' enrolment with no placement adds nothing.
            For Each clE As DTOAlunosFCTEstagio In ListaEstagios.Where(Function(x) x._FKMatriculaAlunoFCT = IDMatriculaAlunoFCTLinha)
                ' The duplicate test uses SQL LIKE. Text without % or _ behaves like equality, but
                ' those characters in a clause or title act as wildcards and can match other rows.
                Dim RsC As DataSet = DB.Select(ContratoAlunoEmpresa.Columns.Pk_ContratoAlunoEmpresa).From(ContratoAlunoEmpresa.Schema).
                    Where(ContratoAlunoEmpresa.Columns.Fk_MatriculaAlunoFCTEstagio).
                    IsEqualTo(clE._PKMatriculaAlunoFCTEstagio).
                    And(ContratoAlunoEmpresa.Columns.Clausula).
                    Like(Clausula).
                    And(ContratoAlunoEmpresa.Columns.TituloClausula).
                    Like(Titulo).ExecuteDataSet

                If RsC.Tables(0).Rows.Count = 0 Then
                    ' Key 0 gives a new record, so each missing placement gets its own inserted
                    ' clause row with the same clause, title and text.
                    Dim cae As New ContratoAlunoEmpresa(0)
                    cae.Fk_MatriculaAlunoFCTEstagio = clE._PKMatriculaAlunoFCTEstagio
                    cae.Clausula = Clausula
                    cae.TituloClausula = Titulo
                    cae.Contrato = Contrato
                    cae.Save(UtilizadorLOG)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Writes a log entry with the clause's key, clause, title and text before deleting it. The
    ''' deleted content stays readable in the log.
    ''' </summary>
    Public Sub DeleteContratoAlunoEmpresa(ByVal dto As DTOContratos, ByVal EnderecoIP As String, ByVal UtilizadorLOG As String)
        Dim Texto As String = "Apagou registo PK:" & dto.PK_Tabela & ", Clausula:" & dto.Clausula _
             & ", Titulo:" & dto.TituloClausula & ", Descricao:" & dto.Contrato & ""
        Dim Lserv As New LogService
        Lserv.SaveLog("APAGOU CONTRATO ALUNO COM EMPRESA", EnderecoIP, Texto, "", Nothing, UtilizadorLOG, dto.PK_Tabela)
        ActiveRecord(Of ContratoAlunoEmpresa).Delete(dto.PK_Tabela)
    End Sub

    ''' <summary>
    ''' Returns supervisor summaries, newest first, from one of four queries. SumariosPorAluno
    ''' selects a single enrolment. Otherwise TipoSumario "PAP" selects by supervisor and school
    ''' year. Any other type selects by supervisor and class when no enrolment is given, and by
    ''' enrolment otherwise. Every query must return the six columns that the loop below reads.
    ''' </summary>
    Public Function DaListaSumariosOrientadorAluno(ByVal IDMatriculaAlunoFCT As Integer, ByVal IDTurma As Integer, ByVal IDProfessorPAP As Integer, ByVal TipoSumario As String, ByVal SumariosPorAluno As Boolean) As List(Of DTOSumarioOrientadorAluno)
        Dim Lista As New List(Of DTOSumarioOrientadorAluno)
        Dim Rs As New DataSet
        Dim oTurma As Turma
        If SumariosPorAluno Then
            ' Without an enrolment there is nothing to filter on, so the per-student mode returns
            ' an empty list instead of querying.
            If IDMatriculaAlunoFCT = 0 Then Return Lista
            Rs = DB.Select.From(SumarioOrientadorAluno.Schema).Where(SumarioOrientadorAluno.Columns.Fk_MatriculaAlunoFCT).IsEqualTo(IDMatriculaAlunoFCT).
                And(SumarioOrientadorAluno.Columns.TipoSumario).Like(TipoSumario).
                OrderDesc(SumarioOrientadorAluno.Columns.DataSumario).ExecuteDataSet()
        Else
            If TipoSumario = "PAP" Then
                ' The class is loaded only to read its AnoLectivo. This widens the PAP query from
                ' one class to every class of the same school year.
                oTurma = New Turma(IDTurma)
                ' For PAP the summary's Fk_MatriculaAlunoFCT column holds a PAP enrolment key,
                ' matching what GravaSumarioPAP writes, so the join goes to MatriculaAlunoPAP
                ' instead of MatriculaAlunoFCT.
                Rs = DB.Select(SumarioOrientadorAluno.Columns.Pk_SumarioOrientadorAluno, SumarioOrientadorAluno.Columns.DataSumario,
                               SumarioOrientadorAluno.Columns.Sumario,
                               SumarioOrientadorAluno.Columns.HoraInicioSumario,
                               SumarioOrientadorAluno.Columns.HoraFimSumario,
                               SumarioOrientadorAluno.Columns.Fk_TipoSumario).
                         From(SumarioOrientadorAluno.Schema).
                         InnerJoin(MatriculaAlunoPAP.Pk_MatriculaAlunoPAPColumn, SumarioOrientadorAluno.Fk_MatriculaAlunoFCTColumn).
                         InnerJoin(Turma.Pk_TurmaColumn, MatriculaAlunoPAP.Fk_TurmaColumn).
                         Where(MatriculaAlunoPAP.Columns.Fk_ProfessorOrientador).IsEqualTo(IDProfessorPAP).
                         And(Turma.Columns.AnoLectivo).IsEqualTo(oTurma.AnoLectivo).
                         And(SumarioOrientadorAluno.Columns.TipoSumario).Like(TipoSumario).
                         OrderDesc(SumarioOrientadorAluno.Columns.DataSumario).ExecuteDataSet()
            Else
                If IDMatriculaAlunoFCT = 0 Then
                    ' Joining placements can repeat a summary when an enrolment has several
                    ' placements under the same supervisor, hence DISTINCT. Sumario is cast to
                    ' VARCHAR(8000) so DISTINCT can compare it, which truncates any longer summary
                    ' text in the result.
                    Rs = DB.Select("DISTINCT " & SumarioOrientadorAluno.Columns.Pk_SumarioOrientadorAluno,
                                   SumarioOrientadorAluno.Columns.DataSumario,
                               SumarioOrientadorAluno.Columns.HoraInicioSumario,
                               SumarioOrientadorAluno.Columns.HoraFimSumario,
                               " CAST(" & SumarioOrientadorAluno.Columns.Sumario & " AS VARCHAR(8000)) AS Sumario ",
                               SumarioOrientadorAluno.Columns.TipoSumario,
                               SumarioOrientadorAluno.Columns.Fk_TipoSumario).
                             From(SumarioOrientadorAluno.Schema).
                             InnerJoin(MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn, SumarioOrientadorAluno.Fk_MatriculaAlunoFCTColumn).
                             InnerJoin(MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn, MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn).
                             Where(MatriculaAlunoFCTEstagio.Columns.Fk_ProfessorOrientador).IsEqualTo(IDProfessorPAP).
                         And(MatriculaAlunoFCT.Columns.Fk_Turma).IsEqualTo(IDTurma).And(SumarioOrientadorAluno.Columns.TipoSumario).Like(TipoSumario).
                         OrderDesc(SumarioOrientadorAluno.Columns.DataSumario).ExecuteDataSet()
                Else
                    Rs = DB.Select.From(SumarioOrientadorAluno.Schema).Where(SumarioOrientadorAluno.Columns.Fk_MatriculaAlunoFCT).IsEqualTo(IDMatriculaAlunoFCT).
                And(SumarioOrientadorAluno.Columns.TipoSumario).Like(TipoSumario).
                OrderDesc(SumarioOrientadorAluno.Columns.DataSumario).ExecuteDataSet()
                End If
            End If
        End If
        For Each R As DataRow In Rs.Tables(0).Rows
            ' Null start and end times become "00:00", the same placeholder that GravaSumarioPAP
            ' stores for new PAP summaries.
            Dim HIni As String = "00:00"
            Dim HFim As String = "00:00"
            If Not R("HoraInicioSumario") Is DBNull.Value Then HIni = R("HoraInicioSumario")
            If Not R("HoraFimSumario") Is DBNull.Value Then HFim = R("HoraFimSumario")
            Lista.Add(New DTOSumarioOrientadorAluno(R.Try("PK_SumarioOrientadorAluno"),
                                                    UtilService.CDateMinha(R.Item("DataSumario")),
                                                    HIni, HFim, R.Try("Sumario", ""),
                                                    R.Try("Fk_TipoSumario")))
        Next
        Return Lista
    End Function

    ''' <summary>
    ''' Saves each summary DTO under one enrolment and summary type. The enrolment and type come
    ''' from the arguments and override any per-row value. DTOs whose key matches no row are
    ''' inserted.
    ''' </summary>
    Public Sub GravaSumarioOrientadorAluno(ByVal IDMatriculaAlunoFCT As Integer, ByVal Lista As List(Of DTOSumarioOrientadorAluno),
                                           ByVal TipoSumario As String,
                                           ByVal UtilizadorLOG As String)
        For Each R As DTOSumarioOrientadorAluno In Lista
            Dim Su As New SumarioOrientadorAluno(R.PK_SumarioOrientadorAluno)
            Su.Fk_MatriculaAlunoFCT = IDMatriculaAlunoFCT
            Su.DataSumario = R.DataSumario
            Su.Sumario = R.Sumario
            Su.HoraInicioSumario = R.Hora_Inicio
            Su.HoraFimSumario = R.Hora_Fim
            Su.TipoSumario = TipoSumario
            Su.Fk_TipoSumario = R._FKTipoSumario
            Su.Save(UtilizadorLOG)
        Next
    End Sub

    ''' <summary>
    ''' Saves a PAP summary, keeping only the date part of DataSumario. Fk_MatriculaAlunoFCT
    ''' receives the PAP enrolment key, which is the column that the PAP branch of
    ''' DaListaSumariosOrientadorAluno joins on.
    ''' </summary>
    Public Sub GravaSumarioPAP(ByVal IDSumario As Integer, ByVal IDMatriculaAlunoPAP As Integer, ByVal DataSumario As Date, ByVal TextoSumario As String, ByVal UtilizadorLOG As String)
        Dim Su As New SumarioOrientadorAluno(IDSumario)
        Su.Fk_MatriculaAlunoFCT = IDMatriculaAlunoPAP
        Su.DataSumario = DataSumario.Date
        Su.Sumario = TextoSumario
        Su.TipoSumario = "PAP"
        ' Only new records get the "00:00" times. Editing an existing summary leaves its stored
        ' times unchanged.
        If Su.IsNew Then
            Su.HoraInicioSumario = "00:00"
            Su.HoraFimSumario = "00:00"
        End If
        Su.Save(UtilizadorLOG)
    End Sub

    ''' <summary>
    ''' Lists the students who had a placement at the company, one row per enrolment and class,
    ''' ordered by school year. Each row triggers a student load for the name.
    ''' </summary>
    Public Function DaRelacaoAlunosEmpresa(ByVal IDEmpresa As Integer) As List(Of DTORelacaoAlunosEmpresa)
        Dim Lista As New List(Of DTORelacaoAlunosEmpresa)
        Dim rsE As DataSet
        ' DISTINCT removes the repeats that appear when one enrolment has several placements at
        ' the same company.
        rsE = DB.Select("DISTINCT " & MatriculaAlunoFCT.Columns.Fk_Aluno, Turma.Columns.AnoLectivo,
                        MatriculaAlunoFCT.Columns.Pk_MatriculaAlunoFCT, Turma.Columns.Fk_Ano,
                        Turma.Columns.Pk_Turma, Turma.Columns.Designacao).
                    From(MatriculaAlunoFCT.Schema).
                    InnerJoin(Turma.Pk_TurmaColumn, MatriculaAlunoFCT.Fk_TurmaColumn).
                    InnerJoin(MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn, MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn).
                    Where(MatriculaAlunoFCTEstagio.Columns.Fk_Empresa).IsEqualTo(IDEmpresa).
                    OrderAsc(Turma.Columns.AnoLectivo).
                    ExecuteDataSet
        For Each rw As DataRow In rsE.Tables(0).Rows
            Dim Aluno As New Entidade
            Aluno.LoadAluno(DataRows.Try(rw, "FK_Aluno"))
            Dim Ano As String = ""
            ' FK_Ano values 14, 15 and 16 are rendered with the class designation. Any other value
            ' leaves Ano empty.
            Select Case DataRows.Try(rw, "FK_Ano")
                Case 14
                    Ano = "10(1) - " & DataRows.Try(rw, "Designacao", "")
                Case 15
                    Ano = "11(2) - " & DataRows.Try(rw, "Designacao", "")
                Case 16
                    Ano = "12(3) - " & DataRows.Try(rw, "Designacao", "")
            End Select
            ' Formats the school year as the start year plus the last two digits of the next year.
            ' For example, 2019 gives "2019/" plus Mid("2020", 3, 2), which is "2019/20".
            Dim AnoLectivo As String = CStr(rw("AnoLectivo")) & "/" & Mid(CStr(CInt(rw("AnoLectivo")) + 1), 3, 2)
            Lista.Add(New DTORelacaoAlunosEmpresa(AnoLectivo, Aluno.Nome, DataRows.Try(rw, "FK_Aluno"), DataRows.Try(rw, "Pk_MatriculaAlunoFCT"), Ano, DataRows.Try(rw, "PK_Turma")))
        Next
        Return Lista
    End Function

    ''' <summary>
    ''' True only when no placement row references the company. Callers use it as the guard before
    ''' deleting a company.
    ''' </summary>
    Public Function VerificaPodeApagarEmpresa(ByVal IDEmpresa As Integer) As Boolean
        Dim rs As DataSet
        rs = DB.Select(MatriculaAlunoFCT.Columns.Pk_MatriculaAlunoFCT).From(MatriculaAlunoFCT.Schema).
                InnerJoin(MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn, MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn).
                Where(MatriculaAlunoFCTEstagio.Columns.Fk_Empresa).IsEqualTo(IDEmpresa).
                ExecuteDataSet
        If rs.Tables(0).Rows.Count = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' True only when no placement row names this monitor. ApagaMonitor does not perform this check
    ''' itself.
    ''' </summary>
    Public Function CheckPodeApagarMonitor(ByVal IDMonitor As Integer) As Boolean
        Dim rs As DataSet
        rs = DB.Select(MatriculaAlunoFCT.Columns.Pk_MatriculaAlunoFCT).From(MatriculaAlunoFCT.Schema).
                InnerJoin(MatriculaAlunoFCTEstagio.Fk_MatriculaAlunoFCTColumn, MatriculaAlunoFCT.Pk_MatriculaAlunoFCTColumn).
                Where(MatriculaAlunoFCTEstagio.Columns.Fk_Monitor).IsEqualTo(IDMonitor).
                ExecuteDataSet
        If rs.Tables(0).Rows.Count = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Lists the jury members of one PAP enrolment by name. A null grade is reported as 0, so
    ''' callers cannot tell an ungraded member from a zero.
    ''' </summary>
    Public Function DaListaJurisPAP(ByVal IDMatriculaAlunoPAP As Integer) As List(Of DTOJuriPAP)
        Dim ListaJ As New List(Of DTOJuriPAP)
        Dim RsJ As DataSet
        RsJ = DB.Select.From(MatriculaAlunoPAPJuri.Schema).
                Where(MatriculaAlunoPAPJuri.Columns.Fk_MatriculaAlunoPAP).IsEqualTo(IDMatriculaAlunoPAP).
                OrderAsc(MatriculaAlunoPAPJuri.Columns.NomeJuri).
                ExecuteDataSet
        For Each rw As DataRow In RsJ.Tables(0).Rows
            Dim Nota As Double = 0
            If Not rw.Item("Nota") Is DBNull.Value Then Nota = rw.Item("Nota")
            ListaJ.Add(New DTOJuriPAP(rw.Item("PK_MatriculaAlunoPAPJuri"), rw.Item("FK_MatriculaAlunoPAP"), rw.Item("NomeJuri"), Nota))
        Next
        Return ListaJ
    End Function

    ''' <summary>
    ''' Loads the minutes by their PAP enrolment foreign key instead of their own key. If no minutes
    ''' exist, the returned text comes from an unsaved new record.
    ''' </summary>
    Public Function DaActaJuriPAP(ByVal IDMatriculaPAP As Integer) As String
        Dim acta As New MatriculaAlunoPAPJuriActum(MatriculaAlunoPAPJuriActum.Columns.Fk_MatriculaAlunoPAP, IDMatriculaPAP)
        Return acta.Acta
    End Function

    ''' <summary>
    ''' Saves jury members. When Web is True the grade from the DTO is written. Otherwise the grade
    ''' of an existing member is left as stored and a new member starts at 0, so name-only edits do
    ''' not wipe grades.
    ''' </summary>
    Public Sub GravaJuriPAP(ByVal Lista As List(Of DTOJuriPAP), ByVal Web As Boolean, ByVal UtilizadorLOG As String)
        For Each R As DTOJuriPAP In Lista
            Dim J As New MatriculaAlunoPAPJuri(R.PK_MatriculaAlunoPAPJuri)
            J.Fk_MatriculaAlunoPAP = R.FK_MatriculaAlunoPAP
            J.NomeJuri = R.NomeJuri
            If Web Then
                J.Nota = R.Nota_Juri
            Else
                If J.IsNew Then
                    J.Nota = 0
                End If
            End If
            J.Save(UtilizadorLOG)
        Next
    End Sub

    ''' <summary>
    ''' Looks the minutes up by enrolment as DaActaJuriPAP does. It updates the row found or, when
    ''' none exists, inserts one. This keeps the minutes to one row per enrolment as long as writes
    ''' go through here.
    ''' </summary>
    Public Sub GravaActaJuriPAP(ByVal IDMatriculaPAP As Integer, ByVal TextoActa As String, ByVal UtilizadorLOG As String)
        Dim acta As New MatriculaAlunoPAPJuriActum(MatriculaAlunoPAPJuriActum.Columns.Fk_MatriculaAlunoPAP, IDMatriculaPAP)
        ' Setting the foreign key is required for the insert case, where the looked-up record is
        ' new and still empty.
        acta.Fk_MatriculaAlunoPAP = IDMatriculaPAP
        acta.Acta = TextoActa
        acta.Save(UtilizadorLOG)
    End Sub

    ''' <summary>
    ''' Logs the jury member's key, then deletes that single row.
    ''' </summary>
    Public Sub ApagaJuriPAP(ByVal IDJuriPAP As Integer, ByVal Utilizador As String, ByVal EnderecoIP As String)
        Dim LServ As New LogService
        LServ.SaveLog("APAGOU JURI PAP", EnderecoIP, "Apagou Juri PAP PK:" & IDJuriPAP & "", "", Nothing, Utilizador, IDJuriPAP)
        ActiveRecord(Of MatriculaAlunoPAPJuri).Delete(IDJuriPAP)
    End Sub

    ''' <summary>
    ''' Logs, then deletes the enrolment's jury rows before the enrolment itself, so no jury row is
    ''' left pointing at a removed enrolment.
    ''' </summary>
    Public Sub ApagaMatriculaPAP(ByVal IDPAP As Integer, ByVal EnderecoIP As String, ByVal Utilizador As String)
        Dim LServ As New LogService
        LServ.SaveLog("APAGOU MATRICULA PAP", EnderecoIP, "Apagou Matricula PK:" & IDPAP & "", "", Nothing, Utilizador, IDPAP)
        ActiveRecord(Of MatriculaAlunoPAPJuri).Delete(MatriculaAlunoPAPJuri.Columns.Fk_MatriculaAlunoPAP, IDPAP)
        ActiveRecord(Of MatriculaAlunoPAP).Delete(IDPAP)
    End Sub

    ''' <summary>
    ''' Inserts or updates a company for the given school and returns its key. On insert that key is
    ''' the one Save generated. Every field is overwritten from the DTO, so a partly filled DTO
    ''' clears the fields it leaves empty.
    ''' </summary>
    Public Function GravaEmpresa(ByVal IDEmpresa As Integer, IDEscola As Integer, Emp As DTOListaEmpresas, ByVal UtilizadorLOG As String) As Integer
        Dim Empr As New Empresa(IDEmpresa)
        Empr.Fk_Escola = IDEscola
        Empr.DesignacaoSocial = Emp.DesignacaoSocial
        Empr.Nif = Emp.NIF
        Empr.Morada = Emp.Morada
        Empr.Fk_CodigoPostal = Emp.FK_CodigoPostal
        Empr.Telefone = Emp.Telefone
        Empr.EMail = Emp.Email
        Empr.NaturezaJuridica = Emp.NaturezaJuridica
        Empr.ActividadePrincipal = Emp.ActividadePrincipal
        Empr.Cae = Emp.CAE
        Empr.RepresentanteEmpresa = Emp.RepresentanteEmpresa
        Empr.CargoRepresentante = Emp.CargoRepresentante
        Empr.Observacoes = Emp.Observacoes
        Empr.Save(UtilizadorLOG)
        Return Empr.Pk_Empresa
    End Function

    ''' <summary>
    ''' Returns the protocol of the company's first clause row, by lowest key, for that school year.
    ''' No row or a null protocol gives 0.
    ''' </summary>
    Public Function DaIDProtocolo(ByVal IDEmpresa As Integer, AnoLectivo As Integer) As Integer
        Dim RsProt As DataSet
        RsProt = DB.Select(ProtocoloEmpresa.Columns.Fk_Protocolo).From(ProtocoloEmpresa.Schema).
            Where(ProtocoloEmpresa.Columns.Fk_Empresa).IsEqualTo(IDEmpresa).
            And(ProtocoloEmpresa.Columns.AnoLectivo).IsEqualTo(AnoLectivo).
            OrderAsc(ProtocoloEmpresa.Columns.Pk_ProtocoloEmpresa).ExecuteDataSet

        If RsProt.Tables(0).Rows.Count = 0 Then
            Return 0
        ElseIf RsProt.Tables(0).Rows(0).Item(0) Is DBNull.Value Then
            Return 0
        Else
            Return RsProt.Tables(0).Rows(0).Item(0)
        End If
    End Function

    ''' <summary>
    ''' Maps each of the company's protocol keys to its name, ordered by name. Dictionary.Add throws
    ''' if a key repeats, but primary keys are distinct.
    ''' </summary>
    Public Function DaListaIDProtocolosDaEmpresa(ByVal IDEmpresa As Integer) As Dictionary(Of Integer, String)
        Dim Coll As New Dictionary(Of Integer, String)
        Dim RsP As DataSet
        RsP = DB.Select.From(Protocolo.Schema).Where(Protocolo.Columns.Fk_Empresa).IsEqualTo(IDEmpresa).
                OrderAsc(Protocolo.Columns.ProtocoloX).ExecuteDataSet

        For Each rw As DataRow In RsP.Tables(0).Rows
            Coll.Add(rw.Item("PK_Protocolo"), rw.Item("Protocolo"))
        Next
        Return Coll
    End Function

    ''' <summary>
    ''' True when another protocol of the same company already has this name. Excluding IDProtocolo
    ''' lets an edit keep its own name without being flagged.
    ''' </summary>
    Public Function VerificaNomeProtocoloJaExiste(ByVal IDEmpresa As Integer, Protocolo As String, IDProtocolo As Integer) As Boolean
        Dim RsProt As DataSet
        RsProt = DB.Select(BriteRix.DAL.Protocolo.Columns.Pk_Protocolo).From(BriteRix.DAL.Protocolo.Schema).
            Where(BriteRix.DAL.Protocolo.Columns.Fk_Empresa).IsEqualTo(IDEmpresa).
            And(BriteRix.DAL.Protocolo.Columns.Pk_Protocolo).IsNotEqualTo(IDProtocolo).
            And(BriteRix.DAL.Protocolo.Columns.ProtocoloX).IsEqualTo(Protocolo).ExecuteDataSet

        If RsProt.Tables(0).Rows.Count = 0 Then
            Return False
        ElseIf RsProt.Tables(0).Rows(0).Item(0) Is DBNull.Value Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Inserts or updates a protocol with its company and name. No duplicate check is made here;
    ''' VerificaNomeProtocoloJaExiste is the separate guard.
    ''' </summary>
    Public Sub GravaProtocolo(ByVal IDProtocolo As Integer, ByVal IDEmpresa As Integer, Protocolo As String, ByVal UtilizadorLOG As String)
        Dim p As New Protocolo(IDProtocolo)
        p.Fk_Empresa = IDEmpresa
        p.ProtocoloX = Protocolo
        p.Save(UtilizadorLOG)
    End Sub

    ''' <summary>
    ''' True when no clause row references the protocol, which is the guard callers use before
    ''' ApagaProtocolo.
    ''' </summary>
    Public Function VerificaPodeApagarProtocolo(ByVal IDProtocolo As Integer) As Boolean
        Dim RsProt As DataSet
        RsProt = DB.Select(ProtocoloEmpresa.Columns.Pk_ProtocoloEmpresa).From(ProtocoloEmpresa.Schema).
            Where(ProtocoloEmpresa.Columns.Fk_Protocolo).IsEqualTo(IDProtocolo).ExecuteDataSet

        If RsProt.Tables(0).Rows.Count = 0 Then
            Return True
        ElseIf RsProt.Tables(0).Rows(0).Item(0) Is DBNull.Value Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Logs the protocol key, then deletes only the protocol row.
    ''' </summary>
    Public Sub ApagaProtocolo(ByVal IDProtocolo As Integer, ByVal Utilizador As String, ByVal EnderecoIP As String)
        Dim LServ As New LogService
        LServ.SaveLog("APAGOU PROTOCOLO", EnderecoIP, "Apagou Protocolo PK:" & IDProtocolo & "", "", Nothing, Utilizador, IDProtocolo)
        ActiveRecord(Of Protocolo).Delete(IDProtocolo)
    End Sub

    ''' <summary>
    ''' Inserts or updates one clause row, tying it to company, protocol and school year. An
    ''' IDClausula with no stored row creates a new clause.
    ''' </summary>
    Public Sub GravaClausulaProtocolo(ByVal IDClausula As Integer, ByVal IDEmpresa As Integer, IDProtocolo As Integer, ByVal AnoLectivo As Integer,
                                      ByVal Titulo As String, ByVal Clausula As String, ByVal Descricao As String, ByVal UtilizadorLOG As String)
        Dim ce As New ProtocoloEmpresa(IDClausula)
        ce.Fk_Empresa = IDEmpresa
        ce.AnoLectivo = AnoLectivo
        ce.Clausula = Clausula
        ce.TituloClausula = Titulo
        ce.Contrato = Descricao
        ce.Fk_Protocolo = IDProtocolo
        ce.Save(UtilizadorLOG)
    End Sub

    ''' <summary>
    ''' Logs the clause key, then deletes that clause row.
    ''' </summary>
    Public Sub ApagaClausulaEmpresa(ByVal IDClausula As Integer, ByVal Utilizador As String, ByVal EnderecoIP As String)
        Dim LServ As New LogService
        LServ.SaveLog("APAGOU CLAUSULA EMPRESA", EnderecoIP, "Apagou Clausula Empresa PK:" & IDClausula & "", "", Nothing, Utilizador, IDClausula)
        ActiveRecord(Of ProtocoloEmpresa).Delete(IDClausula)
    End Sub

    ''' <summary>
    ''' Duplicates a protocol and its clauses for another company. The new protocol must be saved
    ''' first, because its generated Pk_Protocolo is the foreign key for every copied clause.
    ''' </summary>
    Public Sub CopiaProtocoloEmpresa(ByVal IDProtocoloACopiar As Integer, ByVal IDNovaEmpresa As Integer, ByVal AnoLectivo As Integer, ByVal UtilizadorLOG As String)
        Dim ProtA As New Protocolo(IDProtocoloACopiar)
        Dim Prot As New Protocolo(0)

        Prot.Fk_Empresa = IDNovaEmpresa
        Prot.ProtocoloX = ProtA.ProtocoloX
        Prot.Save(UtilizadorLOG)

        ' Reads the clauses using the source protocol's own company, so the copy finds them even
        ' though the target company differs.
        Dim ListaClausulas As List(Of DTOContratos) = DaListaProtocolosEmpresaPeloIDProtocolo(ProtA.Fk_Empresa, IDProtocoloACopiar)

        For Each clau As DTOContratos In ListaClausulas
            ' Each clause is inserted (ID 0) under the new company and protocol. The AnoLectivo
            ' argument replaces whatever year the source clause had.
            GravaClausulaProtocolo(0, IDNovaEmpresa, Prot.Pk_Protocolo, AnoLectivo, clau.TituloClausula, clau.Clausula, clau.Contrato, UtilizadorLOG)
        Next
    End Sub

    ''' <summary>
    ''' Assembles the enrolment, the student's process number and name, and all its placements into
    ''' one DTO, passing 0 for the third constructor value.
    ''' </summary>
    Public Function DaDadosMatriculaAlunoFCT(ByVal IDMatriculaFCT As Integer) As DTOAlunosFCT
        Dim FCTService As New FCTService
        Dim MatFCT As New MatriculaAlunoFCT(IDMatriculaFCT)
        Dim Aluno As New Entidade
        Aluno.LoadAluno(MatFCT.Fk_Aluno)
        Dim ListaE As List(Of DTOAlunosFCTEstagio) = FCTService.GetEstagiosAlunosFCT((New Integer() {IDMatriculaFCT}).ToList)
        Return New DTOAlunosFCT(IDMatriculaFCT, Aluno.Processo, 0, MatFCT.Fk_Aluno, Aluno.Nome, ListaE)
    End Function

    ''' <summary>
    ''' Inserts or updates one contract clause on a placement and returns its key.
    ''' </summary>
    Public Function GravaContratoAlunoEmpresa(ByVal IDClausula As Integer, ByVal dtoEstagio As DTOAlunosFCTEstagio, ByVal Titulo As String, ByVal Clausula As String, ByVal Contrato As String, ByVal UtilizadorLOG As String) As Integer
        Dim ce As New ContratoAlunoEmpresa(IDClausula)
        ce.Fk_MatriculaAlunoFCTEstagio = dtoEstagio._PKMatriculaAlunoFCTEstagio
        ce.TituloClausula = Titulo
        ce.Clausula = Clausula
        ce.Contrato = Contrato
        ce.Save(UtilizadorLOG)
        Return ce.Pk_ContratoAlunoEmpresa
    End Function

    ''' <summary>
    ''' Lists a placement's attendance rows, newest first. A missing date becomes 01/01/1900 and a
    ''' missing Faltou becomes False. The date is formatted with ToShortDateString, so the text
    ''' follows the current culture.
    ''' </summary>
    Public Function DaListaAssiduidadeAlunoFCT(ByVal IDMatriculaAlunoFCTEstagio As Integer) As List(Of DTOFCTAssiduidade)
        Dim Lista As New List(Of DTOFCTAssiduidade)
        Dim Rs As DataSet
        Rs = DB.Select.From(MatriculaAlunoAssiduidadeFCT.Schema).Where(MatriculaAlunoAssiduidadeFCT.Columns.Fk_MatriculaAlunoFCTEstagio).IsEqualTo(IDMatriculaAlunoFCTEstagio).
            OrderDesc(MatriculaAlunoAssiduidadeFCT.Columns.Data).ExecuteDataSet
        For Each RwTA As DataRow In Rs.Tables(0).Rows
            Dim Faltou As Boolean = RwTA.Try(Of Boolean)("Faltou", False)
            Lista.Add(New DTOFCTAssiduidade(RwTA.Try("PK_MatriculaAlunoAssiduidadeFCT", 0),
                                            RwTA.Try("Fk_MatriculaAlunoFCTEstagio", 0),
                                            RwTA.Try(Of Date)("Data", #01/01/1900#).ToShortDateString,
                                            RwTA.Try(Of Double)("Horas", 0),
                                            Faltou))
        Next
        Return Lista
    End Function

    ''' <summary>
    ''' Same mapping as the overload above, limited to a date range built by
    ''' UtilService.SQLIsBetween over the date parts of both bounds. This query runs on the
    ''' BdItem.pap connection instead of the SubSonic provider's.
    ''' </summary>
    Public Function DaListaAssiduidadeAlunoFCT(ByVal IDMatriculaAlunoFCTEstagio As Integer, DataInicio As Date, DataFim As Date) As List(Of DTOFCTAssiduidade)
        Dim Lista As New List(Of DTOFCTAssiduidade)
        Dim Sql As String = "SELECT * "
        Sql &= "FROM " & Tables.MatriculaAlunoAssiduidadeFCT & " "
        Sql &= "WHERE (" & MatriculaAlunoAssiduidadeFCT.Fk_MatriculaAlunoFCTEstagioColumn.QualifiedName & " = @IDMatriculaAlunoFCTEstagio) AND (" &
            UtilService.SQLIsBetween(MatriculaAlunoAssiduidadeFCT.DataColumn.QualifiedName, DataInicio.Date, DataFim.Date) & ") "
        Sql &= "ORDER BY " & MatriculaAlunoAssiduidadeFCT.DataColumn.QualifiedName & " DESC "

        Dim Rs As DataTable

        Rs = GalmelioMais.Core.SQL.Q(BdItem.pap, Sql, GalmelioMais.Core.SQL.Parameter("IDMatriculaAlunoFCTEstagio", IDMatriculaAlunoFCTEstagio))
        For Each RwTA As DataRow In Rs.Rows
            Dim Faltou As Boolean = RwTA.Try(Of Boolean)("Faltou", False)
            Lista.Add(New DTOFCTAssiduidade(RwTA.Try("PK_MatriculaAlunoAssiduidadeFCT", 0),
                                            RwTA.Try("Fk_MatriculaAlunoFCTEstagio", 0),
                                            RwTA.Try(Of Date)("Data", #01/01/1900#).ToShortDateString,
                                            RwTA.Try(Of Double)("Horas", 0),
                                            Faltou))
        Next
        Return Lista
    End Function

    ''' <summary>
    ''' True if any placement in the list has an attendance row with Faltou set to a non-zero value.
    ''' </summary>
    Public Function CheckTemFaltasAssiduidadeAlunoFCT(ByVal LIDIDMatriculaAlunoFCTEstagio As List(Of Integer)) As Boolean
        Dim Rs As DataSet
        Rs = DB.Select(MatriculaAlunoAssiduidadeFCT.Columns.Pk_MatriculaAlunoAssiduidadeFCT).From(MatriculaAlunoAssiduidadeFCT.Schema).
            Where(MatriculaAlunoAssiduidadeFCT.Columns.Fk_MatriculaAlunoFCTEstagio).In(LIDIDMatriculaAlunoFCTEstagio).
            And(MatriculaAlunoAssiduidadeFCT.Columns.Faltou).IsNotEqualTo(0).
            ExecuteDataSet
        Return Rs.Tables(0).Rows.Count > 0
    End Function

    ''' <summary>
    ''' True only when the placement exists, has a supervisor set, and that supervisor is
    ''' IDProfessor. A missing placement or an empty supervisor gives False.
    ''' </summary>
    Public Function CheckProfessorDoEstagioDoAluno(ByVal IDMatriculaAlunoFCTEstagio As Integer, ByVal IDProfessor As Integer) As Boolean
        Dim Estagio As New MatriculaAlunoFCTEstagio(IDMatriculaAlunoFCTEstagio)
        If Estagio.IsNew Then Return False
        If Not Estagio.Fk_ProfessorOrientadorHasValue Then Return False
        If Estagio.Fk_ProfessorOrientador = IDProfessor Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Inserts or updates one attendance row, storing only the date part, and returns its key.
    ''' </summary>
    Public Function GravaAssiduidadeAlunoFCT(ByVal IDMatriculaAssiduidade As Integer, ByVal IDMatriculaAlunoFCTEstagio As Integer,
                                             ByVal Data As Date, ByVal Horas As Double, ByVal Faltou As Boolean, ByVal LogUtilizadorIP As String) As Integer
        Dim mat As New MatriculaAlunoAssiduidadeFCT(IDMatriculaAssiduidade)
        mat.Fk_MatriculaAlunoFCTEstagio = IDMatriculaAlunoFCTEstagio
        mat.Data = Data.Date
        mat.Horas = Horas
        mat.Faltou = Faltou
        mat.Save(LogUtilizadorIP)
        Return mat.Pk_MatriculaAlunoAssiduidadeFCT
    End Function

    ''' <summary>
    ''' Fills attendance for each placement across every day from DataDe to DataAte, inclusive,
    ''' whose weekday is in LDiasSemana. Each day gets Horas and Faltou False. Days that already
    ''' have a row are skipped, so reruns add nothing. For example, one Monday-to-Sunday week with
    ''' Monday and Wednesday selected inserts at most two rows per placement. DataDe after DataAte
    ''' inserts none.
    ''' </summary>
    Public Sub GravaAssiduidadeAlunoFCT(ByVal ListaIDMatriculaAlunoFCTEstagio As List(Of Integer), ByVal DataDe As Date, ByVal DataAte As Date, ByVal Horas As Double, ByVal LDiasSemana As List(Of DayOfWeek), ByVal LogUtilizadorIP As String)
        For II As Integer = 0 To ListaIDMatriculaAlunoFCTEstagio.Count - 1
            Dim IDMatriculaAlunoFCTEstagio As Integer = ListaIDMatriculaAlunoFCTEstagio(II)
            Dim DataQ As Date = DataDe.Date
            While DataQ <= DataAte.Date
                If Not LDiasSemana.Contains(DataQ.DayOfWeek) Then
                    DataQ = DataQ.AddDays(1)
                Else
                    ' One query per day and placement. Long ranges over many placements multiply
                    ' database round trips.
                    If CheckJaExisteAssiduidadeNoDia(DataQ, IDMatriculaAlunoFCTEstagio) Then
                        DataQ = DataQ.AddDays(1)
                    Else
                        GravaAssiduidadeAlunoFCT(0, IDMatriculaAlunoFCTEstagio, DataQ, Horas, False, LogUtilizadorIP)
                        DataQ = DataQ.AddDays(1)
                    End If
                End If
            End While
        Next
    End Sub

    ''' <summary>
    ''' True when the placement already has an attendance row on that day. The day match is
    ''' delegated to UtilService.SQLDateEqual, and the placement key goes in as a parameter.
    ''' </summary>
    Private Function CheckJaExisteAssiduidadeNoDia(ByVal Dia As Date, IDMatriculaAlunoFCTEstagio As Integer) As Boolean
        Dim uS As New UtilService
        Dim Sql As String
        Sql = DB.Select(MatriculaAlunoAssiduidadeFCT.Pk_MatriculaAlunoAssiduidadeFCTColumn.QualifiedName).From(MatriculaAlunoAssiduidadeFCT.Schema).BuildSqlStatement
        Sql &= "WHERE (" & MatriculaAlunoAssiduidadeFCT.Fk_MatriculaAlunoFCTEstagioColumn.QualifiedName & " = @IDMatriculaAlunoFCTEstagio) AND " &
            UtilService.SQLDateEqual(MatriculaAlunoAssiduidadeFCT.Columns.Data, Dia.Date) & " "
        Sql &= "GROUP BY " & MatriculaAlunoAssiduidadeFCT.Pk_MatriculaAlunoAssiduidadeFCTColumn.QualifiedName
        Dim Rs As DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, Sql, GalmelioMais.Core.SQL.Parameter("IDMatriculaAlunoFCTEstagio", IDMatriculaAlunoFCTEstagio))
        If Rs.Rows.Count > 0 Then
            Return Rs.Rows(0).Try("Pk_MatriculaAlunoAssiduidadeFCT") <> 0
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Loads the row first so that the log text can include its placement key, then deletes it.
    ''' </summary>
    Public Sub ApagaAssiduidadeAlunoFCT(ByVal ID As Integer, ByVal EnderecoIP As String, ByVal Utilizador As String)
        Dim MatAll As New MatriculaAlunoAssiduidadeFCT(ID)
        Dim LServ As New LogService
        LServ.SaveLog("APAGOU ASSIDUIDADE FCT", EnderecoIP, "Apagou Assiduidade PK:" & ID & " FKMatriculaAlunoFCTEstagio: " & MatAll.Fk_MatriculaAlunoFCTEstagio & "", "", Nothing, Utilizador, ID)
        ActiveRecord(Of MatriculaAlunoAssiduidadeFCT).Delete(ID)
    End Sub

    ''' <summary>
    ''' Loads the summary so that the log can record its enrolment key, then deletes it. This
    ''' applies to any summary key, not only PAP summaries.
    ''' </summary>
    Public Sub ApagaSumarioPAP(ByVal IDSumario As Integer, ByVal EnderecoIP As String, ByVal Utilizador As String)
        Dim su As New SumarioOrientadorAluno(IDSumario)
        Dim LServ As New LogService
        LServ.SaveLog("APAGOU SUMÁRIO PAP", EnderecoIP, "Apagou Sumário PK:" & IDSumario & " FKMatriculaAlunoFCT:" & su.Fk_MatriculaAlunoFCT & "", "", Nothing, Utilizador, IDSumario)
        ActiveRecord(Of SumarioOrientadorAluno).Delete(IDSumario)
    End Sub

End Class
End Namespace
