' Exposes a set of remote SOAP operations as methods on the client proxy. Each operation can be
' called two ways. The blocking method calls Invoke and casts element 0 of the returned array to a
' DataSet or to one of the WS result types. The Async overloads start InvokeAsync, and the
' finished call then passes through a private completion handler that raises a public Completed
' event. The parameterless Async overload always forwards to the userState overload, and each
' callback delegate is cached in a per-operation field that is filled on first use. The name
' string and the order of the argument array must match each method's own name and parameters.
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports BriteRix.Sige3ws36


Namespace Sige3ws
Partial Public Class SIGE3WebService
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

    '''<remarks/> 
    Private Sub OnDsGetAllAnoOperationCompleted(ByVal arg As Object)
        ' Reads the event's backing field so that nothing is unpacked when no handler has
        ' subscribed; in that case the outcome of the call, including any error, is silently
        ' dropped.
        If (Not (Me.DsGetAllAnoCompletedEvent) Is Nothing) Then
            ' The argument is the completion record that InvokeAsync passes to its callback; any
            ' other object here would fail the cast with InvalidCastException, so this handler is
            ' only meant to be wired through InvokeAsync.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Copies Results, Error, Cancelled and UserState unchanged into the operation's own
            ' args type, so a server fault or a cancellation reaches the handler as values on the
            ' args rather than as an exception thrown here.
            RaiseEvent DsGetAllAnoCompleted(Me, New DsGetAllAnoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DsGetAllCiclo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DsGetAllCiclo() As System.Data.DataSet
        ' New Object(-1) {} is a zero-element array, which matches the empty parameter list;
        ' Invoke serializes the request, blocks until the reply arrives, and throws if the service
        ' answers with a SOAP fault or the transport fails.
        Dim results() As Object = Me.Invoke("DsGetAllCiclo", New Object(-1) {})
        ' Element 0 of the results holds the return value; a nil reply gives Nothing, and a value
        ' of another type raises InvalidCastException, so callers should check for Nothing before
        ' reading tables.
        Return CType(results(0), System.Data.DataSet)
    End Function

    '''<remarks/> 
    Public Overloads Sub DsGetAllCicloAsync()
        ' Passing Nothing as userState keeps the callback setup in one place, the overload below.
        Me.DsGetAllCicloAsync(Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub DsGetAllCicloAsync(ByVal userState As Object)
        ' The delegate is created on the first async call made on this instance and reused for
        ' every later call, so repeated calls do not build a new delegate each time.
        If (Me.DsGetAllCicloOperationCompleted Is Nothing) Then
            Me.DsGetAllCicloOperationCompleted = AddressOf Me.OnDsGetAllCicloOperationCompleted
        End If
        ' Returns at once without waiting; when the call ends, the cached delegate runs
        ' OnDsGetAllCicloOperationCompleted, and userState travels with the call so a handler can
        ' tell overlapping requests apart.
        Me.InvokeAsync("DsGetAllCiclo", New Object(-1) {}, Me.DsGetAllCicloOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnDsGetAllCicloOperationCompleted(ByVal arg As Object)
        ' With no subscriber to DsGetAllCicloCompleted, the finished call is discarded here.
        If (Not (Me.DsGetAllCicloCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The handler receives the DataSet only through the args' Results array as copied
            ' here; Error set means Results should not be relied on.
            RaiseEvent DsGetAllCicloCompleted(Me, New DsGetAllCicloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DsGetAllDisciplina", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DsGetAllDisciplina() As System.Data.DataSet
        ' Same shape as the other parameterless list calls; the string must stay equal to this
        ' method's name because the base class looks up the SOAP metadata by that name.
        Dim results() As Object = Me.Invoke("DsGetAllDisciplina", New Object(-1) {})
        ' Renaming this method without changing the string above would make Invoke fail to find
        ' its metadata at run time, not at compile time.
        Return CType(results(0), System.Data.DataSet)
    End Function

    '''<remarks/> 
    Public Overloads Sub DsGetAllDisciplinaAsync()
        ' Delegates to the two-argument overload with no state object.
        Me.DsGetAllDisciplinaAsync(Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub DsGetAllDisciplinaAsync(ByVal userState As Object)
        ' The field stays Nothing until the first async call, so the check runs once per instance
        ' and later calls go straight to InvokeAsync.
        If (Me.DsGetAllDisciplinaOperationCompleted Is Nothing) Then
            Me.DsGetAllDisciplinaOperationCompleted = AddressOf Me.OnDsGetAllDisciplinaOperationCompleted
        End If
        ' The completion for this call is routed through OnDsGetAllDisciplinaOperationCompleted by
        ' way of the cached delegate.
        Me.InvokeAsync("DsGetAllDisciplina", New Object(-1) {}, Me.DsGetAllDisciplinaOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnDsGetAllDisciplinaOperationCompleted(ByVal arg As Object)
        ' Skips building DsGetAllDisciplinaCompletedEventArgs when no code listens for the event.
        If (Not (Me.DsGetAllDisciplinaCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Sender is this proxy instance, so one handler attached to several proxies can tell
            ' which one finished.
            RaiseEvent DsGetAllDisciplinaCompleted(Me, New DsGetAllDisciplinaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DsGetAllEscalao", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DsGetAllEscalao() As System.Data.DataSet
        ' An empty argument array because the remote call takes no parameters; adding a parameter
        ' to the method would also need a value placed in this array in the same position.
        Dim results() As Object = Me.Invoke("DsGetAllEscalao", New Object(-1) {})
        ' A wrong or empty payload surfaces here as Nothing or as an InvalidCastException, not
        ' earlier in Invoke.
        Return CType(results(0), System.Data.DataSet)
    End Function

    '''<remarks/> 
    Public Overloads Sub DsGetAllEscalaoAsync()
        ' Forwards with Nothing so the async path has a single implementation.
        Me.DsGetAllEscalaoAsync(Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub DsGetAllEscalaoAsync(ByVal userState As Object)
        ' First use wires OnDsGetAllEscalaoOperationCompleted into the cached delegate; later
        ' calls reuse it.
        If (Me.DsGetAllEscalaoOperationCompleted Is Nothing) Then
            Me.DsGetAllEscalaoOperationCompleted = AddressOf Me.OnDsGetAllEscalaoOperationCompleted
        End If
        ' The empty array must match the synchronous call above, since both send the same
        ' operation.
        Me.InvokeAsync("DsGetAllEscalao", New Object(-1) {}, Me.DsGetAllEscalaoOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnDsGetAllEscalaoOperationCompleted(ByVal arg As Object)
        ' Only acts when a handler is attached to DsGetAllEscalaoCompleted.
        If (Not (Me.DsGetAllEscalaoCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' All four completion values are forwarded as received, including UserState from the
            ' Async call that started this request.
            RaiseEvent DsGetAllEscalaoCompleted(Me, New DsGetAllEscalaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DsGetAllHorario", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DsGetAllHorario() As System.Data.DataSet
        ' Blocks the calling thread for the full round trip, so the Async overloads are the choice
        ' where the caller must stay responsive.
        Dim results() As Object = Me.Invoke("DsGetAllHorario", New Object(-1) {})
        ' Element 0 is the return value; there are no out parameters, so no other elements are
        ' read.
        Return CType(results(0), System.Data.DataSet)
    End Function

    '''<remarks/> 
    Public Overloads Sub DsGetAllHorarioAsync()
        ' Single-argument path for callers that do not need to tell concurrent calls apart.
        Me.DsGetAllHorarioAsync(Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub DsGetAllHorarioAsync(ByVal userState As Object)
        ' Lazily binds the private completion handler the first time an async Horario request is
        ' made.
        If (Me.DsGetAllHorarioOperationCompleted Is Nothing) Then
            Me.DsGetAllHorarioOperationCompleted = AddressOf Me.OnDsGetAllHorarioOperationCompleted
        End If
        ' Completion later runs OnDsGetAllHorarioOperationCompleted with the record InvokeAsync
        ' builds.
        Me.InvokeAsync("DsGetAllHorario", New Object(-1) {}, Me.DsGetAllHorarioOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnDsGetAllHorarioOperationCompleted(ByVal arg As Object)
        ' No handler attached means the result of the async call is never read.
        If (Not (Me.DsGetAllHorarioCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Wraps the raw completion record in the Horario-specific args type that the event
            ' declares.
            RaiseEvent DsGetAllHorarioCompleted(Me, New DsGetAllHorarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DsGetAllTurma", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DsGetAllTurma() As System.Data.DataSet
        ' Sends a request with no body parameters and waits for the DataSet reply.
        Dim results() As Object = Me.Invoke("DsGetAllTurma", New Object(-1) {})
        ' Cast to DataSet; Nothing comes back unchanged when the service sends no value.
        Return CType(results(0), System.Data.DataSet)
    End Function

    '''<remarks/> 
    Public Overloads Sub DsGetAllTurmaAsync()
        ' Supplies Nothing for userState and defers to the full overload.
        Me.DsGetAllTurmaAsync(Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub DsGetAllTurmaAsync(ByVal userState As Object)
        ' Ensures the callback field points at OnDsGetAllTurmaOperationCompleted before any call
        ' is queued.
        If (Me.DsGetAllTurmaOperationCompleted Is Nothing) Then
            Me.DsGetAllTurmaOperationCompleted = AddressOf Me.OnDsGetAllTurmaOperationCompleted
        End If
        ' Queues the request and returns; nothing is returned to the caller directly.
        Me.InvokeAsync("DsGetAllTurma", New Object(-1) {}, Me.DsGetAllTurmaOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnDsGetAllTurmaOperationCompleted(ByVal arg As Object)
        ' Avoids unpacking the completion record when nobody has subscribed to
        ' DsGetAllTurmaCompleted.
        If (Not (Me.DsGetAllTurmaCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Passes the result, any error, the cancellation flag and the caller's state through
            ' unchanged.
            RaiseEvent DsGetAllTurmaCompleted(Me, New DsGetAllTurmaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DsGetAllUtilizador", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DsGetAllUtilizador() As System.Data.DataSet
        ' Parameterless list call; the operation name string must stay in step with the method
        ' name and the SOAP action attribute.
        Dim results() As Object = Me.Invoke("DsGetAllUtilizador", New Object(-1) {})
        ' Returns the DataSet from element 0, or Nothing for an empty reply.
        Return CType(results(0), System.Data.DataSet)
    End Function

    '''<remarks/> 
    Public Overloads Sub DsGetAllUtilizadorAsync()
        ' Forwards with Nothing as state.
        Me.DsGetAllUtilizadorAsync(Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub DsGetAllUtilizadorAsync(ByVal userState As Object)
        ' Cached delegate is created once per proxy instance and shared by all later Utilizador
        ' list calls.
        If (Me.DsGetAllUtilizadorOperationCompleted Is Nothing) Then
            Me.DsGetAllUtilizadorOperationCompleted = AddressOf Me.OnDsGetAllUtilizadorOperationCompleted
        End If
        ' The same operation name as the blocking call, so both paths hit the same remote method.
        Me.InvokeAsync("DsGetAllUtilizador", New Object(-1) {}, Me.DsGetAllUtilizadorOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnDsGetAllUtilizadorOperationCompleted(ByVal arg As Object)
        ' No subscriber means the completion is ignored.
        If (Not (Me.DsGetAllUtilizadorCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The args object carries whatever Error the call produced; this handler does not
            ' inspect or rethrow it.
            RaiseEvent DsGetAllUtilizadorCompleted(Me, New DsGetAllUtilizadorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DsGetListaEscaloes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DsGetListaEscaloes() As System.Data.DataSet
        ' Zero-element argument array for a call without parameters.
        Dim results() As Object = Me.Invoke("DsGetListaEscaloes", New Object(-1) {})
        ' Casts element 0; a non-DataSet payload raises InvalidCastException here.
        Return CType(results(0), System.Data.DataSet)
    End Function

    '''<remarks/> 
    Public Overloads Sub DsGetListaEscaloesAsync()
        ' Calls the full overload with no state object.
        Me.DsGetListaEscaloesAsync(Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub DsGetListaEscaloesAsync(ByVal userState As Object)
        ' First async call binds OnDsGetListaEscaloesOperationCompleted; afterwards the field is
        ' reused.
        If (Me.DsGetListaEscaloesOperationCompleted Is Nothing) Then
            Me.DsGetListaEscaloesOperationCompleted = AddressOf Me.OnDsGetListaEscaloesOperationCompleted
        End If
        ' Returns immediately; the result arrives only through DsGetListaEscaloesCompleted.
        Me.InvokeAsync("DsGetListaEscaloes", New Object(-1) {}, Me.DsGetListaEscaloesOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnDsGetListaEscaloesOperationCompleted(ByVal arg As Object)
        ' Skips raising when no handler is attached.
        If (Not (Me.DsGetListaEscaloesCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Forwards the completion values into the operation-specific args type.
            RaiseEvent DsGetListaEscaloesCompleted(Me, New DsGetListaEscaloesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DsGetRefeicoes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DsGetRefeicoes(ByVal UtilizadorID As Long, ByVal DataInicio As Date, ByVal DataFim As Date) As System.Data.DataSet
        ' Values go in signature order UtilizadorID, DataInicio, DataFim; because both dates share
        ' the Date type, swapping them here would still compile but would send the start date as
        ' DataFim, so a range such as 1 to 31 would reach the service reversed.
        Dim results() As Object = Me.Invoke("DsGetRefeicoes", New Object() {UtilizadorID, DataInicio, DataFim})
        ' The DataSet comes from element 0; no check is made here that DataInicio is before
        ' DataFim, so that rule, if any, is left to the service.
        Return CType(results(0), System.Data.DataSet)
    End Function

    '''<remarks/> 
    Public Overloads Sub DsGetRefeicoesAsync(ByVal UtilizadorID As Long, ByVal DataInicio As Date, ByVal DataFim As Date)
        ' Forwards all three values plus Nothing as state, keeping one implementation of the async
        ' call.
        Me.DsGetRefeicoesAsync(UtilizadorID, DataInicio, DataFim, Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub DsGetRefeicoesAsync(ByVal UtilizadorID As Long, ByVal DataInicio As Date, ByVal DataFim As Date, ByVal userState As Object)
        ' Binds the Refeicoes completion handler on first use of this overload.
        If (Me.DsGetRefeicoesOperationCompleted Is Nothing) Then
            Me.DsGetRefeicoesOperationCompleted = AddressOf Me.OnDsGetRefeicoesOperationCompleted
        End If
        ' This array must list the same values in the same order as the blocking call above, or
        ' the two paths would send different requests.
        Me.InvokeAsync("DsGetRefeicoes", New Object() {UtilizadorID, DataInicio, DataFim}, Me.DsGetRefeicoesOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnDsGetRefeicoesOperationCompleted(ByVal arg As Object)
        ' Acts only when DsGetRefeicoesCompleted has a subscriber.
        If (Not (Me.DsGetRefeicoesCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' UserState here is the object passed to the four-argument Async overload, or Nothing
            ' if the three-argument one was used.
            RaiseEvent DsGetRefeicoesCompleted(Me, New DsGetRefeicoesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DsGetMovimentos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function DsGetMovimentos(ByVal UtilizadorID As Long, ByVal tipoConta As ContaTipos, ByVal DataInicio As Date, ByVal DataFim As Date) As System.Data.DataSet
        ' Four values in signature order, with tipoConta second; the ContaTipos value is
        ' serialized under that parameter name by the protocol's XML serializer, so its position
        ' here must match the signature.
        Dim results() As Object = Me.Invoke("DsGetMovimentos", New Object() {UtilizadorID, tipoConta, DataInicio, DataFim})
        ' Element 0 holds the DataSet; an empty reply yields Nothing.
        Return CType(results(0), System.Data.DataSet)
    End Function

    '''<remarks/> 
    Public Overloads Sub DsGetMovimentosAsync(ByVal UtilizadorID As Long, ByVal tipoConta As ContaTipos, ByVal DataInicio As Date, ByVal DataFim As Date)
        ' Forwards the four arguments and Nothing for state.
        Me.DsGetMovimentosAsync(UtilizadorID, tipoConta, DataInicio, DataFim, Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub DsGetMovimentosAsync(ByVal UtilizadorID As Long, ByVal tipoConta As ContaTipos, ByVal DataInicio As Date, ByVal DataFim As Date, ByVal userState As Object)
        ' Lazily sets the delegate for OnDsGetMovimentosOperationCompleted.
        If (Me.DsGetMovimentosOperationCompleted Is Nothing) Then
            Me.DsGetMovimentosOperationCompleted = AddressOf Me.OnDsGetMovimentosOperationCompleted
        End If
        ' The same four-value array as the blocking call, in the same order.
        Me.InvokeAsync("DsGetMovimentos", New Object() {UtilizadorID, tipoConta, DataInicio, DataFim}, Me.DsGetMovimentosOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnDsGetMovimentosOperationCompleted(ByVal arg As Object)
        ' Nothing is raised when no code listens for DsGetMovimentosCompleted.
        If (Not (Me.DsGetMovimentosCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Results, Error, Cancelled and UserState are copied unchanged into the Movimentos
            ' args.
            RaiseEvent DsGetMovimentosCompleted(Me, New DsGetMovimentosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetUtilizadorByExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetUtilizadorByExternalID(ByVal externalid As String) As WSUtilizador
        ' The string is sent as-is; this method does not check for Nothing or an empty value, so
        ' those cases reach the serializer and the service unchanged.
        Dim results() As Object = Me.Invoke("GetUtilizadorByExternalID", New Object() {externalid})
        ' The result is a WSUtilizador object, not a DataSet; when the reply carries no object the
        ' cast gives Nothing, so callers must test for it before reading fields.
        Return CType(results(0), WSUtilizador)
    End Function

    '''<remarks/> 
    Public Overloads Sub GetUtilizadorByExternalIDAsync(ByVal externalid As String)
        ' Forwards externalid with Nothing as state.
        Me.GetUtilizadorByExternalIDAsync(externalid, Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub GetUtilizadorByExternalIDAsync(ByVal externalid As String, ByVal userState As Object)
        ' First async lookup by external id binds the completion delegate; later lookups reuse it.
        If (Me.GetUtilizadorByExternalIDOperationCompleted Is Nothing) Then
            Me.GetUtilizadorByExternalIDOperationCompleted = AddressOf Me.OnGetUtilizadorByExternalIDOperationCompleted
        End If
        ' The single-element array holds externalid in the position of the method's only
        ' parameter.
        Me.InvokeAsync("GetUtilizadorByExternalID", New Object() {externalid}, Me.GetUtilizadorByExternalIDOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnGetUtilizadorByExternalIDOperationCompleted(ByVal arg As Object)
        ' Skips the work when GetUtilizadorByExternalIDCompleted has no subscriber.
        If (Not (Me.GetUtilizadorByExternalIDCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Forwards the completion record into the lookup's own args type.
            RaiseEvent GetUtilizadorByExternalIDCompleted(Me, New GetUtilizadorByExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCiclo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetCiclo(ByVal id As Long) As WSCiclo
        ' The Long id is boxed into the one-element argument array and serialized as the method's
        ' id parameter.
        Dim results() As Object = Me.Invoke("GetCiclo", New Object() {id})
        ' The cast targets WSCiclo; Nothing comes back when the reply has no object.
        Return CType(results(0), WSCiclo)
    End Function

    '''<remarks/> 
    Public Overloads Sub GetCicloAsync(ByVal id As Long)
        ' Forwards id with no state object.
        Me.GetCicloAsync(id, Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub GetCicloAsync(ByVal id As Long, ByVal userState As Object)
        ' Binds OnGetCicloOperationCompleted once per proxy instance.
        If (Me.GetCicloOperationCompleted Is Nothing) Then
            Me.GetCicloOperationCompleted = AddressOf Me.OnGetCicloOperationCompleted
        End If
        ' Queues the request; the WSCiclo arrives only through GetCicloCompleted.
        Me.InvokeAsync("GetCiclo", New Object() {id}, Me.GetCicloOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnGetCicloOperationCompleted(ByVal arg As Object)
        ' No subscriber means the reply is ignored.
        If (Not (Me.GetCicloCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Copies the completion values into GetCicloCompletedEventArgs.
            RaiseEvent GetCicloCompleted(Me, New GetCicloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDisciplina", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetDisciplina(ByVal id As Long) As WSDisciplina
        ' Same single-id shape as GetCiclo, sent under the GetDisciplina operation name.
        Dim results() As Object = Me.Invoke("GetDisciplina", New Object() {id})
        ' Casts element 0 to WSDisciplina.
        Return CType(results(0), WSDisciplina)
    End Function

    '''<remarks/> 
    Public Overloads Sub GetDisciplinaAsync(ByVal id As Long)
        ' Forwards with Nothing for userState.
        Me.GetDisciplinaAsync(id, Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub GetDisciplinaAsync(ByVal id As Long, ByVal userState As Object)
        ' Lazily creates the Disciplina completion delegate.
        If (Me.GetDisciplinaOperationCompleted Is Nothing) Then
            Me.GetDisciplinaOperationCompleted = AddressOf Me.OnGetDisciplinaOperationCompleted
        End If
        ' The id is the only element, matching the method's single parameter.
        Me.InvokeAsync("GetDisciplina", New Object() {id}, Me.GetDisciplinaOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnGetDisciplinaOperationCompleted(ByVal arg As Object)
        ' Only proceeds if GetDisciplinaCompleted has a handler.
        If (Not (Me.GetDisciplinaCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The completion values are forwarded unchanged.
            RaiseEvent GetDisciplinaCompleted(Me, New GetDisciplinaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetEscalao", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetEscalao(ByVal id As Long) As WSEscalao
        ' Sends the id and blocks for the WSEscalao reply.
        Dim results() As Object = Me.Invoke("GetEscalao", New Object() {id})
        ' A reply without an object gives Nothing here.
        Return CType(results(0), WSEscalao)
    End Function

    '''<remarks/> 
    Public Overloads Sub GetEscalaoAsync(ByVal id As Long)
        ' Single-argument form with no state.
        Me.GetEscalaoAsync(id, Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub GetEscalaoAsync(ByVal id As Long, ByVal userState As Object)
        ' First async call binds OnGetEscalaoOperationCompleted.
        If (Me.GetEscalaoOperationCompleted Is Nothing) Then
            Me.GetEscalaoOperationCompleted = AddressOf Me.OnGetEscalaoOperationCompleted
        End If
        ' Returns at once; the outcome is delivered through GetEscalaoCompleted.
        Me.InvokeAsync("GetEscalao", New Object() {id}, Me.GetEscalaoOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnGetEscalaoOperationCompleted(ByVal arg As Object)
        ' Skipped when no handler is attached.
        If (Not (Me.GetEscalaoCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Wraps the completion record in GetEscalaoCompletedEventArgs.
            RaiseEvent GetEscalaoCompleted(Me, New GetEscalaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetHorario", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetHorario(ByVal id As Long) As WSHorario
        ' Sends the id under the GetHorario operation name and waits for the reply.
        Dim results() As Object = Me.Invoke("GetHorario", New Object() {id})
        ' Element 0 is cast to WSHorario.
        Return CType(results(0), WSHorario)
    End Function

    '''<remarks/> 
    Public Overloads Sub GetHorarioAsync(ByVal id As Long)
        ' Passes Nothing for state.
        Me.GetHorarioAsync(id, Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub GetHorarioAsync(ByVal id As Long, ByVal userState As Object)
        ' Caches the delegate to OnGetHorarioOperationCompleted on first use.
        If (Me.GetHorarioOperationCompleted Is Nothing) Then
            Me.GetHorarioOperationCompleted = AddressOf Me.OnGetHorarioOperationCompleted
        End If
        ' The one-element array mirrors the blocking call's argument.
        Me.InvokeAsync("GetHorario", New Object() {id}, Me.GetHorarioOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnGetHorarioOperationCompleted(ByVal arg As Object)
        ' Does nothing without a GetHorarioCompleted subscriber.
        If (Not (Me.GetHorarioCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Forwards result, error, cancellation flag and state.
            RaiseEvent GetHorarioCompleted(Me, New GetHorarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetUtilizadorGrupo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetUtilizadorGrupo(ByVal id As Long) As WSUtilizadorGrupo
        ' Looks up one group by id; the string must match this method's name for Invoke to find
        ' its metadata.
        Dim results() As Object = Me.Invoke("GetUtilizadorGrupo", New Object() {id})
        ' Cast to WSUtilizadorGrupo; Nothing when the reply is empty.
        Return CType(results(0), WSUtilizadorGrupo)
    End Function

    '''<remarks/> 
    Public Overloads Sub GetUtilizadorGrupoAsync(ByVal id As Long)
        ' Forwards with no state object.
        Me.GetUtilizadorGrupoAsync(id, Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub GetUtilizadorGrupoAsync(ByVal id As Long, ByVal userState As Object)
        ' Binds the group completion handler on the first async call.
        If (Me.GetUtilizadorGrupoOperationCompleted Is Nothing) Then
            Me.GetUtilizadorGrupoOperationCompleted = AddressOf Me.OnGetUtilizadorGrupoOperationCompleted
        End If
        ' Queues the lookup; the reply arrives through GetUtilizadorGrupoCompleted.
        Me.InvokeAsync("GetUtilizadorGrupo", New Object() {id}, Me.GetUtilizadorGrupoOperationCompleted, userState)
    End Sub

    '''<remarks/> 
    Private Sub OnGetUtilizadorGrupoOperationCompleted(ByVal arg As Object)
        ' Ignores completion when no handler is attached.
        If (Not (Me.GetUtilizadorGrupoCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Copies the four completion values into the group's args type.
            RaiseEvent GetUtilizadorGrupoCompleted(Me, New GetUtilizadorGrupoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>  
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTurma", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetTurma(ByVal id As Long) As WSTurma
        ' Sends the id and blocks until the WSTurma reply or a fault.
        Dim results() As Object = Me.Invoke("GetTurma", New Object() {id})
        ' Element 0 is cast to WSTurma, giving Nothing when the reply holds no object.
        Return CType(results(0), WSTurma)
    End Function

    '''<remarks/> 
    Public Overloads Sub GetTurmaAsync(ByVal id As Long)
        ' Forwards id with Nothing as userState.
        Me.GetTurmaAsync(id, Nothing)
    End Sub

    '''<remarks/> 
    Public Overloads Sub GetTurmaAsync(ByVal id As Long, ByVal userState As Object)
        ' On first use, points the cached delegate at OnGetTurmaOperationCompleted, so the
        ' completion is routed through that handler.
        If (Me.GetTurmaOperationCompleted Is Nothing) Then
            Me.GetTurmaOperationCompleted = AddressOf Me.OnGetTurmaOperationCompleted
        End If
        ' Returns without waiting; the WSTurma is reached through the completion routed by the
        ' delegate set above.
        Me.InvokeAsync("GetTurma", New Object() {id}, Me.GetTurmaOperationCompleted, userState)
    End Sub

End Class

End Namespace
