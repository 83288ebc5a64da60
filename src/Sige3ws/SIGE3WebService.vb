' Declares one public completion event per web-service operation on a SOAP client class. The class
' inherits SoapHttpClientProtocol, which supplies the Url, Credentials and Timeout settings and
' the request machinery. Each event is typed by its own delegate, named after the event plus
' EventHandler, which fixes the handler signature. Callers subscribe with AddHandler or a
' WithEvents variable. Option Strict Off lets this file use late binding and implicit narrowing
' conversions, while Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Sige3ws
    
    Partial Public Class SIGE3WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Like every event here, this is declared with a named delegate type rather than an inline
        ''' parameter list, so its handler signature comes from GetAllHorarioCompletedEventHandler.
        ''' Visual Basic backs it with a hidden field, and only code inside this class can raise it
        ''' with RaiseEvent. Raising it with no handler attached does nothing.
        ''' </summary>
        Public Event GetAllHorarioCompleted As GetAllHorarioCompletedEventHandler
        
        Public Event GetAllTurmaCompleted As GetAllTurmaCompletedEventHandler
        
        Public Event GetAllUtilizadorCompleted As GetAllUtilizadorCompletedEventHandler
        
        Public Event GetAllUtilizadorInfoCompleted As GetAllUtilizadorInfoCompletedEventHandler
        
        Public Event GetAllGrupoCompleted As GetAllGrupoCompletedEventHandler
        
        ''' <summary>
        ''' The Ds-prefixed events form their own block, each with a delegate separate from the
        ''' similarly named events above. For example, DsGetAllHorarioCompleted and
        ''' GetAllHorarioCompleted are independent events, and a handler attached to one is not
        ''' called for the other.
        ''' </summary>
        Public Event DsGetAllAnoCompleted As DsGetAllAnoCompletedEventHandler
        
        Public Event DsGetAllCicloCompleted As DsGetAllCicloCompletedEventHandler
        
        Public Event DsGetAllDisciplinaCompleted As DsGetAllDisciplinaCompletedEventHandler
        
        Public Event DsGetAllEscalaoCompleted As DsGetAllEscalaoCompletedEventHandler
        
        Public Event DsGetAllHorarioCompleted As DsGetAllHorarioCompletedEventHandler
        
        Public Event DsGetAllTurmaCompleted As DsGetAllTurmaCompletedEventHandler
        
        Public Event DsGetAllUtilizadorCompleted As DsGetAllUtilizadorCompletedEventHandler
        
        Public Event DsGetListaEscaloesCompleted As DsGetListaEscaloesCompletedEventHandler
        
        Public Event DsGetRefeicoesCompleted As DsGetRefeicoesCompletedEventHandler
        
        Public Event DsGetMovimentosCompleted As DsGetMovimentosCompletedEventHandler
        
        ''' <summary>
        ''' From here the events no longer come in GetAll and DsGetAll groups. Each still pairs
        ''' exactly one event with one delegate type.
        ''' </summary>
        Public Event GetUtilizadorByExternalIDCompleted As GetUtilizadorByExternalIDCompletedEventHandler
        
        Public Event GetCicloCompleted As GetCicloCompletedEventHandler
        
        Public Event GetDisciplinaCompleted As GetDisciplinaCompletedEventHandler
        
        Public Event GetEscalaoCompleted As GetEscalaoCompletedEventHandler
        
        Public Event GetHorarioCompleted As GetHorarioCompletedEventHandler
        
        Public Event GetUtilizadorGrupoCompleted As GetUtilizadorGrupoCompletedEventHandler
        
        Public Event GetTurmaCompleted As GetTurmaCompletedEventHandler
        
        Public Event GetProdutoCompleted As GetProdutoCompletedEventHandler
        
        Public Event GetByCodigoCompleted As GetByCodigoCompletedEventHandler
        
        Public Event GetByExternalIDCompleted As GetByExternalIDCompletedEventHandler
        
        Public Event GetUtilizadorCompleted As GetUtilizadorCompletedEventHandler
        
        Public Event SetEscalaoCompleted As SetEscalaoCompletedEventHandler
        
        Public Event UtilizadorAdicionarTurmaCompleted As UtilizadorAdicionarTurmaCompletedEventHandler
        
        Public Event UtilizadorRemoverTurmaCompleted As UtilizadorRemoverTurmaCompletedEventHandler
        
        Public Event GetListaEscaloesCompleted As GetListaEscaloesCompletedEventHandler
        
        Public Event ApagarHorarioCompleted As ApagarHorarioCompletedEventHandler
        
        Public Event DesapagarHorarioCompleted As DesapagarHorarioCompletedEventHandler
        
        Public Event GetMovimentosCompleted As GetMovimentosCompletedEventHandler
        
        Public Event GetRefeicoesCompleted As GetRefeicoesCompletedEventHandler
        
        ''' <summary>
        ''' GetRefeicoes2Completed is a distinct event from GetRefeicoesCompleted, with its own
        ''' delegate. Subscribers wanting both must attach to each.
        ''' </summary>
        Public Event GetRefeicoes2Completed As GetRefeicoes2CompletedEventHandler
        
        Public Event SetSaldoSubsidioCompleted As SetSaldoSubsidioCompletedEventHandler
        
        Public Event RetornarSaldoSubsidioCompleted As RetornarSaldoSubsidioCompletedEventHandler
        
        Public Event SetSaldoManuaisCompleted As SetSaldoManuaisCompletedEventHandler
        
        Public Event RetornarSaldoManuaisCompleted As RetornarSaldoManuaisCompletedEventHandler
        
        Public Event QuemEstaNaEscolaCompleted As QuemEstaNaEscolaCompletedEventHandler
        
        Public Event MultaCompleted As MultaCompletedEventHandler
        
        Public Event VendaCompleted As VendaCompletedEventHandler
        
        Public Event AddGroupToUserCompleted As AddGroupToUserCompletedEventHandler
        
        Public Event RemoveGroupFromUserCompleted As RemoveGroupFromUserCompletedEventHandler
        
        ''' <summary>
        ''' These last six events come in WithExternalID and WithoutExternalID pairs for three
        ''' entities, each with its own delegate. A subscriber must attach to every member of a pair
        ''' it needs, since attaching to one does not cover the other.
        ''' </summary>
        Public Event GetAllAnoWithExternalIDCompleted As GetAllAnoWithExternalIDCompletedEventHandler
        
        Public Event GetAllAnoWithoutExternalIDCompleted As GetAllAnoWithoutExternalIDCompletedEventHandler
        
        Public Event GetAllCicloWithExternalIDCompleted As GetAllCicloWithExternalIDCompletedEventHandler
        
        Public Event GetAllCicloWithoutExternalIDCompleted As GetAllCicloWithoutExternalIDCompletedEventHandler
        
        Public Event GetAllDisciplinaWithExternalIDCompleted As GetAllDisciplinaWithExternalIDCompletedEventHandler
        
        Public Event GetAllDisciplinaWithoutExternalIDCompleted As GetAllDisciplinaWithoutExternalIDCompletedEventHandler
        
    End Class
    
End Namespace
