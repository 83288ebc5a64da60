' Holds the data records that XmlSerializer exchanges as XML: products, sales documents and their
' lines, timetable slots, establishments, school years and meal tallies. Each property has one
' private backing field. Each setter writes that field first and then calls RaisePropertyChanged
' with the property's own name. The Order values on XmlElement and XmlArray fix the sequence of
' child elements within each declaring class, and a base class's elements come before a derived
' class's. EntityWrapperOfHorario, UpdatableEntityOfHorario and WSHorario form a chain whose
' XmlInclude marks let the serializer recognise a derived record where a base type is declared.
Imports System.ComponentModel
Imports System.ServiceModel

Namespace Sige3ws36

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSProduto
        Inherits UpdatableEntityOfProduto

        ''' <summary>
        ''' Starts as Nothing, and a record read from XML without a Nome element keeps Nothing.
        ''' Because the class is marked Serializable, field-based serializers record this field by
        ''' its name, so renaming any backing field changes that stored form even when the property
        ''' name stays the same.
        ''' </summary>
        Private nomeField As String

        ''' <summary>
        ''' An enum field defaults to the member whose underlying value is zero, so a record built
        ''' in code, or read without a Tipo element, carries that zero member rather than an empty
        ''' value.
        ''' </summary>
        Private tipoField As ProdutoTipos

        Private familiaField As WSFamilia

        Private planoProfileField As String

        Private contaParaIRSField As Boolean

        Private podeVenderField As Boolean

        Private precoVariavelField As Boolean

        ''' <summary>
        ''' Prices are Decimal, so an amount such as 0.10 is held exactly, while the rate in
        ''' ivaTaxaField is a Double. Multiplying a Decimal price by that rate yields a Double, and
        ''' storing the result back in a Decimal property needs a conversion that may round.
        ''' </summary>
        Private precoComIvaField As Decimal

        Private ivaTaxaField As Double

        Private codigoField As String

        ''' <summary>
        ''' No setter keeps Preco, PrecoComIva, IvaTaxa and IvaIncluido consistent with one another;
        ''' each is stored exactly as assigned. A caller that changes the price or the rate must
        ''' work out and set the dependent values itself.
        ''' </summary>
        Private precoField As Decimal

        Private ivaIncluidoField As Boolean

        Private controlaStockField As Boolean

        Private isCompostoField As Boolean

        ''' <summary>
        ''' Written through XmlArray as one wrapper element with a child per item. Nothing writes no
        ''' wrapper at all, while an empty array writes an empty wrapper. Reading these back gives
        ''' Nothing and an empty array respectively, so callers should be ready for either.
        ''' </summary>
        Private gruposField() As WSProdutoGrupo

        ''' <summary>
        ''' Each component is itself a WSProduto, so the structure can nest to any depth.
        ''' XmlSerializer tracks no object identity: a product reached twice is written twice, and a
        ''' product that contains itself, directly or through its components, cannot be serialized.
        ''' </summary>
        Private componentesField() As WSProduto

        Private stockField As Double

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=0)>  _
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                ' Writing the field before the notification means a handler that reads Nome during
                ' the event already sees the new value. The event fires on every assignment,
                ' including one that sets the same value again.
                Me.nomeField = value
                ' The string literal must match the property name exactly. If the property is
                ' renamed and the literal is not, listeners filtering by name would stop hearing
                ' about changes.
                Me.RaisePropertyChanged("Nome")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=1)>  _
        Public Property Tipo() As ProdutoTipos
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
                Me.RaisePropertyChanged("Tipo")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=2)>  _
        Public Property Familia() As WSFamilia
            Get
                Return Me.familiaField
            End Get
            Set
                Me.familiaField = value
                Me.RaisePropertyChanged("Familia")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=3)>  _
        Public Property PlanoProfile() As String
            Get
                Return Me.planoProfileField
            End Get
            Set
                Me.planoProfileField = value
                Me.RaisePropertyChanged("PlanoProfile")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=4)>  _
        Public Property ContaParaIRS() As Boolean
            Get
                Return Me.contaParaIRSField
            End Get
            Set
                Me.contaParaIRSField = value
                Me.RaisePropertyChanged("ContaParaIRS")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=5)>  _
        Public Property PodeVender() As Boolean
            Get
                Return Me.podeVenderField
            End Get
            Set
                Me.podeVenderField = value
                Me.RaisePropertyChanged("PodeVender")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=6)>  _
        Public Property PrecoVariavel() As Boolean
            Get
                Return Me.precoVariavelField
            End Get
            Set
                Me.precoVariavelField = value
                Me.RaisePropertyChanged("PrecoVariavel")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=7)>  _
        Public Property PrecoComIva() As Decimal
            Get
                Return Me.precoComIvaField
            End Get
            Set
                Me.precoComIvaField = value
                Me.RaisePropertyChanged("PrecoComIva")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=8)>  _
        Public Property IvaTaxa() As Double
            Get
                Return Me.ivaTaxaField
            End Get
            Set
                Me.ivaTaxaField = value
                Me.RaisePropertyChanged("IvaTaxa")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=9)>  _
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
                Me.RaisePropertyChanged("Codigo")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=10)>  _
        Public Property Preco() As Decimal
            Get
                Return Me.precoField
            End Get
            Set
                Me.precoField = value
                Me.RaisePropertyChanged("Preco")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=11)>  _
        Public Property IvaIncluido() As Boolean
            Get
                Return Me.ivaIncluidoField
            End Get
            Set
                Me.ivaIncluidoField = value
                Me.RaisePropertyChanged("IvaIncluido")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=12)>  _
        Public Property ControlaStock() As Boolean
            Get
                Return Me.controlaStockField
            End Get
            Set
                Me.controlaStockField = value
                Me.RaisePropertyChanged("ControlaStock")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=13)>  _
        Public Property IsComposto() As Boolean
            Get
                Return Me.isCompostoField
            End Get
            Set
                Me.isCompostoField = value
                Me.RaisePropertyChanged("IsComposto")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute([Order]:=14)>  _
        Public Property Grupos() As WSProdutoGrupo()
            Get
                Return Me.gruposField
            End Get
            Set
                ' Only replacing the array reference is announced. Changing an element inside the
                ' existing array raises nothing, so a caller must assign a new array for listeners
                ' to learn of the change.
                Me.gruposField = value
                Me.RaisePropertyChanged("Grupos")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute([Order]:=15)>  _
        Public Property Componentes() As WSProduto()
            Get
                Return Me.componentesField
            End Get
            Set
                ' Each child WSProduto is serialized with the same element sequence as its parent,
                ' Nome at Order 0 through Stock at Order 16, recursively for its own components.
                Me.componentesField = value
                Me.RaisePropertyChanged("Componentes")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=16)>  _
        Public Property Stock() As Double
            Get
                Return Me.stockField
            End Get
            Set
                ' Stock is a Double, so fractional quantities are allowed. Nothing here ties it to
                ' ControlaStock; the value is stored and serialized whether or not that flag is
                ' set.
                Me.stockField = value
                Me.RaisePropertyChanged("Stock")
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSDocumento
        Inherits EntityWrapperOfDocumento

        Private nomeField As String

        ''' <summary>
        ''' NIF is kept as a String, so leading zeros and any formatting survive the round trip.
        ''' Nothing here checks its length or its characters.
        ''' </summary>
        Private nIFField As String

        Private moradaField As String

        Private invoiceNoField As String

        Private utilizadorField As WSUtilizador

        Private terceiroField As WSTerceiro

        ''' <summary>
        ''' Data and DataCriacao are value-type Date fields, so a record read without these elements
        ''' holds Date.MinValue rather than Nothing. XmlSerializer writes them as xs:dateTime, and
        ''' the value's Kind decides whether an offset or a Z suffix is added.
        ''' </summary>
        Private dataField As Date

        Private dataCriacaoField As Date

        Private postoIDField As Long

        ''' <summary>
        ''' Total is stored as assigned and is not derived from Linhas. For example, lines with
        ''' totals 2.50 and 1.25 yield a document Total of 3.75 only if the caller sums them and
        ''' sets it.
        ''' </summary>
        Private totalField As Decimal

        Private tipoDocumentoField As TiposDocumento

        ''' <summary>
        ''' ID here is at Order 11, after the descriptive fields, whereas UpdatableEntityOfHorario
        ''' writes its ID first. Code that reads the raw XML cannot assume ID has a fixed position
        ''' across record types.
        ''' </summary>
        Private idField As Long

        ''' <summary>
        ''' Lines belong to the document only by being in this array; WSDocumentoLinha has no field
        ''' pointing back to its document, so the array holds each line's only link to it.
        ''' </summary>
        Private linhasField() As WSDocumentoLinha

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=0)>  _
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
                Me.RaisePropertyChanged("Nome")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=1)>  _
        Public Property NIF() As String
            Get
                Return Me.nIFField
            End Get
            Set
                Me.nIFField = value
                Me.RaisePropertyChanged("NIF")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=2)>  _
        Public Property Morada() As String
            Get
                Return Me.moradaField
            End Get
            Set
                Me.moradaField = value
                Me.RaisePropertyChanged("Morada")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=3)>  _
        Public Property InvoiceNo() As String
            Get
                Return Me.invoiceNoField
            End Get
            Set
                Me.invoiceNoField = value
                Me.RaisePropertyChanged("InvoiceNo")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=4)>  _
        Public Property Utilizador() As WSUtilizador
            Get
                Return Me.utilizadorField
            End Get
            Set
                Me.utilizadorField = value
                Me.RaisePropertyChanged("Utilizador")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=5)>  _
        Public Property Terceiro() As WSTerceiro
            Get
                Return Me.terceiroField
            End Get
            Set
                Me.terceiroField = value
                Me.RaisePropertyChanged("Terceiro")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=6)>  _
        Public Property Data() As Date
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=7)>  _
        Public Property DataCriacao() As Date
            Get
                Return Me.dataCriacaoField
            End Get
            Set
                Me.dataCriacaoField = value
                Me.RaisePropertyChanged("DataCriacao")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=8)>  _
        Public Property PostoID() As Long
            Get
                Return Me.postoIDField
            End Get
            Set
                Me.postoIDField = value
                Me.RaisePropertyChanged("PostoID")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=9)>  _
        Public Property Total() As Decimal
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
                Me.RaisePropertyChanged("Total")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=10)>  _
        Public Property TipoDocumento() As TiposDocumento
            Get
                Return Me.tipoDocumentoField
            End Get
            Set
                Me.tipoDocumentoField = value
                Me.RaisePropertyChanged("TipoDocumento")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=11)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute([Order]:=12)>  _
        Public Property Linhas() As WSDocumentoLinha()
            Get
                Return Me.linhasField
            End Get
            Set
                Me.linhasField = value
                Me.RaisePropertyChanged("Linhas")
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSDocumentoLinha
        Inherits EntityWrapperOfDocumentoLinha

        Private produtoNomeField As String

        Private idField As Long

        ''' <summary>
        ''' Quant is a Double, so partial quantities such as 0.5 are accepted. No setter rejects
        ''' zero or negative values.
        ''' </summary>
        Private quantField As Double

        Private precoUnitarioField As Decimal

        ''' <summary>
        ''' The line Total is stored independently of Quant, PrecoUnitario and Desconto. Quant 3
        ''' with PrecoUnitario 2.00 gives a Total of 6.00 only when the caller computes and assigns
        ''' it, and how Desconto affects that figure is not decided by this class.
        ''' </summary>
        Private totalField As Decimal

        Private descontoField As Double

        ''' <summary>
        ''' A line carries its own IvaTaxa rather than reading it from a product, so changing a
        ''' WSProduto's rate later leaves lines already built unchanged.
        ''' </summary>
        Private ivaTaxaField As Double

        Private tipoField As DocumentoLinhaTipos

        Private codigoField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=0)>  _
        Public Property ProdutoNome() As String
            Get
                Return Me.produtoNomeField
            End Get
            Set
                Me.produtoNomeField = value
                Me.RaisePropertyChanged("ProdutoNome")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=1)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=2)>  _
        Public Property Quant() As Double
            Get
                Return Me.quantField
            End Get
            Set
                Me.quantField = value
                Me.RaisePropertyChanged("Quant")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=3)>  _
        Public Property PrecoUnitario() As Decimal
            Get
                Return Me.precoUnitarioField
            End Get
            Set
                Me.precoUnitarioField = value
                Me.RaisePropertyChanged("PrecoUnitario")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=4)>  _
        Public Property Total() As Decimal
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
                Me.RaisePropertyChanged("Total")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=5)>  _
        Public Property Desconto() As Double
            Get
                Return Me.descontoField
            End Get
            Set
                Me.descontoField = value
                Me.RaisePropertyChanged("Desconto")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=6)>  _
        Public Property IvaTaxa() As Double
            Get
                Return Me.ivaTaxaField
            End Get
            Set
                Me.ivaTaxaField = value
                Me.RaisePropertyChanged("IvaTaxa")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=7)>  _
        Public Property Tipo() As DocumentoLinhaTipos
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
                Me.RaisePropertyChanged("Tipo")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=8)>  _
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
                Me.RaisePropertyChanged("Codigo")
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfHorario)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSHorario)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfHorario
        Inherits WSBase

    End Class

    '''<remarks/>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(WSHorario)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class UpdatableEntityOfHorario
        Inherits EntityWrapperOfHorario

        ''' <summary>
        ''' ID and ExternalID are Order 0 and 1 within this class. XmlSerializer writes them before
        ''' WSHorario's own elements, and WSHorario's numbering restarts at 0 because Order applies
        ''' per declaring class.
        ''' </summary>
        Private idField As Long

        ''' <summary>
        ''' ExternalID is a free String next to the numeric ID. The two are set separately, and
        ''' nothing here keeps them unique or in step.
        ''' </summary>
        Private externalIDField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=0)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=1)>  _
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

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSHorario
        Inherits UpdatableEntityOfHorario

        Private disciplinaField As WSDisciplina

        ''' <summary>
        ''' The XML element name is taken from the property name as spelled, DiaDaSemanda. Renaming
        ''' the property without adding an ElementName would change the element and stop it matching
        ''' existing XML.
        ''' </summary>
        Private diaDaSemandaField As DiasSemana

        ''' <summary>
        ''' HoraInicio and HoraFim are full Date values, so a date part travels with the time.
        ''' Comparing slots by time of day needs TimeOfDay or similar, and nothing here enforces
        ''' that HoraInicio comes before HoraFim.
        ''' </summary>
        Private horaInicioField As Date

        Private horaFimField As Date

        Private utilizadorField As WSUtilizador

        Private turmaField As WSTurma

        ''' <summary>
        ''' Apagado is an ordinary flag in the data. Setting it removes nothing from any collection;
        ''' it only changes the serialized value and raises the change event.
        ''' </summary>
        Private apagadoField As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=0)>  _
        Public Property Disciplina() As WSDisciplina
            Get
                Return Me.disciplinaField
            End Get
            Set
                Me.disciplinaField = value
                Me.RaisePropertyChanged("Disciplina")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=1)>  _
        Public Property DiaDaSemanda() As DiasSemana
            Get
                Return Me.diaDaSemandaField
            End Get
            Set
                Me.diaDaSemandaField = value
                Me.RaisePropertyChanged("DiaDaSemanda")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=2)>  _
        Public Property HoraInicio() As Date
            Get
                Return Me.horaInicioField
            End Get
            Set
                Me.horaInicioField = value
                Me.RaisePropertyChanged("HoraInicio")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=3)>  _
        Public Property HoraFim() As Date
            Get
                Return Me.horaFimField
            End Get
            Set
                Me.horaFimField = value
                Me.RaisePropertyChanged("HoraFim")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=4)>  _
        Public Property Utilizador() As WSUtilizador
            Get
                Return Me.utilizadorField
            End Get
            Set
                Me.utilizadorField = value
                Me.RaisePropertyChanged("Utilizador")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=5)>  _
        Public Property Turma() As WSTurma
            Get
                Return Me.turmaField
            End Get
            Set
                Me.turmaField = value
                Me.RaisePropertyChanged("Turma")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=6)>  _
        Public Property Apagado() As Boolean
            Get
                Return Me.apagadoField
            End Get
            Set
                Me.apagadoField = value
                Me.RaisePropertyChanged("Apagado")
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSEstablecimento
        Inherits EntityWrapperOfEstablecimento

        Private nomeField As String

        Private idField As Long

        ''' <summary>
        ''' IDMISI is an Integer, unlike the Long ID, so it cannot hold values above 2,147,483,647.
        ''' An XML value beyond that range makes deserialization fail.
        ''' </summary>
        Private iDMISIField As Integer

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=0)>  _
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
                Me.RaisePropertyChanged("Nome")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=1)>  _
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=2)>  _
        Public Property IDMISI() As Integer
            Get
                Return Me.iDMISIField
            End Get
            Set
                Me.iDMISIField = value
                Me.RaisePropertyChanged("IDMISI")
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSAnoLectivo
        Inherits EntityWrapperOfAnoLectivo

        Private activoField As Boolean

        ''' <summary>
        ''' Ano is an Integer kept alongside Inicio and Fim. Nothing derives it from those dates or
        ''' checks that it agrees with them.
        ''' </summary>
        Private anoField As Integer

        Private externalIDField As String

        ''' <summary>
        ''' Fim has Order 3 and Inicio has Order 4, so the end date is written before the start.
        ''' Incoming XML must follow the same sequence, since elements are matched in Order
        ''' sequence.
        ''' </summary>
        Private fimField As Date

        Private inicioField As Date

        Private nomeField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=0)>  _
        Public Property Activo() As Boolean
            Get
                Return Me.activoField
            End Get
            Set
                Me.activoField = value
                Me.RaisePropertyChanged("Activo")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=1)>  _
        Public Property Ano() As Integer
            Get
                Return Me.anoField
            End Get
            Set
                Me.anoField = value
                Me.RaisePropertyChanged("Ano")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=2)>  _
        Public Property ExternalID() As String
            Get
                Return Me.externalIDField
            End Get
            Set
                Me.externalIDField = value
                Me.RaisePropertyChanged("ExternalID")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=3)>  _
        Public Property Fim() As Date
            Get
                Return Me.fimField
            End Get
            Set
                Me.fimField = value
                Me.RaisePropertyChanged("Fim")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=4)>  _
        Public Property Inicio() As Date
            Get
                Return Me.inicioField
            End Get
            Set
                Me.inicioField = value
                Me.RaisePropertyChanged("Inicio")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=5)>  _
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

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSRefeicao
        Inherits EntityWrapperOfRefeicao

        Private dataField As Date

        ''' <summary>
        ''' Consumidas, Marcadas, MarcadasComMulta, Anuladas and Saldo are independent Integer
        ''' counts. Saldo is not computed from the others here, so Marcadas 10 with Consumidas 7
        ''' leaves Saldo at whatever value was assigned, not 3.
        ''' </summary>
        Private consumidasField As Integer

        Private marcadasField As Integer

        Private marcadasComMultaField As Integer

        Private anuladasField As Integer

        Private saldoField As Integer

        Private nomeRefeitorioField As String

        Private nomePeriodoField As String

        ''' <summary>
        ''' Escalao and Ciclo are nested records. When either is Nothing, its element is left out,
        ''' and a reader gets Nothing back rather than an empty object.
        ''' </summary>
        Private escalaoField As WSEscalao

        Private cicloField As WSCiclo

        ''' <summary>
        ''' refUtilizador and refRefeitorio start with a lowercase letter, and with no ElementName
        ''' the XML elements are spelled the same way. XML names are case-sensitive, so an element
        ''' named RefUtilizador would not bind to this property.
        ''' </summary>
        Private refUtilizadorField As Long

        Private refRefeitorioField As Long

        Private externalIDField As String

        ''' <summary>
        ''' TipoDeUtilizador is serialized by enum member name, not by number, so renaming a member
        ''' of UtilizadorTipos changes the XML text that both sides must agree on.
        ''' </summary>
        Private tipoDeUtilizadorField As UtilizadorTipos

        Private nomeField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=0)>  _
        Public Property Data() As Date
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=1)>  _
        Public Property Consumidas() As Integer
            Get
                Return Me.consumidasField
            End Get
            Set
                Me.consumidasField = value
                Me.RaisePropertyChanged("Consumidas")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=2)>  _
        Public Property Marcadas() As Integer
            Get
                Return Me.marcadasField
            End Get
            Set
                Me.marcadasField = value
                Me.RaisePropertyChanged("Marcadas")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=3)>  _
        Public Property MarcadasComMulta() As Integer
            Get
                Return Me.marcadasComMultaField
            End Get
            Set
                Me.marcadasComMultaField = value
                Me.RaisePropertyChanged("MarcadasComMulta")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=4)>  _
        Public Property Anuladas() As Integer
            Get
                Return Me.anuladasField
            End Get
            Set
                Me.anuladasField = value
                Me.RaisePropertyChanged("Anuladas")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=5)>  _
        Public Property Saldo() As Integer
            Get
                Return Me.saldoField
            End Get
            Set
                Me.saldoField = value
                Me.RaisePropertyChanged("Saldo")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=6)>  _
        Public Property NomeRefeitorio() As String
            Get
                Return Me.nomeRefeitorioField
            End Get
            Set
                Me.nomeRefeitorioField = value
                Me.RaisePropertyChanged("NomeRefeitorio")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=7)>  _
        Public Property NomePeriodo() As String
            Get
                Return Me.nomePeriodoField
            End Get
            Set
                Me.nomePeriodoField = value
                Me.RaisePropertyChanged("NomePeriodo")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=8)>  _
        Public Property Escalao() As WSEscalao
            Get
                Return Me.escalaoField
            End Get
            Set
                Me.escalaoField = value
                Me.RaisePropertyChanged("Escalao")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=9)>  _
        Public Property Ciclo() As WSCiclo
            Get
                Return Me.cicloField
            End Get
            Set
                Me.cicloField = value
                Me.RaisePropertyChanged("Ciclo")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=10)>  _
        Public Property refUtilizador() As Long
            Get
                Return Me.refUtilizadorField
            End Get
            Set
                Me.refUtilizadorField = value
                Me.RaisePropertyChanged("refUtilizador")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=11)>  _
        Public Property refRefeitorio() As Long
            Get
                Return Me.refRefeitorioField
            End Get
            Set
                Me.refRefeitorioField = value
                Me.RaisePropertyChanged("refRefeitorio")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=12)>  _
        Public Property ExternalID() As String
            Get
                Return Me.externalIDField
            End Get
            Set
                Me.externalIDField = value
                Me.RaisePropertyChanged("ExternalID")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=13)>  _
        Public Property TipoDeUtilizador() As UtilizadorTipos
            Get
                Return Me.tipoDeUtilizadorField
            End Get
            Set
                Me.tipoDeUtilizadorField = value
                Me.RaisePropertyChanged("TipoDeUtilizador")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Order]:=14)>  _
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                ' Nome is the last element at Order 14, so a property added to this class needs
                ' Order 15 or higher unless existing numbers are shifted. Once any member of a
                ' class uses Order, XmlSerializer requires every serialized member of that class
                ' to have one.
                Me.nomeField = value
                Me.RaisePropertyChanged("Nome")
            End Set
        End Property
    End Class
End Namespace
