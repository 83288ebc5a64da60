' Keeps track of which versions have been applied per school in D_Versao and D_VersaoWeb, and does
' small schema upkeep for the update process. The read methods turn version text into an integer
' by removing its dots, both in SQL and in code, so PrecisaActualizar and the list methods compare
' on that same scale. The index helpers are guarded by name so they can run repeatedly, and
' EscreveLogErro reports failures both to the shared ListaErrosActualizacaoWeb list and to the
' Windows Application event log.
Imports InovarDal
Imports BriteRix.SubSonicHelper
Imports GalmelioMais.Core
Imports SubSonic

Namespace DAL
    Partial Public Class ActualizacaoService

        ''' <summary>
        ''' Returns True when D_VersaoWeb already has a row for this school with exactly this
        ''' version text; the match is on the raw string, so "1.2" and "12" count as different
        ''' versions here.
        ''' </summary>
        Private Function CheckVersaoBDJaExiste(ByVal IDEscola As Integer, ByVal Versao As String) As Boolean
            Dim StrSQL As String = ""
            StrSQL = "SELECT PK_VersaoWeb "
            StrSQL &= "FROM D_VersaoWeb "
            ' Grouping by the primary key leaves only the row count mattering; any row at all
            ' means the version is present.
            StrSQL &= "WHERE (FK_Escola = @IDEscola) AND (Versao = @Versao) GROUP BY PK_VersaoWeb"
            Dim DT As DataTable = SQL.Q(ConnString.SubsonicProviderHelpers.ProfissionalOld, StrSQL, SQL.Parameter("IDEscola", IDEscola), SQL.Parameter("Versao", Versao))
            Return (DT.Rows.Count <> 0)
        End Function
        Public Function DaVersaoBaseDados(ByVal IDEscola As Integer) As Integer
            Dim StrSQL As String = ""
            ' A school with no rows gives MAX(Versao) NULL and the query yields 0; otherwise each
            ' version has its dots stripped before the cast, so "1.2.3" and "1.10" become 123 and
            ' 110 and the result is 123. A value that still is not numeric after stripping makes
            ' the cast fail in SQL.
            StrSQL = "SELECT CASE WHEN (MAX(Versao) IS NULL) THEN 0 ELSE MAX(CAST(REPLACE(Versao, '.', '') AS INT)) END AS Versao "
            StrSQL &= "FROM D_Versao "
            StrSQL &= "WHERE (FK_Escola = @IDEscola) "
            Dim DT As DataTable = SQL.Q(ConnString.SubsonicProviderHelpers.ProfissionalOld, StrSQL, SQL.Parameter("IDEscola", IDEscola))
            If DT.Rows.Count = 0 Then
                Return 0
            Else
                ' The single cell is implicitly converted to the Integer return type; the 0
                ' fallback above covers the case where no row comes back.
                Return DT.Rows(0)(0)
            End If
        End Function
        ''' <summary>
        ''' Same dot-stripped maximum as DaVersaoBaseDados, but over the web version table
        ''' D_VersaoWeb.
        ''' </summary>
        Public Function DaVersaoBaseDadosWeb(ByVal IDEscola As Integer) As Integer
            Dim StrSQL As String = ""
            StrSQL = "SELECT CASE WHEN (MAX(Versao) IS NULL) THEN 0 ELSE MAX(CAST(REPLACE(Versao, '.', '') AS INT)) END AS Versao "
            StrSQL &= "FROM D_VersaoWeb "
            StrSQL &= "WHERE (FK_Escola = @IDEscola) "
            Dim DT As DataTable = SQL.Q(ConnString.SubsonicProviderHelpers.ProfissionalOld, StrSQL, SQL.Parameter("IDEscola", IDEscola))
            If DT.Rows.Count = 0 Then
                Return 0
            Else
                Return DT.Rows(0)(0)
            End If
        End Function
        Public Function DaVersaoBaseDadosWebTexto(ByVal IDEscola As Integer) As String
            Dim StrSQL As String = ""
            ' MAX here compares the stored text rather than the dot-stripped number, so this can
            ' name a different row than DaVersaoBaseDadosWeb; for example "9.1" ranks above "10.1"
            ' as text. An empty string means the school has no web versions.
            StrSQL = "SELECT CASE WHEN (MAX(Versao) IS NULL) THEN '' ELSE MAX(Versao) END AS Versao "
            StrSQL &= "FROM D_VersaoWeb "
            StrSQL &= "WHERE (FK_Escola = @IDEscola) "
            Dim DT As DataTable = SQL.Q(ConnString.SubsonicProviderHelpers.ProfissionalOld, StrSQL, SQL.Parameter("IDEscola", IDEscola))
            If DT.Rows.Count = 0 Then
                Return ""
            Else
                Return DT.Rows(0)(0)
            End If
        End Function
        ''' <summary>
        ''' Unlike the other queries, the version is passed in as an integer and compared directly
        ''' with the Versao column, with no dot stripping on either side.
        ''' </summary>
        Public Function VerificaVersaoNetJaExiste(ByVal Versao As Integer, ByVal IDEscola As Integer) As Boolean
            Dim FlagActualizacaoJaFeita As Boolean = False
            Dim StrSQL As String = ""
            StrSQL = "SELECT Versao FROM D_Versao WHERE (Versao = @Versao) AND (FK_Escola = @IDEscola) GROUP BY Versao"
            Dim DT As DataTable = SQL.Q(ConnString.SubsonicProviderHelpers.ProfissionalOld, StrSQL, SQL.Parameter("Versao", Versao), SQL.Parameter("IDEscola", IDEscola))
            ' A Nothing table and an empty table both count as "not yet applied".
            If DT Is Nothing Then
                FlagActualizacaoJaFeita = False
            ElseIf DT.Rows.Count = 0 Then
                FlagActualizacaoJaFeita = False
            Else
                FlagActualizacaoJaFeita = True
            End If
            Return FlagActualizacaoJaFeita
        End Function
        Public Function DaListaVersoes(ByVal IDEscola As Integer) As Generic.List(Of DALDTOs.DTOActualizacoes)
            Dim L As New Generic.List(Of DALDTOs.DTOActualizacoes)
            ' Rows for the school are ordered ascending by the VersaoX column, so the output list
            ' keeps that column's order rather than the numeric order computed below.
            Dim DS As DataSet = DB.Select.From(Versao.Schema).Where(Versao.Columns.Fk_Escola).IsEqualTo(IDEscola).OrderAsc(Versao.Columns.VersaoX).ExecuteDataSet
            For Each DR As DataRow In DS.Tables(0).Rows
                ' Dots are removed before CInt, so "2008.26" becomes 200826; text that is still
                ' not numeric makes CInt throw and aborts the whole list.
                Dim _VersaoNET As Integer = CInt(Replace(DR("Versao"), ".", ""))
                ' Only the date part of CreatedON is kept, and it is implicitly converted to
                ' String in the current culture's format.
                Dim _DataVersao As String = UtilService.CDateMinha(DR("CreatedON")).Date
                ' Rows whose dot-stripped number is 200825 or lower are left out; 200826 passes,
                ' 200825 does not.
                If _VersaoNET > 200825 Then L.Add(New DALDTOs.DTOActualizacoes(DR("PK_Versao"), DR("Versao"), _VersaoNET, _DataVersao))
            Next
            Return L
        End Function
        Public Function DaListaVersoesWeb(ByVal IDEscola As Integer) As Generic.List(Of DALDTOs.DTOActualizacoes)
            Dim L As New Generic.List(Of DALDTOs.DTOActualizacoes)
            ' Same shape as DaListaVersoes but over VersaoWeb, ordered by its Versao column.
            Dim DS As DataSet = DB.Select.From(VersaoWeb.Schema).Where(VersaoWeb.Columns.Fk_Escola).IsEqualTo(IDEscola).OrderAsc(VersaoWeb.Columns.Versao).ExecuteDataSet
            For Each DR As DataRow In DS.Tables(0).Rows
                Dim _VersaoNET As Integer = CInt(Replace(DR("Versao"), ".", ""))
                Dim _DataVersao As String = UtilService.CDateMinha(DR("CreatedON")).Date
                ' The cut-off here is inclusive: 2009014 itself is listed, 2009013 is not.
                If _VersaoNET >= 2009014 Then L.Add(New DALDTOs.DTOActualizacoes(DR("PK_VersaoWeb"), DR("Versao"), _VersaoNET, _DataVersao))
            Next
            Return L
        End Function
        Public Sub VerificaExisteCampoVersaoTabelaLicencWeb(ByVal Versao As Integer)
            'Envio dos dados de Servidor para o site (criar tabelas)
            Dim NomeProvider As String = "SubSonicProvider"
            Dim StrSQL As String = ""
            ' Existence checks and creation run against the "SubSonicProvider" connection, not the
            ' ProfissionalOld connection used by the version queries.
            Dim flagExisteTabela As Boolean = Actualizacoes_Funcoes.VerificaExisteTabela("D_LicencaWeb", NomeProvider)
            If Not flagExisteTabela Then Actualizacoes_Funcoes.CriaTabela("D_LicencaWeb", "SubSonicProvider", False)
            Dim flagExisteCampo As Boolean = Actualizacoes_Funcoes.VerificaExisteCampoTabela("D_LicencaWeb", "Versao", NomeProvider)
            ' The Versao column is added and filled in only on the run that creates it; later
            ' calls leave existing values untouched.
            If Not flagExisteCampo Then
                StrSQL = "ALTER TABLE D_LicencaWeb ADD Versao VARCHAR(50) NULL "
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSQL)
                ' This UPDATE has no WHERE clause, so every row already in D_LicencaWeb gets the
                ' given number, stored as text in the new VARCHAR column.
                StrSQL = "UPDATE D_LicencaWeb SET Versao = '" & Versao & "' "
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSQL)
            End If
        End Sub
        ''' <summary>
        ''' True only when the program's integer version is strictly above the school's highest
        ''' dot-stripped D_Versao value; for example, 200830 in the database with 200831 passed in
        ''' gives True, while equal values give False. A school with no rows reads as 0, so any
        ''' positive program version asks for an update.
        ''' </summary>
        Public Function PrecisaActualizar(ByVal VersaoPrograma As Integer, ByVal IDEscola As Integer) As Boolean
            Dim VersaoBD As Integer = DaVersaoBaseDados(IDEscola)
            If VersaoBD < VersaoPrograma Then
                Return True
            Else
                Return False
            End If
        End Function
        Private Sub CriaIndexTabela_TempoTipoFalta(ByVal NomeProvider As String)
            'Metodo criação index tabela M_TempoTipoFalta
            Dim StrSQL As String = ""
            ' The IF NOT EXISTS check looks up the index name in sysindexes, so a repeat call does
            ' nothing. Any exception is swallowed, so the caller carries on whether or not the
            ' index exists.
            Try
                StrSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
                StrSQL &= "WHERE name = 'Indx_MTempoTipoFalta_FKTipoFalta') "
                StrSQL &= "CREATE INDEX Indx_MTempoTipoFalta_FKTipoFalta "
                StrSQL &= "ON M_TempoTipoFalta (Fk_TipoFalta)"
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSQL)
            Catch ex As Exception
                Dim ex1 As String = ""
            End Try
        End Sub
        Private Sub CriaIndexTabela_LinhaMatriculaModulo(ByVal NomeProvider As String)
            'Metodo criação index tabela M_LinhaMatriculaModulo
            Dim StrSQL As String = ""
            ' The INCLUDE list adds the named columns to the index leaf level, so lookups by
            ' FK_LinhaMatricula can read those columns without going back to the table.
            Try
                StrSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
                StrSQL &= "WHERE name = 'Indx_MLinhaMatriculaModulo_FKLinhaMatricula') "
                StrSQL &= "CREATE INDEX Indx_MLinhaMatriculaModulo_FKLinhaMatricula "
                StrSQL &= "ON M_LinhaMatriculaModulo (FK_LinhaMatricula) "
                StrSQL &= "INCLUDE ([PK_LinhaMatriculaModulo],[FK_DistribuicaoModulo],[Nota],[DataNota],[ProvaRecuperacao],[NotaPorEquivalencia]) "
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSQL)
            Catch ex As Exception
                Dim ex1 As String = ""
            End Try
        End Sub
        Private Sub CriaIndexTabela_LinhaMatriculaModulo_Distribuicao(ByVal NomeProvider As String)
            'Metodo criação index tabela M_LinhaMatriculaModulo
            Dim StrSQL As String = ""
            ' Second index on M_LinhaMatriculaModulo, keyed on FK_DistribuicaoModulo. Its
            ' different name keeps the existence check separate from the FK_LinhaMatricula index.
            Try
                StrSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
                StrSQL &= "WHERE name = 'Indx_MLinhaMatriculaModulo_FK_DistribuicaoModulo') "
                StrSQL &= "CREATE NONCLUSTERED INDEX Indx_MLinhaMatriculaModulo_FK_DistribuicaoModulo "
                StrSQL &= "ON [dbo].[M_LinhaMatriculaModulo] ([FK_DistribuicaoModulo]) "
                StrSQL &= "INCLUDE ([PK_LinhaMatriculaModulo],[FK_LinhaMatricula]) "
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSQL)
            Catch ex As Exception
                Dim ex1 As String = ""
            End Try
        End Sub
        Private Sub CriaIndexTabela_LinhaMatriculaFalta(ByVal NomeProvider As String)
            'Metodo criação index tabela M_LinhaMatriculaFalta
            Dim StrSQL As String = ""
            ' Keyed on DataFalta alone. The name check matches only this exact name, so it does
            ' not conflict with Index_LinhaMatriculaDataFalta on the same table.
            Try
                StrSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
                StrSQL &= "WHERE name = 'Indx_MLinhaMatricula_FKTFalta') "
                StrSQL &= "CREATE NONCLUSTERED INDEX [Indx_MLinhaMatricula_FKTFalta] "
                StrSQL &= "ON [dbo].[M_LinhaMatriculaFalta] ([DataFalta]) "
                StrSQL &= "INCLUDE ([PK_LinhaMatriculaFalta],[FK_LinhaMatricula])"
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSQL)
            Catch ex As Exception
                Dim ex1 As String = ""
            End Try
        End Sub
        Private Sub CriaIndexTabela_MTempoTipoFalta2(ByVal NomeProvider As String)
            'Metodo criação index tabela M_TempoTipoFalta
            Dim StrSQL As String = ""
            ' Composite key, so it serves filters on FK_LinhaMatriculaFalta alone or together with
            ' Fk_TipoFalta.
            Try
                StrSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
                StrSQL &= "WHERE name = 'Indx_MTempoTipoFalta2') "
                StrSQL &= "CREATE NONCLUSTERED INDEX [Indx_MTempoTipoFalta2] "
                StrSQL &= "ON [dbo].[M_TempoTipoFalta] ([FK_LinhaMatriculaFalta],[Fk_TipoFalta])"
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSQL)
            Catch ex As Exception
                Dim ex1 As String = ""
            End Try
        End Sub
        Private Sub CriaIndexTabela_LinhaMatriculaFaltaData(ByVal NomeProvider As String)
            'Metodo criação index tabela M_LinhaMatriculaFalta
            Dim StrSQL As String = ""
            ' Key order FK_LinhaMatricula then DataFalta suits date lookups within one enrolment
            ' line; the DataFalta-only index covers date searches across all lines.
            Try
                StrSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
                StrSQL &= "WHERE name = 'Index_LinhaMatriculaDataFalta') "
                StrSQL &= "CREATE NONCLUSTERED INDEX [Index_LinhaMatriculaDataFalta] "
                StrSQL &= "ON [dbo].[M_LinhaMatriculaFalta] ([FK_LinhaMatricula],[DataFalta]) "
                StrSQL &= "INCLUDE ([PK_LinhaMatriculaFalta])"
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSQL)
            Catch ex As Exception
                Dim ex1 As String = ""
            End Try
        End Sub
        Private Sub CriaIndexTabela_LinhaMatriculaOfertaTurno(ByVal NomeProvider As String)
            'Metodo criação index tabela M_LinhaMatricula
            Dim StrSQL As String = ""
            ' Covers lookups by FK_OfertaTurno that only need FK_Matricula back.
            Try
                StrSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
                StrSQL &= "WHERE name = 'Index_LinhaMatriculaOfertaTurno') "
                StrSQL &= "CREATE NONCLUSTERED INDEX [Index_LinhaMatriculaOfertaTurno] "
                StrSQL &= "ON [dbo].[M_LinhaMatricula] ([FK_OfertaTurno]) "
                StrSQL &= "INCLUDE ([FK_Matricula]) "
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSQL)
            Catch ex As Exception
                Dim ex1 As String = ""
            End Try
        End Sub
        Private Sub CriaIndexTabela_OfertaCurricularTurma(ByVal NomeProvider As String)
            'Metodo criação index tabela M_OfertaCurricular
            Dim StrSQL As String = ""
            ' Same guarded pattern: the index is created only when no index of that name exists,
            ' and errors are ignored.
            Try
                StrSQL = "IF NOT EXISTS (SELECT name FROM sysindexes "
                StrSQL &= "WHERE name = 'Index_OfertaCurricularTurma') "
                StrSQL &= "CREATE NONCLUSTERED INDEX [Index_OfertaCurricularTurma] "
                StrSQL &= "ON [dbo].[M_OfertaCurricular] ([FK_Turma])"
                StrSQL &= "INCLUDE ([PK_OfertaCurricular]) "
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrSQL)
            Catch ex As Exception
                Dim ex1 As String = ""
            End Try
        End Sub
        ''' <summary>
        ''' Writes one web version row for the school. The method does no duplicate check, so
        ''' callers that need one use CheckVersaoBDJaExiste first.
        ''' </summary>
        Public Sub GravaVersaoWeb(ByVal IDEscola As Integer, ByVal Versao As String)
            Dim Versao_ As New VersaoWeb(0)
            Versao_.Fk_Escola = IDEscola
            Versao_.Versao = Versao
            Versao_.Save()
        End Sub
        ''' <summary>
        ''' Builds two forms of the same message: a one-line "//"-separated form for the event log,
        ''' and a form with a blank line before the error text for the in-memory list. Both start
        ''' with the current date and time.
        ''' </summary>
        Public Shared Sub EscreveLogErro(ByVal Tipo As String, ByVal Erro As String)
            Dim MsgErro As String = ""
            Dim MsgErroLista As String = ""
            MsgErro = Date.Now & " // " & Tipo & " // " & Erro
            MsgErroLista = Date.Now & " » " & Tipo & vbCrLf & vbCrLf & Erro
            ' The in-memory list is appended before the event log write, so the message is kept
            ' even if the event log write fails.
            ListaErrosActualizacaoWeb.Add(MsgErroLista)
            ' The Boolean result is discarded, so a failed event log write goes unnoticed here.
            WriteToEventLog(MsgErro, "EnsinoProfissional_Site", EventLogEntryType.Error, "Application")
        End Sub
        Private Shared Function WriteToEventLog(ByVal Entry As String, _
                                     Optional ByVal AppName As String = "VB.NET Application", _
                                     Optional ByVal EventType As EventLogEntryType = EventLogEntryType.Error, _
                                     Optional ByVal LogName As String = "Application") As Boolean

            ' A fresh EventLog per call, released in the Finally block below on both success and
            ' failure.
            Dim objEventLog As New EventLog()

            ' Creating an event source needs administrative rights, and SourceExists can throw
            ' when some logs cannot be read; either failure lands in the Catch block and becomes
            ' False.
            Try
                ' Register the app as an Event Source
                If Not EventLog.SourceExists(AppName) Then EventLog.CreateEventSource(AppName, LogName)
                objEventLog.Source = AppName

                ' WriteEntry is overloaded; this is one
                ' of 10 ways to call it
                objEventLog.WriteEntry(Entry, EventType)

                ' True means the entry was written under AppName in LogName.
                Return True
            Catch Ex As Exception
                ' Every exception, including one from source registration, is turned into False
                ' rather than passed up to the caller.
                Return False
            Finally
                objEventLog.Dispose()
            End Try
        End Function
    End Class
End Namespace
