' Adds a column to a database table when it is not already there, then gives the rows that already
' exist a starting value in that column. Campo, Tabela and Tamanho are joined into an ALTER TABLE
' statement. The Tabela/Campo pair then picks the follow-up work: a fixed value, a copy of another
' column, a join from a related table, or a call to a routine in Actualizacoes_Funcoes2,
' Actualizacoes_Funcoes3, Actualizacoes_MISI or Actualizacoes_Scripts_Modulos. Every statement
' built here is sent with the default connection string of the SubSonic provider named by
' NomeProvider. Several branches read or filter on other columns, so those columns must be added
' by earlier calls. A pair that is not listed gets the column and nothing else.
Imports System.Data.SqlClient
Imports GalmelioServices
Imports GalmelioMais.Core
Imports SubSonic
Imports BriteRix.DAL

Partial Public Class Actualizacoes_Funcoes

    ''' <summary>
    ''' Campo and Tabela go into the SQL text exactly as passed, so they must be valid identifiers
    ''' as written. Tamanho carries the full column definition text, not only a size. No exception
    ''' is caught here. If a later statement fails, the column stays added and the seeding stays
    ''' partial, and a repeat call will not redo it because the existence check then passes.
    ''' </summary>
    Public Shared Sub CriaCampo(ByVal Campo As String, ByVal Tabela As String, ByVal Tamanho As String, ByVal NomeProvider As String)
        ' This check is the only gate, so the seeding below runs only on the call that actually
        ' creates the column. A second call with the same table and column does nothing at all.
        If VerificaExisteCampoTabela(Tabela, Campo, NomeProvider) = False Then
            ' Example: Campo "Telefone", Tabela "P_Professor" and Tamanho "NVARCHAR(50)" give
            ' "ALTER TABLE P_Professor ADD Telefone  NVARCHAR(50) ". The doubled space is
            ' harmless.
            Dim SQL As String = "ALTER TABLE " & Tabela & " ADD " & Campo & "  " & Tamanho & " "
            ' The ALTER is sent before any UPDATE below because every seeding statement names the
            ' new column and needs it to exist.
            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
            ' SQLPreenche is scratch text that is rebuilt for each follow-up statement. Its
            ' initial empty value is never sent.
            Dim SQLPreenche As String = ""

            ' The outer Select matches on the table and each inner Select matches on the column.
            ' An empty Case Else, or a column missing from the inner list, leaves existing rows
            ' with whatever the ALTER gave them.
            Select Case Tabela
                Case "I_IdentAluno"
                    Select Case Campo
                        Case "ID_Freguesia_Residencia_Antiga"
                            ' The UPDATE has no WHERE, so every student row keeps its current
                            ' ID_Freguesia_Residencia value in the new column as well.
                            SQLPreenche = "UPDATE " & Tabela & " SET ID_Freguesia_Residencia_Antiga = ID_Freguesia_Residencia "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "ApelidoDoAluno"
                            ' Existing rows get an empty string instead of whatever the definition
                            ' in Tamanho left them with.
                            SQLPreenche = "UPDATE " & Tabela & " SET ApelidoDoAluno = '' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                    End Select

                Case "P_Professor"
                    Select Case Campo
                        Case "Telefone"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "NumBI", "ProfessorExterno"
                            ' NumBI and ProfessorExterno share a branch and both start at 0 on
                            ' every professor row.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "NumeroIdentificacao"
                            ' The order matters here. NumBI is copied into NumeroIdentificacao
                            ' first and only then dropped, so swapping the two statements would
                            ' lose the values. The table must still have NumBI when this column is
                            ' added.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = NumBI "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            SQLPreenche = "ALTER TABLE " & Tabela & " DROP COLUMN NumBI "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                    End Select

                Case "D_EncarregadoEducacao"
                    Select Case Campo
                        ' All these columns are numeric-style keys or codes that start at 0 for
                        ' every existing guardian row.
                        Case "NIF", "FK_Nacionalidade", "FK_Naturalidade", "FK_Distrito", "FK_Concelho", "FK_Freguesia", "FK_FormacaoProfissional", "FK_Profissao", "FK_SituacaoEmprego"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case Else
                    End Select
                Case "M_LinhaMatriculaModulo"
                    Select Case Campo
                        Case "ProvaRecuperacao", "NotaPorEquivalencia"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case Else
                    End Select
                Case "D_Configuracao"
                    Select Case Campo
                        ' All the flags in this group and the next start at 0 on the configuration
                        ' rows.
                        Case "UsaProgramaDordazo", "UsaProgramaGestRec", "UsaProgramaGestRecP", _
                        "MarcacaoSumariosDiaria", "OrdemTurmaPeloNumeroMatricula", "MostraEnderecoHTTP", "SumariosPorHoraInicioFim", "ProfessorPodeApagarSumario", _
                        "FaltasRecupParaLimiteFaltas", "UsarGamaIPs", "SumariosPeloHorario", "ProfessorPodeApagarFaltas", "SMTPUseDefaultCredentials", "MostraConfigSMTP"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "UsaProgramaSIGE2", "UsaProgramaSIGE3", "DCPodeMexerSumarios", "DTPodeMarcarFaltas", "NumeroMaximoMinutosParaFazerSumario", "DCMexeHabilitacoes", "ConfigurarTipoSumario", "AnoCurricular123", "UsaCriteriosAvaliacao"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        ' Unlike the groups above, these flags start switched on, with 1 written
                        ' to every configuration row.
                        Case "SumariosObrigatoriosFaltas", "OrdemNaturalModulos", "MostraLicencaNosRelatorios", "OrdemPautasAlfabetica", "LimitarSumariosAosTemposModulos", "DTPodeApagarFaltas", "ProfessorPodeMudarModuloSumario"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 1 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "EnderecoHTTP"
                            ' The value is a fixed address literal written as quoted text, so
                            ' EnderecoHTTP must hold text.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '" & "http://updates.example/updates/EnsinoProfissional2/" & "' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "NumMinutosUmTempo"
                            ' Every configuration row gets 45 in this column.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 45 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "NumeroMaximoDiasParaFazerSumario"
                            ' The column is first set to 0 on all rows. It is raised to 1 below
                            ' only when the read of MarcacaoSumariosDiaria allows it.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            'ir buscar o valor para MarcacaoSumariosDiaria
                            SQLPreenche = "SELECT MarcacaoSumariosDiaria FROM D_Configuracao GROUP BY MarcacaoSumariosDiaria"
                            ' GROUP BY returns one row per distinct MarcacaoSumariosDiaria value.
                            ' That column must already exist or this query fails.
                            Dim Conf As Data.DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            ' Only the first returned row is looked at, and with no ORDER BY the
                            ' order of distinct values is not fixed. Example: a single
                            ' configuration row with MarcacaoSumariosDiaria = 1 gives one row,
                            ' CBool is True, and the column becomes 1. A value of 0 or NULL leaves
                            ' it at 0.
                            If Conf.Rows.Count <> 0 Then
                                ' The DBNull test must come before CBool, because CBool on
                                ' DBNull.Value throws.
                                If Conf.Rows(0).Item("MarcacaoSumariosDiaria") Is DBNull.Value = False Then
                                    If CBool(Conf.Rows(0).Item("MarcacaoSumariosDiaria")) Then
                                        'marcação diaria apenas no dia actual (0 dias)
                                        SQLPreenche = "UPDATE D_Configuracao SET NumeroMaximoDiasParaFazerSumario = 1 "
                                        GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                                    End If
                                End If
                            End If
                        Case "PortaSMTP"
                            ' The port is written as quoted text, so the column definition must
                            ' accept text.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '587' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                            ' Adding PortaSMTP also overwrites SMTP, LoginSMTP and PasswSMTP on
                            ' every configuration row with fixed literals. Those three columns
                            ' must already exist.
                            SQLPreenche = "UPDATE " & Tabela & " SET SMTP = 'smtp.gmail.com', LoginSMTP = 'noreply@updates.example', PasswSMTP = '<SMTP_PASSWORD>' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "SMTPEnableSSL"
                            ' SSL starts switched on, with 1 on every row.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 1 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "WebServiceSIGE3"
                            ' The new column starts as an empty string on every configuration row.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                        Case Else

                    End Select

                Case "P_ProfessorSumario"
                    Select Case Campo
                        ' Both columns start at 0 on every summary row. No helper runs for them.
                        Case "FK_DistribuicaoModulo", "TipoSumario"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "HoraInicio"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '' "
                            ' The column is blanked on every row before ColocaHorasNosSumarios is
                            ' called, so the helper runs only once the column exists. Its only
                            ' argument is the flag: True here for the start hour.
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            'preencher as horas
                            Actualizacoes_Funcoes2.ColocaHorasNosSumarios(True)
                        Case "HoraFim"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '' "
                            ' This mirrors HoraInicio but passes False, the value used when the
                            ' end-hour column is added.
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            'preencher as horas
                            Actualizacoes_Funcoes2.ColocaHorasNosSumarios(False)
                        Case "SumarioAulasConjuntas"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '' "
                            ' Existing summaries get an empty string in this column.
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                    End Select

                Case "M_Turma"
                    Select Case Campo
                        Case "DTDiaSemanaAtende", "FK_TempoLectivoDTTempoAtende"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            ' Both columns start at 0 on every class row.
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                        Case "FK_EscolaAgrupamento"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            ' The zero fill runs before ColocaFKEscolaAgrupamento_Turmas, which is
                            ' called with no arguments, so rows that the helper does not change
                            ' keep 0.
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            Actualizacoes_Funcoes3.ColocaFKEscolaAgrupamento_Turmas()


                        Case "ExportarTurmaParaMISI", "ExportarFSE"
                            ' These two flags start at 1 on existing classes, while the other
                            ' M_Turma columns here start at 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 1 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                        Case Else

                    End Select
                Case "M_SumarioOrientadorAluno"
                    Select Case Campo
                        Case "TipoSumario"
                            ' Existing mentor summaries get the text 'FCT' as their type.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 'FCT' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "HoraInicioSumario", "HoraFimSumario"
                            ' Both hour columns start as the text '00:00', so they must hold text.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '00:00' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "FK_TipoSumario"
                            ' FK_TipoSumario starts at 0 on every existing row.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                        Case Else

                    End Select
                Case "C_Disciplina"
                    Select Case Campo
                        Case "Cod_MISI"
                            ' Cod_MISI is set to 0 before ColocaCodigosDisciplinasMISI runs, so
                            ' any subject that the helper leaves alone keeps 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            'tentar fazendo match com o MISI
                            Actualizacoes_MISI.ColocaCodigosDisciplinasMISI(NomeProvider)
                        Case "PodeMexerCodMISI"
                            ' All rows start at 1 and then rows that already have a code are set
                            ' back to 0. Example: Cod_MISI 0 ends at 1 and Cod_MISI 25 ends at 0.
                            ' A NULL Cod_MISI fails the <> test and keeps 1. Cod_MISI must exist
                            ' before this column is added.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 1 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 WHERE (Cod_MISI <> 0)"
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "ParametroDisciplinaMISI"
                            ' Existing subjects get an empty string in this parameter column.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case Else

                    End Select
                Case "M_MatriculaComportamentoAluno"
                    Select Case Campo
                        Case "FK_Disciplina", "FK_Turma"
                            ' Both columns start at 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            ' Only adding FK_Turma runs ColocaDisciplinaTurmaComportamentoAluno.
                            ' Adding FK_Disciplina alone stops at the zero fill.
                            If Campo = "FK_Turma" Then
                                Actualizacoes_Funcoes2.ColocaDisciplinaTurmaComportamentoAluno(NomeProvider)
                            End If
                        Case Else

                    End Select
                Case "M_OfertaCurricular"
                    Select Case Campo
                        Case "NumMaxFaltInjustificadas"
                            ' Every existing curricular offer gets 0 in this column.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case Else
                    End Select
                Case "C_CursoContratoFormacao"
                    Select Case Campo
                        Case "AnoLectivoInicio", "AnoLectivoFim"
                            ' Both year columns start at 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            ' The helper runs only when AnoLectivoFim is added, so adding
                            ' AnoLectivoInicio alone leaves both columns at 0.
                            If Campo = "AnoLectivoFim" Then
                                Actualizacoes_Funcoes2.ColocaAnoLectivoInicioFimContratoCurso(NomeProvider)
                            End If
                        Case Else

                    End Select
                Case "M_EquipaPedagogicaActas"
                    Select Case Campo
                        Case "ActaBloqueada"
                            ' Existing minutes start at 0 in ActaBloqueada.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case Else

                    End Select
                Case "M_EquipaPedagogicaSinteses"
                    Select Case Campo
                        Case "Periodo"
                            ' Every existing synthesis row gets 1 as its Periodo.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 1 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case Else

                    End Select
                Case "M_Habilitacao"
                    Select Case Campo
                        Case "AnoLectivoConclusao"
                            ' AnoLectivoConclusao is filled with an empty string, so it is a text
                            ' column. The three columns in the next branch are filled with 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "MCD_DecLei139", "MediaCurso_DecLei139", "MediaAcessoES_DecLei139"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                        Case Else

                    End Select

                Case "C_ModuloCurricular"
                    Select Case Campo
                        Case "CodigoInterno"
                            ' The code column is zeroed before GeraTabela_TMP_ModuloCurricular
                            ' runs with the provider name.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            Actualizacoes_Scripts_Modulos.GeraTabela_TMP_ModuloCurricular(NomeProvider)

                        Case Else

                    End Select

                Case "C_Curso"
                    Select Case Campo
                        Case "Cod_ME"
                            ' Cod_ME is zeroed first. ColocaCodigosCursos then runs with the same
                            ' provider name.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            Actualizacoes_MISI.ColocaCodigosCursos(NomeProvider)

                        Case "AreaFormacaoUFCD", "CodigoReferenciaUFCD"
                            ' Both UFCD columns start as empty text.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "CursoOficial"
                            ' CursoOficial starts at 1 on every course.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 1 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                        Case "CodigoInternoCurso"
                            ' Each course copies its own primary key as its starting code.
                            ' Example: PK_Curso 12 gives CodigoInternoCurso 12.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = PK_Curso "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                        Case Else

                    End Select

                Case "M_Matricula"
                    Select Case Campo
                        Case "EscalaoEIniciativas", "EscolaEnsinoRegular_Patrocinio", "Grau_Patrocinio", _
                        "Encaminhamento_Cooperacao"
                            ' These four columns start as empty text on every enrolment.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "MatriculaActiva", "ExportarParaFSE"
                            ' MatriculaActiva and ExportarParaFSE start at 1, so every existing
                            ' enrolment counts as active once the column is added.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 1 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "IDRegime_Patrocinio", "Capitacao_Desenvolvimento", "Despacho50_2005", _
                        "EscalaoAbonoFamilia", "AlunoComNEE", "RepresentantePais", "DelegadoTurma", "SubDelegadoTurma", _
                        "AlunoCEI"
                            ' All the flags and codes in this group start at 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "DataMatricula"
                            ' The enrolment date is taken from each row's CreatedOn.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = CreatedOn "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "FK_Averbamento"
                            'criar registos iniciais (fazer update)
                            Actualizacoes_Funcoes3.CriaRegistosAverbamentoMatricula(NomeProvider)
                        Case "ExportarMISI"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 1 "
                            ' Every row is set to 1 first and then inactive enrolments are set
                            ' back to 0. Example: MatriculaActiva 1 ends at 1 and MatriculaActiva
                            ' 0 ends at 0. A NULL MatriculaActiva matches neither and keeps 1.
                            ' MatriculaActiva must exist first.
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            'tambem actualizo os alunos sem matricula activa
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 WHERE (MatriculaActiva = 0) "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "CodigoMISI_NEE"
                            'tambem actualizo os alunos com necessidades especiais
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 WHERE (AlunoComNEE = 1) "
                            ' Only rows with AlunoComNEE = 1 are written here. Every other row
                            ' keeps whatever the ALTER gave it, and AlunoComNEE must already
                            ' exist.
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case Else
                    End Select
                Case "D_MapaApuramentoMISI"
                    Select Case Campo
                        Case "TotalRefeicoesEscalaoA", "TotalRefeicoesEscalaoB", "NaoTemCantina"
                            ' All three columns start at 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case Else

                    End Select

                Case "D_AccoesFormacaoMISI"
                    Select Case Campo
                        Case "AccaoRealizada"
                            ' Existing training actions start with AccaoRealizada = 1.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 1 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case Else

                    End Select
                Case "D_Escola"
                    Select Case Campo
                        Case "CodigoEscola"
                            ' Every school starts at 0. The loop below replaces 0 only for school
                            ' rows whose EscolaPrivada is not NULL, so rows with a NULL
                            ' EscolaPrivada keep 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            'ir buscar os codigos da escola
                            SQLPreenche = "SELECT FK_EscolaMISI, EscolaPrivada FROM D_Escola GROUP BY FK_EscolaMISI, EscolaPrivada"
                            ' Grouping gives one row per distinct (FK_EscolaMISI, EscolaPrivada)
                            ' pair, so each lookup and UPDATE runs once per pair and not once per
                            ' school row.
                            Dim dtCodigosMISI As Data.DataTable = GalmelioMais.Core.SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            For Each dr As Data.DataRow In dtCodigosMISI.Rows
                                If dr.Item("EscolaPrivada") Is DBNull.Value = False Then
                                    ' FK_EscolaMISI must be non-null on these rows, because CInt
                                    ' on DBNull.Value throws and ends the whole call.
                                    If CBool(dr.Item("EscolaPrivada")) Then
                                        'ir buscar o codigo para escolas privadas
                                        Dim EscolaMISI As New EscolasPrivadoMISI(CInt(dr.Item("FK_EscolaMISI")))
                                        ' Only the D_Escola rows with this FK_EscolaMISI and
                                        ' EscolaPrivada pair get this code.
                                        SQLPreenche = "UPDATE D_Escola SET CodigoEscola = " & EscolaMISI.Codigo & " WHERE (FK_EscolaMISI = " & CInt(dr.Item("FK_EscolaMISI")) & ") AND (EscolaPrivada = 1) "
                                        GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                                    Else
                                        'ir buscar o codigo para escolas do MISI
                                        Dim EscolaMISI As New EscolasMISI(CInt(dr.Item("FK_EscolaMISI")))
                                        ' Same rule for non-private schools: only the rows with
                                        ' this pair are updated.
                                        SQLPreenche = "UPDATE D_Escola SET CodigoEscola = " & EscolaMISI.Cod_Escola & " WHERE (FK_EscolaMISI = " & CInt(dr.Item("FK_EscolaMISI")) & ") AND (EscolaPrivada = 0) "
                                        GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                                    End If
                                End If
                            Next
                        Case "ImprimeFreguesiaNosMapas"

                            ' ImprimeFreguesiaNosMapas starts at 1 on every school row.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 1 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                    End Select

                Case "D_ProtocoloEmpresa"

                    Select Case Campo
                        Case "FK_Protocolo"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            ' Existing company protocols start with FK_Protocolo = 0.
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                        Case Else

                    End Select
                Case "P_SumarioDTurmaDCurso"

                    Select Case Campo
                        Case "FK_Turma"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            ' The zero fill runs before ColocaFKTurmaSumariosDTDC, so rows that
                            ' the helper does not touch keep 0.
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            Actualizacoes_Funcoes2.ColocaFKTurmaSumariosDTDC(NomeProvider)
                        Case Else

                    End Select

                Case "M_EstatutoAlunoMedidasCorrectivas"

                    Select Case Campo
                        Case "FaltasJustificadasRecupera", "FaltasInJustificadasRecupera"
                            ' Both recovery counters start at 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                        Case Else

                    End Select

                Case "M_ProvaRecuperacao"

                    Select Case Campo
                        Case "FK_EpocaRecuperacao", "FaltouProva"
                            ' Both columns start at 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            ' Only adding FK_EpocaRecuperacao runs ColocaFKEpocaRecuperacao.
                            ' Adding FaltouProva stops at the zero fill.
                            If Campo = "FK_EpocaRecuperacao" Then
                                Actualizacoes_Funcoes2.ColocaFKEpocaRecuperacao(NomeProvider)
                            End If
                        Case Else

                    End Select

                Case "D_CalendarioEpocaRecuperacao"

                    Select Case Campo
                        Case "SalaProva"
                            ' Existing calendar rows get an empty room name.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                        Case Else

                    End Select

                Case "M_MatriculaAlunoPAPJuri"

                    Select Case Campo
                        Case "Nota"
                            ' Every jury row starts with a mark of 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                        Case Else

                    End Select

                Case "H_HorarioDatas"

                    Select Case Campo
                        Case "FK_OfertaCurricular"
                            ' The zero fill covers every row first, because the INNER JOIN below
                            ' only reaches schedule rows whose FK_OfertaTurno matches an
                            ' M_OfertaTurno key. Rows without a match keep 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            ' This reuses the SQL variable. Its ALTER text was sent long before,
                            ' so overwriting it here does no harm.
                            SQL = "UPDATE H_HorarioDatas SET H_HorarioDatas.FK_OfertaCurricular = M_OfertaTurno.FK_OfertaCurricular "
                            SQL &= "FROM H_HorarioDatas INNER JOIN M_OfertaTurno ON H_HorarioDatas.FK_OfertaTurno = M_OfertaTurno.PK_OfertaTurno"
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL, GalmelioMais.Core.SQL.EmptyParam)
                        Case Else
                    End Select

                Case "M_ActasDireccaoCurso"
                    Select Case Campo
                        Case "AnoLectivo"
                            ' Every row first gets 2010. ColocaAnoLectivoActasDC runs afterwards,
                            ' so rows that it does not change keep 2010.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 2010 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                            Actualizacoes_Funcoes3.ColocaAnoLectivoActasDC(NomeProvider)

                    End Select


                Case "D_AnoLectivo"

                    Select Case Campo
                        Case "NumMinutosTempoLetivo"
                            ' Every school year starts with 45 in this column.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 45 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "DisponivelParaConsulta", "PublicarNotas1P", "PublicarNotas2P", "PublicarNotas3P"
                            ' These four flags start at 1 on every school year.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 1 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "BloquearNotasPelaAssiduidade"
                            ' BloquearNotasPelaAssiduidade starts at 0. The threshold in the next
                            ' branch starts at 90.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "ValorMinimoAssiduidadeParaNotas"
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 90 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)

                        Case Else

                    End Select


                Case "M_MatriculaAlunoAssiduidadeFCT"

                    Select Case Campo
                        Case "Faltou"
                            ' Existing attendance rows start with Faltou = 0.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case "FK_MatriculaAlunoFCTEstagio"
                            'retirar a FK_MatriculaAlunoFCTEstagio da tabela antiga e colocar na nova
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            ' The zero fill comes first so that rows with no matching placement
                            ' keep 0. The join below writes only where FK_MatriculaAlunoFCT
                            ' matches.
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            ' If one FK_MatriculaAlunoFCT has several M_MatriculaAlunoFCTEstagio
                            ' rows, the join matches them all and the statement does not define
                            ' which key is written.
                            SQLPreenche = "UPDATE M_MatriculaAlunoAssiduidadeFCT SET M_MatriculaAlunoAssiduidadeFCT.FK_MatriculaAlunoFCTEstagio = M_MatriculaAlunoFCTEstagio.PK_MatriculaAlunoFCTEstagio "
                            SQLPreenche &= "FROM M_MatriculaAlunoAssiduidadeFCT INNER JOIN M_MatriculaAlunoFCTEstagio ON M_MatriculaAlunoAssiduidadeFCT.FK_MatriculaAlunoFCT = M_MatriculaAlunoFCTEstagio.FK_MatriculaAlunoFCT "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case Else

                    End Select

                Case "D_CronogramaPAP"
                    Select Case Campo
                        Case "FK_Curso"
                            ' The course key is zeroed before ColocaCursoNoCronogramaPAP fills it.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            Actualizacoes_Funcoes3.ColocaCursoNoCronogramaPAP(NomeProvider)
                        Case Else
                    End Select

                Case "M_DistribuicaoModulo"
                    Select Case Campo
                        Case "CargaHorariaTempos"
                            ' The time load starts at 0 before ColocaTemposNaDistribuicaoModulo
                            ' runs.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            Actualizacoes_Funcoes3.ColocaTemposNaDistribuicaoModulo(NomeProvider)
                        Case Else
                    End Select


                Case "D_AgrupamentosMISI"
                    Select Case Campo
                        Case "CodConcelho"
                            ' CodConcelho starts as empty text.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            'preencher a tabela de Agrupamentos
                            Dim AgMisiUpd As New AgrupamentosMisiUpdate
                            AgMisiUpd.Save()
                    End Select

                Case "D_DisciplinasMISI"
                    Select Case Campo
                        Case "BasVocacional", "Sec_Artistico_ArtesVisuaisEAudioVisuais", _
                        "Sec_Artistico_Musica", "Sec_Artistico_Danca", "Sec_Recorrente_ArtesVisuaisEAudioVisuais", _
                        "Sec_Vocacional"
                            ' All six subject columns start as empty text.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = '' "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                    End Select

                Case "M_ContratoAlunoEmpresa"
                    Select Case Campo
                        Case "FK_MatriculaAlunoFCTEstagio"
                            'retirar a FK_MatriculaAlunoFCTEstagio da tabela antiga e colocar na nova
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            SQLPreenche = "UPDATE M_ContratoAlunoEmpresa SET M_ContratoAlunoEmpresa.FK_MatriculaAlunoFCTEstagio = M_MatriculaAlunoFCTEstagio.PK_MatriculaAlunoFCTEstagio "
                            SQLPreenche &= "FROM M_ContratoAlunoEmpresa INNER JOIN M_MatriculaAlunoFCTEstagio ON M_ContratoAlunoEmpresa.FK_MatriculaAlunoFCT = M_MatriculaAlunoFCTEstagio.FK_MatriculaAlunoFCT "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                        Case Else

                    End Select
                Case "DossierFCT_AlunoProfissional"
                    Select Case Campo
                        Case "FK_MatriculaAlunoFCTEstagio"
                            ' Writing 0 to every row is what marks all existing dossier rows for
                            ' UpdateRegistosTabelaDossierFCT, which works from rows where the
                            ' column is zero.
                            SQLPreenche = "UPDATE " & Tabela & " SET " & Campo & " = 0 "
                            GalmelioMais.Core.SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, SQLPreenche, GalmelioMais.Core.SQL.EmptyParam)
                            'ir buscar os registos onde FK_MatriculaAlunoFCTEstagio é zero
                            Actualizacoes_Funcoes3.UpdateRegistosTabelaDossierFCT(NomeProvider)
                        Case Else

                    End Select

                ' Any other table gets only the ALTER, with no seeding.
                Case Else

            End Select
        End If


    End Sub

End Class
