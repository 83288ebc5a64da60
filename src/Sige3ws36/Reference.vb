' Defines the XML-serializable data types exchanged with a SOAP web service, all rooted in the
' abstract WSBase. Each concrete type keeps private backing fields behind public properties, and
' every setter shown first stores the value and then calls the inherited RaisePropertyChanged with
' the property's own name, so any bound listener sees each assignment. The XmlElement Order values
' fix the sequence in which XmlSerializer writes, and expects to read, each type's elements. The
' XmlInclude list on WSBase tells the serializer which derived types may appear where the base
' type is declared. Every class is Partial, so members can be added in other declarations of the
' same class.
Option Strict On
Option Explicit On


Namespace Sige3ws36
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfPlanoCC)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSMovimento)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfFechoCaixa)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSFechoCaixa)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfAcessoSala)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSAcessoSala)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfRefeitorio)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSRefeitorio)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfUtilizadorAcesso)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorAcesso)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfPosto)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSPosto)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfBusZona)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfBusZona)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSZona)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfCartao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSCartao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfUtilizadorFiliacao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfUtilizadorFiliacao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorFiliacao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfSala)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfSala)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSSala)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfTotaisExternalID)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTotaisExternalID)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfProdutoIO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProdutoIO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfProdutoGrupo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProdutoGrupo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfSectorIRS)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSSectorIRS)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfFamilia)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSFamilia)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfProduto)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfProduto)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProduto)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfTerceiro)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTerceiro)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfDocumento)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDocumento)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfDocumentoLinha)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDocumentoLinha)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfHorario)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfHorario)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSHorario)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfRegimeEnsino)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSRegimeEnsino)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfTurma)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfTurma)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTurma)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfUtilizadorGrupo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfUtilizadorGrupo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorGrupo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfUtilizador)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfUtilizador)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSSimpleUser)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizador)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfDisciplina)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfDisciplina)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDisciplina)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfEstablecimento)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSEstablecimento)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfAno)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfAno)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSAno)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfAnoLectivo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSAnoLectivo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfTurmaCiclo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfTurmaCiclo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSCiclo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfdbEscalao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfdbEscalao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSEscalao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfRefeicao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSRefeicao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfTotaisRefeicoes)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTotaisRefeicao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfUtilizadorInscricaoActividade)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfUtilizadorInscricaoActividade)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorActividade)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfActividadeTurmaHorario)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfActividadeTurmaHorario)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSActividadeTurmaHorario)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfActividadeTurma)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfActividadeTurma)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSActividadeTurma)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfActividadeNivel)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfActividadeNivel)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSActividadeNivel)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfActividade)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfActividade)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSActividade)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfArmazem)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfArmazem)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSArmazem)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfRefeicaoInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSEmenta)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfPeriodo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfPeriodo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSPeriodo))>  _
    Partial Public MustInherit Class WSBase
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Listeners attach here through INotifyPropertyChanged. When no handler is attached, VB's
        ''' RaiseEvent does nothing, so setters work the same whether or not anything is bound.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter in the derived classes below calls this one notification point. It does not
        ''' compare old and new values, so assigning the same value again still raises the event.
        ''' The name is a plain string that must match the property name exactly, because binding
        ''' listeners match on it; a typo is not detected here and simply leaves the bound view
        ''' stale.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Passes this instance as sender and builds fresh event args on each call. Handlers
            ' run synchronously on the caller's thread before the setter returns.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class WSMovimento
        Inherits EntityWrapperOfPlanoCC
        
        ''' <summary>
        ''' Decimal keeps exact base-10 amounts, so 0.10 plus 0.20 is exactly 0.30 with no binary
        ''' rounding. When unset it is 0, and because it is a value type it is always written to the
        ''' XML, even if never assigned.
        ''' </summary>
        Private valorField As Decimal
        
        ''' <summary>
        ''' When unset this is Nothing, and XmlSerializer omits the element for a Nothing string
        ''' rather than writing an empty one. Readers of the XML must therefore treat a missing
        ''' Descricao and an empty one as separate cases.
        ''' </summary>
        Private descricaoField As String
        
        Private saldoField As Decimal
        
        ''' <summary>
        ''' Order numbering starts at 0 within this type. Members inherited from
        ''' EntityWrapperOfPlanoCC are written before these three, and renumbering changes the
        ''' element sequence the service's schema expects.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Valor() As Decimal
            Get
                Return Me.valorField
            End Get
            Set
                Me.valorField = value
                ' The event is raised after the field is stored, so a handler that reads Valor
                ' already sees the new amount.
                Me.RaisePropertyChanged("Valor")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Descricao() As String
            Get
                Return Me.descricaoField
            End Get
            Set
                Me.descricaoField = value
                Me.RaisePropertyChanged("Descricao")
            End Set
        End Property
        
        ''' <summary>
        ''' Saldo is stored independently of Valor. Nothing here recomputes it when Valor changes:
        ''' with Valor 10 and Saldo 100, setting Valor to 25 leaves Saldo at 100 until the caller
        ''' sets it too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Saldo() As Decimal
            Get
                Return Me.saldoField
            End Get
            Set
                Me.saldoField = value
                Me.RaisePropertyChanged("Saldo")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class WSFechoCaixa
        Inherits EntityWrapperOfFechoCaixa
        
        ''' <summary>
        ''' When unset this Int64 is 0 and is still serialized, so an ID of 0 in the XML looks the
        ''' same as one never assigned.
        ''' </summary>
        Private idField As Int64
        
        ''' <summary>
        ''' The name and the numeric ID of the same post are carried side by side but are not
        ''' linked. Setting PostoID leaves PostoNome untouched, so a caller changing one must update
        ''' the other.
        ''' </summary>
        Private postoNomeField As String
        
        Private postoIDField As Int64
        
        ''' <summary>
        ''' An unset Date holds Date.MinValue and is still written. How the time zone appears in the
        ''' XML follows the value's Kind: Utc is written with a Z suffix, Local with an offset, and
        ''' Unspecified with neither.
        ''' </summary>
        Private dataField As Date
        
        ''' <summary>
        ''' This amount and ValorQueFicouEmCaixa are separate fields with no arithmetic between
        ''' them. Setting ValorRetirado to 50 does not change ValorQueFicouEmCaixa, so any relation
        ''' between the two is up to whoever fills them.
        ''' </summary>
        Private valorRetiradoField As Decimal
        
        Private valorQueFicouEmCaixaField As Decimal
        
        ''' <summary>
        ''' Here ID comes first at Order 0. Element order is set per type, so WSAcessoSala and
        ''' WSUtilizadorAcesso can place their ID elsewhere without conflict.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ID() As Int64
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property PostoNome() As String
            Get
                Return Me.postoNomeField
            End Get
            Set
                Me.postoNomeField = value
                Me.RaisePropertyChanged("PostoNome")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property PostoID() As Int64
            Get
                Return Me.postoIDField
            End Get
            Set
                Me.postoIDField = value
                Me.RaisePropertyChanged("PostoID")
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
        Public Property ValorRetirado() As Decimal
            Get
                Return Me.valorRetiradoField
            End Get
            Set
                Me.valorRetiradoField = value
                Me.RaisePropertyChanged("ValorRetirado")
            End Set
        End Property
        
        ''' <summary>
        ''' At Order 5 this is the last element of the type. A new member added after it needs Order
        ''' 6 to keep the existing sequence intact.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property ValorQueFicouEmCaixa() As Decimal
            Get
                Return Me.valorQueFicouEmCaixaField
            End Get
            Set
                Me.valorQueFicouEmCaixaField = value
                Me.RaisePropertyChanged("ValorQueFicouEmCaixa")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class WSAcessoSala
        Inherits EntityWrapperOfAcessoSala
        
        ''' <summary>
        ''' Like the other Date fields, this defaults to Date.MinValue and is always serialized, so
        ''' a record created without a date still carries one in the XML.
        ''' </summary>
        Private dataField As Date
        
        ''' <summary>
        ''' A numeric user ID of 0 when unset, which is still written to the XML.
        ''' </summary>
        Private utilizadorIDField As Int64
        
        ''' <summary>
        ''' This string sits beside the numeric UtilizadorID, and either may be filled without the
        ''' other. A Nothing value here is left out of the XML, while an unset numeric ID still
        ''' appears as 0.
        ''' </summary>
        Private utilizadorExternalIDField As String
        
        ''' <summary>
        ''' A Boolean defaults to False, so a record built without setting Valido serializes as not
        ''' valid rather than omitting the flag.
        ''' </summary>
        Private validoField As Boolean
        
        Private idField As Int64
        
        Private localField As String
        
        Private localIDField As Int64
        
        ''' <summary>
        ''' As with the other strings, a Nothing Motivo produces no element at all, so a valid
        ''' record with no reason simply lacks this element.
        ''' </summary>
        Private motivoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Data() As Date
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property UtilizadorID() As Int64
            Get
                Return Me.utilizadorIDField
            End Get
            Set
                Me.utilizadorIDField = value
                Me.RaisePropertyChanged("UtilizadorID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property UtilizadorExternalID() As String
            Get
                Return Me.utilizadorExternalIDField
            End Get
            Set
                Me.utilizadorExternalIDField = value
                Me.RaisePropertyChanged("UtilizadorExternalID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Valido() As Boolean
            Get
                Return Me.validoField
            End Get
            Set
                Me.validoField = value
                Me.RaisePropertyChanged("Valido")
            End Set
        End Property
        
        ''' <summary>
        ''' In this type ID sits at Order 4, after the user and validity fields. Moving it to match
        ''' WSFechoCaixa would reorder the XML this type exchanges.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ID() As Int64
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Local() As String
            Get
                Return Me.localField
            End Get
            Set
                Me.localField = value
                Me.RaisePropertyChanged("Local")
            End Set
        End Property
        
        ''' <summary>
        ''' Local and LocalID form the same unlinked pair as PostoNome and PostoID. Each setter
        ''' raises only its own name, so a view bound to Local is not told when LocalID changes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property LocalID() As Int64
            Get
                Return Me.localIDField
            End Get
            Set
                Me.localIDField = value
                Me.RaisePropertyChanged("LocalID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property Motivo() As String
            Get
                Return Me.motivoField
            End Get
            Set
                Me.motivoField = value
                Me.RaisePropertyChanged("Motivo")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class WSRefeitorio
        Inherits EntityWrapperOfRefeitorio
        
        ''' <summary>
        ''' This type has only two members, and Order puts Nome before ID in the XML.
        ''' </summary>
        Private nomeField As String
        
        Private idField As Int64
        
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
        Public Property ID() As Int64
            Get
                Return Me.idField
            End Get
            Set
                ' Raising "ID" reaches only listeners on this WSRefeitorio. Other types'
                ' properties named ID notify their own instances separately.
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class WSUtilizadorAcesso
        Inherits EntityWrapperOfUtilizadorAcesso
        
        Private dataField As Date
        
        ''' <summary>
        ''' This field holds a whole WSUtilizador object rather than an ID. Serializing this record
        ''' writes the nested user's own elements inside the Utilizador element, and a Nothing
        ''' reference omits that element.
        ''' </summary>
        Private utilizadorField As WSUtilizador
        
        Private validoField As Boolean
        
        ''' <summary>
        ''' XmlSerializer writes an enum by its member name. An integer cast into AccessTypes that
        ''' matches no defined member makes serialization fail instead of writing a number.
        ''' </summary>
        Private inOutField As AccessTypes
        
        Private idField As Int64
        
        Private localField As String
        
        Private pontoAcessoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Data() As Date
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
                Me.RaisePropertyChanged("Data")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Utilizador() As WSUtilizador
            Get
                Return Me.utilizadorField
            End Get
            Set
                ' Only the swap of the reference is reported. Later changes to properties of the
                ' nested WSUtilizador raise PropertyChanged on that object, not on this record, so
                ' listeners watching this record do not see them.
                Me.utilizadorField = value
                Me.RaisePropertyChanged("Utilizador")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Valido() As Boolean
            Get
                Return Me.validoField
            End Get
            Set
                Me.validoField = value
                Me.RaisePropertyChanged("Valido")
            End Set
        End Property
        
        ''' <summary>
        ''' InOut follows Valido in the element sequence, so a reader going through the XML in order
        ''' meets the validity flag before the direction.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property InOut() As AccessTypes
            Get
                Return Me.inOutField
            End Get
            Set
                Me.inOutField = value
                Me.RaisePropertyChanged("InOut")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property ID() As Int64
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Local() As String
            Get
                Return Me.localField
            End Get
            Set
                Me.localField = value
                Me.RaisePropertyChanged("Local")
            End Set
        End Property
        
        ''' <summary>
        ''' PontoAcesso is independent of Local, and both are strings that are dropped from the XML
        ''' when left as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property PontoAcesso() As String
            Get
                Return Me.pontoAcessoField
            End Get
            Set
                Me.pontoAcessoField = value
                ' This is the last element written for this type, after the members inherited from
                ' EntityWrapperOfUtilizadorAcesso and the six before it.
                Me.RaisePropertyChanged("PontoAcesso")
            End Set
        End Property
    End Class
End Namespace
