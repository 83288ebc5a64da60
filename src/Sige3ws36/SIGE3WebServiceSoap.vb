Option Strict Off
Option Explicit On

Namespace Sige3ws36
    
    ''' <summary>
    ''' The service contract that SIGE3WebServiceSoapClient implements: one operation per SOAP
    ''' action of the SIGE3 web service, sent as SOAP 1.1 with the XmlSerializer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://tempuri.org/", ConfigurationName:="Sige3ws36.SIGE3WebServiceSoap")>  _
    Public Interface SIGE3WebServiceSoap
        
        ''' <summary>
        ''' Sends both identifiers as plain strings and gets back a ResultOfBoolean. The service
        ''' dispatches on the Action URI, not on the VB method name, so renaming the method is
        ''' harmless while any edit to the Action string breaks the call. ReplyAction "*" makes WCF
        ''' accept the reply whatever action header it carries.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SetEscalaoByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetEscalaoByExternalID(ByVal UtilizadorExternalID As String, ByVal EscalaoExternalID As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' The arguments travel inside an AlterarFotoUtilizadorByExternalIDRequest object and come
        ''' back inside the matching response type. Callers therefore fill the request's members and
        ''' read the response's members instead of passing loose arguments.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AlterarFotoUtilizadorByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AlterarFotoUtilizadorByExternalID(ByVal request As Global.BriteRix.Sige3ws36.AlterarFotoUtilizadorByExternalIDRequest) As Global.BriteRix.Sige3ws36.AlterarFotoUtilizadorByExternalIDResponse
        
        ''' <summary>
        ''' Returns a bare Boolean rather than a Result wrapper, so failure can surface only as
        ''' False or as a fault exception. processo is a Long here, while Venda and VendaTipo take
        ''' their Processo as an Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ActualizarChaveUtilizador", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ActualizarChaveUtilizador(ByVal processo As Long, ByVal ExternalID As String) As Boolean
        
        ''' <summary>
        ''' Same arguments as ActualizarChaveUtilizador plus a UtilizadorTipos value. XmlSerializer
        ''' writes enum members by name, so a number cast to UtilizadorTipos that matches no defined
        ''' member makes serialization throw before anything is sent.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ActualizarChaveUtilizadorTipo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ActualizarChaveUtilizadorTipo(ByVal processo As Long, ByVal ExternalID As String, ByVal utipo As Global.BriteRix.Sige3ws36.UtilizadorTipos) As Boolean
        
        ''' <summary>
        ''' ID is a Long and the two Integer arguments go out as xs:int. The contract sets no range
        ''' on them, so any Int32 value, negative ones included, reaches the service unchanged.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MudarCoresDaDisciplina", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function MudarCoresDaDisciplina(ByVal ID As Long, ByVal corBack As Integer, ByVal corText As Integer) As Global.BriteRix.Sige3ws36.Result
        
        ''' <summary>
        ''' quant is a Single and keeps only about seven significant digits: 1234567.89 goes out as
        ''' 1234568. precounitario is a Decimal and keeps its exact digits. Product and warehouse
        ''' are named by external-ID strings here, and by Long IDs in MovimentarStockByID.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MovimentarStock", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function MovimentarStock(ByVal produtoExternalID As String, ByVal tipo As Global.BriteRix.Sige3ws36.ProdutoIOTipo, ByVal quant As Single, ByVal armazemExternalID As String, ByVal descricao As String, ByVal precounitario As Decimal) As Global.BriteRix.Sige3ws36.Result
        
        ''' <summary>
        ''' Takes the same payload as MovimentarStock, keyed by Long IDs. Parameter names become the
        ''' XML element names in the request body, so renaming produtoID or idArmazem changes the
        ''' message the service reads.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MovimentarStockByID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function MovimentarStockByID(ByVal produtoID As Long, ByVal tipo As Global.BriteRix.Sige3ws36.ProdutoIOTipo, ByVal quant As Single, ByVal idArmazem As Long, ByVal descricao As String, ByVal precounitario As Decimal) As Global.BriteRix.Sige3ws36.Result
        
        ''' <summary>
        ''' Adds a Date to the MovimentarStockByID arguments. XmlSerializer writes a DateTime as
        ''' xs:dateTime with an offset for Local values, "Z" for Utc values and no offset for
        ''' Unspecified ones, so the Kind of data decides how the server reads the moment.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MovimentarStockDataByID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function MovimentarStockDataByID(ByVal produtoID As Long, ByVal tipo As Global.BriteRix.Sige3ws36.ProdutoIOTipo, ByVal quant As Single, ByVal idArmazem As Long, ByVal descricao As String, ByVal precounitario As Decimal, ByVal data As Date) As Global.BriteRix.Sige3ws36.Result
        
        ''' <summary>
        ''' Takes no arguments and returns the WSPeriodo array as XmlSerializer deserializes it from
        ''' the reply body.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllPeriodo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllPeriodo() As Global.BriteRix.Sige3ws36.WSPeriodo()
        
        ''' <summary>
        ''' The contract does not check that dataInicio comes before dataFim. Both dates are
        ''' serialized independently as xs:dateTime, so a reversed range is sent exactly as given.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetEmentasByDatas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetEmentasByDatas(ByVal dataInicio As Date, ByVal dataFim As Date) As Global.BriteRix.Sige3ws36.WSEmenta()
        
        ''' <summary>
        ''' Takes no arguments and returns a WSArmazem array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllArmazem", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllArmazem() As Global.BriteRix.Sige3ws36.WSArmazem()
        
        ''' <summary>
        ''' Has the same parameter shape as MarcarRefeicaoCustoZero, a userid plus a
        ''' WSMarcarRefeicao array, and only the Action differs. Pointing a call at the wrong one of
        ''' the two still compiles and still runs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SetRefeicaoExportada", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetRefeicaoExportada(ByVal userid As Long, ByVal refeicoes() As Global.BriteRix.Sige3ws36.WSMarcarRefeicao) As Global.BriteRix.Sige3ws36.Result()
        
        ''' <summary>
        ''' Returns WSMarcarRefeicao elements, the same element type that SetRefeicaoExportada and
        ''' MarcarRefeicaoCustoZero accept. Records read here can be passed to those calls without
        ''' conversion.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetRefeicaoNaoExportada", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetRefeicaoNaoExportada(ByVal datai As Date, ByVal dataf As Date) As Global.BriteRix.Sige3ws36.WSMarcarRefeicao()
        
        ''' <summary>
        ''' Returns a Result array rather than one Result. Callers must inspect each element,
        ''' because the call as a whole raises no exception unless the service sends a fault.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MarcarRefeicaoCustoZero", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function MarcarRefeicaoCustoZero(ByVal userid As Long, ByVal refeicoes() As Global.BriteRix.Sige3ws36.WSMarcarRefeicao) As Global.BriteRix.Sige3ws36.Result()
        
        ''' <summary>
        ''' Takes only an array of WSUtilizadorZona and no separate user argument, so any
        ''' identification must sit inside the array elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarUtilizadorZona", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarUtilizadorZona(ByVal zonas() As Global.BriteRix.Sige3ws36.WSUtilizadorZona) As Global.BriteRix.Sige3ws36.Result()
        
        ''' <summary>
        ''' Takes WSCancelarRefeicao elements, a different type from the WSMarcarRefeicao elements
        ''' that MarcarRefeicaoCustoZero takes. Records cannot be passed between the two calls
        ''' without building new objects.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/CancelarRefeicaoCustoZero", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CancelarRefeicaoCustoZero(ByVal userid As Long, ByVal refeicoes() As Global.BriteRix.Sige3ws36.WSCancelarRefeicao) As Global.BriteRix.Sige3ws36.Result()
        
        ''' <summary>
        ''' user and Pass are ordinary string elements in the SOAP body. The contract sets no
        ''' ProtectionLevel, so how they travel depends entirely on the configured binding. The
        ''' outcome arrives as a Result, not as a fault.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/CheckLogin", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CheckLogin(ByVal user As String, ByVal Pass As String, ByVal tipo As Global.BriteRix.Sige3ws36.UtilizadorTipos) As Global.BriteRix.Sige3ws36.Result
        
        ''' <summary>
        ''' Takes no arguments and returns a WSActividade array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllActividade", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllActividade() As Global.BriteRix.Sige3ws36.WSActividade()
        
        ''' <summary>
        ''' Sends one WSActividade and returns a ResultOfInt64, the wrapper that the other save
        ''' operations in this contract also return.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarActividade", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarActividade(ByVal item As Global.BriteRix.Sige3ws36.WSActividade) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Takes no arguments and returns a WSActividadeNivel array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllActividadeNivel", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllActividadeNivel() As Global.BriteRix.Sige3ws36.WSActividadeNivel()
        
        ''' <summary>
        ''' Sends one WSActividadeNivel and returns a ResultOfInt64.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarActividadeNivel", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarActividadeNivel(ByVal item As Global.BriteRix.Sige3ws36.WSActividadeNivel) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Takes no arguments and returns a WSActividadeTurma array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllActividadeTurma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllActividadeTurma() As Global.BriteRix.Sige3ws36.WSActividadeTurma()
        
        ''' <summary>
        ''' Sends one WSActividadeTurma and returns a ResultOfInt64. Unlike
        ''' SalvarActividadeTurmaHorario, it carries no novo flag.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarActividadeTurma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarActividadeTurma(ByVal item As Global.BriteRix.Sige3ws36.WSActividadeTurma) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Identifies the record only by a Long ID and returns a ResultOfBoolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ApagarActividadeTurma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ApagarActividadeTurma(ByVal ID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' The action is GetAllActividadeHorario, while the element type is
        ''' WSActividadeTurmaHorario. This is the type that SalvarActividadeTurmaHorario accepts.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllActividadeHorario", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllActividadeHorario() As Global.BriteRix.Sige3ws36.WSActividadeTurmaHorario()
        
        ''' <summary>
        ''' novo is a separate Boolean element sent beside item. Nothing in the contract checks the
        ''' flag against the item's contents, so the caller alone decides the value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarActividadeTurmaHorario", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarActividadeTurmaHorario(ByVal item As Global.BriteRix.Sige3ws36.WSActividadeTurmaHorario, ByVal novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Takes a Long ID and returns a ResultOfBoolean, with the same signature as
        ''' ApagarActividadeTurma. Only the Action URI tells the two apart.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ApagarActividadeHorario", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ApagarActividadeHorario(ByVal ID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Takes no arguments and returns a WSUtilizadorActividade array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllUtilizadorActividade", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllUtilizadorActividade() As Global.BriteRix.Sige3ws36.WSUtilizadorActividade()
        
        ''' <summary>
        ''' Sends a WSUtilizadorActividade plus a separate novo Boolean and returns a ResultOfInt64.
        ''' The pattern matches SalvarActividadeTurmaHorario.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarUtilizadorActividade", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarUtilizadorActividade(ByVal item As Global.BriteRix.Sige3ws36.WSUtilizadorActividade, ByVal novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Takes a Long ID and returns a ResultOfBoolean. The signature is identical to the other
        ''' Apagar operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ApagarUtilizadorActividade", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ApagarUtilizadorActividade(ByVal ID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' dia is sent as a full xs:dateTime, so any time-of-day part and the Kind of the value
        ''' travel with it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetUltimoAcessoByTurmaDia", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetUltimoAcessoByTurmaDia(ByVal turmaid As Long, ByVal dia As Date) As Global.BriteRix.Sige3ws36.WSUltimoAcesso()
        
        ''' <summary>
        ''' Takes a turma ID and two dates and returns a WSAcessoContagem array. The date order is
        ''' not checked on this side.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDiasByTurmaDatas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDiasByTurmaDatas(ByVal turmaid As Long, ByVal dataI As Date, ByVal dataF As Date) As Global.BriteRix.Sige3ws36.WSAcessoContagem()
        
        ''' <summary>
        ''' The arguments travel inside GetImpressaoPDFbyDocRequest and the result inside
        ''' GetImpressaoPDFbyDocResponse. Callers work with those two objects rather than with loose
        ''' parameters.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetImpressaoPDFbyDoc", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetImpressaoPDFbyDoc(ByVal request As Global.BriteRix.Sige3ws36.GetImpressaoPDFbyDocRequest) As Global.BriteRix.Sige3ws36.GetImpressaoPDFbyDocResponse
        
        ''' <summary>
        ''' Takes a single Date and returns a WSTotaisRefeicao array. As with the other Date
        ''' arguments, the Kind affects the serialized offset.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetTotaisRefeicoesByDia", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetTotaisRefeicoesByDia(ByVal Data As Date) As Global.BriteRix.Sige3ws36.WSTotaisRefeicao()
        
        ''' <summary>
        ''' idEscalao and idCiclo are Longs sent as xs:long. Zero or negative values are not
        ''' rejected here and reach the service as given.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetByDatesEscalaoCiclo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetByDatesEscalaoCiclo(ByVal Data As Date, ByVal idEscalao As Long, ByVal idCiclo As Long) As Global.BriteRix.Sige3ws36.WSRefeicao()
        
        ''' <summary>
        ''' valor is a Decimal, so amounts such as 12.35 travel without binary rounding. The call
        ''' returns a ResultOfBoolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SetSaldoSubsidio", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetSaldoSubsidio(ByVal UtilizadorID As Long, ByVal valor As Decimal) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Takes only the user ID and no amount. The signature matches RetornarSaldoManuais, and
        ''' only the Action distinguishes them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/RetornarSaldoSubsidio", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function RetornarSaldoSubsidio(ByVal UtilizadorID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Has the same signature as SetSaldoSubsidio and SetSaldoVisitasEstudo, a Long user ID and
        ''' a Decimal value. Only the Action URI routes the call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SetSaldoManuais", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetSaldoManuais(ByVal UtilizadorID As Long, ByVal valor As Decimal) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Has the same Long plus Decimal signature as the other SetSaldo operations. A call sent
        ''' to the wrong action would still compile.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SetSaldoVisitasEstudo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetSaldoVisitasEstudo(ByVal UtilizadorID As Long, ByVal valor As Decimal) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Takes no arguments and returns a WSAnoLectivo array. CriarAnoLectivo accepts this same
        ''' element type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAnosLectivos", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAnosLectivos() As Global.BriteRix.Sige3ws36.WSAnoLectivo()
        
        ''' <summary>
        ''' Takes only a Long user ID and returns a ResultOfBoolean, mirroring
        ''' RetornarSaldoSubsidio.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/RetornarSaldoManuais", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function RetornarSaldoManuais(ByVal UtilizadorID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Returns a plain Long array rather than objects, so the reply carries bare numbers and no
        ''' other fields.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/QuemEstaNaEscola", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function QuemEstaNaEscola(ByVal TurmaID As Long) As Long()
        
        ''' <summary>
        ''' Returns a bare Decimal, so there is no error slot. Any failure must arrive as a fault
        ''' exception.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetVendasNormaisByPostoData", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetVendasNormaisByPostoData(ByVal PostoID As Long, ByVal data As Date) As Decimal
        
        ''' <summary>
        ''' Has the same Long plus Date signature and Decimal return as GetVendasNormaisByPostoData.
        ''' Only the Action differs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetVendasSubsidiadasByPostoData", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetVendasSubsidiadasByPostoData(ByVal PostoID As Long, ByVal data As Date) As Decimal
        
        ''' <summary>
        ''' Has the same signature and return type as the other ByPostoData totals.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetVendasRefeicoesByPostoData", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetVendasRefeicoesByPostoData(ByVal PostoID As Long, ByVal data As Date) As Decimal
        
        ''' <summary>
        ''' Has the same signature as the three ByPostoData queries above and returns a Decimal.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetMultasRefeicoesByPostoData", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetMultasRefeicoesByPostoData(ByVal PostoID As Long, ByVal data As Date) As Decimal
        
        ''' <summary>
        ''' Takes a Long user ID, a Decimal amount and a description string. It returns a
        ''' ResultOfBoolean, so the outcome must be read from that wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Multa", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Multa(ByVal UtilizadorID As Long, ByVal Valor As Decimal, ByVal descricao As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Processo is an Integer. Under Option Strict Off a Long argument converts implicitly, and
        ''' a value such as 3000000000 throws OverflowException at the call site before any message
        ''' is built.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/Venda", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Venda(ByVal Processo As Integer, ByVal Valor As Decimal, ByVal descricao As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Adds a UtilizadorTipos enum to the Venda arguments. An undefined enum value makes
        ''' XmlSerializer throw while the request is being written.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/VendaTipo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function VendaTipo(ByVal Processo As Integer, ByVal Valor As Decimal, ByVal descricao As String, ByVal utipo As Global.BriteRix.Sige3ws36.UtilizadorTipos) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Takes two Long IDs and returns a ResultOfBoolean. The signature is identical to
        ''' RemoveGroupFromUser.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AddGroupToUser", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AddGroupToUser(ByVal UtilizadorID As Long, ByVal GrupoID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Takes the same two Long IDs as AddGroupToUser. Only the Action URI decides which
        ''' operation runs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/RemoveGroupFromUser", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function RemoveGroupFromUser(ByVal UtilizadorID As Long, ByVal GrupoID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Shares its WSAno array return with GetAllAnoWithoutExternalID and GetAllAno. The three
        ''' are told apart only by their Action strings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllAnoWithExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllAnoWithExternalID() As Global.BriteRix.Sige3ws36.WSAno()
        
        ''' <summary>
        ''' Returns the same WSAno array type as the WithExternalID variant. Swapping the two calls
        ''' compiles and runs without complaint.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllAnoWithoutExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllAnoWithoutExternalID() As Global.BriteRix.Sige3ws36.WSAno()
        
        ''' <summary>
        ''' Takes no arguments and returns a WSEstablecimento array. The spelling Establecimento is
        ''' part of both the Action and the type name and must stay as written.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllEstablecimento", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllEstablecimento() As Global.BriteRix.Sige3ws36.WSEstablecimento()
        
        ''' <summary>
        ''' Shares the WSCiclo array return type with GetAllCicloWithoutExternalID and GetAllCiclo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllCicloWithExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllCicloWithExternalID() As Global.BriteRix.Sige3ws36.WSCiclo()
        
        ''' <summary>
        ''' Returns WSCiclo elements, the same type as its WithExternalID counterpart.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllCicloWithoutExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllCicloWithoutExternalID() As Global.BriteRix.Sige3ws36.WSCiclo()
        
        ''' <summary>
        ''' Sends eighteen positional arguments as separate XML elements named after the parameters.
        ''' Reordering them in a call is caught only where types differ, and several neighbours
        ''' share String or Integer. CodigoPostal and CodigoPostalExtensao are Integers, so leading
        ''' zeros are not transmitted: 0123 goes out as 123.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarAluno", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarAluno(ByVal ExternalID As String, ByVal Nome As String, ByVal Processo As Integer, ByVal dataNascimento As Date, ByVal NIF As String, ByVal Sexo As String, ByVal Morada As String, ByVal CodigoPostal As Integer, ByVal CodigoPostalExtensao As Integer, ByVal localidade As String, ByVal SaidaLivre As Boolean, ByVal SaidaUltimoTempo As Boolean, ByVal SaidaAlmoco As Boolean, ByVal IDEscalao As Long, ByVal Ano As Integer, ByVal TipoEnsino As Integer, ByVal NomeTurma As String, ByVal IDMISIEscola As Integer) As Global.BriteRix.Sige3ws36.Result
        
        ''' <summary>
        ''' Shares the WSDisciplina array return with GetAllDisciplinaWithoutExternalID and
        ''' GetAllDisciplina.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllDisciplinaWithExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllDisciplinaWithExternalID() As Global.BriteRix.Sige3ws36.WSDisciplina()
        
        ''' <summary>
        ''' Has the same return type as the WithExternalID variant, and only the Action differs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllDisciplinaWithoutExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllDisciplinaWithoutExternalID() As Global.BriteRix.Sige3ws36.WSDisciplina()
        
        ''' <summary>
        ''' Takes no arguments and returns a bare Boolean, so a False reply carries no further
        ''' detail.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/PassarTodasParaSemTurma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function PassarTodasParaSemTurma() As Boolean
        
        ''' <summary>
        ''' The spelling Utilzador appears in both the method name and the Action URI. The Action
        ''' string has to keep that exact spelling to reach the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarUtilzador2", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarUtilzador2(ByVal utilizador As Global.BriteRix.Sige3ws36.WSUtilizador) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Sends one WSUtilizador together with a WSProcessoEstablecimento array and returns a
        ''' ResultOfInt64 like the single-user saves.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarUtilizadorMulti", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarUtilizadorMulti(ByVal utilizador As Global.BriteRix.Sige3ws36.WSUtilizador, ByVal processos() As Global.BriteRix.Sige3ws36.WSProcessoEstablecimento) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Sends a WSUtilizador with no novo flag and returns a ResultOfInt64. The Action uses the
        ''' spelling SalvarUtilzadorByExternID, which must be kept as written.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarUtilzadorByExternID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarUtilzadorByExternID(ByVal utilizador As Global.BriteRix.Sige3ws36.WSUtilizador) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Shares its WSEscalao array return with GetAllEscalaoWithoutExternalID, GetAllEscalao and
        ''' GetListaEscaloes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllEscalaoWithExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllEscalaoWithExternalID() As Global.BriteRix.Sige3ws36.WSEscalao()
        
        ''' <summary>
        ''' Returns the same WSEscalao array type as the other escalao list operations, and only the
        ''' Action distinguishes it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllEscalaoWithoutExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllEscalaoWithoutExternalID() As Global.BriteRix.Sige3ws36.WSEscalao()
        
        ''' <summary>
        ''' Shares its WSTurma array return with GetAllTurmaWithoutExternalID and GetAllTurma.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllTurmaWithExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllTurmaWithExternalID() As Global.BriteRix.Sige3ws36.WSTurma()
        
        ''' <summary>
        ''' Returns WSTurma elements, the same type as its WithExternalID counterpart.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllTurmaWithoutExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllTurmaWithoutExternalID() As Global.BriteRix.Sige3ws36.WSTurma()
        
        ''' <summary>
        ''' Shares its WSUtilizador array return with GetAllUtilizadorWithoutExternalID,
        ''' GetAllUtilizador and GetAllUtilizadorByTipo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllUtilizadorWithExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllUtilizadorWithExternalID() As Global.BriteRix.Sige3ws36.WSUtilizador()
        
        ''' <summary>
        ''' Returns the same WSUtilizador array type as the WithExternalID variant.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllUtilizadorWithoutExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllUtilizadorWithoutExternalID() As Global.BriteRix.Sige3ws36.WSUtilizador()
        
        ''' <summary>
        ''' Shares its WSUtilizadorGrupo array return with the WithoutExternalID variant,
        ''' GetAllGrupo and GetAllUtilizadorGrupo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllUtilizadorGrupoWithExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllUtilizadorGrupoWithExternalID() As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo()
        
        ''' <summary>
        ''' Returns the WSUtilizadorGrupo array type, and only the Action separates it from the
        ''' other group list operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllUtilizadorGrupoWithoutExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllUtilizadorGrupoWithoutExternalID() As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo()
        
        ''' <summary>
        ''' Shares its WSHorario array return with GetAllHorarioWithoutExternalID and GetAllHorario.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllHorarioWithExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllHorarioWithExternalID() As Global.BriteRix.Sige3ws36.WSHorario()
        
        ''' <summary>
        ''' Returns the same WSHorario array type as the WithExternalID variant.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllHorarioWithoutExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllHorarioWithoutExternalID() As Global.BriteRix.Sige3ws36.WSHorario()
        
        ''' <summary>
        ''' Looks up by a Long user ID, whereas GetHorarioByExternalID takes a string. Both return
        ''' WSHorario arrays.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetHorarioByUtilizadorID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetHorarioByUtilizadorID(ByVal utilizadorID As Long) As Global.BriteRix.Sige3ws36.WSHorario()
        
        ''' <summary>
        ''' Takes the external identifier as a string and returns the same WSHorario array type as
        ''' GetHorarioByUtilizadorID.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetHorarioByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetHorarioByExternalID(ByVal externalID As String) As Global.BriteRix.Sige3ws36.WSHorario()
        
        ''' <summary>
        ''' Takes no arguments and returns a plain string. Its content is whatever the service
        ''' sends, with no structure imposed by the contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDatabaseVersion", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDatabaseVersion() As String
        
        ''' <summary>
        ''' Has the same shape as GetDatabaseVersion, a string with no arguments, and only the
        ''' Action differs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetCodeVersion", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetCodeVersion() As String
        
        ''' <summary>
        ''' UtilizadorID and TerceiroID are both Longs next to each other. Swapping them in a call
        ''' compiles silently and changes the query the service runs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllDocumentosNotExported", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllDocumentosNotExported(ByVal dataInicio As Date, ByVal dataFim As Date, ByVal UtilizadorID As Long, ByVal TerceiroID As Long) As Global.BriteRix.Sige3ws36.WSDocumento()
        
        ''' <summary>
        ''' Declared as a Sub, but the contract does not set IsOneWay, so the call is still
        ''' request-reply. The caller waits for the service's answer, and a fault raises an
        ''' exception.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/MarkDocumentosAsExported", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Sub MarkDocumentosAsExported(ByVal ExportedIDs() As Long)
        
        ''' <summary>
        ''' The arguments travel inside GetImagemProdutoRequest and the result inside
        ''' GetImagemProdutoResponse, so callers fill and read those objects.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetImagemProduto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetImagemProduto(ByVal request As Global.BriteRix.Sige3ws36.GetImagemProdutoRequest) As Global.BriteRix.Sige3ws36.GetImagemProdutoResponse
        
        ''' <summary>
        ''' Sends a whole WSProdutoGrupo object rather than an ID, so every serializable member of
        ''' grupo goes into the request body. The call returns WSProdutoIO elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetProdutoIOByGrupoDatas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetProdutoIOByGrupoDatas(ByVal grupo As Global.BriteRix.Sige3ws36.WSProdutoGrupo, ByVal dataInicio As Date, ByVal dataFim As Date) As Global.BriteRix.Sige3ws36.WSProdutoIO()
        
        ''' <summary>
        ''' Sends a whole WSProduto object together with two dates and returns the same WSProdutoIO
        ''' array type as the other GetProdutoIOBy queries.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetProdutoIOByProdutoDatas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetProdutoIOByProdutoDatas(ByVal produto As Global.BriteRix.Sige3ws36.WSProduto, ByVal dataInicio As Date, ByVal dataFim As Date) As Global.BriteRix.Sige3ws36.WSProdutoIO()
        
        ''' <summary>
        ''' Sends a WSSectorIRS object and a date range, and only the first argument's type differs
        ''' from its sibling queries.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetProdutoIOBySectorDatas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetProdutoIOBySectorDatas(ByVal sector As Global.BriteRix.Sige3ws36.WSSectorIRS, ByVal dataInicio As Date, ByVal dataFim As Date) As Global.BriteRix.Sige3ws36.WSProdutoIO()
        
        ''' <summary>
        ''' Sends a WSFamilia object and a date range and returns WSProdutoIO elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetProdutoIOByFamiliaDatas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetProdutoIOByFamiliaDatas(ByVal familia As Global.BriteRix.Sige3ws36.WSFamilia, ByVal dataInicio As Date, ByVal dataFim As Date) As Global.BriteRix.Sige3ws36.WSProdutoIO()
        
        ''' <summary>
        ''' Returns a Double, unlike MovimentarStock's Single quant. The full WSProduto object is
        ''' serialized as the first argument.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetStockAData", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetStockAData(ByVal produto As Global.BriteRix.Sige3ws36.WSProduto, ByVal data As Date) As Double
        
        ''' <summary>
        ''' Adds a Long armazemID to the GetStockAData arguments. The return is still a bare Double,
        ''' so errors can only arrive as faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetStockADataByArmazem", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetStockADataByArmazem(ByVal produto As Global.BriteRix.Sige3ws36.WSProduto, ByVal data As Date, ByVal armazemID As Long) As Double
        
        ''' <summary>
        ''' valor is a Double, so a value such as 0.1 is sent as the nearest binary value, not as an
        ''' exact decimal. The call returns a ResultOfBoolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SetStockProduto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetStockProduto(ByVal produtoID As Long, ByVal armazemID As Long, ByVal descricao As String, ByVal valor As Double) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Adds a Date to the SetStockProduto arguments. The Kind of data sets the serialized
        ''' offset in the same way as for the other Date arguments.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SetStockProdutoByData", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetStockProdutoByData(ByVal produtoID As Long, ByVal armazemID As Long, ByVal descricao As String, ByVal valor As Double, ByVal data As Date) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Takes no arguments and returns WSTotaisExternalID elements, the type that all six
        ''' GetTotais operations share.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetTotaisAno", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetTotaisAno() As Global.BriteRix.Sige3ws36.WSTotaisExternalID()
        
        ''' <summary>
        ''' Has the same signature and return type as GetTotaisAno, with only the Action changed.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetTotaisCiclo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetTotaisCiclo() As Global.BriteRix.Sige3ws36.WSTotaisExternalID()
        
        ''' <summary>
        ''' Is identical in shape to the other GetTotais operations, so the Action alone selects
        ''' what the service totals.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetTotaisGrupo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetTotaisGrupo() As Global.BriteRix.Sige3ws36.WSTotaisExternalID()
        
        ''' <summary>
        ''' Returns WSTotaisExternalID elements like its GetTotais siblings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetTotaisHorario", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetTotaisHorario() As Global.BriteRix.Sige3ws36.WSTotaisExternalID()
        
        ''' <summary>
        ''' Returns WSTotaisExternalID elements and takes no arguments.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetTotaisTurma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetTotaisTurma() As Global.BriteRix.Sige3ws36.WSTotaisExternalID()
        
        ''' <summary>
        ''' Is the last of the six GetTotais operations, with the same return type as the others.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetTotaisUtilizador", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetTotaisUtilizador() As Global.BriteRix.Sige3ws36.WSTotaisExternalID()
        
        ''' <summary>
        ''' Processo is an Integer here. Under Option Strict Off, a Long above 2147483647 passed by
        ''' the caller throws OverflowException during conversion, before the call is made.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetUtilizadorByProcesso", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetUtilizadorByProcesso(ByVal Processo As Integer) As Global.BriteRix.Sige3ws36.WSUtilizador
        
        ''' <summary>
        ''' utipo is a plain Integer, unlike the UtilizadorTipos enum taken by
        ''' ActualizarChaveUtilizadorTipo and VendaTipo. Any Int32 is sent without the enum check
        ''' that XmlSerializer would apply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetUtilizadorByProcessoTipo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetUtilizadorByProcessoTipo(ByVal Processo As Integer, ByVal utipo As Integer) As Global.BriteRix.Sige3ws36.WSUtilizador
        
        ''' <summary>
        ''' tipo is an Integer rather than an enum, so out-of-range numbers reach the service
        ''' unchecked. The call returns a WSUtilizador array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllUtilizadorByTipo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllUtilizadorByTipo(ByVal tipo As Integer) As Global.BriteRix.Sige3ws36.WSUtilizador()
        
        ''' <summary>
        ''' Returns a single WSUtilizador, not an array, so the reply holds at most one user.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetUtilizadorByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetUtilizadorByExternalID(ByVal ExternalID As String) As Global.BriteRix.Sige3ws36.WSUtilizador
        
        ''' <summary>
        ''' Sends five separate criteria. tipo is an Integer and processo a Long, while the other
        ''' three are strings. All five are always sent, so the service receives every element on
        ''' each call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetUtilizadorParaGalmelioASE", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetUtilizadorParaGalmelioASE(ByVal tipo As Integer, ByVal processo As Long, ByVal nif As String, ByVal externalID As String, ByVal nome As String) As Global.BriteRix.Sige3ws36.WSUtilizador
        
        ''' <summary>
        ''' Takes a string identifier and returns a single WSTurma.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetTurmaByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetTurmaByExternalID(ByVal ExternalID As String) As Global.BriteRix.Sige3ws36.WSTurma
        
        ''' <summary>
        ''' Takes a string identifier and returns a single WSCiclo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetCicloByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetCicloByExternalID(ByVal ExternalID As String) As Global.BriteRix.Sige3ws36.WSCiclo
        
        ''' <summary>
        ''' Takes a string identifier and returns a single WSDisciplina.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDisciplinaByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDisciplinaByExternalID(ByVal ExternalID As String) As Global.BriteRix.Sige3ws36.WSDisciplina
        
        ''' <summary>
        ''' Takes a string identifier and returns a single WSEscalao.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetEscalaoByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetEscalaoByExternalID(ByVal ExternalID As String) As Global.BriteRix.Sige3ws36.WSEscalao
        
        ''' <summary>
        ''' Takes a string identifier and returns a single WSAno.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAnoByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAnoByExternalID(ByVal ExternalID As String) As Global.BriteRix.Sige3ws36.WSAno
        
        ''' <summary>
        ''' Takes two identifier strings and returns a ResultOfBoolean. The signature is identical
        ''' to UtilizadorRemoverTurmaByExternalID, so swapped Actions would go unnoticed by the
        ''' compiler.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UtilizadorAdicionarTurmaByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UtilizadorAdicionarTurmaByExternalID(ByVal UtilizadorExternalID As String, ByVal TurmaExternalID As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Has the same two-string signature as UtilizadorAdicionarTurmaByExternalID, and only the
        ''' Action decides the effect.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UtilizadorRemoverTurmaByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UtilizadorRemoverTurmaByExternalID(ByVal UtilizadorExternalID As String, ByVal TurmaExternalID As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Takes one user identifier and a WSNotasDisciplinas array, all sent in a single request,
        ''' and returns one ResultOfBoolean for the whole batch.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarNotasFaltas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarNotasFaltas(ByVal UtilizadorExternalID As String, ByVal notas() As Global.BriteRix.Sige3ws36.WSNotasDisciplinas) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Sends a WSEscalao without a novo flag, unlike SalvarEscalao, and returns a
        ''' ResultOfInt64.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarEscalaoExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarEscalaoExternalID(ByVal escalao As Global.BriteRix.Sige3ws36.WSEscalao) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Sends a WSTurma without a novo flag, in contrast to SalvarTurma.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarTurmaExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarTurmaExternalID(ByVal turma As Global.BriteRix.Sige3ws36.WSTurma) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Sends a WSAno without a novo flag, in contrast to SalvarAno.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarAnoExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarAnoExternalID(ByVal ano As Global.BriteRix.Sige3ws36.WSAno) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Sends a WSDisciplina without a novo flag, in contrast to SalvarDisciplina.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarDisciplinaExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarDisciplinaExternalID(ByVal disciplina As Global.BriteRix.Sige3ws36.WSDisciplina) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Sends a WSHorario without a novo flag, in contrast to SalvarHorario.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarHorarioExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarHorarioExternalID(ByVal horario As Global.BriteRix.Sige3ws36.WSHorario) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Shares its WSProduto array return with GetAllProdutoWithoutExternalID and GetAllProduto.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllProdutoWithExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllProdutoWithExternalID() As Global.BriteRix.Sige3ws36.WSProduto()
        
        ''' <summary>
        ''' Returns the same WSProduto array type as the WithExternalID variant.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllProdutoWithoutExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllProdutoWithoutExternalID() As Global.BriteRix.Sige3ws36.WSProduto()
        
        ''' <summary>
        ''' Takes a string identifier and returns one WSUtilizadorGrupo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetUtilizadorGrupoByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetUtilizadorGrupoByExternalID(ByVal externalID As String) As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo
        
        ''' <summary>
        ''' Sends a WSUtilizadorGrupo with no novo flag and returns a ResultOfInt64. SalvarGrupo and
        ''' SalvarUtilizadorGrupo take the same type plus a flag.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarUtilizadorGrupoByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarUtilizadorGrupoByExternalID(ByVal grupo As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Novo is a separate Boolean element beside ano. The contract does not relate the flag to
        ''' the object's contents.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarAno", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarAno(ByVal ano As Global.BriteRix.Sige3ws36.WSAno, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Follows the same object-plus-Novo pattern as SalvarAno and returns a ResultOfInt64.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarDisciplina", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarDisciplina(ByVal disciplina As Global.BriteRix.Sige3ws36.WSDisciplina, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' The arguments and results travel inside the RelatorioMovimentosPorFamiliaResumo request
        ''' and response types, so callers work with those objects rather than with plain
        ''' parameters.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/RelatorioMovimentosPorFamiliaResumo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function RelatorioMovimentosPorFamiliaResumo(ByVal request As Global.BriteRix.Sige3ws36.RelatorioMovimentosPorFamiliaResumoRequest) As Global.BriteRix.Sige3ws36.RelatorioMovimentosPorFamiliaResumoResponse
        
        ''' <summary>
        ''' Uses a dedicated request and response pair, like the other Relatorio operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/RelatorioCarregamentosPorFuncionarioResumo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function RelatorioCarregamentosPorFuncionarioResumo(ByVal request As Global.BriteRix.Sige3ws36.RelatorioCarregamentosPorFuncionarioResumoRequest) As Global.BriteRix.Sige3ws36.RelatorioCarregamentosPorFuncionarioResumoResponse
        
        ''' <summary>
        ''' Uses a dedicated request and response pair, and the result is read from the response
        ''' object's members.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/RelatorioReceitasRefeitorioPorSubsidio", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function RelatorioReceitasRefeitorioPorSubsidio(ByVal request As Global.BriteRix.Sige3ws36.RelatorioReceitasRefeitorioPorSubsidioRequest) As Global.BriteRix.Sige3ws36.RelatorioReceitasRefeitorioPorSubsidioResponse
        
        ''' <summary>
        ''' Uses a dedicated request and response pair, like the three Relatorio operations above.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/RelatorioResumoPorDia", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function RelatorioResumoPorDia(ByVal request As Global.BriteRix.Sige3ws36.RelatorioResumoPorDiaRequest) As Global.BriteRix.Sige3ws36.RelatorioResumoPorDiaResponse
        
        ''' <summary>
        ''' The return element type shares the method's name, GalmelioMovimentosPorFamilia, so
        ''' inside this namespace the bare name refers to the type, not the operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GalmelioMovimentosPorFamilia", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GalmelioMovimentosPorFamilia(ByVal inicio As Date, ByVal fim As Date) As Global.BriteRix.Sige3ws36.GalmelioMovimentosPorFamilia()
        
        ''' <summary>
        ''' Takes a date range and returns a bare Decimal, so failures can arrive only as faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GalmelioCarregamentosTotal", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GalmelioCarregamentosTotal(ByVal inicio As Date, ByVal fim As Date) As Decimal
        
        ''' <summary>
        ''' Returns a single GalmelioReceitasRefeitorioPorSubsidio object rather than an array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GalmelioReceitasRefeitorioTotal", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GalmelioReceitasRefeitorioTotal(ByVal inicio As Date, ByVal fim As Date) As Global.BriteRix.Sige3ws36.GalmelioReceitasRefeitorioPorSubsidio
        
        ''' <summary>
        ''' The arguments travel inside AlterarFotoRequest. The counterpart
        ''' AlterarFotoUtilizadorByExternalID uses its own request type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AlterarFoto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AlterarFoto(ByVal request As Global.BriteRix.Sige3ws36.AlterarFotoRequest) As Global.BriteRix.Sige3ws36.AlterarFotoResponse
        
        ''' <summary>
        ''' Sends a WSEscalao plus a Novo flag and returns a ResultOfInt64. SalvarEscalaoExternalID
        ''' takes the object alone.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarEscalao", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarEscalao(ByVal escalao As Global.BriteRix.Sige3ws36.WSEscalao, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Sends a WSHorario plus a Novo flag. SalvarHorarioMultiUtilizador takes the same two
        ''' arguments and adds a list of user IDs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarHorario", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarHorario(ByVal horario As Global.BriteRix.Sige3ws36.WSHorario, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Sends a whole WSSala object and a string next to the WSHorario, and carries no Novo
        ''' flag.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarHorarioSalaProfessor", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarHorarioSalaProfessor(ByVal horario As Global.BriteRix.Sige3ws36.WSHorario, ByVal sala As Global.BriteRix.Sige3ws36.WSSala, ByVal ProfessorExternalID As String) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Seven arguments go in one request, including a DiasSemana enum and a String array. An
        ''' undefined DiasSemana value makes XmlSerializer throw while the request is being written.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarListaHorarioSalaProfessor", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarListaHorarioSalaProfessor(ByVal disciplina As Global.BriteRix.Sige3ws36.WSDisciplina, ByVal datai As Date, ByVal dataf As Date, ByVal dia As Global.BriteRix.Sige3ws36.DiasSemana, ByVal sala As Global.BriteRix.Sige3ws36.WSSala, ByVal ProfessorExternalID As String, ByVal externalids() As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' utilizadores is a Long array sent alongside the horario and the Novo flag. Unlike
        ''' SalvarHorario, the call returns a ResultOfBoolean rather than a ResultOfInt64.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarHorarioMultiUtilizador", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarHorarioMultiUtilizador(ByVal horario As Global.BriteRix.Sige3ws36.WSHorario, ByVal utilizadores() As Long, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Sends a WSTurma plus a Novo flag and returns a ResultOfInt64.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarTurma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarTurma(ByVal turma As Global.BriteRix.Sige3ws36.WSTurma, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Sends a WSProduto plus a Novo flag and returns a ResultOfInt64.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarProduto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarProduto(ByVal produto As Global.BriteRix.Sige3ws36.WSProduto, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' The Utilzador spelling is part of the Action and must be preserved. The call sends a
        ''' WSUtilizador plus Novo and returns a ResultOfInt64.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarUtilzador", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarUtilzador(ByVal utilizador As Global.BriteRix.Sige3ws36.WSUtilizador, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Takes a WSUtilizadorFiliacao under the short parameter name ut, which also becomes the
        ''' XML element name in the request.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarUtilzadorFiliacao", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarUtilzadorFiliacao(ByVal ut As Global.BriteRix.Sige3ws36.WSUtilizadorFiliacao) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Has the same signature as SalvarUtilizadorGrupo, a WSUtilizadorGrupo plus Novo, and only
        ''' the Action differs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarGrupo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarGrupo(ByVal grupo As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Has the same signature as SalvarGrupo, so picking the wrong one of the pair compiles and
        ''' runs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SalvarUtilizadorGrupo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SalvarUtilizadorGrupo(ByVal grupo As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo, ByVal Novo As Boolean) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' The Actibuidos spelling is part of the Action string and has to match the service
        ''' exactly. The call returns a WSCartao array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SelectCartoesActibuidosAfterDate", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SelectCartoesActibuidosAfterDate(ByVal data As Date) As Global.BriteRix.Sige3ws36.WSCartao()
        
        ''' <summary>
        ''' Takes no arguments and returns the same WSAno array type as the WithExternalID and
        ''' WithoutExternalID variants.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllAno", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllAno() As Global.BriteRix.Sige3ws36.WSAno()
        
        ''' <summary>
        ''' Takes no arguments and returns the same WSProduto array type as the other produto list
        ''' operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllProduto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllProduto() As Global.BriteRix.Sige3ws36.WSProduto()
        
        ''' <summary>
        ''' Takes the serial as a string and returns a single WSUtilizador.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetUtilizadorBySerial", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetUtilizadorBySerial(ByVal serial As String) As Global.BriteRix.Sige3ws36.WSUtilizador
        
        ''' <summary>
        ''' The arguments travel inside GetImagemUtilizadorRequest and the result inside
        ''' GetImagemUtilizadorResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetImagemUtilizador", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetImagemUtilizador(ByVal request As Global.BriteRix.Sige3ws36.GetImagemUtilizadorRequest) As Global.BriteRix.Sige3ws36.GetImagemUtilizadorResponse
        
        ''' <summary>
        ''' Takes no arguments and returns the WSCiclo array type shared with the two ExternalID
        ''' variants.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllCiclo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllCiclo() As Global.BriteRix.Sige3ws36.WSCiclo()
        
        ''' <summary>
        ''' Takes no arguments and returns a WSZona array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllZonas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllZonas() As Global.BriteRix.Sige3ws36.WSZona()
        
        ''' <summary>
        ''' Takes no arguments and returns a WSRegimeEnsino array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllRegimeEnsino", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllRegimeEnsino() As Global.BriteRix.Sige3ws36.WSRegimeEnsino()
        
        ''' <summary>
        ''' Takes no arguments and returns the WSDisciplina array type shared with its ExternalID
        ''' variants.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllDisciplina", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllDisciplina() As Global.BriteRix.Sige3ws36.WSDisciplina()
        
        ''' <summary>
        ''' Has the same signature and return type as GetListaEscaloes, and only the Action differs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllEscalao", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllEscalao() As Global.BriteRix.Sige3ws36.WSEscalao()
        
        ''' <summary>
        ''' Returns WSFamilia elements, the type that GetProdutoIOByFamiliaDatas accepts as its
        ''' first argument.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllFamilia", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllFamilia() As Global.BriteRix.Sige3ws36.WSFamilia()
        
        ''' <summary>
        ''' Takes no arguments and returns a WSPosto array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllPosto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllPosto() As Global.BriteRix.Sige3ws36.WSPosto()
        
        ''' <summary>
        ''' Takes no arguments and returns the WSHorario array type shared with several other
        ''' operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllHorario", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllHorario() As Global.BriteRix.Sige3ws36.WSHorario()
        
        ''' <summary>
        ''' Returns WSSala elements, the type that SalvarHorarioSalaProfessor and
        ''' SalvarListaHorarioSalaProfessor accept.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllSala", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllSala() As Global.BriteRix.Sige3ws36.WSSala()
        
        ''' <summary>
        ''' Takes no arguments and returns the WSTurma array type shared with the ExternalID
        ''' variants.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllTurma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllTurma() As Global.BriteRix.Sige3ws36.WSTurma()
        
        ''' <summary>
        ''' Takes a string identifier and a date range and returns a WSUtilizadorAcesso array. The
        ''' date order is not checked on the client side.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAcessosByExternalIDEntreDatas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAcessosByExternalIDEntreDatas(ByVal externalID As String, ByVal inicio As Date, ByVal fim As Date) As Global.BriteRix.Sige3ws36.WSUtilizadorAcesso()
        
        ''' <summary>
        ''' Takes no arguments and returns full WSUtilizador elements. GetAllUtilizadorInfo returns
        ''' WSSimpleUser instead.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllUtilizador", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllUtilizador() As Global.BriteRix.Sige3ws36.WSUtilizador()
        
        ''' <summary>
        ''' Returns WSSimpleUser elements rather than WSUtilizador, so the two user lists are not
        ''' interchangeable types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllUtilizadorInfo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllUtilizadorInfo() As Global.BriteRix.Sige3ws36.WSSimpleUser()
        
        ''' <summary>
        ''' Has the same signature and return type as GetAllUtilizadorGrupo, and only the Action
        ''' differs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllGrupo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllGrupo() As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo()
        
        ''' <summary>
        ''' Has the same shape as GetAllGrupo, so a call pointed at the wrong Action still compiles.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllUtilizadorGrupo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllUtilizadorGrupo() As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo()
        
        ''' <summary>
        ''' Takes no arguments and returns a WSRefeitorio array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAllRefeitorio", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAllRefeitorio() As Global.BriteRix.Sige3ws36.WSRefeitorio()
        
        ''' <summary>
        ''' Looks up by a Long id and returns a single WSAno. GetAnoByExternalID does the same by
        ''' string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAno", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAno(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSAno
        
        ''' <summary>
        ''' Takes a Long id and returns a single WSCiclo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetCiclo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetCiclo(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSCiclo
        
        ''' <summary>
        ''' Takes a Long id and returns a single WSDisciplina.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDisciplina", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDisciplina(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSDisciplina
        
        ''' <summary>
        ''' Takes a Long id and returns a single WSEscalao.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetEscalao", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetEscalao(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSEscalao
        
        ''' <summary>
        ''' Takes a Long id and returns a single WSHorario.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetHorario", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetHorario(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSHorario
        
        ''' <summary>
        ''' Takes a Long id and returns a single WSSala. GetSalaByExternalID takes a string instead.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetSala", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetSala(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSSala
        
        ''' <summary>
        ''' Here the parameter is spelled externalid in lower case. Because parameter names become
        ''' element names, this casing is what goes on the wire.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetSalaByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetSalaByExternalID(ByVal externalid As String) As Global.BriteRix.Sige3ws36.WSSala
        
        ''' <summary>
        ''' Takes a Long id and returns a single WSUtilizadorGrupo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetUtilizadorGrupo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetUtilizadorGrupo(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSUtilizadorGrupo
        
        ''' <summary>
        ''' Takes a Long id and returns a single WSTurma.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetTurma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetTurma(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSTurma
        
        ''' <summary>
        ''' Takes a Long id and returns a single WSProduto.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetProduto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetProduto(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSProduto
        
        ''' <summary>
        ''' Has the same string-in, WSProduto-out signature as GetProdutoByCodigo, so the two differ
        ''' only by Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetByCodigo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetByCodigo(ByVal codigo As String) As Global.BriteRix.Sige3ws36.WSProduto
        
        ''' <summary>
        ''' Is identical in shape to GetByCodigo. The parameter name codigo is sent as the element
        ''' name for both.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetProdutoByCodigo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetProdutoByCodigo(ByVal codigo As String) As Global.BriteRix.Sige3ws36.WSProduto
        
        ''' <summary>
        ''' The parameter is named codigo even though the Action is GetByExternalID. That name is
        ''' what the request element carries, so it must not be renamed.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetByExternalID(ByVal codigo As String) As Global.BriteRix.Sige3ws36.WSProduto
        
        ''' <summary>
        ''' Mirrors GetByExternalID, with a codigo parameter and a WSProduto result, and only the
        ''' Action differs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetProdutoByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetProdutoByExternalID(ByVal codigo As String) As Global.BriteRix.Sige3ws36.WSProduto
        
        ''' <summary>
        ''' Takes a Long id and returns a single WSUtilizador.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetUtilizador", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetUtilizador(ByVal id As Long) As Global.BriteRix.Sige3ws36.WSUtilizador
        
        ''' <summary>
        ''' Pairs a string identifier with a Long estabelecimentoID and returns one WSUtilizador.
        ''' Here Estabelecimento is spelled differently from GetAllEstablecimento.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetUtilizadorEstabelecimentoByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetUtilizadorEstabelecimentoByExternalID(ByVal ExternalID As String, ByVal estabelecimentoID As Long) As Global.BriteRix.Sige3ws36.WSUtilizador
        
        ''' <summary>
        ''' Uses Long IDs for both arguments, whereas SetEscalaoByExternalID names the same pair by
        ''' strings. Both return a ResultOfBoolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/SetEscalao", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SetEscalao(ByVal UtilizadorID As Long, ByVal EscalaoID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Mixes a Long user ID with a String array of identifiers, all sent in one request with
        ''' one ResultOfBoolean for the whole list.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UtilizadorDefenirTurmas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UtilizadorDefenirTurmas(ByVal UtilizadorID As Long, ByVal TurmaExternalids() As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Takes two Long IDs and returns a ResultOfBoolean. The signature is identical to
        ''' UtilizadorRemoverTurma.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UtilizadorAdicionarTurma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UtilizadorAdicionarTurma(ByVal UtilizadorID As Long, ByVal TurmaID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Has the same two-Long signature as UtilizadorAdicionarTurma, so only the Action decides
        ''' the effect.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/UtilizadorRemoverTurma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function UtilizadorRemoverTurma(ByVal UtilizadorID As Long, ByVal TurmaID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Has the same signature and return type as GetAllEscalao, with only the Action changed.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetListaEscaloes", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetListaEscaloes() As Global.BriteRix.Sige3ws36.WSEscalao()
        
        ''' <summary>
        ''' Takes no arguments and is declared as a Sub without IsOneWay. The caller still waits for
        ''' the reply, and a fault raises an exception.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ApagarHorarios", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Sub ApagarHorarios()
        
        ''' <summary>
        ''' Adds a fourth string argument to the GetAssiduidadeSalas arguments. Both operations
        ''' return WSAcessoSala arrays.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAssiduidadeSalasFiltroTurma", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAssiduidadeSalasFiltroTurma(ByVal externalprofessor As String, ByVal datahorai As Date, ByVal datahoraf As Date, ByVal externalturma As String) As Global.BriteRix.Sige3ws36.WSAcessoSala()
        
        ''' <summary>
        ''' The two Date arguments are sent as full xs:dateTime values, so their time-of-day parts
        ''' travel as well as the dates.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetAssiduidadeSalas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetAssiduidadeSalas(ByVal externalprofessor As String, ByVal datahorai As Date, ByVal datahoraf As Date) As Global.BriteRix.Sige3ws36.WSAcessoSala()
        
        ''' <summary>
        ''' Takes a Long ID and returns a ResultOfBoolean, with the same signature as
        ''' DesapagarHorario.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ApagarHorario", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ApagarHorario(ByVal ID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Sends a String array of identifiers in one request and returns a single ResultOfBoolean
        ''' for the whole batch.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ApagarHorarioByListaUtilizador", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ApagarHorarioByListaUtilizador(ByVal externalid() As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Is the single-string form of ApagarHorarioByListaUtilizador, returning the same
        ''' ResultOfBoolean type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ApagarHorarioByUtilizador", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ApagarHorarioByUtilizador(ByVal externalid As String) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Has a signature identical to ApagarHorario, a Long ID in and a ResultOfBoolean out, and
        ''' only the Action differs.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/DesapagarHorario", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DesapagarHorario(ByVal ID As Long) As Global.BriteRix.Sige3ws36.ResultOfBoolean
        
        ''' <summary>
        ''' Takes a date range and returns WSDocumento elements, the same type as
        ''' GetDocumentosVendasByDatas and GetAllDocumentosNotExported.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDocumentosSubsidiadosByDatas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDocumentosSubsidiadosByDatas(ByVal inicio As Date, ByVal fim As Date) As Global.BriteRix.Sige3ws36.WSDocumento()
        
        ''' <summary>
        ''' Has the same signature as GetDocumentosSubsidiadosByDatas, so only the Action selects
        ''' which documents come back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetDocumentosVendasByDatas", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetDocumentosVendasByDatas(ByVal inicio As Date, ByVal fim As Date) As Global.BriteRix.Sige3ws36.WSDocumento()
        
        ''' <summary>
        ''' Sends one WSAnoLectivo, the element type GetAnosLectivos returns, and gets a
        ''' ResultOfInt64 back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/CriarAnoLectivo", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function CriarAnoLectivo(ByVal anolectivo As Global.BriteRix.Sige3ws36.WSAnoLectivo) As Global.BriteRix.Sige3ws36.ResultOfInt64
        
        ''' <summary>
        ''' Takes the date range first and the Long PostoID last. That is the reverse of the
        ''' ByPostoData operations, which put the ID first.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetFechoCaixaByDatasPosto", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetFechoCaixaByDatasPosto(ByVal inicio As Date, ByVal fim As Date, ByVal PostoID As Long) As Global.BriteRix.Sige3ws36.WSFechoCaixa()
        
        ''' <summary>
        ''' tipoConta is a ContaTipos enum, so an undefined value makes XmlSerializer throw before
        ''' sending. The two dates follow the user ID.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetMovimentos", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetMovimentos(ByVal UtilizadorID As Long, ByVal tipoConta As Global.BriteRix.Sige3ws36.ContaTipos, ByVal DataInicio As Date, ByVal DataFim As Date) As Global.BriteRix.Sige3ws36.WSMovimento()
        
        ''' <summary>
        ''' Takes one Date and returns WSCartao elements, the same type that
        ''' SelectCartoesActibuidosAfterDate returns.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetCartoesAtivosComUtilizadorAtualizadosDepoisDe", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetCartoesAtivosComUtilizadorAtualizadosDepoisDe(ByVal data As Date) As Global.BriteRix.Sige3ws36.WSCartao()
        
        ''' <summary>
        ''' Both arguments are strings, with serial first and externalID second. Swapping them
        ''' compiles silently, and the call returns a plain Result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/AtribuirSerialByExternalID", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AtribuirSerialByExternalID(ByVal serial As String, ByVal externalID As String) As Global.BriteRix.Sige3ws36.Result
        
        ''' <summary>
        ''' Takes a string identifier and returns one WSSaldos object rather than an array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetSaldosByExternal", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetSaldosByExternal(ByVal externalID As String) As Global.BriteRix.Sige3ws36.WSSaldos
        
        ''' <summary>
        ''' Takes a Long user ID and a date range and returns WSRefeicao elements, the type that
        ''' GetByDatesEscalaoCiclo also returns.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetRefeicoes", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetRefeicoes(ByVal UtilizadorID As Long, ByVal DataInicio As Date, ByVal DataFim As Date) As Global.BriteRix.Sige3ws36.WSRefeicao()
        
        ''' <summary>
        ''' Takes a single Date and returns a WSRefeicao array. The signature is identical to
        ''' GetRefeicoesByDias.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetRefeicoes2", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetRefeicoes2(ByVal Data As Date) As Global.BriteRix.Sige3ws36.WSRefeicao()
        
        ''' <summary>
        ''' Has the same Date-in, WSRefeicao-array-out signature as GetRefeicoes2, so only the
        ''' Action URI tells the service which query to run.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/GetRefeicoesByDias", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function GetRefeicoesByDias(ByVal Data As Date) As Global.BriteRix.Sige3ws36.WSRefeicao()
    End Interface
End Namespace
