' Keeps one license string per school in the database and checks whether it is there, reads it
' back and writes it. LicenseService keys the Licenca record by school only, while
' LicenseWebService keys LicencaWeb rows by school and version. The web path runs
' GetLicenseFromWebService, then SetLicenseToBDByWebService, which takes the version from the
' license text, then GravaLicenca. GetDataLicencaAbandonou stores a date in D_LicencaWeb with each
' character shifted by one code point and reverses the shift when reading it, adding the column on
' first use.
Imports GalmelioMais.Core
Imports BriteRix.GalmelioLicensesWS
Imports SubSonic
Imports SubSonic.DataService
Imports SubSonic.SqlQuery
Imports System.Net.Mail
Imports SisoDb.Async
Imports GalmelioMais.Core.Shared
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL

    Public Class LicenseService
        Private ServicoUtil As New UtilService

        ''' <summary>
        ''' A Licenca loaded by school has IsNew False only when a matching row exists. Any
        ''' exception during the lookup is reported as False.
        ''' </summary>
        Public Function VerificaTabelaLicencaTemDados(ByVal IDEscola As Integer) As Boolean
            Try
                Dim Licenca As New Licenca(Licenca.Columns.Fk_Escola, IDEscola)
                If Licenca.IsNew = False Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the record keyed by school and returns its LicencaX text with no check for a
        ''' missing row.
        ''' </summary>
        Public Function LeLicencaDaBaseDados(ByVal IDEscola As Integer) As String
            'vai ler à base de dados a licença para instalar
            Dim Licenca As New Licenca(Licenca.Columns.Fk_Escola, IDEscola)

            Return Licenca.LicencaX


        End Function

        ''' <summary>
        ''' Loading by school first makes Save update that school's existing row, or fill a fresh
        ''' record when none matched.
        ''' </summary>
        Public Sub GravaLicenca(ByVal Licenca As String, ByVal IDEscola As Integer)
            'vai gravar a licença para este produto na base de dados
            Dim LicencaObj As New Licenca(BriteRix.DAL.Licenca.Columns.Fk_Escola, IDEscola)
            LicencaObj.Fk_Escola = IDEscola
            LicencaObj.LicencaX = Licenca
            LicencaObj.Save()

        End Sub

        ''' <summary>
        ''' Asks the database for its own current time instead of using the local clock. The value
        ''' goes through CStr and is parsed back with CDateMinha. If no row comes back, today's
        ''' local date at midnight is returned.
        ''' </summary>
        Public Function DaDataServidor() As DateTime
            Dim Comando As String
            Comando = "SELECT CONVERT(DATETIME, GETDATE(), 105) AS Data"
            Dim Tabela As DataTable
            Tabela = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, Comando, SQL.EmptyParam)
            If Tabela.Rows.Count <> 0 Then
                Return UtilService.CDateMinha(CStr(Tabela.Rows(0).Item(0)))
            Else
                Return New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day)
            End If
        End Function

    End Class

    Public Class LicenseWebService

        ''' <summary>
        ''' Returns True only when a row for this school and this exact version has a non-null key.
        ''' Query failures give False.
        ''' </summary>
        Public Function VerificaTabelaLicencaTemDados(ByVal IDEscola As Integer, ByVal Versao As String) As Boolean
            Try
                Dim Licenca As New LicencaWeb(LicencaWeb.Columns.Fk_Escola, IDEscola)
                Dim HaLicenca As Boolean = False
                Dim Ds As DataSet
                Ds = DB.Select(LicencaWeb.Columns.Pk_LicencaWeb).From(LicencaWeb.Schema).Where(LicencaWeb.Columns.Fk_Escola).IsEqualTo(IDEscola).And(LicencaWeb.Columns.Versao).IsEqualTo(Versao).ExecuteDataSet
                If Ds.Tables(0).Rows.Count <> 0 Then
                    If Ds.Tables(0).Rows(0).Item(0) IsNot DBNull.Value Then
                        HaLicenca = True
                    End If
                End If
                Return HaLicenca
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Gives back an empty string when no row matches the school and version or when its
        ''' license is null.
        ''' </summary>
        Public Function LeLicencaDaBaseDados(ByVal IDEscola As Integer, ByVal Versao As String) As String
            'vai ler à base de dados a licença para instalar

            Dim Ds As DataSet
            Dim Licenca As String = ""
            Ds = DB.Select(LicencaWeb.Columns.Licenca).From(LicencaWeb.Schema).Where(LicencaWeb.Columns.Fk_Escola).IsEqualTo(IDEscola).And(LicencaWeb.Columns.Versao).IsEqualTo(Versao).ExecuteDataSet
            If Ds.Tables(0).Rows.Count <> 0 Then
                If Ds.Tables(0).Rows(0).Item(0) IsNot DBNull.Value Then
                    Licenca = CStr(Ds.Tables(0).Rows(0).Item(0))
                End If
            End If

            Return Licenca
        End Function

        Public Sub GravaLicenca(ByVal Licenca As String, ByVal IDEscola As Integer, ByVal Versao As String)
            'vai gravar a licença para este produto na base de dados
            Dim Ds As DataSet
            Dim PK As Integer = 0
            ' PK stays 0 unless a row with this school and version already exists, so the Save
            ' below updates that row or writes a record loaded from key 0.
            Ds = DB.Select(LicencaWeb.Columns.Pk_LicencaWeb).From(LicencaWeb.Schema).Where(LicencaWeb.Columns.Fk_Escola).IsEqualTo(IDEscola).And(LicencaWeb.Columns.Versao).IsEqualTo(Versao).ExecuteDataSet
            If Ds.Tables(0).Rows.Count <> 0 Then
                If Ds.Tables(0).Rows(0).Item(0) IsNot DBNull.Value Then
                    PK = CInt(Ds.Tables(0).Rows(0).Item(0))
                End If
            End If
            Dim LicencaObj As New LicencaWeb(PK)
            LicencaObj.Fk_Escola = IDEscola
            LicencaObj.Licenca = Licenca
            LicencaObj.Versao = Versao
            ' The string passed to Save is the user name SubSonic records on the row.
            LicencaObj.Save("GravaLicenca - Aplicação")
        End Sub

        Public Function DaDataServidor() As DateTime
            Dim Comando As String
            Comando = "SELECT CONVERT(DATETIME, GETDATE(), 105) AS Data"
            Dim Servico As New UtilService
            Dim Tabela As DataTable
            Tabela = SQL.Q(DataService.GetInstance("SubSonicProvider").DefaultConnectionString, Comando, SQL.EmptyParam)
            If Tabela.Rows.Count <> 0 Then
                Return UtilService.CDateMinha(CStr(Tabela.Rows(0).Item(0)))
            Else
                Return New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day)
            End If
        End Function

        ''' <summary>
        ''' Calls the license SOAP service on the first configured URL, replacing the client's
        ''' default endpoint. Any error, including an empty URL list failing First, is logged under
        ''' Caminho and returns an empty string.
        ''' </summary>
        Public Function GetLicenseFromWebService(ByVal Caminho As String, ByVal appitem As AppItem, ByVal nomeImpressao As String, ByVal nif As String, ByVal major As Integer) As String
            Dim ServicoUtil As New UtilService

            Try

                Dim wsurl = GalmelioMais.Core.Shared.LicenseWeb.ServiceUrls.First
                Dim ws = New LicensesSoapClient
                Dim ea = New System.ServiceModel.EndpointAddress(wsurl)
                ws.Endpoint.Address = ea
                Dim license As String =
                    ws.GetLicenseData(appitem, nomeImpressao, nif, major)
                Return license
            Catch ex As Exception
                ServicoUtil.WriteLogErros(Caminho, ex, "GetLicenseFromWebService")
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Fetches a license for the school's print name and NIF and stores it under the version
        ''' that the license text itself carries. Errors are logged and not rethrown, so callers get
        ''' no signal of failure.
        ''' </summary>
        Public Sub SetLicenseToBDByWebService(ByVal Caminho As String, ByVal IDEscola As Integer, ByVal app As AppItem, major As Integer)
            Dim ServicoUtil As New UtilService

            Try
                Dim EscolaObj As New Escola(IDEscola)
                Dim nomeImpressao As String = ""
                Dim nif As String = ""
                nomeImpressao = EscolaObj.NomeImpressao
                ' A school without a NIF sends an empty string to the service.
                If EscolaObj.NifHasValue Then nif = CStr(EscolaObj.Nif)

                Dim Licenca As String = GetLicenseFromWebService(Caminho, app, nomeImpressao, nif, major)
                ' An empty string is how GetLicenseFromWebService reports failure, so nothing is
                ' saved in that case.
                If Licenca <> "" Then
                    Dim LWeb As New LicenseWeb(Licenca)
                    GravaLicenca(Licenca, IDEscola, CStr(LWeb.Version))
                End If

            Catch ex As Exception
                ServicoUtil.WriteLogErros(Caminho, ex, "SetLicenseToBDByWebService")
            End Try
        End Sub

        ''' <summary>
        ''' Returns whether a stored date was found, together with that date. The first call creates
        ''' the DataAbandonou column, stamps today on every row and returns (True, today). Later
        ''' calls decode the stored value, and an empty, missing or invalid value gives (False) with
        ''' the fixed 1900 fallback date.
        ''' </summary>
        Public Function GetDataLicencaAbandonou() As Tuple(Of Boolean, DateTime)

            Dim comando = ""
            Dim dt As DataTable
            If Not Actualizacoes_Funcoes.VerificaExisteCampoTabela("D_LicencaWeb", "DataAbandonou", "SubSonicProvider") Then

                Actualizacoes_Funcoes.CriaCampo("DataAbandonou", "D_LicencaWeb", "VARCHAR(100) NULL", "SubSonicProvider")

                ' The zero-padded day, month and year are split on dashes, and the loop joins
                ' their digits with each one moved up one code point. So '0' becomes '1' and '9'
                ' becomes ':', leaving eight characters with no separators.
                Dim ddmmyyyy As String = Dates.To_ddmmyyyy_ZeroPadded(DateTime.Now)
                Dim Dt1 = Split(ddmmyyyy, "-")
                Dim settxt As String = ""
                For Each item As String In Dt1
                    For e = 1 To Len(item)
                        Dim ss As String = ChrW(AscW(Mid(item, e, 1)) + 1)
                        settxt += ss
                    Next
                Next

                ' There is no WHERE clause, so every existing row gets the same encoded value.
                comando = "UPDATE D_LicencaWeb SET DataAbandonou = @Key "
                SQL.Q(BdItem.Principal, comando, SQL.Parameter(Of String)("Key", settxt))
                Return Tuple.Create(Of Boolean, DateTime)(True, DateTime.Now.Date)

            Else
                ' MAX compares the encoded text as strings. All rows hold the same value after the
                ' first call, so this reads that value.
                comando = "SELECT MAX(DataAbandonou) AS Data FROM D_LicencaWeb "
                dt = SQL.Q(BdItem.Principal, comando, SQL.EmptyParam)

                If dt.Rows.Count > 0 Then
                    Dim str As String = DataRows.Try(Of String)(dt.Rows(0), "Data", "")
                    If Trim(str) = "" Then
                        Return Tuple.Create(Of Boolean, DateTime)(False, New Date(1900, 1, 1).Date)
                    Else
                        Dim settxt2 As String = ""
                        For e = 1 To Len(str)
                            ' Moving each character down one code point undoes the encoding, which
                            ' brings back the eight digits.
                            Dim ss As String = ChrW(AscW(Mid(str, e, 1)) - 1)
                            settxt2 += ss
                        Next
                        ' The digits are cut back into the positions 2, 2 and 4 with dashes
                        ' between them, the shape CDateMinha parses. Text of any other length or
                        ' content ends up failing Dates.IsDate.
                        Dim sData As String = Left(settxt2, 2) & "-" & Mid(settxt2, 3, 2) & "-" & Right(settxt2, 4)
                        Dim result As Boolean = Dates.IsDate(sData)
                        If result = False Then Return Tuple.Create(Of Boolean, DateTime)(False, New Date(1900, 1, 1).Date)
                        Return Tuple.Create(Of Boolean, DateTime)(True, UtilService.CDateMinha(sData).Date)
                    End If

                Else
                    Return Tuple.Create(Of Boolean, DateTime)(False, New Date(1900, 1, 1).Date)
                End If

            End If

        End Function


    End Class

End Namespace
