' Client-side SOAP calls for a set of server operations, forming one part of a class that derives
' from SoapHttpClientProtocol. Most operations come in three forms: a blocking function that
' passes the operation name and an argument array to Invoke and casts the first returned value, an
' Async overload that only forwards with no user state, and an Async overload that creates a
' per-operation completion delegate on first use and starts InvokeAsync. When an asynchronous call
' finishes, the matching private On...OperationCompleted handler wraps the generic
' InvokeCompletedEventArgs in the operation's own event-args type and raises that operation's
' Completed event. The delegate fields and events are instance state shared by every call to the
' same operation on one proxy object.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.xml.Serialization

Namespace Sige3ws
    
    Partial Public Class SIGE3WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub SalvarUtilzador2Async(ByVal utilizador As WSUtilizador, ByVal userState As Object)
            ' The delegate is built on the first call and kept in the field, so every later
            ' SalvarUtilzador2 call on this proxy reuses it instead of allocating a new one per
            ' request.
            If (Me.SalvarUtilzador2OperationCompleted Is Nothing) Then
                Me.SalvarUtilzador2OperationCompleted = AddressOf Me.OnSalvarUtilzador2OperationCompleted
            End If
            ' The WSUtilizador object is the only element of the argument array, so the server
            ' receives it as the single wrapped parameter. userState comes back unchanged in the
            ' completion arguments, which lets a caller tell overlapping calls apart.
            Me.InvokeAsync("SalvarUtilzador2", New Object() {utilizador}, Me.SalvarUtilzador2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync completes. The parameter is typed Object because of the callback
        ''' signature and is cast to InvokeCompletedEventArgs below.
        ''' </summary>
        Private Sub OnSalvarUtilzador2OperationCompleted(ByVal arg As Object)
            ' SalvarUtilzador2CompletedEvent is the backing field of the SalvarUtilzador2Completed
            ' event. It is Nothing while no handler is attached, and in that case the result, any
            ' error and the cancel flag are dropped without notice.
            If (Not (Me.SalvarUtilzador2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied in that order into the typed
                ' args. A handler therefore sees a failed call through the Error property rather
                ' than through an exception thrown here.
                RaiseEvent SalvarUtilzador2Completed(Me, New SalvarUtilzador2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllEscalaoWithExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllEscalaoWithExternalID() As WSEscalao()
            ' New Object(-1) {} declares an array with upper bound -1, which means zero elements,
            ' so the request carries no parameters. The name string must match a method of this
            ' class, because Invoke reads the SOAP action and namespaces from that method's
            ' attribute. Invoke blocks until the response arrives and throws on a SOAP fault or
            ' transport error.
            Dim results() As Object = Me.Invoke("GetAllEscalaoWithExternalID", New Object(-1) {})
            ' Invoke returns the response values as an array whose element 0 is the return value.
            ' A nil return becomes Nothing here, and a value of another type raises
            ' InvalidCastException.
            Return CType(results(0),WSEscalao())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllEscalaoWithExternalIDAsync()
            ' Passing Nothing as userState means a completion handler cannot tell this call apart
            ' from other parameterless calls of the same operation by their state.
            Me.GetAllEscalaoWithExternalIDAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllEscalaoWithExternalIDAsync(ByVal userState As Object)
            ' Same lazy setup as for every operation: the delegate points at the private handler
            ' below and lives for as long as this proxy instance does.
            If (Me.GetAllEscalaoWithExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllEscalaoWithExternalIDOperationCompleted = AddressOf Me.OnGetAllEscalaoWithExternalIDOperationCompleted
            End If
            ' Returns at once. The response arrives later at
            ' OnGetAllEscalaoWithExternalIDOperationCompleted through the delegate stored just
            ' above.
            Me.InvokeAsync("GetAllEscalaoWithExternalID", New Object(-1) {}, Me.GetAllEscalaoWithExternalIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Does the same job for GetAllEscalaoWithExternalID that the SalvarUtilzador2 handler does
        ''' for its own operation.
        ''' </summary>
        Private Sub OnGetAllEscalaoWithExternalIDOperationCompleted(ByVal arg As Object)
            ' With no subscriber the WSEscalao array that was fetched is discarded, so a handler
            ' must be attached before the async call if its result is needed.
            If (Not (Me.GetAllEscalaoWithExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the raw Results array. Element 0 of that array holds the
                ' WSEscalao array, just as in the blocking version.
                RaiseEvent GetAllEscalaoWithExternalIDCompleted(Me, New GetAllEscalaoWithExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllEscalaoWithoutExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllEscalaoWithoutExternalID() As WSEscalao()
            ' The request has the same shape as GetAllEscalaoWithExternalID, with no parameters
            ' and a WSEscalao array returned. Only the operation name differs, so mixing up the
            ' two strings would quietly call the other operation.
            Dim results() As Object = Me.Invoke("GetAllEscalaoWithoutExternalID", New Object(-1) {})
            ' The cast has the same rules as the other array-returning calls: nil gives Nothing
            ' and a mismatched type throws.
            Return CType(results(0),WSEscalao())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllEscalaoWithoutExternalIDAsync()
            ' Forwards with a Nothing state to the two-argument overload, which does the actual
            ' work.
            Me.GetAllEscalaoWithoutExternalIDAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllEscalaoWithoutExternalIDAsync(ByVal userState As Object)
            ' The field is separate from the one for the WithExternalID variant, so each operation
            ' has its own completion delegate.
            If (Me.GetAllEscalaoWithoutExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllEscalaoWithoutExternalIDOperationCompleted = AddressOf Me.OnGetAllEscalaoWithoutExternalIDOperationCompleted
            End If
            ' The state object passed here is the one the handler later finds in UserState.
            Me.InvokeAsync("GetAllEscalaoWithoutExternalID", New Object(-1) {}, Me.GetAllEscalaoWithoutExternalIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridges the completion callback of GetAllEscalaoWithoutExternalID to its public event.
        ''' </summary>
        Private Sub OnGetAllEscalaoWithoutExternalIDOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached; otherwise the completion is
            ' ignored.
            If (Not (Me.GetAllEscalaoWithoutExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Building a fresh args object per completion keeps concurrent results from
                ' sharing state.
                RaiseEvent GetAllEscalaoWithoutExternalIDCompleted(Me, New GetAllEscalaoWithoutExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllTurmaWithExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllTurmaWithExternalID() As WSTurma()
            ' Returns WSTurma objects instead of WSEscalao. The empty argument array and the cast
            ' pattern are the same as for the escalao calls.
            Dim results() As Object = Me.Invoke("GetAllTurmaWithExternalID", New Object(-1) {})
            ' Element 0 is cast to a WSTurma array, so a changed return type on the server would
            ' surface here as InvalidCastException.
            Return CType(results(0),WSTurma())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllTurmaWithExternalIDAsync()
            ' Same no-state shortcut as the other parameterless operations.
            Me.GetAllTurmaWithExternalIDAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllTurmaWithExternalIDAsync(ByVal userState As Object)
            ' The delegate is checked for Nothing so that it is assigned only once per proxy.
            If (Me.GetAllTurmaWithExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllTurmaWithExternalIDOperationCompleted = AddressOf Me.OnGetAllTurmaWithExternalIDOperationCompleted
            End If
            ' No parameters are sent. The completion goes to
            ' OnGetAllTurmaWithExternalIDOperationCompleted.
            Me.InvokeAsync("GetAllTurmaWithExternalID", New Object(-1) {}, Me.GetAllTurmaWithExternalIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the async completion of GetAllTurmaWithExternalID into its typed event.
        ''' </summary>
        Private Sub OnGetAllTurmaWithExternalIDOperationCompleted(ByVal arg As Object)
            ' The backing field is read directly, so the check costs nothing when nobody listens.
            If (Not (Me.GetAllTurmaWithExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled pass through unchanged, so a handler must check them before
                ' it reads the result.
                RaiseEvent GetAllTurmaWithExternalIDCompleted(Me, New GetAllTurmaWithExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllTurmaWithoutExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllTurmaWithoutExternalID() As WSTurma()
            ' Same as GetAllTurmaWithExternalID except for the operation name sent to the server.
            Dim results() As Object = Me.Invoke("GetAllTurmaWithoutExternalID", New Object(-1) {})
            ' The WSTurma array cast follows the same nil and mismatch rules as the other list
            ' calls.
            Return CType(results(0),WSTurma())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllTurmaWithoutExternalIDAsync()
            ' Convenience overload for callers that do not track individual requests.
            Me.GetAllTurmaWithoutExternalIDAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllTurmaWithoutExternalIDAsync(ByVal userState As Object)
            ' The delegate is created on the first call of this operation and reused afterwards.
            If (Me.GetAllTurmaWithoutExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllTurmaWithoutExternalIDOperationCompleted = AddressOf Me.OnGetAllTurmaWithoutExternalIDOperationCompleted
            End If
            ' Starts the request. Results are delivered only through the
            ' GetAllTurmaWithoutExternalIDCompleted event.
            Me.InvokeAsync("GetAllTurmaWithoutExternalID", New Object(-1) {}, Me.GetAllTurmaWithoutExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllTurmaWithoutExternalIDOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the outcome, including any error, is lost.
            If (Not (Me.GetAllTurmaWithoutExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The wrapper carries the raw results array and the caller's state back to the
                ' handler.
                RaiseEvent GetAllTurmaWithoutExternalIDCompleted(Me, New GetAllTurmaWithoutExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllUtilizadorWithExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllUtilizadorWithExternalID() As WSUtilizador()
            ' Returns WSUtilizador objects, the same element type that SalvarUtilzador2Async sends
            ' to the server.
            Dim results() As Object = Me.Invoke("GetAllUtilizadorWithExternalID", New Object(-1) {})
            ' Element 0 is cast to a WSUtilizador array. An empty list from the server gives a
            ' zero-length array or Nothing, depending on what the response contains.
            Return CType(results(0),WSUtilizador())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllUtilizadorWithExternalIDAsync()
            ' Delegates with a Nothing state.
            Me.GetAllUtilizadorWithExternalIDAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllUtilizadorWithExternalIDAsync(ByVal userState As Object)
            ' The delegate is created once and cached in the operation's field.
            If (Me.GetAllUtilizadorWithExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllUtilizadorWithExternalIDOperationCompleted = AddressOf Me.OnGetAllUtilizadorWithExternalIDOperationCompleted
            End If
            ' No arguments are sent. The reply is routed to
            ' OnGetAllUtilizadorWithExternalIDOperationCompleted.
            Me.InvokeAsync("GetAllUtilizadorWithExternalID", New Object(-1) {}, Me.GetAllUtilizadorWithExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllUtilizadorWithExternalIDOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when GetAllUtilizadorWithExternalIDCompleted has no
            ' handlers.
            If (Not (Me.GetAllUtilizadorWithExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, error, cancel flag and state are forwarded in the order the typed
                ' constructor expects.
                RaiseEvent GetAllUtilizadorWithExternalIDCompleted(Me, New GetAllUtilizadorWithExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllUtilizadorWithoutExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllUtilizadorWithoutExternalID() As WSUtilizador()
            ' The request is identical in shape to GetAllUtilizadorWithExternalID; only the
            ' operation string differs.
            Dim results() As Object = Me.Invoke("GetAllUtilizadorWithoutExternalID", New Object(-1) {})
            Return CType(results(0),WSUtilizador())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllUtilizadorWithoutExternalIDAsync()
            ' Forwards to the stateful overload with userState set to Nothing.
            Me.GetAllUtilizadorWithoutExternalIDAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllUtilizadorWithoutExternalIDAsync(ByVal userState As Object)
            If (Me.GetAllUtilizadorWithoutExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllUtilizadorWithoutExternalIDOperationCompleted = AddressOf Me.OnGetAllUtilizadorWithoutExternalIDOperationCompleted
            End If
            ' The asynchronous request carries no parameters.
            Me.InvokeAsync("GetAllUtilizadorWithoutExternalID", New Object(-1) {}, Me.GetAllUtilizadorWithoutExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllUtilizadorWithoutExternalIDOperationCompleted(ByVal arg As Object)
            ' The handler is skipped entirely when no one is subscribed.
            If (Not (Me.GetAllUtilizadorWithoutExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllUtilizadorWithoutExternalIDCompleted(Me, New GetAllUtilizadorWithoutExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllUtilizadorGrupoWithExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllUtilizadorGrupoWithExternalID() As WSUtilizadorGrupo()
            ' Returns WSUtilizadorGrupo objects, which the code here handles separately from
            ' WSUtilizador.
            Dim results() As Object = Me.Invoke("GetAllUtilizadorGrupoWithExternalID", New Object(-1) {})
            ' The cast to a WSUtilizadorGrupo array throws if the response deserialised to
            ' anything else.
            Return CType(results(0),WSUtilizadorGrupo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllUtilizadorGrupoWithExternalIDAsync()
            Me.GetAllUtilizadorGrupoWithExternalIDAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllUtilizadorGrupoWithExternalIDAsync(ByVal userState As Object)
            ' The delegate is assigned once per proxy instance.
            If (Me.GetAllUtilizadorGrupoWithExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllUtilizadorGrupoWithExternalIDOperationCompleted = AddressOf Me.OnGetAllUtilizadorGrupoWithExternalIDOperationCompleted
            End If
            ' The completion callback is the delegate that was cached just above.
            Me.InvokeAsync("GetAllUtilizadorGrupoWithExternalID", New Object(-1) {}, Me.GetAllUtilizadorGrupoWithExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllUtilizadorGrupoWithExternalIDOperationCompleted(ByVal arg As Object)
            ' Nothing is raised while no handler is attached.
            If (Not (Me.GetAllUtilizadorGrupoWithExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A new typed args object is built for each finished call.
                RaiseEvent GetAllUtilizadorGrupoWithExternalIDCompleted(Me, New GetAllUtilizadorGrupoWithExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllUtilizadorGrupoWithoutExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllUtilizadorGrupoWithoutExternalID() As WSUtilizadorGrupo()
            ' Same call shape as GetAllUtilizadorGrupoWithExternalID, under the other operation
            ' name.
            Dim results() As Object = Me.Invoke("GetAllUtilizadorGrupoWithoutExternalID", New Object(-1) {})
            Return CType(results(0),WSUtilizadorGrupo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllUtilizadorGrupoWithoutExternalIDAsync()
            Me.GetAllUtilizadorGrupoWithoutExternalIDAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllUtilizadorGrupoWithoutExternalIDAsync(ByVal userState As Object)
            ' This delegate field is distinct from the WithExternalID one, so the two operations
            ' never share a callback.
            If (Me.GetAllUtilizadorGrupoWithoutExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllUtilizadorGrupoWithoutExternalIDOperationCompleted = AddressOf Me.OnGetAllUtilizadorGrupoWithoutExternalIDOperationCompleted
            End If
            Me.InvokeAsync("GetAllUtilizadorGrupoWithoutExternalID", New Object(-1) {}, Me.GetAllUtilizadorGrupoWithoutExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllUtilizadorGrupoWithoutExternalIDOperationCompleted(ByVal arg As Object)
            ' Without listeners the fetched groups are discarded.
            If (Not (Me.GetAllUtilizadorGrupoWithoutExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllUtilizadorGrupoWithoutExternalIDCompleted(Me, New GetAllUtilizadorGrupoWithoutExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllHorarioWithExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllHorarioWithExternalID() As WSHorario()
            ' Returns WSHorario objects, the same type returned by the two lookup calls further
            ' down.
            Dim results() As Object = Me.Invoke("GetAllHorarioWithExternalID", New Object(-1) {})
            ' Element 0 holds the WSHorario array; a nil result becomes Nothing.
            Return CType(results(0),WSHorario())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllHorarioWithExternalIDAsync()
            Me.GetAllHorarioWithExternalIDAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllHorarioWithExternalIDAsync(ByVal userState As Object)
            ' The delegate is created lazily and kept for later calls.
            If (Me.GetAllHorarioWithExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllHorarioWithExternalIDOperationCompleted = AddressOf Me.OnGetAllHorarioWithExternalIDOperationCompleted
            End If
            ' A parameterless asynchronous request.
            Me.InvokeAsync("GetAllHorarioWithExternalID", New Object(-1) {}, Me.GetAllHorarioWithExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllHorarioWithExternalIDOperationCompleted(ByVal arg As Object)
            ' The event fires only when it has subscribers.
            If (Not (Me.GetAllHorarioWithExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllHorarioWithExternalIDCompleted(Me, New GetAllHorarioWithExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllHorarioWithoutExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllHorarioWithoutExternalID() As WSHorario()
            ' Same as GetAllHorarioWithExternalID apart from the operation name.
            Dim results() As Object = Me.Invoke("GetAllHorarioWithoutExternalID", New Object(-1) {})
            Return CType(results(0),WSHorario())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllHorarioWithoutExternalIDAsync()
            Me.GetAllHorarioWithoutExternalIDAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllHorarioWithoutExternalIDAsync(ByVal userState As Object)
            ' Each operation keeps its own cached delegate in its own field.
            If (Me.GetAllHorarioWithoutExternalIDOperationCompleted Is Nothing) Then
                Me.GetAllHorarioWithoutExternalIDOperationCompleted = AddressOf Me.OnGetAllHorarioWithoutExternalIDOperationCompleted
            End If
            Me.InvokeAsync("GetAllHorarioWithoutExternalID", New Object(-1) {}, Me.GetAllHorarioWithoutExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllHorarioWithoutExternalIDOperationCompleted(ByVal arg As Object)
            ' A completion without listeners is ignored.
            If (Not (Me.GetAllHorarioWithoutExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllHorarioWithoutExternalIDCompleted(Me, New GetAllHorarioWithoutExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetHorarioByUtilizadorID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetHorarioByUtilizadorID(ByVal utilizadorID As Long) As WSHorario()
            ' The Long is boxed as the only element of the argument array. For example,
            ' utilizadorID 42 is sent as New Object() {42L}, one wrapped parameter.
            Dim results() As Object = Me.Invoke("GetHorarioByUtilizadorID", New Object() {utilizadorID})
            ' Several WSHorario entries can come back for one utilizadorID, so the result is an
            ' array rather than a single object.
            Return CType(results(0),WSHorario())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetHorarioByUtilizadorIDAsync(ByVal utilizadorID As Long)
            ' Forwards the ID unchanged and passes Nothing as the state.
            Me.GetHorarioByUtilizadorIDAsync(utilizadorID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetHorarioByUtilizadorIDAsync(ByVal utilizadorID As Long, ByVal userState As Object)
            If (Me.GetHorarioByUtilizadorIDOperationCompleted Is Nothing) Then
                Me.GetHorarioByUtilizadorIDOperationCompleted = AddressOf Me.OnGetHorarioByUtilizadorIDOperationCompleted
            End If
            ' The ID is boxed into a one-element array, exactly as in the blocking call.
            Me.InvokeAsync("GetHorarioByUtilizadorID", New Object() {utilizadorID}, Me.GetHorarioByUtilizadorIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetHorarioByUtilizadorIDOperationCompleted(ByVal arg As Object)
            ' The lookup result is lost if GetHorarioByUtilizadorIDCompleted has no handler.
            If (Not (Me.GetHorarioByUtilizadorIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetHorarioByUtilizadorIDCompleted(Me, New GetHorarioByUtilizadorIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetHorarioByExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetHorarioByExternalID(ByVal externalID As String) As WSHorario()
            ' externalID is sent as a string, unlike the numeric ID in GetHorarioByUtilizadorID. A
            ' Nothing value still takes the single slot of the array.
            Dim results() As Object = Me.Invoke("GetHorarioByExternalID", New Object() {externalID})
            Return CType(results(0),WSHorario())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetHorarioByExternalIDAsync(ByVal externalID As String)
            ' Forwards externalID with a Nothing state.
            Me.GetHorarioByExternalIDAsync(externalID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetHorarioByExternalIDAsync(ByVal externalID As String, ByVal userState As Object)
            If (Me.GetHorarioByExternalIDOperationCompleted Is Nothing) Then
                Me.GetHorarioByExternalIDOperationCompleted = AddressOf Me.OnGetHorarioByExternalIDOperationCompleted
            End If
            ' The same one-element array is built as in the synchronous form.
            Me.InvokeAsync("GetHorarioByExternalID", New Object() {externalID}, Me.GetHorarioByExternalIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetHorarioByExternalIDOperationCompleted(ByVal arg As Object)
            ' The handler is skipped when nobody listens.
            If (Not (Me.GetHorarioByExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetHorarioByExternalIDCompleted(Me, New GetHorarioByExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDatabaseVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDatabaseVersion() As String
            ' A parameterless call that returns a single value rather than an array.
            Dim results() As Object = Me.Invoke("GetDatabaseVersion", New Object(-1) {})
            ' Unlike the array casts, CType to String goes through the Visual Basic runtime
            ' conversion, so a boxed number would come back as its text instead of failing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDatabaseVersionAsync()
            Me.GetDatabaseVersionAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDatabaseVersionAsync(ByVal userState As Object)
            If (Me.GetDatabaseVersionOperationCompleted Is Nothing) Then
                Me.GetDatabaseVersionOperationCompleted = AddressOf Me.OnGetDatabaseVersionOperationCompleted
            End If
            ' The version string reaches the caller only through GetDatabaseVersionCompleted.
            Me.InvokeAsync("GetDatabaseVersion", New Object(-1) {}, Me.GetDatabaseVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDatabaseVersionOperationCompleted(ByVal arg As Object)
            ' No event is raised when there are no subscribers.
            If (Not (Me.GetDatabaseVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDatabaseVersionCompleted(Me, New GetDatabaseVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCodeVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCodeVersion() As String
            ' Shaped like GetDatabaseVersion: no parameters and one String returned.
            Dim results() As Object = Me.Invoke("GetCodeVersion", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCodeVersionAsync()
            Me.GetCodeVersionAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCodeVersionAsync(ByVal userState As Object)
            If (Me.GetCodeVersionOperationCompleted Is Nothing) Then
                Me.GetCodeVersionOperationCompleted = AddressOf Me.OnGetCodeVersionOperationCompleted
            End If
            ' An asynchronous request with an empty argument array.
            Me.InvokeAsync("GetCodeVersion", New Object(-1) {}, Me.GetCodeVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCodeVersionOperationCompleted(ByVal arg As Object)
            ' The completion is dropped if GetCodeVersionCompleted has no handler.
            If (Not (Me.GetCodeVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCodeVersionCompleted(Me, New GetCodeVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllDocumentosNotExported", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllDocumentosNotExported(ByVal dataInicio As Date, ByVal dataFim As Date, ByVal UtilizadorID As Long, ByVal TerceiroID As Long) As WSDocumento()
            ' The four values are placed in the array in the signature's order. Invoke matches
            ' them to the method's parameters by position, so reordering the array would send the
            ' dates and IDs under the wrong parameter names.
            Dim results() As Object = Me.Invoke("GetAllDocumentosNotExported", New Object() {dataInicio, dataFim, UtilizadorID, TerceiroID})
            ' Element 0 is cast to a WSDocumento array under the same nil and mismatch rules.
            Return CType(results(0),WSDocumento())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllDocumentosNotExportedAsync(ByVal dataInicio As Date, ByVal dataFim As Date, ByVal UtilizadorID As Long, ByVal TerceiroID As Long)
            ' Forwards all four filters unchanged and adds a Nothing user state.
            Me.GetAllDocumentosNotExportedAsync(dataInicio, dataFim, UtilizadorID, TerceiroID, Nothing)
        End Sub
        
    End Class
    
End Namespace
