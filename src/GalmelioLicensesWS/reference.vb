' Defines the SOAP client for a license service's single GetLicenseData operation. The convenience
' GetLicenseData overload on LicensesSoapClient fills a GetLicenseDataRequestBody, wraps it in a
' GetLicenseDataRequest, sends it through the WCF channel and unwraps the string result from the
' GetLicenseDataResponseBody inside the GetLicenseDataResponse. The message and data contract
' attributes fix the XML element names, namespace and order on the wire, so changing names, Order
' values or namespaces changes the XML the client sends and the XML it can read back.
Option Strict On
Option Explicit On


Namespace GalmelioLicensesWS
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetLicenseDataRequest
        
        ''' <summary>
        ''' Because the message contract is unwrapped, this member becomes the SOAP body element
        ''' itself, named GetLicenseData, with the data-contract fields nested inside it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetLicenseData", [Namespace]:="http://licencas.example/", Order:=0)>  _
        Public Body As GetLicenseDataRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As GetLicenseDataRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://licencas.example/")>  _
    Public Class GetLicenseDataRequestBody
        
        ''' <summary>
        ''' Order values fix the element sequence appItem, printName, nif, majorVersion; the two
        ''' Integers lack EmitDefaultValue false, so a value of 0 is still written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public appItem As Integer
        
        ''' <summary>
        ''' With EmitDefaultValue false, a Nothing string here or in nif is left out of the XML
        ''' rather than sent as an empty element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public printName As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public nif As String
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public majorVersion As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal appItem As Integer, ByVal printName As String, ByVal nif As String, ByVal majorVersion As Integer)
            MyBase.New
            Me.appItem = appItem
            Me.printName = printName
            Me.nif = nif
            Me.majorVersion = majorVersion
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetLicenseDataResponse
        
        ''' <summary>
        ''' The reply's body element must carry this name and namespace to be read into Body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="GetLicenseDataResponse", [Namespace]:="http://licencas.example/", Order:=0)>  _
        Public Body As GetLicenseDataResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As GetLicenseDataResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://licencas.example/")>  _
    Public Class GetLicenseDataResponseBody
        
        ''' <summary>
        ''' Since EmitDefaultValue is false, a reply may omit this element; it then stays Nothing,
        ''' and the string overload of GetLicenseData returns Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetLicenseDataResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetLicenseDataResult As String)
            MyBase.New
            Me.GetLicenseDataResult = GetLicenseDataResult
        End Sub
    End Class
    
    ''' <summary>
    ''' ConfigurationName is the contract name an endpoint in the application configuration must
    ''' declare for ClientBase to load that endpoint.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://licencas.example/", ConfigurationName:="GalmelioLicensesWS.LicensesSoap")>  _
    Public Interface LicensesSoap
        
        ''' <summary>
        ''' Action sets the SOAP action header sent for this call; ReplyAction set to an asterisk
        ''' accepts a reply with any action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://licencas.example/GetLicenseData", ReplyAction:="*")>  _
        Function GetLicenseData(ByVal request As GetLicenseDataRequest) As GetLicenseDataResponse
    End Interface
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class LicensesSoapClient
        Inherits System.ServiceModel.ClientBase(Of BriteRix.GalmelioLicensesWS.LicensesSoap)
        Implements BriteRix.GalmelioLicensesWS.LicensesSoap
        
        ''' <summary>
        ''' The constructors only forward to ClientBase: with no arguments or an endpoint name, the
        ''' endpoint comes from configuration, while the Binding overload bypasses configuration.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetLicenseData(ByVal request As BriteRix.GalmelioLicensesWS.GetLicenseDataRequest) As BriteRix.GalmelioLicensesWS.GetLicenseDataResponse Implements BriteRix.GalmelioLicensesWS.LicensesSoap.GetLicenseData
            ' Communication failures and SOAP faults surface here as exceptions.
            Return MyBase.Channel.GetLicenseData(request)
        End Function
        
        ''' <summary>
        ''' Lets callers pass the four values directly; only the result string of the reply is
        ''' returned.
        ''' </summary>
        Public Function GetLicenseData(ByVal appItem As Integer, ByVal printName As String, ByVal nif As String, ByVal majorVersion As Integer) As String
            Dim inValue As BriteRix.GalmelioLicensesWS.GetLicenseDataRequest = New BriteRix.GalmelioLicensesWS.GetLicenseDataRequest()
            inValue.Body = New BriteRix.GalmelioLicensesWS.GetLicenseDataRequestBody()
            inValue.Body.appItem = appItem
            inValue.Body.printName = printName
            inValue.Body.nif = nif
            inValue.Body.majorVersion = majorVersion
            ' Going through the LicensesSoap interface reaches the message-level overload, which
            ' sends the request over the channel.
            Dim retVal As BriteRix.GalmelioLicensesWS.GetLicenseDataResponse = CType(Me,BriteRix.GalmelioLicensesWS.LicensesSoap).GetLicenseData(inValue)
            Return retVal.Body.GetLicenseDataResult
        End Function
    End Class
End Namespace
