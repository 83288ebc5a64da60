Option Strict Off
Option Explicit On

' Record types, enumerations and messages of the SIGE3 web service that SIGE3WebServiceSoapClient
' sends and reads, beside those in the other Reference files and sige3ws36.vb.

Namespace Sige3ws36
    
    ''' <summary>
    ''' Defines the XML shapes that XmlSerializer reads and writes for the SIGE3 service. These are
    ''' empty EntityWrapperOf classes over WSBase, concrete records derived from them, a standalone
    ''' Boolean result, enumerations and wrapped SOAP message contracts. Each wrapper lists its
    ''' concrete record through XmlInclude, so an element declared as the wrapper can hold the
    ''' derived record named by xsi:type. Each record property stores into a private field and then
    ''' raises a change notification. Within each class, XmlElement Order fixes the element
    ''' sequence. Each message class holds one public body field and offers an empty constructor
    ''' plus one that fills that field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSAcessoSala)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfAcessoSala
        Inherits WSBase
    End Class
    
    ''' <summary>
    ''' The class has no members of its own. The XmlInclude lets a member typed as
    ''' EntityWrapperOfAnoLectivo carry a WSAnoLectivo. Without it, XmlSerializer refuses to write
    ''' the derived type with a "type was not expected" error, and it cannot resolve the xsi:type on
    ''' reading.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSAnoLectivo)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfAnoLectivo
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSCartao)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfCartao
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDocumento)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfDocumento
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDocumentoLinha)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfDocumentoLinha
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSEstablecimento)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfEstablecimento
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSFamilia)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfFamilia
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSFechoCaixa)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfFechoCaixa
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSMovimento)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfPlanoCC
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSPosto)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfPosto
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProdutoGrupo)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfProdutoGrupo
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProdutoIO)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfProdutoIO
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSRefeicao)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfRefeicao
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSRefeitorio)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfRefeitorio
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSSectorIRS)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfSectorIRS
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTotaisExternalID)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfTotaisExternalID
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTotaisRefeicao)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfTotaisRefeicoes
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorAcesso)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfUtilizadorAcesso
        Inherits WSBase
    End Class
    
    ''' <summary>
    ''' WSTerceiro both appears in this XmlInclude and derives from this class, which is what lets
    ''' the serializer accept it wherever EntityWrapperOfTerceiro is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTerceiro)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfTerceiro
        Inherits WSBase
    End Class
    
    ''' <summary>
    ''' Concrete third-party record. Through the chain WSTerceiro, EntityWrapperOfTerceiro, WSBase,
    ''' its XML holds whatever WSBase serializes first, then Tipo and Nome in that order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSTerceiro
        Inherits EntityWrapperOfTerceiro
        
        ''' <summary>
        ''' TerceiroTipos has the single member Cliente with value 0, so an instance whose Tipo was
        ''' never set still serializes as Cliente.
        ''' </summary>
        Private tipoField As TerceiroTipos
        
        Private nomeField As String
        
        ''' <summary>
        ''' Once Order is used on one member, XmlSerializer requires it on every serialized member
        ''' of the class. A new property here therefore needs Order:=2 or higher, or serialization
        ''' setup fails.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Tipo() As TerceiroTipos
            Get
                Return Me.tipoField
            End Get
            Set
                ' The field is assigned before the notification, so a handler that reads Tipo sees
                ' the new value. There is no equality check, so assigning Cliente twice raises two
                ' notifications.
                Me.tipoField = value
                ' RaisePropertyChanged is not declared in this class, so it resolves through the
                ' WSBase base chain.
                Me.RaisePropertyChanged("Tipo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                ' Nothing is stored as given. XmlSerializer leaves a Nothing Nome out of the XML,
                ' and when reading XML without a Nome element it never calls this setter, so the
                ' field stays Nothing.
                Me.nomeField = value
                Me.RaisePropertyChanged("Nome")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike the other wrappers, this one includes two types, because the record sits two levels
    ''' below it: WSDisciplina derives from UpdatableEntityOfDisciplina. Both must be known to the
    ''' serializer for either to appear where this wrapper is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfDisciplina)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDisciplina)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EntityWrapperOfDisciplina
        Inherits WSBase
    End Class
    
    ''' <summary>
    ''' Middle layer that adds the ID and ExternalID pair. Its own XmlInclude lets a member declared
    ''' as this class carry a full WSDisciplina.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDisciplina)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class UpdatableEntityOfDisciplina
        Inherits EntityWrapperOfDisciplina
        
        ''' <summary>
        ''' Long defaults to 0, so an instance whose ID was never assigned still writes an ID
        ''' element with 0. This field alone cannot tell an unset ID from a real 0.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' ExternalID is kept as text beside the numeric ID. When it is Nothing, its element is
        ''' omitted from the XML.
        ''' </summary>
        Private externalIDField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                ' XmlSerializer fills properties through their setters, so reading an ID element
                ' from a response also raises a notification for ID.
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ExternalID() As String
            Get
                Return Me.externalIDField
            End Get
            Set
                Me.externalIDField = value
                Me.RaisePropertyChanged("ExternalID")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' XmlSerializer writes base-class members before derived ones. An instance therefore
    ''' serializes as WSBase's elements, then ID, ExternalID, Nome, Sigla. For example, ID=5 and
    ''' Sigla "MAT" put &lt;ID&gt;5&lt;/ID&gt; ahead of &lt;Sigla&gt;MAT&lt;/Sigla&gt;.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSDisciplina
        Inherits UpdatableEntityOfDisciplina
        
        Private nomeField As String
        
        Private siglaField As String
        
        ''' <summary>
        ''' Order restarts at 0 here although the base class already uses 0 and 1. The numbers rank
        ''' members only within their own class, so they do not clash with the inherited ones.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
                Me.RaisePropertyChanged("Nome")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Sigla() As String
            Get
                Return Me.siglaField
            End Get
            Set
                ' Like the other setters, this raises a notification on every assignment,
                ' including those made while a response is being read.
                Me.siglaField = value
                Me.RaisePropertyChanged("Sigla")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Standalone result envelope that derives straight from Object rather than WSBase, so it
    ''' declares its own PropertyChanged event and raiser. A fresh instance has Value and Ok both
    ''' False and Message Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ResultOfBoolean
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Value and Ok are independent Booleans. If a response lacks either element, the matching
        ''' field keeps its default of False.
        ''' </summary>
        Private valueField As Boolean
        
        Private okField As Boolean
        
        Private messageField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Value() As Boolean
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
                Me.RaisePropertyChanged("Value")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Ok() As Boolean
            Get
                Return Me.okField
            End Get
            Set
                Me.okField = value
                Me.RaisePropertyChanged("Ok")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 2 places Message after Value and Ok. A Nothing Message is omitted from the XML
        ''' rather than written as an empty element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property
        
        ''' <summary>
        ''' The Implements clause binds this event to INotifyPropertyChanged, so handlers attached
        ''' through the interface receive the same notifications as those attached to the class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so the setters also run on
        ''' instances nobody listens to. Handlers that filter by PropertyName rely on each setter
        ''' passing the exact property name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' XmlSerializer writes and reads enum members by name, so the XML text is exactly aluno,
    ''' professor or funcionario, with case mattering. The numbers behind them (0, 1, 2) never
    ''' appear on the wire, and text that matches no name makes deserialization throw.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum UtilizadorTipos
        
        aluno
        
        professor
        
        funcionario
    End Enum
    
    ''' <summary>
    ''' Same three names in the same order as UtilizadorTipos, but a distinct type. A CType
    ''' conversion between the two keeps the number, so it lands on the same-named member only while
    ''' both lists keep this order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum UtilizadorGrupoTipos
        
        aluno
        
        professor
        
        funcionario
    End Enum
    
    ''' <summary>
    ''' Venda is the only member and has value 0, so it is also the value of any unassigned field of
    ''' this type. Any other text in incoming XML fails to deserialize.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum TiposDocumento
        
        Venda
    End Enum
    
    ''' <summary>
    ''' Renaming Cliente changes the text written and accepted on the wire. Inserting a member
    ''' before it shifts its number away from 0, which is the default every new WSTerceiro gets.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum TerceiroTipos
        
        Cliente
    End Enum
    
    ''' <summary>
    ''' With no members, it serializes as an empty element. When reading one, XmlSerializer skips
    ''' any child elements it finds and returns a bare instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSNotasDisciplinas
        Inherits Object
    End Class
    
    ''' <summary>
    ''' Derives straight from Object, outside the WSBase hierarchy, so it has no change notification
    ''' and carries no data of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSSaldos
        Inherits Object
    End Class
    
    ''' <summary>
    ''' No members; it is read and written the same way as the empty class above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GalmelioMovimentosPorFamilia
        Inherits Object
    End Class
    
    ''' <summary>
    ''' No members; child elements in an incoming instance are skipped on reading.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GalmelioReceitasRefeitorioPorSubsidio
        Inherits Object
    End Class
    
    ''' <summary>
    ''' Wrapped message contract: the reply body is a GetImpressaoPDFbyDocResponse element in the
    ''' tempuri namespace containing one GetImpressaoPDFbyDocResult child. EditorBrowsable Advanced
    ''' hides the class from default IntelliSense listings.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetImpressaoPDFbyDocResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetImpressaoPDFbyDocResponse
        
        ''' <summary>
        ''' DataType base64Binary makes the bytes travel as base64 text, where every 3 bytes become
        ''' 4 characters. A 300000-byte document therefore arrives as 400000 characters before it is
        ''' decoded into this array.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public GetImpressaoPDFbyDocResult() As Byte
        
        ''' <summary>
        ''' The serializer creates the message through this parameterless constructor before filling
        ''' the field. Without it, replies of this shape cannot be read.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' VB assigns the array by reference, so later changes to the caller's array show through
        ''' this message.
        ''' </summary>
        Public Sub New(ByVal GetImpressaoPDFbyDocResult() As Byte)
            MyBase.New
            Me.GetImpressaoPDFbyDocResult = GetImpressaoPDFbyDocResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request side of GetImagemProduto. The wrapper element takes the operation's own name, while
    ''' the reply comes back as GetImagemProdutoResponse holding bytes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetImagemProduto", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetImagemProdutoRequest
        
        ''' <summary>
        ''' The product record is the only body member, written inside the GetImagemProduto element
        ''' by the rules of the WSProduto type.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public produto As WSProduto
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal produto As WSProduto)
            MyBase.New
            Me.produto = produto
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetImagemProdutoResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetImagemProdutoResponse
        
        ''' <summary>
        ''' The image comes back as base64 text decoded into this array. If the reply has no such
        ''' element, the field stays Nothing, so check it before reading Length.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public GetImagemProdutoResult() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetImagemProdutoResult() As Byte)
            MyBase.New
            Me.GetImagemProdutoResult = GetImagemProdutoResult
        End Sub
    End Class
    
    ''' <summary>
    ''' The report comes back as raw bytes rather than as a structured record, so nothing here
    ''' describes or checks their content.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RelatorioMovimentosPorFamiliaResumoResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class RelatorioMovimentosPorFamiliaResumoResponse
        
        ''' <summary>
        ''' The element name is fixed by the MessageBodyMember namespace plus this field name.
        ''' Renaming the field changes the element the reader looks for, and the reply is then not
        ''' matched.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public RelatorioMovimentosPorFamiliaResumoResult() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal RelatorioMovimentosPorFamiliaResumoResult() As Byte)
            MyBase.New
            Me.RelatorioMovimentosPorFamiliaResumoResult = RelatorioMovimentosPorFamiliaResumoResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Same shape as the other report replies: one base64 byte array at Order 0 inside the named
    ''' wrapper.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RelatorioCarregamentosPorFuncionarioResumoResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class RelatorioCarregamentosPorFuncionarioResumoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public RelatorioCarregamentosPorFuncionarioResumoResult() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal RelatorioCarregamentosPorFuncionarioResumoResult() As Byte)
            MyBase.New
            Me.RelatorioCarregamentosPorFuncionarioResumoResult = RelatorioCarregamentosPorFuncionarioResumoResult
        End Sub
    End Class
    
    ''' <summary>
    ''' One byte-array body member; an empty array and a missing element are distinct cases for
    ''' callers, since only the latter leaves the field Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RelatorioReceitasRefeitorioPorSubsidioResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class RelatorioReceitasRefeitorioPorSubsidioResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public RelatorioReceitasRefeitorioPorSubsidioResult() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal RelatorioReceitasRefeitorioPorSubsidioResult() As Byte)
            MyBase.New
            Me.RelatorioReceitasRefeitorioPorSubsidioResult = RelatorioReceitasRefeitorioPorSubsidioResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Carries one day as its whole body. Date is a value type, so a request built with the empty
    ''' constructor sends Date.MinValue (midnight, 1 January of year 1) rather than leaving dia out.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RelatorioResumoPorDia", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class RelatorioResumoPorDiaRequest
        
        ''' <summary>
        ''' XmlSerializer writes a Date as xs:dateTime including the time of day and, when set, an
        ''' offset from its Kind. Nothing here strips the time, so a value like 14:30 on the chosen
        ''' day is sent as is.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public dia As Date
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal dia As Date)
            MyBase.New
            Me.dia = dia
        End Sub
    End Class
    
    ''' <summary>
    ''' The daily summary comes back as base64 bytes in RelatorioResumoPorDiaResult, the only body
    ''' member of this wrapper.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RelatorioResumoPorDiaResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class RelatorioResumoPorDiaResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public RelatorioResumoPorDiaResult() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal RelatorioResumoPorDiaResult() As Byte)
            MyBase.New
            Me.RelatorioResumoPorDiaResult = RelatorioResumoPorDiaResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Unlike the other replies in this file, the result is a structured ResultOfInt64 record
    ''' rather than bytes, so it arrives as nested elements instead of base64 text.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AlterarFotoResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class AlterarFotoResponse
        
        ''' <summary>
        ''' The reply leaves this field Nothing when the AlterarFotoResult element is absent, so
        ''' callers check it before reading its members.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public AlterarFotoResult As ResultOfInt64
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AlterarFotoResult As ResultOfInt64)
            MyBase.New
            Me.AlterarFotoResult = AlterarFotoResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Identifies the user by the Serial text alone. The matching reply,
    ''' GetImagemUtilizadorResponse, returns the image as bytes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetImagemUtilizador", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetImagemUtilizadorRequest
        
        ''' <summary>
        ''' The element name comes from this field name, capital S included, so renaming the field
        ''' changes the XML the service receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public Serial As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Serial As String)
            MyBase.New
            Me.Serial = Serial
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetImagemUtilizadorResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetImagemUtilizadorResponse
        
        ''' <summary>
        ''' Decoded from base64 text into a fresh array. A reply without the element leaves the
        ''' field Nothing rather than an empty array.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public GetImagemUtilizadorResult() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetImagemUtilizadorResult() As Byte)
            MyBase.New
            ' Keeps the passed array itself, so the message and the caller share one array.
            Me.GetImagemUtilizadorResult = GetImagemUtilizadorResult
        End Sub
    End Class
End Namespace
