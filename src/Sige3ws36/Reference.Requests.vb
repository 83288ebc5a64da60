Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace Sige3ws36
    
    ''' <summary>
    ''' Serialized as one wrapper element holding inicio, fim, then familiasids, following Order 0,
    ''' 1 and 2.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RelatorioMovimentosPorFamiliaResumo", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class RelatorioMovimentosPorFamiliaResumoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public inicio As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public fim As Date
        
        ''' <summary>
        ''' Arrays are reference types, so the message holds the caller's array itself, and changes
        ''' made to it before the call is sent show up in the request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public familiasids() As Long
        
        ''' <summary>
        ''' Leaves both dates at the default Date value and familiasids as Nothing, and gives the
        ''' serializer a way to create the object before it fills the fields.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal inicio As Date, ByVal fim As Date, ByVal familiasids() As Long)
            MyBase.New
            Me.inicio = inicio
            Me.fim = fim
            Me.familiasids = familiasids
        End Sub
    End Class
    
    ''' <summary>
    ''' Has the same two-date shape as RelatorioReceitasRefeitorioPorSubsidioRequest. Only the
    ''' wrapper element name differs, and that name is what tells the service which operation is
    ''' meant.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RelatorioCarregamentosPorFuncionarioResumo", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class RelatorioCarregamentosPorFuncionarioResumoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public inicio As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public fim As Date
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal inicio As Date, ByVal fim As Date)
            MyBase.New
            Me.inicio = inicio
            Me.fim = fim
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RelatorioReceitasRefeitorioPorSubsidio", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class RelatorioReceitasRefeitorioPorSubsidioRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public inicio As Date
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public fim As Date
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal inicio As Date, ByVal fim As Date)
            MyBase.New
            Me.inicio = inicio
            Me.fim = fim
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AlterarFoto", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class AlterarFotoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public UtilizadorID As Long
        
        ''' <summary>
        ''' When the message is written through the XmlSerializer, DataType base64Binary writes the
        ''' bytes as one Base64 text element; for example, three bytes become four Base64
        ''' characters.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public foto() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The photo array is stored by reference, not copied, so the caller should not reuse the
        ''' buffer until the request has been sent.
        ''' </summary>
        Public Sub New(ByVal UtilizadorID As Long, ByVal foto() As Byte)
            MyBase.New
            Me.UtilizadorID = UtilizadorID
            Me.foto = foto
        End Sub
    End Class
End Namespace
