' Loads one student's identification record into private fields and exposes them through read-only
' properties, and offers several searches over the same student table. LoadAluno is the only
' method that fills those fields; the other methods read their arguments, query the database and
' return their result without touching instance state. Name searches go through SubSonic query
' builders. Free-text and numeric searches either return a SQL string to be run elsewhere or run a
' parameterised query and return a DataSet. Numero_Arquivo is the only property that can be
' written from outside.
Imports System.Collections.Generic
Imports System.Linq
Imports GalmelioDal
Imports GalmelioMais.Core.Extensions.Data
Imports BriteRix.DAL
Public Class Entidade
    Implements IEntidade
    ''' <summary>
    ''' Primary key of the last loaded row. Set by LoadAluno, read through PK_Alunos.
    ''' </summary>
    Private _PK_Aluno As Integer
    ''' <summary>
    ''' True only while the most recent LoadAluno call found a row. Starts False, so an instance
    ''' that was never loaded reports no student.
    ''' </summary>
    Private _Existe As Boolean = False

    Private _Processo As Int32
    Private _Nome As String
    Private _IDEncarregadoEducacao As Integer
    ''' <summary>
    ''' Birth date is kept as the text read from the database, not as a Date. Idade is computed from
    ''' it once, at load time.
    ''' </summary>
    Private _DataNascimento As String
    Private _Idade As Int32
    Private _Pai As String
    Private _Mae As String
    Private _N_Benef As String
    Private _Cedula As String
    Private _Passaporte As String
    Private _NIB As String
    ''' <summary>
    ''' The identity and tax numbers are held as Int32. LoadAluno stores 0 when the column is null,
    ''' so 0 stands for "no value" to callers.
    ''' </summary>
    Private _BI As Int32
    Private _NFiscal As Int32
    Private _NFiscalPai As Int32
    Private _NFiscalMae As Int32
    Private _Numero_Arquivo As String

    Public ReadOnly Property DataNascimento As String Implements IEntidade.DataNascimento
        Get
            Return _DataNascimento
        End Get
    End Property

    Public ReadOnly Property Existe As Boolean Implements IEntidade.Existe
        Get
            Return _Existe
        End Get
    End Property

    ''' <summary>
    ''' Finds a student's primary key from the process number within one school, so the same process
    ''' number in another school never matches. If several rows match, the key from the first
    ''' returned row is used.
    ''' </summary>
    Public Function DaPKAlunoPeloProcesso(ByVal NumeroProcesso As Integer, ByVal IDEscola As Integer) As Integer
        Dim DS As DataSet
        Dim Qry As SubSonic.SqlQuery
        Qry = DALIDENT.DB.Select(DALIDENT.IdentAluno.Columns.Pk_IdentAluno).From(DALIDENT.IdentAluno.Schema).Where(DALIDENT.IdentAluno.Columns.NumeroProcesso).IsEqualTo(NumeroProcesso).And(DALIDENT.IdentAluno.Columns.Fk_Escola).IsEqualTo(IDEscola)
        DS = Qry.ExecuteDataSet
        If DS.Tables(0).Rows.Count <> 0 Then
            Return DS.Tables(0).Rows(0).Item(0)
        Else
            ' Nothing converted to the Integer return type is 0, so callers get 0 when no student
            ' matches. That 0 cannot be told apart from a real key of 0.
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Fills every field from the row with this primary key, then sets Existe to show whether it
    ''' was found. Callers should check Existe before trusting the other properties.
    ''' </summary>
    Public Sub LoadAluno(ByVal PK_Aluno As Integer) Implements IEntidade.LoadAluno
        ' Existe is reset before the query so a failed lookup reports False. Only this flag is
        ' reset: when no row comes back, every other field keeps the values from the previous
        ' successful load.
        _Existe = False
        Dim DS As DataSet
        Dim Qry As SubSonic.SqlQuery

        Qry = DALIDENT.DB.Select(DALIDENT.IdentAluno.Columns.Pk_IdentAluno, DALIDENT.IdentAluno.Columns.NumeroProcesso, DALIDENT.IdentAluno.Columns.Nome, DALIDENT.IdentAluno.Columns.Nascimento, DALIDENT.IdentAluno.Columns.Pai, DALIDENT.IdentAluno.Columns.Mae,
                          DALIDENT.IdentAluno.Columns.N_Benef, DALIDENT.IdentAluno.Columns.Cedula, DALIDENT.IdentAluno.Columns.Passaporte, DALIDENT.IdentAluno.Columns.Nib, DALIDENT.IdentAluno.Columns.Bi, DALIDENT.IdentAluno.Columns.NFiscal, DALIDENT.IdentAluno.Columns.NFiscalMAE, DALIDENT.IdentAluno.Columns.NFiscalPAI, DALIDENT.IdentAluno.Columns.NArquivoMorto).From(DALIDENT.IdentAluno.Schema).Where(DALIDENT.IdentAluno.Columns.Pk_IdentAluno).IsEqualTo(PK_Aluno)
        DS = Qry.ExecuteDataSet
        ' At most one row is expected because the filter is on the primary key. The loop still
        ' works if there are none, and then the field assignments are skipped.
        For Each l As DataRow In DS.Tables(0).Rows
            _Existe = True
            ' DataRows.Try is given the column name and 0 as the fallback value. The remaining
            ' columns use explicit DBNull checks instead.
            _PK_Aluno = DataRows.Try(l, "PK_IdentAluno", 0)
            _Processo = DataRows.Try(l, "NumeroProcesso", 0)
            ' Each nullable text column is mapped to "" when null, and each numeric column to 0.
            ' This means properties never return Nothing or DBNull after a successful load.
            If l("Nome") Is DBNull.Value Then
                _Nome = ""
            Else
                _Nome = l("Nome")
            End If
            If l("Nascimento") Is DBNull.Value Then
                _DataNascimento = ""
                _Idade = 0
            Else
                _DataNascimento = l("Nascimento")
                ' The age is derived from the stored birth-date text, parsed by
                ' UtilService.CDateMinha, against the current clock. It is fixed at load time and
                ' is not recalculated if the object is kept for a long time.
                Dim UtilS As New UtilService
                _Idade = UtilS.CalculaIdade(UtilService.CDateMinha(CStr(l("Nascimento"))), Date.Now)
            End If

            If l("Pai") Is DBNull.Value Then
                _Pai = ""
            Else
                _Pai = l("Pai")
            End If
            If l("Mae") Is DBNull.Value Then
                _Mae = ""
            Else
                _Mae = l("Mae")
            End If
            If l("N_Benef") Is DBNull.Value Then
                _N_Benef = ""
            Else
                _N_Benef = l("N_Benef")
            End If
            If l("Cedula") Is DBNull.Value Then
                _Cedula = ""
            Else
                _Cedula = l("Cedula")
            End If
            If l("Passaporte") Is DBNull.Value Then
                _Passaporte = ""
            Else
                _Passaporte = l("Passaporte")
            End If
            If l("NIB") Is DBNull.Value Then
                _NIB = ""
            Else
                _NIB = l("NIB")
            End If
            If l("BI") Is DBNull.Value Then
                _BI = 0
            Else
                _BI = l("BI")
            End If
            If l("NFiscal") Is DBNull.Value Then
                _NFiscal = 0
            Else
                _NFiscal = l("NFiscal")
            End If
            If l("NFiscalPai") Is DBNull.Value Then
                _NFiscalPai = 0
            Else
                _NFiscalPai = l("NFiscalPai")
            End If
            If l("NFiscalMae") Is DBNull.Value Then
                _NFiscalMae = 0
            Else
                _NFiscalMae = l("NFiscalMae")
            End If
            If l("NArquivoMorto") Is DBNull.Value Then
                ' The target field is a String, so the integer 0 is converted to the text "0". A
                ' null archive number therefore reads as "0", unlike the other text fields, which
                ' read as "".
                _Numero_Arquivo = 0
            Else
                _Numero_Arquivo = l("NArquivoMorto")
            End If

        Next
    End Sub

    ''' <summary>
    ''' Returns the primary keys of students whose name matches Letra, in the order the rows come
    ''' back. Letra is used as a LIKE pattern exactly as given, so callers must supply the wildcards
    ''' themselves, e.g. "A%" for names starting with A. This search is not restricted to a school.
    ''' </summary>
    Public Function DaListaPKAlunosFiltroNome(ByVal Letra As String) As List(Of Integer)
        Dim ListaRet As New List(Of Integer)
        Dim DSPK As DataSet
        DSPK = DALIDENT.DB.Select(DALIDENT.IdentAluno.Columns.Pk_IdentAluno).From(DALIDENT.IdentAluno.Schema).Where(DALIDENT.IdentAluno.Columns.Nome).Like(Letra).ExecuteDataSet
        For Each LinhaR As DataRow In DSPK.Tables(0).Rows
            ListaRet.Add(LinhaR.Item("Pk_IdentAluno"))
        Next
        Return ListaRet
    End Function

    ''' <summary>
    ''' Returns PK_Aluno, Processo and Nome for names matching the LIKE pattern Letra. The query
    ''' groups by all three columns; because the primary key is one of them, each student appears
    ''' once. Like the PK list above, it covers every school.
    ''' </summary>
    Public Function DaListaAlunosFiltroNome(ByVal Letra As String) As DataSet
        Dim DS As DataSet
        DS = DALIDENT.DB.Select(New SubSonic.Aggregate(DALIDENT.IdentAluno.Pk_IdentAlunoColumn, "PK_Aluno", SubSonic.AggregateFunction.GroupBy),
                        New SubSonic.Aggregate(DALIDENT.IdentAluno.NumeroProcessoColumn, "Processo", SubSonic.AggregateFunction.GroupBy),
                        New SubSonic.Aggregate(DALIDENT.IdentAluno.NomeColumn, "Nome", SubSonic.AggregateFunction.GroupBy)).From(DALIDENT.IdentAluno.Schema).Where(DALIDENT.IdentAluno.Columns.Nome).Like(Letra).ExecuteDataSet
        Return DS
    End Function

    ''' <summary>
    ''' Paged version of the same name search. Paging is delegated to SubSonic's Paged with
    ''' numeroPagina and tamanhoPagina as given, so page numbering follows SubSonic's convention.
    ''' </summary>
    Public Function DaListaAlunosFiltroNome(ByVal Letra As String, ByVal numeroPagina As Integer, ByVal tamanhoPagina As Integer) As DataSet
        Dim DS As DataSet
        DS = DALIDENT.DB.Select(New SubSonic.Aggregate(DALIDENT.IdentAluno.Pk_IdentAlunoColumn, "PK_Aluno", SubSonic.AggregateFunction.GroupBy),
                        New SubSonic.Aggregate(DALIDENT.IdentAluno.NumeroProcessoColumn, "Processo", SubSonic.AggregateFunction.GroupBy),
                        New SubSonic.Aggregate(DALIDENT.IdentAluno.NomeColumn, "Nome", SubSonic.AggregateFunction.GroupBy)).From(DALIDENT.IdentAluno.Schema).Where(DALIDENT.IdentAluno.Columns.Nome).Like(Letra).Paged(numeroPagina, tamanhoPagina).ExecuteDataSet
        Return DS
    End Function


    ''' <summary>
    ''' Lists students whose name does not begin with any of the 26 letters A to Z. For example, a
    ''' name starting with a digit, a space or an accented capital such as "Á" falls here. The
    ''' output columns match DaListaAlunosFiltroNome.
    ''' </summary>
    Public Function DaListaAlunosFiltroNomeCaractEstranhos() As DataSet
        Dim DS As DataSet
        DS = DALIDENT.DB.Select(New SubSonic.Aggregate(DALIDENT.IdentAluno.Pk_IdentAlunoColumn, "PK_Aluno", SubSonic.AggregateFunction.GroupBy),
                        New SubSonic.Aggregate(DALIDENT.IdentAluno.NumeroProcessoColumn, "Processo", SubSonic.AggregateFunction.GroupBy),
                        New SubSonic.Aggregate(DALIDENT.IdentAluno.NomeColumn, "Nome", SubSonic.AggregateFunction.GroupBy)).From(DALIDENT.IdentAluno.Schema).Where(DALIDENT.IdentAluno.Columns.Nome).NotLike("A%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("B%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("C%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("D%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("E%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("F%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("G%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("H%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("I%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("J%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("K%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("L%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("M%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("N%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("O%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("P%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("Q%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("R%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("S%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("T%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("U%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("V%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("W%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("X%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("Y%").And(DALIDENT.IdentAluno.Columns.Nome).NotLike("Z%").ExecuteDataSet
        Return DS
    End Function

    ''' <summary>
    ''' Builds, without running, a SQL statement that returns the primary keys of students in one
    ''' school whose name, parents, identity documents, NIB or archive number contain the search
    ''' words. Table and columns are qualified with the identification database name from
    ''' configuration, so the text can be run from a connection to another database.
    ''' </summary>
    Public Function DaQueryListaPK_AlunosFiltroTexto(ByVal Procura As String, ByVal IDEscola As Integer) As String
        Dim UtilS As New UtilService
        Dim IDINFO As String = UtilS.DaNomeBaseDados("SubSonicProviderIdentificacao")
        ' Each space-separated word is wrapped in % and the pieces are joined. For example, "Ana
        ' Silva" becomes "%Ana%%Silva%", which matches "Ana" followed anywhere later by "Silva" in
        ' the same column. Word order therefore matters, and all words must appear in a single
        ' column.
        Dim palavras As String() = Split(Procura, " ")
        Dim Filtro As String = ""
        For n As Integer = 0 To UBound(palavras)
            If Trim(Filtro) = "" Then
                Filtro = "%" & palavras(n) & "%"
            Else
                Filtro = Filtro & "%" & palavras(n) & "%"
            End If
        Next
        If Trim(Filtro) = "" Then
            Filtro = "%" & Procura & "%"
        End If
        ' The filter is inserted into the SQL as a quoted literal, so single quotes are doubled to
        ' keep the string literal intact. For example, O'Neil becomes O''Neil. IDEscola is an
        ' Integer and is concatenated unquoted.
        Filtro = Replace(Filtro, "'", "''")
        ' GROUP BY on the primary key returns each student once, even when several OR branches
        ' would match the same row.
        Return "SELECT [" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Pk_IdentAluno & " " & _
             "FROM [" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & " " & _
             "WHERE ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Fk_Escola & " = " & IDEscola & ") " & _
             "AND (([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Nome & " LIKE '" & Filtro & "') " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Pai & " LIKE '" & Filtro & "') " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Mae & " LIKE '" & Filtro & "') " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.N_Benef & " LIKE '" & Filtro & "') " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Cedula & " LIKE '" & Filtro & "') " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Passaporte & " LIKE '" & Filtro & "') " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Nib & " LIKE '" & Filtro & "') " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.OutroDocIdent & " LIKE '" & Filtro & "') " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.NArquivoMorto & " LIKE '" & Filtro & "')) " & _
             "GROUP BY [" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Pk_IdentAluno & " "
    End Function


    ''' <summary>
    ''' Builds, without running, a SQL statement for a numeric search within one school. It matches
    ''' the process number and the three tax numbers as numbers, and OutroDocIdent and NArquivoMorto
    ''' as quoted text. For example, 123 becomes "= 123" for the numeric columns and "= '123'" for
    ''' the text ones.
    ''' </summary>
    Public Function DaQueryListaPK_AlunosFiltroNumero(ByVal Procura As Integer, ByVal IDEscola As Integer) As String
        Dim UtilS As New UtilService
        Dim IDINFO As String = UtilS.DaNomeBaseDados("SubSonicProviderIdentificacao")
        Return "SELECT [" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Pk_IdentAluno & " " & _
             "FROM [" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & " " & _
             "WHERE ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Fk_Escola & " = " & IDEscola & ") " & _
             "AND (([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.NumeroProcesso & " = " & Procura & ") " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.OutroDocIdent & " = '" & Procura & "') " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.NFiscal & " = " & Procura & ") " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.NFiscalMAE & " = " & Procura & ") " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.NFiscalPAI & " = " & Procura & ") " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.NArquivoMorto & " = '" & Procura & "')) " & _
             "GROUP BY [" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Pk_IdentAluno & " "
    End Function

    ''' <summary>
    ''' Runs the same multi-column text search as DaQueryListaPK_AlunosFiltroTexto, but with the
    ''' school and pattern passed as parameters. The key column is aliased FK_Aluno here, unlike the
    ''' unaliased key in the string version.
    ''' </summary>
    Public Function DaDataSetListaPK_AlunosFiltroTexto(ByVal Procura As String, ByVal IDEscola As Integer) As DataSet
        Dim UtilS As New UtilService
        Dim IDINFO As String = UtilS.DaNomeBaseDados("SubSonicProviderIdentificacao")
        Dim sSQL As String
        Dim palavras As String() = Split(Procura, " ")
        Dim Filtro As String = ""
        For n As Integer = 0 To UBound(palavras)
            If Trim(Filtro) = "" Then
                Filtro = "%" & palavras(n) & "%"
            Else
                Filtro = Filtro & "%" & palavras(n) & "%"
            End If
        Next
        ' When this check is reached, the loop has already added at least one % for each element
        ' of the split result. The branch only applies if the split produced no elements at all.
        If Trim(Filtro) = "" Then
            Filtro = "%" & Procura & "%"
        End If
        ' No quote doubling is applied here because @Pesquisa carries the pattern as a parameter
        ' value rather than as SQL text. The one pattern is reused for every LIKE branch.
        sSQL = "SELECT [" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Pk_IdentAluno & " AS FK_Aluno " & _
             "FROM [" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & " " & _
             "WHERE ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Fk_Escola & " = @IDEscola) " & _
             "AND (([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Nome & " LIKE @Pesquisa) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Pai & " LIKE @Pesquisa) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Mae & " LIKE @Pesquisa) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.N_Benef & " LIKE @Pesquisa) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Cedula & " LIKE @Pesquisa) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Passaporte & " LIKE @Pesquisa) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Nib & " LIKE @Pesquisa) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.OutroDocIdent & " LIKE @Pesquisa) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.NArquivoMorto & " LIKE @Pesquisa)) " & _
             "GROUP BY [" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Pk_IdentAluno & " "
        ' GalmelioMais.Core.SQL.Q runs the query on the identification connection and returns a
        ' DataTable. That table is wrapped in a new DataSet so this method matches the
        ' DataSet-returning signatures of the other searches.
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(SubSonicHelper.ConnString.SubsonicProviderHelpers.Ident, sSQL,
                                                    GalmelioMais.Core.SQL.Parameter("IDEscola", IDEscola),
                                                    GalmelioMais.Core.SQL.Parameter("Pesquisa", Filtro))
        Dim DS As New DataSet
        DS.Tables.Add(dt)
        Return DS
    End Function

    ''' <summary>
    ''' Parameterised version of DaQueryListaPK_AlunosFiltroNumero, returning the keys aliased
    ''' FK_Aluno. The same number is bound twice: once as an integer for the numeric columns, and
    ''' once as text for the document and archive columns.
    ''' </summary>
    Public Function DaDataSetListaPK_AlunosFiltroNumero(ByVal Procura As Integer, ByVal IDEscola As Integer) As DataSet
        Dim UtilS As New UtilService
        Dim IDINFO As String = UtilS.DaNomeBaseDados("SubSonicProviderIdentificacao")
        Dim sSQL As String
        sSQL = "SELECT [" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Pk_IdentAluno & " AS FK_Aluno " & _
             "FROM [" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & " " & _
             "WHERE ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Fk_Escola & " = @IDEscola) " & _
             "AND (([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.NumeroProcesso & " = @Procura) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.OutroDocIdent & " = @ProcuraTexto) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.NFiscal & " = @Procura) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.NFiscalMAE & " = @Procura) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.NFiscalPAI & " = @Procura) " & _
             "OR ([" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.NArquivoMorto & " = @ProcuraTexto)) " & _
             "GROUP BY [" & IDINFO & "].[dbo]." & DALIDENT.Tables.IdentAluno & "." & DALIDENT.IdentAluno.Columns.Pk_IdentAluno & " "
        Dim dt As DataTable = GalmelioMais.Core.SQL.Q(SubSonicHelper.ConnString.SubsonicProviderHelpers.Ident, sSQL,
                                                   GalmelioMais.Core.SQL.Parameter("IDEscola", IDEscola),
                                                   GalmelioMais.Core.SQL.Parameter("Procura", Procura),
                                                   GalmelioMais.Core.SQL.Parameter("ProcuraTexto", Procura.ToString())
                                                   )
        Dim DS As New DataSet
        DS.Tables.Add(dt)
        Return DS
    End Function

    Public ReadOnly Property Nome As String Implements IEntidade.Nome
        Get
            Return _Nome
        End Get

    End Property
    Public ReadOnly Property Processo As Int32 Implements IEntidade.Processo
        Get
            Return _Processo
        End Get
    End Property
    ''' <summary>
    ''' Exposes the key loaded by LoadAluno. It is 0 before any successful load or when the key
    ''' column came back null.
    ''' </summary>
    Public ReadOnly Property PK_Alunos As Integer Implements IEntidade.PK_Alunos
        Get
            Return _PK_Aluno

        End Get
    End Property

    ''' <summary>
    ''' 0 means the BI column was null or no student has been loaded yet. The same holds for the
    ''' NFiscal properties.
    ''' </summary>
    Public ReadOnly Property BI As Integer Implements IEntidade.BI
        Get
            Return _BI
        End Get
    End Property

    Public ReadOnly Property Cedula As String Implements IEntidade.Cedula
        Get
            Return _Cedula
        End Get
    End Property

    Public ReadOnly Property Mae As String Implements IEntidade.Mae
        Get
            Return _Mae
        End Get
    End Property

    Public ReadOnly Property N_Benef As String Implements IEntidade.N_Benef
        Get
            Return _N_Benef
        End Get
    End Property

    Public ReadOnly Property NFiscal As Integer Implements IEntidade.NFiscal
        Get
            Return _NFiscal
        End Get
    End Property

    Public ReadOnly Property NFiscalMae As Integer Implements IEntidade.NFiscalMae
        Get
            Return _NFiscalMae
        End Get
    End Property

    Public ReadOnly Property NFiscalPai As Integer Implements IEntidade.NFiscalPai
        Get
            Return _NFiscalPai
        End Get
    End Property

    Public ReadOnly Property NIB As String Implements IEntidade.NIB
        Get
            Return _NIB
        End Get
    End Property

    Public ReadOnly Property Pai As String Implements IEntidade.Pai
        Get
            Return _Pai
        End Get
    End Property

    Public ReadOnly Property Passaporte As String Implements IEntidade.Passaporte
        Get
            Return _Passaporte
        End Get
    End Property
    ''' <summary>
    ''' The age in years as calculated during the last LoadAluno call. It is 0 when the birth date
    ''' was null.
    ''' </summary>
    Public ReadOnly Property Idade As Integer Implements IEntidade.Idade
        Get
            Return _Idade
        End Get
    End Property
    ''' <summary>
    ''' Unlike the other properties, this one is writable and is not part of IEntidade. A value
    ''' assigned here stays only in memory; nothing in this class saves it to the database, and the
    ''' next LoadAluno overwrites it.
    ''' </summary>
    Public Property Numero_Arquivo As String
        Get
            Return _Numero_Arquivo
        End Get
        Set(ByVal value As String)
            _Numero_Arquivo = value
        End Set
    End Property
End Class
