Option Strict Off
Option Explicit On

Namespace Sige3ws
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SIGE3WebServiceSoap", [Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSBase))>  _
    Partial Public Class SIGE3WebService
        
        ''' <summary>
        ''' Per-instance SendOrPostCallback slot for the ActualizarChaveUtilizador operation;
        ''' SendOrPostCallback is the delegate shape that SynchronizationContext.Post and
        ''' AsyncOperation.PostOperationCompleted accept, taking one Object argument, so a
        ''' completion routine stored here runs on whatever context it is posted to rather than on
        ''' the thread that received the reply.
        ''' </summary>
        Private ActualizarChaveUtilizadorOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for AddGroupToUser; being Private in a Partial class, it is visible to
        ''' every part of SIGE3WebService but to nothing outside it, and the same-named
        ''' AddGroupToUserCompletedEventArgs exposes a ResultOfBoolean.
        ''' </summary>
        Private AddGroupToUserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for AlterarFoto; the same-named completion arguments expose a
        ''' ResultOfInt64, the type also used by the Salvar operations.
        ''' </summary>
        Private AlterarFotoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for ApagarHorario, whose completion arguments carry a ResultOfBoolean;
        ''' DesapagarHorario below has the same result shape.
        ''' </summary>
        Private ApagarHorarioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DesapagarHorario; it is a separate field from the ApagarHorario one,
        ''' so replacing one callback leaves the other unchanged.
        ''' </summary>
        Private DesapagarHorarioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DsGetAllAno, the first of the Ds-prefixed operations, whose completion
        ''' arguments each return a System.Data.DataSet rather than a typed array.
        ''' </summary>
        Private DsGetAllAnoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DsGetAllCiclo; its completion result is a DataSet, while the
        ''' GetAllCiclo slot further down pairs with a WSCiclo array.
        ''' </summary>
        Private DsGetAllCicloOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DsGetAllDisciplina, paired by name with
        ''' DsGetAllDisciplinaCompletedEventArgs and its DataSet result.
        ''' </summary>
        Private DsGetAllDisciplinaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DsGetAllEscalao; DataSet-returning counterpart of GetAllEscalao and
        ''' its WSEscalao array.
        ''' </summary>
        Private DsGetAllEscalaoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DsGetAllHorario, whose completion arguments return a DataSet.
        ''' </summary>
        Private DsGetAllHorarioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DsGetAllTurma; its DataSet result contrasts with the WSTurma array of
        ''' GetAllTurma.
        ''' </summary>
        Private DsGetAllTurmaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DsGetAllUtilizador, returning a DataSet through its completion
        ''' arguments.
        ''' </summary>
        Private DsGetAllUtilizadorOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DsGetListaEscaloes; the non-Ds GetListaEscaloes slot pairs with a
        ''' WSEscalao array instead.
        ''' </summary>
        Private DsGetListaEscaloesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DsGetMovimentos, DataSet counterpart of GetMovimentos and its
        ''' WSMovimento array.
        ''' </summary>
        Private DsGetMovimentosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for DsGetRefeicoes, DataSet counterpart of GetRefeicoes and GetRefeicoes2.
        ''' </summary>
        Private DsGetRefeicoesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllAno; this and the two ExternalID variants that follow all pair
        ''' with completion arguments whose Result is a WSAno array.
        ''' </summary>
        Private GetAllAnoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllAnoWithExternalID, kept apart from the GetAllAno slot even
        ''' though both results have the WSAno array type.
        ''' </summary>
        Private GetAllAnoWithExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllAnoWithoutExternalID, third of the WSAno array operations.
        ''' </summary>
        Private GetAllAnoWithoutExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllCiclo; it and the two fields after it pair with WSCiclo array
        ''' results.
        ''' </summary>
        Private GetAllCicloOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllCicloWithExternalID, returning a WSCiclo array.
        ''' </summary>
        Private GetAllCicloWithExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllCicloWithoutExternalID, returning a WSCiclo array.
        ''' </summary>
        Private GetAllCicloWithoutExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllDisciplina; it and its two ExternalID variants pair with
        ''' WSDisciplina array results.
        ''' </summary>
        Private GetAllDisciplinaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllDisciplinaWithExternalID.
        ''' </summary>
        Private GetAllDisciplinaWithExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllDisciplinaWithoutExternalID.
        ''' </summary>
        Private GetAllDisciplinaWithoutExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllEscalao; it and the next two fields pair with WSEscalao array
        ''' results, as does GetListaEscaloes.
        ''' </summary>
        Private GetAllEscalaoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllEscalaoWithExternalID.
        ''' </summary>
        Private GetAllEscalaoWithExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllEscalaoWithoutExternalID.
        ''' </summary>
        Private GetAllEscalaoWithoutExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllGrupo, whose completion arguments return a WSUtilizadorGrupo
        ''' array, the same element type as the GetAllUtilizadorGrupo variants.
        ''' </summary>
        Private GetAllGrupoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllHorario; it and the next two fields pair with WSHorario array
        ''' results.
        ''' </summary>
        Private GetAllHorarioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllHorarioWithExternalID.
        ''' </summary>
        Private GetAllHorarioWithExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllHorarioWithoutExternalID.
        ''' </summary>
        Private GetAllHorarioWithoutExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllProduto, whose completion arguments return a WSProduto array;
        ''' the single-item lookups return one WSProduto.
        ''' </summary>
        Private GetAllProdutoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllRegimeEnsino, paired with a WSRegimeEnsino array result.
        ''' </summary>
        Private GetAllRegimeEnsinoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllTurma; it and its two ExternalID variants pair with WSTurma
        ''' array results.
        ''' </summary>
        Private GetAllTurmaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllTurmaWithExternalID.
        ''' </summary>
        Private GetAllTurmaWithExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllTurmaWithoutExternalID.
        ''' </summary>
        Private GetAllTurmaWithoutExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllUtilizador, paired with a WSUtilizador array result.
        ''' </summary>
        Private GetAllUtilizadorOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllUtilizadorGrupoWithExternalID, returning a WSUtilizadorGrupo
        ''' array.
        ''' </summary>
        Private GetAllUtilizadorGrupoWithExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllUtilizadorGrupoWithoutExternalID, returning a WSUtilizadorGrupo
        ''' array.
        ''' </summary>
        Private GetAllUtilizadorGrupoWithoutExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllUtilizadorInfo, whose completion arguments return a WSSimpleUser
        ''' array rather than WSUtilizador.
        ''' </summary>
        Private GetAllUtilizadorInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllUtilizadorWithExternalID, returning a WSUtilizador array.
        ''' </summary>
        Private GetAllUtilizadorWithExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetAllUtilizadorWithoutExternalID, returning a WSUtilizador array.
        ''' </summary>
        Private GetAllUtilizadorWithoutExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetByCodigo, whose completion arguments return a single WSProduto, or
        ''' Nothing when the reply slot is empty.
        ''' </summary>
        Private GetByCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetByExternalID, which also returns a single WSProduto.
        ''' </summary>
        Private GetByExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetCiclo, returning one WSCiclo.
        ''' </summary>
        Private GetCicloOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetCodeVersion, whose completion result is a String.
        ''' </summary>
        Private GetCodeVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetDatabaseVersion, whose completion result is a String.
        ''' </summary>
        Private GetDatabaseVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetDisciplina, returning one WSDisciplina.
        ''' </summary>
        Private GetDisciplinaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetEscalao, returning one WSEscalao.
        ''' </summary>
        Private GetEscalaoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetHorario, returning one WSHorario.
        ''' </summary>
        Private GetHorarioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetHorarioByExternalID; unlike GetHorario, its completion arguments
        ''' return a WSHorario array, not a single item.
        ''' </summary>
        Private GetHorarioByExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetHorarioByUtilizadorID, whose completion result is also a WSHorario
        ''' array.
        ''' </summary>
        Private GetHorarioByUtilizadorIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetImagemProduto, whose completion arguments return a raw Byte array.
        ''' </summary>
        Private GetImagemProdutoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetListaEscaloes, returning a WSEscalao array.
        ''' </summary>
        Private GetListaEscaloesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetMovimentos, returning a WSMovimento array.
        ''' </summary>
        Private GetMovimentosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetProduto, returning one WSProduto.
        ''' </summary>
        Private GetProdutoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetProdutoIOByProdutoDatas, returning a WSProdutoIO array.
        ''' </summary>
        Private GetProdutoIOByProdutoDatasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetRefeicoes, returning a WSRefeicao array.
        ''' </summary>
        Private GetRefeicoesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetRefeicoes2; its completion result has the same WSRefeicao array
        ''' type as GetRefeicoes.
        ''' </summary>
        Private GetRefeicoes2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetTurma, returning one WSTurma.
        ''' </summary>
        Private GetTurmaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetUtilizador, returning one WSUtilizador.
        ''' </summary>
        Private GetUtilizadorOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetUtilizadorByExternalID, returning one WSUtilizador.
        ''' </summary>
        Private GetUtilizadorByExternalIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for GetUtilizadorGrupo, returning one WSUtilizadorGrupo.
        ''' </summary>
        Private GetUtilizadorGrupoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for MarkDocumentosAsExported; its handler delegate takes a plain
        ''' AsyncCompletedEventArgs, so a completion reports only Error, Cancelled and UserState and
        ''' carries no result value.
        ''' </summary>
        Private MarkDocumentosAsExportedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for Multa, paired with completion arguments that return a ResultOfBoolean.
        ''' </summary>
        Private MultaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for PassarTodasParaSemTurma, whose completion result is a bare Boolean
        ''' rather than a ResultOfBoolean.
        ''' </summary>
        Private PassarTodasParaSemTurmaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for QuemEstaNaEscola, whose completion result is an array of Long values.
        ''' </summary>
        Private QuemEstaNaEscolaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for RemoveGroupFromUser, counterpart of AddGroupToUser, also returning a
        ''' ResultOfBoolean.
        ''' </summary>
        Private RemoveGroupFromUserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for RetornarSaldoManuais, returning a ResultOfBoolean.
        ''' </summary>
        Private RetornarSaldoManuaisOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for RetornarSaldoSubsidio, returning a ResultOfBoolean.
        ''' </summary>
        Private RetornarSaldoSubsidioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SalvarAno; the Salvar operations from here on mostly return
        ''' ResultOfInt64, SalvarHorarioMultiUtilizador being the exception.
        ''' </summary>
        Private SalvarAnoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SalvarDisciplina, returning a ResultOfInt64.
        ''' </summary>
        Private SalvarDisciplinaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SalvarEscalao, returning a ResultOfInt64, while SetEscalao below
        ''' returns a ResultOfBoolean.
        ''' </summary>
        Private SalvarEscalaoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SalvarGrupo, returning a ResultOfInt64.
        ''' </summary>
        Private SalvarGrupoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SalvarHorario, returning a ResultOfInt64.
        ''' </summary>
        Private SalvarHorarioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SalvarHorarioMultiUtilizador; unlike SalvarHorario, its completion
        ''' result is a ResultOfBoolean.
        ''' </summary>
        Private SalvarHorarioMultiUtilizadorOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SalvarProduto, returning a ResultOfInt64.
        ''' </summary>
        Private SalvarProdutoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SalvarTurma, returning a ResultOfInt64.
        ''' </summary>
        Private SalvarTurmaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SalvarUtilzador, spelled as in its event and argument types, returning
        ''' a ResultOfInt64.
        ''' </summary>
        Private SalvarUtilzadorOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SalvarUtilzador2, a distinct operation from SalvarUtilzador with the
        ''' same ResultOfInt64 result type.
        ''' </summary>
        Private SalvarUtilzador2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SetEscalao, returning a ResultOfBoolean.
        ''' </summary>
        Private SetEscalaoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SetSaldoManuais, returning a ResultOfBoolean; RetornarSaldoManuais has
        ''' its own slot above.
        ''' </summary>
        Private SetSaldoManuaisOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for SetSaldoSubsidio, returning a ResultOfBoolean.
        ''' </summary>
        Private SetSaldoSubsidioOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for UtilizadorAdicionarTurma, returning a ResultOfBoolean.
        ''' </summary>
        Private UtilizadorAdicionarTurmaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for UtilizadorRemoverTurma, counterpart of UtilizadorAdicionarTurma,
        ''' returning a ResultOfBoolean.
        ''' </summary>
        Private UtilizadorRemoverTurmaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for Venda, last of the per-operation fields, returning a ResultOfBoolean.
        ''' </summary>
        Private VendaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Public completion event for ActualizarChaveUtilizador; subscribers attach with
        ''' AddHandler or Handles, and a RaiseEvent with no subscribers does nothing, so a caller
        ''' that starts the operation without handling this event never sees its Boolean result or
        ''' its error.
        ''' </summary>
        Public Event ActualizarChaveUtilizadorCompleted As ActualizarChaveUtilizadorCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for AlterarFoto; handlers receive AlterarFotoCompletedEventArgs and
        ''' must read Result only after checking Error and Cancelled, since the getter throws in
        ''' either case.
        ''' </summary>
        Public Event AlterarFotoCompleted As AlterarFotoCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for GetAllAno; handlers get the WSAno array through e.Result.
        ''' </summary>
        Public Event GetAllAnoCompleted As GetAllAnoCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for GetAllCiclo; e.Result yields a WSCiclo array, and a handler shared
        ''' across several calls can tell them apart through e.UserState.
        ''' </summary>
        Public Event GetAllCicloCompleted As GetAllCicloCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for GetAllDisciplina, delivering a WSDisciplina array.
        ''' </summary>
        Public Event GetAllDisciplinaCompleted As GetAllDisciplinaCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for GetAllEscalao, delivering a WSEscalao array.
        ''' </summary>
        Public Event GetAllEscalaoCompleted As GetAllEscalaoCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for GetAllProduto, delivering a WSProduto array.
        ''' </summary>
        Public Event GetAllProdutoCompleted As GetAllProdutoCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for GetAllRegimeEnsino, delivering a WSRegimeEnsino array.
        ''' </summary>
        Public Event GetAllRegimeEnsinoCompleted As GetAllRegimeEnsinoCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for GetImagemProduto; e.Result hands over the stored Byte array itself,
        ''' so a handler that edits it changes what later reads of e.Result return.
        ''' </summary>
        Public Event GetImagemProdutoCompleted As GetImagemProdutoCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for GetProdutoIOByProdutoDatas, delivering a WSProdutoIO array.
        ''' </summary>
        Public Event GetProdutoIOByProdutoDatasCompleted As GetProdutoIOByProdutoDatasCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for MarkDocumentosAsExported; its handler type takes plain
        ''' AsyncCompletedEventArgs, so success is known only by Error being Nothing and Cancelled
        ''' being False.
        ''' </summary>
        Public Event MarkDocumentosAsExportedCompleted As MarkDocumentosAsExportedCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for SalvarAno, delivering a ResultOfInt64.
        ''' </summary>
        Public Event SalvarAnoCompleted As SalvarAnoCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for SalvarDisciplina, delivering a ResultOfInt64.
        ''' </summary>
        Public Event SalvarDisciplinaCompleted As SalvarDisciplinaCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for SalvarEscalao, delivering a ResultOfInt64.
        ''' </summary>
        Public Event SalvarEscalaoCompleted As SalvarEscalaoCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for SalvarGrupo, delivering a ResultOfInt64.
        ''' </summary>
        Public Event SalvarGrupoCompleted As SalvarGrupoCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for SalvarHorario, delivering a ResultOfInt64.
        ''' </summary>
        Public Event SalvarHorarioCompleted As SalvarHorarioCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for SalvarHorarioMultiUtilizador, delivering a ResultOfBoolean.
        ''' </summary>
        Public Event SalvarHorarioMultiUtilizadorCompleted As SalvarHorarioMultiUtilizadorCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for SalvarProduto, delivering a ResultOfInt64.
        ''' </summary>
        Public Event SalvarProdutoCompleted As SalvarProdutoCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for SalvarTurma, delivering a ResultOfInt64.
        ''' </summary>
        Public Event SalvarTurmaCompleted As SalvarTurmaCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for SalvarUtilzador, delivering a ResultOfInt64; no event for
        ''' SalvarUtilzador2 is declared in this class body.
        ''' </summary>
        Public Event SalvarUtilzadorCompleted As SalvarUtilzadorCompletedEventHandler
    End Class
    
    ''' <summary>
    ''' Handler signature for ActualizarChaveUtilizador completion: sender is the raising object and
    ''' e carries the outcome; because it is a delegate type, any Sub with a matching parameter list
    ''' can be attached to the event above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub ActualizarChaveUtilizadorCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizarChaveUtilizadorCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ActualizarChaveUtilizadorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply values; the constructor stores the caller's array reference rather than
        ''' a copy, and the Result getter reads only slot 0, so any later entries are never exposed
        ''' by this class.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can build these arguments; exception and
        ''' cancelled decide whether Result later throws, and userState is passed through untouched
        ''' for the handler to match the reply to its request.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor records exception, cancelled and userState as the Error,
            ' Cancelled and UserState properties that RaiseExceptionIfNecessary inspects before
            ' any result is handed out.
            MyBase.New(exception, cancelled, userState)
            ' The array is kept as given; when results is Nothing the constructor still succeeds,
            ' and the failure appears only when Result indexes it.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The getter checks for failure first and then converts slot 0 to Boolean, so a handler
        ''' reads a plain True or False only after a completed, uncancelled call.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' When Error is set this throws a TargetInvocationException with that error as
                ' InnerException; otherwise, when Cancelled is True, it throws
                ' InvalidOperationException, so Result is never read from a failed or cancelled
                ' call.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off, CType to Boolean of a Nothing slot yields False rather
                ' than throwing, so an empty slot and a real False look the same; a Nothing array
                ' itself throws NullReferenceException and an empty one IndexOutOfRangeException.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for AddGroupToUser completion, taking AddGroupToUserCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub AddGroupToUserCompletedEventHandler(ByVal sender As Object, ByVal e As AddGroupToUserCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class AddGroupToUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for AddGroupToUser; only its first element is surfaced.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same construction contract as the other completion argument types: error, cancellation
        ''' flag and user state go to the base class, the reply array is kept here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the ResultOfBoolean from slot 0 after the failure check; unlike a bare Boolean,
        ''' a Nothing slot comes back as Nothing, so handlers should test for it before using
        ''' members.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType on a reference type only casts, so a slot holding some other type throws
                ' InvalidCastException here instead of being converted.
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for AlterarFoto completion, matched by the AlterarFotoCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub AlterarFotoCompletedEventHandler(ByVal sender As Object, ByVal e As AlterarFotoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class AlterarFotoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for AlterarFoto.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and forwards error, cancellation and user state so Result can refuse to
        ''' answer for failed calls.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Yields the ResultOfInt64 from slot 0; reading it from a handler without first checking
        ''' e.Error turns a service failure into a TargetInvocationException thrown inside the
        ''' handler.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfInt64
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfInt64)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for ApagarHorario completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub ApagarHorarioCompletedEventHandler(ByVal sender As Object, ByVal e As ApagarHorarioCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ApagarHorarioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for ApagarHorario.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Forwards the outcome flags to AsyncCompletedEventArgs and keeps the reply array by
        ''' reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0 after RaiseExceptionIfNecessary; a cancelled call throws
        ''' InvalidOperationException here.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DesapagarHorario completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub DesapagarHorarioCompletedEventHandler(ByVal sender As Object, ByVal e As DesapagarHorarioCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DesapagarHorarioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for DesapagarHorario.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same outcome-forwarding constructor as ApagarHorario's arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0, subject to the same error and cancellation checks.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DsGetAllAno completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub DsGetAllAnoCompletedEventHandler(ByVal sender As Object, ByVal e As DsGetAllAnoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DsGetAllAnoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for DsGetAllAno.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply array and records the outcome on the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet; each read gives back the same DataSet object held in slot 0, so rows
        ''' added or removed by one handler are seen by every other handler of the same event.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot casts to Nothing, so a handler that goes straight to .Tables gets
                ' a NullReferenceException on an empty reply.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DsGetAllCiclo completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub DsGetAllCicloCompletedEventHandler(ByVal sender As Object, ByVal e As DsGetAllCicloCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DsGetAllCicloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for DsGetAllCiclo.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor, as for the other Ds operations.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' DataSet from slot 0 after the failure check; the object is shared by every reader of
        ''' this argument instance.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DsGetAllDisciplina completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub DsGetAllDisciplinaCompletedEventHandler(ByVal sender As Object, ByVal e As DsGetAllDisciplinaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DsGetAllDisciplinaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for DsGetAllDisciplina.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply; outcome flags go to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' DataSet from slot 0; throws before the cast when the call failed or was cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DsGetAllEscalao completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub DsGetAllEscalaoCompletedEventHandler(ByVal sender As Object, ByVal e As DsGetAllEscalaoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DsGetAllEscalaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for DsGetAllEscalao.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply array by reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' DataSet from slot 0, the same instance on every read.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DsGetAllHorario completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub DsGetAllHorarioCompletedEventHandler(ByVal sender As Object, ByVal e As DsGetAllHorarioCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DsGetAllHorarioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for DsGetAllHorario.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Records error, cancellation and user state, then keeps the reply.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' DataSet from slot 0 once RaiseExceptionIfNecessary passes.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DsGetAllTurma completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub DsGetAllTurmaCompletedEventHandler(ByVal sender As Object, ByVal e As DsGetAllTurmaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DsGetAllTurmaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for DsGetAllTurma.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' DataSet from slot 0; a slot of any other type throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DsGetAllUtilizador completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub DsGetAllUtilizadorCompletedEventHandler(ByVal sender As Object, ByVal e As DsGetAllUtilizadorCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DsGetAllUtilizadorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for DsGetAllUtilizador.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and passes the outcome to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' DataSet from slot 0, guarded by the error and cancellation check.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DsGetListaEscaloes completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub DsGetListaEscaloesCompletedEventHandler(ByVal sender As Object, ByVal e As DsGetListaEscaloesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DsGetListaEscaloesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for DsGetListaEscaloes.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same construction as the other DataSet-returning arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' DataSet from slot 0; handlers that need isolation should call Copy on it before changing
        ''' it, since the instance is shared.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DsGetMovimentos completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub DsGetMovimentosCompletedEventHandler(ByVal sender As Object, ByVal e As DsGetMovimentosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DsGetMovimentosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for DsGetMovimentos.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply array without copying it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' DataSet from slot 0 after the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for DsGetRefeicoes completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub DsGetRefeicoesCompletedEventHandler(ByVal sender As Object, ByVal e As DsGetRefeicoesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DsGetRefeicoesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for DsGetRefeicoes.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' DataSet from slot 0, the last of the DataSet-returning arguments here.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllAno completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllAnoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllAnoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllAnoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllAno.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the WSAno array stored in slot 0, not a copy, so sorting or replacing elements
        ''' in one handler changes what the next handler reads.
        ''' </summary>
        Public ReadOnly Property Result() As WSAno()
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot gives Nothing, and a For Each over that throws
                ' NullReferenceException, so an empty reply needs an explicit check.
                Return CType(Me.results(0),WSAno())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllAnoWithExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllAnoWithExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllAnoWithExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllAnoWithExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllAnoWithExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSAno array from slot 0, returned by reference after the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As WSAno()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSAno())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllAnoWithoutExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllAnoWithoutExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllAnoWithoutExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllAnoWithoutExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllAnoWithoutExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply array as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSAno array from slot 0; a zero-length array and Nothing are distinct results and both
        ''' reach the caller unchanged.
        ''' </summary>
        Public ReadOnly Property Result() As WSAno()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSAno())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllCiclo completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllCicloCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllCicloCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllCicloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllCiclo.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply; error and cancellation go to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSCiclo array from slot 0 after RaiseExceptionIfNecessary.
        ''' </summary>
        Public ReadOnly Property Result() As WSCiclo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSCiclo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllCicloWithExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllCicloWithExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllCicloWithExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllCicloWithExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllCicloWithExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSCiclo array from slot 0, shared by reference.
        ''' </summary>
        Public ReadOnly Property Result() As WSCiclo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSCiclo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllCicloWithoutExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllCicloWithoutExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllCicloWithoutExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllCicloWithoutExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllCicloWithoutExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSCiclo array from slot 0; an array of another element type throws InvalidCastException
        ''' in the cast.
        ''' </summary>
        Public ReadOnly Property Result() As WSCiclo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSCiclo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllDisciplina completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllDisciplinaCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllDisciplinaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllDisciplinaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllDisciplina.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same construction contract as the other array-returning arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSDisciplina array from slot 0 once the call is known to have succeeded.
        ''' </summary>
        Public ReadOnly Property Result() As WSDisciplina()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSDisciplina())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllDisciplinaWithExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllDisciplinaWithExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllDisciplinaWithExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllDisciplinaWithExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllDisciplinaWithExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSDisciplina array from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As WSDisciplina()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSDisciplina())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllDisciplinaWithoutExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllDisciplinaWithoutExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllDisciplinaWithoutExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllDisciplinaWithoutExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllDisciplinaWithoutExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply array by reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSDisciplina array from slot 0, guarded by the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As WSDisciplina()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSDisciplina())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllDocumentosNotExported completion; no callback field or event for
    ''' this operation appears in the SIGE3WebService body above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllDocumentosNotExportedCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllDocumentosNotExportedCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllDocumentosNotExportedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllDocumentosNotExported.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and forwards the outcome flags.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSDocumento array from slot 0 after RaiseExceptionIfNecessary.
        ''' </summary>
        Public ReadOnly Property Result() As WSDocumento()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSDocumento())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllEscalao completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllEscalaoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllEscalaoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllEscalaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllEscalao.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSEscalao array from slot 0, returned without copying.
        ''' </summary>
        Public ReadOnly Property Result() As WSEscalao()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSEscalao())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllEscalaoWithExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllEscalaoWithExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllEscalaoWithExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllEscalaoWithExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllEscalaoWithExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and records error, cancellation and user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSEscalao array from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As WSEscalao()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSEscalao())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllEscalaoWithoutExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllEscalaoWithoutExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllEscalaoWithoutExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllEscalaoWithoutExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllEscalaoWithoutExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSEscalao array from slot 0 after the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As WSEscalao()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSEscalao())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllGrupo completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllGrupoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllGrupoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllGrupoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllGrupo.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply array as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSUtilizadorGrupo array from slot 0, the same element type returned by
        ''' GetUtilizadorGrupo for a single item.
        ''' </summary>
        Public ReadOnly Property Result() As WSUtilizadorGrupo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSUtilizadorGrupo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllHorario completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllHorarioCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllHorarioCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllHorarioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllHorario.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSHorario array from slot 0, shared by reference.
        ''' </summary>
        Public ReadOnly Property Result() As WSHorario()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSHorario())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllHorarioWithExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllHorarioWithExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllHorarioWithExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllHorarioWithExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllHorarioWithExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and passes the outcome to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSHorario array from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As WSHorario()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSHorario())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllHorarioWithoutExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllHorarioWithoutExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllHorarioWithoutExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllHorarioWithoutExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllHorarioWithoutExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSHorario array from slot 0, guarded by RaiseExceptionIfNecessary.
        ''' </summary>
        Public ReadOnly Property Result() As WSHorario()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSHorario())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllProduto completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllProdutoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllProdutoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllProdutoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllProduto.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSProduto array from slot 0; element objects are the stored instances, so edits to one
        ''' product are visible through every later read.
        ''' </summary>
        Public ReadOnly Property Result() As WSProduto()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSProduto())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllRegimeEnsino completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllRegimeEnsinoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllRegimeEnsinoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllRegimeEnsinoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllRegimeEnsino.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSRegimeEnsino array from slot 0 after the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As WSRegimeEnsino()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSRegimeEnsino())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllTurma completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllTurmaCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllTurmaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllTurmaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllTurma.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply array by reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSTurma array from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As WSTurma()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSTurma())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllTurmaWithExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllTurmaWithExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllTurmaWithExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllTurmaWithExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllTurmaWithExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSTurma array from slot 0, returned after the error and cancellation check.
        ''' </summary>
        Public ReadOnly Property Result() As WSTurma()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSTurma())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllTurmaWithoutExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllTurmaWithoutExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllTurmaWithoutExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllTurmaWithoutExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllTurmaWithoutExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and forwards the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSTurma array from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As WSTurma()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSTurma())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllUtilizador completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllUtilizadorCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllUtilizadorCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllUtilizadorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllUtilizador.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSUtilizador array from slot 0, shared with every other reader.
        ''' </summary>
        Public ReadOnly Property Result() As WSUtilizador()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSUtilizador())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllUtilizadorGrupoWithExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllUtilizadorGrupoWithExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllUtilizadorGrupoWithExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllUtilizadorGrupoWithExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllUtilizadorGrupoWithExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSUtilizadorGrupo array from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As WSUtilizadorGrupo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSUtilizadorGrupo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllUtilizadorGrupoWithoutExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllUtilizadorGrupoWithoutExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllUtilizadorGrupoWithoutExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllUtilizadorGrupoWithoutExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllUtilizadorGrupoWithoutExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSUtilizadorGrupo array from slot 0 after the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As WSUtilizadorGrupo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSUtilizadorGrupo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllUtilizadorInfo completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllUtilizadorInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllUtilizadorInfoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllUtilizadorInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllUtilizadorInfo.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply array as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSSimpleUser array from slot 0; the cast fails with InvalidCastException if the slot
        ''' holds a WSUtilizador array instead.
        ''' </summary>
        Public ReadOnly Property Result() As WSSimpleUser()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSSimpleUser())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllUtilizadorWithExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllUtilizadorWithExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllUtilizadorWithExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllUtilizadorWithExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllUtilizadorWithExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSUtilizador array from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As WSUtilizador()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSUtilizador())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetAllUtilizadorWithoutExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetAllUtilizadorWithoutExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllUtilizadorWithoutExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllUtilizadorWithoutExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetAllUtilizadorWithoutExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and passes the outcome on.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSUtilizador array from slot 0, guarded by the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As WSUtilizador()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSUtilizador())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetByCodigo completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetByCodigoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetByCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetByCodigo.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single WSProduto from slot 0; a lookup that found nothing surfaces as Nothing, not as an
        ''' exception, so handlers must test for it.
        ''' </summary>
        Public ReadOnly Property Result() As WSProduto
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSProduto)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetByExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetByExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetByExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetByExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetByExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single WSProduto from slot 0 after RaiseExceptionIfNecessary.
        ''' </summary>
        Public ReadOnly Property Result() As WSProduto
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSProduto)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetCiclo completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetCicloCompletedEventHandler(ByVal sender As Object, ByVal e As GetCicloCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetCicloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetCiclo.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single WSCiclo from slot 0, possibly Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As WSCiclo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSCiclo)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetCodeVersion completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetCodeVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetCodeVersionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetCodeVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetCodeVersion.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and forwards error, cancellation and user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0; with Option Strict Off the CType would also turn a numeric slot into
        ''' its text form rather than failing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot yields Nothing, which VB string comparison treats as equal to an
                ' empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetDatabaseVersion completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetDatabaseVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetDatabaseVersionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetDatabaseVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetDatabaseVersion.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String from slot 0 after the failure check, converted with the same lenient rules as
        ''' GetCodeVersion.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetDisciplina completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetDisciplinaCompletedEventHandler(ByVal sender As Object, ByVal e As GetDisciplinaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetDisciplinaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetDisciplina.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single WSDisciplina from slot 0, possibly Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As WSDisciplina
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSDisciplina)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetEscalao completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetEscalaoCompletedEventHandler(ByVal sender As Object, ByVal e As GetEscalaoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetEscalaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetEscalao.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single WSEscalao from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As WSEscalao
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSEscalao)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetHorario completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetHorarioCompletedEventHandler(ByVal sender As Object, ByVal e As GetHorarioCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetHorarioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetHorario.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply array by reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single WSHorario from slot 0; compare GetHorarioByExternalID below, which returns an
        ''' array.
        ''' </summary>
        Public ReadOnly Property Result() As WSHorario
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSHorario)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetHorarioByExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetHorarioByExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetHorarioByExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetHorarioByExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetHorarioByExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSHorario array from slot 0, so a lookup by one identifier can hand back several items
        ''' or none.
        ''' </summary>
        Public ReadOnly Property Result() As WSHorario()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSHorario())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetHorarioByUtilizadorID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetHorarioByUtilizadorIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetHorarioByUtilizadorIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetHorarioByUtilizadorIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetHorarioByUtilizadorID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSHorario array from slot 0 after the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As WSHorario()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSHorario())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetImagemProduto completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetImagemProdutoCompletedEventHandler(ByVal sender As Object, ByVal e As GetImagemProdutoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetImagemProdutoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetImagemProduto.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Raw bytes from slot 0; a handler that needs to change them should clone the array first,
        ''' because every read returns the same instance.
        ''' </summary>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in the slot gives Nothing, so code that takes .Length must check first.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetListaEscaloes completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetListaEscaloesCompletedEventHandler(ByVal sender As Object, ByVal e As GetListaEscaloesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetListaEscaloesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetListaEscaloes.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and forwards the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSEscalao array from slot 0, the same result type as GetAllEscalao.
        ''' </summary>
        Public ReadOnly Property Result() As WSEscalao()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSEscalao())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetMovimentos completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetMovimentosCompletedEventHandler(ByVal sender As Object, ByVal e As GetMovimentosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetMovimentosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetMovimentos.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSMovimento array from slot 0 after RaiseExceptionIfNecessary.
        ''' </summary>
        Public ReadOnly Property Result() As WSMovimento()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSMovimento())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetProduto completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetProdutoCompletedEventHandler(ByVal sender As Object, ByVal e As GetProdutoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetProdutoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetProduto.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single WSProduto from slot 0, possibly Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As WSProduto
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSProduto)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetProdutoIOByProdutoDatas completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetProdutoIOByProdutoDatasCompletedEventHandler(ByVal sender As Object, ByVal e As GetProdutoIOByProdutoDatasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetProdutoIOByProdutoDatasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetProdutoIOByProdutoDatas.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSProdutoIO array from slot 0, shared by reference.
        ''' </summary>
        Public ReadOnly Property Result() As WSProdutoIO()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSProdutoIO())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetRefeicoes completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetRefeicoesCompletedEventHandler(ByVal sender As Object, ByVal e As GetRefeicoesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetRefeicoesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetRefeicoes.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply array as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSRefeicao array from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As WSRefeicao()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSRefeicao())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetRefeicoes2 completion, separate from GetRefeicoes so the two events
    ''' can carry different handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetRefeicoes2CompletedEventHandler(ByVal sender As Object, ByVal e As GetRefeicoes2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetRefeicoes2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetRefeicoes2.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' WSRefeicao array from slot 0 after the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As WSRefeicao()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSRefeicao())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetTurma completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetTurmaCompletedEventHandler(ByVal sender As Object, ByVal e As GetTurmaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTurmaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetTurma.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single WSTurma from slot 0, possibly Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As WSTurma
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSTurma)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetUtilizador completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetUtilizadorCompletedEventHandler(ByVal sender As Object, ByVal e As GetUtilizadorCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetUtilizadorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetUtilizador.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single WSUtilizador from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As WSUtilizador
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSUtilizador)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetUtilizadorByExternalID completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetUtilizadorByExternalIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetUtilizadorByExternalIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetUtilizadorByExternalIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetUtilizadorByExternalID.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and forwards the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single WSUtilizador from slot 0 after RaiseExceptionIfNecessary.
        ''' </summary>
        Public ReadOnly Property Result() As WSUtilizador
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSUtilizador)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for GetUtilizadorGrupo completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub GetUtilizadorGrupoCompletedEventHandler(ByVal sender As Object, ByVal e As GetUtilizadorGrupoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetUtilizadorGrupoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetUtilizadorGrupo.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Single WSUtilizadorGrupo from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As WSUtilizadorGrupo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSUtilizadorGrupo)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler for MarkDocumentosAsExported completion takes the base AsyncCompletedEventArgs
    ''' directly, so no class of its own exists and there is no Result property; calling
    ''' RaiseExceptionIfNecessary is protected, so handlers check e.Error and e.Cancelled
    ''' themselves.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub MarkDocumentosAsExportedCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for Multa completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub MultaCompletedEventHandler(ByVal sender As Object, ByVal e As MultaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class MultaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for Multa.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0, possibly Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A slot holding a plain Boolean would fail this cast with InvalidCastException,
                ' since CType to a class type does no conversion.
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for PassarTodasParaSemTurma completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub PassarTodasParaSemTurmaCompletedEventHandler(ByVal sender As Object, ByVal e As PassarTodasParaSemTurmaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PassarTodasParaSemTurmaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for PassarTodasParaSemTurma.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Bare Boolean from slot 0, like ActualizarChaveUtilizador, so there is no wrapper object
        ''' to carry extra detail.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Option Strict Off lets CType convert a Nothing slot to False and a numeric slot
                ' to True when non-zero, for example 0 gives False and 1 gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for QuemEstaNaEscola completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub QuemEstaNaEscolaCompletedEventHandler(ByVal sender As Object, ByVal e As QuemEstaNaEscolaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class QuemEstaNaEscolaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for QuemEstaNaEscola.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and forwards the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Long array from slot 0; CType on arrays does no element conversion, so an Integer array
        ''' in the slot throws InvalidCastException rather than widening.
        ''' </summary>
        Public ReadOnly Property Result() As Long()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Long())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for RemoveGroupFromUser completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub RemoveGroupFromUserCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveGroupFromUserCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RemoveGroupFromUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for RemoveGroupFromUser.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0, the same shape as AddGroupToUser.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for RetornarSaldoManuais completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub RetornarSaldoManuaisCompletedEventHandler(ByVal sender As Object, ByVal e As RetornarSaldoManuaisCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RetornarSaldoManuaisCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for RetornarSaldoManuais.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0 after the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for RetornarSaldoSubsidio completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub RetornarSaldoSubsidioCompletedEventHandler(ByVal sender As Object, ByVal e As RetornarSaldoSubsidioCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RetornarSaldoSubsidioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for RetornarSaldoSubsidio.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SalvarAno completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SalvarAnoCompletedEventHandler(ByVal sender As Object, ByVal e As SalvarAnoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SalvarAnoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SalvarAno.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and forwards error, cancellation and user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfInt64 from slot 0; reading it on a failed save throws TargetInvocationException
        ''' rather than returning a partial object.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfInt64
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfInt64)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SalvarDisciplina completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SalvarDisciplinaCompletedEventHandler(ByVal sender As Object, ByVal e As SalvarDisciplinaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SalvarDisciplinaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SalvarDisciplina.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfInt64 from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfInt64
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfInt64)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SalvarEscalao completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SalvarEscalaoCompletedEventHandler(ByVal sender As Object, ByVal e As SalvarEscalaoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SalvarEscalaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SalvarEscalao.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfInt64 from slot 0 after RaiseExceptionIfNecessary.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfInt64
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfInt64)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SalvarGrupo completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SalvarGrupoCompletedEventHandler(ByVal sender As Object, ByVal e As SalvarGrupoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SalvarGrupoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SalvarGrupo.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfInt64 from slot 0, possibly Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfInt64
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfInt64)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SalvarHorario completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SalvarHorarioCompletedEventHandler(ByVal sender As Object, ByVal e As SalvarHorarioCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SalvarHorarioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SalvarHorario.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply array by reference.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfInt64 from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfInt64
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfInt64)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SalvarHorarioMultiUtilizador completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SalvarHorarioMultiUtilizadorCompletedEventHandler(ByVal sender As Object, ByVal e As SalvarHorarioMultiUtilizadorCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SalvarHorarioMultiUtilizadorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SalvarHorarioMultiUtilizador.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0; code moving from SalvarHorario must adapt, since that one
        ''' yields a ResultOfInt64.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SalvarProduto completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SalvarProdutoCompletedEventHandler(ByVal sender As Object, ByVal e As SalvarProdutoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SalvarProdutoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SalvarProduto.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfInt64 from slot 0 after the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfInt64
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfInt64)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SalvarTurma completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SalvarTurmaCompletedEventHandler(ByVal sender As Object, ByVal e As SalvarTurmaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SalvarTurmaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SalvarTurma.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfInt64 from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfInt64
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfInt64)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SalvarUtilzador completion, used by the SalvarUtilzadorCompleted
    ''' event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SalvarUtilzadorCompletedEventHandler(ByVal sender As Object, ByVal e As SalvarUtilzadorCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SalvarUtilzadorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SalvarUtilzador.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and forwards the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfInt64 from slot 0, possibly Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfInt64
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfInt64)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SalvarUtilzador2 completion; its arguments type is distinct from
    ''' SalvarUtilzador's, so one handler Sub cannot serve both without two signatures.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SalvarUtilzador2CompletedEventHandler(ByVal sender As Object, ByVal e As SalvarUtilzador2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SalvarUtilzador2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SalvarUtilzador2.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfInt64 from slot 0 after RaiseExceptionIfNecessary.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfInt64
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfInt64)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SetEscalao completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SetEscalaoCompletedEventHandler(ByVal sender As Object, ByVal e As SetEscalaoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SetEscalaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SetEscalao.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SetSaldoManuais completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SetSaldoManuaisCompletedEventHandler(ByVal sender As Object, ByVal e As SetSaldoManuaisCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SetSaldoManuaisCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SetSaldoManuais.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0 after the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for SetSaldoSubsidio completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub SetSaldoSubsidioCompletedEventHandler(ByVal sender As Object, ByVal e As SetSaldoSubsidioCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SetSaldoSubsidioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for SetSaldoSubsidio.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the reply and forwards the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for UtilizadorAdicionarTurma completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub UtilizadorAdicionarTurmaCompletedEventHandler(ByVal sender As Object, ByVal e As UtilizadorAdicionarTurmaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UtilizadorAdicionarTurmaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for UtilizadorAdicionarTurma.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0, possibly Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for UtilizadorRemoverTurma completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub UtilizadorRemoverTurmaCompletedEventHandler(ByVal sender As Object, ByVal e As UtilizadorRemoverTurmaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UtilizadorRemoverTurmaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for UtilizadorRemoverTurma.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply and records the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0 after RaiseExceptionIfNecessary.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for Venda completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233")>  _
    Public Delegate Sub VendaCompletedEventHandler(ByVal sender As Object, ByVal e As VendaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.233"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class VendaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for Venda.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Outcome-forwarding constructor, last of the completion argument types.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' ResultOfBoolean from slot 0; as with the others, a handler should inspect e.Error and
        ''' e.Cancelled first so that a failed call is reported rather than thrown from inside the
        ''' handler.
        ''' </summary>
        Public ReadOnly Property Result() As ResultOfBoolean
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast is a plain reference cast, so Nothing passes through and a mismatched
                ' type throws InvalidCastException.
                Return CType(Me.results(0),ResultOfBoolean)
            End Get
        End Property
    End Class
End Namespace
