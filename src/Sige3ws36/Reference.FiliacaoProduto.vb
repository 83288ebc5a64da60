' Defines data classes that XmlSerializer turns into XML elements and back, each holding values in
' private fields behind properties whose setters store the value and then pass the property's own
' name to the inherited RaisePropertyChanged. Several entities use a three-level chain: an empty
' EntityWrapperOf class derived from WSBase, an UpdatableEntityOf class that adds ID and
' ExternalID, and a WS class that adds the entity's own fields. The XmlInclude attributes on the
' upper levels list the types that may stand in for them, so a member declared as a wrapper can
' carry any type in its list. Element order in the XML follows the Order values, with base class
' members written first, so renaming, reordering or renumbering properties changes the XML these
' classes read and write.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Sige3ws36

    ''' <summary>
    ''' XmlInclude for WSSimpleUser and WSUtilizador lets XmlSerializer accept those two types where
    ''' UpdatableEntityOfUtilizador is declared, marking them with an xsi:type attribute; without
    ''' the attribute such an instance fails with a type-not-expected error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSSimpleUser)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizador))>  _
    Public Class UpdatableEntityOfUtilizador
        Inherits EntityWrapperOfUtilizador

        ''' <summary>
        ''' Backing store for ID. A Long reads 0 until assigned, and XmlSerializer always writes
        ''' value-type members, so an unset ID is sent as 0 rather than being left out.
        ''' </summary>
        Private idField As Long

        ''' <summary>
        ''' Backing store for ExternalID. While it is Nothing, XmlSerializer omits the ExternalID
        ''' element entirely, whereas an empty string is written as an empty element.
        ''' </summary>
        Private externalIDField As String

        ''' <summary>
        ''' Order 0 puts ID first among this class's elements. Once any member of a class uses
        ''' Order, XmlSerializer requires it on every serialized member of that class, so a new
        ''' property here needs its own Order value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                ' The setter makes no equality check, so assigning the same ID again still calls
                ' RaisePropertyChanged. The string is the literal property name, so a rename must
                ' change both.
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
                ' The field is stored before RaisePropertyChanged runs, so any code reacting to
                ' the call already reads the new ExternalID.
                Me.RaisePropertyChanged("ExternalID")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds no members. Its XmlInclude list covers UpdatableEntityOfUtilizador and the two types
    ''' that class includes, so a value declared as EntityWrapperOfUtilizador can deserialize as any
    ''' of the three.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfUtilizador)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSSimpleUser)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizador))>  _
    Public Class EntityWrapperOfUtilizador
        Inherits WSBase
    End Class

    ''' <summary>
    ''' WSPosto declares its own ID instead of getting it from an UpdatableEntityOf class, and it
    ''' has no ExternalID. Its elements come out in the order ID, EstablecimentoID, Nome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSPosto
        Inherits EntityWrapperOfPosto

        Private idField As Long

        ''' <summary>
        ''' The spelling EstablecimentoID is also the XML element name, so changing it changes the
        ''' element this class reads and writes.
        ''' </summary>
        Private establecimentoIDField As Long

        Private nomeField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                ' Same store-then-notify pattern as every other setter in this document.
                Me.RaisePropertyChanged("ID")
            End Set
        End Property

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

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
                ' Nome stays Nothing until set and is then omitted from the XML.
                Me.RaisePropertyChanged("Nome")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Empty wrapper for the BusZona chain. Its XmlInclude list names UpdatableEntityOfBusZona and
    ''' WSZona, the two types below it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfBusZona)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSZona))>  _
    Public Class EntityWrapperOfBusZona
        Inherits WSBase
    End Class

    ''' <summary>
    ''' Adds the same ID and ExternalID pair as UpdatableEntityOfUtilizador and includes WSZona so
    ''' that type is accepted in its place.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSZona))>  _
    Public Class UpdatableEntityOfBusZona
        Inherits EntityWrapperOfBusZona

        Private idField As Long

        Private externalIDField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ID() As Long
            Get
                ' Returns the stored value directly, with no lookup or conversion.
                Return Me.idField
            End Get
            Set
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
    ''' WSZona's Nome has Order 0 but still comes after the inherited members. An instance
    ''' serializes as ID, ExternalID, Nome, because XmlSerializer writes base class elements before
    ''' derived ones and Order only ranks members within a single class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSZona
        Inherits UpdatableEntityOfBusZona

        ''' <summary>
        ''' Starts as Nothing, so an unset Nome is left out of the XML.
        ''' </summary>
        Private nomeField As String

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
    End Class

    ''' <summary>
    ''' Holds card data with EstablecimentoID first and ExternalID second. Unlike the
    ''' UpdatableEntityOf classes, WSCartao has no ID property in this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSCartao
        Inherits EntityWrapperOfCartao

        Private establecimentoIDField As Long

        Private externalIDField As String

        ''' <summary>
        ''' Date defaults to DateTime.MinValue, and XmlSerializer writes it as an xs:dateTime
        ''' element even when it was never assigned, so an unset DataRegisto still appears in the
        ''' XML as that minimum date.
        ''' </summary>
        Private dataRegistoField As Date

        Private serialField As String

        ''' <summary>
        ''' CardNumber is a Long while Serial is a String, so CardNumber keeps no leading zeros and
        ''' cannot hold letters. Element text 00123, for example, is read as 123 and written back as
        ''' 123.
        ''' </summary>
        Private cardNumberField As Long

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property EstablecimentoID() As Long
            Get
                Return Me.establecimentoIDField
            End Get
            Set
                Me.establecimentoIDField = value
                Me.RaisePropertyChanged("EstablecimentoID")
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

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property DataRegisto() As Date
            Get
                Return Me.dataRegistoField
            End Get
            Set
                Me.dataRegistoField = value
                Me.RaisePropertyChanged("DataRegisto")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Serial() As String
            Get
                Return Me.serialField
            End Get
            Set
                Me.serialField = value
                ' Serial passes through unchanged. Any format rules for it are applied elsewhere,
                ' not here.
                Me.RaisePropertyChanged("Serial")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property CardNumber() As Long
            Get
                Return Me.cardNumberField
            End Get
            Set
                Me.cardNumberField = value
                Me.RaisePropertyChanged("CardNumber")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Empty wrapper for the UtilizadorFiliacao chain, including both of the types below it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfUtilizadorFiliacao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorFiliacao))>  _
    Public Class EntityWrapperOfUtilizadorFiliacao
        Inherits WSBase
    End Class

    ''' <summary>
    ''' Adds ID and ExternalID ahead of WSUtilizadorFiliacao's own fields, so an instance of that
    ''' class writes these two elements before Pai.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorFiliacao))>  _
    Public Class UpdatableEntityOfUtilizadorFiliacao
        Inherits EntityWrapperOfUtilizadorFiliacao

        Private idField As Long

        Private externalIDField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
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
                ' The notification goes out under ExternalID, not under a name from the derived
                ' class, even when the instance is a WSUtilizadorFiliacao.
                Me.RaisePropertyChanged("ExternalID")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Properties come in pairs, each Pai property immediately followed by its Mae counterpart at
    ''' Order 0 to 17. They are followed by refUtilizador and five more fields at Order 18 to 23.
    ''' With the two inherited members, a fully set instance writes 26 elements: ID, ExternalID,
    ''' then Pai through Telemovel.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSUtilizadorFiliacao
        Inherits UpdatableEntityOfUtilizadorFiliacao

        ''' <summary>
        ''' Each String field in this class starts as Nothing, so only the values actually assigned
        ''' appear in the XML.
        ''' </summary>
        Private paiField As String

        Private maeField As String

        Private telefonePaiField As String

        Private telefoneMaeField As String

        Private telemovelPaiField As String

        Private telemovelMaeField As String

        Private localidadePaiField As String

        Private localidadeMaeField As String

        Private moradaPaiField As String

        Private moradaMaeField As String

        Private codigoPostalPaiField As String

        Private codigoPostalMaeField As String

        Private telTrabalhoPaiField As String

        Private telTrabalhoMaeField As String

        Private emailPaiField As String

        Private emailMaeField As String

        Private nIFPaiField As String

        Private nIFMaeField As String

        ''' <summary>
        ''' refUtilizador is the only non-String field in this class. As a Long, it is written even
        ''' when unset, as 0.
        ''' </summary>
        Private refUtilizadorField As Long

        Private encEducacaoField As String

        Private encEmailField As String

        Private telCasaField As String

        Private telEmpregoField As String

        Private telemovelField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Pai() As String
            Get
                Return Me.paiField
            End Get
            Set
                Me.paiField = value
                ' Assigning Nothing is accepted and simply drops the Pai element from the next
                ' serialization.
                Me.RaisePropertyChanged("Pai")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Mae() As String
            Get
                Return Me.maeField
            End Get
            Set
                Me.maeField = value
                Me.RaisePropertyChanged("Mae")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property TelefonePai() As String
            Get
                Return Me.telefonePaiField
            End Get
            Set
                Me.telefonePaiField = value
                Me.RaisePropertyChanged("TelefonePai")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property TelefoneMae() As String
            Get
                Return Me.telefoneMaeField
            End Get
            Set
                Me.telefoneMaeField = value
                Me.RaisePropertyChanged("TelefoneMae")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property TelemovelPai() As String
            Get
                Return Me.telemovelPaiField
            End Get
            Set
                Me.telemovelPaiField = value
                Me.RaisePropertyChanged("TelemovelPai")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property TelemovelMae() As String
            Get
                Return Me.telemovelMaeField
            End Get
            Set
                Me.telemovelMaeField = value
                Me.RaisePropertyChanged("TelemovelMae")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property LocalidadePai() As String
            Get
                Return Me.localidadePaiField
            End Get
            Set
                Me.localidadePaiField = value
                Me.RaisePropertyChanged("LocalidadePai")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property LocalidadeMae() As String
            Get
                Return Me.localidadeMaeField
            End Get
            Set
                Me.localidadeMaeField = value
                Me.RaisePropertyChanged("LocalidadeMae")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property MoradaPai() As String
            Get
                Return Me.moradaPaiField
            End Get
            Set
                Me.moradaPaiField = value
                Me.RaisePropertyChanged("MoradaPai")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property MoradaMae() As String
            Get
                Return Me.moradaMaeField
            End Get
            Set
                Me.moradaMaeField = value
                Me.RaisePropertyChanged("MoradaMae")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property CodigoPostalPai() As String
            Get
                Return Me.codigoPostalPaiField
            End Get
            Set
                Me.codigoPostalPaiField = value
                Me.RaisePropertyChanged("CodigoPostalPai")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property CodigoPostalMae() As String
            Get
                Return Me.codigoPostalMaeField
            End Get
            Set
                Me.codigoPostalMaeField = value
                Me.RaisePropertyChanged("CodigoPostalMae")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property TelTrabalhoPai() As String
            Get
                Return Me.telTrabalhoPaiField
            End Get
            Set
                Me.telTrabalhoPaiField = value
                Me.RaisePropertyChanged("TelTrabalhoPai")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property TelTrabalhoMae() As String
            Get
                Return Me.telTrabalhoMaeField
            End Get
            Set
                Me.telTrabalhoMaeField = value
                Me.RaisePropertyChanged("TelTrabalhoMae")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property EmailPai() As String
            Get
                Return Me.emailPaiField
            End Get
            Set
                Me.emailPaiField = value
                Me.RaisePropertyChanged("EmailPai")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property EmailMae() As String
            Get
                Return Me.emailMaeField
            End Get
            Set
                Me.emailMaeField = value
                Me.RaisePropertyChanged("EmailMae")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property NIFPai() As String
            Get
                Return Me.nIFPaiField
            End Get
            Set
                Me.nIFPaiField = value
                Me.RaisePropertyChanged("NIFPai")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property NIFMae() As String
            Get
                Return Me.nIFMaeField
            End Get
            Set
                Me.nIFMaeField = value
                Me.RaisePropertyChanged("NIFMae")
            End Set
        End Property

        ''' <summary>
        ''' The lower-case r appears in the property name, in the string passed to
        ''' RaisePropertyChanged and in the XML element name. XML names are case-sensitive, so an
        ''' element spelled RefUtilizador would not bind to this property.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property refUtilizador() As Long
            Get
                Return Me.refUtilizadorField
            End Get
            Set
                Me.refUtilizadorField = value
                Me.RaisePropertyChanged("refUtilizador")
            End Set
        End Property

        ''' <summary>
        ''' EncEducacao and EncEmail sit between refUtilizador and the three telephone fields. Their
        ''' Order values 19 and 20 fix that position in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property EncEducacao() As String
            Get
                Return Me.encEducacaoField
            End Get
            Set
                Me.encEducacaoField = value
                Me.RaisePropertyChanged("EncEducacao")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property EncEmail() As String
            Get
                Return Me.encEmailField
            End Get
            Set
                Me.encEmailField = value
                Me.RaisePropertyChanged("EncEmail")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property TelCasa() As String
            Get
                Return Me.telCasaField
            End Get
            Set
                Me.telCasaField = value
                Me.RaisePropertyChanged("TelCasa")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property TelEmprego() As String
            Get
                Return Me.telEmpregoField
            End Get
            Set
                Me.telEmpregoField = value
                Me.RaisePropertyChanged("TelEmprego")
            End Set
        End Property

        ''' <summary>
        ''' Telemovel, at Order 23, is an element separate from TelemovelPai and TelemovelMae, so
        ''' all three can hold different values at once.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=23)>  _
        Public Property Telemovel() As String
            Get
                Return Me.telemovelField
            End Get
            Set
                Me.telemovelField = value
                Me.RaisePropertyChanged("Telemovel")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Empty wrapper for the Sala chain, including UpdatableEntityOfSala and WSSala.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfSala)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSSala))>  _
    Public Class EntityWrapperOfSala
        Inherits WSBase
    End Class

    ''' <summary>
    ''' Adds ID and ExternalID for the Sala chain, in the same layout as the other UpdatableEntityOf
    ''' classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSSala))>  _
    Public Class UpdatableEntityOfSala
        Inherits EntityWrapperOfSala

        Private idField As Long

        Private externalIDField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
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
                ' Notifies under ExternalID after the field changes, as in the other chains.
                Me.RaisePropertyChanged("ExternalID")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A WSSala instance serializes as ID, ExternalID, Nome, Sala: the two inherited elements
    ''' first, then its own two in Order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSSala
        Inherits UpdatableEntityOfSala

        Private nomeField As String

        Private salaField As String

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

        ''' <summary>
        ''' The element for this property is named Sala, while the class itself is WSSala, so the
        ''' element name and the type name do not collide in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Sala() As String
            Get
                Return Me.salaField
            End Get
            Set
                Me.salaField = value
                Me.RaisePropertyChanged("Sala")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' WSTotaisExternalID carries two Integer counts and no ID. Both are value types, so both
    ''' elements are written even when they are 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSTotaisExternalID
        Inherits EntityWrapperOfTotaisExternalID

        ''' <summary>
        ''' Integer is 32-bit, so each count tops out at 2,147,483,647. A larger number in incoming
        ''' XML makes deserialization fail rather than wrap around.
        ''' </summary>
        Private comExternalIDField As Integer

        Private semExternalIDField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ComExternalID() As Integer
            Get
                Return Me.comExternalIDField
            End Get
            Set
                Me.comExternalIDField = value
                ' The setter accepts negative numbers too, since nothing here checks the range.
                Me.RaisePropertyChanged("ComExternalID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property SemExternalID() As Integer
            Get
                Return Me.semExternalIDField
            End Get
            Set
                Me.semExternalIDField = value
                Me.RaisePropertyChanged("SemExternalID")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Combines quantity, type, description, date, product and warehouse identifiers, unit price
    ''' and a flag. Every field except Descricao is a value type, so seven of its eight elements are
    ''' always present in the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSProdutoIO
        Inherits EntityWrapperOfProdutoIO

        ''' <summary>
        ''' Quant is a Double, so fractional amounts such as 2.5 are allowed, but a value such as
        ''' 0.1 is stored only approximately. PrecoUnitario, by contrast, uses Decimal and keeps
        ''' such values exact.
        ''' </summary>
        Private quantField As Double

        ''' <summary>
        ''' Tipo is written as the name of the ProdutoIOTipo member it holds. Element text that
        ''' matches no member name makes deserialization fail.
        ''' </summary>
        Private tipoField As ProdutoIOTipo

        Private descricaoField As String

        Private dataField As Date

        Private produtoIDField As Long

        ''' <summary>
        ''' Decimal keeps base-ten digits exactly, so a price such as 19.99 round-trips through
        ''' xs:decimal without rounding error.
        ''' </summary>
        Private precoUnitarioField As Decimal

        Private armazemIDField As Long

        ''' <summary>
        ''' IsComposto is written as true or false and reads False until assigned.
        ''' </summary>
        Private isCompostoField As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Quant() As Double
            Get
                Return Me.quantField
            End Get
            Set
                Me.quantField = value
                ' Assigning a new Quant only stores it and calls RaisePropertyChanged. Nothing in
                ' this class derives a total from Quant and PrecoUnitario.
                Me.RaisePropertyChanged("Quant")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Tipo() As ProdutoIOTipo
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
                Me.RaisePropertyChanged("Tipo")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Descricao() As String
            Get
                Return Me.descricaoField
            End Get
            Set
                Me.descricaoField = value
                Me.RaisePropertyChanged("Descricao")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Data() As Date
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ProdutoID() As Long
            Get
                Return Me.produtoIDField
            End Get
            Set
                Me.produtoIDField = value
                Me.RaisePropertyChanged("ProdutoID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property PrecoUnitario() As Decimal
            Get
                Return Me.precoUnitarioField
            End Get
            Set
                Me.precoUnitarioField = value
                Me.RaisePropertyChanged("PrecoUnitario")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property ArmazemID() As Long
            Get
                Return Me.armazemIDField
            End Get
            Set
                Me.armazemIDField = value
                Me.RaisePropertyChanged("ArmazemID")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property IsComposto() As Boolean
            Get
                Return Me.isCompostoField
            End Get
            Set
                Me.isCompostoField = value
                Me.RaisePropertyChanged("IsComposto")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' WSProdutoGrupo puts Nome at Order 0 before ID at Order 1, the reverse of the
    ''' UpdatableEntityOf classes, so its XML has Nome first.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSProdutoGrupo
        Inherits EntityWrapperOfProdutoGrupo

        Private nomeField As String

        Private idField As Long

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
                ' Stores Nome as given, with no trimming or validation.
                Me.RaisePropertyChanged("Nome")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' WSSectorIRS uses the same Nome-then-ID layout. It also appears nested inside WSFamilia,
    ''' where its two elements sit inside a SectorIRS element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSSectorIRS
        Inherits EntityWrapperOfSectorIRS

        Private nomeField As String

        Private idField As Long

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
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                ' ID is a plain Long here, not inherited from an UpdatableEntityOf class, so
                ' WSSectorIRS has no ExternalID.
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A WSFamilia serializes as Nome, then a SectorIRS element holding that sector's Nome and ID,
    ''' then the family's own ID.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSFamilia
        Inherits EntityWrapperOfFamilia

        Private nomeField As String

        ''' <summary>
        ''' Holds a reference to a whole WSSectorIRS object, not just its ID. While it is Nothing,
        ''' the SectorIRS element is omitted. Assigning one instance to several families makes them
        ''' all share that same object.
        ''' </summary>
        Private sectorIRSField As WSSectorIRS

        Private idField As Long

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
        Public Property SectorIRS() As WSSectorIRS
            Get
                Return Me.sectorIRSField
            End Get
            Set
                Me.sectorIRSField = value
                ' Reassigning SectorIRS calls RaisePropertyChanged on the family. Editing the
                ' sector's own Nome or ID calls it only on the WSSectorIRS instance, not on the
                ' family holding it.
                Me.RaisePropertyChanged("SectorIRS")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Empty wrapper for the Produto chain, including UpdatableEntityOfProduto and WSProduto.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfProduto)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProduto))>  _
    Public Class EntityWrapperOfProduto
        Inherits WSBase
    End Class

    ''' <summary>
    ''' Adds ID and ExternalID for the Produto chain and includes WSProduto so that type is accepted
    ''' in its place.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProduto))>  _
    Public Class UpdatableEntityOfProduto
        Inherits EntityWrapperOfProduto

        ''' <summary>
        ''' Backing store for the product ID, 0 until assigned and written to the XML even then.
        ''' </summary>
        Private idField As Long

        Private externalIDField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                ' Store-then-notify, matching the ID setters in the other UpdatableEntityOf
                ' classes.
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
                ' The same string-name notification as the rest of the document. A property rename
                ' has to update this literal too.
                Me.RaisePropertyChanged("ExternalID")
            End Set
        End Property
    End Class

End Namespace
