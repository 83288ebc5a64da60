Option Strict Off
Option Explicit On

' Record types of the SIGE3 3.35 web service that SIGE3WebService sends and reads, beside those in
' Reference.vb; the enumerations are Sige3ws36's (the Imports below).
Imports BriteRix.Sige3ws36

Namespace Sige3ws
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfDisciplina)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDisciplina)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfDisciplina
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDisciplina)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class UpdatableEntityOfDisciplina
        Inherits EntityWrapperOfDisciplina
        
        ''' <summary>
        ''' Backing store for ID. A Long starts at 0 and can never be Nothing, so a WSDisciplina
        ''' whose ID was never set is still written to XML with an ID element holding 0, not left
        ''' out.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' Backing store for ExternalID. It starts as Nothing, and XmlSerializer leaves out a
        ''' string member that is Nothing, so no ExternalID element appears until some text is
        ''' assigned.
        ''' </summary>
        Private externalIDField As String
        
        ''' <summary>
        ''' XmlSerializer reads and writes public read-write properties, not private fields, so this
        ''' property is what carries the key in a message. Members are written in declaration order,
        ''' so ID comes out before ExternalID.
        ''' </summary>
        Public Property ID() As Long
            Get
                ' The getter hands back the stored value as it is; nothing is computed, cached or
                ' looked up.
                Return Me.idField
            End Get
            Set
                ' Any Long is accepted, including 0 and negative numbers, with no check. When a
                ' response is read, the serializer fills this setter straight from the element
                ' text.
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Because this is a String, Nothing and an empty string differ in the XML: Nothing writes
        ''' no element, while "" writes an empty ExternalID element.
        ''' </summary>
        Public Property ExternalID() As String
            Get
                Return Me.externalIDField
            End Get
            Set
                ' No trimming, length limit or format check happens here, so whatever text is
                ' assigned is sent unchanged.
                Me.externalIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSDisciplina
        Inherits UpdatableEntityOfDisciplina
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfdbEscalao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSEscalao)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfdbEscalao
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSEscalao)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class UpdatableEntityOfdbEscalao
        Inherits EntityWrapperOfdbEscalao
        
        ''' <summary>
        ''' Same rule as the discipline entity: the key starts at 0 and is always serialized, since
        ''' a Long cannot be absent.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' Starts as Nothing, so a new escalão record omits ExternalID until a value is set.
        ''' </summary>
        Private externalIDField As String
        
        ''' <summary>
        ''' WSEscalao inherits this property, so a WSEscalao carries ID and ExternalID from this
        ''' class as well as its own Nome.
        ''' </summary>
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                ' Assignment only, with no side effects; setting ID twice simply keeps the last
                ' value.
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain text property. Its value is passed through as it is, and no lookup by this text
        ''' happens in this class.
        ''' </summary>
        Public Property ExternalID() As String
            Get
                Return Me.externalIDField
            End Get
            Set
                ' Stores the text as given, so an empty string and Nothing stay distinct in the
                ' serialized record.
                Me.externalIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSEscalao
        Inherits UpdatableEntityOfdbEscalao
        
        ''' <summary>
        ''' Backing store for Nome. Like ExternalID it starts as Nothing and is omitted from the XML
        ''' until assigned.
        ''' </summary>
        Private nomeField As String
        
        ''' <summary>
        ''' XmlSerializer writes base-class members before derived ones, so a WSEscalao comes out as
        ''' ID, then ExternalID, then Nome. Moving this property into the base class would change
        ''' that element order.
        ''' </summary>
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                ' No validation of the name; any string, including Nothing, is stored as it is.
                Me.nomeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfHorario)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSHorario)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfHorario
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSHorario)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class UpdatableEntityOfHorario
        Inherits EntityWrapperOfHorario
        
        ''' <summary>
        ''' Key for a horário record; it reads 0 until it is assigned or filled from a response.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' Starts as Nothing and is therefore left out of the serialized record until set.
        ''' </summary>
        Private externalIDField As String
        
        ''' <summary>
        ''' WSHorario declares no properties of its own, so ID and ExternalID from this class are
        ''' the horário-specific values it carries beyond what WSBase defines.
        ''' </summary>
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                ' The setter only stores the number; two records with the same ID are not detected
                ' here.
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized after ID, following the declaration order in this class.
        ''' </summary>
        Public Property ExternalID() As String
            Get
                Return Me.externalIDField
            End Get
            Set
                ' Stores the text unchanged, with no check for uniqueness or format.
                Me.externalIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSHorario
        Inherits UpdatableEntityOfHorario
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfUtilizadorGrupo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorGrupo)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfUtilizadorGrupo
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorGrupo)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class UpdatableEntityOfUtilizadorGrupo
        Inherits EntityWrapperOfUtilizadorGrupo
        
        ''' <summary>
        ''' Key for a group record; its default of 0 is written to the XML like any other value.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' Left as Nothing unless assigned, which keeps the element out of the message.
        ''' </summary>
        Private externalIDField As String
        
        ''' <summary>
        ''' WSUtilizadorGrupo adds nothing to this class in its declaration, so these two properties
        ''' make up its own data.
        ''' </summary>
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                ' Plain assignment with no range check; the full Long range is accepted.
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written after ID, as declaration order sets the element order.
        ''' </summary>
        Public Property ExternalID() As String
            Get
                Return Me.externalIDField
            End Get
            Set
                ' The assigned text is kept as it is, so trimming or case handling, if needed,
                ' happens elsewhere.
                Me.externalIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSUtilizadorGrupo
        Inherits UpdatableEntityOfUtilizadorGrupo
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfUtilizador)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSSimpleUser)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizador)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfUtilizador
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSSimpleUser)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizador)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class UpdatableEntityOfUtilizador
        Inherits EntityWrapperOfUtilizador
        
        ''' <summary>
        ''' Key for a user record. XmlInclude on this class lists WSSimpleUser and WSUtilizador, so
        ''' a value typed as this class may be either at run time, and the serializer marks the
        ''' actual type with xsi:type.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' Starts as Nothing, so a user sent without an external identifier has no ExternalID
        ''' element.
        ''' </summary>
        Private externalIDField As String
        
        ''' <summary>
        ''' Both WSSimpleUser and anything deriving from it inherit this ID, so they share one key
        ''' field.
        ''' </summary>
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                ' Stores the number only; nothing here ties it to Processo below.
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized after ID and before any member that a derived class adds.
        ''' </summary>
        Public Property ExternalID() As String
            Get
                Return Me.externalIDField
            End Get
            Set
                ' The text passes through unchanged into the record.
                Me.externalIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizador)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSSimpleUser
        Inherits UpdatableEntityOfUtilizador
        
        ''' <summary>
        ''' Backing store for Processo. As a Long it starts at 0 and is always present in the XML,
        ''' even when never assigned.
        ''' </summary>
        Private processoField As Long
        
        ''' <summary>
        ''' Starts as Nothing and is omitted until a name is set.
        ''' </summary>
        Private nomeField As String
        
        ''' <summary>
        ''' For a WSSimpleUser the element order is ID, ExternalID, Processo, Nome: base members
        ''' first, then this class's members in the order they are declared.
        ''' </summary>
        Public Property Processo() As Long
            Get
                Return Me.processoField
            End Get
            Set
                ' Any Long is accepted, and nothing compares it with ID.
                Me.processoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The name property is written last among this class's members.
        ''' </summary>
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                ' No length or content check; the string is stored as given.
                Me.nomeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfProduto)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProduto)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfProduto
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProduto)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class UpdatableEntityOfProduto
        Inherits EntityWrapperOfProduto
        
        ''' <summary>
        ''' Key for a product record; it reads 0 until set.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' Nothing by default, so the element is left out until assigned.
        ''' </summary>
        Private externalIDField As String
        
        ''' <summary>
        ''' WSProduto declares no properties of its own, so it carries this ID and ExternalID.
        ''' </summary>
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized after ID, following the declaration order.
        ''' </summary>
        Public Property ExternalID() As String
            Get
                Return Me.externalIDField
            End Get
            Set
                Me.externalIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfTurma)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTurma)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfTurma
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTurma)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class UpdatableEntityOfTurma
        Inherits EntityWrapperOfTurma
        
        ''' <summary>
        ''' Key for a turma record; the Long default of 0 is written when it is left unset.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' Stays Nothing, and out of the XML, until assigned.
        ''' </summary>
        Private externalIDField As String
        
        ''' <summary>
        ''' WSTurma adds no properties in its declaration, so this ID is its own key.
        ''' </summary>
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written after ID; the text is stored and sent unchanged.
        ''' </summary>
        Public Property ExternalID() As String
            Get
                Return Me.externalIDField
            End Get
            Set
                Me.externalIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSRegimeEnsino)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfRegimeEnsino
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSRegimeEnsino
        Inherits EntityWrapperOfRegimeEnsino
        
        ''' <summary>
        ''' WSRegimeEnsino derives straight from EntityWrapperOfRegimeEnsino, with no updatable
        ''' layer in between, so it declares its own ID here and has no ExternalID at all.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' Starts as Nothing and is omitted from the XML until a name is assigned.
        ''' </summary>
        Private nomeField As String
        
        ''' <summary>
        ''' Starts at 0 and is always serialized; it is the first element, since it is declared
        ''' before Nome.
        ''' </summary>
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written after ID. A WSRegimeEnsino therefore carries just these two values of its own.
        ''' </summary>
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                ' No validation; any string, including Nothing, is stored.
                Me.nomeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSMovimento)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfPlanoCC
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSMovimento
        Inherits EntityWrapperOfPlanoCC
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSRefeicao)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfIRefeicao
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSRefeicao
        Inherits EntityWrapperOfIRefeicao
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProdutoIO)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfProdutoIO
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSProdutoIO
        Inherits EntityWrapperOfProdutoIO
    End Class
End Namespace
