' Client-side SOAP proxy operations that send records to a remote web service for saving and fetch
' full lists of records from it, inheriting transport and XML serialization from
' SoapHttpClientProtocol. Each operation comes in two forms: a blocking function that calls Invoke
' and casts the first result element, and an event-based pair of Async overloads that call
' InvokeAsync and report back through a private completion handler. That handler turns the base
' class's InvokeCompletedEventArgs into a typed Completed event. The only state shared between
' calls is the per-operation callback delegate field, which is filled on first use and then
' reused. Subscribe to an operation's Completed event before calling its Async form, or the result
' is dropped.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Sige3ws
    
    Partial Public Class SIGE3WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The first argument is the SOAPAction sent with the request. Literal use with Wrapped
        ''' style puts the parameters inside one element named after the operation, in the given
        ''' namespace. The action, the namespaces and the method name must match the service
        ''' contract, or the server cannot map the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SalvarHorarioMultiUtilizador", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalvarHorarioMultiUtilizador(ByVal horario As WSHorario, ByVal utilizadores() As Long, ByVal Novo As Boolean) As ResultOfBoolean
            ' Invoke finds this method's SOAP metadata by the name string, so the string must
            ' equal the method's own name. The argument array must follow the declared parameter
            ' order. The call blocks until the response arrives and throws on a SOAP fault or
            ' transport error.
            Dim results() As Object = Me.Invoke("SalvarHorarioMultiUtilizador", New Object() {horario, utilizadores, Novo})
            ' results(0) holds the deserialized return value. If the response carries a different
            ' type, CType throws InvalidCastException.
            Return CType(results(0),ResultOfBoolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as the user state, so the Completed handler
        ''' cannot tell this call apart from others by state.
        ''' </summary>
        Public Overloads Sub SalvarHorarioMultiUtilizadorAsync(ByVal horario As WSHorario, ByVal utilizadores() As Long, ByVal Novo As Boolean)
            Me.SalvarHorarioMultiUtilizadorAsync(horario, utilizadores, Novo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once. The ResultOfBoolean arrives later through
        ''' SalvarHorarioMultiUtilizadorCompleted, and userState is handed back unchanged in the
        ''' event args so the handler can match the response to its request.
        ''' </summary>
        Public Overloads Sub SalvarHorarioMultiUtilizadorAsync(ByVal horario As WSHorario, ByVal utilizadores() As Long, ByVal Novo As Boolean, ByVal userState As Object)
            ' The callback delegate is created once per proxy instance and kept in the field.
            ' Later async calls reuse the same delegate instead of allocating a new one.
            If (Me.SalvarHorarioMultiUtilizadorOperationCompleted Is Nothing) Then
                Me.SalvarHorarioMultiUtilizadorOperationCompleted = AddressOf Me.OnSalvarHorarioMultiUtilizadorOperationCompleted
            End If
            ' Sends the same argument array as the blocking form, in the same order. Failures do
            ' not throw here; they come back through the callback.
            Me.InvokeAsync("SalvarHorarioMultiUtilizador", New Object() {horario, utilizadores, Novo}, Me.SalvarHorarioMultiUtilizadorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback passed to InvokeAsync, run when the call finishes, fails or is cancelled.
        ''' </summary>
        Private Sub OnSalvarHorarioMultiUtilizadorOperationCompleted(ByVal arg As Object)
            ' SalvarHorarioMultiUtilizadorCompletedEvent is the backing field VB generates for the
            ' event, and it is Nothing while no handler is attached. The check avoids the cast and
            ' the args allocation in that case, since RaiseEvent would do nothing anyway.
            If (Not (Me.SalvarHorarioMultiUtilizadorCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, so this cast matches
                ' what the base class supplies.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed args, so a
                ' fault reaches the subscriber as data rather than as an exception on the calling
                ' thread.
                RaiseEvent SalvarHorarioMultiUtilizadorCompleted(Me, New SalvarHorarioMultiUtilizadorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request shape as the operation above, but the reply is a ResultOfInt64 instead of a
        ''' ResultOfBoolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SalvarTurma", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalvarTurma(ByVal turma As WSTurma, ByVal Novo As Boolean) As ResultOfInt64
            ' Two parameters are sent in order: the turma record, then the Novo flag, which goes
            ' out unchanged without any check on this side.
            Dim results() As Object = Me.Invoke("SalvarTurma", New Object() {turma, Novo})
            Return CType(results(0),ResultOfInt64)
        End Function
        
        ''' <summary>
        ''' Delegates with a Nothing user state. Pending calls started this way cannot be told apart
        ''' by state in the Completed handler.
        ''' </summary>
        Public Overloads Sub SalvarTurmaAsync(ByVal turma As WSTurma, ByVal Novo As Boolean)
            Me.SalvarTurmaAsync(turma, Novo, Nothing)
        End Sub
        
        Public Overloads Sub SalvarTurmaAsync(ByVal turma As WSTurma, ByVal Novo As Boolean, ByVal userState As Object)
            ' Lazily binds the completion delegate for this operation. The field is separate from
            ' the other operations' fields, so each operation keeps its own callback.
            If (Me.SalvarTurmaOperationCompleted Is Nothing) Then
                Me.SalvarTurmaOperationCompleted = AddressOf Me.OnSalvarTurmaOperationCompleted
            End If
            ' The response is delivered only through SalvarTurmaCompleted. Nothing is returned to
            ' this caller.
            Me.InvokeAsync("SalvarTurma", New Object() {turma, Novo}, Me.SalvarTurmaOperationCompleted, userState)
        End Sub
        
        Private Sub OnSalvarTurmaOperationCompleted(ByVal arg As Object)
            ' Skips building event args when no one has subscribed to SalvarTurmaCompleted.
            If (Not (Me.SalvarTurmaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the raw Results array. The Int64 result sits at index 0 of
                ' that array, just as in the blocking call.
                RaiseEvent SalvarTurmaCompleted(Me, New SalvarTurmaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same send-and-flag pattern applied to a WSProduto record, again answered with a
        ''' ResultOfInt64.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SalvarProduto", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalvarProduto(ByVal produto As WSProduto, ByVal Novo As Boolean) As ResultOfInt64
            ' The argument order, record first and Novo second, must match the parameter order
            ' declared in the attribute-bearing signature.
            Dim results() As Object = Me.Invoke("SalvarProduto", New Object() {produto, Novo})
            ' Reads only index 0. Any further elements in results would be ignored here.
            Return CType(results(0),ResultOfInt64)
        End Function
        
        Public Overloads Sub SalvarProdutoAsync(ByVal produto As WSProduto, ByVal Novo As Boolean)
            Me.SalvarProdutoAsync(produto, Novo, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is passed through untouched and returned in SalvarProdutoCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub SalvarProdutoAsync(ByVal produto As WSProduto, ByVal Novo As Boolean, ByVal userState As Object)
            If (Me.SalvarProdutoOperationCompleted Is Nothing) Then
                Me.SalvarProdutoOperationCompleted = AddressOf Me.OnSalvarProdutoOperationCompleted
            End If
            ' Shares the proxy's URL, credentials and timeout with every other call made on this
            ' instance.
            Me.InvokeAsync("SalvarProduto", New Object() {produto, Novo}, Me.SalvarProdutoOperationCompleted, userState)
        End Sub
        
        Private Sub OnSalvarProdutoOperationCompleted(ByVal arg As Object)
            ' The null check reads the event's hidden backing field directly, which is how VB code
            ' tests for attached handlers.
            If (Not (Me.SalvarProdutoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SalvarProdutoCompleted(Me, New SalvarProdutoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation name SalvarUtilzador appears in the SOAPAction, the Invoke string, the
        ''' async call and the event names. All of these must stay spelled exactly as the service
        ''' spells it, because the action and the wrapper element are derived from them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SalvarUtilzador", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalvarUtilzador(ByVal utilizador As WSUtilizador, ByVal Novo As Boolean) As ResultOfInt64
            ' The string must equal this method's name. Invoke reflects on it to find the
            ' attribute above.
            Dim results() As Object = Me.Invoke("SalvarUtilzador", New Object() {utilizador, Novo})
            Return CType(results(0),ResultOfInt64)
        End Function
        
        Public Overloads Sub SalvarUtilzadorAsync(ByVal utilizador As WSUtilizador, ByVal Novo As Boolean)
            Me.SalvarUtilzadorAsync(utilizador, Novo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts a non-blocking call. Its outcome is reported through SalvarUtilzadorCompleted
        ''' together with the supplied userState.
        ''' </summary>
        Public Overloads Sub SalvarUtilzadorAsync(ByVal utilizador As WSUtilizador, ByVal Novo As Boolean, ByVal userState As Object)
            If (Me.SalvarUtilzadorOperationCompleted Is Nothing) Then
                Me.SalvarUtilzadorOperationCompleted = AddressOf Me.OnSalvarUtilzadorOperationCompleted
            End If
            ' The operation string here must match the one used in the blocking form, or the async
            ' call will not find the same SOAP metadata.
            Me.InvokeAsync("SalvarUtilzador", New Object() {utilizador, Novo}, Me.SalvarUtilzadorOperationCompleted, userState)
        End Sub
        
        Private Sub OnSalvarUtilzadorOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the completed result is discarded without being
            ' examined.
            If (Not (Me.SalvarUtilzadorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SalvarUtilzadorCompleted(Me, New SalvarUtilzadorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a WSUtilizadorGrupo record with the Novo flag and receives a ResultOfInt64
        ''' wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SalvarGrupo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalvarGrupo(ByVal grupo As WSUtilizadorGrupo, ByVal Novo As Boolean) As ResultOfInt64
            ' The record is serialized by XmlSerializer inside the wrapper element, as defined by
            ' the attribute above.
            Dim results() As Object = Me.Invoke("SalvarGrupo", New Object() {grupo, Novo})
            Return CType(results(0),ResultOfInt64)
        End Function
        
        Public Overloads Sub SalvarGrupoAsync(ByVal grupo As WSUtilizadorGrupo, ByVal Novo As Boolean)
            Me.SalvarGrupoAsync(grupo, Novo, Nothing)
        End Sub
        
        Public Overloads Sub SalvarGrupoAsync(ByVal grupo As WSUtilizadorGrupo, ByVal Novo As Boolean, ByVal userState As Object)
            ' First async call of this operation sets the field. Every later call finds it already
            ' set and skips the assignment.
            If (Me.SalvarGrupoOperationCompleted Is Nothing) Then
                Me.SalvarGrupoOperationCompleted = AddressOf Me.OnSalvarGrupoOperationCompleted
            End If
            Me.InvokeAsync("SalvarGrupo", New Object() {grupo, Novo}, Me.SalvarGrupoOperationCompleted, userState)
        End Sub
        
        Private Sub OnSalvarGrupoOperationCompleted(ByVal arg As Object)
            ' Same subscriber check as the other handlers, keyed on the SalvarGrupoCompleted
            ' event.
            If (Not (Me.SalvarGrupoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SalvarGrupoCompleted(Me, New SalvarGrupoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' First of the parameterless operations. The request wrapper carries no child elements,
        ''' and the reply is an array of WSAno.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllAno", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllAno() As WSAno()
            ' New Object(-1) {} is a zero-length array, since an upper bound of -1 gives no
            ' elements. The parameterless operations use it because Invoke still needs an array.
            Dim results() As Object = Me.Invoke("GetAllAno", New Object(-1) {})
            ' If results(0) is Nothing, CType yields Nothing rather than an empty array, so
            ' callers may need to handle both Nothing and a zero-length array.
            Return CType(results(0),WSAno())
        End Function
        
        ''' <summary>
        ''' Parameterless async start, with no user state to tell concurrent GetAllAno calls apart.
        ''' </summary>
        Public Overloads Sub GetAllAnoAsync()
            Me.GetAllAnoAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllAnoAsync(ByVal userState As Object)
            If (Me.GetAllAnoOperationCompleted Is Nothing) Then
                Me.GetAllAnoOperationCompleted = AddressOf Me.OnGetAllAnoOperationCompleted
            End If
            ' Passes the same empty argument array as the blocking form. The WSAno array arrives
            ' later in GetAllAnoCompletedEventArgs.
            Me.InvokeAsync("GetAllAno", New Object(-1) {}, Me.GetAllAnoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllAnoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllAnoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The array result is not unpacked here; it stays at index 0 of invokeArgs.Results
                ' inside the typed args.
                RaiseEvent GetAllAnoCompleted(Me, New GetAllAnoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches all WSProduto records with no filter arguments and returns them as an array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllProduto", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllProduto() As WSProduto()
            Dim results() As Object = Me.Invoke("GetAllProduto", New Object(-1) {})
            ' The cast target must match the array type the serializer builds for this operation's
            ' response element.
            Return CType(results(0),WSProduto())
        End Function
        
        Public Overloads Sub GetAllProdutoAsync()
            Me.GetAllProdutoAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllProdutoAsync(ByVal userState As Object)
            If (Me.GetAllProdutoOperationCompleted Is Nothing) Then
                Me.GetAllProdutoOperationCompleted = AddressOf Me.OnGetAllProdutoOperationCompleted
            End If
            ' The result reaches subscribers of GetAllProdutoCompleted and no one else.
            Me.InvokeAsync("GetAllProduto", New Object(-1) {}, Me.GetAllProdutoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllProdutoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllProdutoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllProdutoCompleted(Me, New GetAllProdutoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameterless fetch, returning WSCiclo records.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllCiclo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllCiclo() As WSCiclo()
            Dim results() As Object = Me.Invoke("GetAllCiclo", New Object(-1) {})
            ' A reply lacking the element produces Nothing here, with no exception.
            Return CType(results(0),WSCiclo())
        End Function
        
        Public Overloads Sub GetAllCicloAsync()
            Me.GetAllCicloAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllCicloAsync(ByVal userState As Object)
            ' Per-operation delegate field, set once and reused, as for every other operation in
            ' this class.
            If (Me.GetAllCicloOperationCompleted Is Nothing) Then
                Me.GetAllCicloOperationCompleted = AddressOf Me.OnGetAllCicloOperationCompleted
            End If
            Me.InvokeAsync("GetAllCiclo", New Object(-1) {}, Me.GetAllCicloOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllCicloOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllCicloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllCicloCompleted(Me, New GetAllCicloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless fetch returning a WSRegimeEnsino array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllRegimeEnsino", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllRegimeEnsino() As WSRegimeEnsino()
            Dim results() As Object = Me.Invoke("GetAllRegimeEnsino", New Object(-1) {})
            Return CType(results(0),WSRegimeEnsino())
        End Function
        
        Public Overloads Sub GetAllRegimeEnsinoAsync()
            Me.GetAllRegimeEnsinoAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllRegimeEnsinoAsync(ByVal userState As Object)
            If (Me.GetAllRegimeEnsinoOperationCompleted Is Nothing) Then
                Me.GetAllRegimeEnsinoOperationCompleted = AddressOf Me.OnGetAllRegimeEnsinoOperationCompleted
            End If
            ' The operation name string is what binds this async call to the attribute on
            ' GetAllRegimeEnsino.
            Me.InvokeAsync("GetAllRegimeEnsino", New Object(-1) {}, Me.GetAllRegimeEnsinoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllRegimeEnsinoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllRegimeEnsinoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllRegimeEnsinoCompleted(Me, New GetAllRegimeEnsinoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless fetch returning all WSDisciplina records.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllDisciplina", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllDisciplina() As WSDisciplina()
            Dim results() As Object = Me.Invoke("GetAllDisciplina", New Object(-1) {})
            Return CType(results(0),WSDisciplina())
        End Function
        
        Public Overloads Sub GetAllDisciplinaAsync()
            Me.GetAllDisciplinaAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllDisciplinaAsync(ByVal userState As Object)
            If (Me.GetAllDisciplinaOperationCompleted Is Nothing) Then
                Me.GetAllDisciplinaOperationCompleted = AddressOf Me.OnGetAllDisciplinaOperationCompleted
            End If
            ' userState, which may be Nothing, is carried back in
            ' GetAllDisciplinaCompletedEventArgs.
            Me.InvokeAsync("GetAllDisciplina", New Object(-1) {}, Me.GetAllDisciplinaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllDisciplinaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllDisciplinaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllDisciplinaCompleted(Me, New GetAllDisciplinaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless fetch returning the WSEscalao list.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllEscalao", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllEscalao() As WSEscalao()
            Dim results() As Object = Me.Invoke("GetAllEscalao", New Object(-1) {})
            Return CType(results(0),WSEscalao())
        End Function
        
        Public Overloads Sub GetAllEscalaoAsync()
            Me.GetAllEscalaoAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllEscalaoAsync(ByVal userState As Object)
            If (Me.GetAllEscalaoOperationCompleted Is Nothing) Then
                Me.GetAllEscalaoOperationCompleted = AddressOf Me.OnGetAllEscalaoOperationCompleted
            End If
            ' Errors in this call are reported through the event args' Error value, not thrown
            ' from this method.
            Me.InvokeAsync("GetAllEscalao", New Object(-1) {}, Me.GetAllEscalaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllEscalaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllEscalaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllEscalaoCompleted(Me, New GetAllEscalaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless fetch returning every WSHorario. The same type is sent by
        ''' SalvarHorarioMultiUtilizador, so both operations share one serialized shape.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllHorario", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllHorario() As WSHorario()
            Dim results() As Object = Me.Invoke("GetAllHorario", New Object(-1) {})
            Return CType(results(0),WSHorario())
        End Function
        
        Public Overloads Sub GetAllHorarioAsync()
            Me.GetAllHorarioAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllHorarioAsync(ByVal userState As Object)
            If (Me.GetAllHorarioOperationCompleted Is Nothing) Then
                Me.GetAllHorarioOperationCompleted = AddressOf Me.OnGetAllHorarioOperationCompleted
            End If
            ' Starts the fetch. The blocking GetAllHorario and this async form can be used on the
            ' same instance.
            Me.InvokeAsync("GetAllHorario", New Object(-1) {}, Me.GetAllHorarioOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllHorarioOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllHorarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllHorarioCompleted(Me, New GetAllHorarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless fetch returning a WSTurma array, the same record type that SalvarTurma
        ''' sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllTurma", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllTurma() As WSTurma()
            Dim results() As Object = Me.Invoke("GetAllTurma", New Object(-1) {})
            Return CType(results(0),WSTurma())
        End Function
        
        Public Overloads Sub GetAllTurmaAsync()
            Me.GetAllTurmaAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllTurmaAsync(ByVal userState As Object)
            If (Me.GetAllTurmaOperationCompleted Is Nothing) Then
                Me.GetAllTurmaOperationCompleted = AddressOf Me.OnGetAllTurmaOperationCompleted
            End If
            ' The result arrives through GetAllTurmaCompleted once the response has been read.
            Me.InvokeAsync("GetAllTurma", New Object(-1) {}, Me.GetAllTurmaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllTurmaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllTurmaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllTurmaCompleted(Me, New GetAllTurmaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless fetch returning full WSUtilizador records, the type SalvarUtilzador sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllUtilizador", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllUtilizador() As WSUtilizador()
            Dim results() As Object = Me.Invoke("GetAllUtilizador", New Object(-1) {})
            Return CType(results(0),WSUtilizador())
        End Function
        
        Public Overloads Sub GetAllUtilizadorAsync()
            Me.GetAllUtilizadorAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllUtilizadorAsync(ByVal userState As Object)
            If (Me.GetAllUtilizadorOperationCompleted Is Nothing) Then
                Me.GetAllUtilizadorOperationCompleted = AddressOf Me.OnGetAllUtilizadorOperationCompleted
            End If
            Me.InvokeAsync("GetAllUtilizador", New Object(-1) {}, Me.GetAllUtilizadorOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllUtilizadorOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllUtilizadorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllUtilizadorCompleted(Me, New GetAllUtilizadorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless fetch that returns WSSimpleUser records, a different type from the
        ''' WSUtilizador array returned by GetAllUtilizador.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllUtilizadorInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllUtilizadorInfo() As WSSimpleUser()
            Dim results() As Object = Me.Invoke("GetAllUtilizadorInfo", New Object(-1) {})
            ' The cast target is WSSimpleUser(), not WSUtilizador(); changing one type without the
            ' other breaks deserialization or the cast.
            Return CType(results(0),WSSimpleUser())
        End Function
        
        Public Overloads Sub GetAllUtilizadorInfoAsync()
            Me.GetAllUtilizadorInfoAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllUtilizadorInfoAsync(ByVal userState As Object)
            If (Me.GetAllUtilizadorInfoOperationCompleted Is Nothing) Then
                Me.GetAllUtilizadorInfoOperationCompleted = AddressOf Me.OnGetAllUtilizadorInfoOperationCompleted
            End If
            ' Separate operation name and callback field from GetAllUtilizador, so the two fetches
            ' can run at the same time without sharing state.
            Me.InvokeAsync("GetAllUtilizadorInfo", New Object(-1) {}, Me.GetAllUtilizadorInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllUtilizadorInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllUtilizadorInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllUtilizadorInfoCompleted(Me, New GetAllUtilizadorInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless fetch returning WSUtilizadorGrupo records, the type SalvarGrupo sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetAllGrupo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllGrupo() As WSUtilizadorGrupo()
            Dim results() As Object = Me.Invoke("GetAllGrupo", New Object(-1) {})
            Return CType(results(0),WSUtilizadorGrupo())
        End Function
        
        Public Overloads Sub GetAllGrupoAsync()
            Me.GetAllGrupoAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAllGrupoAsync(ByVal userState As Object)
            If (Me.GetAllGrupoOperationCompleted Is Nothing) Then
                Me.GetAllGrupoOperationCompleted = AddressOf Me.OnGetAllGrupoOperationCompleted
            End If
            ' The completion goes through GetAllGrupoOperationCompleted to the
            ' GetAllGrupoCompleted event.
            Me.InvokeAsync("GetAllGrupo", New Object(-1) {}, Me.GetAllGrupoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllGrupoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllGrupoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllGrupoCompleted(Me, New GetAllGrupoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless fetch that returns a System.Data.DataSet instead of a typed array; the
        ''' serializer rebuilds the DataSet from the schema and data in the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DsGetAllAno", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DsGetAllAno() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("DsGetAllAno", New Object(-1) {})
            ' The value is cast to DataSet, not to a typed DataSet subclass, so table and column
            ' names must be read at run time.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub DsGetAllAnoAsync()
            ' Starts the DataSet fetch with a Nothing user state.
            Me.DsGetAllAnoAsync(Nothing)
        End Sub
        
        Public Overloads Sub DsGetAllAnoAsync(ByVal userState As Object)
            ' Binds OnDsGetAllAnoOperationCompleted the first time, following the same lazy
            ' pattern as the operations above.
            If (Me.DsGetAllAnoOperationCompleted Is Nothing) Then
                Me.DsGetAllAnoOperationCompleted = AddressOf Me.OnDsGetAllAnoOperationCompleted
            End If
            ' Sends an empty argument array. The DataSet result is delivered through the callback
            ' bound just above.
            Me.InvokeAsync("DsGetAllAno", New Object(-1) {}, Me.DsGetAllAnoOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
