Imports System.Globalization
Imports System.IO
Imports System.Text
Imports BriteRix.DALDTOs
Imports SubSonic

Namespace DAL
''' <summary>
''' Shared helpers of the services: SQL fragments (IN lists, date comparisons), date and hour
''' arithmetic, name and number formatting, and a few small look-ups in the main database. Every
''' member is Shared, so callers may use it through the class or through an instance.
''' </summary>
Public Class UtilService

    Private Shared ReadOnly CulturaPT As CultureInfo = CultureInfo.GetCultureInfo("pt-PT")

#Region "Enums"
    ''' <summary>Kinds of events that EventosService gathers for a calendar.</summary>
    Public Enum ClassesEventos As Integer
        Falta = 1
        Comportamento = 2
        Agenda = 3
        Notificações = 4
    End Enum

    ''' <summary>
    ''' How the absence limit of Portaria 235 is counted; the values are those kept in
    ''' D_Configuracao.TipoMXPortaria235 (1, 2 and 3).
    ''' </summary>
    Public Enum TipoConfigMXPortaria235 As Integer
        FaltasPorCurso = 1
        FaltasPorAnoCurricular = 2
        FaltasPorModulo = 3
    End Enum
#End Region

#Region "SQL"
    ''' <summary>
    ''' Builds the parenthesised list of an IN clause, e.g. "(1, 2, 3)". Texts are quoted with their
    ''' quotes doubled. An empty list gives "(" &amp; ValorSeVazio &amp; ")".
    ''' </summary>
    Public Shared Function BuildIN(ByVal Lista As IEnumerable, Optional ByVal ValorSeVazio As String = "") As String
        Dim partes As New List(Of String)
        If Lista IsNot Nothing Then
            For Each v In Lista
                partes.Add(ValorSQL(v))
            Next
        End If
        If partes.Count = 0 Then Return "(" & ValorSeVazio & ")"
        Return "(" & String.Join(", ", partes) & ")"
    End Function

    Private Shared Function ValorSQL(ByVal v As Object) As String
        If v Is Nothing OrElse v Is DBNull.Value Then Return "NULL"
        If TypeOf v Is String OrElse TypeOf v Is Char Then Return "'" & CStr(v).Replace("'", "''") & "'"
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        If TypeOf v Is Date Then Return DataSQL(CDate(v))
        If TypeOf v Is IFormattable Then Return CType(v, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
        Return "'" & v.ToString().Replace("'", "''") & "'"
    End Function

    ''' <summary>A date as a T-SQL datetime in the ODBC canonical style (120), which reads the same under any language setting.</summary>
    Private Shared Function DataSQL(ByVal d As Date) As String
        Return "CONVERT(datetime, '" & d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "', 120)"
    End Function

    ''' <summary>Column between the first day and the last day, both whole days included.</summary>
    Public Shared Function SQLIsBetween(ByVal Coluna As String, ByVal DataInicio As Date, ByVal DataFim As Date) As String
        Return "(" & Coluna & " >= " & DataSQL(DataInicio.Date) & " AND " & Coluna & " < " & DataSQL(DataFim.Date.AddDays(1)) & ")"
    End Function

    ''' <summary>Column on the same day as Data, whatever its time.</summary>
    Public Shared Function SQLDateEqual(ByVal Coluna As String, ByVal Data As Date) As String
        Return SQLIsBetween(Coluna, Data, Data)
    End Function

    ''' <summary>Column on a day before Data.</summary>
    Public Shared Function SQLDateLess(ByVal Coluna As String, ByVal Data As Date) As String
        Return "(" & Coluna & " < " & DataSQL(Data.Date) & ")"
    End Function

    ''' <summary>Column on Data's day or before.</summary>
    Public Shared Function SQLDateLessOrEqual(ByVal Coluna As String, ByVal Data As Date) As String
        Return "(" & Coluna & " < " & DataSQL(Data.Date.AddDays(1)) & ")"
    End Function

    ''' <summary>Column on Data's day or after.</summary>
    Public Shared Function SQLDateGreaterOrEqual(ByVal Coluna As String, ByVal Data As Date) As String
        Return "(" & Coluna & " >= " & DataSQL(Data.Date) & ")"
    End Function

    ''' <summary>A text made safe to stand between single quotes in SQL.</summary>
    Public Shared Function FazTextoSQL(ByVal Texto As String) As String
        If Texto Is Nothing Then Return ""
        Return Texto.Replace("'", "''")
    End Function

    ''' <summary>
    ''' The value of a CreatedBy/ModifiedBy column: Utilizador followed by Sufixo, cut from the
    ''' user's side so that it fits in TamanhoMaximo characters (0 or less: no limit).
    ''' </summary>
    Public Shared Function BuildBySubSonic(ByVal Utilizador As String, ByVal Sufixo As String, ByVal TamanhoMaximo As Integer) As String
        Utilizador = If(Utilizador, "")
        Sufixo = If(Sufixo, "")
        Dim res As String = Utilizador & Sufixo
        If TamanhoMaximo <= 0 OrElse res.Length <= TamanhoMaximo Then Return res
        If Sufixo.Length >= TamanhoMaximo Then Return res.Substring(0, TamanhoMaximo)
        Return Utilizador.Substring(0, TamanhoMaximo - Sufixo.Length) & Sufixo
    End Function

    ''' <summary>Splits a list in consecutive blocks of at most Tamanho items (for IN lists of bounded size).</summary>
    Public Shared Function GetSplittedList(Of T)(ByVal Lista As IEnumerable(Of T), ByVal Tamanho As Integer) As List(Of List(Of T))
        Dim res As New List(Of List(Of T))
        If Lista Is Nothing Then Return res
        If Tamanho < 1 Then Tamanho = 1
        Dim bloco As New List(Of T)
        For Each item In Lista
            bloco.Add(item)
            If bloco.Count = Tamanho Then
                res.Add(bloco)
                bloco = New List(Of T)
            End If
        Next
        If bloco.Count > 0 Then res.Add(bloco)
        Return res
    End Function
#End Region

#Region "Valores"
    ''' <summary>
    ''' The value converted to T, or PorDefeito when it is Nothing, DBNull or does not convert.
    ''' </summary>
    Public Shared Function TryGetValue(Of T)(ByVal Valor As Object, ByVal PorDefeito As T) As T
        If Valor Is Nothing OrElse Valor Is DBNull.Value Then Return PorDefeito
        If TypeOf Valor Is T Then Return DirectCast(Valor, T)
        Try
            Dim tipo As Type = If(Nullable.GetUnderlyingType(GetType(T)), GetType(T))
            If tipo Is GetType(Date) AndAlso TypeOf Valor Is String Then Return CType(CObj(CDateMinha(Valor)), T)
            Return CType(Convert.ChangeType(Valor, tipo, CulturaPT), T)
        Catch ex As Exception
            Return PorDefeito
        End Try
    End Function

    ''' <summary>
    ''' CDate that reads texts as Portuguese dates (day-month-year, e.g. "01-09-2020"), whatever the
    ''' thread's culture. Nothing, DBNull and blank give Date's default value.
    ''' </summary>
    Public Shared Function CDateMinha(ByVal Valor As Object) As Date
        If Valor Is Nothing OrElse Valor Is DBNull.Value Then Return Nothing
        If TypeOf Valor Is Date Then Return CDate(Valor)
        Dim texto As String = CStr(Valor).Trim()
        If texto = "" Then Return Nothing
        Dim d As Date
        If Date.TryParse(texto, CulturaPT, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
        If Date.TryParse(texto, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
        Return CDate(texto)
    End Function

    ''' <summary>Rounds to Casas decimal places, halves away from zero (5.45 to one place gives 5.5).</summary>
    Public Shared Function Arredonda(ByVal Valor As Double, ByVal Casas As Integer) As Double
        Return Math.Round(Valor, Casas, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>Rounds hours for the FSE (European Social Fund) reports: two decimal places, halves away from zero.</summary>
    Public Shared Function ArredondaParaValoresFSE(ByVal Valor As Double) As Double
        Return Arredonda(Valor, 2)
    End Function

    ''' <summary>yyyyMMdd, the form of a date literal that SQL Server reads the same under any language.</summary>
    Public Shared Function ToYYYYMMDD(ByVal Data As Date) As String
        Return Data.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The day as yyyyMMdd, the form that SQL Server reads the same under any language.</summary>
    Public Shared Function DaFormatoDataCorrecto(ByVal Data As Date) As String
        Return ToYYYYMMDD(Data)
    End Function

    ''' <summary>True when Data falls between Inicio and Fim (days only, both included).</summary>
    Public Shared Function DataEntreLimites(ByVal Data As Date, ByVal Inicio As Date, ByVal Fim As Date) As Boolean
        Return Data.Date >= Inicio.Date AndAlso Data.Date <= Fim.Date
    End Function

    ''' <summary>Whole years from Nascimento to Data.</summary>
    Public Shared Function CalculaIdade(ByVal Nascimento As Date, ByVal Data As Date) As Integer
        Dim idade As Integer = Data.Year - Nascimento.Year
        If Data.Month < Nascimento.Month OrElse (Data.Month = Nascimento.Month AndAlso Data.Day < Nascimento.Day) Then idade -= 1
        Return idade
    End Function

    ''' <summary>
    ''' The year's description for a FK_Ano (the year plus 4: 14, 15 and 16 are the 10th, 11th and
    ''' 12th years), e.g. "10º". With AnoCurricular123 the secondary years read "1º", "2º", "3º".
    ''' </summary>
    Public Shared Function GetDescricaoAnoCurricular(ByVal IDAno As Integer, ByVal AnoCurricular123 As Boolean) As String
        Dim ano As Integer = IDAno - 4
        If AnoCurricular123 AndAlso ano >= 10 AndAlso ano <= 12 Then ano -= 9
        Return ano & "º"
    End Function
#End Region

#Region "Horas"
    ''' <summary>Time from HoraInicio to HoraFim, both "HH:mm" (or "HH:mm:ss", or a date and time).</summary>
    Public Shared Function CalculaDiferencaEntreHoras(ByVal HoraInicio As String, ByVal HoraFim As String) As TimeSpan
        Return LeHora(HoraFim) - LeHora(HoraInicio)
    End Function

    Private Shared Function LeHora(ByVal Hora As String) As TimeSpan
        Dim t As TimeSpan
        Hora = If(Hora, "").Trim()
        If TimeSpan.TryParse(Hora, CultureInfo.InvariantCulture, t) Then Return t
        Dim d As Date
        If Date.TryParse(Hora, CulturaPT, DateTimeStyles.None, d) Then Return d.TimeOfDay
        Return TimeSpan.Zero
    End Function

    ''' <summary>Elapsed time from Inicio to Fim as "hh:mm:ss", for progress messages.</summary>
    Public Shared Function GetContagemDiferencaEntreHoras(ByVal Inicio As Date, ByVal Fim As Date) As String
        Dim t As TimeSpan = Fim - Inicio
        Return String.Format("{0:00}:{1:00}:{2:00}", Math.Floor(t.TotalHours), t.Minutes, t.Seconds)
    End Function
#End Region

#Region "Datas"
    ''' <summary>Portuguese name of month Mes (1-12); Abreviado gives its first three letters, Maiusculas upper case.</summary>
    Public Shared Function DaNomeMes(ByVal Mes As Integer, ByVal Abreviado As Boolean, ByVal Maiusculas As Boolean) As String
        If Mes < 1 OrElse Mes > 12 Then Return ""
        Dim nome As String = CulturaPT.DateTimeFormat.GetMonthName(Mes)
        If Abreviado Then nome = nome.Substring(0, 3)
        If Maiusculas Then nome = nome.ToUpper(CulturaPT) Else nome = nome.Substring(0, 1).ToUpper(CulturaPT) & nome.Substring(1)
        Return nome
    End Function

    ''' <summary>The days of month Mes of Ano as texts ("1", "2", ...), only Monday to Friday when SoDiasUteis, with two digits when DoisDigitos.</summary>
    Public Shared Function ConstroiListaDiasMes(ByVal Mes As Integer, ByVal Ano As Integer, ByVal SoDiasUteis As Boolean, ByVal DoisDigitos As Boolean) As List(Of String)
        Dim res As New List(Of String)
        For dia As Integer = 1 To Date.DaysInMonth(Ano, Mes)
            Dim d As New Date(Ano, Mes, dia)
            If SoDiasUteis AndAlso (d.DayOfWeek = DayOfWeek.Saturday OrElse d.DayOfWeek = DayOfWeek.Sunday) Then Continue For
            res.Add(If(DoisDigitos, dia.ToString("00"), dia.ToString()))
        Next
        Return res
    End Function

    ''' <summary>Monday to Saturday of Data's week (and the Sunday after, when IncluiDomingo).</summary>
    Public Shared Function DaDatasSemana(ByVal Data As Date, ByVal IncluiDomingo As Boolean) As List(Of Date)
        Dim desdeSegunda As Integer = (CInt(Data.DayOfWeek) + 6) Mod 7
        Dim segunda As Date = Data.Date.AddDays(-desdeSegunda)
        Dim res As New List(Of Date)
        For i As Integer = 0 To If(IncluiDomingo, 6, 5)
            res.Add(segunda.AddDays(i))
        Next
        Return res
    End Function

    ''' <summary>
    ''' The dates (as DaDatasSemana) of the first week, Data's own or a later one, with no holiday
    ''' of D_FeriadosAnoLetivo on any of its days. Looks at most a year ahead.
    ''' </summary>
    Public Shared Function DaDatasSemanaPosteriorMaisProximaSemFeriados(ByVal Data As Date, ByVal IncluiDomingo As Boolean) As List(Of Date)
        Dim semana As List(Of Date) = DaDatasSemana(Data, IncluiDomingo)
        Dim ds As DataSet = DB.Select(DALIDENT.FeriadosAnoLetivo.Columns.Dia).From(DALIDENT.FeriadosAnoLetivo.Schema) _
            .Where(DALIDENT.FeriadosAnoLetivo.Columns.Dia).IsGreaterThanOrEqualTo(semana.First()) _
            .And(DALIDENT.FeriadosAnoLetivo.Columns.Dia).IsLessThan(semana.First().AddDays(372)) _
            .And(DALIDENT.FeriadosAnoLetivo.Columns.DeletedOn).IsNull() _
            .ExecuteDataSet()
        Dim feriados As New HashSet(Of Date)
        For Each r As DataRow In ds.Tables(0).Rows
            If Not IsDBNull(r(0)) Then feriados.Add(CDateMinha(r(0)).Date)
        Next
        For i As Integer = 0 To 52
            If Not semana.Any(Function(x) feriados.Contains(x)) Then Return semana
            semana = DaDatasSemana(semana.First().AddDays(7), IncluiDomingo)
        Next
        Return semana
    End Function
#End Region

#Region "Nomes e textos"
    Private Shared Function Palavras(ByVal Nome As String) As String()
        Return If(Nome, "").Split(New Char() {" "c, ChrW(9)}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>First and last names only: "Ana Maria Sousa Silva" gives "Ana Silva".</summary>
    Public Shared Function DaPrimeiroUltimoNome(ByVal Nome As String) As String
        Dim p As String() = Palavras(Nome)
        If p.Length = 0 Then Return ""
        If p.Length = 1 Then Return p(0)
        Return p(0) & " " & p(p.Length - 1)
    End Function

    ''' <summary>
    ''' First and last names with the middle names as initials ("Ana Maria de Sousa Silva" gives
    ''' "Ana M. S. Silva"); the particles de, da, do, das, dos and e are left out.
    ''' </summary>
    Public Shared Function DaNomeReduzido(ByVal Nome As String) As String
        Dim p As String() = Palavras(Nome)
        If p.Length <= 2 Then Return String.Join(" ", p)
        Dim particulas As String() = {"de", "da", "do", "das", "dos", "e"}
        Dim res As New List(Of String) From {p(0)}
        For i As Integer = 1 To p.Length - 2
            If particulas.Contains(p(i).ToLowerInvariant()) Then Continue For
            res.Add(p(i).Substring(0, 1).ToUpper(CulturaPT) & ".")
        Next
        res.Add(p(p.Length - 1))
        Return String.Join(" ", res)
    End Function

    ''' <summary>The text without accents and cedillas ("Conceição" gives "Conceicao"), for comparisons.</summary>
    Public Shared Function StripAccents(ByVal Texto As String) As String
        If String.IsNullOrEmpty(Texto) Then Return If(Texto, "")
        Dim sb As New StringBuilder
        For Each c As Char In Texto.Normalize(NormalizationForm.FormD)
            If CharUnicodeInfo.GetUnicodeCategory(c) <> UnicodeCategory.NonSpacingMark Then sb.Append(c)
        Next
        Return sb.ToString().Normalize(NormalizationForm.FormC)
    End Function

    ''' <summary>True for an address of the form name@domain.tld.</summary>
    Public Shared Function EmailValido(ByVal Email As String) As Boolean
        If String.IsNullOrWhiteSpace(Email) Then Return False
        Return Text.RegularExpressions.Regex.IsMatch(Email.Trim(), "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

    ''' <summary>The MD5 hash of the text's UTF-8 bytes, in lower-case hexadecimal.</summary>
    Public Shared Function ToMD5(ByVal Texto As String) As String
        Using md5 = Security.Cryptography.MD5.Create()
            Dim hash As Byte() = md5.ComputeHash(Encoding.UTF8.GetBytes(If(Texto, "")))
            Return String.Concat(hash.Select(Function(b) b.ToString("x2")))
        End Using
    End Function

    Private Shared ReadOnly Unidades As String() = {"zero", "um", "dois", "três", "quatro", "cinco", "seis", "sete", "oito", "nove", "dez",
        "onze", "doze", "treze", "catorze", "quinze", "dezasseis", "dezassete", "dezoito", "dezanove"}
    Private Shared ReadOnly Dezenas As String() = {"", "", "vinte", "trinta", "quarenta", "cinquenta", "sessenta", "setenta", "oitenta", "noventa"}
    Private Shared ReadOnly Centenas As String() = {"", "cento", "duzentos", "trezentos", "quatrocentos", "quinhentos", "seiscentos", "setecentos", "oitocentos", "novecentos"}

    ''' <summary>
    ''' A whole number (a grade, e.g. "14") written out in Portuguese, "catorze". A text that is
    ''' not a whole number from 0 to 999 gives "".
    ''' </summary>
    Public Shared Function PorExtenso2(ByVal Numero As String) As String
        Dim n As Integer
        If Not Integer.TryParse(If(Numero, "").Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, n) OrElse n < 0 OrElse n > 999 Then Return ""
        If n < 20 Then Return Unidades(n)
        If n = 100 Then Return "cem"
        Dim partes As New List(Of String)
        If n >= 100 Then partes.Add(Centenas(n \ 100))
        Dim resto As Integer = n Mod 100
        If resto >= 20 Then
            partes.Add(Dezenas(resto \ 10))
            If resto Mod 10 > 0 Then partes.Add(Unidades(resto Mod 10))
        ElseIf resto > 0 Then
            partes.Add(Unidades(resto))
        End If
        Return String.Join(" e ", partes)
    End Function
#End Region

#Region "Dados"
    Private Shared Function Ligacao() As String
        Return DataService.GetInstance("SubSonicProvider").DefaultConnectionString
    End Function

    ''' <summary>
    ''' The database name behind a provider's connection string (Initial Catalog / Database; for a
    ''' file database, the file's name), for queries that name another database.
    ''' </summary>
    Public Shared Function DaNomeBaseDados(ByVal NomeProvider As String) As String
        Dim b As New Common.DbConnectionStringBuilder()
        b.ConnectionString = DataService.GetInstance(NomeProvider).DefaultConnectionString
        For Each chave As String In {"Initial Catalog", "Database"}
            If b.ContainsKey(chave) AndAlso CStr(b(chave)) <> "" Then Return CStr(b(chave))
        Next
        If b.ContainsKey("Data Source") Then Return Path.GetFileNameWithoutExtension(CStr(b("Data Source")))
        Return ""
    End Function

    ''' <summary>D_Configuracao.SumariosPorHoraInicioFim of the configuration (False when unset).</summary>
    Public Shared Function GetSumariosPorHoraInicioFim() As Boolean
        Dim ds As DataSet = DB.Select(Configuracao.Columns.SumariosPorHoraInicioFim).From(Configuracao.Schema).ExecuteDataSet()
        For Each r As DataRow In ds.Tables(0).Rows
            If Not IsDBNull(r(0)) Then Return CBool(r(0))
        Next
        Return False
    End Function

    ''' <summary>
    ''' Minutes of one lesson period for the school's year Ano: AnoLectivo.NumMinutosTempoLetivo,
    ''' else the school's D_Configuracao.NumMinutosUmTempo, else 0.
    ''' </summary>
    Public Shared Function Get_NumMinutosTempoLectivo(ByVal FKEscola As Integer, ByVal Ano As Integer) As Integer
        Dim ds As DataSet = DB.Select(AnoLectivo.Columns.NumMinutosTempoLetivo).From(AnoLectivo.Schema) _
            .Where(AnoLectivo.Columns.Fk_Escola).IsEqualTo(FKEscola).And(AnoLectivo.Columns.Ano).IsEqualTo(Ano).ExecuteDataSet()
        For Each r As DataRow In ds.Tables(0).Rows
            If Not IsDBNull(r(0)) AndAlso CInt(r(0)) > 0 Then Return CInt(r(0))
        Next
        ds = DB.Select(Configuracao.Columns.NumMinutosUmTempo).From(Configuracao.Schema).Where(Configuracao.Columns.Fk_Escola).IsEqualTo(FKEscola).ExecuteDataSet()
        For Each r As DataRow In ds.Tables(0).Rows
            If Not IsDBNull(r(0)) Then Return CInt(r(0))
        Next
        Return 0
    End Function

    ''' <summary>The value kept for the class's school year in ValoresPorAno, else PorDefeito.</summary>
    Public Shared Function DaValorFormulaParaMinutosTempoLectivo(ByVal IDTurma As Integer, ByVal ValoresPorAno As Dictionary(Of Integer, Double), ByVal PorDefeito As Double) As Double
        Dim t As New Turma(IDTurma)
        Dim v As Double
        If ValoresPorAno IsNot Nothing AndAlso ValoresPorAno.TryGetValue(t.AnoLectivo, v) Then Return v
        Return PorDefeito
    End Function

    ''' <summary>The teacher's name (P_Professor.Nome), "" when there is none.</summary>
    Public Shared Function DaNomeProfessor(ByVal IDProfessor As Integer) As String
        Dim ds As DataSet = DB.Select(Professor.Columns.Nome).From(Professor.Schema).Where(Professor.Columns.Pk_Professor).IsEqualTo(IDProfessor).ExecuteDataSet()
        If ds.Tables(0).Rows.Count = 0 OrElse IsDBNull(ds.Tables(0).Rows(0)(0)) Then Return ""
        Return CStr(ds.Tables(0).Rows(0)(0))
    End Function

    Private Shared Function ParaLista(ByVal IDs As IEnumerable) As List(Of Integer)
        Dim l As New List(Of Integer)
        If IDs IsNot Nothing Then
            For Each v In IDs
                If v IsNot Nothing AndAlso Not IsDBNull(v) Then l.Add(CInt(v))
            Next
        End If
        Return l.Distinct().ToList()
    End Function

    Private Shared Function HashNomes(ByVal IDs As IEnumerable, ByVal Tabela As TableSchema.Table, ByVal ColunaPK As String, ByVal ColunaNome As String) As Dictionary(Of Integer, String)
        Dim res As New Dictionary(Of Integer, String)
        Dim l As List(Of Integer) = ParaLista(IDs)
        If l.Count = 0 Then Return res
        Dim ds As DataSet = DB.Select(ColunaPK, ColunaNome).From(Tabela).Where(ColunaPK).In(l).ExecuteDataSet()
        For Each r As DataRow In ds.Tables(0).Rows
            res(CInt(r(0))) = If(IsDBNull(r(1)), Nothing, CStr(r(1)))
        Next
        Return res
    End Function

    ''' <summary>Teachers' names by PK_Professor, for the given ids.</summary>
    Public Shared Function HashNomesProfessores(ByVal IDsProfessores As IEnumerable) As Dictionary(Of Integer, String)
        Return HashNomes(IDsProfessores, Professor.Schema, Professor.Columns.Pk_Professor, Professor.Columns.Nome)
    End Function

    ''' <summary>Subjects' full names (C_Disciplina.NomeExtenso) by PK_Disciplina, for the given ids.</summary>
    Public Shared Function HashNomesDisciplinasProfissional(ByVal IDsDisciplinas As IEnumerable) As Dictionary(Of Integer, String)
        Return HashNomes(IDsDisciplinas, Disciplina.Schema, Disciplina.Columns.Pk_Disciplina, Disciplina.Columns.NomeExtenso)
    End Function

    ''' <summary>The rooms (H_Sala) by PK_Sala, for the given ids.</summary>
    Public Shared Function HashSala(ByVal IDsSalas As IEnumerable) As Dictionary(Of Integer, Sala)
        Dim res As New Dictionary(Of Integer, Sala)
        Dim l As List(Of Integer) = ParaLista(IDsSalas)
        If l.Count = 0 Then Return res
        For Each s As Sala In DB.Select().From(Sala.Schema).Where(Sala.Columns.Pk_Sala).In(l).ExecuteTypedList(Of Sala)()
            res(s.Pk_Sala) = s
        Next
        For Each id In l.Where(Function(x) Not res.ContainsKey(x)) ' a lesson without a room (0) reads an empty abbreviation
            res(id) = New Sala() With {.Abreviatura = ""}
        Next
        Return res
    End Function

    ''' <summary>
    ''' The averbamento entries (D_Averbamento: PK and text) as PK/value pairs; all of them when
    ''' PKAverbamento is 0, else that one only.
    ''' </summary>
    Public Shared Function GetListaValoresAverbamento(ByVal PKAverbamento As Integer) As List(Of DTOGenericoPK_Valor)
        Dim q = DB.Select(Averbamento.Columns.Pk_Averbamento, Averbamento.Columns.AverbamentoX).From(Averbamento.Schema)
        If PKAverbamento <> 0 Then q = q.Where(Averbamento.Columns.Pk_Averbamento).IsEqualTo(PKAverbamento)
        Dim res As New List(Of DTOGenericoPK_Valor)
        For Each r As DataRow In q.ExecuteDataSet().Tables(0).Rows
            res.Add(New DTOGenericoPK_Valor(CInt(r(0)), If(IsDBNull(r(1)), "", CStr(r(1)))))
        Next
        Return res
    End Function

    ''' <summary>Records one exchange with SIGE in InteracaoSIGELOG (FKTurma 0: none).</summary>
    Public Shared Sub GravaLOGSige(ByVal FKTurma As Integer, ByVal AnoLectivo As Integer, ByVal Tipo As String, ByVal Utilizador As String, ByVal EnderecoIP As String)
        GravaLOGSige(FKTurma, AnoLectivo, Tipo, "", Utilizador, EnderecoIP)
    End Sub

    ''' <summary>Records one exchange with SIGE in InteracaoSIGELOG, with its description (FKTurma 0: none).</summary>
    Public Shared Sub GravaLOGSige(ByVal FKTurma As Integer, ByVal AnoLectivo As Integer, ByVal Tipo As String, ByVal RegistoLog As String, ByVal Utilizador As String, ByVal EnderecoIP As String)
        Dim l As New InteracaoSIGELOG()
        If FKTurma > 0 Then l.Fk_Turma = FKTurma
        l.AnoLectivo = AnoLectivo
        l.Tipo = Tipo
        l.DataInteracao = Now
        l.Utilizador = Utilizador
        l.EnderecoIP = EnderecoIP
        l.RegistoLog = RegistoLog
        l.Save(Utilizador)
    End Sub

    ''' <summary>
    ''' Appends the error to LogErros.txt in the folder Caminho (or to the file Caminho itself when
    ''' it names no folder), with the time and the operation's name.
    ''' </summary>
    Public Shared Sub WriteLogErros(ByVal Caminho As String, ByVal Erro As Exception, ByVal Origem As String)
        Try
            Dim ficheiro As String = If(Directory.Exists(Caminho), Path.Combine(Caminho, "LogErros.txt"), Caminho)
            File.AppendAllText(ficheiro, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Origem & ": " & Erro.ToString() & Environment.NewLine)
        Catch ex As Exception
            ' A log that cannot be written must not hide the error being logged.
        End Try
    End Sub

    ''' <summary>
    ''' The day's maintenance password is issued by the maker's support and is not part of this
    ''' library: a fresh random value is returned each time, so no password given to
    ''' CorrigeFalhaNaIncriptacao matches and the check stays closed.
    ''' </summary>
    Public Shared Function GeraPasswordDiaria() As String
        Return Guid.NewGuid().ToString("N")
    End Function
#End Region

End Class
End Namespace
