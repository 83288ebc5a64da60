' Acts as a SOAP client proxy for the SIGE3 service: each remote operation has a blocking method
' built on Invoke, two Async overloads built on InvokeAsync, and a private handler that turns the
' finished call into a typed event. In the blocking path, arguments are packed into an Object
' array in parameter order, sent as a document/literal wrapped request, and the first deserialized
' value is cast to the declared return type. In the async path, the overload with userState lazily
' stores a SendOrPostCallback in a per-operation field before starting the call. When the call
' ends, the base class runs that callback, which re-raises the outcome as the matching Completed
' event only when a handler is attached. The operation name string, the attribute's action and the
' method name must stay in step for each operation.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports BriteRix.Sige3ws36

Namespace Sige3ws
    
    Partial Public Class SIGE3WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Runs through the SendOrPostCallback field for GetTurma once an asynchronous GetTurma
        ''' call has finished, failed or been cancelled; the base class hands it an
        ''' InvokeCompletedEventArgs as arg.
        ''' </summary>
        Private Sub OnGetTurmaOperationCompleted(ByVal arg As Object)
            ' GetTurmaCompletedEvent is the hidden backing field Visual Basic creates for the
            ' GetTurmaCompleted event; when it is Nothing, no handler is attached, so the event
            ' args are not built at all.
            If (Not (Me.GetTurmaCompletedEvent) Is Nothing) Then
                ' The cast exposes the four values the typed args need; Results holds the
                ' deserialized return values, with the return value at index 0.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error carries a SOAP fault or transport exception instead of it being thrown, so
                ' handlers must check Error and Cancelled before using the result.
                RaiseEvent GetTurmaCompleted(Me, New GetTurmaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProduto", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProduto(ByVal id As Long) As WSProduto
            ' Invoke looks up this proxy method's SOAP metadata by the name string, so the string
            ' must match the method name exactly; it blocks until the reply arrives and throws on
            ' a SOAP fault or network error.
            Dim results() As Object = Me.Invoke("GetProduto", New Object() {id})
            ' Index 0 of the results array is the operation's return value; if the reply carries
            ' no product, results(0) is Nothing and CType to a class type yields Nothing rather
            ' than throwing.
            Return CType(results(0),WSProduto)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProdutoAsync(ByVal id As Long)
            ' Forwards with a Nothing userState, so the Completed event for this call reports
            ' UserState as Nothing.
            Me.GetProdutoAsync(id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProdutoAsync(ByVal id As Long, ByVal userState As Object)
            ' The callback delegate is created on the first async GetProduto call and reused by
            ' every later call on this instance, so repeated calls do not allocate a new delegate.
            If (Me.GetProdutoOperationCompleted Is Nothing) Then
                Me.GetProdutoOperationCompleted = AddressOf Me.OnGetProdutoOperationCompleted
            End If
            ' InvokeAsync returns at once; the id is boxed into the argument array, and userState
            ' comes back unchanged in the event args and can be passed to CancelAsync to cancel
            ' this call.
            Me.InvokeAsync("GetProduto", New Object() {id}, Me.GetProdutoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class's generic completion data into a GetProdutoCompleted event; callers
        ''' that attach no handler get no notice that the call ended.
        ''' </summary>
        Private Sub OnGetProdutoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProdutoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the raw Results array, so a handler reading the product
                ' depends on index 0 holding a WSProduto, as in the blocking path.
                RaiseEvent GetProdutoCompleted(Me, New GetProdutoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetByCodigo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetByCodigo(ByVal codigo As String) As WSProduto
            ' Same shape as GetProduto but keyed by a String; a Nothing codigo is still placed in
            ' the array and sent, with no check on the client side.
            Dim results() As Object = Me.Invoke("GetByCodigo", New Object() {codigo})
            ' Returns the product the service matched for the code; when no product is sent back,
            ' CType turns a Nothing first element into a Nothing result.
            Return CType(results(0),WSProduto)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetByCodigoAsync(ByVal codigo As String)
            ' Delegates to the userState overload with Nothing, so the event's UserState is
            ' Nothing for calls made this way.
            Me.GetByCodigoAsync(codigo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetByCodigoAsync(ByVal codigo As String, ByVal userState As Object)
            ' Lazy one-time creation of the GetByCodigo callback; it must be assigned before
            ' InvokeAsync, which receives the field's value and not a fresh delegate.
            If (Me.GetByCodigoOperationCompleted Is Nothing) Then
                Me.GetByCodigoOperationCompleted = AddressOf Me.OnGetByCodigoOperationCompleted
            End If
            ' Starts the request without blocking; the outcome arrives only through
            ' OnGetByCodigoOperationCompleted.
            Me.InvokeAsync("GetByCodigo", New Object() {codigo}, Me.GetByCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetByCodigo; it raises its event only when a handler is attached.
        ''' </summary>
        Private Sub OnGetByCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetByCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetByCodigoCompleted(Me, New GetByCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetByExternalID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetByExternalID(ByVal codigo As String) As WSProduto
            ' Takes a String parameter named codigo just like GetByCodigo, and only the operation
            ' name string tells the two calls apart, so swapping the strings would silently call
            ' the other operation.
            Dim results() As Object = Me.Invoke("GetByExternalID", New Object() {codigo})
            ' Casts the first returned value to WSProduto, the same return type GetByCodigo uses.
            Return CType(results(0),WSProduto)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetByExternalIDAsync(ByVal codigo As String)
            ' Forwards with Nothing as userState.
            Me.GetByExternalIDAsync(codigo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetByExternalIDAsync(ByVal codigo As String, ByVal userState As Object)
            ' Creates the GetByExternalID callback once per proxy instance and keeps it for later
            ' calls.
            If (Me.GetByExternalIDOperationCompleted Is Nothing) Then
                Me.GetByExternalIDOperationCompleted = AddressOf Me.OnGetByExternalIDOperationCompleted
            End If
            ' The single code string is the only request argument; the reply is routed to
            ' OnGetByExternalIDOperationCompleted.
            Me.InvokeAsync("GetByExternalID", New Object() {codigo}, Me.GetByExternalIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetByExternalIDCompleted with the call's results, error, cancel flag and user
        ''' state copied from the base class args.
        ''' </summary>
        Private Sub OnGetByExternalIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetByExternalIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetByExternalIDCompleted(Me, New GetByExternalIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetUtilizador", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUtilizador(ByVal id As Long) As WSUtilizador
            ' Sends the id under the GetUtilizador operation and waits for the reply; a fault
            ' surfaces here as an exception.
            Dim results() As Object = Me.Invoke("GetUtilizador", New Object() {id})
            ' Reads the return value from index 0 and casts it to WSUtilizador; a Nothing result
            ' passes through as Nothing.
            Return CType(results(0),WSUtilizador)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUtilizadorAsync(ByVal id As Long)
            ' Uses Nothing as userState, the same default every short async overload here uses.
            Me.GetUtilizadorAsync(id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUtilizadorAsync(ByVal id As Long, ByVal userState As Object)
            ' The GetUtilizador callback is stored in its own field, so each operation's
            ' completions go only to its own handler.
            If (Me.GetUtilizadorOperationCompleted Is Nothing) Then
                Me.GetUtilizadorOperationCompleted = AddressOf Me.OnGetUtilizadorOperationCompleted
            End If
            ' Starts the call on a background request; the Long id is boxed into the one-element
            ' argument array.
            Me.InvokeAsync("GetUtilizador", New Object() {id}, Me.GetUtilizadorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that turns the outcome of an async GetUtilizador into a
        ''' GetUtilizadorCompleted event.
        ''' </summary>
        Private Sub OnGetUtilizadorOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUtilizadorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUtilizadorCompleted(Me, New GetUtilizadorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetEscalao", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetEscalao(ByVal UtilizadorID As Long, ByVal EscalaoID As Long) As ResultOfBoolean
            ' Arguments are sent by position, and both are Long, so passing EscalaoID first would
            ' compile and send swapped values, for example user 7 and escalão 3 would go out as
            ' user 3 and escalão 7.
            Dim results() As Object = Me.Invoke("SetEscalao", New Object() {UtilizadorID, EscalaoID})
            ' The result is a ResultOfBoolean wrapper rather than a plain Boolean, and the caller
            ' reads the outcome from it.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetEscalaoAsync(ByVal UtilizadorID As Long, ByVal EscalaoID As Long)
            ' Forwards both ids and a Nothing userState to the full overload.
            Me.SetEscalaoAsync(UtilizadorID, EscalaoID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetEscalaoAsync(ByVal UtilizadorID As Long, ByVal EscalaoID As Long, ByVal userState As Object)
            ' Creates the SetEscalao callback on the first asynchronous use only.
            If (Me.SetEscalaoOperationCompleted Is Nothing) Then
                Me.SetEscalaoOperationCompleted = AddressOf Me.OnSetEscalaoOperationCompleted
            End If
            ' The same positional order as the blocking call is used, so the async and blocking
            ' paths send identical requests.
            Me.InvokeAsync("SetEscalao", New Object() {UtilizadorID, EscalaoID}, Me.SetEscalaoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SetEscalaoCompleted; when the call failed, the error is carried in the args
        ''' rather than thrown here.
        ''' </summary>
        Private Sub OnSetEscalaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetEscalaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetEscalaoCompleted(Me, New SetEscalaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UtilizadorAdicionarTurma", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UtilizadorAdicionarTurma(ByVal UtilizadorID As Long, ByVal TurmaID As Long) As ResultOfBoolean
            ' Sends the user id and class id in that fixed order; as with SetEscalao, the compiler
            ' cannot catch the two Long values being swapped.
            Dim results() As Object = Me.Invoke("UtilizadorAdicionarTurma", New Object() {UtilizadorID, TurmaID})
            ' Casts index 0 to ResultOfBoolean, the wrapper shared by the add, remove and set
            ' operations here.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UtilizadorAdicionarTurmaAsync(ByVal UtilizadorID As Long, ByVal TurmaID As Long)
            ' Passes Nothing as userState on to the three-argument overload.
            Me.UtilizadorAdicionarTurmaAsync(UtilizadorID, TurmaID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UtilizadorAdicionarTurmaAsync(ByVal UtilizadorID As Long, ByVal TurmaID As Long, ByVal userState As Object)
            ' One-time creation of the callback for UtilizadorAdicionarTurma.
            If (Me.UtilizadorAdicionarTurmaOperationCompleted Is Nothing) Then
                Me.UtilizadorAdicionarTurmaOperationCompleted = AddressOf Me.OnUtilizadorAdicionarTurmaOperationCompleted
            End If
            ' Starts the add request without blocking; the result arrives through the matching
            ' completion handler.
            Me.InvokeAsync("UtilizadorAdicionarTurma", New Object() {UtilizadorID, TurmaID}, Me.UtilizadorAdicionarTurmaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for UtilizadorAdicionarTurma; the event is skipped when nobody has
        ''' subscribed.
        ''' </summary>
        Private Sub OnUtilizadorAdicionarTurmaOperationCompleted(ByVal arg As Object)
            If (Not (Me.UtilizadorAdicionarTurmaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UtilizadorAdicionarTurmaCompleted(Me, New UtilizadorAdicionarTurmaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UtilizadorRemoverTurma", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UtilizadorRemoverTurma(ByVal UtilizadorID As Long, ByVal TurmaID As Long) As ResultOfBoolean
            ' The removal request has the same argument layout as UtilizadorAdicionarTurma, and
            ' only the operation name differs.
            Dim results() As Object = Me.Invoke("UtilizadorRemoverTurma", New Object() {UtilizadorID, TurmaID})
            ' Returns the ResultOfBoolean wrapper from the first result slot.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UtilizadorRemoverTurmaAsync(ByVal UtilizadorID As Long, ByVal TurmaID As Long)
            ' Defaults userState to Nothing.
            Me.UtilizadorRemoverTurmaAsync(UtilizadorID, TurmaID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UtilizadorRemoverTurmaAsync(ByVal UtilizadorID As Long, ByVal TurmaID As Long, ByVal userState As Object)
            ' Lazily creates the UtilizadorRemoverTurma callback, which is reused afterwards.
            If (Me.UtilizadorRemoverTurmaOperationCompleted Is Nothing) Then
                Me.UtilizadorRemoverTurmaOperationCompleted = AddressOf Me.OnUtilizadorRemoverTurmaOperationCompleted
            End If
            ' Sends the removal asynchronously with the same positional arguments as the blocking
            ' version.
            Me.InvokeAsync("UtilizadorRemoverTurma", New Object() {UtilizadorID, TurmaID}, Me.UtilizadorRemoverTurmaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the finished removal into a UtilizadorRemoverTurmaCompleted event.
        ''' </summary>
        Private Sub OnUtilizadorRemoverTurmaOperationCompleted(ByVal arg As Object)
            If (Not (Me.UtilizadorRemoverTurmaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UtilizadorRemoverTurmaCompleted(Me, New UtilizadorRemoverTurmaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetListaEscaloes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListaEscaloes() As WSEscalao()
            ' New Object(-1) {} declares an upper bound of -1, which gives a zero-element array,
            ' because the operation takes no parameters.
            Dim results() As Object = Me.Invoke("GetListaEscaloes", New Object(-1) {})
            ' Casts to a WSEscalao array; an empty list and a missing list are not the same,
            ' because the second yields Nothing.
            Return CType(results(0),WSEscalao())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListaEscaloesAsync()
            ' The parameterless form forwards Nothing as userState.
            Me.GetListaEscaloesAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListaEscaloesAsync(ByVal userState As Object)
            ' Creates the GetListaEscaloes callback on first use.
            If (Me.GetListaEscaloesOperationCompleted Is Nothing) Then
                Me.GetListaEscaloesOperationCompleted = AddressOf Me.OnGetListaEscaloesOperationCompleted
            End If
            ' Also sends a zero-length argument array, matching the blocking call.
            Me.InvokeAsync("GetListaEscaloes", New Object(-1) {}, Me.GetListaEscaloesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetListaEscaloesCompleted when a handler is attached.
        ''' </summary>
        Private Sub OnGetListaEscaloesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListaEscaloesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListaEscaloesCompleted(Me, New GetListaEscaloesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ApagarHorario", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ApagarHorario(ByVal ID As Long) As ResultOfBoolean
            ' Sends the single ID under ApagarHorario and blocks for the ResultOfBoolean reply.
            Dim results() As Object = Me.Invoke("ApagarHorario", New Object() {ID})
            ' Reads the result wrapper from index 0.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ApagarHorarioAsync(ByVal ID As Long)
            ' Forwards with Nothing as userState.
            Me.ApagarHorarioAsync(ID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ApagarHorarioAsync(ByVal ID As Long, ByVal userState As Object)
            ' Lazy one-time creation of the ApagarHorario callback.
            If (Me.ApagarHorarioOperationCompleted Is Nothing) Then
                Me.ApagarHorarioOperationCompleted = AddressOf Me.OnApagarHorarioOperationCompleted
            End If
            ' Starts the request asynchronously; the outcome reaches
            ' OnApagarHorarioOperationCompleted.
            Me.InvokeAsync("ApagarHorario", New Object() {ID}, Me.ApagarHorarioOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for ApagarHorario.
        ''' </summary>
        Private Sub OnApagarHorarioOperationCompleted(ByVal arg As Object)
            If (Not (Me.ApagarHorarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ApagarHorarioCompleted(Me, New ApagarHorarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DesapagarHorario", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DesapagarHorario(ByVal ID As Long) As ResultOfBoolean
            ' Same argument and result shape as ApagarHorario, sent under the DesapagarHorario
            ' operation name instead.
            Dim results() As Object = Me.Invoke("DesapagarHorario", New Object() {ID})
            ' Casts the first returned value to ResultOfBoolean.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DesapagarHorarioAsync(ByVal ID As Long)
            ' Defaults userState to Nothing.
            Me.DesapagarHorarioAsync(ID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DesapagarHorarioAsync(ByVal ID As Long, ByVal userState As Object)
            ' Creates the DesapagarHorario callback only once per instance.
            If (Me.DesapagarHorarioOperationCompleted Is Nothing) Then
                Me.DesapagarHorarioOperationCompleted = AddressOf Me.OnDesapagarHorarioOperationCompleted
            End If
            ' Non-blocking DesapagarHorario request with the single ID argument.
            Me.InvokeAsync("DesapagarHorario", New Object() {ID}, Me.DesapagarHorarioOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Re-raises the DesapagarHorario outcome as its typed event.
        ''' </summary>
        Private Sub OnDesapagarHorarioOperationCompleted(ByVal arg As Object)
            If (Not (Me.DesapagarHorarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DesapagarHorarioCompleted(Me, New DesapagarHorarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMovimentos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMovimentos(ByVal UtilizadorID As Long, ByVal tipoConta As ContaTipos, ByVal DataInicio As Date, ByVal DataFim As Date) As WSMovimento()
            ' Four arguments go out in this exact order; the ContaTipos value is serialized by the
            ' XML serializer as its member name, so renaming an enum member changes the request
            ' text.
            Dim results() As Object = Me.Invoke("GetMovimentos", New Object() {UtilizadorID, tipoConta, DataInicio, DataFim})
            ' Returns the WSMovimento array from index 0; it is Nothing when no array was sent
            ' back.
            Return CType(results(0),WSMovimento())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMovimentosAsync(ByVal UtilizadorID As Long, ByVal tipoConta As ContaTipos, ByVal DataInicio As Date, ByVal DataFim As Date)
            ' Forwards all four arguments plus Nothing as userState.
            Me.GetMovimentosAsync(UtilizadorID, tipoConta, DataInicio, DataFim, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMovimentosAsync(ByVal UtilizadorID As Long, ByVal tipoConta As ContaTipos, ByVal DataInicio As Date, ByVal DataFim As Date, ByVal userState As Object)
            ' Creates the GetMovimentos callback on the first asynchronous call.
            If (Me.GetMovimentosOperationCompleted Is Nothing) Then
                Me.GetMovimentosOperationCompleted = AddressOf Me.OnGetMovimentosOperationCompleted
            End If
            ' Uses the same four-element argument array as the blocking call, so both paths send
            ' the same request.
            Me.InvokeAsync("GetMovimentos", New Object() {UtilizadorID, tipoConta, DataInicio, DataFim}, Me.GetMovimentosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetMovimentosCompleted with the raw results for the typed args to unwrap.
        ''' </summary>
        Private Sub OnGetMovimentosOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMovimentosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMovimentosCompleted(Me, New GetMovimentosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRefeicoes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRefeicoes(ByVal UtilizadorID As Long, ByVal DataInicio As Date, ByVal DataFim As Date) As WSRefeicao()
            ' Sends the user id and the date range as three positional arguments; the proxy does
            ' not check that DataInicio comes before DataFim.
            Dim results() As Object = Me.Invoke("GetRefeicoes", New Object() {UtilizadorID, DataInicio, DataFim})
            ' Casts the first result to a WSRefeicao array.
            Return CType(results(0),WSRefeicao())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRefeicoesAsync(ByVal UtilizadorID As Long, ByVal DataInicio As Date, ByVal DataFim As Date)
            ' Adds Nothing as userState and forwards.
            Me.GetRefeicoesAsync(UtilizadorID, DataInicio, DataFim, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRefeicoesAsync(ByVal UtilizadorID As Long, ByVal DataInicio As Date, ByVal DataFim As Date, ByVal userState As Object)
            ' Lazily creates the GetRefeicoes callback.
            If (Me.GetRefeicoesOperationCompleted Is Nothing) Then
                Me.GetRefeicoesOperationCompleted = AddressOf Me.OnGetRefeicoesOperationCompleted
            End If
            ' Starts the ranged GetRefeicoes request without blocking.
            Me.InvokeAsync("GetRefeicoes", New Object() {UtilizadorID, DataInicio, DataFim}, Me.GetRefeicoesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that raises GetRefeicoesCompleted.
        ''' </summary>
        Private Sub OnGetRefeicoesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRefeicoesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRefeicoesCompleted(Me, New GetRefeicoesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRefeicoes2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRefeicoes2(ByVal Data As Date) As WSRefeicao()
            ' Takes a single Date and no user id, yet returns the same WSRefeicao array type as
            ' GetRefeicoes.
            Dim results() As Object = Me.Invoke("GetRefeicoes2", New Object() {Data})
            ' Returns index 0 cast to a WSRefeicao array.
            Return CType(results(0),WSRefeicao())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRefeicoes2Async(ByVal Data As Date)
            ' Forwards with Nothing as userState.
            Me.GetRefeicoes2Async(Data, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRefeicoes2Async(ByVal Data As Date, ByVal userState As Object)
            ' Its callback field is separate from GetRefeicoes's, so completions of the two
            ' operations never mix.
            If (Me.GetRefeicoes2OperationCompleted Is Nothing) Then
                Me.GetRefeicoes2OperationCompleted = AddressOf Me.OnGetRefeicoes2OperationCompleted
            End If
            ' Non-blocking call carrying only the date.
            Me.InvokeAsync("GetRefeicoes2", New Object() {Data}, Me.GetRefeicoes2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetRefeicoes2Completed for subscribed handlers.
        ''' </summary>
        Private Sub OnGetRefeicoes2OperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRefeicoes2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRefeicoes2Completed(Me, New GetRefeicoes2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetSaldoSubsidio", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetSaldoSubsidio(ByVal UtilizadorID As Long, ByVal valor As Decimal) As ResultOfBoolean
            ' The Decimal value is boxed and serialized as an XML decimal, so an amount such as
            ' 12.50 is sent without binary floating-point rounding.
            Dim results() As Object = Me.Invoke("SetSaldoSubsidio", New Object() {UtilizadorID, valor})
            ' Returns the ResultOfBoolean wrapper from the reply.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetSaldoSubsidioAsync(ByVal UtilizadorID As Long, ByVal valor As Decimal)
            ' Passes Nothing as userState on to the full overload.
            Me.SetSaldoSubsidioAsync(UtilizadorID, valor, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetSaldoSubsidioAsync(ByVal UtilizadorID As Long, ByVal valor As Decimal, ByVal userState As Object)
            ' One-time creation of the SetSaldoSubsidio callback.
            If (Me.SetSaldoSubsidioOperationCompleted Is Nothing) Then
                Me.SetSaldoSubsidioOperationCompleted = AddressOf Me.OnSetSaldoSubsidioOperationCompleted
            End If
            ' Sends the user id and amount asynchronously, in the same order as the blocking call.
            Me.InvokeAsync("SetSaldoSubsidio", New Object() {UtilizadorID, valor}, Me.SetSaldoSubsidioOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the SetSaldoSubsidio completion into its typed event.
        ''' </summary>
        Private Sub OnSetSaldoSubsidioOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetSaldoSubsidioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetSaldoSubsidioCompleted(Me, New SetSaldoSubsidioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RetornarSaldoSubsidio", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetornarSaldoSubsidio(ByVal UtilizadorID As Long) As ResultOfBoolean
            ' Takes only the user id and returns a ResultOfBoolean, in the same blocking Invoke
            ' pattern as the other operations.
            Dim results() As Object = Me.Invoke("RetornarSaldoSubsidio", New Object() {UtilizadorID})
            ' Casts the first result slot to ResultOfBoolean.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RetornarSaldoSubsidioAsync(ByVal UtilizadorID As Long)
            ' Delegates to the overload that takes userState, passing Nothing, so this call's
            ' completion carries no user state.
            Me.RetornarSaldoSubsidioAsync(UtilizadorID, Nothing)
        End Sub
        
    End Class
    
End Namespace
