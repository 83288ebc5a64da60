' Forwards remote SOAP operations: each operation has a blocking method that calls Invoke and
' casts the first result, plus async overloads that call InvokeAsync. The async path stores a
' completion callback in a per-operation field the first time it is needed and passes the caller's
' userState through. On completion, it wraps the framework's InvokeCompletedEventArgs in an
' operation-specific event args object and raises it through that operation's event. The operation
' name string passed to Invoke or InvokeAsync must match a proxy method that carries
' SoapDocumentMethod metadata, because the base class finds the SOAP action and parameter layout
' by that name.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Sige3ws
    
    Partial Public Class SIGE3WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts the operation without blocking; the reply arrives later through
        ''' RetornarSaldoSubsidioCompleted, not as a return value, so callers must subscribe before
        ''' calling or the result is lost.
        ''' </summary>
        Public Overloads Sub RetornarSaldoSubsidioAsync(ByVal UtilizadorID As Long, ByVal userState As Object)
            ' The callback delegate is created only on the first async call and reused afterwards,
            ' so repeated calls share one delegate instead of allocating a new one each time.
            If (Me.RetornarSaldoSubsidioOperationCompleted Is Nothing) Then
                Me.RetornarSaldoSubsidioOperationCompleted = AddressOf Me.OnRetornarSaldoSubsidioOperationCompleted
            End If
            ' InvokeAsync returns at once and later runs the stored callback through the
            ' synchronization context captured at this call, so on a UI thread the completed event
            ' fires on that thread. userState comes back in the event args to tell concurrent
            ' calls apart and is the key CancelAsync uses; the base class expects a non-null
            ' userState to be unique among pending calls.
            Me.InvokeAsync("RetornarSaldoSubsidio", New Object() {UtilizadorID}, Me.RetornarSaldoSubsidioOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridges the untyped base-class callback to the typed public event; arg is the completion
        ''' object the base class built for the InvokeAsync call above.
        ''' </summary>
        Private Sub OnRetornarSaldoSubsidioOperationCompleted(ByVal arg As Object)
            ' The test reads the hidden backing field VB creates for the event, which is Nothing
            ' while no handler is attached; in that case the reply, including any error or
            ' cancellation, is silently dropped.
            If (Not (Me.RetornarSaldoSubsidioCompletedEvent) Is Nothing) Then
                ' The cast cannot fail for callbacks queued by InvokeAsync, since the base class
                ' always hands over an InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four pieces are passed on so a handler can check Error and Cancelled before
                ' touching the results, which are not meaningful when the call failed or was
                ' cancelled.
                RaiseEvent RetornarSaldoSubsidioCompleted(Me, New RetornarSaldoSubsidioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal with wrapped parameters: the request body is one element named after
        ''' the operation, with a child element per parameter named after the VB parameter, so
        ''' renaming UtilizadorID or valor changes the XML the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetSaldoManuais", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetSaldoManuais(ByVal UtilizadorID As Long, ByVal valor As Decimal) As ResultOfBoolean
            ' Blocks the calling thread until the response arrives or the client Timeout elapses;
            ' a SOAP fault from the service surfaces as a SoapException here rather than as a
            ' value. The array order must follow the parameter order of this method.
            Dim results() As Object = Me.Invoke("SetSaldoManuais", New Object() {UtilizadorID, valor})
            ' Index 0 of the Invoke result holds the return value; if the response has no return
            ' element it stays Nothing after the cast, so callers should check for Nothing before
            ' reading members.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload that starts the call with no userState, so the completed event
        ''' cannot tell this call apart from other pending ones by state.
        ''' </summary>
        Public Overloads Sub SetSaldoManuaisAsync(ByVal UtilizadorID As Long, ByVal valor As Decimal)
            Me.SetSaldoManuaisAsync(UtilizadorID, valor, Nothing)
        End Sub
        
        ''' <summary>
        ''' Two values travel in the request: the Long id and the Decimal, which is serialized with
        ''' its full decimal precision rather than as a floating-point number.
        ''' </summary>
        Public Overloads Sub SetSaldoManuaisAsync(ByVal UtilizadorID As Long, ByVal valor As Decimal, ByVal userState As Object)
            ' Same lazy set-up of the completion delegate as the other async overloads; the field
            ' is shared by every SetSaldoManuais async call on this instance.
            If (Me.SetSaldoManuaisOperationCompleted Is Nothing) Then
                Me.SetSaldoManuaisOperationCompleted = AddressOf Me.OnSetSaldoManuaisOperationCompleted
            End If
            ' The argument array built here must keep the same order and types as the blocking
            ' SetSaldoManuais signature, because the base class serializes it against that
            ' method's metadata.
            Me.InvokeAsync("SetSaldoManuais", New Object() {UtilizadorID, valor}, Me.SetSaldoManuaisOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per completed SetSaldoManuais async call, on the context captured when that
        ''' call started.
        ''' </summary>
        Private Sub OnSetSaldoManuaisOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, nothing is raised and any failure reported by the service goes
            ' unnoticed.
            If (Not (Me.SetSaldoManuaisCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the raw Results array along with the error, cancel flag and
                ' the caller's userState.
                RaiseEvent SetSaldoManuaisCompleted(Me, New SetSaldoManuaisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only an id and, like SetSaldoManuais, gets back a ResultOfBoolean wrapper rather
        ''' than a plain value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RetornarSaldoManuais", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetornarSaldoManuais(ByVal UtilizadorID As Long) As ResultOfBoolean
            ' One-element argument array; the Long is written into the wrapped request element
            ' under the parameter name UtilizadorID.
            Dim results() As Object = Me.Invoke("RetornarSaldoManuais", New Object() {UtilizadorID})
            ' A response whose type does not match ResultOfBoolean raises InvalidCastException at
            ' this cast rather than returning Nothing.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload below with Nothing as userState.
        ''' </summary>
        Public Overloads Sub RetornarSaldoManuaisAsync(ByVal UtilizadorID As Long)
            Me.RetornarSaldoManuaisAsync(UtilizadorID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate pattern; the delegate stored in
        ''' RetornarSaldoManuaisOperationCompleted stays bound to this instance for its lifetime.
        ''' </summary>
        Public Overloads Sub RetornarSaldoManuaisAsync(ByVal UtilizadorID As Long, ByVal userState As Object)
            If (Me.RetornarSaldoManuaisOperationCompleted Is Nothing) Then
                Me.RetornarSaldoManuaisOperationCompleted = AddressOf Me.OnRetornarSaldoManuaisOperationCompleted
            End If
            ' Queues the request and returns; the outcome is delivered only through
            ' RetornarSaldoManuaisCompleted.
            Me.InvokeAsync("RetornarSaldoManuais", New Object() {UtilizadorID}, Me.RetornarSaldoManuaisOperationCompleted, userState)
        End Sub
        
        Private Sub OnRetornarSaldoManuaisOperationCompleted(ByVal arg As Object)
            ' The reply is discarded when no handler is attached to RetornarSaldoManuaisCompleted.
            If (Not (Me.RetornarSaldoManuaisCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RetornarSaldoManuaisCompleted(Me, New RetornarSaldoManuaisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a bare array of Long ids for the given TurmaID instead of a result wrapper, so
        ''' failures show up only as SoapException and not as a status object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/QuemEstaNaEscola", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function QuemEstaNaEscola(ByVal TurmaID As Long) As Long()
            ' TurmaID is the only argument, placed in a one-element array.
            Dim results() As Object = Me.Invoke("QuemEstaNaEscola", New Object() {TurmaID})
            ' The cast keeps Nothing as Nothing, so a reply without the array element yields
            ' Nothing and callers must test it before reading Length or indexing.
            Return CType(results(0),Long())
        End Function
        
        ''' <summary>
        ''' Convenience overload passing Nothing as userState.
        ''' </summary>
        Public Overloads Sub QuemEstaNaEscolaAsync(ByVal TurmaID As Long)
            Me.QuemEstaNaEscolaAsync(TurmaID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is created once per instance and reused for every later
        ''' QuemEstaNaEscola async call.
        ''' </summary>
        Public Overloads Sub QuemEstaNaEscolaAsync(ByVal TurmaID As Long, ByVal userState As Object)
            If (Me.QuemEstaNaEscolaOperationCompleted Is Nothing) Then
                Me.QuemEstaNaEscolaOperationCompleted = AddressOf Me.OnQuemEstaNaEscolaOperationCompleted
            End If
            ' The Long array result is read later from the Results carried by the completed event
            ' args.
            Me.InvokeAsync("QuemEstaNaEscola", New Object() {TurmaID}, Me.QuemEstaNaEscolaOperationCompleted, userState)
        End Sub
        
        Private Sub OnQuemEstaNaEscolaOperationCompleted(ByVal arg As Object)
            ' Dropped silently when QuemEstaNaEscolaCompleted has no subscriber.
            If (Not (Me.QuemEstaNaEscolaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent QuemEstaNaEscolaCompleted(Me, New QuemEstaNaEscolaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends three values, an id, an amount and free text, and gets a ResultOfBoolean wrapper
        ''' back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Multa", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Multa(ByVal UtilizadorID As Long, ByVal Valor As Decimal, ByVal descricao As String) As ResultOfBoolean
            ' descricao is sent as a string element; the three values must stay in the order of
            ' the method parameters.
            Dim results() As Object = Me.Invoke("Multa", New Object() {UtilizadorID, Valor, descricao})
            ' The wrapper comes from results(0); a Nothing here means the response carried no
            ' return element.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub MultaAsync(ByVal UtilizadorID As Long, ByVal Valor As Decimal, ByVal descricao As String)
            Me.MultaAsync(UtilizadorID, Valor, descricao, Nothing)
        End Sub
        
        ''' <summary>
        ''' The four-argument overload adds userState so a caller can match each completion to the
        ''' request that started it when several run at once.
        ''' </summary>
        Public Overloads Sub MultaAsync(ByVal UtilizadorID As Long, ByVal Valor As Decimal, ByVal descricao As String, ByVal userState As Object)
            If (Me.MultaOperationCompleted Is Nothing) Then
                Me.MultaOperationCompleted = AddressOf Me.OnMultaOperationCompleted
            End If
            ' The same three values as the blocking call go into the array in the same order.
            Me.InvokeAsync("Multa", New Object() {UtilizadorID, Valor, descricao}, Me.MultaOperationCompleted, userState)
        End Sub
        
        Private Sub OnMultaOperationCompleted(ByVal arg As Object)
            ' As in the other handlers, the event backing field decides whether anything is
            ' raised.
            If (Not (Me.MultaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MultaCompleted(Me, New MultaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other operations, the first key here is a 32-bit Integer, so a value outside
        ''' the Int32 range cannot be passed and must be checked by the caller before calling.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Venda", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Venda(ByVal Processo As Integer, ByVal Valor As Decimal, ByVal descricao As String) As ResultOfBoolean
            ' Processo, Valor and descricao are serialized in this order under their parameter
            ' names.
            Dim results() As Object = Me.Invoke("Venda", New Object() {Processo, Valor, descricao})
            ' Returns the ResultOfBoolean wrapper found at index 0 of the response.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub VendaAsync(ByVal Processo As Integer, ByVal Valor As Decimal, ByVal descricao As String)
            Me.VendaAsync(Processo, Valor, descricao, Nothing)
        End Sub
        
        ''' <summary>
        ''' Integer Processo is boxed into the argument array just like the Long ids elsewhere; the
        ''' serializer uses the declared parameter type, not the boxed value, to pick the XML type.
        ''' </summary>
        Public Overloads Sub VendaAsync(ByVal Processo As Integer, ByVal Valor As Decimal, ByVal descricao As String, ByVal userState As Object)
            If (Me.VendaOperationCompleted Is Nothing) Then
                Me.VendaOperationCompleted = AddressOf Me.OnVendaOperationCompleted
            End If
            ' Completion is reported through VendaCompleted on the captured synchronization
            ' context.
            Me.InvokeAsync("Venda", New Object() {Processo, Valor, descricao}, Me.VendaOperationCompleted, userState)
        End Sub
        
        Private Sub OnVendaOperationCompleted(ByVal arg As Object)
            ' No handler means no event and the response is lost.
            If (Not (Me.VendaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VendaCompleted(Me, New VendaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two Long ids are sent together; the ResultOfBoolean reply carries the outcome.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AddGroupToUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddGroupToUser(ByVal UtilizadorID As Long, ByVal GrupoID As Long) As ResultOfBoolean
            ' Argument order UtilizadorID then GrupoID must mirror the method signature.
            Dim results() As Object = Me.Invoke("AddGroupToUser", New Object() {UtilizadorID, GrupoID})
            ' Nothing after the cast means the response lacked a return element.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub AddGroupToUserAsync(ByVal UtilizadorID As Long, ByVal GrupoID As Long)
            Me.AddGroupToUserAsync(UtilizadorID, GrupoID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses one delegate for all AddGroupToUser async calls on this instance.
        ''' </summary>
        Public Overloads Sub AddGroupToUserAsync(ByVal UtilizadorID As Long, ByVal GrupoID As Long, ByVal userState As Object)
            If (Me.AddGroupToUserOperationCompleted Is Nothing) Then
                Me.AddGroupToUserOperationCompleted = AddressOf Me.OnAddGroupToUserOperationCompleted
            End If
            ' Passes both ids in signature order and returns immediately.
            Me.InvokeAsync("AddGroupToUser", New Object() {UtilizadorID, GrupoID}, Me.AddGroupToUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddGroupToUserOperationCompleted(ByVal arg As Object)
            ' Raised only when AddGroupToUserCompleted has subscribers.
            If (Not (Me.AddGroupToUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddGroupToUserCompleted(Me, New AddGroupToUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same two ids as AddGroupToUser and returns the same wrapper type, so the two
        ''' calls can be handled by shared code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RemoveGroupFromUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RemoveGroupFromUser(ByVal UtilizadorID As Long, ByVal GrupoID As Long) As ResultOfBoolean
            ' Both ids travel in signature order.
            Dim results() As Object = Me.Invoke("RemoveGroupFromUser", New Object() {UtilizadorID, GrupoID})
            ' The wrapper is read from index 0 of the results.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub RemoveGroupFromUserAsync(ByVal UtilizadorID As Long, ByVal GrupoID As Long)
            Me.RemoveGroupFromUserAsync(UtilizadorID, GrupoID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds the completion callback, then starts the call.
        ''' </summary>
        Public Overloads Sub RemoveGroupFromUserAsync(ByVal UtilizadorID As Long, ByVal GrupoID As Long, ByVal userState As Object)
            If (Me.RemoveGroupFromUserOperationCompleted Is Nothing) Then
                Me.RemoveGroupFromUserOperationCompleted = AddressOf Me.OnRemoveGroupFromUserOperationCompleted
            End If
            ' Returns before the service replies; the outcome arrives through
            ' RemoveGroupFromUserCompleted.
            Me.InvokeAsync("RemoveGroupFromUser", New Object() {UtilizadorID, GrupoID}, Me.RemoveGroupFromUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoveGroupFromUserOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler is attached.
            If (Not (Me.RemoveGroupFromUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoveGroupFromUserCompleted(Me, New RemoveGroupFromUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation returning an array of WSAno items that the XML serializer builds
        ''' from the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllAnoWithExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllAnoWithExternalID() As WSAno()
            ' New Object(-1) {} has upper bound -1, which gives a zero-length array (Length 0); an
            ' empty array rather than Nothing is passed for an operation without parameters.
            Dim results() As Object = Me.Invoke("GetAllAnoWithExternalID", New Object(-1) {})
            ' Nothing stays Nothing through this cast, so callers should check before looping over
            ' the array.
            Return CType(results(0),WSAno())
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub GetAllAnoWithExternalIDAsync()
            Me.GetAllAnoWithExternalIDAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The same empty-argument pattern applies to the async form.
        ''' </summary>
        Public Overloads Sub GetAllAnoWithExternalIDAsync(ByVal userState As Object)
            If (Me.GetAllAnoWithExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllAnoWithExternalIDOperationCompleted = AddressOf Me.OnGetAllAnoWithExternalIDOperationCompleted
            End If
            ' Zero-length argument array again, because the operation takes no parameters.
            Me.InvokeAsync("GetAllAnoWithExternalID", New Object(-1) {}, Me.GetAllAnoWithExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllAnoWithExternalIDOperationCompleted(ByVal arg As Object)
            ' Dropped if GetAllAnoWithExternalIDCompleted has no handler.
            If (Not (Me.GetAllAnoWithExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllAnoWithExternalIDCompleted(Me, New GetAllAnoWithExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as GetAllAnoWithExternalID but invokes a separate remote operation; only the
        ''' operation name and SOAP action differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllAnoWithoutExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllAnoWithoutExternalID() As WSAno()
            ' No parameters, so an empty argument array is sent.
            Dim results() As Object = Me.Invoke("GetAllAnoWithoutExternalID", New Object(-1) {})
            ' Returns the WSAno array from index 0; it may be Nothing.
            Return CType(results(0),WSAno())
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub GetAllAnoWithoutExternalIDAsync()
            Me.GetAllAnoWithoutExternalIDAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the completion delegate on the first use only.
        ''' </summary>
        Public Overloads Sub GetAllAnoWithoutExternalIDAsync(ByVal userState As Object)
            If (Me.GetAllAnoWithoutExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllAnoWithoutExternalIDOperationCompleted = AddressOf Me.OnGetAllAnoWithoutExternalIDOperationCompleted
            End If
            ' Empty argument array with the caller's userState.
            Me.InvokeAsync("GetAllAnoWithoutExternalID", New Object(-1) {}, Me.GetAllAnoWithoutExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllAnoWithoutExternalIDOperationCompleted(ByVal arg As Object)
            ' Raised only when handlers exist.
            If (Not (Me.GetAllAnoWithoutExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllAnoWithoutExternalIDCompleted(Me, New GetAllAnoWithoutExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation returning WSCiclo items.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllCicloWithExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllCicloWithExternalID() As WSCiclo()
            ' Zero-length argument array for a call without parameters.
            Dim results() As Object = Me.Invoke("GetAllCicloWithExternalID", New Object(-1) {})
            ' The array cast keeps Nothing as Nothing.
            Return CType(results(0),WSCiclo())
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub GetAllCicloWithExternalIDAsync()
            Me.GetAllCicloWithExternalIDAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily stores the completion callback before starting the call.
        ''' </summary>
        Public Overloads Sub GetAllCicloWithExternalIDAsync(ByVal userState As Object)
            If (Me.GetAllCicloWithExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllCicloWithExternalIDOperationCompleted = AddressOf Me.OnGetAllCicloWithExternalIDOperationCompleted
            End If
            ' Completion arrives through GetAllCicloWithExternalIDCompleted.
            Me.InvokeAsync("GetAllCicloWithExternalID", New Object(-1) {}, Me.GetAllCicloWithExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllCicloWithExternalIDOperationCompleted(ByVal arg As Object)
            ' The result is discarded without a subscriber.
            If (Not (Me.GetAllCicloWithExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllCicloWithExternalIDCompleted(Me, New GetAllCicloWithExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Companion of GetAllCicloWithExternalID with the same return type but a different remote
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllCicloWithoutExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllCicloWithoutExternalID() As WSCiclo()
            ' No parameters are sent.
            Dim results() As Object = Me.Invoke("GetAllCicloWithoutExternalID", New Object(-1) {})
            ' Index 0 holds the WSCiclo array or Nothing.
            Return CType(results(0),WSCiclo())
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub GetAllCicloWithoutExternalIDAsync()
            Me.GetAllCicloWithoutExternalIDAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate setup as the other async overloads.
        ''' </summary>
        Public Overloads Sub GetAllCicloWithoutExternalIDAsync(ByVal userState As Object)
            If (Me.GetAllCicloWithoutExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllCicloWithoutExternalIDOperationCompleted = AddressOf Me.OnGetAllCicloWithoutExternalIDOperationCompleted
            End If
            ' Starts the call and returns immediately.
            Me.InvokeAsync("GetAllCicloWithoutExternalID", New Object(-1) {}, Me.GetAllCicloWithoutExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllCicloWithoutExternalIDOperationCompleted(ByVal arg As Object)
            ' No event is raised without handlers.
            If (Not (Me.GetAllCicloWithoutExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllCicloWithoutExternalIDCompleted(Me, New GetAllCicloWithoutExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless operation returning WSDisciplina items.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllDisciplinaWithExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllDisciplinaWithExternalID() As WSDisciplina()
            ' Empty argument array, as for every parameterless operation here.
            Dim results() As Object = Me.Invoke("GetAllDisciplinaWithExternalID", New Object(-1) {})
            ' May return Nothing; check before iterating.
            Return CType(results(0),WSDisciplina())
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub GetAllDisciplinaWithExternalIDAsync()
            Me.GetAllDisciplinaWithExternalIDAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the completion delegate only once per instance.
        ''' </summary>
        Public Overloads Sub GetAllDisciplinaWithExternalIDAsync(ByVal userState As Object)
            If (Me.GetAllDisciplinaWithExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllDisciplinaWithExternalIDOperationCompleted = AddressOf Me.OnGetAllDisciplinaWithExternalIDOperationCompleted
            End If
            ' Result delivered later through GetAllDisciplinaWithExternalIDCompleted.
            Me.InvokeAsync("GetAllDisciplinaWithExternalID", New Object(-1) {}, Me.GetAllDisciplinaWithExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllDisciplinaWithExternalIDOperationCompleted(ByVal arg As Object)
            ' Skipped when nobody subscribes.
            If (Not (Me.GetAllDisciplinaWithExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllDisciplinaWithExternalIDCompleted(Me, New GetAllDisciplinaWithExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Companion of GetAllDisciplinaWithExternalID with the same return type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllDisciplinaWithoutExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllDisciplinaWithoutExternalID() As WSDisciplina()
            ' Nothing is sent beyond the operation itself.
            Dim results() As Object = Me.Invoke("GetAllDisciplinaWithoutExternalID", New Object(-1) {})
            ' The WSDisciplina array from index 0, possibly Nothing.
            Return CType(results(0),WSDisciplina())
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub GetAllDisciplinaWithoutExternalIDAsync()
            Me.GetAllDisciplinaWithoutExternalIDAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds the completion handler.
        ''' </summary>
        Public Overloads Sub GetAllDisciplinaWithoutExternalIDAsync(ByVal userState As Object)
            If (Me.GetAllDisciplinaWithoutExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllDisciplinaWithoutExternalIDOperationCompleted = AddressOf Me.OnGetAllDisciplinaWithoutExternalIDOperationCompleted
            End If
            ' Returns without waiting for the service.
            Me.InvokeAsync("GetAllDisciplinaWithoutExternalID", New Object(-1) {}, Me.GetAllDisciplinaWithoutExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllDisciplinaWithoutExternalIDOperationCompleted(ByVal arg As Object)
            ' Dropped if no handler is attached.
            If (Not (Me.GetAllDisciplinaWithoutExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllDisciplinaWithoutExternalIDCompleted(Me, New GetAllDisciplinaWithoutExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no input and returns a plain Boolean rather than a result wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PassarTodasParaSemTurma", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PassarTodasParaSemTurma() As Boolean
            ' Sends an empty argument array.
            Dim results() As Object = Me.Invoke("PassarTodasParaSemTurma", New Object(-1) {})
            ' Converting Nothing to Boolean in VB yields False, so a missing return element cannot
            ' be told apart from a genuine False reply.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub PassarTodasParaSemTurmaAsync()
            Me.PassarTodasParaSemTurmaAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the completion delegate the first time only.
        ''' </summary>
        Public Overloads Sub PassarTodasParaSemTurmaAsync(ByVal userState As Object)
            If (Me.PassarTodasParaSemTurmaOperationCompleted Is Nothing) Then
                Me.PassarTodasParaSemTurmaOperationCompleted = AddressOf Me.OnPassarTodasParaSemTurmaOperationCompleted
            End If
            ' The Boolean outcome arrives later inside the Results of the completed event args.
            Me.InvokeAsync("PassarTodasParaSemTurma", New Object(-1) {}, Me.PassarTodasParaSemTurmaOperationCompleted, userState)
        End Sub
        
        Private Sub OnPassarTodasParaSemTurmaOperationCompleted(ByVal arg As Object)
            ' Without handlers, the outcome is discarded.
            If (Not (Me.PassarTodasParaSemTurmaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PassarTodasParaSemTurmaCompleted(Me, New PassarTodasParaSemTurmaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a whole WSUtilizador object, which the XML serializer writes from its public
        ''' members, and gets back a ResultOfInt64 wrapper; the operation name is spelled exactly as
        ''' written, and it must stay that way to match the SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SalvarUtilzador2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalvarUtilzador2(ByVal utilizador As WSUtilizador) As ResultOfInt64
            ' The object is passed as the single wrapped parameter named utilizador.
            Dim results() As Object = Me.Invoke("SalvarUtilzador2", New Object() {utilizador})
            ' The ResultOfInt64 is read from index 0 and is Nothing if the response has no return
            ' element.
            Return CType(results(0),ResultOfInt64)
        End Function
        
        ''' <summary>
        ''' Forwards to the two-argument overload with Nothing as userState, so this call cannot be
        ''' picked out by state in the completed event.
        ''' </summary>
        Public Overloads Sub SalvarUtilzador2Async(ByVal utilizador As WSUtilizador)
            Me.SalvarUtilzador2Async(utilizador, Nothing)
        End Sub
        
    End Class
    
End Namespace
