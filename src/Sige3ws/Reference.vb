Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports BriteRix.Sige3ws36

Namespace Sige3ws
    
    Partial Public Class SIGE3WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Stays Nothing until the first asynchronous call creates it.
        ''' </summary>
        Private GetAllDocumentosNotExportedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Raised once for each call, whether it finished, failed or was cancelled.
        ''' </summary>
        Public Event GetAllDocumentosNotExportedCompleted As GetAllDocumentosNotExportedCompletedEventHandler
        
        ''' <summary>
        ''' Starts the request and returns at once. The outcome arrives only through
        ''' GetAllDocumentosNotExportedCompleted. userState identifies this call for CancelAsync and
        ''' comes back in the event args. The base class rejects a second call while one with the
        ''' same userState object is still pending, so concurrent calls need distinct state objects.
        ''' </summary>
        Public Overloads Sub GetAllDocumentosNotExportedAsync(ByVal dataInicio As Date, ByVal dataFim As Date, ByVal UtilizadorID As Long, ByVal TerceiroID As Long, ByVal userState As Object)
            ' The delegate is built on first use and then reused, so every call on this instance
            ' completes through the same handler.
            If (Me.GetAllDocumentosNotExportedOperationCompleted Is Nothing) Then
                ' AddressOf binds the delegate to this proxy instance. The completion the base
                ' class posts therefore reaches OnGetAllDocumentosNotExportedOperationCompleted on
                ' the same object whose event subscribers are to be told. The field is filled
                ' lazily here rather than at construction.
                Me.GetAllDocumentosNotExportedOperationCompleted = AddressOf Me.OnGetAllDocumentosNotExportedOperationCompleted
            End If
            ' The operation name must be the name of a web method declared on this proxy class,
            ' because the base class looks the method up by that string. Renaming either one
            ' breaks the call. The argument array is bound to that method's parameters by
            ' position, so it must stay in the order dataInicio, dataFim, UtilizadorID,
            ' TerceiroID.
            Me.InvokeAsync("GetAllDocumentosNotExported", New Object() {dataInicio, dataFim, UtilizadorID, TerceiroID}, Me.GetAllDocumentosNotExportedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This is posted through the AsyncOperation captured when the call started. In a WinForms
        ''' or WPF application, handlers therefore run on the thread that started the call.
        ''' </summary>
        Private Sub OnGetAllDocumentosNotExportedOperationCompleted(ByVal arg As Object)
            ' GetAllDocumentosNotExportedCompletedEvent is the hidden delegate field behind the
            ' event. With no subscriber the outcome, including any error, is dropped without
            ' notice, so a handler must be attached before the call completes.
            If (Not (Me.GetAllDocumentosNotExportedCompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync always completes its callback with
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. Handlers should
                ' check Error and Cancelled before reading any result.
                RaiseEvent GetAllDocumentosNotExportedCompleted(Me, New GetAllDocumentosNotExportedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels only the pending call started with this same userState object. The body defers
        ''' straight to MyBase, so Shadows changes nothing about the behaviour.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' userState goes straight to the base class, which uses it to find the pending call to
            ' cancel. Because the method uses Shadows, code holding the proxy typed as
            ' SoapHttpClientProtocol calls the base method directly, and the effect is the same.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only when the url parses as an absolute Uri, its Host equals localhost
        ''' compared ordinally without regard to case, and its Port is 1024 or higher. For example,
        ''' host LocalHost with an explicit port of 8080 passes both tests and gives True. Host
        ''' localhost with no port gives False, because the scheme default port is below 1024. A
        ''' numeric loopback host also gives False, since Host is compared as text and never
        ''' resolved.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing url returns False without being parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed url, so such input
            ' raises an exception instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port, or the scheme default (80 for http, 443 for https) when
            ' none is given. A url without a port therefore never passes this test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' AndAlso joins the two conditions, so the host comparison runs only after the
                ' port test passes. Port 1024 is the lowest value accepted: with the same host,
                ' port 1024 gives True and port 1023 gives False.
                Return true
            End If
            ' Reached for every parsed url that fails either test, such as a high port on any
            ' other host name, or localhost on a port below 1024.
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSProduto
        Inherits UpdatableEntityOfProduto
        
        ''' <summary>
        ''' XmlSerializer maps each public property to an element with exactly that name. It writes
        ''' them in declaration order, with base-class members first, so renaming or reordering a
        ''' property changes the message the service sees. Every derived type is listed by
        ''' XmlInclude on WSBase and on its own bases. A new subclass must be added there too, or
        ''' XmlSerializer cannot write or read it where a base type is expected.
        ''' </summary>
        Private nomeField As String
        
        ''' <summary>
        ''' A value sent by the service that has no matching ProdutoTipos member makes
        ''' deserialization throw. The enum must therefore keep every name the service can send.
        ''' </summary>
        Private tipoField As ProdutoTipos
        
        ''' <summary>
        ''' ContaParaIRS, PodeVender and PrecoVariavel are independent flags. No setter in this
        ''' class reads or changes another field, so setting one has no effect on prices or stock.
        ''' </summary>
        Private contaParaIRSField As Boolean
        
        ''' <summary>
        ''' PodeVender is written as an xs:boolean element with the text true or false. A reply that
        ''' sends 1 or 0 also reads correctly, because XmlSerializer accepts both forms of
        ''' xs:boolean.
        ''' </summary>
        Private podeVenderField As Boolean
        
        ''' <summary>
        ''' PrecoVariavel is a flag only. Preco keeps whatever was stored whether this is True or
        ''' False, and nothing here recalculates it.
        ''' </summary>
        Private precoVariavelField As Boolean
        
        ''' <summary>
        ''' Preco and PrecoComIva are Decimal but IvaTaxa is Double. An expression mixing them
        ''' yields Double, and storing it back in a Decimal needs CDec under Option Strict.
        ''' </summary>
        Private precoComIvaField As Decimal
        
        ''' <summary>
        ''' IvaTaxa is Double, so a rate such as 0.1 is held as the nearest binary fraction. Adding
        ''' 0.1 and 0.2 in Double gives 0.30000000000000004, so comparing rates needs a small
        ''' tolerance rather than equality.
        ''' </summary>
        Private ivaTaxaField As Double
        
        ''' <summary>
        ''' Codigo is a String, so a code such as 00042 keeps its leading zeros and its length of
        ''' five characters, where a numeric type would make it 42. A Nothing Codigo writes no
        ''' element, while an empty string writes an empty element that reads back as an empty
        ''' string.
        ''' </summary>
        Private codigoField As String
        
        ''' <summary>
        ''' Preco is Decimal, so 0.1 plus 0.2 gives exactly 0.3 here, unlike the Double fields.
        ''' Setting Preco does not update PrecoComIva or IvaIncluido. Each is a separate stored
        ''' value, and the caller must keep them consistent.
        ''' </summary>
        Private precoField As Decimal
        
        ''' <summary>
        ''' IvaIncluido is stored alone. Neither Preco nor PrecoComIva reads it, so it changes
        ''' nothing about the numbers in this object.
        ''' </summary>
        Private ivaIncluidoField As Boolean
        
        ''' <summary>
        ''' ControlaStock and Stock are separate. Turning this flag off leaves Stock holding its
        ''' last value, and turning it on does not initialise Stock.
        ''' </summary>
        Private controlaStockField As Boolean
        
        ''' <summary>
        ''' IsComposto is not tied to Componentes. It can be True while Componentes is Nothing or
        ''' empty, and False while components are present, so code should look at both.
        ''' </summary>
        Private isCompostoField As Boolean
        
        ''' <summary>
        ''' An array stays Nothing when the reply has no such element. It becomes an empty array
        ''' when the element is present without items, so callers must handle both.
        ''' </summary>
        Private gruposField() As WSProdutoGrupo
        
        ''' <summary>
        ''' Componentes holds WSProduto again, so a product can nest products to any depth.
        ''' XmlSerializer throws if a product is reachable from its own Componentes, because it
        ''' detects circular references.
        ''' </summary>
        Private componentesField() As WSProduto
        
        ''' <summary>
        ''' Value-type members such as Stock keep 0, False or Date.MinValue when their element is
        ''' absent. A missing value cannot be told from a real zero.
        ''' </summary>
        Private stockField As Double
        
        ''' <summary>
        ''' Like every property in these classes, the getter returns the field as stored and the
        ''' setter stores the value with no check. Nothing, an empty string or a string of any
        ''' length is accepted.
        ''' </summary>
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Tipo accepts any ProdutoTipos value, including an integer cast to the enum that matches
        ''' no named member. XmlSerializer cannot write such a value by name, so serializing the
        ''' object then throws.
        ''' </summary>
        Public Property Tipo() As ProdutoTipos
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property
        
        Public Property ContaParaIRS() As Boolean
            Get
                Return Me.contaParaIRSField
            End Get
            Set
                Me.contaParaIRSField = value
            End Set
        End Property
        
        Public Property PodeVender() As Boolean
            Get
                Return Me.podeVenderField
            End Get
            Set
                Me.podeVenderField = value
            End Set
        End Property
        
        Public Property PrecoVariavel() As Boolean
            Get
                Return Me.precoVariavelField
            End Get
            Set
                Me.precoVariavelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' PrecoComIva is stored, not computed. Reading it returns the last value set or read from
        ''' the reply, whatever Preco and IvaTaxa hold.
        ''' </summary>
        Public Property PrecoComIva() As Decimal
            Get
                Return Me.precoComIvaField
            End Get
            Set
                Me.precoComIvaField = value
            End Set
        End Property
        
        Public Property IvaTaxa() As Double
            Get
                Return Me.ivaTaxaField
            End Get
            Set
                Me.ivaTaxaField = value
            End Set
        End Property
        
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        Public Property Preco() As Decimal
            Get
                Return Me.precoField
            End Get
            Set
                Me.precoField = value
            End Set
        End Property
        
        Public Property IvaIncluido() As Boolean
            Get
                Return Me.ivaIncluidoField
            End Get
            Set
                Me.ivaIncluidoField = value
            End Set
        End Property
        
        Public Property ControlaStock() As Boolean
            Get
                Return Me.controlaStockField
            End Get
            Set
                Me.controlaStockField = value
            End Set
        End Property
        
        Public Property IsComposto() As Boolean
            Get
                Return Me.isCompostoField
            End Get
            Set
                Me.isCompostoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter hands out the array itself, not a copy, so changing an element of the
        ''' returned array changes this product's groups directly.
        ''' </summary>
        Public Property Grupos() As WSProdutoGrupo()
            Get
                Return Me.gruposField
            End Get
            Set
                ' The setter keeps the caller's array reference. Later edits the caller makes to
                ' that array show through Grupos, and the same array can end up shared by several
                ' products.
                Me.gruposField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Componentes shares references the same way Grupos does. Assigning one array to two
        ''' products makes both see the same components, and editing one element affects both.
        ''' </summary>
        Public Property Componentes() As WSProduto()
            Get
                Return Me.componentesField
            End Get
            Set
                Me.componentesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stock is Double, so a fractional amount such as 2.5 is held as given, but sums of many
        ''' small amounts can drift by binary rounding.
        ''' </summary>
        Public Property Stock() As Double
            Get
                Return Me.stockField
            End Get
            Set
                Me.stockField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSProdutoGrupo
        Inherits EntityWrapperOfProdutoGrupo
        
        ''' <summary>
        ''' WSProdutoGrupo declares only Nome and ID, and XmlSerializer reads and writes them as
        ''' elements named exactly Nome and ID.
        ''' </summary>
        Private nomeField As String
        
        ''' <summary>
        ''' ID is Long, so it holds values past the 32-bit limit: 3000000000 fits here but would not
        ''' fit an Integer.
        ''' </summary>
        Private idField As Long
        
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' ID is declared on WSProdutoGrupo itself, unlike WSAno and WSCiclo, which get ID and
        ''' ExternalID from an UpdatableEntityOf base. A group therefore has no ExternalID.
        ''' </summary>
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProdutoGrupo)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfProdutoGrupo
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProduto)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfProduto)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfProduto)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfUtilizadorGrupo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProdutoGrupo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfProdutoGrupo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSProdutoIO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfProdutoIO)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSAno)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfAno)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfAno)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDisciplina)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfDisciplina)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfDisciplina)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSEscalao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfdbEscalao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfdbEscalao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSHorario)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfHorario)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfHorario)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizador)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSSimpleUser)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfUtilizador)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfUtilizador)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorGrupo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfPlanoCC)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfDocumentoLinha)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTurma)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfTurma)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfTurma)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSCiclo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfTurmaCiclo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfTurmaCiclo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSRegimeEnsino)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfRegimeEnsino)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSMovimento)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfUtilizadorGrupo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSRefeicao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfIRefeicao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDocumento)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfDocumento)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTerceiro)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(EntityWrapperOfTerceiro)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDocumentoLinha)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public MustInherit Class WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ResultOfBoolean
        
        ''' <summary>
        ''' Message, Ok and Value are separate elements, and nothing here ties one to another. Value
        ''' keeps False when its element is absent, which reads the same as a real False.
        ''' </summary>
        Private messageField As String
        
        ''' <summary>
        ''' Ok is taken as written by the service. Nothing in this class sets it from Message or
        ''' Value, so callers check Ok and Value separately.
        ''' </summary>
        Private okField As Boolean
        
        Private valueField As Boolean
        
        ''' <summary>
        ''' Message is Nothing when the reply omits it, so code that shows or logs it must allow for
        ''' Nothing as well as an empty string.
        ''' </summary>
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' ResultOfBoolean and ResultOfInt64 use the same names Message, Ok and Value but do not
        ''' share a base type, so code that handles both needs a separate path for each type.
        ''' </summary>
        Public Property Ok() As Boolean
            Get
                Return Me.okField
            End Get
            Set
                Me.okField = value
            End Set
        End Property
        
        Public Property Value() As Boolean
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class ResultOfInt64
        
        ''' <summary>
        ''' The shape matches ResultOfBoolean, with Value widened to Long.
        ''' </summary>
        Private messageField As String
        
        ''' <summary>
        ''' A reply missing this element leaves Ok as False, so it reads as a failure even if Value
        ''' was sent.
        ''' </summary>
        Private okField As Boolean
        
        ''' <summary>
        ''' Value keeps 0 when its element is absent, which reads the same as a real 0.
        ''' </summary>
        Private valueField As Long
        
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
        
        Public Property Ok() As Boolean
            Get
                Return Me.okField
            End Get
            Set
                Me.okField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Value is Long. A number beyond the Long range in the reply makes deserialization throw
        ''' instead of wrapping around.
        ''' </summary>
        Public Property Value() As Long
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class Color
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDocumentoLinha)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfDocumentoLinha
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSDocumentoLinha
        Inherits EntityWrapperOfDocumentoLinha
        
        ''' <summary>
        ''' ProdutoNome is held as its own string on the line. Nothing here links it to a WSProduto,
        ''' so renaming a product does not change lines already read.
        ''' </summary>
        Private produtoNomeField As String
        
        ''' <summary>
        ''' Each line has its own Long ID, separate from the document's ID. Nothing in the line
        ''' points back to its WSDocumento.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' Quant is Double while Total is Decimal. Under Option Strict, multiplying Quant by a
        ''' Decimal needs an explicit conversion such as CDec(Quant) * price, and a Quant such as
        ''' 0.1 carries its binary rounding into that product.
        ''' </summary>
        Private quantField As Double
        
        ''' <summary>
        ''' Total is stored as given. This class does not derive it from Quant, Desconto or IvaTaxa.
        ''' </summary>
        Private totalField As Decimal
        
        ''' <summary>
        ''' Desconto is a plain Double with no range check. The class gives it no unit, and nothing
        ''' here applies it to Total.
        ''' </summary>
        Private descontoField As Double
        
        ''' <summary>
        ''' IvaTaxa appears on each line as well as on WSProduto. The two are separate values, so a
        ''' line keeps the rate it was read with.
        ''' </summary>
        Private ivaTaxaField As Double
        
        ''' <summary>
        ''' An unknown DocumentoLinhaTipos value from the service makes deserialization of the whole
        ''' reply throw.
        ''' </summary>
        Private tipoField As DocumentoLinhaTipos
        
        ''' <summary>
        ''' Codigo on the line is a String that keeps any leading zeros, and it is independent of
        ''' ProdutoNome.
        ''' </summary>
        Private codigoField As String
        
        Public Property ProdutoNome() As String
            Get
                Return Me.produtoNomeField
            End Get
            Set
                Me.produtoNomeField = value
            End Set
        End Property
        
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Quant() As Double
            Get
                Return Me.quantField
            End Get
            Set
                Me.quantField = value
            End Set
        End Property
        
        Public Property Total() As Decimal
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property
        
        Public Property Desconto() As Double
            Get
                Return Me.descontoField
            End Get
            Set
                Me.descontoField = value
            End Set
        End Property
        
        Public Property IvaTaxa() As Double
            Get
                Return Me.ivaTaxaField
            End Get
            Set
                Me.ivaTaxaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Tipo accepts an integer cast to DocumentoLinhaTipos even when it names no member, and
        ''' writing such a line then throws.
        ''' </summary>
        Public Property Tipo() As DocumentoLinhaTipos
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property
        
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTerceiro)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfTerceiro
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSTerceiro
        Inherits EntityWrapperOfTerceiro
        
        ''' <summary>
        ''' As with the other enums, a TerceiroTipos value the enum lacks makes deserialization
        ''' throw.
        ''' </summary>
        Private tipoField As TerceiroTipos
        
        ''' <summary>
        ''' Tipo and Nome are the only members WSTerceiro declares, so Nome is the only text it
        ''' carries.
        ''' </summary>
        Private nomeField As String
        
        Public Property Tipo() As TerceiroTipos
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property
        
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSDocumento)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfDocumento
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSDocumento
        Inherits EntityWrapperOfDocumento
        
        ''' <summary>
        ''' Utilizador and Terceiro are whole nested objects. Each is Nothing when the reply omits
        ''' it, independently of the other.
        ''' </summary>
        Private utilizadorField As WSUtilizador
        
        ''' <summary>
        ''' Terceiro holds a full WSTerceiro with Tipo and Nome, not an identifier, so reading
        ''' either one needs a Nothing check first.
        ''' </summary>
        Private terceiroField As WSTerceiro
        
        ''' <summary>
        ''' A missing Data or DataCriacao element leaves Date.MinValue rather than Nothing.
        ''' </summary>
        Private dataField As Date
        
        ''' <summary>
        ''' Data and DataCriacao are separate stored dates. Nothing orders them, so DataCriacao may
        ''' be earlier or later than Data.
        ''' </summary>
        Private dataCriacaoField As Date
        
        ''' <summary>
        ''' Total is set directly and is not summed from Linhas. A document whose lines add up to
        ''' 10.50 can still report any Total, so code that needs the two to agree must compare them
        ''' itself.
        ''' </summary>
        Private totalField As Decimal
        
        ''' <summary>
        ''' A TiposDocumento value the enum lacks makes the whole document fail to deserialize.
        ''' </summary>
        Private tipoDocumentoField As TiposDocumento
        
        ''' <summary>
        ''' ID is the document's own Long key, separate from the ID on each WSDocumentoLinha.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' Linhas follows the array rule: Nothing when absent, empty when present without lines.
        ''' </summary>
        Private linhasField() As WSDocumentoLinha
        
        ''' <summary>
        ''' The getter and setter pass the WSUtilizador reference through unchanged. Several
        ''' documents can therefore share one user object, and a change made through one shows in
        ''' all of them.
        ''' </summary>
        Public Property Utilizador() As WSUtilizador
            Get
                Return Me.utilizadorField
            End Get
            Set
                Me.utilizadorField = value
            End Set
        End Property
        
        Public Property Terceiro() As WSTerceiro
            Get
                Return Me.terceiroField
            End Get
            Set
                Me.terceiroField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter stores the Date as given, including its Kind. Nothing here converts it
        ''' between local and universal time.
        ''' </summary>
        Public Property Data() As Date
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
        
        Public Property DataCriacao() As Date
            Get
                Return Me.dataCriacaoField
            End Get
            Set
                Me.dataCriacaoField = value
            End Set
        End Property
        
        Public Property Total() As Decimal
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When the element is absent, TipoDocumento holds the enum's zero value. That is the
        ''' member numbered 0, or an unnamed 0 if the enum has no such member, and writing an
        ''' unnamed 0 back throws.
        ''' </summary>
        Public Property TipoDocumento() As TiposDocumento
            Get
                Return Me.tipoDocumentoField
            End Get
            Set
                Me.tipoDocumentoField = value
            End Set
        End Property
        
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An array's length is fixed, so adding a line means building a new array and assigning it
        ''' here. Resizing the returned array in place does not change what Linhas holds.
        ''' </summary>
        Public Property Linhas() As WSDocumentoLinha()
            Get
                Return Me.linhasField
            End Get
            Set
                Me.linhasField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSUtilizador
        Inherits WSSimpleUser
        
        ''' <summary>
        ''' Morada and the postal code fields are plain strings with no format check. Each value is
        ''' kept exactly as it was read or set.
        ''' </summary>
        Private moradaField As String
        
        ''' <summary>
        ''' CodigoPostal, CodigoPostalExtencao and CodigoPostalDesignacao are three separate values.
        ''' Nothing joins or splits them, so code that shows a full postal code must combine them
        ''' itself.
        ''' </summary>
        Private codigoPostalField As String
        
        Private codigoPostalDesignacaoField As String
        
        ''' <summary>
        ''' CodigoPostalExtencao, DataIncricao and PassworEncarregado keep their spelling because
        ''' element names must match the service. Changing them would leave those values unset when
        ''' a reply is read.
        ''' </summary>
        Private codigoPostalExtencaoField As String
        
        Private codigoField As String
        
        ''' <summary>
        ''' CardNumber is a 32-bit Integer, so the largest value it holds is 2147483647. A reply
        ''' carrying 3000000000 in this element fails to parse, and the whole deserialization
        ''' throws.
        ''' </summary>
        Private cardNumberField As Integer
        
        ''' <summary>
        ''' SerialAsLong is a 64-bit Long and CardSerial is a String. Nothing here converts between
        ''' them, so the two can disagree.
        ''' </summary>
        Private serialAsLongField As Long
        
        Private dataIncricaoField As Date
        
        ''' <summary>
        ''' DataNascimento accepts any Date. An age computed from an unset value would come out at
        ''' about two thousand years, so such code must treat Date.MinValue as unknown.
        ''' </summary>
        Private dataNascimentoField As Date
        
        ''' <summary>
        ''' Email is a free String, and no format is checked here.
        ''' </summary>
        Private emailField As String
        
        Private encEducacaoField As String
        
        Private horarioTurmaField As Boolean
        
        Private localidadeField As String
        
        Private nacionalidadeField As String
        
        Private naturalidadeField As String
        
        ''' <summary>
        ''' NContribuinte is a String, so leading zeros and any spacing are kept as given.
        ''' </summary>
        Private nContribuinteField As String
        
        ''' <summary>
        ''' Sexo is Boolean, so it holds only two values, and this type offers no way to store an
        ''' unknown one.
        ''' </summary>
        Private sexoField As Boolean
        
        Private telCasaField As String
        
        ''' <summary>
        ''' TelCasa, Telemovel and TelEmprego are Strings, so a number such as 0123 keeps its
        ''' leading zero and any plus sign or spaces.
        ''' </summary>
        Private telemovelField As String
        
        Private telEmpregoField As String
        
        ''' <summary>
        ''' Turma and Escalao are nested objects and are Nothing when the reply omits them.
        ''' </summary>
        Private turmaField As WSTurma
        
        ''' <summary>
        ''' Escalao must be checked for Nothing before any of its members are read, separately from
        ''' Turma.
        ''' </summary>
        Private escalaoField As WSEscalao
        
        ''' <summary>
        ''' SaidaLivre and SaidaUltimoTempo are independent flags. Neither setter touches the other
        ''' flag or any of the seven PodeSairHoraAlmoco flags below.
        ''' </summary>
        Private saidaLivreField As Boolean
        
        Private saidaUltimoTempoField As Boolean
        
        ''' <summary>
        ''' Pin is a String, so a value such as 0042 keeps all four characters, where an Integer
        ''' would reduce it to 42.
        ''' </summary>
        Private pinField As String
        
        Private cardSerialField As String
        
        ''' <summary>
        ''' PassworEncarregado is kept as the exact String it was set or read with, and the class
        ''' applies no transformation to it.
        ''' </summary>
        Private passworEncarregadoField As String
        
        ''' <summary>
        ''' EstaNaEscola and AcessoEscolar are separate flags with no link between them in this
        ''' class.
        ''' </summary>
        Private estaNaEscolaField As Boolean
        
        Private acessoEscolarField As Boolean
        
        ''' <summary>
        ''' Saldo, SaldoManuais and SaldoSubsidiado are separate Decimal balances. None is derived
        ''' from the others, and a negative value is stored like any other.
        ''' </summary>
        Private saldoField As Decimal
        
        Private saldoManuaisField As Decimal
        
        Private saldoSubsidiadoField As Decimal
        
        ''' <summary>
        ''' The seven PodeSairHoraAlmoco flags are separate fields rather than an array. Code that
        ''' picks one by day must map each day to its property by hand, and a day never set reads
        ''' False.
        ''' </summary>
        Private podeSairHoraAlmocoSegField As Boolean
        
        Private podeSairHoraAlmocoTerField As Boolean
        
        Private podeSairHoraAlmocoQuaField As Boolean
        
        Private podeSairHoraAlmocoQuiField As Boolean
        
        Private podeSairHoraAlmocoSexField As Boolean
        
        Private podeSairHoraAlmocoSabField As Boolean
        
        Private podeSairHoraAlmocoDomField As Boolean
        
        Public Property Morada() As String
            Get
                Return Me.moradaField
            End Get
            Set
                Me.moradaField = value
            End Set
        End Property
        
        Public Property CodigoPostal() As String
            Get
                Return Me.codigoPostalField
            End Get
            Set
                Me.codigoPostalField = value
            End Set
        End Property
        
        Public Property CodigoPostalDesignacao() As String
            Get
                Return Me.codigoPostalDesignacaoField
            End Get
            Set
                Me.codigoPostalDesignacaoField = value
            End Set
        End Property
        
        Public Property CodigoPostalExtencao() As String
            Get
                Return Me.codigoPostalExtencaoField
            End Get
            Set
                Me.codigoPostalExtencaoField = value
            End Set
        End Property
        
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        Public Property CardNumber() As Integer
            Get
                Return Me.cardNumberField
            End Get
            Set
                Me.cardNumberField = value
            End Set
        End Property
        
        Public Property SerialAsLong() As Long
            Get
                Return Me.serialAsLongField
            End Get
            Set
                Me.serialAsLongField = value
            End Set
        End Property
        
        Public Property DataIncricao() As Date
            Get
                Return Me.dataIncricaoField
            End Get
            Set
                Me.dataIncricaoField = value
            End Set
        End Property
        
        Public Property DataNascimento() As Date
            Get
                Return Me.dataNascimentoField
            End Get
            Set
                Me.dataNascimentoField = value
            End Set
        End Property
        
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        Public Property EncEducacao() As String
            Get
                Return Me.encEducacaoField
            End Get
            Set
                Me.encEducacaoField = value
            End Set
        End Property
        
        Public Property HorarioTurma() As Boolean
            Get
                Return Me.horarioTurmaField
            End Get
            Set
                Me.horarioTurmaField = value
            End Set
        End Property
        
        Public Property Localidade() As String
            Get
                Return Me.localidadeField
            End Get
            Set
                Me.localidadeField = value
            End Set
        End Property
        
        Public Property Nacionalidade() As String
            Get
                Return Me.nacionalidadeField
            End Get
            Set
                Me.nacionalidadeField = value
            End Set
        End Property
        
        Public Property Naturalidade() As String
            Get
                Return Me.naturalidadeField
            End Get
            Set
                Me.naturalidadeField = value
            End Set
        End Property
        
        Public Property NContribuinte() As String
            Get
                Return Me.nContribuinteField
            End Get
            Set
                Me.nContribuinteField = value
            End Set
        End Property
        
        Public Property Sexo() As Boolean
            Get
                Return Me.sexoField
            End Get
            Set
                Me.sexoField = value
            End Set
        End Property
        
        Public Property TelCasa() As String
            Get
                Return Me.telCasaField
            End Get
            Set
                Me.telCasaField = value
            End Set
        End Property
        
        Public Property Telemovel() As String
            Get
                Return Me.telemovelField
            End Get
            Set
                Me.telemovelField = value
            End Set
        End Property
        
        Public Property TelEmprego() As String
            Get
                Return Me.telEmpregoField
            End Get
            Set
                Me.telEmpregoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Turma leads to a WSTurma, whose Ano and Ciclo are further nested objects. A chain such
        ''' as Turma.Ano.Nome therefore needs a Nothing check at each step.
        ''' </summary>
        Public Property Turma() As WSTurma
            Get
                Return Me.turmaField
            End Get
            Set
                Me.turmaField = value
            End Set
        End Property
        
        Public Property Escalao() As WSEscalao
            Get
                Return Me.escalaoField
            End Get
            Set
                Me.escalaoField = value
            End Set
        End Property
        
        Public Property SaidaLivre() As Boolean
            Get
                Return Me.saidaLivreField
            End Get
            Set
                Me.saidaLivreField = value
            End Set
        End Property
        
        Public Property SaidaUltimoTempo() As Boolean
            Get
                Return Me.saidaUltimoTempoField
            End Get
            Set
                Me.saidaUltimoTempoField = value
            End Set
        End Property
        
        Public Property Pin() As String
            Get
                Return Me.pinField
            End Get
            Set
                Me.pinField = value
            End Set
        End Property
        
        Public Property CardSerial() As String
            Get
                Return Me.cardSerialField
            End Get
            Set
                Me.cardSerialField = value
            End Set
        End Property
        
        Public Property PassworEncarregado() As String
            Get
                Return Me.passworEncarregadoField
            End Get
            Set
                Me.passworEncarregadoField = value
            End Set
        End Property
        
        Public Property EstaNaEscola() As Boolean
            Get
                Return Me.estaNaEscolaField
            End Get
            Set
                Me.estaNaEscolaField = value
            End Set
        End Property
        
        Public Property AcessoEscolar() As Boolean
            Get
                Return Me.acessoEscolarField
            End Get
            Set
                Me.acessoEscolarField = value
            End Set
        End Property
        
        Public Property Saldo() As Decimal
            Get
                Return Me.saldoField
            End Get
            Set
                Me.saldoField = value
            End Set
        End Property
        
        Public Property SaldoManuais() As Decimal
            Get
                Return Me.saldoManuaisField
            End Get
            Set
                Me.saldoManuaisField = value
            End Set
        End Property
        
        Public Property SaldoSubsidiado() As Decimal
            Get
                Return Me.saldoSubsidiadoField
            End Get
            Set
                Me.saldoSubsidiadoField = value
            End Set
        End Property
        
        Public Property PodeSairHoraAlmocoSeg() As Boolean
            Get
                Return Me.podeSairHoraAlmocoSegField
            End Get
            Set
                Me.podeSairHoraAlmocoSegField = value
            End Set
        End Property
        
        Public Property PodeSairHoraAlmocoTer() As Boolean
            Get
                Return Me.podeSairHoraAlmocoTerField
            End Get
            Set
                Me.podeSairHoraAlmocoTerField = value
            End Set
        End Property
        
        Public Property PodeSairHoraAlmocoQua() As Boolean
            Get
                Return Me.podeSairHoraAlmocoQuaField
            End Get
            Set
                Me.podeSairHoraAlmocoQuaField = value
            End Set
        End Property
        
        Public Property PodeSairHoraAlmocoQui() As Boolean
            Get
                Return Me.podeSairHoraAlmocoQuiField
            End Get
            Set
                Me.podeSairHoraAlmocoQuiField = value
            End Set
        End Property
        
        Public Property PodeSairHoraAlmocoSex() As Boolean
            Get
                Return Me.podeSairHoraAlmocoSexField
            End Get
            Set
                Me.podeSairHoraAlmocoSexField = value
            End Set
        End Property
        
        Public Property PodeSairHoraAlmocoSab() As Boolean
            Get
                Return Me.podeSairHoraAlmocoSabField
            End Get
            Set
                Me.podeSairHoraAlmocoSabField = value
            End Set
        End Property
        
        Public Property PodeSairHoraAlmocoDom() As Boolean
            Get
                Return Me.podeSairHoraAlmocoDomField
            End Get
            Set
                Me.podeSairHoraAlmocoDomField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSTurma
        Inherits UpdatableEntityOfTurma
        
        ''' <summary>
        ''' Ano, Ciclo and Regime are nested objects, and each one is Nothing on its own when the
        ''' reply omits it.
        ''' </summary>
        Private nomeField As String
        
        ''' <summary>
        ''' Ano is a WSAno, which carries ID and ExternalID from UpdatableEntityOfAno plus its own
        ''' Nome.
        ''' </summary>
        Private anoField As WSAno
        
        ''' <summary>
        ''' Ciclo is a WSCiclo, which adds nothing to UpdatableEntityOfTurmaCiclo, so it holds only
        ''' ID and ExternalID.
        ''' </summary>
        Private cicloField As WSCiclo
        
        Private regimeField As WSRegimeEnsino
        
        ''' <summary>
        ''' Nome is stored alone. Nothing here builds it from Ano or Ciclo, so changing either
        ''' nested object leaves Nome as it was.
        ''' </summary>
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
        
        Public Property Ano() As WSAno
            Get
                Return Me.anoField
            End Get
            Set
                Me.anoField = value
            End Set
        End Property
        
        Public Property Ciclo() As WSCiclo
            Get
                Return Me.cicloField
            End Get
            Set
                Me.cicloField = value
            End Set
        End Property
        
        Public Property Regime() As WSRegimeEnsino
            Get
                Return Me.regimeField
            End Get
            Set
                Me.regimeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSAno
        Inherits UpdatableEntityOfAno
        
        ''' <summary>
        ''' Nome is Nothing when absent, so a WSAno read with only an ID has no text to show.
        ''' </summary>
        Private nomeField As String
        
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSAno)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class UpdatableEntityOfAno
        Inherits EntityWrapperOfAno
        
        ''' <summary>
        ''' These are the members WSAno inherits. A WSAno is written as ID, ExternalID, then Nome.
        ''' ID is 0 when the element is absent.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' ExternalID is a String kept apart from the Long ID. Nothing here keeps the two in step,
        ''' and either one may be set without the other.
        ''' </summary>
        Private externalIDField As String
        
        ''' <summary>
        ''' ID accepts any Long, including 0 and negative values, without a check.
        ''' </summary>
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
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
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSAno)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfAno)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfAno
        Inherits WSBase
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class WSCiclo
        Inherits UpdatableEntityOfTurmaCiclo
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSCiclo)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class UpdatableEntityOfTurmaCiclo
        Inherits EntityWrapperOfTurmaCiclo
        
        ''' <summary>
        ''' WSCiclo adds no members, so a serialized WSCiclo carries only ID and ExternalID. It
        ''' still needs its own class so that the XML type name matches what the service sends.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' ExternalID here, as on UpdatableEntityOfAno, is independent of ID and may be Nothing
        ''' while ID is set.
        ''' </summary>
        Private externalIDField As String
        
        Public Property ID() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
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
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSCiclo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfTurmaCiclo)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class EntityWrapperOfTurmaCiclo
        Inherits WSBase
    End Class
    
End Namespace
