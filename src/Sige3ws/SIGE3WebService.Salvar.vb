' Client proxy for a SOAP web service, in which each remote operation has a blocking method, two
' asynchronous overloads and a private completion handler. The blocking method packs its arguments
' into an object array in parameter order and hands it to the inherited Invoke. Invoke serializes
' them as document/literal wrapped XML and returns the response values, with index 0 holding the
' return value. The asynchronous overload that takes userState stores a callback delegate in a
' per-operation field on first use, then calls InvokeAsync. When the call ends, that callback
' unwraps the InvokeCompletedEventArgs and raises the matching Completed event, but only if a
' handler is attached at that moment.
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
        
        '''<remarks/>
        Public Event PassarTodasParaSemTurmaCompleted As PassarTodasParaSemTurmaCompletedEventHandler
        
        '''<remarks/>
        Public Event SalvarUtilzador2Completed As SalvarUtilzador2CompletedEventHandler
        
        '''<remarks/>
        Public Event GetAllEscalaoWithExternalIDCompleted As GetAllEscalaoWithExternalIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAllEscalaoWithoutExternalIDCompleted As GetAllEscalaoWithoutExternalIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAllTurmaWithExternalIDCompleted As GetAllTurmaWithExternalIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAllTurmaWithoutExternalIDCompleted As GetAllTurmaWithoutExternalIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAllUtilizadorWithExternalIDCompleted As GetAllUtilizadorWithExternalIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAllUtilizadorWithoutExternalIDCompleted As GetAllUtilizadorWithoutExternalIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAllUtilizadorGrupoWithExternalIDCompleted As GetAllUtilizadorGrupoWithExternalIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAllUtilizadorGrupoWithoutExternalIDCompleted As GetAllUtilizadorGrupoWithoutExternalIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAllHorarioWithExternalIDCompleted As GetAllHorarioWithExternalIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAllHorarioWithoutExternalIDCompleted As GetAllHorarioWithoutExternalIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetHorarioByUtilizadorIDCompleted As GetHorarioByUtilizadorIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetHorarioByExternalIDCompleted As GetHorarioByExternalIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetDatabaseVersionCompleted As GetDatabaseVersionCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCodeVersionCompleted As GetCodeVersionCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MarkDocumentosAsExported", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub MarkDocumentosAsExported(ByVal ExportedIDs() As Long)
            ' Invoke uses the name string to find this method by reflection and read its
            ' SoapDocumentMethod attribute, so the string must match the method name exactly. The
            ' array elements become the children of the request wrapper in order. This operation
            ' returns nothing, so the result array is dropped. A SOAP fault from the server
            ' surfaces here as a thrown SoapException.
            Me.Invoke("MarkDocumentosAsExported", New Object() {ExportedIDs})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub MarkDocumentosAsExportedAsync(ByVal ExportedIDs() As Long)
            ' Passing Nothing as userState means the Completed event's UserState will be Nothing,
            ' so a caller running several calls at once cannot tell their completions apart
            ' through this overload.
            Me.MarkDocumentosAsExportedAsync(ExportedIDs, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub MarkDocumentosAsExportedAsync(ByVal ExportedIDs() As Long, ByVal userState As Object)
            ' The delegate is built once per proxy instance, on first use, and is reused for every
            ' later asynchronous call of this operation, so repeated calls do not allocate new
            ' delegates.
            If (Me.MarkDocumentosAsExportedOperationCompleted Is Nothing) Then
                Me.MarkDocumentosAsExportedOperationCompleted = AddressOf Me.OnMarkDocumentosAsExportedOperationCompleted
            End If
            ' InvokeAsync returns at once. The outcome, including any error or cancellation,
            ' arrives later through the stored callback instead of being thrown here. userState
            ' travels with the call untouched and comes back in the event arguments.
            Me.InvokeAsync("MarkDocumentosAsExported", New Object() {ExportedIDs}, Me.MarkDocumentosAsExportedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous call ends, through the synchronization context that
        ''' InvokeAsync captured, so a call started from a UI thread has its event raised back on
        ''' that thread.
        ''' </summary>
        Private Sub OnMarkDocumentosAsExportedOperationCompleted(ByVal arg As Object)
            ' MarkDocumentosAsExportedCompletedEvent is the hidden backing delegate that Visual
            ' Basic creates for the event. It is Nothing while no handler is attached, and in that
            ' case the outcome, including any error, is silently discarded.
            If (Not (Me.MarkDocumentosAsExportedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With no return value, the plain AsyncCompletedEventArgs is enough. It carries
                ' only the error, the cancelled flag and the caller's userState, and
                ' invokeArgs.Results is not passed on.
                RaiseEvent MarkDocumentosAsExportedCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetImagemProduto", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetImagemProduto(ByVal produto As WSProduto) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' produto is serialized by XmlSerializer, so only its public read/write members reach
            ' the server.
            Dim results() As Object = Me.Invoke("GetImagemProduto", New Object() {produto})
            ' The return attribute makes the response element base64 text, which the serializer
            ' turns back into bytes. If the element is absent or nil, results(0) is Nothing and so
            ' is the returned array.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetImagemProdutoAsync(ByVal produto As WSProduto)
            Me.GetImagemProdutoAsync(produto, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetImagemProdutoAsync(ByVal produto As WSProduto, ByVal userState As Object)
            ' This is the same lazy delegate set-up as for MarkDocumentosAsExported. The field is
            ' separate per operation, so each operation's completions are routed to its own
            ' handler.
            If (Me.GetImagemProdutoOperationCompleted Is Nothing) Then
                Me.GetImagemProdutoOperationCompleted = AddressOf Me.OnGetImagemProdutoOperationCompleted
            End If
            Me.InvokeAsync("GetImagemProduto", New Object() {produto}, Me.GetImagemProdutoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetImagemProdutoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetImagemProdutoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Unlike the MarkDocumentosAsExported handler, this one passes invokeArgs.Results
                ' on, so the image bytes reach subscribers together with the error and
                ' cancellation state.
                RaiseEvent GetImagemProdutoCompleted(Me, New GetImagemProdutoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProdutoIOByProdutoDatas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProdutoIOByProdutoDatas(ByVal produto As WSProduto, ByVal dataInicio As Date, ByVal dataFim As Date) As WSProdutoIO()
            ' The two Date values are serialized as dateTime elements in the order produto,
            ' dataInicio, dataFim. Swapping dataInicio and dataFim here would send the range
            ' reversed with no error on the client side.
            Dim results() As Object = Me.Invoke("GetProdutoIOByProdutoDatas", New Object() {produto, dataInicio, dataFim})
            ' The response is cast straight to WSProdutoIO(). Depending on what the server sends,
            ' an empty result can arrive as a zero-length array or as Nothing, so callers should
            ' check both.
            Return CType(results(0),WSProdutoIO())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProdutoIOByProdutoDatasAsync(ByVal produto As WSProduto, ByVal dataInicio As Date, ByVal dataFim As Date)
            Me.GetProdutoIOByProdutoDatasAsync(produto, dataInicio, dataFim, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProdutoIOByProdutoDatasAsync(ByVal produto As WSProduto, ByVal dataInicio As Date, ByVal dataFim As Date, ByVal userState As Object)
            If (Me.GetProdutoIOByProdutoDatasOperationCompleted Is Nothing) Then
                Me.GetProdutoIOByProdutoDatasOperationCompleted = AddressOf Me.OnGetProdutoIOByProdutoDatasOperationCompleted
            End If
            ' Both Date arguments are boxed into the array at this point, so later changes to the
            ' caller's variables do not affect the request that InvokeAsync sends.
            Me.InvokeAsync("GetProdutoIOByProdutoDatas", New Object() {produto, dataInicio, dataFim}, Me.GetProdutoIOByProdutoDatasOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProdutoIOByProdutoDatasOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProdutoIOByProdutoDatasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with GetImagemProduto, the raw Results array is handed to the event arguments
                ' unconverted, along with Error, Cancelled and UserState.
                RaiseEvent GetProdutoIOByProdutoDatasCompleted(Me, New GetProdutoIOByProdutoDatasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActualizarChaveUtilizador", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActualizarChaveUtilizador(ByVal processo As Integer, ByVal ExternalID As String) As Boolean
            ' processo is sent as an int element and ExternalID as a string element, following the
            ' array order.
            Dim results() As Object = Me.Invoke("ActualizarChaveUtilizador", New Object() {processo, ExternalID})
            ' Because Option Strict is Off, CType turns a Nothing in results(0) into False, so a
            ' missing value and a false reply look the same to the caller.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActualizarChaveUtilizadorAsync(ByVal processo As Integer, ByVal ExternalID As String)
            Me.ActualizarChaveUtilizadorAsync(processo, ExternalID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizarChaveUtilizadorAsync(ByVal processo As Integer, ByVal ExternalID As String, ByVal userState As Object)
            If (Me.ActualizarChaveUtilizadorOperationCompleted Is Nothing) Then
                ' The handler is attached only once per proxy, so concurrent
                ' ActualizarChaveUtilizador calls all complete through this one method and are
                ' told apart by their userState.
                Me.ActualizarChaveUtilizadorOperationCompleted = AddressOf Me.OnActualizarChaveUtilizadorOperationCompleted
            End If
            Me.InvokeAsync("ActualizarChaveUtilizador", New Object() {processo, ExternalID}, Me.ActualizarChaveUtilizadorOperationCompleted, userState)
        End Sub
        
        Private Sub OnActualizarChaveUtilizadorOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizarChaveUtilizadorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments receive the untyped Results array, and the Boolean is not
                ' cast at this point.
                RaiseEvent ActualizarChaveUtilizadorCompleted(Me, New ActualizarChaveUtilizadorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SalvarAno", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalvarAno(ByVal ano As WSAno, ByVal Novo As Boolean) As ResultOfInt64
            ' For example, SalvarAno(ano, True) sends the array {ano, True}, and the first
            ' response value is cast to ResultOfInt64. If that value is Nothing, the cast yields
            ' Nothing without an error.
            Dim results() As Object = Me.Invoke("SalvarAno", New Object() {ano, Novo})
            Return CType(results(0),ResultOfInt64)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SalvarAnoAsync(ByVal ano As WSAno, ByVal Novo As Boolean)
            Me.SalvarAnoAsync(ano, Novo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SalvarAnoAsync(ByVal ano As WSAno, ByVal Novo As Boolean, ByVal userState As Object)
            If (Me.SalvarAnoOperationCompleted Is Nothing) Then
                Me.SalvarAnoOperationCompleted = AddressOf Me.OnSalvarAnoOperationCompleted
            End If
            ' New Object() {ano, Novo} boxes the Boolean, so Novo is fixed at call time even
            ' though the request goes out later.
            Me.InvokeAsync("SalvarAno", New Object() {ano, Novo}, Me.SalvarAnoOperationCompleted, userState)
        End Sub
        
        Private Sub OnSalvarAnoOperationCompleted(ByVal arg As Object)
            If (Not (Me.SalvarAnoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SalvarAnoCompletedEventArgs is built from the full Results array. The error, if
                ' any, travels beside it instead of being thrown.
                RaiseEvent SalvarAnoCompleted(Me, New SalvarAnoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SalvarDisciplina", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalvarDisciplina(ByVal disciplina As WSDisciplina, ByVal Novo As Boolean) As ResultOfInt64
            ' SalvarDisciplina has the same shape as SalvarAno, taking an object and the Novo flag
            ' and returning ResultOfInt64. The Invoke name, the SOAP action in the attribute and
            ' the completion event must all keep naming this same operation.
            Dim results() As Object = Me.Invoke("SalvarDisciplina", New Object() {disciplina, Novo})
            Return CType(results(0),ResultOfInt64)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SalvarDisciplinaAsync(ByVal disciplina As WSDisciplina, ByVal Novo As Boolean)
            Me.SalvarDisciplinaAsync(disciplina, Novo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SalvarDisciplinaAsync(ByVal disciplina As WSDisciplina, ByVal Novo As Boolean, ByVal userState As Object)
            If (Me.SalvarDisciplinaOperationCompleted Is Nothing) Then
                Me.SalvarDisciplinaOperationCompleted = AddressOf Me.OnSalvarDisciplinaOperationCompleted
            End If
            ' The InvokeAsync name must match the synchronous SalvarDisciplina method, because the
            ' proxy looks up that method's serialization metadata by name.
            Me.InvokeAsync("SalvarDisciplina", New Object() {disciplina, Novo}, Me.SalvarDisciplinaOperationCompleted, userState)
        End Sub
        
        Private Sub OnSalvarDisciplinaOperationCompleted(ByVal arg As Object)
            If (Not (Me.SalvarDisciplinaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SalvarDisciplinaCompleted(Me, New SalvarDisciplinaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AlterarFoto", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlterarFoto(ByVal UtilizadorID As Long, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal foto() As Byte) As ResultOfInt64
            ' foto travels as base64 text because of the parameter attribute. A 1,000-byte photo
            ' becomes 1,336 characters: 334 groups of three bytes, each encoded as four
            ' characters.
            Dim results() As Object = Me.Invoke("AlterarFoto", New Object() {UtilizadorID, foto})
            Return CType(results(0),ResultOfInt64)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AlterarFotoAsync(ByVal UtilizadorID As Long, ByVal foto() As Byte)
            ' The asynchronous overloads lack the base64 attribute, but serialization metadata is
            ' taken from the synchronous AlterarFoto found by name, so the same encoding applies.
            Me.AlterarFotoAsync(UtilizadorID, foto, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AlterarFotoAsync(ByVal UtilizadorID As Long, ByVal foto() As Byte, ByVal userState As Object)
            If (Me.AlterarFotoOperationCompleted Is Nothing) Then
                Me.AlterarFotoOperationCompleted = AddressOf Me.OnAlterarFotoOperationCompleted
            End If
            ' The byte array is placed in the request array by reference. Changes the caller makes
            ' to foto before the request is actually serialized may therefore be sent.
            Me.InvokeAsync("AlterarFoto", New Object() {UtilizadorID, foto}, Me.AlterarFotoOperationCompleted, userState)
        End Sub
        
        Private Sub OnAlterarFotoOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlterarFotoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get the ResultOfInt64 reply through AlterarFotoCompletedEventArgs,
                ' built from the same Results array the synchronous method indexes at 0.
                RaiseEvent AlterarFotoCompleted(Me, New AlterarFotoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SalvarEscalao", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalvarEscalao(ByVal escalao As WSEscalao, ByVal Novo As Boolean) As ResultOfInt64
            ' This call blocks the calling thread until the response arrives or the inherited
            ' Timeout elapses. A timeout surfaces as a thrown WebException.
            Dim results() As Object = Me.Invoke("SalvarEscalao", New Object() {escalao, Novo})
            Return CType(results(0),ResultOfInt64)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SalvarEscalaoAsync(ByVal escalao As WSEscalao, ByVal Novo As Boolean)
            Me.SalvarEscalaoAsync(escalao, Novo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SalvarEscalaoAsync(ByVal escalao As WSEscalao, ByVal Novo As Boolean, ByVal userState As Object)
            If (Me.SalvarEscalaoOperationCompleted Is Nothing) Then
                Me.SalvarEscalaoOperationCompleted = AddressOf Me.OnSalvarEscalaoOperationCompleted
            End If
            ' escalao and Novo are captured here. The completion is later delivered to
            ' OnSalvarEscalaoOperationCompleted, whatever thread the response arrives on.
            Me.InvokeAsync("SalvarEscalao", New Object() {escalao, Novo}, Me.SalvarEscalaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnSalvarEscalaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.SalvarEscalaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler check runs at completion time, not when the call starts, so a
                ' subscriber attached after SalvarEscalaoAsync returns but before the reply
                ' arrives still receives the event.
                RaiseEvent SalvarEscalaoCompleted(Me, New SalvarEscalaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SalvarHorario", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalvarHorario(ByVal horario As WSHorario, ByVal Novo As Boolean) As ResultOfInt64
            ' horario is serialized before Novo, because the order of the array is the order of
            ' the wrapper's child elements.
            Dim results() As Object = Me.Invoke("SalvarHorario", New Object() {horario, Novo})
            Return CType(results(0),ResultOfInt64)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SalvarHorarioAsync(ByVal horario As WSHorario, ByVal Novo As Boolean)
            Me.SalvarHorarioAsync(horario, Novo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SalvarHorarioAsync(ByVal horario As WSHorario, ByVal Novo As Boolean, ByVal userState As Object)
            If (Me.SalvarHorarioOperationCompleted Is Nothing) Then
                Me.SalvarHorarioOperationCompleted = AddressOf Me.OnSalvarHorarioOperationCompleted
            End If
            ' As with the other Salvar operations, the two-argument overload ends up here with a
            ' Nothing userState.
            Me.InvokeAsync("SalvarHorario", New Object() {horario, Novo}, Me.SalvarHorarioOperationCompleted, userState)
        End Sub
        
        Private Sub OnSalvarHorarioOperationCompleted(ByVal arg As Object)
            If (Not (Me.SalvarHorarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Every handler in this class follows the same check-then-raise order. An
                ' exception thrown by a subscriber propagates from this method on the thread that
                ' delivers the completion.
                RaiseEvent SalvarHorarioCompleted(Me, New SalvarHorarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
