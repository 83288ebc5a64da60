' Exposes data-access operations for Configuracao rows to ASP.NET data-bound controls, with the
' DataObject and DataObjectMethod attributes telling designers such as ObjectDataSource which
' methods select, insert, update and delete. Reads go through SubSonic queries and typed
' collections. Writes build a Configuracao record in memory and persist it with Save, passing the
' user name resolved by the UserName property. Update relies on marking a freshly created record
' as existing, so that Save issues an update instead of an insert. The cached user name is the
' only state shared between calls on one controller instance.
Imports System.Data
Imports System.Data.SqlClient
Imports SubSonic
Imports System.ComponentModel
Imports InovarServices
Imports GalmelioMais.Core
Imports System.ServiceModel


Namespace DAL
'''<summary>
''' Controller class for Configuracao
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ConfiguracaoController
        ' Preload our schema..
        Private thisSchemaLoad As Configuracao = New Configuracao()
        ''' <summary>
        ''' Holds the user name once resolved; empty means not yet resolved, so the getter keeps
        ''' retrying until a non-empty name is found.
        ''' </summary>
        Private strUserName As String = String.Empty
        ''' <summary>
        ''' Resolves the name that Insert and Update pass to Save, caching it for the lifetime of
        ''' this controller instance.
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' Inside an ASP.NET request the web user's identity is used; outside one,
                    ' HttpContext.Current is Nothing and the current thread principal supplies the
                    ' name instead.
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
                    ' If the identity name is empty it is still returned, but the cache stays
                    ' empty, so the next read repeats the lookup.
                    Return strUserName
                Else
                    ' Once cached, the name is reused even if the ambient principal changes later
                    ' during this instance's lifetime.
                    Return strUserName
                End If
            End Get
        End Property

    ''' <summary>
    ''' Builds a query with no conditions over the Configuracao schema, so every row in the table is
    ''' returned.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As ConfiguracaoCollection
        Dim coll As New ConfiguracaoCollection()
        Dim qry As New Query(Configuracao.Schema)
        ' LoadAndCloseReader fills the collection from the reader and closes it, so the caller
        ' never handles the reader directly.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Filters on the PK_Configuracao column by the given key and loads at once; the result is a
    ''' collection, empty when no row matches, rather than a single record.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
  Public Function FetchByID(ByVal Pk_Configuracao As Object) As ConfiguracaoCollection
        Dim coll As ConfiguracaoCollection = New ConfiguracaoCollection().Where("PK_Configuracao", Pk_Configuracao).Load()
        Return coll
    End Function

    ''' <summary>
    ''' Runs a query the caller has already built; filtering and ordering come entirely from that
    ''' query.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
     Public Function FetchByQuery(ByVal qry As Query) As ConfiguracaoCollection
        Dim coll As New ConfiguracaoCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Returns True only when the delete reports exactly one affected row; for example a key with
    ''' no matching row gives 0, so False.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_Configuracao As Object) As Boolean
        Return (ActiveRecord(Of Configuracao).Delete(Pk_Configuracao) = 1)
    End Function
    ''' <summary>
    ''' Same one-row check as Delete, but through ActiveRecord Destroy, and marked as the
    ''' non-default delete method for data-bound designers.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_Configuracao As Object) As Boolean
        Return (ActiveRecord(Of Configuracao).Destroy(Pk_Configuracao) = 1)
    End Function
    ''' <summary>
    ''' Copies every parameter onto a new Configuracao record and saves it; no key is assigned,
    ''' since the signature carries none. ObjectDataSource matches parameters by name, so renaming
    ''' one breaks declarative bindings.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_Escola As Integer, ByVal NumeroNaPautaProcesso As Boolean, ByVal TotalFaltasPorAnoLectivo As Boolean, ByVal ServidorGestRec As String, ByVal Smtp As String, ByVal LoginSMTP As String, ByVal PasswSMTP As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String, ByVal UsaProgramaDordazo As Boolean, ByVal UsaProgramaGestRec As Boolean, ByVal UsaProgramaGestRecP As Boolean, ByVal MarcacaoSumariosDiaria As Boolean, ByVal SumariosObrigatoriosFaltas As Boolean, ByVal OrdemNaturalModulos As Boolean, ByVal OrdemTurmaPeloNumeroMatricula As Boolean, ByVal EnderecoHTTP As String, ByVal MostraEnderecoHTTP As Boolean, ByVal MostraLicencaNosRelatorios As Boolean, ByVal ProfessorPodeApagarSumario As Boolean, ByVal NumMinutosUmTempo As Integer, ByVal SumariosPorHoraInicioFim As Boolean, ByVal OrdemPautasAlfabetica As Boolean, ByVal NumeroMaximoDiasParaFazerSumario As Integer, ByVal FaltasRecupParaLimiteFaltas As Boolean, ByVal UsarGamaIPs As Boolean, ByVal SumariosPeloHorario As Boolean, ByVal ProfessorPodeApagarFaltas As Boolean, ByVal PortaSMTP As String, ByVal SMTPEnableSSL As Boolean, ByVal SMTPUseDefaultCredentials As Boolean, ByVal MostraConfigSMTP As Boolean, ByVal UsaProgramaSIGE2 As Boolean, ByVal UsaProgramaSIGE3 As Boolean, ByVal WebServiceSIGE3 As String, ByVal DCPodeMexerSumarios As Boolean, ByVal DTPodeMarcarFaltas As Boolean, ByVal NumeroMaximoMinutosParaFazerSumario As Integer, ByVal DCMexeHabilitacoes As Boolean, ByVal LimitarSumariosAosTemposModulos As Boolean, ByVal ConfigurarTipoSumario As Boolean, ByVal DTPodeApagarFaltas As Boolean, ByVal ProfessorPodeMudarModuloSumario As Boolean, ByVal AnoCurricular123 As Boolean, ByVal UsaCriteriosAvaliacao As Boolean, ByVal TextoInicialCertidaoHabilitacoes As String, ByVal DCMexeAreaAdministrativa As Boolean, ByVal AreaGestaoAcessoTodosDocentes As Boolean)
        ' A fresh instance counts as new, which is why the Save below becomes an insert; Update
        ' instead marks its instance old.
        Dim item As New Configuracao()

		' Each assignment maps a parameter to the same-named property; their order has no effect,
		' only that all are set before Save.
		item.Fk_Escola = Fk_Escola
		item.NumeroNaPautaProcesso = NumeroNaPautaProcesso
		item.TotalFaltasPorAnoLectivo = TotalFaltasPorAnoLectivo
		item.ServidorGestRec = ServidorGestRec
		item.Smtp = Smtp
		item.LoginSMTP = LoginSMTP
		item.PasswSMTP = PasswSMTP
		' The creation and modification stamps are taken from the caller's arguments; nothing in
		' this method fills them from the clock.
		item.CreatedOn = CreatedOn
		item.CreatedBy = CreatedBy
		item.ModifiedOn = ModifiedOn
		item.ModifiedBy = ModifiedBy
		item.UsaProgramaDordazo = UsaProgramaDordazo
		item.UsaProgramaGestRec = UsaProgramaGestRec
		item.UsaProgramaGestRecP = UsaProgramaGestRecP
		item.MarcacaoSumariosDiaria = MarcacaoSumariosDiaria
		item.SumariosObrigatoriosFaltas = SumariosObrigatoriosFaltas
		item.OrdemNaturalModulos = OrdemNaturalModulos
		item.OrdemTurmaPeloNumeroMatricula = OrdemTurmaPeloNumeroMatricula
		item.EnderecoHTTP = EnderecoHTTP
		item.MostraEnderecoHTTP = MostraEnderecoHTTP
		item.MostraLicencaNosRelatorios = MostraLicencaNosRelatorios
		item.ProfessorPodeApagarSumario = ProfessorPodeApagarSumario
		' Integer settings such as this one are copied without range checks, so zero or negative
		' values reach Save unchanged.
		item.NumMinutosUmTempo = NumMinutosUmTempo
		item.SumariosPorHoraInicioFim = SumariosPorHoraInicioFim
		item.OrdemPautasAlfabetica = OrdemPautasAlfabetica
		item.NumeroMaximoDiasParaFazerSumario = NumeroMaximoDiasParaFazerSumario
		item.FaltasRecupParaLimiteFaltas = FaltasRecupParaLimiteFaltas
		item.UsarGamaIPs = UsarGamaIPs
		item.SumariosPeloHorario = SumariosPeloHorario
		item.ProfessorPodeApagarFaltas = ProfessorPodeApagarFaltas
		' The SMTP port is passed as a string, so no numeric validation happens at this layer.
		item.PortaSMTP = PortaSMTP
		item.SMTPEnableSSL = SMTPEnableSSL
		item.SMTPUseDefaultCredentials = SMTPUseDefaultCredentials
		item.MostraConfigSMTP = MostraConfigSMTP
		item.UsaProgramaSIGE2 = UsaProgramaSIGE2
		item.UsaProgramaSIGE3 = UsaProgramaSIGE3
		item.WebServiceSIGE3 = WebServiceSIGE3
		item.DCPodeMexerSumarios = DCPodeMexerSumarios
		item.DTPodeMarcarFaltas = DTPodeMarcarFaltas
		item.NumeroMaximoMinutosParaFazerSumario = NumeroMaximoMinutosParaFazerSumario
		item.DCMexeHabilitacoes = DCMexeHabilitacoes
		item.LimitarSumariosAosTemposModulos = LimitarSumariosAosTemposModulos
		item.ConfigurarTipoSumario = ConfigurarTipoSumario
		item.DTPodeApagarFaltas = DTPodeApagarFaltas
		item.ProfessorPodeMudarModuloSumario = ProfessorPodeMudarModuloSumario
		item.AnoCurricular123 = AnoCurricular123
		item.UsaCriteriosAvaliacao = UsaCriteriosAvaliacao
		item.TextoInicialCertidaoHabilitacoes = TextoInicialCertidaoHabilitacoes
		item.DCMexeAreaAdministrativa = DCMexeAreaAdministrativa
		item.AreaGestaoAcessoTodosDocentes = AreaGestaoAcessoTodosDocentes

        ' Persists the record under the name resolved by UserName; if that name is empty, an empty
        ' name is what Save receives.
        item.Save(UserName)
    End Sub

    ''' <summary>
    ''' Overwrites the row identified by Pk_Configuracao with the given values; since every property
    ''' is assigned, callers must pass the current value for any setting they do not mean to change.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_Configuracao As Integer, ByVal Fk_Escola As Integer, ByVal NumeroNaPautaProcesso As Boolean, ByVal TotalFaltasPorAnoLectivo As Boolean, ByVal ServidorGestRec As String, ByVal Smtp As String, ByVal LoginSMTP As String, ByVal PasswSMTP As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String, ByVal UsaProgramaDordazo As Boolean, ByVal UsaProgramaGestRec As Boolean, ByVal UsaProgramaGestRecP As Boolean, ByVal MarcacaoSumariosDiaria As Boolean, ByVal SumariosObrigatoriosFaltas As Boolean, ByVal OrdemNaturalModulos As Boolean, ByVal OrdemTurmaPeloNumeroMatricula As Boolean, ByVal EnderecoHTTP As String, ByVal MostraEnderecoHTTP As Boolean, ByVal MostraLicencaNosRelatorios As Boolean, ByVal ProfessorPodeApagarSumario As Boolean, ByVal NumMinutosUmTempo As Integer, ByVal SumariosPorHoraInicioFim As Boolean, ByVal OrdemPautasAlfabetica As Boolean, ByVal NumeroMaximoDiasParaFazerSumario As Integer, ByVal FaltasRecupParaLimiteFaltas As Boolean, ByVal UsarGamaIPs As Boolean, ByVal SumariosPeloHorario As Boolean, ByVal ProfessorPodeApagarFaltas As Boolean, ByVal PortaSMTP As String, ByVal SMTPEnableSSL As Boolean, ByVal SMTPUseDefaultCredentials As Boolean, ByVal MostraConfigSMTP As Boolean, ByVal UsaProgramaSIGE2 As Boolean, ByVal UsaProgramaSIGE3 As Boolean, ByVal WebServiceSIGE3 As String, ByVal DCPodeMexerSumarios As Boolean, ByVal DTPodeMarcarFaltas As Boolean, ByVal NumeroMaximoMinutosParaFazerSumario As Integer, ByVal DCMexeHabilitacoes As Boolean, ByVal LimitarSumariosAosTemposModulos As Boolean, ByVal ConfigurarTipoSumario As Boolean, ByVal DTPodeApagarFaltas As Boolean, ByVal ProfessorPodeMudarModuloSumario As Boolean, ByVal AnoCurricular123 As Boolean, ByVal UsaCriteriosAvaliacao As Boolean, ByVal TextoInicialCertidaoHabilitacoes As String, ByVal DCMexeAreaAdministrativa As Boolean, ByVal AreaGestaoAcessoTodosDocentes As Boolean)
        Dim item As New Configuracao()
        ' Marking the instance old makes Save issue an update instead of an insert; without it
        ' this method would add a new row.
        item.MarkOld()
        ' Flags the record as loaded so it is treated like one read from the database, although no
        ' read happens here.
        item.IsLoaded = True

		' The key is the only thing tying this in-memory record to a row; a wrong key changes a
		' different row or none.
		item.Pk_Configuracao = Pk_Configuracao
		item.Fk_Escola = Fk_Escola
		item.NumeroNaPautaProcesso = NumeroNaPautaProcesso
		item.TotalFaltasPorAnoLectivo = TotalFaltasPorAnoLectivo
		item.ServidorGestRec = ServidorGestRec
		item.Smtp = Smtp
		item.LoginSMTP = LoginSMTP
		item.PasswSMTP = PasswSMTP
		item.CreatedOn = CreatedOn
		item.CreatedBy = CreatedBy
		item.ModifiedOn = ModifiedOn
		item.ModifiedBy = ModifiedBy
		item.UsaProgramaDordazo = UsaProgramaDordazo
		item.UsaProgramaGestRec = UsaProgramaGestRec
		item.UsaProgramaGestRecP = UsaProgramaGestRecP
		item.MarcacaoSumariosDiaria = MarcacaoSumariosDiaria
		item.SumariosObrigatoriosFaltas = SumariosObrigatoriosFaltas
		item.OrdemNaturalModulos = OrdemNaturalModulos
		item.OrdemTurmaPeloNumeroMatricula = OrdemTurmaPeloNumeroMatricula
		item.EnderecoHTTP = EnderecoHTTP
		item.MostraEnderecoHTTP = MostraEnderecoHTTP
		item.MostraLicencaNosRelatorios = MostraLicencaNosRelatorios
		item.ProfessorPodeApagarSumario = ProfessorPodeApagarSumario
		' As in Insert, numeric settings are written without any range check.
		item.NumMinutosUmTempo = NumMinutosUmTempo
		item.SumariosPorHoraInicioFim = SumariosPorHoraInicioFim
		item.OrdemPautasAlfabetica = OrdemPautasAlfabetica
		item.NumeroMaximoDiasParaFazerSumario = NumeroMaximoDiasParaFazerSumario
		item.FaltasRecupParaLimiteFaltas = FaltasRecupParaLimiteFaltas
		item.UsarGamaIPs = UsarGamaIPs
		item.SumariosPeloHorario = SumariosPeloHorario
		item.ProfessorPodeApagarFaltas = ProfessorPodeApagarFaltas
		item.PortaSMTP = PortaSMTP
		item.SMTPEnableSSL = SMTPEnableSSL
		item.SMTPUseDefaultCredentials = SMTPUseDefaultCredentials
		item.MostraConfigSMTP = MostraConfigSMTP
		item.UsaProgramaSIGE2 = UsaProgramaSIGE2
		item.UsaProgramaSIGE3 = UsaProgramaSIGE3
		item.WebServiceSIGE3 = WebServiceSIGE3
		item.DCPodeMexerSumarios = DCPodeMexerSumarios
		item.DTPodeMarcarFaltas = DTPodeMarcarFaltas
		item.NumeroMaximoMinutosParaFazerSumario = NumeroMaximoMinutosParaFazerSumario
		item.DCMexeHabilitacoes = DCMexeHabilitacoes
		item.LimitarSumariosAosTemposModulos = LimitarSumariosAosTemposModulos
		item.ConfigurarTipoSumario = ConfigurarTipoSumario
		item.DTPodeApagarFaltas = DTPodeApagarFaltas
		item.ProfessorPodeMudarModuloSumario = ProfessorPodeMudarModuloSumario
		item.AnoCurricular123 = AnoCurricular123
		item.UsaCriteriosAvaliacao = UsaCriteriosAvaliacao
		item.TextoInicialCertidaoHabilitacoes = TextoInicialCertidaoHabilitacoes
		item.DCMexeAreaAdministrativa = DCMexeAreaAdministrativa
		item.AreaGestaoAcessoTodosDocentes = AreaGestaoAcessoTodosDocentes

        ' Saves under the resolved user name, exactly as Insert does.
        item.Save(UserName)
    End Sub
End Class
End Namespace
