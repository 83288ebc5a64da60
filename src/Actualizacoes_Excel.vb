' Loads reference tables from files kept in a MISI_Util folder into SQL Server tables reached
' through a named SubSonic data provider. Each method builds its file path under CaminhoSite (web)
' or under the application directory (desktop) and returns quietly when the file is absent.
' Spreadsheet rows are read by column position through the Jet OLE DB Excel driver, and all writes
' go through SQL.X and SQL.Q on the provider's default connection string. The Coloca methods
' insert every row, while the Verifica methods check the database for each code first. The two
' Actualiza methods load a _TMP staging table, from a semicolon-delimited text file on the web
' path, then merge it into the live table. Failures are logged through ActualizacaoService on the
' web or shown in a message box on the desktop, and no handler rethrows them.
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Web
Imports System
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic
Imports System.Data
Imports GalmelioMais.Core
Imports ServiceStack.Text
Imports ServiceStack
Imports GalmelioDal

Partial Public Class Actualizacoes_Excel

#Region "MISI"

    ''' <summary>
    ''' Fills D_DisciplinasMISI from sheet Tab_Completa_Disciplinas with one INSERT per row, reading
    ''' 25 cells by position. It then applies a fixed batch of CodDisc updates and adds two columns
    ''' to C_Disciplina. Nothing checks for rows already in the table, so each run adds another full
    ''' set of rows.
    ''' </summary>
    Public Shared Sub ColocaDisciplinasMISI(ByVal NomeProvider As String, ByVal VersaoWeb As Boolean, ByVal CaminhoSite As String)

        Dim Ficheiro As String = ""

        If VersaoWeb = True Then
            ' CaminhoSite is joined without a separator, so it must already end with a backslash;
            ' the desktop branch supplies its own. The file name has no extension and is handed to
            ' Jet exactly as built.
            Ficheiro = CaminhoSite & "MISI_Util\MISI_Tab_Completa_Disciplinas"
        Else
            Ficheiro = My.Application.Info.DirectoryPath & "\MISI_Util\MISI_Tab_Completa_Disciplinas"
        End If

        ' A missing workbook is not treated as an error: the method returns before opening
        ' anything and writes no rows, no log entry and no message.
        If FileIO.FileSystem.FileExists(Ficheiro) = False Then
            Exit Sub
        End If

        Dim OleDbConn As System.Data.OleDb.OleDbConnection
        Dim OleDbc As System.Data.OleDb.OleDbCommand

        ' Jet 4.0 with Excel 8.0 reads binary .xls workbooks. No HDR setting is given, so Jet's
        ' default treats the first sheet row as column headers and never imports it as data.
        Dim StrConn As String = "Provider=Microsoft.Jet.OleDb.4.0;data source=" & Ficheiro & _
        ";Extended Properties=Excel 8.0;"

        OleDbConn = New System.Data.OleDb.OleDbConnection(StrConn)

        ' Jet names a worksheet by its sheet name followed by $, in brackets. If the workbook has
        ' no sheet of that name, the query fails and control lands in the Catch.
        Dim StrSql As String = "Select * From [Tab_Completa_Disciplinas$]"

        OleDbc = New System.Data.OleDb.OleDbCommand(StrSql, OleDbConn)

        Try
            ' Opening inside the Try sends an unreadable or locked file through the same log or
            ' message-box path as a row error.
            OleDbConn.Open()
            Dim OleDbdr As System.Data.OleDb.OleDbDataReader
            OleDbdr = OleDbc.ExecuteReader()

            ' Processing stops at the first exception. Rows already inserted stay, because no
            ' transaction wraps the loop.
            While OleDbdr.Read()

                ' All locals are declared inside the loop with defaults. A blank (DBNull) cell
                ' therefore yields 0 or an empty string, never the value from the previous row.
                Dim CodDisc As Integer = 0
                Dim Disciplina As String = ""
                Dim TemParametros As String = ""
                Dim Observacoes As String = ""
                Dim PreEscolar As String = ""
                Dim BasReg1C As String = ""
                Dim BasReg2C As String = ""
                Dim BasReg3C As String = ""
                Dim BasRec1C As String = ""
                Dim BasRec2C As String = ""
                Dim BasRec3C As String = ""
                Dim SecRegularCursosGeral As String = ""
                Dim SecRegularCursosCH As String = ""
                Dim SecRegularCursosTecnologicos As String = ""
                Dim SecRegularArtistico As String = ""
                Dim Sec_Planos_Proprios As String = ""
                Dim SecProfissional As String = ""
                Dim SecRecorrenteCursosCH As String = ""
                Dim SecRecorrenteCursosTecnologicos As String = ""
                Dim SecRecorrenteArtistico As String = ""
                Dim CEF As String = ""
                Dim EFA As String = ""
                Dim ArtisticoMusica As String = ""
                Dim ArtisticoDanca As String = ""
                Dim CET As String = ""

                ' Cells are read by index 0 to 24, so the sheet's column order must match the
                ' assignments below; header names play no part. With late binding the value is
                ' converted on assignment: a numeric cell such as 1205.0 becomes the Integer 1205,
                ' while text that cannot convert throws and ends the import.
                If OleDbdr.GetValue(0) Is DBNull.Value = False Then
                    CodDisc = OleDbdr.GetValue(0)
                End If

                If OleDbdr.GetValue(1) Is DBNull.Value = False Then
                    Disciplina = OleDbdr.GetValue(1)
                End If

                If OleDbdr.GetValue(2) Is DBNull.Value = False Then
                    TemParametros = OleDbdr.GetValue(2)
                End If

                If OleDbdr.GetValue(3) Is DBNull.Value = False Then
                    Observacoes = OleDbdr.GetValue(3)
                End If

                If OleDbdr.GetValue(4) Is DBNull.Value = False Then
                    ' A numeric cell assigned to these String variables arrives as its converted
                    ' text, so a cell holding 1 becomes "1".
                    PreEscolar = OleDbdr.GetValue(4)
                End If

                If OleDbdr.GetValue(5) Is DBNull.Value = False Then
                    BasReg1C = OleDbdr.GetValue(5)
                End If

                If OleDbdr.GetValue(6) Is DBNull.Value = False Then
                    BasReg2C = OleDbdr.GetValue(6)
                End If

                If OleDbdr.GetValue(7) Is DBNull.Value = False Then
                    BasReg3C = OleDbdr.GetValue(7)
                End If

                If OleDbdr.GetValue(8) Is DBNull.Value = False Then
                    BasRec1C = OleDbdr.GetValue(8)
                End If

                If OleDbdr.GetValue(9) Is DBNull.Value = False Then
                    BasRec2C = OleDbdr.GetValue(9)
                End If

                If OleDbdr.GetValue(10) Is DBNull.Value = False Then
                    BasRec3C = OleDbdr.GetValue(10)
                End If

                If OleDbdr.GetValue(11) Is DBNull.Value = False Then
                    SecRegularCursosGeral = OleDbdr.GetValue(11)
                End If

                If OleDbdr.GetValue(12) Is DBNull.Value = False Then
                    SecRegularCursosCH = OleDbdr.GetValue(12)
                End If

                If OleDbdr.GetValue(13) Is DBNull.Value = False Then
                    SecRegularCursosTecnologicos = OleDbdr.GetValue(13)
                End If

                If OleDbdr.GetValue(14) Is DBNull.Value = False Then
                    SecRegularArtistico = OleDbdr.GetValue(14)
                End If

                If OleDbdr.GetValue(15) Is DBNull.Value = False Then
                    Sec_Planos_Proprios = OleDbdr.GetValue(15)
                End If

                If OleDbdr.GetValue(16) Is DBNull.Value = False Then
                    SecProfissional = OleDbdr.GetValue(16)
                End If

                If OleDbdr.GetValue(17) Is DBNull.Value = False Then
                    SecRecorrenteCursosCH = OleDbdr.GetValue(17)
                End If

                If OleDbdr.GetValue(18) Is DBNull.Value = False Then
                    SecRecorrenteCursosTecnologicos = OleDbdr.GetValue(18)
                End If

                If OleDbdr.GetValue(19) Is DBNull.Value = False Then
                    SecRecorrenteArtistico = OleDbdr.GetValue(19)
                End If

                If OleDbdr.GetValue(20) Is DBNull.Value = False Then
                    CEF = OleDbdr.GetValue(20)
                End If

                If OleDbdr.GetValue(21) Is DBNull.Value = False Then
                    EFA = OleDbdr.GetValue(21)
                End If

                If OleDbdr.GetValue(22) Is DBNull.Value = False Then
                    ArtisticoMusica = OleDbdr.GetValue(22)
                End If

                If OleDbdr.GetValue(23) Is DBNull.Value = False Then
                    ArtisticoDanca = OleDbdr.GetValue(23)
                End If

                If OleDbdr.GetValue(24) Is DBNull.Value = False Then
                    CET = OleDbdr.GetValue(24)
                End If


                Dim StrQuery As String = ""

                ' CodDisc goes into the SQL text directly because it is an Integer and can only
                ' render as digits; every text column is a named parameter. CreatedOn and
                ' ModifiedOn are today's date formatted dd-MM-yyyy, which CONVERT style 105 reads
                ' back as day-month-year. Both audit user columns get one fixed name.
                StrQuery = "INSERT INTO D_DisciplinasMISI (CodDisc, Disciplina, TemParametro, Observacoes, PreEscolar, BasReg1C, BasReg2C, BasReg3C, BasRec1C, BasRec2C, BasRec3C, " & _
                     "Sec_Regular_CursosGeral, Sec_Regular_CursosCH, Sec_Regular_CursosTecnologicos, Sec_Regular_Artistico, Sec_PlanosProprios, Sec_Profissional, Sec_Recorrente_CursosCH, Sec_Recorrente_CursosTecnologicos " & _
                     ", Sec_Recorrente_Artistico, CEF, EFA, Artistico_Musica, Artistico_Danca, CET, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " & _
                     "VALUES (" & CodDisc & ", @Disciplina, @TemParametros, @Obs, @PreEscolar, @BasReg1C, @BasReg2C, @BasReg3C, @BasRec1C, @BasRec2C, @BasRec3C, @SecRegularCursosGeral, @SecRegularCursosCH, @SecRegularCursosTecnologicos, " & _
                     "@SecRegularArtistico, @Sec_Planos_Proprios, @SecProfissional, @SecRecorrenteCursosCH, @SecRecorrenteCursosTecnologicos, @SecRecorrenteArtistico, @CEF, @EFA, @ArtisticoMusica, @ArtisticoDanca, @CET, CONVERT(DATETIME,'" & Date.Now.ToString("dd-MM-yyyy") & "',105), 'GALMELIO_MIRETEC', CONVERT(DATETIME,'" & Date.Now.ToString("dd-MM-yyyy") & "',105), 'GALMELIO_MIRETEC')"

                ' Rows with a blank Disciplina are skipped even when they carry a code. This also
                ' drops empty rows at the end of the sheet's used range.
                If Disciplina <> "" Then
                    ' Each parameter name matches a placeholder in StrQuery without its @ prefix.
                    ' TemParametros and Obs feed the columns TemParametro and Observacoes, so the
                    ' names differ between the placeholders and the table.
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrQuery, SQL.Parameter(Of String)("Disciplina", Disciplina), SQL.Parameter(Of String)("TemParametros", TemParametros), _
                SQL.Parameter(Of String)("Obs", Observacoes), SQL.Parameter(Of String)("PreEscolar", PreEscolar), SQL.Parameter(Of String)("BasReg1C", BasReg1C), SQL.Parameter(Of String)("BasReg2C", BasReg2C), _
                SQL.Parameter(Of String)("BasReg3C", BasReg3C), SQL.Parameter(Of String)("BasRec1C", BasRec1C), SQL.Parameter(Of String)("BasRec2C", BasRec2C), SQL.Parameter(Of String)("BasRec3C", BasRec3C), _
                SQL.Parameter(Of String)("SecRegularCursosGeral", SecRegularCursosGeral), SQL.Parameter(Of String)("SecRegularCursosCH", SecRegularCursosCH), SQL.Parameter(Of String)("SecRegularCursosTecnologicos", SecRegularCursosTecnologicos), _
                SQL.Parameter(Of String)("SecRegularArtistico", SecRegularArtistico), SQL.Parameter(Of String)("Sec_Planos_Proprios", Sec_Planos_Proprios), SQL.Parameter(Of String)("SecProfissional", SecProfissional), _
                SQL.Parameter(Of String)("SecRecorrenteCursosCH", SecRecorrenteCursosCH), SQL.Parameter(Of String)("SecRecorrenteCursosTecnologicos", SecRecorrenteCursosTecnologicos), SQL.Parameter(Of String)("SecRecorrenteArtistico", SecRecorrenteArtistico), _
                SQL.Parameter(Of String)("CEF", CEF), SQL.Parameter(Of String)("EFA", EFA), SQL.Parameter(Of String)("ArtisticoMusica", ArtisticoMusica), SQL.Parameter(Of String)("ArtisticoDanca", ArtisticoDanca), SQL.Parameter(Of String)("CET", CET))
                End If

            End While

            ' The reader is closed once the sheet is exhausted. The statements that follow run on
            ' the SQL Server connection, not on the workbook connection.
            OleDbdr.Close()

            Dim Str As String = ""

            ' Ten fixed UPDATEs set CodDisc on specific PK_DisciplinasMISI values, sent as one
            ' batch separated by semicolons. They sit inside the same Try after the loop, so they
            ' run only after the whole sheet was inserted without an exception.
            Str = "UPDATE D_DisciplinasMISI SET CodDisc = 72301 WHERE (PK_DisciplinasMISI = 153); " & _
                  "UPDATE D_DisciplinasMISI SET CodDisc = 34303 WHERE (PK_DisciplinasMISI = 214); " & _
                  "UPDATE D_DisciplinasMISI SET CodDisc = 81301 WHERE (PK_DisciplinasMISI = 226); " & _
                  "UPDATE D_DisciplinasMISI SET CodDisc = 52338 WHERE (PK_DisciplinasMISI = 305); " & _
                  "UPDATE D_DisciplinasMISI SET CodDisc = 85102 WHERE (PK_DisciplinasMISI = 476); " & _
                  "UPDATE D_DisciplinasMISI SET CodDisc = 14201 WHERE (PK_DisciplinasMISI = 489); " & _
                  "UPDATE D_DisciplinasMISI SET CodDisc = 44206 WHERE (PK_DisciplinasMISI = 520); " & _
                  "UPDATE D_DisciplinasMISI SET CodDisc = 14202 WHERE (PK_DisciplinasMISI = 567); " & _
                  "UPDATE D_DisciplinasMISI SET CodDisc = 52019 WHERE (PK_DisciplinasMISI = 607); " & _
                  "UPDATE D_DisciplinasMISI SET CodDisc = 85101 WHERE (PK_DisciplinasMISI = 804) "

            ' SQL.EmptyParam stands in for the parameter list when the statement has no
            ' placeholders.
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.EmptyParam)

            ' Both columns are created on C_Disciplina as nullable, so existing rows get NULL.
            ' These calls pass the fixed provider name "SubSonicProvider", not NomeProvider.
            Actualizacoes_Funcoes.CriaCampo("Cod_MISI", "C_Disciplina", "INT NULL", "SubSonicProvider")
            Actualizacoes_Funcoes.CriaCampo("PodeMexerCodMISI", "C_Disciplina", "BIT NULL", "SubSonicProvider")

        Catch ex As Exception

            ' The exception is consumed here, so callers get no signal that the import stopped.
            ' The table keeps whatever rows were inserted before the failure.
            If VersaoWeb = True Then
                DAL.ActualizacaoService.EscreveLogErro("Coloca Disciplinas MISI", ex.ToString())
            Else
                MsgBox(ex.ToString)
            End If

        Finally

            ' Dispose in Finally closes the Excel connection on success and failure alike, so the
            ' workbook is not left open when an exception skipped the reader's Close.
            OleDbConn.Dispose()

        End Try


    End Sub


    ''' <summary>
    ''' Applies a second sheet, Tab_Completa_Disciplinas_Update, as an upsert keyed by CodDisc. A
    ''' row with a new code is inserted with all 25 columns; a row whose code exists only gets
    ''' Disciplina and TemParametro rewritten. Once a row with CodigoDiscReferencia exists, later
    ''' calls return before reading the file.
    ''' </summary>
    Public Shared Sub VerificaNovasDisciplinasMISI(ByVal NomeProvider As String, ByVal VersaoWeb As Boolean, ByVal CaminhoSite As String, ByVal CodigoDiscReferencia As String)

        Dim Ficheiro As String = ""
        Dim StrQuery As String = ""

        ' This query runs before the file check, so the database is consulted even when the
        ' workbook is absent.
        StrQuery = "SELECT PK_DisciplinasMISI FROM D_DisciplinasMISI WHERE (CodDisc = @CodigoDiscReferencia) GROUP BY PK_DisciplinasMISI"

        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrQuery, SQL.Parameter(Of String)("CodigoDiscReferencia", CodigoDiscReferencia))

        ' Any match, one or many, ends the method with nothing read.
        If dt.Rows.Count > 0 Then
            Exit Sub

        End If

        If VersaoWeb = True Then
            ' Same path rules as the first import: CaminhoSite must end with a separator, and the
            ' file name has no extension.
            Ficheiro = CaminhoSite & "MISI_Util\MISI_Tab_Completa_Disciplinas_Update"
        Else
            Ficheiro = My.Application.Info.DirectoryPath & "\MISI_Util\MISI_Tab_Completa_Disciplinas_Update"
        End If

        If FileIO.FileSystem.FileExists(Ficheiro) = False Then
            Exit Sub
        End If

        Dim OleDbConn As System.Data.OleDb.OleDbConnection
        Dim OleDbc As System.Data.OleDb.OleDbCommand

        Dim StrConn As String = "Provider=Microsoft.Jet.OleDb.4.0;data source=" & Ficheiro & _
        ";Extended Properties=Excel 8.0;"

        OleDbConn = New System.Data.OleDb.OleDbConnection(StrConn)

        Dim StrSql As String = "Select * From [Tab_Completa_Disciplinas_Update$] "

        OleDbc = New System.Data.OleDb.OleDbCommand(StrSql, OleDbConn)

        Try
            OleDbConn.Open()
            Dim OleDbdr As System.Data.OleDb.OleDbDataReader
            OleDbdr = OleDbc.ExecuteReader()

            ' Each row is read, its code looked up, then inserted or updated. Each lookup sees
            ' rows inserted earlier in this loop, so a code repeated further down the sheet
            ' updates the row its first occurrence created.
            While OleDbdr.Read()

                ' Declared per row, so blank cells fall back to 0 or "" rather than keeping the
                ' previous row's values.
                Dim CodDisc As Integer = 0
                Dim Disciplina As String = ""
                Dim TemParametros As String = ""
                Dim Observacoes As String = ""
                Dim PreEscolar As String = ""
                Dim BasReg1C As String = ""
                Dim BasReg2C As String = ""
                Dim BasReg3C As String = ""
                Dim BasRec1C As String = ""
                Dim BasRec2C As String = ""
                Dim BasRec3C As String = ""
                Dim SecRegularCursosGeral As String = ""
                Dim SecRegularCursosCH As String = ""
                Dim SecRegularCursosTecnologicos As String = ""
                Dim SecRegularArtistico As String = ""
                Dim Sec_Planos_Proprios As String = ""
                Dim SecProfissional As String = ""
                Dim SecRecorrenteCursosCH As String = ""
                Dim SecRecorrenteCursosTecnologicos As String = ""
                Dim SecRecorrenteArtistico As String = ""
                Dim CEF As String = ""
                Dim EFA As String = ""
                Dim ArtisticoMusica As String = ""
                Dim ArtisticoDanca As String = ""
                Dim CET As String = ""

                ' Column positions must match the first sheet: index 0 is the code, 1 Disciplina,
                ' 2 TemParametros, and so on up to 24.
                If OleDbdr.GetValue(0) Is DBNull.Value = False Then
                    CodDisc = OleDbdr.GetValue(0)
                End If

                If OleDbdr.GetValue(1) Is DBNull.Value = False Then
                    Disciplina = OleDbdr.GetValue(1)
                End If

                If OleDbdr.GetValue(2) Is DBNull.Value = False Then
                    TemParametros = OleDbdr.GetValue(2)
                End If

                If OleDbdr.GetValue(3) Is DBNull.Value = False Then
                    Observacoes = OleDbdr.GetValue(3)
                End If

                If OleDbdr.GetValue(4) Is DBNull.Value = False Then
                    PreEscolar = OleDbdr.GetValue(4)
                End If

                If OleDbdr.GetValue(5) Is DBNull.Value = False Then
                    BasReg1C = OleDbdr.GetValue(5)
                End If

                If OleDbdr.GetValue(6) Is DBNull.Value = False Then
                    BasReg2C = OleDbdr.GetValue(6)
                End If

                If OleDbdr.GetValue(7) Is DBNull.Value = False Then
                    BasReg3C = OleDbdr.GetValue(7)
                End If

                If OleDbdr.GetValue(8) Is DBNull.Value = False Then
                    BasRec1C = OleDbdr.GetValue(8)
                End If

                If OleDbdr.GetValue(9) Is DBNull.Value = False Then
                    BasRec2C = OleDbdr.GetValue(9)
                End If

                If OleDbdr.GetValue(10) Is DBNull.Value = False Then
                    BasRec3C = OleDbdr.GetValue(10)
                End If

                If OleDbdr.GetValue(11) Is DBNull.Value = False Then
                    SecRegularCursosGeral = OleDbdr.GetValue(11)
                End If

                If OleDbdr.GetValue(12) Is DBNull.Value = False Then
                    SecRegularCursosCH = OleDbdr.GetValue(12)
                End If

                If OleDbdr.GetValue(13) Is DBNull.Value = False Then
                    SecRegularCursosTecnologicos = OleDbdr.GetValue(13)
                End If

                If OleDbdr.GetValue(14) Is DBNull.Value = False Then
                    SecRegularArtistico = OleDbdr.GetValue(14)
                End If

                If OleDbdr.GetValue(15) Is DBNull.Value = False Then
                    Sec_Planos_Proprios = OleDbdr.GetValue(15)
                End If

                If OleDbdr.GetValue(16) Is DBNull.Value = False Then
                    SecProfissional = OleDbdr.GetValue(16)
                End If

                If OleDbdr.GetValue(17) Is DBNull.Value = False Then
                    SecRecorrenteCursosCH = OleDbdr.GetValue(17)
                End If

                If OleDbdr.GetValue(18) Is DBNull.Value = False Then
                    SecRecorrenteCursosTecnologicos = OleDbdr.GetValue(18)
                End If

                If OleDbdr.GetValue(19) Is DBNull.Value = False Then
                    SecRecorrenteArtistico = OleDbdr.GetValue(19)
                End If

                If OleDbdr.GetValue(20) Is DBNull.Value = False Then
                    CEF = OleDbdr.GetValue(20)
                End If

                If OleDbdr.GetValue(21) Is DBNull.Value = False Then
                    EFA = OleDbdr.GetValue(21)
                End If

                If OleDbdr.GetValue(22) Is DBNull.Value = False Then
                    ArtisticoMusica = OleDbdr.GetValue(22)
                End If

                If OleDbdr.GetValue(23) Is DBNull.Value = False Then
                    ArtisticoDanca = OleDbdr.GetValue(23)
                End If

                If OleDbdr.GetValue(24) Is DBNull.Value = False Then
                    CET = OleDbdr.GetValue(24)
                End If

                ' CodDisc is embedded as digits. A blank code cell leaves it at 0, so the lookup
                ' then matches any existing row whose CodDisc is 0.
                StrQuery = "SELECT PK_DisciplinasMISI FROM D_DisciplinasMISI WHERE (CodDisc = " & CodDisc & ") GROUP BY PK_DisciplinasMISI"

                ' The lookup runs for every row, including rows that the blank-Disciplina test
                ' below then skips.
                Dim DtExiste As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrQuery, SQL.EmptyParam)

                If Disciplina <> "" Then

                    ' With no match, a full INSERT is built with today's audit values; otherwise
                    ' the key in the first result row is updated.
                    If DtExiste.Rows.Count = 0 Then
                        StrQuery = "INSERT INTO D_DisciplinasMISI (CodDisc, Disciplina, TemParametro, Observacoes, PreEscolar, BasReg1C, BasReg2C, BasReg3C, BasRec1C, BasRec2C, BasRec3C, " & _
                 "Sec_Regular_CursosGeral, Sec_Regular_CursosCH, Sec_Regular_CursosTecnologicos, Sec_Regular_Artistico, Sec_PlanosProprios, Sec_Profissional, Sec_Recorrente_CursosCH, Sec_Recorrente_CursosTecnologicos " & _
                 ", Sec_Recorrente_Artistico, CEF, EFA, Artistico_Musica, Artistico_Danca, CET, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) " & _
                 "VALUES (" & CodDisc & ", @Disciplina, @TemParametros, @Obs, @PreEscolar, @BasReg1C, @BasReg2C, @BasReg3C, @BasRec1C, @BasRec2C, @BasRec3C, @SecRegularCursosGeral, @SecRegularCursosCH, @SecRegularCursosTecnologicos, " & _
                 "@SecRegularArtistico, @Sec_Planos_Proprios, @SecProfissional, @SecRecorrenteCursosCH, @SecRecorrenteCursosTecnologicos, @SecRecorrenteArtistico, @CEF, @EFA, @ArtisticoMusica, @ArtisticoDanca, @CET, CONVERT(DATETIME,'" & Date.Now.ToString("dd-MM-yyyy") & "',105), 'GALMELIO_MIRETEC', CONVERT(DATETIME,'" & Date.Now.ToString("dd-MM-yyyy") & "',105), 'GALMELIO_MIRETEC')"
                    Else
                        ' When several rows share the code, only Rows(0) is updated, and without
                        ' ORDER BY the database decides which key comes first. Every other column,
                        ' including the audit columns, keeps its stored value.
                        StrQuery = "UPDATE D_DisciplinasMISI SET Disciplina = @Disciplina, TemParametro = @TemParametros WHERE (PK_DisciplinasMISI = " & CInt(DtExiste.Rows(0)(0)) & ")"
                    End If


                    ' The full parameter list is passed for either statement, but the UPDATE text
                    ' refers only to @Disciplina and @TemParametros.
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, StrQuery, SQL.Parameter(Of String)("Disciplina", Disciplina), SQL.Parameter(Of String)("TemParametros", TemParametros), _
                SQL.Parameter(Of String)("Obs", Observacoes), SQL.Parameter(Of String)("PreEscolar", PreEscolar), SQL.Parameter(Of String)("BasReg1C", BasReg1C), SQL.Parameter(Of String)("BasReg2C", BasReg2C), _
                SQL.Parameter(Of String)("BasReg3C", BasReg3C), SQL.Parameter(Of String)("BasRec1C", BasRec1C), SQL.Parameter(Of String)("BasRec2C", BasRec2C), SQL.Parameter(Of String)("BasRec3C", BasRec3C), _
                SQL.Parameter(Of String)("SecRegularCursosGeral", SecRegularCursosGeral), SQL.Parameter(Of String)("SecRegularCursosCH", SecRegularCursosCH), SQL.Parameter(Of String)("SecRegularCursosTecnologicos", SecRegularCursosTecnologicos), _
                SQL.Parameter(Of String)("SecRegularArtistico", SecRegularArtistico), SQL.Parameter(Of String)("Sec_Planos_Proprios", Sec_Planos_Proprios), SQL.Parameter(Of String)("SecProfissional", SecProfissional), _
                SQL.Parameter(Of String)("SecRecorrenteCursosCH", SecRecorrenteCursosCH), SQL.Parameter(Of String)("SecRecorrenteCursosTecnologicos", SecRecorrenteCursosTecnologicos), SQL.Parameter(Of String)("SecRecorrenteArtistico", SecRecorrenteArtistico), _
                SQL.Parameter(Of String)("CEF", CEF), SQL.Parameter(Of String)("EFA", EFA), SQL.Parameter(Of String)("ArtisticoMusica", ArtisticoMusica), SQL.Parameter(Of String)("ArtisticoDanca", ArtisticoDanca), SQL.Parameter(Of String)("CET", CET))

                End If

            End While

            ' Reached only when every row succeeded; after an exception, the Finally below
            ' disposes the connection instead.
            OleDbdr.Close()

        Catch ex As Exception

            If VersaoWeb = True Then
                DAL.ActualizacaoService.EscreveLogErro("Verifica Novas Disciplinas MISI", ex.ToString())
            Else
                MsgBox(ex.ToString)
            End If

        Finally

            OleDbConn.Dispose()

        End Try


    End Sub

    ''' <summary>
    ''' Copies sheet MISI_EscolasPrivadas into D_EscolasPrivadoMISI, three cells per row,
    ''' left-padding the code with zeros to seven characters. Every row is inserted, blank ones
    ''' included, and nothing checks for codes already stored.
    ''' </summary>
    Public Shared Sub ColocaEscolasPrivadasMISI(ByVal NomeProvider As String, ByVal VersaoWeb As Boolean, ByVal CaminhoSite As String)

        Dim Ficheiro As String = ""

        ' CaminhoSite must end with a separator here as well; the file name carries no extension.
        If VersaoWeb = True Then
            Ficheiro = CaminhoSite & "MISI_Util\MISI_EscolasPrivadas"
        Else
            Ficheiro = My.Application.Info.DirectoryPath & "\MISI_Util\MISI_EscolasPrivadas"
        End If

        If FileIO.FileSystem.FileExists(Ficheiro) = False Then
            Exit Sub
        End If

        Dim OleDbConn As System.Data.OleDb.OleDbConnection
        Dim OleDbc As System.Data.OleDb.OleDbCommand

        Dim StrConn As String = "Provider=Microsoft.Jet.OleDb.4.0;data source=" & Ficheiro & _
        ";Extended Properties=Excel 8.0;"

        OleDbConn = New System.Data.OleDb.OleDbConnection(StrConn)

        Dim StrSql As String = "Select * From [MISI_EscolasPrivadas$]"

        OleDbc = New System.Data.OleDb.OleDbCommand(StrSql, OleDbConn)

        Try
            OleDbConn.Open()
            Dim OleDbdr As System.Data.OleDb.OleDbDataReader
            OleDbdr = OleDbc.ExecuteReader()

            ' One INSERT per sheet row, in sheet order.
            While OleDbdr.Read()

                Dim Codigo As String = ""
                Dim Designacao As String = ""
                Dim DRE As String = ""

                If OleDbdr.GetValue(0) Is DBNull.Value = False Then
                    Codigo = OleDbdr.GetValue(0)
                End If

                If OleDbdr.GetValue(1) Is DBNull.Value = False Then
                    Designacao = OleDbdr.GetValue(1)
                End If

                If OleDbdr.GetValue(2) Is DBNull.Value = False Then
                    DRE = OleDbdr.GetValue(2)
                End If

                ' A code stored as a number in Excel arrives without leading zeros. For "4321" the
                ' length is 4, so the loop runs for x = 5, 6 and 7 and gives "0004321". A code of
                ' seven or more characters leaves the loop empty and is kept as read; a blank code
                ' becomes "0000000".
                Dim PosCodigo As Integer = Codigo.Length()

                For x As Integer = PosCodigo + 1 To 7
                    Codigo = "0" & Codigo
                Next

                Dim Str As String = ""

                ' All three values are parameters, so names containing quotes need no escaping.
                Str = "INSERT INTO D_EscolasPrivadoMISI (Codigo, Designacao, DRE) " & _
                     "VALUES (@Codigo, @Designacao, @DRE)"

                ' An insert failure here ends the loop through the Catch, and rows inserted before
                ' it remain stored.
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.Parameter(Of String)("Codigo", Codigo), SQL.Parameter(Of String)("Designacao", Designacao), SQL.Parameter(Of String)("DRE", DRE))

            End While

            OleDbdr.Close()

        Catch ex As Exception

            If VersaoWeb = True Then
                DAL.ActualizacaoService.EscreveLogErro("Coloca Escolas Privadas MISI", ex.ToString())
            Else
                MsgBox(ex.ToString)
            End If

        Finally

            OleDbConn.Dispose()

        End Try


    End Sub

    ''' <summary>
    ''' Copies sheet MISI_CursosCEF_EFA_Prof into D_CursosCEF_EFA_Prof_MEMISI as code and
    ''' description pairs with audit values. Every row is inserted without checking for blanks or
    ''' existing codes. VerificaNovosCursosCEF_EFA_Prof_MISI reads the same file and adds only the
    ''' missing codes.
    ''' </summary>
    Public Shared Sub ColocaCursosCEF_EFA_Prof_MISI(ByVal NomeProvider As String, ByVal VersaoWeb As Boolean, ByVal CaminhoSite As String)

        Dim Ficheiro As String = ""

        If VersaoWeb = True Then
            Ficheiro = CaminhoSite & "MISI_Util\MISI_CursosCEF_EFA_Prof"
        Else
            Ficheiro = My.Application.Info.DirectoryPath & "\MISI_Util\MISI_CursosCEF_EFA_Prof"
        End If

        If FileIO.FileSystem.FileExists(Ficheiro) = False Then
            Exit Sub
        End If

        Dim OleDbConn As System.Data.OleDb.OleDbConnection
        Dim OleDbc As System.Data.OleDb.OleDbCommand

        Dim StrConn As String = "Provider=Microsoft.Jet.OleDb.4.0;data source=" & Ficheiro & _
        ";Extended Properties=Excel 8.0;"

        OleDbConn = New System.Data.OleDb.OleDbConnection(StrConn)

        Dim StrSql As String = "Select * From [MISI_CursosCEF_EFA_Prof$]"

        OleDbc = New System.Data.OleDb.OleDbCommand(StrSql, OleDbConn)

        Try
            OleDbConn.Open()
            Dim OleDbdr As System.Data.OleDb.OleDbDataReader
            OleDbdr = OleDbc.ExecuteReader()

            While OleDbdr.Read()

                Dim Codigo As String = ""
                Dim Designacao As String = ""

                ' Only the first two cells are read; any further columns in the sheet are ignored.
                If OleDbdr.GetValue(0) Is DBNull.Value = False Then
                    Codigo = OleDbdr.GetValue(0)
                End If

                If OleDbdr.GetValue(1) Is DBNull.Value = False Then
                    Designacao = OleDbdr.GetValue(1)
                End If

                Dim Str As String = ""

                ' The audit dates use the same dd-MM-yyyy text and CONVERT style 105 pairing as
                ' the discipline imports. The user-name literal here has a hyphen where the
                ' discipline imports have an underscore.
                Str = "INSERT INTO D_CursosCEF_EFA_Prof_MEMISI (CodigoMISI, Descricao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) VALUES (@Codigo, @Designacao, CONVERT(DATETIME,'" & Date.Now.ToString("dd-MM-yyyy") & "', 105), 'GALMELIO-MIRETEC', CONVERT(DATETIME,'" & Date.Now.ToString("dd-MM-yyyy") & "', 105), 'GALMELIO-MIRETEC')"
                SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.Parameter(Of String)("Codigo", Codigo), SQL.Parameter(Of String)("Designacao", Designacao))

            End While

            OleDbdr.Close()

        Catch ex As Exception

            If VersaoWeb = True Then
                DAL.ActualizacaoService.EscreveLogErro("Coloca Cursos CEF, EFA, e PROF. MISI", ex.ToString())
            Else
                MsgBox(ex.ToString)
            End If

        Finally

            ' Runs on every path, so the workbook connection is released even when an insert
            ' failed.
            OleDbConn.Dispose()

        End Try


    End Sub

    ''' <summary>
    ''' Adds courses from the same sheet whose codes are not yet stored. It filters twice: once in
    ''' the Jet query, against a NOT IN list built from the stored codes, and again per row against
    ''' the database just before inserting.
    ''' </summary>
    Public Shared Sub VerificaNovosCursosCEF_EFA_Prof_MISI(ByVal NomeProvider As String, ByVal VersaoWeb As Boolean, ByVal CaminhoSite As String)

        Dim Ficheiro As String = ""
        ' The list is seeded with -1 so it is never empty. With no stored codes the filter reads
        ' NOT IN (-1); with codes 10 and 20 it becomes NOT IN (-1, 10, 20).
        Dim CondWhere As String = "(-1"
        Dim Str As String = ""

        If VersaoWeb = True Then
            Ficheiro = CaminhoSite & "MISI_Util\MISI_CursosCEF_EFA_Prof"
        Else
            Ficheiro = My.Application.Info.DirectoryPath & "\MISI_Util\MISI_CursosCEF_EFA_Prof"
        End If

        If FileIO.FileSystem.FileExists(Ficheiro) = False Then
            Exit Sub
        End If

        ' Every stored code is read, so the filter text grows with the size of the table.
        Str = "SELECT CodigoMISI FROM D_CursosCEF_EFA_Prof_MEMISI "

        Dim dt As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.EmptyParam)

        For Each drw As DataRow In dt.Rows
            ' Codes are appended unquoted, so the sheet's CodCurso values are compared as numbers.
            CondWhere &= ", " & CStr(drw("CodigoMISI"))
        Next

        CondWhere = CondWhere & ")"

        Dim OleDbConn As System.Data.OleDb.OleDbConnection
        Dim OleDbc As System.Data.OleDb.OleDbCommand

        Dim StrConn As String = "Provider=Microsoft.Jet.OleDb.4.0;data source=" & Ficheiro & _
        ";Extended Properties=Excel 8.0;"

        OleDbConn = New System.Data.OleDb.OleDbConnection(StrConn)

        ' Jet resolves [CodCurso] from the header row, so the sheet's first row must hold that
        ' exact column name or the query fails into the Catch.
        Dim StrSql As String = "Select * From [MISI_CursosCEF_EFA_Prof$] WHERE ([CodCurso] NOT IN " & CondWhere & ")"

        OleDbc = New System.Data.OleDb.OleDbCommand(StrSql, OleDbConn)

        Try
            OleDbConn.Open()
            Dim OleDbdr As System.Data.OleDb.OleDbDataReader
            OleDbdr = OleDbc.ExecuteReader()

            ' Only rows whose code passed the Jet filter reach this loop.
            While OleDbdr.Read()

                Dim Codigo As String = ""
                Dim Designacao As String = ""

                If OleDbdr.GetValue(0) Is DBNull.Value = False Then
                    Codigo = OleDbdr.GetValue(0)
                End If

                If OleDbdr.GetValue(1) Is DBNull.Value = False Then
                    Designacao = OleDbdr.GetValue(1)
                End If

                Str = "SELECT PK_CursoCEF_EFA_Prof_MEMISI FROM D_CursosCEF_EFA_Prof_MEMISI WHERE (CodigoMISI = @Codigo) GROUP BY PK_CursoCEF_EFA_Prof_MEMISI"

                ' The per-row lookup also sees rows inserted earlier in this loop, so a code
                ' repeated in the sheet is inserted only once.
                Dim DtExiste As DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.Parameter(Of String)("Codigo", Codigo))

                ' Rows with a blank description are skipped. And evaluates both sides, which
                ' changes nothing here because neither side has effects.
                If DtExiste.Rows.Count = 0 And Designacao <> "" Then

                    Str = "INSERT INTO D_CursosCEF_EFA_Prof_MEMISI (CodigoMISI, Descricao, CreatedOn, CreatedBy, ModifiedOn, ModifiedBy) VALUES (@Codigo, @Designacao, CONVERT(DATETIME,'" & Date.Now.ToString("dd-MM-yyyy") & "', 105), 'GALMELIO-MIRETEC', CONVERT(DATETIME,'" & Date.Now.ToString("dd-MM-yyyy") & "', 105), 'GALMELIO-MIRETEC')"
                    SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.Parameter(Of String)("Codigo", Codigo), SQL.Parameter(Of String)("Designacao", Designacao))

                End If

            End While

            OleDbdr.Close()

        Catch ex As Exception

            If VersaoWeb = True Then
                ' The log label is the same one used by ColocaCursosCEF_EFA_Prof_MISI, so entries
                ' from the two methods share a name.
                DAL.ActualizacaoService.EscreveLogErro("Coloca Cursos CEF, EFA, e PROF. MISI", ex.ToString())
            Else
                MsgBox(ex.ToString)
            End If

        Finally

            OleDbConn.Dispose()

        End Try


    End Sub

    ''' <summary>
    ''' Rebuilds D_EscolasMISI from an external list. Rows go first into the staging table
    ''' D_EscolasMISI_TMP, from a semicolon-delimited text file on the web path or the MISI_Escolas
    ''' sheet on the desktop. The merge then makes the live table match staging: schools in the file
    ''' are updated or added, and schools absent from it are deleted.
    ''' </summary>
    Public Shared Sub ActualizaEscolasMISI(ByVal NomeProvider As String, ByVal VersaoWeb As Boolean, ByVal CaminhoSite As String)

        Dim Ficheiro As String = ""
        Dim Str As String = ""
        ' Used only for FazTextoSQL, through which Nome is written into the INSERT text rather
        ' than passed as a parameter.
        Dim Util As New BriteRix.DAL.UtilService

        ' The staging table is created only when missing and is never emptied before loading. Rows
        ' left by a run that stopped before the DROP are therefore merged again, together with
        ' this run's rows.
        If Actualizacoes_Funcoes.VerificaExisteTabela("D_EscolasMISI_TMP", NomeProvider) = False Then

            Str = "CREATE TABLE [dbo].[D_EscolasMISI_TMP] (Cod_Escola INT NULL, Agrup_ID INT NULL, Nome VARCHAR(255) NULL, Sede VARCHAR(50) NULL, Freguesia VARCHAR(50) NULL)"
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.EmptyParam)
        End If

        If VersaoWeb = True Then
            ' The two modes read different formats: a CSV with a fixed name on the web, and a
            ' workbook without extension on the desktop.
            Ficheiro = CaminhoSite & "MISI_Util\Escolas20112012.csv"
        Else
            Ficheiro = My.Application.Info.DirectoryPath & "\MISI_Util\MISI_Escolas"
        End If

        ' A missing file returns after the staging table may already have been created, and that
        ' table is left in place for the next run.
        If FileIO.FileSystem.FileExists(Ficheiro) = False Then
            Exit Sub
        End If

        If VersaoWeb = False Then

            Dim OleDbConn As System.Data.OleDb.OleDbConnection
            Dim OleDbc As System.Data.OleDb.OleDbCommand

            Dim StrConn As String = "Provider=Microsoft.Jet.OleDb.4.0;data source=" & Ficheiro & _
            ";Extended Properties=Excel 8.0;"

            OleDbConn = New System.Data.OleDb.OleDbConnection(StrConn)

            Dim StrSql As String = "Select * From [MISI_Escolas$]"

            OleDbc = New System.Data.OleDb.OleDbCommand(StrSql, OleDbConn)

            Try
                OleDbConn.Open()
                Dim OleDbdr As System.Data.OleDb.OleDbDataReader
                OleDbdr = OleDbc.ExecuteReader()

                ' One staging INSERT per sheet row that has a school code.
                While OleDbdr.Read()

                    Dim Codigo As String = ""
                    Dim Agrupamento As String = ""
                    Dim Nome As String = ""
                    Dim Sede As String = ""
                    Dim Freguesia As String = ""

                    If OleDbdr.GetValue(0) Is DBNull.Value = False Then
                        Codigo = OleDbdr.GetValue(0)
                    End If

                    If OleDbdr.GetValue(1) Is DBNull.Value = False Then
                        Agrupamento = OleDbdr.GetValue(1)
                    End If

                    If OleDbdr.GetValue(2) Is DBNull.Value = False Then
                        Nome = OleDbdr.GetValue(2)
                    End If

                    If OleDbdr.GetValue(3) Is DBNull.Value = False Then
                        Sede = OleDbdr.GetValue(3)
                    End If

                    If OleDbdr.GetValue(4) Is DBNull.Value = False Then
                        Freguesia = OleDbdr.GetValue(4)
                    End If


                    ' Rows without a school code are not staged, so this method never puts NULL in
                    ' the staging key. That keeps the NOT IN in the delete step meaningful, since
                    ' NOT IN against a subquery that returns NULL matches no row.
                    If Codigo <> "" Then

                        ' An empty group code leaves Agrup_ID out of the column list, so the
                        ' column is stored as NULL rather than converted from an empty string. The
                        ' Agrup_ID parameter is still passed but not referenced.
                        If Agrupamento = "" Then
                            Str = "INSERT INTO D_EscolasMISI_TMP (Cod_Escola, Nome, Sede, Freguesia) VALUES (@Codigo, '" & Util.FazTextoSQL(Nome) & "', @Sede, @Freguesia)"
                        Else
                            Str = "INSERT INTO D_EscolasMISI_TMP (Cod_Escola, Agrup_ID, Nome, Sede, Freguesia) VALUES (@Codigo, @Agrup_ID, '" & Util.FazTextoSQL(Nome) & "', @Sede, @Freguesia)"
                        End If
                        ' Codes travel as String parameters into INT columns and SQL Server
                        ' converts them. Text that is not a number makes the insert fail, which
                        ' ends this branch through the Catch below.
                        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.Parameter(Of String)("Codigo", Codigo), SQL.Parameter(Of String)("Agrup_ID", Agrupamento), SQL.Parameter(Of String)("Sede", Sede), SQL.Parameter(Of String)("Freguesia", Freguesia))

                    End If

                End While

                OleDbdr.Close()

            Catch ex As Exception

                If VersaoWeb = True Then
                    DAL.ActualizacaoService.EscreveLogErro("Actualiza Escolas MISI - Excel", ex.ToString())
                Else
                    MsgBox(ex.ToString)
                End If
                ' Returning from the Catch still runs the Finally, so the connection is disposed.
                Exit Sub

            Finally

                OleDbConn.Dispose()

            End Try

        Else

            ' The web file is read whole with the UTF-7 encoding and split on carriage returns
            ' only. In a CRLF file every line after the first therefore starts with the line feed,
            ' and a line holding just that line feed has length 1.
            Dim Texto As String = FileIO.FileSystem.ReadAllText(Ficheiro, System.Text.Encoding.UTF7)
            Dim Linhas As String() = Texto.Split(vbCr)

            For Each LinhaTmp In Linhas
                ' Trim removes spaces only, so a lone line feed survives it; the length-1 test
                ' catches that case. The Then branch is empty, so both kinds of line are ignored
                ' and every other line is processed in Else.
                If Trim(LinhaTmp) = "" Or LinhaTmp.Length() = 1 Then
                Else

                    ' Split ignores quoting, so a semicolon inside a name shifts the fields after
                    ' it. Vector(1) to Vector(4) are read without checking the field count, so a
                    ' line with fewer than five fields throws. This branch has no handler, so that
                    ' exception, like any failing insert below, leaves the method before the
                    ' merge.
                    Dim Vector() As String = Split(LinhaTmp, ";")

                    Dim Cod_Escola As String = ""
                    Dim Agrup_ID As String = ""
                    Dim Nome As String = ""
                    Dim Sede As String = ""
                    Dim Freguesia As String = ""

                    If Trim(Vector(0)) <> "" Then
                        Cod_Escola = Vector(0)
                    End If

                    If Trim(Vector(1)) <> "" Then
                        Agrup_ID = Vector(1)
                    End If

                    If Trim(Vector(2)) <> "" Then
                        ' Stray line breaks are removed from the name only; the other fields are
                        ' kept exactly as split.
                        Nome = Replace(Replace(Vector(2), vbLf, ""), vbCr, "")
                    End If

                    If Trim(Vector(3)) <> "" Then
                        Sede = Vector(3)
                    End If

                    If Trim(Vector(4)) <> "" Then
                        Freguesia = Vector(4)
                    End If


                    ' Same staging rules as the Excel branch: rows without a code are skipped, and
                    ' an empty group code leaves Agrup_ID NULL.
                    If Cod_Escola <> "" Then

                        If Agrup_ID = "" Then
                            Str = "INSERT INTO D_EscolasMISI_TMP (Cod_Escola, Nome, Sede, Freguesia) VALUES (@Codigo, '" & Util.FazTextoSQL(Nome) & "', @Sede, @Freguesia)"
                        Else
                            Str = "INSERT INTO D_EscolasMISI_TMP (Cod_Escola, Agrup_ID, Nome, Sede, Freguesia) VALUES (@Codigo, @Agrup_ID, '" & Util.FazTextoSQL(Nome) & "', @Sede, @Freguesia)"
                        End If
                        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.Parameter(Of String)("Codigo", Cod_Escola), SQL.Parameter(Of String)("Agrup_ID", Agrup_ID), SQL.Parameter(Of String)("Sede", Sede), SQL.Parameter(Of String)("Freguesia", Freguesia))

                    End If

                End If
            Next

        End If

        ' The method returns before this block when the Excel read above failed. The merge,
        ' including the delete, then works from whatever rows reached the staging table.
        Try

            ' A T-SQL UPDATE with a join: each live school whose code is staged takes the staged
            ' Agrup_ID, Nome, Sede and Freguesia. If staging holds a code twice, SQL Server
            ' applies one of the matches without defining which. Running this before the INSERT
            ' keeps it off the rows about to be added.
            Str = "UPDATE D_EscolasMISI SET D_EscolasMISI.Agrup_ID = D_EscolasMISI_TMP.Agrup_ID, D_EscolasMISI.Nome = D_EscolasMISI_TMP.Nome, D_EscolasMISI.Sede = D_EscolasMISI_TMP.Sede, D_EscolasMISI.Freguesia = D_EscolasMISI_TMP.Freguesia FROM D_EscolasMISI INNER JOIN D_EscolasMISI_TMP ON D_EscolasMISI.Cod_Escola = D_EscolasMISI_TMP.Cod_Escola "
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.EmptyParam)

            ' Adds staged codes not yet live. A code staged twice is inserted twice, because the
            ' NOT IN is evaluated against the table as it stood before the statement.
            Str = "INSERT INTO D_EscolasMISI (Cod_Escola, Agrup_ID, Nome, Sede, Freguesia) SELECT Cod_Escola, Agrup_ID, Nome, Sede, Freguesia FROM D_EscolasMISI_TMP WHERE (Cod_Escola NOT IN (SELECT Cod_Escola FROM D_EscolasMISI))"
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.EmptyParam)

            ' Removes every live school whose code is not staged. If staging is empty, for example
            ' a file with no data lines, this deletes all rows of D_EscolasMISI.
            Str = "DELETE FROM D_EscolasMISI WHERE (Cod_Escola NOT IN (SELECT Cod_Escola FROM D_EscolasMISI_TMP))"
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.EmptyParam)

            ' Dropped only after the three steps succeed. An exception in any of them skips the
            ' DROP and leaves the staged rows for the next run.
            Str = "DROP TABLE D_EscolasMISI_TMP"
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.EmptyParam)

        Catch ex As Exception

            If VersaoWeb = True Then
                DAL.ActualizacaoService.EscreveLogErro("Actualiza Escolas MISI - SQL", ex.ToString())
            Else
                ' Merge errors are shown or logged and never rethrown. The statements run
                ' separately, so the live table can be left partly merged.
                MsgBox(ex.ToString)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Same staging and merge flow as ActualizaEscolasMISI, for groups. D_AgrupamentosMISI_TMP is
    ''' loaded from a CSV on the web or the MISI_Agrupamentos sheet on the desktop. The live
    ''' D_AgrupamentosMISI is then updated, extended and pruned to match it.
    ''' </summary>
    Public Shared Sub ActualizaAgrupamentosMISI(ByVal NomeProvider As String, ByVal VersaoWeb As Boolean, ByVal CaminhoSite As String)

        Dim Ficheiro As String = ""
        Dim Str As String = ""
        Dim Util As New BriteRix.DAL.UtilService

        ' As with the schools, an existing staging table is reused without being emptied first.
        If Actualizacoes_Funcoes.VerificaExisteTabela("D_AgrupamentosMISI_TMP", NomeProvider) = False Then

            Str = "CREATE TABLE [dbo].[D_AgrupamentosMISI_TMP] (Cod_Agrupamento INT NULL, Nome_Agrupamento VARCHAR(255) NULL)"
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.EmptyParam)
        End If

        If VersaoWeb = True Then
            Ficheiro = CaminhoSite & "MISI_Util\Agrupamentos20112012.csv"
        Else
            Ficheiro = My.Application.Info.DirectoryPath & "\MISI_Util\MISI_Agrupamentos"
        End If

        ' Returns without merging; a staging table created above stays in place.
        If FileIO.FileSystem.FileExists(Ficheiro) = False Then
            Exit Sub
        End If

        If VersaoWeb = False Then

            Dim OleDbConn As System.Data.OleDb.OleDbConnection
            Dim OleDbc As System.Data.OleDb.OleDbCommand

            Dim StrConn As String = "Provider=Microsoft.Jet.OleDb.4.0;data source=" & Ficheiro & _
            ";Extended Properties=Excel 8.0;"

            OleDbConn = New System.Data.OleDb.OleDbConnection(StrConn)

            Dim StrSql As String = "Select * From [MISI_Agrupamentos$]"

            OleDbc = New System.Data.OleDb.OleDbCommand(StrSql, OleDbConn)

            Try
                OleDbConn.Open()
                Dim OleDbdr As System.Data.OleDb.OleDbDataReader
                OleDbdr = OleDbc.ExecuteReader()

                ' One staging INSERT per sheet row that has a group code.
                While OleDbdr.Read()

                    Dim Codigo As String = ""
                    Dim Nome_Agrupamento As String = ""

                    ' Two cells per row: the group code and its name.
                    If OleDbdr.GetValue(0) Is DBNull.Value = False Then
                        Codigo = OleDbdr.GetValue(0)
                    End If

                    If OleDbdr.GetValue(1) Is DBNull.Value = False Then
                        Nome_Agrupamento = OleDbdr.GetValue(1)
                    End If

                    ' Rows without a code are not staged, so Cod_Agrupamento in staging never
                    ' holds NULL from this method and the NOT IN in the delete step can match
                    ' rows.
                    If Codigo <> "" Then
                        ' The name goes into the text through FazTextoSQL; only the code is a
                        ' parameter, which SQL Server converts for the INT column.
                        Str = "INSERT INTO D_AgrupamentosMISI_TMP (Cod_Agrupamento, Nome_Agrupamento) VALUES (@Codigo, '" & Util.FazTextoSQL(Nome_Agrupamento) & "')"
                        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.Parameter(Of String)("Codigo", Codigo))
                    End If

                End While

                OleDbdr.Close()

            Catch ex As Exception

                If VersaoWeb = True Then
                    DAL.ActualizacaoService.EscreveLogErro("Actualiza Agrupamentos MISI - Excel", ex.ToString())
                Else
                    MsgBox(ex.ToString)
                End If
                ' Returns from the Catch after the Finally disposes the connection, so no merge
                ' runs in this call after a failed Excel load.
                Exit Sub

            Finally

                OleDbConn.Dispose()

            End Try

        Else

            ' Read and split exactly like the schools file: UTF-7, split on carriage returns, with
            ' a leading line feed on each later line of a CRLF file.
            Dim Texto As String = FileIO.FileSystem.ReadAllText(Ficheiro, System.Text.Encoding.UTF7)
            Dim Linhas As String() = Texto.Split(vbCr)

            For Each LinhaTmp In Linhas

                ' Skips blank lines and lines that are only a line feed, since Trim does not
                ' remove the line feed.
                If Trim(LinhaTmp) = "" Or LinhaTmp.Length() = 1 Then
                Else

                    ' Only two fields are read, so a line needs at least one semicolon. With none,
                    ' Vector(1) throws, and with no handler in this branch the exception leaves
                    ' the method.
                    Dim Vector() As String = Split(LinhaTmp, ";")

                    Dim Cod_Agrupamento As String = ""
                    Dim Nome_Agrupamento As String = ""

                    If Trim(Vector(0)) <> "" Then
                        Cod_Agrupamento = Vector(0)
                    End If

                    If Trim(Vector(1)) <> "" Then
                        ' Line breaks are stripped from the name only.
                        Nome_Agrupamento = Replace(Replace(Vector(1), vbLf, ""), vbCr, "")
                    End If

                    If Cod_Agrupamento <> "" Then
                        Str = "INSERT INTO D_AgrupamentosMISI_TMP (Cod_Agrupamento, Nome_Agrupamento) VALUES (@Codigo, '" & Util.FazTextoSQL(Nome_Agrupamento) & "')"
                        SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.Parameter(Of String)("Codigo", Cod_Agrupamento))
                    End If

                End If
            Next

        End If

        Try

            ' Each live group whose code is staged takes the staged name. This runs before the
            ' insert, so rows added next are not touched by it.
            Str = "UPDATE D_AgrupamentosMISI SET D_AgrupamentosMISI.Nome_Agrupamento = D_AgrupamentosMISI_TMP.Nome_Agrupamento FROM D_AgrupamentosMISI INNER JOIN D_AgrupamentosMISI_TMP ON D_AgrupamentosMISI.Cod_Agrupamento = D_AgrupamentosMISI_TMP.Cod_Agrupamento "
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.EmptyParam)

            ' Adds staged groups whose code is not yet live, evaluated against the table as it
            ' stood before the statement.
            Str = "INSERT INTO D_AgrupamentosMISI (Cod_Agrupamento, Nome_Agrupamento) SELECT Cod_Agrupamento, Nome_Agrupamento FROM D_AgrupamentosMISI_TMP WHERE (Cod_Agrupamento NOT IN (SELECT Cod_Agrupamento FROM D_AgrupamentosMISI))"
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.EmptyParam)

            ' Removes live groups missing from staging; an empty staging table removes them all.
            Str = "DELETE FROM D_AgrupamentosMISI WHERE (Cod_Agrupamento NOT IN (SELECT Cod_Agrupamento FROM D_AgrupamentosMISI_TMP))"
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.EmptyParam)

            ' Reached only if the three statements succeeded; otherwise the staging table keeps
            ' its rows.
            Str = "DROP TABLE D_AgrupamentosMISI_TMP"
            SQL.X(DataService.GetInstance(NomeProvider).DefaultConnectionString, Str, SQL.EmptyParam)

        Catch ex As Exception

            ' Errors in the merge are logged or shown, never rethrown. The live table may be left
            ' partly merged, since the statements run separately.
            If VersaoWeb = True Then
                DAL.ActualizacaoService.EscreveLogErro("Actualiza Agrupamentos MISI - SQL", ex.ToString())
            Else
                MsgBox(ex.ToString)
            End If

        End Try

    End Sub

#End Region

End Class
