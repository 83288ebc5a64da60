' Turns calls on the remote SIGE3 SOAP contract into ordinary method calls. The operations cover
' users, turmas, horarios, activities, meals, stock, balances, sales, documents and byte-array
' reports. Each instance wraps one WCF ClientBase channel, built from configuration or from an
' explicit binding and address. Nearly every method passes its arguments to that shared channel
' and returns the reply unchanged. A few operations use request and response message objects; for
' these, a public overload packs the arguments into a request, sends it through the contract
' interface and unwraps one result member. Network and service errors reach the caller as
' exceptions from the channel.
Namespace Sige3ws36
    
    ''' <summary>
    ''' Implements the contract purely by delegation and keeps no state of its own beyond what
    ''' ClientBase holds: the endpoint, the channel factory and the channel. DebuggerStepThrough
    ''' makes the debugger step over these one-line bodies, so set breakpoints in the caller
    ''' instead. An instance follows the ClientBase life cycle. It is created, opened implicitly by
    ''' the first call, then closed. After a communication error the channel goes to the Faulted
    ''' state; from then on the instance cannot send, and it must be aborted and replaced.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SIGE3WebServiceSoapClient
        Inherits System.ServiceModel.ClientBase(Of BriteRix.Sige3ws36.SIGE3WebServiceSoap)
        Implements BriteRix.Sige3ws36.SIGE3WebServiceSoap
        
        ''' <summary>
        ''' Reads the single client endpoint for this contract from the application configuration.
        ''' ClientBase throws InvalidOperationException if no endpoint, or more than one endpoint,
        ''' is configured for the contract. When several endpoints exist, use the constructor that
        ''' takes a configuration name.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' endpointConfigurationName must match the name of a client endpoint element in
        ''' configuration. The binding, address and behaviours all come from that element, and a
        ''' name with no match throws InvalidOperationException.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding and behaviours from the named configuration entry but sends to
        ''' remoteAddress. This lets one configuration entry serve several servers. The string must
        ''' parse as an absolute URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but the caller builds the EndpointAddress. This lets the
        ''' address carry an identity or headers as well as the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Reads no configuration at all: the binding supplies transport, encoding, security and
        ''' timeouts, and remoteAddress supplies the target. Both must be given, because nothing
        ''' falls back to configuration.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Identifies both the user and the escalao by their external string keys. SetEscalao does
        ''' the same job with numeric IDs. Mixing the two kinds of key in one call is not possible
        ''' here.
        ''' </summary>
        Public Function SetEscalaoByExternalID(ByVal UtilizadorExternalID As String, ByVal EscalaoExternalID As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SetEscalaoByExternalID
            Return MyBase.Channel.SetEscalaoByExternalID(UtilizadorExternalID, EscalaoExternalID)
        End Function
        
        ''' <summary>
        ''' Request-message form of the operation, hidden from IntelliSense by EditorBrowsable
        ''' Advanced. It shares its name with the friendlier overload below and differs only in
        ''' parameter type, so overload resolution picks one or the other by the argument passed.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AlterarFotoUtilizadorByExternalID(ByVal request As Global.BriteRix.Sige3ws36.AlterarFotoUtilizadorByExternalIDRequest) As Global.BriteRix.Sige3ws36.AlterarFotoUtilizadorByExternalIDResponse Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.AlterarFotoUtilizadorByExternalID
            Return MyBase.Channel.AlterarFotoUtilizadorByExternalID(request)
        End Function
        
        ''' <summary>
        ''' Friendly overload. It builds an AlterarFotoUtilizadorByExternalIDRequest, copies the two
        ''' arguments into its fields, sends it through the contract interface and returns only the
        ''' unwrapped ResultOfInt64.
        ''' </summary>
        Public Function AlterarFotoUtilizadorByExternalID(ByVal UtilizadorExternalID As String, ByVal foto() As Byte) As Global.BriteRix.Sige3ws36.ResultOfInt64
            Dim inValue As Global.BriteRix.Sige3ws36.AlterarFotoUtilizadorByExternalIDRequest = New Global.BriteRix.Sige3ws36.AlterarFotoUtilizadorByExternalIDRequest()
            ' Both fields must be filled before the send: a field left unset goes out with its
            ' default value, Nothing for either of these.
            inValue.UtilizadorExternalID = UtilizadorExternalID
            inValue.foto = foto
            ' The cast to the contract interface dispatches to whichever member implements the
            ' contract operation, whatever that member is called in this class. The request-form
            ' member for this operation happens to share the name, but for other operations it
            ' does not.
            Dim retVal As Global.BriteRix.Sige3ws36.AlterarFotoUtilizadorByExternalIDResponse = CType(Me,Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap).AlterarFotoUtilizadorByExternalID(inValue)
            ' Only the ...Result member of the response reaches the caller. Any reply data outside
            ' that member is discarded here.
            Return retVal.AlterarFotoUtilizadorByExternalIDResult
        End Function
        
        ''' <summary>
        ''' Unlike most neighbours, this returns a bare Boolean rather than a Result wrapper. A
        ''' False therefore tells the caller nothing more than that the service answered False.
        ''' processo is a Long here.
        ''' </summary>
        Public Function ActualizarChaveUtilizador(ByVal processo As Long, ByVal ExternalID As String) As Boolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.ActualizarChaveUtilizador
            Return MyBase.Channel.ActualizarChaveUtilizador(processo, ExternalID)
        End Function
        
        ''' <summary>
        ''' utipo uses the UtilizadorTipos enum, also used by CheckLogin and VendaTipo.
        ''' GetUtilizadorByProcessoTipo takes the same kind of value as a plain Integer, so an enum
        ''' value must go through CInt there.
        ''' </summary>
        Public Function ActualizarChaveUtilizadorTipo(ByVal processo As Long, ByVal ExternalID As String, ByVal utipo As Global.BriteRix.Sige3ws36.UtilizadorTipos) As Boolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.ActualizarChaveUtilizadorTipo
            Return MyBase.Channel.ActualizarChaveUtilizadorTipo(processo, ExternalID, utipo)
        End Function
        
        ''' <summary>
        ''' ID is the numeric key of the disciplina. Both colours are 32-bit Integers passed with no
        ''' conversion in this client, so their encoding is whatever the caller sends and the
        ''' service stores.
        ''' </summary>
        Public Function MudarCoresDaDisciplina(ByVal ID As Long, ByVal corBack As Integer, ByVal corText As Integer) As Global.BriteRix.Sige3ws36.Result Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.MudarCoresDaDisciplina
            Return MyBase.Channel.MudarCoresDaDisciplina(ID, corBack, corText)
        End Function
        
        ''' <summary>
        ''' Identifies product and armazem by external string keys. quant is a Single, which holds
        ''' only about seven significant digits: 16777217 cannot be stored and arrives as 16777216,
        ''' and 0.1 is only approximated. precounitario is a Decimal and is sent exactly.
        ''' </summary>
        Public Function MovimentarStock(ByVal produtoExternalID As String, ByVal tipo As Global.BriteRix.Sige3ws36.ProdutoIOTipo, ByVal quant As Single, ByVal armazemExternalID As String, ByVal descricao As String, ByVal precounitario As Decimal) As Global.BriteRix.Sige3ws36.Result Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.MovimentarStock
            Return MyBase.Channel.MovimentarStock(produtoExternalID, tipo, quant, armazemExternalID, descricao, precounitario)
        End Function
        
        ''' <summary>
        ''' Same movement as MovimentarStock, but product and armazem are numeric IDs; candidate
        ''' armazens come from GetAllArmazem. quant is still a Single, with the same precision
        ''' limits.
        ''' </summary>
        Public Function MovimentarStockByID(ByVal produtoID As Long, ByVal tipo As Global.BriteRix.Sige3ws36.ProdutoIOTipo, ByVal quant As Single, ByVal idArmazem As Long, ByVal descricao As String, ByVal precounitario As Decimal) As Global.BriteRix.Sige3ws36.Result Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.MovimentarStockByID
            Return MyBase.Channel.MovimentarStockByID(produtoID, tipo, quant, idArmazem, descricao, precounitario)
        End Function
        
        ''' <summary>
        ''' The only stock movement that carries an explicit date. The other two variants send none,
        ''' so the date they record is whatever the service decides. data is a full Date, so any
        ''' time of day the caller sets is sent as well.
        ''' </summary>
        Public Function MovimentarStockDataByID(ByVal produtoID As Long, ByVal tipo As Global.BriteRix.Sige3ws36.ProdutoIOTipo, ByVal quant As Single, ByVal idArmazem As Long, ByVal descricao As String, ByVal precounitario As Decimal, ByVal data As Date) As Global.BriteRix.Sige3ws36.Result Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.MovimentarStockDataByID
            Return MyBase.Channel.MovimentarStockDataByID(produtoID, tipo, quant, idArmazem, descricao, precounitario, data)
        End Function
        
        ''' <summary>
        ''' Takes no arguments and returns an array as the reply deserialises. Guard for Nothing as
        ''' well as for an empty array before looping.
        ''' </summary>
        Public Function GetAllPeriodo() As Global.BriteRix.Sige3ws36.WSPeriodo() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllPeriodo
            Return MyBase.Channel.GetAllPeriodo
        End Function
        
        ''' <summary>
        ''' Sends both bounds as full Date values, time of day included. Whether dataFim is
        ''' inclusive is decided by the service, so passing midnight of the last day may or may not
        ''' cover that day.
        ''' </summary>
        Public Function GetEmentasByDatas(ByVal dataInicio As Date, ByVal dataFim As Date) As Global.BriteRix.Sige3ws36.WSEmenta() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetEmentasByDatas
            Return MyBase.Channel.GetEmentasByDatas(dataInicio, dataFim)
        End Function
        
        ''' <summary>
        ''' Returns WSArmazem items; MovimentarStockByID, GetStockADataByArmazem and SetStockProduto
        ''' take the corresponding armazem as a numeric ID.
        ''' </summary>
        Public Function GetAllArmazem() As Global.BriteRix.Sige3ws36.WSArmazem() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllArmazem
            Return MyBase.Channel.GetAllArmazem
        End Function
        
        ''' <summary>
        ''' Takes the same WSMarcarRefeicao element type that GetRefeicaoNaoExportada returns, so an
        ''' array read from there can be passed straight back here with the user ID. The reply is an
        ''' array of Result, not a single Result.
        ''' </summary>
        Public Function SetRefeicaoExportada(ByVal userid As Long, ByVal refeicoes() As Global.BriteRix.Sige3ws36.WSMarcarRefeicao) As Global.BriteRix.Sige3ws36.Result() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SetRefeicaoExportada
            Return MyBase.Channel.SetRefeicaoExportada(userid, refeicoes)
        End Function
        
        ''' <summary>
        ''' Returns WSMarcarRefeicao items for the date pair. The bounds are sent as given, time of
        ''' day included.
        ''' </summary>
        Public Function GetRefeicaoNaoExportada(ByVal datai As Date, ByVal dataf As Date) As Global.BriteRix.Sige3ws36.WSMarcarRefeicao() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetRefeicaoNaoExportada
            Return MyBase.Channel.GetRefeicaoNaoExportada(datai, dataf)
        End Function
        
        ''' <summary>
        ''' Also takes WSMarcarRefeicao items and returns one Result array. Its counterpart
        ''' CancelarRefeicaoCustoZero takes a different element type, so marked items cannot be
        ''' passed directly to the cancel call.
        ''' </summary>
        Public Function MarcarRefeicaoCustoZero(ByVal userid As Long, ByVal refeicoes() As Global.BriteRix.Sige3ws36.WSMarcarRefeicao) As Global.BriteRix.Sige3ws36.Result() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.MarcarRefeicaoCustoZero
            Return MyBase.Channel.MarcarRefeicaoCustoZero(userid, refeicoes)
        End Function
        
        ''' <summary>
        ''' Sends the whole array in one message and gets back an array of Result. There is no user
        ''' ID parameter; each WSUtilizadorZona must carry whatever identifies its target.
        ''' </summary>
        Public Function SalvarUtilizadorZona(ByVal zonas() As Global.BriteRix.Sige3ws36.WSUtilizadorZona) As Global.BriteRix.Sige3ws36.Result() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarUtilizadorZona
            Return MyBase.Channel.SalvarUtilizadorZona(zonas)
        End Function
        
        ''' <summary>
        ''' Takes WSCancelarRefeicao items, not WSMarcarRefeicao, so the caller must build these
        ''' separately even for meals it marked earlier.
        ''' </summary>
        Public Function CancelarRefeicaoCustoZero(ByVal userid As Long, ByVal refeicoes() As Global.BriteRix.Sige3ws36.WSCancelarRefeicao) As Global.BriteRix.Sige3ws36.Result() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.CancelarRefeicaoCustoZero
            Return MyBase.Channel.CancelarRefeicaoCustoZero(userid, refeicoes)
        End Function
        
        ''' <summary>
        ''' The password travels as an ordinary string argument. Its protection on the wire
        ''' therefore depends entirely on the security settings of the binding chosen in the
        ''' constructor or configuration. tipo restricts the check to one UtilizadorTipos value.
        ''' </summary>
        Public Function CheckLogin(ByVal user As String, ByVal Pass As String, ByVal tipo As Global.BriteRix.Sige3ws36.UtilizadorTipos) As Global.BriteRix.Sige3ws36.Result Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.CheckLogin
            Return MyBase.Channel.CheckLogin(user, Pass, tipo)
        End Function
        
        ''' <summary>
        ''' Returns WSActividade items, the same type SalvarActividade accepts, so an item can be
        ''' read, edited and saved back.
        ''' </summary>
        Public Function GetAllActividade() As Global.BriteRix.Sige3ws36.WSActividade() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllActividade
            Return MyBase.Channel.GetAllActividade
        End Function
        
        ''' <summary>
        ''' Has no Novo flag, unlike SalvarActividadeTurmaHorario and SalvarUtilizadorActividade.
        ''' Whether this call creates or updates is decided by the service from the item itself. It
        ''' returns ResultOfInt64.
        ''' </summary>
        Public Function SalvarActividade(ByVal item As Global.BriteRix.Sige3ws36.WSActividade) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarActividade
            Return MyBase.Channel.SalvarActividade(item)
        End Function
        
        Public Function GetAllActividadeNivel() As Global.BriteRix.Sige3ws36.WSActividadeNivel() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllActividadeNivel
            Return MyBase.Channel.GetAllActividadeNivel
        End Function
        
        ''' <summary>
        ''' Same save pattern as SalvarActividade, with no Novo flag, for WSActividadeNivel items
        ''' from GetAllActividadeNivel.
        ''' </summary>
        Public Function SalvarActividadeNivel(ByVal item As Global.BriteRix.Sige3ws36.WSActividadeNivel) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarActividadeNivel
            Return MyBase.Channel.SalvarActividadeNivel(item)
        End Function
        
        Public Function GetAllActividadeTurma() As Global.BriteRix.Sige3ws36.WSActividadeTurma() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllActividadeTurma
            Return MyBase.Channel.GetAllActividadeTurma
        End Function
        
        ''' <summary>
        ''' No Novo flag here either. The item type matches what GetAllActividadeTurma returns, and
        ''' ApagarActividadeTurma removes by the numeric ID.
        ''' </summary>
        Public Function SalvarActividadeTurma(ByVal item As Global.BriteRix.Sige3ws36.WSActividadeTurma) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarActividadeTurma
            Return MyBase.Channel.SalvarActividadeTurma(item)
        End Function
        
        ''' <summary>
        ''' Deletes by numeric ID and returns ResultOfBoolean, not the removed item.
        ''' </summary>
        Public Function ApagarActividadeTurma(ByVal ID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.ApagarActividadeTurma
            Return MyBase.Channel.ApagarActividadeTurma(ID)
        End Function
        
        ''' <summary>
        ''' Returns WSActividadeTurmaHorario. That same type is saved by
        ''' SalvarActividadeTurmaHorario and deleted by ApagarActividadeHorario, despite the
        ''' differing names.
        ''' </summary>
        Public Function GetAllActividadeHorario() As Global.BriteRix.Sige3ws36.WSActividadeTurmaHorario() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllActividadeHorario
            Return MyBase.Channel.GetAllActividadeHorario
        End Function
        
        ''' <summary>
        ''' novo is sent to the service alongside the item, so the caller states whether this is an
        ''' insert or an update. Sending the wrong value for an existing item is resolved remotely.
        ''' </summary>
        Public Function SalvarActividadeTurmaHorario(ByVal item As Global.BriteRix.Sige3ws36.WSActividadeTurmaHorario, ByVal novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarActividadeTurmaHorario
            Return MyBase.Channel.SalvarActividadeTurmaHorario(item, novo)
        End Function
        
        Public Function ApagarActividadeHorario(ByVal ID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.ApagarActividadeHorario
            Return MyBase.Channel.ApagarActividadeHorario(ID)
        End Function
        
        Public Function GetAllUtilizadorActividade() As Global.BriteRix.Sige3ws36.WSUtilizadorActividade() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllUtilizadorActividade
            Return MyBase.Channel.GetAllUtilizadorActividade
        End Function
        
        ''' <summary>
        ''' Same insert-or-update flag as SalvarActividadeTurmaHorario, for WSUtilizadorActividade
        ''' items from GetAllUtilizadorActividade.
        ''' </summary>
        Public Function SalvarUtilizadorActividade(ByVal item As Global.BriteRix.Sige3ws36.WSUtilizadorActividade, ByVal novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarUtilizadorActividade
            Return MyBase.Channel.SalvarUtilizadorActividade(item, novo)
        End Function
        
        Public Function ApagarUtilizadorActividade(ByVal ID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.ApagarUtilizadorActividade
            Return MyBase.Channel.ApagarUtilizadorActividade(ID)
        End Function
        
        ''' <summary>
        ''' Takes a turma ID and one day. Returns WSUltimoAcesso items; the time part of dia is sent
        ''' as given.
        ''' </summary>
        Public Function GetUltimoAcessoByTurmaDia(ByVal turmaid As Long, ByVal dia As Date) As Global.BriteRix.Sige3ws36.WSUltimoAcesso() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetUltimoAcessoByTurmaDia
            Return MyBase.Channel.GetUltimoAcessoByTurmaDia(turmaid, dia)
        End Function
        
        ''' <summary>
        ''' Takes a turma ID and a date range, and returns WSAcessoContagem items rather than
        ''' individual access records.
        ''' </summary>
        Public Function GetDiasByTurmaDatas(ByVal turmaid As Long, ByVal dataI As Date, ByVal dataF As Date) As Global.BriteRix.Sige3ws36.WSAcessoContagem() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetDiasByTurmaDatas
            Return MyBase.Channel.GetDiasByTurmaDatas(turmaid, dataI, dataF)
        End Function
        
        ''' <summary>
        ''' Request-message form of GetImpressaoPDFbyDoc. Its name differs from the contract
        ''' operation; the Implements clause, not the name, binds it to the contract. Renaming the
        ''' member is harmless as long as that clause stays.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Sige3ws36_SIGE3WebServiceSoap_GetImpressaoPDFbyDoc(ByVal request As Global.BriteRix.Sige3ws36.GetImpressaoPDFbyDocRequest) As Global.BriteRix.Sige3ws36.GetImpressaoPDFbyDocResponse Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetImpressaoPDFbyDoc
            Return MyBase.Channel.GetImpressaoPDFbyDoc(request)
        End Function
        
        ''' <summary>
        ''' Packs documentoid into a GetImpressaoPDFbyDocRequest, sends it through the contract
        ''' interface and returns the raw bytes from the response. The caller gets only a Byte
        ''' array; any content-type or file-name information would have to come from elsewhere.
        ''' </summary>
        Public Function GetImpressaoPDFbyDoc(ByVal documentoid As Long) As Byte()
            Dim inValue As Global.BriteRix.Sige3ws36.GetImpressaoPDFbyDocRequest = New Global.BriteRix.Sige3ws36.GetImpressaoPDFbyDocRequest()
            inValue.documentoid = documentoid
            Dim retVal As Global.BriteRix.Sige3ws36.GetImpressaoPDFbyDocResponse = CType(Me,Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap).GetImpressaoPDFbyDoc(inValue)
            Return retVal.GetImpressaoPDFbyDocResult
        End Function
        
        ''' <summary>
        ''' Takes a single day and returns WSTotaisRefeicao rows; no posto or refeitorio filter is
        ''' sent.
        ''' </summary>
        Public Function GetTotaisRefeicoesByDia(ByVal Data As Date) As Global.BriteRix.Sige3ws36.WSTotaisRefeicao() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetTotaisRefeicoesByDia
            Return MyBase.Channel.GetTotaisRefeicoesByDia(Data)
        End Function
        
        ''' <summary>
        ''' Despite the plural in its name, this sends one Date together with numeric escalao and
        ''' ciclo IDs, and returns WSRefeicao items.
        ''' </summary>
        Public Function GetByDatesEscalaoCiclo(ByVal Data As Date, ByVal idEscalao As Long, ByVal idCiclo As Long) As Global.BriteRix.Sige3ws36.WSRefeicao() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetByDatesEscalaoCiclo
            Return MyBase.Channel.GetByDatesEscalaoCiclo(Data, idEscalao, idCiclo)
        End Function
        
        ''' <summary>
        ''' valor is a Decimal, so amounts such as 12.35 are sent exactly. The reply is
        ''' ResultOfBoolean, not the new balance.
        ''' </summary>
        Public Function SetSaldoSubsidio(ByVal UtilizadorID As Long, ByVal valor As Decimal) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SetSaldoSubsidio
            Return MyBase.Channel.SetSaldoSubsidio(UtilizadorID, valor)
        End Function
        
        ''' <summary>
        ''' Takes only the user ID and returns ResultOfBoolean, so no amount comes back from this
        ''' call.
        ''' </summary>
        Public Function RetornarSaldoSubsidio(ByVal UtilizadorID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.RetornarSaldoSubsidio
            Return MyBase.Channel.RetornarSaldoSubsidio(UtilizadorID)
        End Function
        
        ''' <summary>
        ''' Same shape as SetSaldoSubsidio, for another balance: a numeric user ID and an exact
        ''' Decimal valor.
        ''' </summary>
        Public Function SetSaldoManuais(ByVal UtilizadorID As Long, ByVal valor As Decimal) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SetSaldoManuais
            Return MyBase.Channel.SetSaldoManuais(UtilizadorID, valor)
        End Function
        
        ''' <summary>
        ''' Same shape again: a numeric user ID and a Decimal valor, with a ResultOfBoolean reply.
        ''' </summary>
        Public Function SetSaldoVisitasEstudo(ByVal UtilizadorID As Long, ByVal valor As Decimal) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SetSaldoVisitasEstudo
            Return MyBase.Channel.SetSaldoVisitasEstudo(UtilizadorID, valor)
        End Function
        
        ''' <summary>
        ''' Returns WSAnoLectivo items, the same type CriarAnoLectivo accepts.
        ''' </summary>
        Public Function GetAnosLectivos() As Global.BriteRix.Sige3ws36.WSAnoLectivo() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAnosLectivos
            Return MyBase.Channel.GetAnosLectivos
        End Function
        
        ''' <summary>
        ''' Like RetornarSaldoSubsidio, it returns only ResultOfBoolean and no amount.
        ''' </summary>
        Public Function RetornarSaldoManuais(ByVal UtilizadorID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.RetornarSaldoManuais
            Return MyBase.Channel.RetornarSaldoManuais(UtilizadorID)
        End Function
        
        ''' <summary>
        ''' Returns a bare array of Long values rather than objects, so any details for those values
        ''' need further calls.
        ''' </summary>
        Public Function QuemEstaNaEscola(ByVal TurmaID As Long) As Long() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.QuemEstaNaEscola
            Return MyBase.Channel.QuemEstaNaEscola(TurmaID)
        End Function
        
        ''' <summary>
        ''' Returns one Decimal total for a posto and a date, with the date sent as given. This and
        ''' the following three totals share the same parameters, so the caller can request the four
        ''' figures for one posto and day in turn.
        ''' </summary>
        Public Function GetVendasNormaisByPostoData(ByVal PostoID As Long, ByVal data As Date) As Decimal Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetVendasNormaisByPostoData
            Return MyBase.Channel.GetVendasNormaisByPostoData(PostoID, data)
        End Function
        
        Public Function GetVendasSubsidiadasByPostoData(ByVal PostoID As Long, ByVal data As Date) As Decimal Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetVendasSubsidiadasByPostoData
            Return MyBase.Channel.GetVendasSubsidiadasByPostoData(PostoID, data)
        End Function
        
        Public Function GetVendasRefeicoesByPostoData(ByVal PostoID As Long, ByVal data As Date) As Decimal Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetVendasRefeicoesByPostoData
            Return MyBase.Channel.GetVendasRefeicoesByPostoData(PostoID, data)
        End Function
        
        ''' <summary>
        ''' Same parameters as the three sales totals above. Each of the four is a separate round
        ''' trip to the service.
        ''' </summary>
        Public Function GetMultasRefeicoesByPostoData(ByVal PostoID As Long, ByVal data As Date) As Decimal Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetMultasRefeicoesByPostoData
            Return MyBase.Channel.GetMultasRefeicoesByPostoData(PostoID, data)
        End Function
        
        ''' <summary>
        ''' Takes a numeric user ID and an exact Decimal amount, plus a free-text description stored
        ''' by the service.
        ''' </summary>
        Public Function Multa(ByVal UtilizadorID As Long, ByVal Valor As Decimal, ByVal descricao As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.Multa
            Return MyBase.Channel.Multa(UtilizadorID, Valor, descricao)
        End Function
        
        ''' <summary>
        ''' Processo is an Integer here, whereas ActualizarChaveUtilizador takes the same kind of
        ''' number as a Long. Values outside the Integer range cannot be sent through this call.
        ''' </summary>
        Public Function Venda(ByVal Processo As Integer, ByVal Valor As Decimal, ByVal descricao As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.Venda
            Return MyBase.Channel.Venda(Processo, Valor, descricao)
        End Function
        
        ''' <summary>
        ''' Adds a UtilizadorTipos value to the Venda arguments, so the same Processo number can be
        ''' resolved against a specific user type.
        ''' </summary>
        Public Function VendaTipo(ByVal Processo As Integer, ByVal Valor As Decimal, ByVal descricao As String, ByVal utipo As Global.BriteRix.Sige3ws36.UtilizadorTipos) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.VendaTipo
            Return MyBase.Channel.VendaTipo(Processo, Valor, descricao, utipo)
        End Function
        
        ''' <summary>
        ''' Links a user and a group by numeric IDs. RemoveGroupFromUser undoes the link with the
        ''' same two IDs.
        ''' </summary>
        Public Function AddGroupToUser(ByVal UtilizadorID As Long, ByVal GrupoID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.AddGroupToUser
            Return MyBase.Channel.AddGroupToUser(UtilizadorID, GrupoID)
        End Function
        
        Public Function RemoveGroupFromUser(ByVal UtilizadorID As Long, ByVal GrupoID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.RemoveGroupFromUser
            Return MyBase.Channel.RemoveGroupFromUser(UtilizadorID, GrupoID)
        End Function
        
        ''' <summary>
        ''' The WithExternalID and WithoutExternalID pairs in this class split a full list into two
        ''' calls with no parameters. Each call transfers the whole matching set in one reply.
        ''' </summary>
        Public Function GetAllAnoWithExternalID() As Global.BriteRix.Sige3ws36.WSAno() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllAnoWithExternalID
            Return MyBase.Channel.GetAllAnoWithExternalID
        End Function
        
        Public Function GetAllAnoWithoutExternalID() As Global.BriteRix.Sige3ws36.WSAno() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllAnoWithoutExternalID
            Return MyBase.Channel.GetAllAnoWithoutExternalID
        End Function
        
        Public Function GetAllEstablecimento() As Global.BriteRix.Sige3ws36.WSEstablecimento() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllEstablecimento
            Return MyBase.Channel.GetAllEstablecimento
        End Function
        
        Public Function GetAllCicloWithExternalID() As Global.BriteRix.Sige3ws36.WSCiclo() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllCicloWithExternalID
            Return MyBase.Channel.GetAllCicloWithExternalID
        End Function
        
        Public Function GetAllCicloWithoutExternalID() As Global.BriteRix.Sige3ws36.WSCiclo() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllCicloWithoutExternalID
            Return MyBase.Channel.GetAllCicloWithoutExternalID
        End Function
        
        ''' <summary>
        ''' Eighteen positional parameters, several adjacent ones sharing a type. Swapping
        ''' CodigoPostal and CodigoPostalExtensao, or any of the three Saida Booleans, still
        ''' compiles and sends wrong data, so calling with named arguments such as SaidaAlmoco:=True
        ''' is safer. Postal codes are Integers, so leading zeros are lost: an extension written
        ''' 0050 goes out as 50.
        ''' </summary>
        Public Function SalvarAluno(ByVal ExternalID As String, ByVal Nome As String, ByVal Processo As Integer, ByVal dataNascimento As Date, ByVal NIF As String, ByVal Sexo As String, ByVal Morada As String, ByVal CodigoPostal As Integer, ByVal CodigoPostalExtensao As Integer, ByVal localidade As String, ByVal SaidaLivre As Boolean, ByVal SaidaUltimoTempo As Boolean, ByVal SaidaAlmoco As Boolean, ByVal IDEscalao As Long, ByVal Ano As Integer, ByVal TipoEnsino As Integer, ByVal NomeTurma As String, ByVal IDMISIEscola As Integer) As Global.BriteRix.Sige3ws36.Result Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarAluno
            Return MyBase.Channel.SalvarAluno(ExternalID, Nome, Processo, dataNascimento, NIF, Sexo, Morada, CodigoPostal, CodigoPostalExtensao, localidade, SaidaLivre, SaidaUltimoTempo, SaidaAlmoco, IDEscalao, Ano, TipoEnsino, NomeTurma, IDMISIEscola)
        End Function
        
        Public Function GetAllDisciplinaWithExternalID() As Global.BriteRix.Sige3ws36.WSDisciplina() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllDisciplinaWithExternalID
            Return MyBase.Channel.GetAllDisciplinaWithExternalID
        End Function
        
        Public Function GetAllDisciplinaWithoutExternalID() As Global.BriteRix.Sige3ws36.WSDisciplina() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllDisciplinaWithoutExternalID
            Return MyBase.Channel.GetAllDisciplinaWithoutExternalID
        End Function
        
        ''' <summary>
        ''' Takes no arguments, returns a bare Boolean, and applies to everything the service holds
        ''' rather than to one record. It is not scoped by any ID sent from here.
        ''' </summary>
        Public Function PassarTodasParaSemTurma() As Boolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.PassarTodasParaSemTurma
            Return MyBase.Channel.PassarTodasParaSemTurma
        End Function
        
        ''' <summary>
        ''' One of several user-save operations. This one takes only the WSUtilizador with no Novo
        ''' flag. SalvarUtilzador adds the flag, SalvarUtilzadorByExternID keys by external ID, and
        ''' SalvarUtilizadorMulti adds processos.
        ''' </summary>
        Public Function SalvarUtilzador2(ByVal utilizador As Global.BriteRix.Sige3ws36.WSUtilizador) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarUtilzador2
            Return MyBase.Channel.SalvarUtilzador2(utilizador)
        End Function
        
        ''' <summary>
        ''' Sends the user together with an array of WSProcessoEstablecimento in one message, so a
        ''' single call can carry several process numbers per establishment.
        ''' </summary>
        Public Function SalvarUtilizadorMulti(ByVal utilizador As Global.BriteRix.Sige3ws36.WSUtilizador, ByVal processos() As Global.BriteRix.Sige3ws36.WSProcessoEstablecimento) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarUtilizadorMulti
            Return MyBase.Channel.SalvarUtilizadorMulti(utilizador, processos)
        End Function
        
        Public Function SalvarUtilzadorByExternID(ByVal utilizador As Global.BriteRix.Sige3ws36.WSUtilizador) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarUtilzadorByExternID
            Return MyBase.Channel.SalvarUtilzadorByExternID(utilizador)
        End Function
        
        ''' <summary>
        ''' Escalao lists split by whether an external ID is present. GetAllEscalao and
        ''' GetListaEscaloes return the same element type without that split.
        ''' </summary>
        Public Function GetAllEscalaoWithExternalID() As Global.BriteRix.Sige3ws36.WSEscalao() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllEscalaoWithExternalID
            Return MyBase.Channel.GetAllEscalaoWithExternalID
        End Function
        
        Public Function GetAllEscalaoWithoutExternalID() As Global.BriteRix.Sige3ws36.WSEscalao() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllEscalaoWithoutExternalID
            Return MyBase.Channel.GetAllEscalaoWithoutExternalID
        End Function
        
        ''' <summary>
        ''' Turma lists split by external-ID presence; GetAllTurma returns the same WSTurma type
        ''' unsplit.
        ''' </summary>
        Public Function GetAllTurmaWithExternalID() As Global.BriteRix.Sige3ws36.WSTurma() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllTurmaWithExternalID
            Return MyBase.Channel.GetAllTurmaWithExternalID
        End Function
        
        Public Function GetAllTurmaWithoutExternalID() As Global.BriteRix.Sige3ws36.WSTurma() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllTurmaWithoutExternalID
            Return MyBase.Channel.GetAllTurmaWithoutExternalID
        End Function
        
        ''' <summary>
        ''' Full user lists can be large, and each call sends the entire set in one reply, so
        ''' message size limits in the binding apply.
        ''' </summary>
        Public Function GetAllUtilizadorWithExternalID() As Global.BriteRix.Sige3ws36.WSUtilizador() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllUtilizadorWithExternalID
            Return MyBase.Channel.GetAllUtilizadorWithExternalID
        End Function
        
        Public Function GetAllUtilizadorWithoutExternalID() As Global.BriteRix.Sige3ws36.WSUtilizador() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllUtilizadorWithoutExternalID
            Return MyBase.Channel.GetAllUtilizadorWithoutExternalID
        End Function
        
        ''' <summary>
        ''' Group lists split by external-ID presence, returning the same WSUtilizadorGrupo type as
        ''' GetAllGrupo and GetAllUtilizadorGrupo.
        ''' </summary>
        Public Function GetAllUtilizadorGrupoWithExternalID() As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllUtilizadorGrupoWithExternalID
            Return MyBase.Channel.GetAllUtilizadorGrupoWithExternalID
        End Function
        
        Public Function GetAllUtilizadorGrupoWithoutExternalID() As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllUtilizadorGrupoWithoutExternalID
            Return MyBase.Channel.GetAllUtilizadorGrupoWithoutExternalID
        End Function
        
        ''' <summary>
        ''' Horario lists split by external-ID presence; GetHorarioByUtilizadorID and
        ''' GetHorarioByExternalID narrow the set to one user instead.
        ''' </summary>
        Public Function GetAllHorarioWithExternalID() As Global.BriteRix.Sige3ws36.WSHorario() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllHorarioWithExternalID
            Return MyBase.Channel.GetAllHorarioWithExternalID
        End Function
        
        Public Function GetAllHorarioWithoutExternalID() As Global.BriteRix.Sige3ws36.WSHorario() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllHorarioWithoutExternalID
            Return MyBase.Channel.GetAllHorarioWithoutExternalID
        End Function
        
        ''' <summary>
        ''' Looks up one user's horarios by numeric ID; GetHorarioByExternalID does the same by
        ''' string key. Both return arrays.
        ''' </summary>
        Public Function GetHorarioByUtilizadorID(ByVal utilizadorID As Long) As Global.BriteRix.Sige3ws36.WSHorario() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetHorarioByUtilizadorID
            Return MyBase.Channel.GetHorarioByUtilizadorID(utilizadorID)
        End Function
        
        Public Function GetHorarioByExternalID(ByVal externalID As String) As Global.BriteRix.Sige3ws36.WSHorario() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetHorarioByExternalID
            Return MyBase.Channel.GetHorarioByExternalID(externalID)
        End Function
        
        ''' <summary>
        ''' Returns a string only, with no parsing here. Comparing it with GetCodeVersion must be
        ''' done by the caller.
        ''' </summary>
        Public Function GetDatabaseVersion() As String Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetDatabaseVersion
            Return MyBase.Channel.GetDatabaseVersion
        End Function
        
        Public Function GetCodeVersion() As String Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetCodeVersion
            Return MyBase.Channel.GetCodeVersion
        End Function
        
        ''' <summary>
        ''' Sends a date range plus a numeric user ID and a TerceiroID, and returns WSDocumento
        ''' items.
        ''' </summary>
        Public Function GetAllDocumentosNotExported(ByVal dataInicio As Date, ByVal dataFim As Date, ByVal UtilizadorID As Long, ByVal TerceiroID As Long) As Global.BriteRix.Sige3ws36.WSDocumento() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllDocumentosNotExported
            Return MyBase.Channel.GetAllDocumentosNotExported(dataInicio, dataFim, UtilizadorID, TerceiroID)
        End Function
        
        ''' <summary>
        ''' A Sub: nothing comes back. The only failure signal the caller can receive here is an
        ''' exception from the channel, not a per-ID outcome.
        ''' </summary>
        Public Sub MarkDocumentosAsExported(ByVal ExportedIDs() As Long) Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.MarkDocumentosAsExported
            MyBase.Channel.MarkDocumentosAsExported(ExportedIDs)
        End Sub
        
        ''' <summary>
        ''' Request-message form of GetImagemProduto, bound to the contract by its Implements clause
        ''' rather than by its name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Sige3ws36_SIGE3WebServiceSoap_GetImagemProduto(ByVal request As Global.BriteRix.Sige3ws36.GetImagemProdutoRequest) As Global.BriteRix.Sige3ws36.GetImagemProdutoResponse Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetImagemProduto
            Return MyBase.Channel.GetImagemProduto(request)
        End Function
        
        ''' <summary>
        ''' Sends the whole WSProduto object rather than an ID, so the caller needs a product
        ''' already fetched, for example from GetProduto. Only the image bytes from the response are
        ''' returned.
        ''' </summary>
        Public Function GetImagemProduto(ByVal produto As Global.BriteRix.Sige3ws36.WSProduto) As Byte()
            Dim inValue As Global.BriteRix.Sige3ws36.GetImagemProdutoRequest = New Global.BriteRix.Sige3ws36.GetImagemProdutoRequest()
            inValue.produto = produto
            Dim retVal As Global.BriteRix.Sige3ws36.GetImagemProdutoResponse = CType(Me,Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap).GetImagemProduto(inValue)
            Return retVal.GetImagemProdutoResult
        End Function
        
        ''' <summary>
        ''' Takes a WSProdutoGrupo object and a date range. No method on this client returns that
        ''' type, so the caller must build it.
        ''' </summary>
        Public Function GetProdutoIOByGrupoDatas(ByVal grupo As Global.BriteRix.Sige3ws36.WSProdutoGrupo, ByVal dataInicio As Date, ByVal dataFim As Date) As Global.BriteRix.Sige3ws36.WSProdutoIO() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetProdutoIOByGrupoDatas
            Return MyBase.Channel.GetProdutoIOByGrupoDatas(grupo, dataInicio, dataFim)
        End Function
        
        ''' <summary>
        ''' Same date-range query as the other GetProdutoIOBy calls, filtered by a WSProduto fetched
        ''' from GetProduto or GetAllProduto.
        ''' </summary>
        Public Function GetProdutoIOByProdutoDatas(ByVal produto As Global.BriteRix.Sige3ws36.WSProduto, ByVal dataInicio As Date, ByVal dataFim As Date) As Global.BriteRix.Sige3ws36.WSProdutoIO() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetProdutoIOByProdutoDatas
            Return MyBase.Channel.GetProdutoIOByProdutoDatas(produto, dataInicio, dataFim)
        End Function
        
        ''' <summary>
        ''' Takes a WSSectorIRS object. As with WSProdutoGrupo, no method here returns one.
        ''' </summary>
        Public Function GetProdutoIOBySectorDatas(ByVal sector As Global.BriteRix.Sige3ws36.WSSectorIRS, ByVal dataInicio As Date, ByVal dataFim As Date) As Global.BriteRix.Sige3ws36.WSProdutoIO() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetProdutoIOBySectorDatas
            Return MyBase.Channel.GetProdutoIOBySectorDatas(sector, dataInicio, dataFim)
        End Function
        
        ''' <summary>
        ''' Filters by a WSFamilia, the element type returned by GetAllFamilia.
        ''' </summary>
        Public Function GetProdutoIOByFamiliaDatas(ByVal familia As Global.BriteRix.Sige3ws36.WSFamilia, ByVal dataInicio As Date, ByVal dataFim As Date) As Global.BriteRix.Sige3ws36.WSProdutoIO() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetProdutoIOByFamiliaDatas
            Return MyBase.Channel.GetProdutoIOByFamiliaDatas(familia, dataInicio, dataFim)
        End Function
        
        ''' <summary>
        ''' Returns a Double, while movement quantities are sent as Single. A quantity of 0.1 sent
        ''' as Single comes back widened to about 0.100000001490116, so compare stock values with a
        ''' tolerance.
        ''' </summary>
        Public Function GetStockAData(ByVal produto As Global.BriteRix.Sige3ws36.WSProduto, ByVal data As Date) As Double Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetStockAData
            Return MyBase.Channel.GetStockAData(produto, data)
        End Function
        
        ''' <summary>
        ''' Adds a numeric armazem ID to GetStockAData; both take the full WSProduto object.
        ''' </summary>
        Public Function GetStockADataByArmazem(ByVal produto As Global.BriteRix.Sige3ws36.WSProduto, ByVal data As Date, ByVal armazemID As Long) As Double Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetStockADataByArmazem
            Return MyBase.Channel.GetStockADataByArmazem(produto, data, armazemID)
        End Function
        
        ''' <summary>
        ''' Takes numeric product and armazem IDs with valor as a Double, not the Single used by
        ''' MovimentarStock. Returns ResultOfBoolean.
        ''' </summary>
        Public Function SetStockProduto(ByVal produtoID As Long, ByVal armazemID As Long, ByVal descricao As String, ByVal valor As Double) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SetStockProduto
            Return MyBase.Channel.SetStockProduto(produtoID, armazemID, descricao, valor)
        End Function
        
        ''' <summary>
        ''' SetStockProduto plus an explicit date, the only way in this pair to state when the value
        ''' applies.
        ''' </summary>
        Public Function SetStockProdutoByData(ByVal produtoID As Long, ByVal armazemID As Long, ByVal descricao As String, ByVal valor As Double, ByVal data As Date) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SetStockProdutoByData
            Return MyBase.Channel.SetStockProdutoByData(produtoID, armazemID, descricao, valor, data)
        End Function
        
        ''' <summary>
        ''' The GetTotais calls all take no arguments and return WSTotaisExternalID arrays, one call
        ''' for each kind of entity.
        ''' </summary>
        Public Function GetTotaisAno() As Global.BriteRix.Sige3ws36.WSTotaisExternalID() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetTotaisAno
            Return MyBase.Channel.GetTotaisAno
        End Function
        
        Public Function GetTotaisCiclo() As Global.BriteRix.Sige3ws36.WSTotaisExternalID() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetTotaisCiclo
            Return MyBase.Channel.GetTotaisCiclo
        End Function
        
        Public Function GetTotaisGrupo() As Global.BriteRix.Sige3ws36.WSTotaisExternalID() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetTotaisGrupo
            Return MyBase.Channel.GetTotaisGrupo
        End Function
        
        Public Function GetTotaisHorario() As Global.BriteRix.Sige3ws36.WSTotaisExternalID() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetTotaisHorario
            Return MyBase.Channel.GetTotaisHorario
        End Function
        
        Public Function GetTotaisTurma() As Global.BriteRix.Sige3ws36.WSTotaisExternalID() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetTotaisTurma
            Return MyBase.Channel.GetTotaisTurma
        End Function
        
        Public Function GetTotaisUtilizador() As Global.BriteRix.Sige3ws36.WSTotaisExternalID() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetTotaisUtilizador
            Return MyBase.Channel.GetTotaisUtilizador
        End Function
        
        ''' <summary>
        ''' Processo is an Integer here, with a ceiling of 2,147,483,647. ActualizarChaveUtilizador
        ''' and GetUtilizadorParaGalmelioASE take the same kind of number as a Long. A Long above
        ''' that ceiling cannot reach this call: CInt on 3,000,000,000 throws OverflowException.
        ''' </summary>
        Public Function GetUtilizadorByProcesso(ByVal Processo As Integer) As Global.BriteRix.Sige3ws36.WSUtilizador Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetUtilizadorByProcesso
            Return MyBase.Channel.GetUtilizadorByProcesso(Processo)
        End Function
        
        ''' <summary>
        ''' utipo is a plain Integer here, while other calls take the UtilizadorTipos enum. Pass
        ''' CInt(enumValue) to keep the two consistent.
        ''' </summary>
        Public Function GetUtilizadorByProcessoTipo(ByVal Processo As Integer, ByVal utipo As Integer) As Global.BriteRix.Sige3ws36.WSUtilizador Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetUtilizadorByProcessoTipo
            Return MyBase.Channel.GetUtilizadorByProcessoTipo(Processo, utipo)
        End Function
        
        ''' <summary>
        ''' tipo is also a plain Integer. Its values must match whatever the service expects for
        ''' user types; no enum checks them here.
        ''' </summary>
        Public Function GetAllUtilizadorByTipo(ByVal tipo As Integer) As Global.BriteRix.Sige3ws36.WSUtilizador() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllUtilizadorByTipo
            Return MyBase.Channel.GetAllUtilizadorByTipo(tipo)
        End Function
        
        ''' <summary>
        ''' Returns a single WSUtilizador, not an array. What comes back for an unknown external ID
        ''' is decided by the service, so check for Nothing.
        ''' </summary>
        Public Function GetUtilizadorByExternalID(ByVal ExternalID As String) As Global.BriteRix.Sige3ws36.WSUtilizador Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetUtilizadorByExternalID
            Return MyBase.Channel.GetUtilizadorByExternalID(ExternalID)
        End Function
        
        ''' <summary>
        ''' Sends all five lookup values in one call, with processo as a Long. Which of them the
        ''' service matches on is not decided in this client.
        ''' </summary>
        Public Function GetUtilizadorParaGalmelioASE(ByVal tipo As Integer, ByVal processo As Long, ByVal nif As String, ByVal externalID As String, ByVal nome As String) As Global.BriteRix.Sige3ws36.WSUtilizador Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetUtilizadorParaGalmelioASE
            Return MyBase.Channel.GetUtilizadorParaGalmelioASE(tipo, processo, nif, externalID, nome)
        End Function
        
        ''' <summary>
        ''' These single ByExternalID lookups for turma, ciclo, disciplina, escalao and ano each
        ''' return one object. Check each for Nothing, because an unmatched key is answered by the
        ''' service, not here.
        ''' </summary>
        Public Function GetTurmaByExternalID(ByVal ExternalID As String) As Global.BriteRix.Sige3ws36.WSTurma Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetTurmaByExternalID
            Return MyBase.Channel.GetTurmaByExternalID(ExternalID)
        End Function
        
        Public Function GetCicloByExternalID(ByVal ExternalID As String) As Global.BriteRix.Sige3ws36.WSCiclo Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetCicloByExternalID
            Return MyBase.Channel.GetCicloByExternalID(ExternalID)
        End Function
        
        Public Function GetDisciplinaByExternalID(ByVal ExternalID As String) As Global.BriteRix.Sige3ws36.WSDisciplina Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetDisciplinaByExternalID
            Return MyBase.Channel.GetDisciplinaByExternalID(ExternalID)
        End Function
        
        Public Function GetEscalaoByExternalID(ByVal ExternalID As String) As Global.BriteRix.Sige3ws36.WSEscalao Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetEscalaoByExternalID
            Return MyBase.Channel.GetEscalaoByExternalID(ExternalID)
        End Function
        
        Public Function GetAnoByExternalID(ByVal ExternalID As String) As Global.BriteRix.Sige3ws36.WSAno Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAnoByExternalID
            Return MyBase.Channel.GetAnoByExternalID(ExternalID)
        End Function
        
        ''' <summary>
        ''' Links a user to a turma using string keys for both. UtilizadorAdicionarTurma does the
        ''' same with numeric IDs.
        ''' </summary>
        Public Function UtilizadorAdicionarTurmaByExternalID(ByVal UtilizadorExternalID As String, ByVal TurmaExternalID As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.UtilizadorAdicionarTurmaByExternalID
            Return MyBase.Channel.UtilizadorAdicionarTurmaByExternalID(UtilizadorExternalID, TurmaExternalID)
        End Function
        
        Public Function UtilizadorRemoverTurmaByExternalID(ByVal UtilizadorExternalID As String, ByVal TurmaExternalID As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.UtilizadorRemoverTurmaByExternalID
            Return MyBase.Channel.UtilizadorRemoverTurmaByExternalID(UtilizadorExternalID, TurmaExternalID)
        End Function
        
        ''' <summary>
        ''' Sends every WSNotasDisciplinas entry for one user in one message, and the reply is a
        ''' single ResultOfBoolean for the whole batch.
        ''' </summary>
        Public Function SalvarNotasFaltas(ByVal UtilizadorExternalID As String, ByVal notas() As Global.BriteRix.Sige3ws36.WSNotasDisciplinas) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarNotasFaltas
            Return MyBase.Channel.SalvarNotasFaltas(UtilizadorExternalID, notas)
        End Function
        
        ''' <summary>
        ''' The SalvarXExternalID saves have no Novo flag and return ResultOfInt64. They rely on the
        ''' external ID carried inside the object.
        ''' </summary>
        Public Function SalvarEscalaoExternalID(ByVal escalao As Global.BriteRix.Sige3ws36.WSEscalao) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarEscalaoExternalID
            Return MyBase.Channel.SalvarEscalaoExternalID(escalao)
        End Function
        
        Public Function SalvarTurmaExternalID(ByVal turma As Global.BriteRix.Sige3ws36.WSTurma) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarTurmaExternalID
            Return MyBase.Channel.SalvarTurmaExternalID(turma)
        End Function
        
        Public Function SalvarAnoExternalID(ByVal ano As Global.BriteRix.Sige3ws36.WSAno) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarAnoExternalID
            Return MyBase.Channel.SalvarAnoExternalID(ano)
        End Function
        
        Public Function SalvarDisciplinaExternalID(ByVal disciplina As Global.BriteRix.Sige3ws36.WSDisciplina) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarDisciplinaExternalID
            Return MyBase.Channel.SalvarDisciplinaExternalID(disciplina)
        End Function
        
        Public Function SalvarHorarioExternalID(ByVal horario As Global.BriteRix.Sige3ws36.WSHorario) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarHorarioExternalID
            Return MyBase.Channel.SalvarHorarioExternalID(horario)
        End Function
        
        ''' <summary>
        ''' Products split by external-ID presence; GetAllProduto returns the same WSProduto type
        ''' unsplit.
        ''' </summary>
        Public Function GetAllProdutoWithExternalID() As Global.BriteRix.Sige3ws36.WSProduto() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllProdutoWithExternalID
            Return MyBase.Channel.GetAllProdutoWithExternalID
        End Function
        
        Public Function GetAllProdutoWithoutExternalID() As Global.BriteRix.Sige3ws36.WSProduto() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllProdutoWithoutExternalID
            Return MyBase.Channel.GetAllProdutoWithoutExternalID
        End Function
        
        Public Function GetUtilizadorGrupoByExternalID(ByVal externalID As String) As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetUtilizadorGrupoByExternalID
            Return MyBase.Channel.GetUtilizadorGrupoByExternalID(externalID)
        End Function
        
        ''' <summary>
        ''' Keyed by external ID, with no Novo flag, unlike SalvarUtilizadorGrupo and SalvarGrupo.
        ''' </summary>
        Public Function SalvarUtilizadorGrupoByExternalID(ByVal grupo As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarUtilizadorGrupoByExternalID
            Return MyBase.Channel.SalvarUtilizadorGrupoByExternalID(grupo)
        End Function
        
        ''' <summary>
        ''' Novo tells the service whether to insert or update; the reply is ResultOfInt64.
        ''' </summary>
        Public Function SalvarAno(ByVal ano As Global.BriteRix.Sige3ws36.WSAno, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarAno
            Return MyBase.Channel.SalvarAno(ano, Novo)
        End Function
        
        Public Function SalvarDisciplina(ByVal disciplina As Global.BriteRix.Sige3ws36.WSDisciplina, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarDisciplina
            Return MyBase.Channel.SalvarDisciplina(disciplina, Novo)
        End Function
        
        ''' <summary>
        ''' Request-message form of RelatorioMovimentosPorFamiliaResumo, hidden from IntelliSense by
        ''' EditorBrowsable Advanced.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function RelatorioMovimentosPorFamiliaResumo(ByVal request As Global.BriteRix.Sige3ws36.RelatorioMovimentosPorFamiliaResumoRequest) As Global.BriteRix.Sige3ws36.RelatorioMovimentosPorFamiliaResumoResponse Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.RelatorioMovimentosPorFamiliaResumo
            Return MyBase.Channel.RelatorioMovimentosPorFamiliaResumo(request)
        End Function
        
        ''' <summary>
        ''' Fills all three request fields, including the familiasids array, then returns only the
        ''' report bytes. An empty or Nothing array is sent as given, and its meaning is decided
        ''' remotely.
        ''' </summary>
        Public Function RelatorioMovimentosPorFamiliaResumo(ByVal inicio As Date, ByVal fim As Date, ByVal familiasids() As Long) As Byte()
            Dim inValue As Global.BriteRix.Sige3ws36.RelatorioMovimentosPorFamiliaResumoRequest = New Global.BriteRix.Sige3ws36.RelatorioMovimentosPorFamiliaResumoRequest()
            inValue.inicio = inicio
            inValue.fim = fim
            inValue.familiasids = familiasids
            Dim retVal As Global.BriteRix.Sige3ws36.RelatorioMovimentosPorFamiliaResumoResponse = CType(Me,Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap).RelatorioMovimentosPorFamiliaResumo(inValue)
            Return retVal.RelatorioMovimentosPorFamiliaResumoResult
        End Function
        
        ''' <summary>
        ''' Request-message form of RelatorioCarregamentosPorFuncionarioResumo.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function RelatorioCarregamentosPorFuncionarioResumo(ByVal request As Global.BriteRix.Sige3ws36.RelatorioCarregamentosPorFuncionarioResumoRequest) As Global.BriteRix.Sige3ws36.RelatorioCarregamentosPorFuncionarioResumoResponse Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.RelatorioCarregamentosPorFuncionarioResumo
            Return MyBase.Channel.RelatorioCarregamentosPorFuncionarioResumo(request)
        End Function
        
        ''' <summary>
        ''' Packs the two dates into the request, sends it through the contract interface and
        ''' returns the report bytes.
        ''' </summary>
        Public Function RelatorioCarregamentosPorFuncionarioResumo(ByVal inicio As Date, ByVal fim As Date) As Byte()
            Dim inValue As Global.BriteRix.Sige3ws36.RelatorioCarregamentosPorFuncionarioResumoRequest = New Global.BriteRix.Sige3ws36.RelatorioCarregamentosPorFuncionarioResumoRequest()
            inValue.inicio = inicio
            inValue.fim = fim
            Dim retVal As Global.BriteRix.Sige3ws36.RelatorioCarregamentosPorFuncionarioResumoResponse = CType(Me,Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap).RelatorioCarregamentosPorFuncionarioResumo(inValue)
            Return retVal.RelatorioCarregamentosPorFuncionarioResumoResult
        End Function
        
        ''' <summary>
        ''' Request-message form of RelatorioReceitasRefeitorioPorSubsidio.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function RelatorioReceitasRefeitorioPorSubsidio(ByVal request As Global.BriteRix.Sige3ws36.RelatorioReceitasRefeitorioPorSubsidioRequest) As Global.BriteRix.Sige3ws36.RelatorioReceitasRefeitorioPorSubsidioResponse Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.RelatorioReceitasRefeitorioPorSubsidio
            Return MyBase.Channel.RelatorioReceitasRefeitorioPorSubsidio(request)
        End Function
        
        ''' <summary>
        ''' Same packing pattern as the other date-range reports: inicio and fim are copied into the
        ''' request, and only the Byte array result is returned.
        ''' </summary>
        Public Function RelatorioReceitasRefeitorioPorSubsidio(ByVal inicio As Date, ByVal fim As Date) As Byte()
            Dim inValue As Global.BriteRix.Sige3ws36.RelatorioReceitasRefeitorioPorSubsidioRequest = New Global.BriteRix.Sige3ws36.RelatorioReceitasRefeitorioPorSubsidioRequest()
            inValue.inicio = inicio
            inValue.fim = fim
            Dim retVal As Global.BriteRix.Sige3ws36.RelatorioReceitasRefeitorioPorSubsidioResponse = CType(Me,Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap).RelatorioReceitasRefeitorioPorSubsidio(inValue)
            Return retVal.RelatorioReceitasRefeitorioPorSubsidioResult
        End Function
        
        ''' <summary>
        ''' Request-message form of RelatorioResumoPorDia, bound by its Implements clause despite
        ''' the prefixed name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Sige3ws36_SIGE3WebServiceSoap_RelatorioResumoPorDia(ByVal request As Global.BriteRix.Sige3ws36.RelatorioResumoPorDiaRequest) As Global.BriteRix.Sige3ws36.RelatorioResumoPorDiaResponse Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.RelatorioResumoPorDia
            Return MyBase.Channel.RelatorioResumoPorDia(request)
        End Function
        
        ''' <summary>
        ''' Sends a single day and returns report bytes; the time part of dia is sent as given.
        ''' </summary>
        Public Function RelatorioResumoPorDia(ByVal dia As Date) As Byte()
            Dim inValue As Global.BriteRix.Sige3ws36.RelatorioResumoPorDiaRequest = New Global.BriteRix.Sige3ws36.RelatorioResumoPorDiaRequest()
            inValue.dia = dia
            Dim retVal As Global.BriteRix.Sige3ws36.RelatorioResumoPorDiaResponse = CType(Me,Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap).RelatorioResumoPorDia(inValue)
            Return retVal.RelatorioResumoPorDiaResult
        End Function
        
        ''' <summary>
        ''' Returns structured GalmelioMovimentosPorFamilia rows for a date range, unlike the
        ''' byte-array reports. Unlike RelatorioMovimentosPorFamiliaResumo, it takes no family
        ''' filter.
        ''' </summary>
        Public Function GalmelioMovimentosPorFamilia(ByVal inicio As Date, ByVal fim As Date) As Global.BriteRix.Sige3ws36.GalmelioMovimentosPorFamilia() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GalmelioMovimentosPorFamilia
            Return MyBase.Channel.GalmelioMovimentosPorFamilia(inicio, fim)
        End Function
        
        ''' <summary>
        ''' Returns a single Decimal total for the range rather than rows.
        ''' </summary>
        Public Function GalmelioCarregamentosTotal(ByVal inicio As Date, ByVal fim As Date) As Decimal Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GalmelioCarregamentosTotal
            Return MyBase.Channel.GalmelioCarregamentosTotal(inicio, fim)
        End Function
        
        ''' <summary>
        ''' Returns a single GalmelioReceitasRefeitorioPorSubsidio object, not an array, for the
        ''' range.
        ''' </summary>
        Public Function GalmelioReceitasRefeitorioTotal(ByVal inicio As Date, ByVal fim As Date) As Global.BriteRix.Sige3ws36.GalmelioReceitasRefeitorioPorSubsidio Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GalmelioReceitasRefeitorioTotal
            Return MyBase.Channel.GalmelioReceitasRefeitorioTotal(inicio, fim)
        End Function
        
        ''' <summary>
        ''' Request-message form of AlterarFoto, sharing the name of the friendly overload and told
        ''' apart by parameter type.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AlterarFoto(ByVal request As Global.BriteRix.Sige3ws36.AlterarFotoRequest) As Global.BriteRix.Sige3ws36.AlterarFotoResponse Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.AlterarFoto
            Return MyBase.Channel.AlterarFoto(request)
        End Function
        
        ''' <summary>
        ''' Numeric-ID counterpart of AlterarFotoUtilizadorByExternalID. It packs UtilizadorID and
        ''' foto into an AlterarFotoRequest and returns the unwrapped ResultOfInt64.
        ''' </summary>
        Public Function AlterarFoto(ByVal UtilizadorID As Long, ByVal foto() As Byte) As Global.BriteRix.Sige3ws36.ResultOfInt64
            Dim inValue As Global.BriteRix.Sige3ws36.AlterarFotoRequest = New Global.BriteRix.Sige3ws36.AlterarFotoRequest()
            inValue.UtilizadorID = UtilizadorID
            inValue.foto = foto
            Dim retVal As Global.BriteRix.Sige3ws36.AlterarFotoResponse = CType(Me,Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap).AlterarFoto(inValue)
            Return retVal.AlterarFotoResult
        End Function
        
        ''' <summary>
        ''' Insert-or-update chosen by Novo, returning ResultOfInt64, like the other Salvar calls
        ''' that take the flag.
        ''' </summary>
        Public Function SalvarEscalao(ByVal escalao As Global.BriteRix.Sige3ws36.WSEscalao, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarEscalao
            Return MyBase.Channel.SalvarEscalao(escalao, Novo)
        End Function
        
        Public Function SalvarHorario(ByVal horario As Global.BriteRix.Sige3ws36.WSHorario, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarHorario
            Return MyBase.Channel.SalvarHorario(horario, Novo)
        End Function
        
        ''' <summary>
        ''' Takes a WSSala object, such as one from GetSala or GetSalaByExternalID, plus the
        ''' teacher's external string key. There is no Novo flag here.
        ''' </summary>
        Public Function SalvarHorarioSalaProfessor(ByVal horario As Global.BriteRix.Sige3ws36.WSHorario, ByVal sala As Global.BriteRix.Sige3ws36.WSSala, ByVal ProfessorExternalID As String) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarHorarioSalaProfessor
            Return MyBase.Channel.SalvarHorarioSalaProfessor(horario, sala, ProfessorExternalID)
        End Function
        
        ''' <summary>
        ''' Sends one disciplina, a date range, a DiasSemana value, a sala, a teacher key and an
        ''' array of external IDs in one message. The reply is ResultOfBoolean, so no new IDs come
        ''' back.
        ''' </summary>
        Public Function SalvarListaHorarioSalaProfessor(ByVal disciplina As Global.BriteRix.Sige3ws36.WSDisciplina, ByVal datai As Date, ByVal dataf As Date, ByVal dia As Global.BriteRix.Sige3ws36.DiasSemana, ByVal sala As Global.BriteRix.Sige3ws36.WSSala, ByVal ProfessorExternalID As String, ByVal externalids() As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarListaHorarioSalaProfessor
            Return MyBase.Channel.SalvarListaHorarioSalaProfessor(disciplina, datai, dataf, dia, sala, ProfessorExternalID, externalids)
        End Function
        
        ''' <summary>
        ''' Applies one horario to an array of numeric user IDs. It returns ResultOfBoolean rather
        ''' than ResultOfInt64, so the created IDs are not returned.
        ''' </summary>
        Public Function SalvarHorarioMultiUtilizador(ByVal horario As Global.BriteRix.Sige3ws36.WSHorario, ByVal utilizadores() As Long, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarHorarioMultiUtilizador
            Return MyBase.Channel.SalvarHorarioMultiUtilizador(horario, utilizadores, Novo)
        End Function
        
        Public Function SalvarTurma(ByVal turma As Global.BriteRix.Sige3ws36.WSTurma, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarTurma
            Return MyBase.Channel.SalvarTurma(turma, Novo)
        End Function
        
        Public Function SalvarProduto(ByVal produto As Global.BriteRix.Sige3ws36.WSProduto, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarProduto
            Return MyBase.Channel.SalvarProduto(produto, Novo)
        End Function
        
        ''' <summary>
        ''' The Novo-flag variant of the user save; see SalvarUtilzador2 and
        ''' SalvarUtilzadorByExternID for the variants without the flag.
        ''' </summary>
        Public Function SalvarUtilzador(ByVal utilizador As Global.BriteRix.Sige3ws36.WSUtilizador, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarUtilzador
            Return MyBase.Channel.SalvarUtilzador(utilizador, Novo)
        End Function
        
        ''' <summary>
        ''' Saves a WSUtilizadorFiliacao object with no Novo flag, returning ResultOfInt64.
        ''' </summary>
        Public Function SalvarUtilzadorFiliacao(ByVal ut As Global.BriteRix.Sige3ws36.WSUtilizadorFiliacao) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarUtilzadorFiliacao
            Return MyBase.Channel.SalvarUtilzadorFiliacao(ut)
        End Function
        
        ''' <summary>
        ''' SalvarGrupo and SalvarUtilizadorGrupo have identical signatures but are separate
        ''' contract operations. Switching between them changes which remote operation runs.
        ''' </summary>
        Public Function SalvarGrupo(ByVal grupo As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarGrupo
            Return MyBase.Channel.SalvarGrupo(grupo, Novo)
        End Function
        
        Public Function SalvarUtilizadorGrupo(ByVal grupo As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SalvarUtilizadorGrupo
            Return MyBase.Channel.SalvarUtilizadorGrupo(grupo, Novo)
        End Function
        
        ''' <summary>
        ''' Takes one Date and returns WSCartao items.
        ''' GetCartoesAtivosComUtilizadorAtualizadosDepoisDe returns the same type for a date as
        ''' well.
        ''' </summary>
        Public Function SelectCartoesActibuidosAfterDate(ByVal data As Date) As Global.BriteRix.Sige3ws36.WSCartao() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SelectCartoesActibuidosAfterDate
            Return MyBase.Channel.SelectCartoesActibuidosAfterDate(data)
        End Function
        
        Public Function GetAllAno() As Global.BriteRix.Sige3ws36.WSAno() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllAno
            Return MyBase.Channel.GetAllAno
        End Function
        
        Public Function GetAllProduto() As Global.BriteRix.Sige3ws36.WSProduto() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllProduto
            Return MyBase.Channel.GetAllProduto
        End Function
        
        ''' <summary>
        ''' Looks a user up by card serial string; GetImagemUtilizador and
        ''' AtribuirSerialByExternalID use the same kind of serial.
        ''' </summary>
        Public Function GetUtilizadorBySerial(ByVal serial As String) As Global.BriteRix.Sige3ws36.WSUtilizador Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetUtilizadorBySerial
            Return MyBase.Channel.GetUtilizadorBySerial(serial)
        End Function
        
        ''' <summary>
        ''' Request-message form of GetImagemUtilizador, bound to the contract by Implements.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Sige3ws36_SIGE3WebServiceSoap_GetImagemUtilizador(ByVal request As Global.BriteRix.Sige3ws36.GetImagemUtilizadorRequest) As Global.BriteRix.Sige3ws36.GetImagemUtilizadorResponse Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetImagemUtilizador
            Return MyBase.Channel.GetImagemUtilizador(request)
        End Function
        
        ''' <summary>
        ''' Packs the serial into a GetImagemUtilizadorRequest and returns only the image bytes. The
        ''' lookup is by serial, not by user ID.
        ''' </summary>
        Public Function GetImagemUtilizador(ByVal Serial As String) As Byte()
            Dim inValue As Global.BriteRix.Sige3ws36.GetImagemUtilizadorRequest = New Global.BriteRix.Sige3ws36.GetImagemUtilizadorRequest()
            inValue.Serial = Serial
            Dim retVal As Global.BriteRix.Sige3ws36.GetImagemUtilizadorResponse = CType(Me,Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap).GetImagemUtilizador(inValue)
            Return retVal.GetImagemUtilizadorResult
        End Function
        
        ''' <summary>
        ''' Each GetAll call here takes no arguments and sends back the whole set in one reply.
        ''' Large sets are limited by the binding's message size settings.
        ''' </summary>
        Public Function GetAllCiclo() As Global.BriteRix.Sige3ws36.WSCiclo() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllCiclo
            Return MyBase.Channel.GetAllCiclo
        End Function
        
        Public Function GetAllZonas() As Global.BriteRix.Sige3ws36.WSZona() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllZonas
            Return MyBase.Channel.GetAllZonas
        End Function
        
        Public Function GetAllRegimeEnsino() As Global.BriteRix.Sige3ws36.WSRegimeEnsino() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllRegimeEnsino
            Return MyBase.Channel.GetAllRegimeEnsino
        End Function
        
        Public Function GetAllDisciplina() As Global.BriteRix.Sige3ws36.WSDisciplina() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllDisciplina
            Return MyBase.Channel.GetAllDisciplina
        End Function
        
        Public Function GetAllEscalao() As Global.BriteRix.Sige3ws36.WSEscalao() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllEscalao
            Return MyBase.Channel.GetAllEscalao
        End Function
        
        Public Function GetAllFamilia() As Global.BriteRix.Sige3ws36.WSFamilia() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllFamilia
            Return MyBase.Channel.GetAllFamilia
        End Function
        
        Public Function GetAllPosto() As Global.BriteRix.Sige3ws36.WSPosto() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllPosto
            Return MyBase.Channel.GetAllPosto
        End Function
        
        Public Function GetAllHorario() As Global.BriteRix.Sige3ws36.WSHorario() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllHorario
            Return MyBase.Channel.GetAllHorario
        End Function
        
        Public Function GetAllSala() As Global.BriteRix.Sige3ws36.WSSala() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllSala
            Return MyBase.Channel.GetAllSala
        End Function
        
        Public Function GetAllTurma() As Global.BriteRix.Sige3ws36.WSTurma() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllTurma
            Return MyBase.Channel.GetAllTurma
        End Function
        
        Public Function GetAcessosByExternalIDEntreDatas(ByVal externalID As String, ByVal inicio As Date, ByVal fim As Date) As Global.BriteRix.Sige3ws36.WSUtilizadorAcesso() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAcessosByExternalIDEntreDatas
            Return MyBase.Channel.GetAcessosByExternalIDEntreDatas(externalID, inicio, fim)
        End Function
        
        ''' <summary>
        ''' Returns full WSUtilizador objects; GetAllUtilizadorInfo returns the lighter WSSimpleUser
        ''' type for the same kind of listing.
        ''' </summary>
        Public Function GetAllUtilizador() As Global.BriteRix.Sige3ws36.WSUtilizador() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllUtilizador
            Return MyBase.Channel.GetAllUtilizador
        End Function
        
        Public Function GetAllUtilizadorInfo() As Global.BriteRix.Sige3ws36.WSSimpleUser() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllUtilizadorInfo
            Return MyBase.Channel.GetAllUtilizadorInfo
        End Function
        
        ''' <summary>
        ''' GetAllGrupo and GetAllUtilizadorGrupo both return WSUtilizadorGrupo arrays but are
        ''' distinct remote operations.
        ''' </summary>
        Public Function GetAllGrupo() As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllGrupo
            Return MyBase.Channel.GetAllGrupo
        End Function
        
        Public Function GetAllUtilizadorGrupo() As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllUtilizadorGrupo
            Return MyBase.Channel.GetAllUtilizadorGrupo
        End Function
        
        Public Function GetAllRefeitorio() As Global.BriteRix.Sige3ws36.WSRefeitorio() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAllRefeitorio
            Return MyBase.Channel.GetAllRefeitorio
        End Function
        
        ''' <summary>
        ''' The Get-by-id calls take a numeric Long key and return one object. What an unknown ID
        ''' yields is decided by the service, so check for Nothing.
        ''' </summary>
        Public Function GetAno(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSAno Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAno
            Return MyBase.Channel.GetAno(id)
        End Function
        
        Public Function GetCiclo(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSCiclo Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetCiclo
            Return MyBase.Channel.GetCiclo(id)
        End Function
        
        Public Function GetDisciplina(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSDisciplina Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetDisciplina
            Return MyBase.Channel.GetDisciplina(id)
        End Function
        
        Public Function GetEscalao(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSEscalao Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetEscalao
            Return MyBase.Channel.GetEscalao(id)
        End Function
        
        Public Function GetHorario(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSHorario Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetHorario
            Return MyBase.Channel.GetHorario(id)
        End Function
        
        Public Function GetSala(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSSala Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetSala
            Return MyBase.Channel.GetSala(id)
        End Function
        
        ''' <summary>
        ''' String-key counterpart of GetSala; its WSSala result can feed
        ''' SalvarHorarioSalaProfessor.
        ''' </summary>
        Public Function GetSalaByExternalID(ByVal externalid As String) As Global.BriteRix.Sige3ws36.WSSala Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetSalaByExternalID
            Return MyBase.Channel.GetSalaByExternalID(externalid)
        End Function
        
        Public Function GetUtilizadorGrupo(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetUtilizadorGrupo
            Return MyBase.Channel.GetUtilizadorGrupo(id)
        End Function
        
        Public Function GetTurma(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSTurma Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetTurma
            Return MyBase.Channel.GetTurma(id)
        End Function
        
        Public Function GetProduto(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSProduto Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetProduto
            Return MyBase.Channel.GetProduto(id)
        End Function
        
        ''' <summary>
        ''' GetByCodigo and GetProdutoByCodigo have identical signatures but are separate contract
        ''' operations, each forwarded on its own. The same holds for GetByExternalID and
        ''' GetProdutoByExternalID below.
        ''' </summary>
        Public Function GetByCodigo(ByVal codigo As String) As Global.BriteRix.Sige3ws36.WSProduto Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetByCodigo
            Return MyBase.Channel.GetByCodigo(codigo)
        End Function
        
        Public Function GetProdutoByCodigo(ByVal codigo As String) As Global.BriteRix.Sige3ws36.WSProduto Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetProdutoByCodigo
            Return MyBase.Channel.GetProdutoByCodigo(codigo)
        End Function
        
        Public Function GetByExternalID(ByVal codigo As String) As Global.BriteRix.Sige3ws36.WSProduto Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetByExternalID
            Return MyBase.Channel.GetByExternalID(codigo)
        End Function
        
        Public Function GetProdutoByExternalID(ByVal codigo As String) As Global.BriteRix.Sige3ws36.WSProduto Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetProdutoByExternalID
            Return MyBase.Channel.GetProdutoByExternalID(codigo)
        End Function
        
        Public Function GetUtilizador(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSUtilizador Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetUtilizador
            Return MyBase.Channel.GetUtilizador(id)
        End Function
        
        ''' <summary>
        ''' Combines a string external key with a numeric establishment ID, so the same external ID
        ''' can resolve to different users per establishment.
        ''' </summary>
        Public Function GetUtilizadorEstabelecimentoByExternalID(ByVal ExternalID As String, ByVal estabelecimentoID As Long) As Global.BriteRix.Sige3ws36.WSUtilizador Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetUtilizadorEstabelecimentoByExternalID
            Return MyBase.Channel.GetUtilizadorEstabelecimentoByExternalID(ExternalID, estabelecimentoID)
        End Function
        
        ''' <summary>
        ''' Numeric-ID counterpart of SetEscalaoByExternalID.
        ''' </summary>
        Public Function SetEscalao(ByVal UtilizadorID As Long, ByVal EscalaoID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.SetEscalao
            Return MyBase.Channel.SetEscalao(UtilizadorID, EscalaoID)
        End Function
        
        ''' <summary>
        ''' Mixes key kinds: the user is a numeric ID while the turmas are external strings. The
        ''' whole list goes in one call with one ResultOfBoolean reply.
        ''' </summary>
        Public Function UtilizadorDefenirTurmas(ByVal UtilizadorID As Long, ByVal TurmaExternalids() As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.UtilizadorDefenirTurmas
            Return MyBase.Channel.UtilizadorDefenirTurmas(UtilizadorID, TurmaExternalids)
        End Function
        
        ''' <summary>
        ''' Adds one turma by numeric IDs; UtilizadorRemoverTurma takes the same pair to undo it.
        ''' </summary>
        Public Function UtilizadorAdicionarTurma(ByVal UtilizadorID As Long, ByVal TurmaID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.UtilizadorAdicionarTurma
            Return MyBase.Channel.UtilizadorAdicionarTurma(UtilizadorID, TurmaID)
        End Function
        
        Public Function UtilizadorRemoverTurma(ByVal UtilizadorID As Long, ByVal TurmaID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.UtilizadorRemoverTurma
            Return MyBase.Channel.UtilizadorRemoverTurma(UtilizadorID, TurmaID)
        End Function
        
        Public Function GetListaEscaloes() As Global.BriteRix.Sige3ws36.WSEscalao() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetListaEscaloes
            Return MyBase.Channel.GetListaEscaloes
        End Function
        
        ''' <summary>
        ''' A Sub with no arguments and no reply. It acts on horarios as a whole, and only an
        ''' exception reports failure.
        ''' </summary>
        Public Sub ApagarHorarios() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.ApagarHorarios
            MyBase.Channel.ApagarHorarios
        End Sub
        
        ''' <summary>
        ''' Adds an external turma filter to GetAssiduidadeSalas; both take the teacher's external
        ''' key and a date-time range.
        ''' </summary>
        Public Function GetAssiduidadeSalasFiltroTurma(ByVal externalprofessor As String, ByVal datahorai As Date, ByVal datahoraf As Date, ByVal externalturma As String) As Global.BriteRix.Sige3ws36.WSAcessoSala() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAssiduidadeSalasFiltroTurma
            Return MyBase.Channel.GetAssiduidadeSalasFiltroTurma(externalprofessor, datahorai, datahoraf, externalturma)
        End Function
        
        Public Function GetAssiduidadeSalas(ByVal externalprofessor As String, ByVal datahorai As Date, ByVal datahoraf As Date) As Global.BriteRix.Sige3ws36.WSAcessoSala() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetAssiduidadeSalas
            Return MyBase.Channel.GetAssiduidadeSalas(externalprofessor, datahorai, datahoraf)
        End Function
        
        ''' <summary>
        ''' Deletes one horario by numeric ID; DesapagarHorario takes the same ID to restore it.
        ''' </summary>
        Public Function ApagarHorario(ByVal ID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.ApagarHorario
            Return MyBase.Channel.ApagarHorario(ID)
        End Function
        
        ''' <summary>
        ''' Sends an array of external user keys in one call and gets one ResultOfBoolean for the
        ''' whole list.
        ''' </summary>
        Public Function ApagarHorarioByListaUtilizador(ByVal externalid() As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.ApagarHorarioByListaUtilizador
            Return MyBase.Channel.ApagarHorarioByListaUtilizador(externalid)
        End Function
        
        Public Function ApagarHorarioByUtilizador(ByVal externalid As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.ApagarHorarioByUtilizador
            Return MyBase.Channel.ApagarHorarioByUtilizador(externalid)
        End Function
        
        Public Function DesapagarHorario(ByVal ID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.DesapagarHorario
            Return MyBase.Channel.DesapagarHorario(ID)
        End Function
        
        ''' <summary>
        ''' The two document queries share a date-range signature and the WSDocumento element type,
        ''' but are distinct remote operations.
        ''' </summary>
        Public Function GetDocumentosSubsidiadosByDatas(ByVal inicio As Date, ByVal fim As Date) As Global.BriteRix.Sige3ws36.WSDocumento() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetDocumentosSubsidiadosByDatas
            Return MyBase.Channel.GetDocumentosSubsidiadosByDatas(inicio, fim)
        End Function
        
        Public Function GetDocumentosVendasByDatas(ByVal inicio As Date, ByVal fim As Date) As Global.BriteRix.Sige3ws36.WSDocumento() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetDocumentosVendasByDatas
            Return MyBase.Channel.GetDocumentosVendasByDatas(inicio, fim)
        End Function
        
        ''' <summary>
        ''' Accepts a WSAnoLectivo, the type GetAnosLectivos returns, and replies with
        ''' ResultOfInt64.
        ''' </summary>
        Public Function CriarAnoLectivo(ByVal anolectivo As Global.BriteRix.Sige3ws36.WSAnoLectivo) As Global.BriteRix.Sige3ws36.ResultOfInt64 Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.CriarAnoLectivo
            Return MyBase.Channel.CriarAnoLectivo(anolectivo)
        End Function
        
        ''' <summary>
        ''' Combines a date range with a numeric posto ID and returns WSFechoCaixa rows.
        ''' </summary>
        Public Function GetFechoCaixaByDatasPosto(ByVal inicio As Date, ByVal fim As Date, ByVal PostoID As Long) As Global.BriteRix.Sige3ws36.WSFechoCaixa() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetFechoCaixaByDatasPosto
            Return MyBase.Channel.GetFechoCaixaByDatasPosto(inicio, fim, PostoID)
        End Function
        
        ''' <summary>
        ''' tipoConta uses the ContaTipos enum; the remaining arguments are a numeric user ID and a
        ''' date range.
        ''' </summary>
        Public Function GetMovimentos(ByVal UtilizadorID As Long, ByVal tipoConta As Global.BriteRix.Sige3ws36.ContaTipos, ByVal DataInicio As Date, ByVal DataFim As Date) As Global.BriteRix.Sige3ws36.WSMovimento() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetMovimentos
            Return MyBase.Channel.GetMovimentos(UtilizadorID, tipoConta, DataInicio, DataFim)
        End Function
        
        ''' <summary>
        ''' Returns WSCartao items like SelectCartoesActibuidosAfterDate; the cutoff is sent as a
        ''' full Date.
        ''' </summary>
        Public Function GetCartoesAtivosComUtilizadorAtualizadosDepoisDe(ByVal data As Date) As Global.BriteRix.Sige3ws36.WSCartao() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetCartoesAtivosComUtilizadorAtualizadosDepoisDe
            Return MyBase.Channel.GetCartoesAtivosComUtilizadorAtualizadosDepoisDe(data)
        End Function
        
        ''' <summary>
        ''' Pairs a card serial with a user's external key and replies with a plain Result.
        ''' </summary>
        Public Function AtribuirSerialByExternalID(ByVal serial As String, ByVal externalID As String) As Global.BriteRix.Sige3ws36.Result Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.AtribuirSerialByExternalID
            Return MyBase.Channel.AtribuirSerialByExternalID(serial, externalID)
        End Function
        
        ''' <summary>
        ''' Returns one WSSaldos object by external key, whereas the SetSaldo and RetornarSaldo
        ''' calls use numeric user IDs.
        ''' </summary>
        Public Function GetSaldosByExternal(ByVal externalID As String) As Global.BriteRix.Sige3ws36.WSSaldos Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetSaldosByExternal
            Return MyBase.Channel.GetSaldosByExternal(externalID)
        End Function
        
        ''' <summary>
        ''' Filters by numeric user ID and date range; GetRefeicoes2 and GetRefeicoesByDias take
        ''' only a single Date.
        ''' </summary>
        Public Function GetRefeicoes(ByVal UtilizadorID As Long, ByVal DataInicio As Date, ByVal DataFim As Date) As Global.BriteRix.Sige3ws36.WSRefeicao() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetRefeicoes
            Return MyBase.Channel.GetRefeicoes(UtilizadorID, DataInicio, DataFim)
        End Function
        
        ''' <summary>
        ''' GetRefeicoes2 and GetRefeicoesByDias have identical signatures and return types but are
        ''' separate remote operations, each forwarded on its own.
        ''' </summary>
        Public Function GetRefeicoes2(ByVal Data As Date) As Global.BriteRix.Sige3ws36.WSRefeicao() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetRefeicoes2
            Return MyBase.Channel.GetRefeicoes2(Data)
        End Function
        
        Public Function GetRefeicoesByDias(ByVal Data As Date) As Global.BriteRix.Sige3ws36.WSRefeicao() Implements Global.BriteRix.Sige3ws36.SIGE3WebServiceSoap.GetRefeicoesByDias
            Return MyBase.Channel.GetRefeicoesByDias(Data)
        End Function
    End Class
End Namespace
