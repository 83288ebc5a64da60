' Defines the XML-serializable data types and wrapped message contracts that a WCF client
' exchanges with a SOAP service. The data covers periods, process and establishment links, access
' counts and last access, booking and cancelling meals, user zones, and two result envelopes. Each
' data class keeps its values in private backing fields and exposes them through properties. Each
' setter stores the incoming value and then raises PropertyChanged with the property's name, so
' any bound observer sees every assignment. XmlElement Order attributes fix the element sequence
' in the serialized XML, so inserting or reordering properties changes the wire format. The
' message contract classes wrap their public fields into a named request or response element; one
' request carries a photo as base64 binary, and its response returns a ResultOfInt64.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace Sige3ws36
    
    ''' <summary>
    ''' Adds a numeric ID and a string ExternalID to the inherited period wrapper and is the base of
    ''' WSPeriodo. The XmlInclude of WSPeriodo lets XmlSerializer accept a WSPeriodo where this type
    ''' is the declared type, marking it with xsi:type. Without it, serializing such a reference
    ''' fails with an unexpected-type error. Its setters call the inherited RaisePropertyChanged,
    ''' since this class declares no event of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSPeriodo)),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class UpdatableEntityOfPeriodo
        Inherits EntityWrapperOfPeriodo
        
        ''' <summary>
        ''' Backing field for ID: a Long that stays 0 until the property is set or the incoming XML
        ''' supplies an ID element.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' Backing field for ExternalID. It stays Nothing until assigned, and XmlSerializer leaves
        ''' a Nothing string out of the output rather than writing an empty element.
        ''' </summary>
        Private externalIDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                ' Notifies after the field is stored, so a handler that reads ID sees the new
                ' value. There is no equality check, so assigning the same value again still
                ' raises the event.
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ExternalID() As String
            Get
                Return Me.externalIDField
            End Get
            Set
                Me.externalIDField = value
                ' Uses the same store-then-notify order as ID. The literal name must match the
                ' property's name for name-keyed bindings to refresh.
                Me.RaisePropertyChanged("ExternalID")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class WSPeriodo
        Inherits UpdatableEntityOfPeriodo
        
        ''' <summary>
        ''' Backing field for the period's Nome; it is Nothing until set and is then omitted from
        ''' the XML.
        ''' </summary>
        Private nomeField As String
        
        ''' <summary>
        ''' The start time is held as a full Date. Until set it holds Date's default value
        ''' (MinValue), and XmlSerializer writes it as an xs:dateTime carrying both a date and a
        ''' time part.
        ''' </summary>
        Private horaInicioField As Date
        
        ''' <summary>
        ''' The end time is stored and serialized like HoraInicio; nothing in this class checks that
        ''' it falls after the start.
        ''' </summary>
        Private horaFimField As Date
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Nome() As String
            Get
                ' Order values restart at 0 in each class, and XmlSerializer writes inherited
                ' members first. A serialized WSPeriodo therefore comes out as ID, ExternalID,
                ' Nome, HoraInicio, HoraFim.
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
                ' Goes through the inherited RaisePropertyChanged, because WSPeriodo adds no event
                ' or helper of its own.
                Me.RaisePropertyChanged("Nome")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property HoraInicio() As Date
            Get
                Return Me.horaInicioField
            End Get
            Set
                Me.horaInicioField = value
                ' Changing the start time does not notify HoraFim or any other property; only the
                ' name passed here is reported.
                Me.RaisePropertyChanged("HoraInicio")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property HoraFim() As Date
            Get
                Return Me.horaFimField
            End Get
            Set
                Me.horaFimField = value
                ' The notification name matches the property, so observers can tell the end-time
                ' change apart from the start-time one.
                Me.RaisePropertyChanged("HoraFim")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class WSProcessoEstablecimento
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Pairs a process number with an establishment ID. Both are Longs that default to 0, and
        ''' value types are always written, so an unset field goes out as 0 just like a real 0.
        ''' </summary>
        Private processoField As Long
        
        Private establecimentoIDField As Long
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Processo() As Long
            Get
                Return Me.processoField
            End Get
            Set
                Me.processoField = value
                ' Stores first and notifies second. Every class here that declares its own
                ' PropertyChanged event follows this order.
                Me.RaisePropertyChanged("Processo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property EstablecimentoID() As Long
            Get
                Return Me.establecimentoIDField
            End Get
            Set
                Me.establecimentoIDField = value
                Me.RaisePropertyChanged("EstablecimentoID")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so setters run during
            ' deserialization without error before anyone subscribes. The sender is this instance,
            ' and the arguments carry only the property name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class WSAcessoContagem
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The process number whose access count travels with Dias.
        ''' </summary>
        Private processoField As Long
        
        ''' <summary>
        ''' Dias is an Integer, so it serializes as xs:int, holds at most 2,147,483,647 and defaults
        ''' to 0.
        ''' </summary>
        Private diasField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Processo() As Long
            Get
                Return Me.processoField
            End Get
            Set
                Me.processoField = value
                Me.RaisePropertyChanged("Processo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Dias() As Integer
            Get
                Return Me.diasField
            End Get
            Set
                Me.diasField = value
                Me.RaisePropertyChanged("Dias")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Protected, so only this class or a subclass can raise the event. Outside code can
            ' only subscribe through PropertyChanged.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class WSUltimoAcesso
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The process number whose most recent access date is carried in Data.
        ''' </summary>
        Private processoField As Long
        
        ''' <summary>
        ''' Holds Date's default value until set, and is serialized with its time part, not as a
        ''' bare date.
        ''' </summary>
        Private dataField As Date
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Processo() As Long
            Get
                Return Me.processoField
            End Get
            Set
                Me.processoField = value
                Me.RaisePropertyChanged("Processo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Data() As Date
            Get
                ' The element is named Data because of the property name, since no ElementName is
                ' given in the XmlElement attribute.
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class WSCancelarRefeicao
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Dia, RefeitorioID and PeriodoID sit at Order 0 to 2, with the same names and positions
        ''' as the first three elements of WSMarcarRefeicao.
        ''' </summary>
        Private diaField As Date
        
        Private refeitorioIDField As Long
        
        ''' <summary>
        ''' A plain Long rather than a WSPeriodo reference, so only the period's number is sent, not
        ''' its name or hours.
        ''' </summary>
        Private periodoIDField As Long
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Dia() As Date
            Get
                Return Me.diaField
            End Get
            Set
                Me.diaField = value
                ' Notifies with the property's name after storing, like every other setter in this
                ' class.
                Me.RaisePropertyChanged("Dia")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property RefeitorioID() As Long
            Get
                Return Me.refeitorioIDField
            End Get
            Set
                Me.refeitorioIDField = value
                Me.RaisePropertyChanged("RefeitorioID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property PeriodoID() As Long
            Get
                Return Me.periodoIDField
            End Get
            Set
                Me.periodoIDField = value
                Me.RaisePropertyChanged("PeriodoID")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class WSUtilizadorZona
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Pairs a zone number with a user's string ExternalID. Unlike the numeric IDs, the user
        ''' key is a string.
        ''' </summary>
        Private zonaIDField As Long
        
        ''' <summary>
        ''' Nothing by default; a Nothing value leaves the element out of the XML entirely.
        ''' </summary>
        Private utilizadorExternalIDField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ZonaID() As Long
            Get
                Return Me.zonaIDField
            End Get
            Set
                Me.zonaIDField = value
                Me.RaisePropertyChanged("ZonaID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property UtilizadorExternalID() As String
            Get
                Return Me.utilizadorExternalIDField
            End Get
            Set
                Me.utilizadorExternalIDField = value
                Me.RaisePropertyChanged("UtilizadorExternalID")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same helper as in the other standalone classes. The string passed is whatever the
            ' setter names, so a typo there would notify a name no property has.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class WSMarcarRefeicao
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Five ordered elements are sent: day, refectory and period first, then ProdutoID and
        ''' UtilizadorID. Inserting a property or changing an Order value changes the XML sequence
        ''' the service receives.
        ''' </summary>
        Private diaField As Date
        
        Private refeitorioIDField As Long
        
        Private periodoIDField As Long
        
        ''' <summary>
        ''' Product number as a Long; it defaults to 0 when the caller never sets it.
        ''' </summary>
        Private produtoIDField As Long
        
        ''' <summary>
        ''' Numeric user ID. WSUtilizadorZona identifies the user by a string ExternalID instead.
        ''' </summary>
        Private utilizadorIDField As Long
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Dia() As Date
            Get
                Return Me.diaField
            End Get
            Set
                Me.diaField = value
                Me.RaisePropertyChanged("Dia")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property RefeitorioID() As Long
            Get
                Return Me.refeitorioIDField
            End Get
            Set
                Me.refeitorioIDField = value
                Me.RaisePropertyChanged("RefeitorioID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property PeriodoID() As Long
            Get
                Return Me.periodoIDField
            End Get
            Set
                Me.periodoIDField = value
                Me.RaisePropertyChanged("PeriodoID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property ProdutoID() As Long
            Get
                Return Me.produtoIDField
            End Get
            Set
                Me.produtoIDField = value
                Me.RaisePropertyChanged("ProdutoID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property UtilizadorID() As Long
            Get
                Return Me.utilizadorIDField
            End Get
            Set
                Me.utilizadorIDField = value
                Me.RaisePropertyChanged("UtilizadorID")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class Result
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' As a Boolean, Ok defaults to False, so a freshly created Result reads as not ok until it
        ''' is set.
        ''' </summary>
        Private okField As Boolean
        
        ''' <summary>
        ''' Message stays Nothing until set and is then omitted from the XML.
        ''' </summary>
        Private messageField As String
        
        ''' <summary>
        ''' Cancel is a separate flag written after Message. Nothing in this class ties its value to
        ''' Ok.
        ''' </summary>
        Private cancelField As Boolean
        
        ''' <summary>
        ''' Dados is declared as Object, so XmlSerializer writes it with an xsi:type attribute
        ''' naming its runtime type. Only types the serializer knows about can be written or read
        ''' back.
        ''' </summary>
        Private dadosField As Object
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Ok() As Boolean
            Get
                Return Me.okField
            End Get
            Set
                Me.okField = value
                Me.RaisePropertyChanged("Ok")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("Message")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Cancel() As Boolean
            Get
                Return Me.cancelField
            End Get
            Set
                Me.cancelField = value
                Me.RaisePropertyChanged("Cancel")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Dados() As Object
            Get
                Return Me.dadosField
            End Get
            Set
                Me.dadosField = value
                ' Replacing Dados raises one notification for the whole object; changes inside the
                ' object itself do not pass through here.
                Me.RaisePropertyChanged("Dados")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class ResultOfInt64
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Value comes first at Order 0, then Ok and Message. In Result, Ok comes first, so the two
        ''' envelopes order their shared elements differently.
        ''' </summary>
        Private valueField As Long
        
        Private okField As Boolean
        
        Private messageField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Value() As Long
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside the setter, value is the implicit parameter. It shadows the property
                ' called Value (VB names are case-insensitive), so this stores the incoming number
                ' rather than reading the property.
                Me.valueField = value
                Me.RaisePropertyChanged("Value")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Ok() As Boolean
            Get
                Return Me.okField
            End Get
            Set
                Me.okField = value
                ' Ok sits at Order 1 here, so a parser reading this envelope must not assume
                ' Result's element positions.
                Me.RaisePropertyChanged("Ok")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AlterarFotoUtilizadorByExternalID", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class AlterarFotoUtilizadorByExternalIDRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public UtilizadorExternalID As String
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public foto() As Byte
        
        '''<remarks/>
        Public Sub New()
            ' The parameterless constructor lets WCF create the request before it fills the fields
            ' from the wrapped body.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal UtilizadorExternalID As String, ByVal foto() As Byte)
            MyBase.New
            ' The parameters share the fields' names, so Me. is what directs each assignment to
            ' the field; without it the parameter would be assigned to itself.
            Me.UtilizadorExternalID = UtilizadorExternalID
            ' The caller's byte array reference is stored as is. Changes made to that array before
            ' sending show up in the base64 content.
            Me.foto = foto
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="AlterarFotoUtilizadorByExternalIDResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class AlterarFotoUtilizadorByExternalIDResponse
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public AlterarFotoUtilizadorByExternalIDResult As ResultOfInt64
        
        '''<remarks/>
        Public Sub New()
            ' WCF uses this empty constructor to build the response before it reads the wrapped
            ' ResultOfInt64 into the field.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal AlterarFotoUtilizadorByExternalIDResult As ResultOfInt64)
            MyBase.New
            ' Me. again tells the field apart from the parameter with the same name; the result
            ' envelope is the response's only body member.
            Me.AlterarFotoUtilizadorByExternalIDResult = AlterarFotoUtilizadorByExternalIDResult
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetImpressaoPDFbyDoc", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetImpressaoPDFbyDocRequest
        
        '''<remarks/>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public documentoid As Long
        
        '''<remarks/>
        Public Sub New()
            ' Parameterless form for WCF; documentoid stays 0 until assigned.
            MyBase.New
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal documentoid As Long)
            MyBase.New
            ' Stores the document number that the wrapped request element carries as its single
            ' body member.
            Me.documentoid = documentoid
        End Sub
    End Class
    
End Namespace
