' Records schedule-related audit entries in the LogHorario table and reads them back, keyed by a
' task string stored in Tipo. Every writer ends in the SetLog overload that takes a description
' and a file. Objects become JSON joined to extra text by the separator, DataTables are serialized
' into a file, and descriptions over 40 KB move their first part into a gzip file. Readers first
' collect the record IDs for a task, then load the records and rebuild either text (gunzip, then
' UTF-8, then the description as fallbacks) or DataTables written to a folder and deserialized.
' The user label and IP fixed by the constructor are stamped on every saved record.
Imports BriteRix.DALDTOs.Logs
Imports BriteRix.DALIMAGENS
Imports ServiceStack.Text
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data

Namespace DAL.Logs
    Public Class LogHorarioService

        ''' <summary>
        ''' Joins an object's JSON and its extra text inside Descricao; SetLog and the readers split
        ''' on this same string, so changing it breaks reading of records already stored.
        ''' </summary>
        Private Const __SEPARADOR__ As String = "\::\"

        ''' <summary>
        ''' Built once in the constructor and passed to every Save as the creating user.
        ''' </summary>
        Private _utilizador As String
        Private _ip As String

        ''' <summary>
        ''' Tags each ID list returned by GetLogIDsFromLogAndArchivedLog; the readers act only on
        ''' Archived entries.
        ''' </summary>
        Private Enum LogType As Integer
            Archived
            Log
        End Enum

        Sub New(ByVal utilizador As String, ByVal ip As String)
            ' Combines the caller's user name with " r" plus the application's revision number,
            ' passing CreatedBy's maximum length so the label is sized for that column.
            _utilizador = UtilService.BuildBySubSonic(utilizador, " r" & My.Application.Info.Version.Revision, LogHorario.CreatedByColumn.MaxLength)
            _ip = ip
        End Sub

        Public Sub SetLog(ByVal task As String, ByVal AnoTurma As String, ByVal Turma As String, ByVal Disciplina As String, ByVal Professor As String, ByVal DataInicio As Date?, ByVal DataTermo As Date?, ByVal Aplication As GalmelioMais.Core.Shared.AppItem)
            ' Logs only the context fields, with an empty description and no file.
            SetLog(task, "", AnoTurma, Turma, Disciplina, Professor, DataInicio, DataTermo, Aplication, Nothing)
        End Sub

        Public Sub SetLog(Of T As {Class, New})(ByVal task As String, ByVal obj As T, ByVal AnoTurma As String, ByVal Turma As String, ByVal Disciplina As String, ByVal Professor As String, ByVal DataInicio As Date?, ByVal DataTermo As Date?, ByVal Aplication As GalmelioMais.Core.Shared.AppItem)
            ' Same as the next overload with no extra text, so Descricao becomes the JSON followed
            ' by the separator.
            SetLog(Of T)(task, obj, "", AnoTurma, Turma, Disciplina, Professor, DataInicio, DataTermo, Aplication)
        End Sub

        Public Sub SetLog(Of T As {Class, New})(ByVal task As String, ByVal obj As T, ByVal adicional As String, Optional ByVal AnoTurma As String = "", Optional ByVal Turma As String = "", Optional ByVal Disciplina As String = "", Optional ByVal Professor As String = "", Optional ByVal DataInicio As Date? = Nothing, Optional ByVal DataTermo As Date? = Nothing, Optional ByVal Aplication As GalmelioMais.Core.Shared.AppItem = Nothing)
            ' Example: an object serializing to {"Id":5} with adicional "moved" gives Descricao
            ' {"Id":5}\::\moved; if that ever exceeds 40 KB, the JSON part is compressed into the
            ' file and only "moved" is kept as text.
            SetLog(task, String.Join(__SEPARADOR__, {obj.ToJson(), adicional}), AnoTurma, Turma, Disciplina, Professor, DataInicio, DataTermo, Aplication, Nothing)
        End Sub

        Public Sub SetLog(ByVal task As String, ByVal description As String, ByVal AnoTurma As String, ByVal Turma As String, ByVal Disciplina As String, ByVal Professor As String, ByVal DataInicio As Date?, ByVal DataTermo As Date?, ByVal Aplication As GalmelioMais.Core.Shared.AppItem, Optional ByVal file As Byte() = Nothing, Optional ByVal fileName As String = "")

            ' The division is floating point, so the cut is above 40,960 bytes; ASCII counts one
            ' byte per character, so this is effectively a character count.
            If System.Text.Encoding.ASCII.GetByteCount(description) / 1024 > 40 Then
                ' RemoveEmptyEntries means an empty JSON part is skipped, so the extra text would
                ' then be the piece that gets compressed.
                Dim descr As String() = description.Split(New String() {__SEPARADOR__}, StringSplitOptions.RemoveEmptyEntries)
                ' Replaces any file the caller passed, including the serialized DataTable bytes
                ' from the DataTable overload, with the gzip of the first piece.
                file = ComprimeLog(descr(0))
                ' A description with no separator is compressed whole and leaves an empty
                ' description.
                description = If(descr.Length > 1, descr(1), "")
                ' A caller's name, such as "{task}.xml", is kept even though the content is now
                ' gzip; the readers detect gzip by trying to decompress rather than by the name.
                fileName = If(String.IsNullOrWhiteSpace(fileName), task & ".zip", fileName)
            End If

            ' Any failure while building or saving is swallowed, so logging never interrupts the
            ' caller from here on.
            Try
                Dim log As New LogHorario
                log.Ip = _ip
                log.Tipo = task
                log.Descricao = description
                log.AnoTurma = AnoTurma
                log.Turma = Turma
                log.Disciplina = Disciplina
                log.Professor = Professor
                ' Unset dates are left at whatever LogHorario holds by default, which the readers
                ' detect through DataInicioHasValue and DataTermoHasValue.
                If DataInicio.HasValue Then
                    log.DataInicio = DataInicio.Value
                End If
                If DataTermo.HasValue Then
                    log.DataTermo = DataTermo.Value
                End If
                log.Aplicacao = Aplication
                log.Ficheiro = file
                log.NomeFicheiro = fileName

                log.Save(_utilizador)
            Catch
            End Try
        End Sub

        Public Sub SetLog(ByVal task As String, ByVal description As String, ByVal dt As DataTable, ByVal AnoTurma As String, ByVal Turma As String, ByVal Disciplina As String, ByVal Professor As String, ByVal DataInicio As Date?, ByVal DataTermo As Date?, ByVal Aplication As GalmelioMais.Core.Shared.AppItem)

            ' An empty table produces no record at all.
            If dt.Rows.Count = 0 Then Exit Sub

            ' Mutates the caller's table; an unnamed table takes the task as its name before
            ' serialization.
            If dt.TableName = "" Then dt.TableName = task

            Dim data As String = dt.Serialize
            Dim descr As String = description
            ' With a blank description the serialized table is also stored as the description,
            ' e.g. a 100 KB table then exceeds 40 KB and the base overload replaces the raw file
            ' with its gzip and blanks the description.
            If descr.Trim = "" Then descr = data

            Try
                ' The round trip through a temp file turns the serialized text into the bytes
                ' WriteAllText produces; the Finally removes the temp file whether or not the read
                ' succeeds.
                Dim tempFile As String = My.Computer.FileSystem.GetTempFileName
                Dim bytes As Byte()
                Try
                    System.IO.File.WriteAllText(tempFile, data)
                    bytes = System.IO.File.ReadAllBytes(tempFile)
                Finally
                    System.IO.File.Delete(tempFile)
                End Try
                SetLog(task, descr, AnoTurma, Turma, Disciplina, Professor, DataInicio, DataTermo, Aplication, bytes, "{0}.xml".FormatWith(task))
            Catch ex As Exception
                ' If the temp file work fails, the record is still written, just without a file.
                SetLog(task, descr, AnoTurma, Turma, Disciplina, Professor, DataInicio, DataTermo, Aplication)
            End Try

        End Sub

        Public Sub SetLog(ByVal task As String, ByVal dt As DataTable, ByVal AnoTurma As String, ByVal Turma As String, ByVal Disciplina As String, ByVal Professor As String, ByVal DataInicio As Date?, ByVal DataTermo As Date?, ByVal Aplication As GalmelioMais.Core.Shared.AppItem)
            SetLog(task, "", dt, AnoTurma, Turma, Disciplina, Professor, DataInicio, DataTermo, Aplication)
        End Sub

        Public Sub DeleteLog(ByVal task As String)
            ' Removes every record stored under this task through SubSonic's delete by column
            ' value.
            LogHorario.Delete(LogHorario.Columns.Tipo, task)
        End Sub

        Public Function GetLogDescription(ByVal task As String) As String
            ' Returns the raw Descricao of the record SubSonic loads for this Tipo, separator
            ' included.
            Return New LogHorario(LogHorario.Columns.Tipo, task).Descricao
        End Function

        Public Function GetLogWithDetails(ByVal task As String) As IEnumerable(Of LogHorarioItem)
            Dim lst As New List(Of LogHorarioItem)
            Dim sharedService As New UtilService()
            Try
                ' The IDs come ordered by CreatedOn; they are loaded in chunks of 2000 so each IN
                ' clause stays bounded.
                For Each log As Tuple(Of LogType, List(Of Integer)) In GetLogIDsFromLogAndArchivedLog(task)
                    Select Case log.Item1
                        Case LogType.Log
                            ' Skip
                        Case LogType.Archived
                            If log.Item2.Count > 0 Then
                                For Each chunk As List(Of Integer) In sharedService.GetSplittedList(log.Item2, 2000)
                                    For Each l As LogHorario In New LogHorarioCollection().Where(LogHorario.Columns.Pk_LogHorario, SubSonic.Comparison.In, chunk).Load()
                                        ' Example: "{json}\::\note" gives obj "{json}" and descr
                                        ' "note"; text without a separator yields the whole
                                        ' Descricao for both, and an empty Descricao gives an
                                        ' empty array, so both become the empty Descricao.
                                        Dim result() As String = l.Descricao.Split(New String() {__SEPARADOR__}, StringSplitOptions.RemoveEmptyEntries)
                                        Dim obj As String = If(result.Length > 0, result(0), l.Descricao)
                                        Dim descr As String = If(result.Length > 1, result(1), l.Descricao)
                                        lst.Add(New LogHorarioItem With {.CreatedBy = l.CreatedBy, _
                                                                         .CreatedOn = l.CreatedOn, _
                                                                         .IP = l.Ip, _
                                                                         .Obj = GetLogAsString(l.Ficheiro, obj), _
                                                                         .Description = descr, _
                                                                         .AnoTurma = l.AnoTurma, _
                                                                         .Turma = l.Turma, _
                                                                         .Disciplina = l.Disciplina, _
                                                                         .Professor = l.Professor, _
                                                                         .DataInicio = If(l.DataInicioHasValue, l.DataInicio, New Date?()), _
                                                                         .DataTermo = If(l.DataTermoHasValue, l.DataTermo, New Date?()), _
                                                                         .Aplicacao = l.Aplicacao})
                                    Next
                                Next
                            End If
                    End Select
                Next
            Catch
            End Try
            Return lst
        End Function

        Public Function GetLogsAsDataTableTo(ByVal path As String, ByVal task As String) As DataTable
            Dim dt As New DataTable
            For Each log As Tuple(Of LogType, List(Of Integer)) In GetLogIDsFromLogAndArchivedLog(task)
                Select Case log.Item1
                    Case LogType.Log
                        ' Skip
                    Case LogType.Archived
                        For Each ID As Integer In log.Item2
                            ' Each record's file is written into path under its stored file name
                            ' before being read, so records sharing a name overwrite each other's
                            ' file there.
                            dt.Merge(GetLogAsDataTableFromArchiveTo(path, ID))
                        Next
                End Select
            Next
            Return dt
        End Function

        Public Function GetLogAsDataTable(ByVal task As String) As DataTable
            Dim dt As New DataTable
            ' Flattens the per-record tables of GetLogsAsDataTable into one table.
            For Each tab As DataTable In GetLogsAsDataTable(task).Tables
                dt.Merge(tab)
            Next
            Return dt
        End Function

        Public Function GetLogsAsDataTable(ByVal task As String) As DataSet
            Dim ds As New DataSet
            For Each log As Tuple(Of LogType, List(Of Integer)) In GetLogIDsFromLogAndArchivedLog(task)
                Select Case log.Item1
                    Case LogType.Log
                        ' Skip
                    Case LogType.Archived
                        For Each ID As Integer In log.Item2
                            Dim tab As DataTable = GetLogAsDataTableFromArchive(ID)
                            ' Records logged from the DataTable overload usually share the task as
                            ' table name; clearing the duplicate name lets DataTableCollection.Add
                            ' assign a default name instead of rejecting the table.
                            If ds.Tables.Contains(tab.TableName) Then tab.TableName = ""
                            ds.Tables.Add(tab)
                        Next
                End Select
            Next
            Return ds
        End Function

        Public Function GetLogsAsDataTableWithDetails(ByVal task As String) As IEnumerable(Of LogItem)
            Dim lst As New List(Of LogHorarioItem)
            Dim sharedService As New UtilService()
            Try
                For Each log As Tuple(Of LogType, List(Of Integer)) In GetLogIDsFromLogAndArchivedLog(task)
                    Select Case log.Item1
                        Case LogType.Log
                            ' Skip
                        Case LogType.Archived
                            If log.Item2.Count > 0 Then
                                For Each chunk As List(Of Integer) In sharedService.GetSplittedList(log.Item2, 2000)
                                    ' Unlike GetLogWithDetails, Obj here holds a DataTable and no
                                    ' Description is set; each record is loaded a second time by
                                    ' ID inside GetLogAsDataTableFromArchive.
                                    For Each l As LogHorario In New LogHorarioCollection().Where(LogHorario.Columns.Pk_LogHorario, SubSonic.Comparison.In, chunk).Load()
                                        lst.Add(New LogHorarioItem With {.CreatedBy = l.CreatedBy, _
                                                                         .CreatedOn = l.CreatedOn, _
                                                                         .IP = l.Ip, _
                                                                         .Obj = GetLogAsDataTableFromArchive(l.Pk_LogHorario), _
                                                                         .AnoTurma = l.AnoTurma, _
                                                                         .Turma = l.Turma, _
                                                                         .Disciplina = l.Disciplina, _
                                                                         .Professor = l.Professor, _
                                                                         .DataInicio = If(l.DataInicioHasValue, l.DataInicio, New Date?()), _
                                                                         .DataTermo = If(l.DataTermoHasValue, l.DataTermo, New Date?()), _
                                                                         .Aplicacao = l.Aplicacao})
                                    Next
                                Next
                            End If
                    End Select
                Next
            Catch
            End Try
            Return lst
        End Function

        Public Function GetLogAsDataTableFromArchiveTo(ByVal path As String, ByVal id As Integer) As DataTable
            Dim l As New LogHorario(id)
            ' Unlike GetLogAsDataTableFromArchive, the file is written into the caller's folder
            ' rather than the temp folder.
            Return GetLogAsDataTable(l.Ficheiro, path, l.NomeFicheiro, l.Descricao)
        End Function

        Public Function GetLogAsDataTableFromArchive(ByVal id As Integer) As DataTable
            Dim l As New LogHorario(id)
            Return GetLogAsDataTable(l.Ficheiro, l.NomeFicheiro, l.Descricao)
        End Function

        Private Function GetLogAsDataTable(ByVal file As Byte(), ByVal filename As String, ByVal description As String) As DataTable
            Return GetLogAsDataTable(file, My.Computer.FileSystem.SpecialDirectories.Temp, filename, description)
        End Function

        Private Function GetLogAsDataTable(ByVal file As Byte(), ByVal path As String, ByVal filename As String, ByVal description As String) As DataTable

            Try
                ' Files logged uncompressed (small descriptions from the DataTable overload) fail
                ' to decompress; the exception is swallowed and the original bytes are used as
                ' they are.
                Using compressedStream As New System.IO.MemoryStream(file)
                    Using decompressedZipStream As New System.IO.Compression.GZipStream(compressedStream, System.IO.Compression.CompressionMode.Decompress)
                        file = decompressedZipStream.ReadFully
                    End Using
                End Using
            Catch ex As Exception
            End Try

            Try
                ' Replacing double backslashes keeps a path that already ends in a backslash from
                ' producing "dir\\name".
                Dim tempFile As String = "{0}\{1}".FormatWith(path, filename)
                tempFile = tempFile.Replace("\\", "\")
                System.IO.File.WriteAllBytes(tempFile, file)
                ' The written file remains in the folder after reading.
                Return System.IO.File.ReadAllText(tempFile).Deserialize(Of DataTable)()
            Catch
                ' Writing or reading fails when there is no file or no file name, e.g. a Nothing
                ' file makes WriteAllBytes throw; the description is then deserialized instead,
                ' and an empty table is the last resort.
                Try
                    Return description.Deserialize(Of DataTable)()
                Catch
                    Return New DataTable
                End Try
            End Try

        End Function

        Private Function GetLogAsString(ByVal [file] As Byte(), ByVal description As String) As String

            ' A file that isn't gzip is decoded as UTF-8 text instead. A
            ' missing file falls through to the description.
            If [file] IsNot Nothing Then
                Try
                    Return DescomprimeLog([file])
                Catch ex As Exception
                    Try
                        Return System.Text.Encoding.UTF8.GetString([file])
                    Catch
                        ' Skip
                    End Try
                End Try
            End If

            If Not String.IsNullOrWhiteSpace(description) Then
                ' Split keeps empty entries here, so "\::\note" yields "" rather than "note";
                ' GetLogWithDetails, by contrast, passes a piece already split.
                Dim result As String() = description.Split(New String() {__SEPARADOR__}, StringSplitOptions.None)
                If result.Length > 0 Then Return result(0)
            End If

            Return ""
        End Function

        Private Function GetLogAs(Of T As New)(ByVal [file] As Byte(), ByVal description As String) As T
            Dim data As String = GetLogAsString([file], description)
            ' Empty text returns T's default instead of trying to deserialize it.
            If String.IsNullOrWhiteSpace(data) Then Return Nothing
            Return data.Deserialize(Of T)()
        End Function

        Private Function GetLogIDsFromLogAndArchivedLog(ByVal task As String) As List(Of Tuple(Of LogType, List(Of Integer)))
            Dim lstIDs As New List(Of Tuple(Of LogType, List(Of Integer)))
            ' Selects only the primary keys for the task, oldest CreatedOn first.
            Using log As DataTable = BriteRix.DALIMAGENS.DB.Select("{0} PK".FormatWith(LogHorario.Columns.Pk_LogHorario)).From(LogHorario.Schema) _
                                                .Where(LogHorario.Columns.Tipo).IsEqualTo(task) _
                                                .OrderAsc(LogHorario.Columns.CreatedOn) _
                                                .ExecuteDataSet.Tables(0)
                ' The returned list always holds exactly this one Archived entry.
                lstIDs.Add(Tuple.Create(Of LogType, List(Of Integer))(LogType.Archived, log.Distinct("PK")))
            End Using
            Return lstIDs
        End Function

        ''' <summary>
        ''' StreamWriter writes UTF-8 by default, which the StreamReader in DescomprimeLog reads
        ''' back.
        ''' </summary>
        Private Function ComprimeLog(ByVal description As String) As Byte()
            Using compressedStream As New System.IO.MemoryStream()
                Using zipStream As New System.IO.Compression.GZipStream(compressedStream, System.IO.Compression.CompressionMode.Compress)
                    Using writer As New System.IO.StreamWriter(zipStream)
                        writer.Write(description)
                    End Using
                End Using
                ' ToArray runs only after the writer and gzip stream are disposed, because the
                ' gzip footer is flushed on disposal; reading earlier would give truncated data.
                ' MemoryStream.ToArray still works on a closed stream.
                Return compressedStream.ToArray()
            End Using
        End Function

        Private Function DescomprimeLog(ByVal ficheiro As Byte()) As String
            ' Non-gzip bytes are not checked here; they throw from the GZipStream, which
            ' GetLogAsString relies on to fall back to UTF-8.
            If ficheiro Is Nothing Then Return ""
            Using compressedStream As New System.IO.MemoryStream(ficheiro)
                Using decompressedZipStream As New System.IO.Compression.GZipStream(compressedStream, System.IO.Compression.CompressionMode.Decompress)
                    Using outputStream As New System.IO.StreamReader(decompressedZipStream)
                        Return outputStream.ReadToEnd
                    End Using
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Builds the context fields for a log entry without saving anything; a supplied horario
        ''' supplies all four names and the IDs are then ignored.
        ''' </summary>
        Public Shared Function GetLogInfo(ByVal horario As HorariosService.HorarioGalmelioAlunosParaLogs, Optional ByVal idTurma As Integer = 0, Optional ByVal idDisciplina As Integer = 0, Optional ByVal idProfessor As Integer = 0, Optional ByVal dataInicio As Date? = Nothing, Optional ByVal dataTermo As Date? = Nothing) As LogHorarioItem
            Dim logItem As New LogHorarioItem
            logItem.Aplicacao = GalmelioMais.Core.Shared.AppItem.Profissional
            logItem.DataInicio = dataInicio
            logItem.DataTermo = dataTermo
            If horario IsNot Nothing Then
                logItem.AnoTurma = horario.Ano
                logItem.Turma = horario.Turma
                logItem.Professor = horario.Professor
                logItem.Disciplina = horario.Disciplina
            Else
                ' IDs of zero or less skip their lookup, leaving that field unset.
                If idTurma > 0 Then
                    Dim dtTurma As DataTable = DB.Select(Turma.Columns.Fk_Ano,
                                                         Turma.Columns.Designacao) _
                                                 .From(Turma.Schema) _
                                                 .Where(Turma.Columns.Pk_Turma).IsEqualTo(idTurma) _
                                                 .ExecuteDataSet.Tables(0)
                    If dtTurma.Rows.Count > 0 Then
                        ' Reads the first matching row, with 0 and "" as the defaults handed to
                        ' Try, and turns the year key into its curricular year description.
                        logItem.AnoTurma = UtilService.GetDescricaoAnoCurricular(dtTurma.Rows(0).[Try](Turma.Columns.Fk_Ano, 0), True)
                        logItem.Turma = dtTurma.Rows(0).[Try](Turma.Columns.Designacao, "")
                    End If
                End If
                If idDisciplina > 0 Then
                    ' Queries for the single NomeExtenso scalar of that discipline.
                    logItem.Disciplina = DB.Select(Disciplina.Columns.NomeExtenso) _
                                           .From(Disciplina.Schema) _
                                           .Where(Disciplina.Columns.Pk_Disciplina).IsEqualTo(idDisciplina).ExecuteScalar(Of String)()
                End If

                If idProfessor > 0 Then
                    logItem.Professor = UtilService.DaNomeProfessor(idProfessor)
                End If
            End If
            Return logItem
        End Function

    End Class
End Namespace
