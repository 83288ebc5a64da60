' Defines the XML data shapes for a user record and the entities it points to: WSUtilizador nests
' a WSTurma, a WSEscalao and, through its base WSSimpleUser, an array of WSUtilizadorGrupo, while
' WSTurma in turn nests WSAno, WSCiclo and WSRegimeEnsino. XmlSerializer converts these objects to
' and from XML, mapping each class to an XML type in the namespace given by its XmlType attribute
' and each property to an element placed by its Order value, with base-class elements written
' before the derived class's own. Every setter stores its value first and then calls the inherited
' RaisePropertyChanged with the property's own name, so a listener always reads the new value.
' Each UpdatableEntityOf class shown adds an ID and ExternalID pair. Each EntityWrapperOf class is
' an empty layer over WSBase whose XmlInclude list lets the serializer accept a derived object
' where the wrapper type is declared.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Sige3ws36
    
    ''' <summary>
    ''' Full user record carried as one XML type. It extends WSSimpleUser, so a serialized instance
    ''' writes the base chain's elements, then Processo, Nome and Grupos, and then the fifty
    ''' elements declared here, numbered Order 0 through 49. Serializable allows runtime
    ''' serialization, DebuggerStepThrough makes the debugger step over the trivial accessors, and
    ''' DesignerCategory("code") opens the file in code view.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSUtilizador
        Inherits WSSimpleUser
        
        ''' <summary>
        ''' Private backing fields that only the property setters below write. Each write is
        ''' followed by a change notification. Fields typed Nullable can hold Nothing, and for those
        ''' properties XML carries Nothing as an explicit nil element rather than dropping it.
        ''' </summary>
        Private anolectivoIDField As System.Nullable(Of Long)
        
        Private autorizaSaidaAlmocoField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' A String property without IsNullable behaves differently from the Nullable ones: when
        ''' the field is Nothing the serializer leaves its element out entirely.
        ''' </summary>
        Private nIBField As String
        
        ''' <summary>
        ''' The seven AutorizaSaidaAlmoco fields with the Seg to Dom suffixes are tri-state (True,
        ''' False or Nothing). The code keeps no link between them and AutorizaSaidaAlmoco, so
        ''' setting one never changes another.
        ''' </summary>
        Private autorizaSaidaAlmocoSegField As System.Nullable(Of Boolean)
        
        Private autorizaSaidaAlmocoTerField As System.Nullable(Of Boolean)
        
        Private autorizaSaidaAlmocoQuaField As System.Nullable(Of Boolean)
        
        Private autorizaSaidaAlmocoQuiField As System.Nullable(Of Boolean)
        
        Private autorizaSaidaAlmocoSexField As System.Nullable(Of Boolean)
        
        Private autorizaSaidaAlmocoSabField As System.Nullable(Of Boolean)
        
        Private autorizaSaidaAlmocoDomField As System.Nullable(Of Boolean)
        
        Private windowsUserNameField As String
        
        Private moradaField As String
        
        Private codigoPostalField As String
        
        Private codigoPostalDesignacaoField As String
        
        Private codigoPostalExtencaoField As String
        
        Private codigoField As String
        
        ''' <summary>
        ''' The enum field is written to XML as a member name of UtilizadorTipos rather than as a
        ''' number. Being a value type, it holds zero until it is assigned.
        ''' </summary>
        Private tipoField As UtilizadorTipos
        
        ''' <summary>
        ''' Long, Date, Boolean and Decimal fields are value types and are never Nothing, so their
        ''' elements are always written. When unassigned they carry 0, Date.MinValue, False or 0D.
        ''' </summary>
        Private cardNumberField As Long
        
        Private serialAsLongField As Long
        
        Private dataIncricaoField As Date
        
        Private dataNascimentoField As Date
        
        Private emailField As String
        
        Private encEducacaoField As String
        
        Private horarioTurmaField As Boolean
        
        Private localidadeField As String
        
        Private nacionalidadeField As String
        
        Private naturalidadeField As String
        
        Private nContribuinteField As String
        
        Private sexoField As Boolean
        
        Private telCasaField As String
        
        Private telemovelField As String
        
        Private telEmpregoField As String
        
        ''' <summary>
        ''' References to nested entities. When one is Nothing its element is omitted. When it is
        ''' set, the whole nested object, including its own nested objects, is serialized inline
        ''' inside this user's element.
        ''' </summary>
        Private turmaField As WSTurma
        
        Private escalaoField As WSEscalao
        
        Private establecimentoIDField As Long
        
        Private biField As String
        
        Private bIDataEmissaoField As Date
        
        Private acessoEscolarField As Boolean
        
        ''' <summary>
        ''' SaidaLivre is the only Nullable field among the Saida flags. SaidaFuros,
        ''' SaidaUltimoTempo, SaidaIntervalos and SaidaAcompanhado are plain Booleans that default
        ''' to False.
        ''' </summary>
        Private saidaLivreField As System.Nullable(Of Boolean)
        
        Private saidaFurosField As Boolean
        
        Private saidaUltimoTempoField As Boolean
        
        Private saidaIntervalosField As Boolean
        
        Private saidaAcompanhadoField As Boolean
        
        Private pinField As String
        
        Private cardSerialField As String
        
        Private passworEncarregadoField As String
        
        Private estaNaEscolaField As Boolean
        
        ''' <summary>
        ''' Three separate Decimal amounts. Nothing in this class derives one from another, sums
        ''' them or checks their sign.
        ''' </summary>
        Private saldoField As Decimal
        
        Private saldoManuaisField As Decimal
        
        Private saldoSubsidiadoField As Decimal
        
        ''' <summary>
        ''' Order 0 places this element first among WSUtilizador's own elements. With IsNullable
        ''' true, a Nothing value is written as an AnolectivoID element marked xsi:nil="true"
        ''' instead of being left out, so a receiver can tell "explicitly no value" from a missing
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property AnolectivoID() As System.Nullable(Of Long)
            Get
                Return Me.anolectivoIDField
            End Get
            Set
                ' The store comes before the notification. A handler reacting to the change
                ' therefore reads the new value. Every setter in this file follows the same
                ' store-then-notify order.
                Me.anolectivoIDField = value
                ' The literal must match the property name exactly. If the property is renamed but
                ' this string is not, listeners are notified under the old name and miss the
                ' change.
                Me.RaisePropertyChanged("AnolectivoID")
            End Set
        End Property
        
        ''' <summary>
        ''' This single value is serialized separately from the seven suffixed elements that follow
        ''' it, so a receiver gets all eight values, each possibly nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property AutorizaSaidaAlmoco() As System.Nullable(Of Boolean)
            Get
                Return Me.autorizaSaidaAlmocoField
            End Get
            Set
                Me.autorizaSaidaAlmocoField = value
                Me.RaisePropertyChanged("AutorizaSaidaAlmoco")
            End Set
        End Property
        
        ''' <summary>
        ''' NIB has no IsNullable, unlike the Nullable properties on either side of it. A Nothing
        ''' value therefore produces no element at all rather than a nil one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property NIB() As String
            Get
                Return Me.nIBField
            End Get
            Set
                Me.nIBField = value
                Me.RaisePropertyChanged("NIB")
            End Set
        End Property
        
        ''' <summary>
        ''' Orders 3 through 9 fix the sequence Seg, Ter, Qua, Qui, Sex, Sab, Dom in the XML.
        ''' Changing any Order value reorders the output and can break a peer that expects the
        ''' schema's sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property AutorizaSaidaAlmocoSeg() As System.Nullable(Of Boolean)
            Get
                Return Me.autorizaSaidaAlmocoSegField
            End Get
            Set
                Me.autorizaSaidaAlmocoSegField = value
                Me.RaisePropertyChanged("AutorizaSaidaAlmocoSeg")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=4)>  _
        Public Property AutorizaSaidaAlmocoTer() As System.Nullable(Of Boolean)
            Get
                Return Me.autorizaSaidaAlmocoTerField
            End Get
            Set
                Me.autorizaSaidaAlmocoTerField = value
                Me.RaisePropertyChanged("AutorizaSaidaAlmocoTer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=5)>  _
        Public Property AutorizaSaidaAlmocoQua() As System.Nullable(Of Boolean)
            Get
                Return Me.autorizaSaidaAlmocoQuaField
            End Get
            Set
                Me.autorizaSaidaAlmocoQuaField = value
                Me.RaisePropertyChanged("AutorizaSaidaAlmocoQua")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=6)>  _
        Public Property AutorizaSaidaAlmocoQui() As System.Nullable(Of Boolean)
            Get
                Return Me.autorizaSaidaAlmocoQuiField
            End Get
            Set
                Me.autorizaSaidaAlmocoQuiField = value
                Me.RaisePropertyChanged("AutorizaSaidaAlmocoQui")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=7)>  _
        Public Property AutorizaSaidaAlmocoSex() As System.Nullable(Of Boolean)
            Get
                Return Me.autorizaSaidaAlmocoSexField
            End Get
            Set
                Me.autorizaSaidaAlmocoSexField = value
                Me.RaisePropertyChanged("AutorizaSaidaAlmocoSex")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=8)>  _
        Public Property AutorizaSaidaAlmocoSab() As System.Nullable(Of Boolean)
            Get
                Return Me.autorizaSaidaAlmocoSabField
            End Get
            Set
                Me.autorizaSaidaAlmocoSabField = value
                Me.RaisePropertyChanged("AutorizaSaidaAlmocoSab")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=9)>  _
        Public Property AutorizaSaidaAlmocoDom() As System.Nullable(Of Boolean)
            Get
                Return Me.autorizaSaidaAlmocoDomField
            End Get
            Set
                Me.autorizaSaidaAlmocoDomField = value
                Me.RaisePropertyChanged("AutorizaSaidaAlmocoDom")
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string passed through unchanged; omitted from the XML when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property WindowsUserName() As String
            Get
                Return Me.windowsUserNameField
            End Get
            Set
                Me.windowsUserNameField = value
                Me.RaisePropertyChanged("WindowsUserName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property Morada() As String
            Get
                Return Me.moradaField
            End Get
            Set
                Me.moradaField = value
                Me.RaisePropertyChanged("Morada")
            End Set
        End Property
        
        ''' <summary>
        ''' CodigoPostal, CodigoPostalDesignacao and CodigoPostalExtencao are three independent
        ''' strings. Nothing here combines, splits or validates them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property CodigoPostal() As String
            Get
                Return Me.codigoPostalField
            End Get
            Set
                Me.codigoPostalField = value
                Me.RaisePropertyChanged("CodigoPostal")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property CodigoPostalDesignacao() As String
            Get
                Return Me.codigoPostalDesignacaoField
            End Get
            Set
                Me.codigoPostalDesignacaoField = value
                Me.RaisePropertyChanged("CodigoPostalDesignacao")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property CodigoPostalExtencao() As String
            Get
                Return Me.codigoPostalExtencaoField
            End Get
            Set
                Me.codigoPostalExtencaoField = value
                Me.RaisePropertyChanged("CodigoPostalExtencao")
            End Set
        End Property
        
        ''' <summary>
        ''' Codigo is a free string with no format rule in this class. It is separate from the
        ''' numeric ID and the string ExternalID inherited through the base chain.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
                Me.RaisePropertyChanged("Codigo")
            End Set
        End Property
        
        ''' <summary>
        ''' Written as the UtilizadorTipos member name. When never assigned the field is zero, so
        ''' the element still appears.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property Tipo() As UtilizadorTipos
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
                Me.RaisePropertyChanged("Tipo")
            End Set
        End Property
        
        ''' <summary>
        ''' CardNumber and SerialAsLong are Longs, while CardSerial further down is a String. The
        ''' class does not keep these three in step with each other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property CardNumber() As Long
            Get
                Return Me.cardNumberField
            End Get
            Set
                Me.cardNumberField = value
                Me.RaisePropertyChanged("CardNumber")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property SerialAsLong() As Long
            Get
                Return Me.serialAsLongField
            End Get
            Set
                Me.serialAsLongField = value
                Me.RaisePropertyChanged("SerialAsLong")
            End Set
        End Property
        
        ''' <summary>
        ''' Date values are written in xs:dateTime form. If a date was never set, Date.MinValue goes
        ''' out rather than an absent element, so a receiver sees a real-looking value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property DataIncricao() As Date
            Get
                Return Me.dataIncricaoField
            End Get
            Set
                Me.dataIncricaoField = value
                Me.RaisePropertyChanged("DataIncricao")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property DataNascimento() As Date
            Get
                Return Me.dataNascimentoField
            End Get
            Set
                Me.dataNascimentoField = value
                Me.RaisePropertyChanged("DataNascimento")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=21)>  _
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
                Me.RaisePropertyChanged("Email")
            End Set
        End Property
        
        ''' <summary>
        ''' EncEducacao is stored as a plain string; no link to another user object exists in this
        ''' class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property EncEducacao() As String
            Get
                Return Me.encEducacaoField
            End Get
            Set
                Me.encEducacaoField = value
                Me.RaisePropertyChanged("EncEducacao")
            End Set
        End Property
        
        ''' <summary>
        ''' Two-state Boolean, always serialized; False when unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=23)>  _
        Public Property HorarioTurma() As Boolean
            Get
                Return Me.horarioTurmaField
            End Get
            Set
                Me.horarioTurmaField = value
                Me.RaisePropertyChanged("HorarioTurma")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=24)>  _
        Public Property Localidade() As String
            Get
                Return Me.localidadeField
            End Get
            Set
                Me.localidadeField = value
                Me.RaisePropertyChanged("Localidade")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=25)>  _
        Public Property Nacionalidade() As String
            Get
                Return Me.nacionalidadeField
            End Get
            Set
                Me.nacionalidadeField = value
                Me.RaisePropertyChanged("Nacionalidade")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=26)>  _
        Public Property Naturalidade() As String
            Get
                Return Me.naturalidadeField
            End Get
            Set
                Me.naturalidadeField = value
                Me.RaisePropertyChanged("Naturalidade")
            End Set
        End Property
        
        ''' <summary>
        ''' NContribuinte is kept as a String, so leading zeros and any non-digit characters survive
        ''' the round trip unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=27)>  _
        Public Property NContribuinte() As String
            Get
                Return Me.nContribuinteField
            End Get
            Set
                Me.nContribuinteField = value
                Me.RaisePropertyChanged("NContribuinte")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=28)>  _
        Public Property Sexo() As Boolean
            Get
                Return Me.sexoField
            End Get
            Set
                Me.sexoField = value
                Me.RaisePropertyChanged("Sexo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=29)>  _
        Public Property TelCasa() As String
            Get
                Return Me.telCasaField
            End Get
            Set
                Me.telCasaField = value
                Me.RaisePropertyChanged("TelCasa")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=30)>  _
        Public Property Telemovel() As String
            Get
                Return Me.telemovelField
            End Get
            Set
                Me.telemovelField = value
                Me.RaisePropertyChanged("Telemovel")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=31)>  _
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
        ''' Holds a WSTurma, so the user's XML nests a Turma element containing ID and ExternalID
        ''' and then WSTurma's own six elements. This setter fires only when the reference is
        ''' replaced. Later edits inside the WSTurma raise notifications on that object, not a Turma
        ''' notification on this user.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=32)>  _
        Public Property Turma() As WSTurma
            Get
                Return Me.turmaField
            End Get
            Set
                Me.turmaField = value
                Me.RaisePropertyChanged("Turma")
            End Set
        End Property
        
        ''' <summary>
        ''' Same pattern as Turma: replacing the reference notifies, and edits inside the WSEscalao
        ''' notify on the WSEscalao itself. Its XML nests ID, ExternalID, then Nome.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=33)>  _
        Public Property Escalao() As WSEscalao
            Get
                Return Me.escalaoField
            End Get
            Set
                Me.escalaoField = value
                Me.RaisePropertyChanged("Escalao")
            End Set
        End Property
        
        ''' <summary>
        ''' WSTurma declares its own EstablecimentoID as well. The two are separate fields, and
        ''' nothing here requires the user's value to match that of its Turma.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=34)>  _
        Public Property EstablecimentoID() As Long
            Get
                Return Me.establecimentoIDField
            End Get
            Set
                Me.establecimentoIDField = value
                Me.RaisePropertyChanged("EstablecimentoID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=35)>  _
        Public Property BI() As String
            Get
                Return Me.biField
            End Get
            Set
                Me.biField = value
                Me.RaisePropertyChanged("BI")
            End Set
        End Property
        
        ''' <summary>
        ''' Like the other Date properties, BIDataEmissao is always written, as Date.MinValue when
        ''' unset, regardless of whether BI holds a value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=36)>  _
        Public Property BIDataEmissao() As Date
            Get
                Return Me.bIDataEmissaoField
            End Get
            Set
                Me.bIDataEmissaoField = value
                Me.RaisePropertyChanged("BIDataEmissao")
            End Set
        End Property
        
        ''' <summary>
        ''' Always serialized; False when unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=37)>  _
        Public Property AcessoEscolar() As Boolean
            Get
                Return Me.acessoEscolarField
            End Get
            Set
                Me.acessoEscolarField = value
                Me.RaisePropertyChanged("AcessoEscolar")
            End Set
        End Property
        
        ''' <summary>
        ''' Tri-state, like AutorizaSaidaAlmoco: Nothing serializes as an xsi:nil element, and True
        ''' and False are written as text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=38)>  _
        Public Property SaidaLivre() As System.Nullable(Of Boolean)
            Get
                Return Me.saidaLivreField
            End Get
            Set
                Me.saidaLivreField = value
                Me.RaisePropertyChanged("SaidaLivre")
            End Set
        End Property
        
        ''' <summary>
        ''' SaidaFuros, SaidaUltimoTempo, SaidaIntervalos and SaidaAcompanhado (Orders 39 to 42) are
        ''' independent Booleans. The class applies no rule combining them with SaidaLivre.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=39)>  _
        Public Property SaidaFuros() As Boolean
            Get
                Return Me.saidaFurosField
            End Get
            Set
                Me.saidaFurosField = value
                Me.RaisePropertyChanged("SaidaFuros")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=40)>  _
        Public Property SaidaUltimoTempo() As Boolean
            Get
                Return Me.saidaUltimoTempoField
            End Get
            Set
                Me.saidaUltimoTempoField = value
                Me.RaisePropertyChanged("SaidaUltimoTempo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=41)>  _
        Public Property SaidaIntervalos() As Boolean
            Get
                Return Me.saidaIntervalosField
            End Get
            Set
                Me.saidaIntervalosField = value
                Me.RaisePropertyChanged("SaidaIntervalos")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=42)>  _
        Public Property SaidaAcompanhado() As Boolean
            Get
                Return Me.saidaAcompanhadoField
            End Get
            Set
                Me.saidaAcompanhadoField = value
                Me.RaisePropertyChanged("SaidaAcompanhado")
            End Set
        End Property
        
        ''' <summary>
        ''' Pin and PassworEncarregado are ordinary strings written as element text like any other
        ''' property. This class applies no transformation or check to them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=43)>  _
        Public Property Pin() As String
            Get
                Return Me.pinField
            End Get
            Set
                Me.pinField = value
                Me.RaisePropertyChanged("Pin")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=44)>  _
        Public Property CardSerial() As String
            Get
                Return Me.cardSerialField
            End Get
            Set
                Me.cardSerialField = value
                Me.RaisePropertyChanged("CardSerial")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=45)>  _
        Public Property PassworEncarregado() As String
            Get
                Return Me.passworEncarregadoField
            End Get
            Set
                Me.passworEncarregadoField = value
                Me.RaisePropertyChanged("PassworEncarregado")
            End Set
        End Property
        
        ''' <summary>
        ''' Plain Boolean with no logic attached; it changes only when the setter or the
        ''' deserializer assigns it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=46)>  _
        Public Property EstaNaEscola() As Boolean
            Get
                Return Me.estaNaEscolaField
            End Get
            Set
                Me.estaNaEscolaField = value
                Me.RaisePropertyChanged("EstaNaEscola")
            End Set
        End Property
        
        ''' <summary>
        ''' Decimal keeps exact base-ten values, so an amount such as 0.10 round-trips through
        ''' xs:decimal without binary rounding.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=47)>  _
        Public Property Saldo() As Decimal
            Get
                Return Me.saldoField
            End Get
            Set
                Me.saldoField = value
                Me.RaisePropertyChanged("Saldo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=48)>  _
        Public Property SaldoManuais() As Decimal
            Get
                Return Me.saldoManuaisField
            End Get
            Set
                Me.saldoManuaisField = value
                Me.RaisePropertyChanged("SaldoManuais")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 49 is the last element of WSUtilizador. A new property must take the next free
        ''' Order value, because mixing ordered and unordered members in one class makes
        ''' XmlSerializer reject the type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=49)>  _
        Public Property SaldoSubsidiado() As Decimal
            Get
                Return Me.saldoSubsidiadoField
            End Get
            Set
                Me.saldoSubsidiadoField = value
                Me.RaisePropertyChanged("SaldoSubsidiado")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Class entity nested in WSUtilizador.Turma. Its XML carries ID and ExternalID from
    ''' UpdatableEntityOfTurma first, then AnoLectivoID, EstablecimentoID, Nome, Ano, Ciclo and
    ''' Regime.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSTurma
        Inherits UpdatableEntityOfTurma
        
        ''' <summary>
        ''' Nullable so a nil element can be exchanged. Its name differs in case from
        ''' WSUtilizador.AnolectivoID, and because XML is case-sensitive the two element names are
        ''' distinct.
        ''' </summary>
        Private anoLectivoIDField As System.Nullable(Of Long)
        
        Private establecimentoIDField As Long
        
        Private nomeField As String
        
        Private anoField As WSAno
        
        Private cicloField As WSCiclo
        
        Private regimeField As WSRegimeEnsino
        
        ''' <summary>
        ''' IsNullable writes Nothing as an xsi:nil element, matching how WSUtilizador treats its
        ''' own year field.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property AnoLectivoID() As System.Nullable(Of Long)
            Get
                Return Me.anoLectivoIDField
            End Get
            Set
                Me.anoLectivoIDField = value
                Me.RaisePropertyChanged("AnoLectivoID")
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
                Me.RaisePropertyChanged("Nome")
            End Set
        End Property
        
        ''' <summary>
        ''' The three nested references (Ano, Ciclo, Regime) are each omitted when Nothing. When
        ''' set, each is serialized inline with its own ID first.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Ano() As WSAno
            Get
                Return Me.anoField
            End Get
            Set
                Me.anoField = value
                Me.RaisePropertyChanged("Ano")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Ciclo() As WSCiclo
            Get
                Return Me.cicloField
            End Get
            Set
                Me.cicloField = value
                Me.RaisePropertyChanged("Ciclo")
            End Set
        End Property
        
        ''' <summary>
        ''' Regime's type has no ExternalID, unlike Ano and Ciclo, so its nested element carries
        ''' only ID and Nome.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Regime() As WSRegimeEnsino
            Get
                Return Me.regimeField
            End Get
            Set
                Me.regimeField = value
                Me.RaisePropertyChanged("Regime")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Minimal entity adding only Nome. Its XML order is ID and ExternalID from
    ''' UpdatableEntityOfAno, followed by Nome.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSAno
        Inherits UpdatableEntityOfAno
        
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
    ''' Adds the ID and ExternalID pair at Orders 0 and 1. Order numbering is per class, so WSAno's
    ''' Nome at Order 0 does not clash with ID: base-class elements are written first. The
    ''' XmlInclude registers WSAno for polymorphic reads and writes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSAno))>  _
    Public Class UpdatableEntityOfAno
        Inherits EntityWrapperOfAno
        
        ''' <summary>
        ''' ID is a Long that is 0 when unset and always serialized. ExternalID is a string that is
        ''' omitted when Nothing.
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
    ''' Empty layer over WSBase. Its two XmlInclude entries register both descendants, so a member
    ''' typed as EntityWrapperOfAno can hold either subclass, written with an xsi:type naming it and
    ''' read back as that class.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfAno)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSAno))>  _
    Public Class EntityWrapperOfAno
        Inherits WSBase
    End Class
    
    ''' <summary>
    ''' Same shape as WSAno: inherited ID and ExternalID, then Nome, for the Ciclo reference inside
    ''' WSTurma.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSCiclo
        Inherits UpdatableEntityOfTurmaCiclo
        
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
    ''' Provides ID and ExternalID for WSCiclo, following the same store-then-notify setters as the
    ''' other Updatable classes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSCiclo))>  _
    Public Class UpdatableEntityOfTurmaCiclo
        Inherits EntityWrapperOfTurmaCiclo
        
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
                Me.RaisePropertyChanged("ExternalID")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Lists both UpdatableEntityOfTurmaCiclo and WSCiclo as known subtypes, so either can stand
    ''' where this wrapper is declared.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfTurmaCiclo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSCiclo))>  _
    Public Class EntityWrapperOfTurmaCiclo
        Inherits WSBase
    End Class
    
    ''' <summary>
    ''' Unlike its sibling entities, this class derives directly from its wrapper with no Updatable
    ''' layer. It therefore declares its own ID and has no ExternalID, and its XML is just ID then
    ''' Nome.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSRegimeEnsino
        Inherits EntityWrapperOfRegimeEnsino
        
        ''' <summary>
        ''' Declared here rather than inherited, so ID takes Order 0 within this class. It is 0 when
        ''' unset and always serialized.
        ''' </summary>
        Private idField As Long
        
        Private nomeField As String
        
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
    ''' Only one XmlInclude entry, because WSRegimeEnsino is its only subclass among the shown
    ''' classes.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSRegimeEnsino))>  _
    Public Class EntityWrapperOfRegimeEnsino
        Inherits WSBase
    End Class
    
    ''' <summary>
    ''' Supplies WSTurma's leading ID and ExternalID elements. Its XmlInclude allows a WSTurma to be
    ''' read or written where this type is declared.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTurma))>  _
    Public Class UpdatableEntityOfTurma
        Inherits EntityWrapperOfTurma
        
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
                Me.RaisePropertyChanged("ExternalID")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Registers both UpdatableEntityOfTurma and WSTurma, mirroring the other two-level wrappers.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfTurma)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSTurma))>  _
    Public Class EntityWrapperOfTurma
        Inherits WSBase
    End Class
    
    ''' <summary>
    ''' Nome-only entity, written after the inherited ID and ExternalID, for the Escalao reference
    ''' on WSUtilizador.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSEscalao
        Inherits UpdatableEntityOfdbEscalao
        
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
    ''' Same ID and ExternalID pair as the other Updatable classes. The lowercase "db" in the name
    ''' carries into its XML type name unchanged.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSEscalao))>  _
    Public Class UpdatableEntityOfdbEscalao
        Inherits EntityWrapperOfdbEscalao
        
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
                Me.RaisePropertyChanged("ExternalID")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Empty wrapper whose XmlInclude entries let either descendant appear where this type is
    ''' declared.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfdbEscalao)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSEscalao))>  _
    Public Class EntityWrapperOfdbEscalao
        Inherits WSBase
    End Class
    
    ''' <summary>
    ''' Reduced user shape. XmlInclude(WSUtilizador) lets a member or parameter typed as
    ''' WSSimpleUser carry a full WSUtilizador, marked with xsi:type, which the serializer rebuilds
    ''' as the derived class. Its three elements precede all of WSUtilizador's own elements in that
    ''' case.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizador))>  _
    Public Class WSSimpleUser
        Inherits UpdatableEntityOfUtilizador
        
        ''' <summary>
        ''' Processo is a Long, so it is always written, as 0 when unset.
        ''' </summary>
        Private processoField As Long
        
        Private nomeField As String
        
        ''' <summary>
        ''' Array field that the Grupos property exposes directly, with no copy made on get or set.
        ''' </summary>
        Private gruposField() As WSUtilizadorGrupo
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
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
        ''' XmlArray wraps the entries in one Grupos element, with one child per entry named after
        ''' its type. A Nothing array writes no element, and a zero-length array writes an empty
        ''' Grupos element. The getter returns the stored array itself, so altering its entries
        ''' changes this object without raising any notification.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=2)>  _
        Public Property Grupos() As WSUtilizadorGrupo()
            Get
                Return Me.gruposField
            End Get
            Set
                Me.gruposField = value
                Me.RaisePropertyChanged("Grupos")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Group entity used as the element type of WSSimpleUser.Grupos. Its XML carries ID and
    ''' ExternalID, then Nome and Tipo.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class WSUtilizadorGrupo
        Inherits UpdatableEntityOfUtilizadorGrupo
        
        Private nomeField As String
        
        ''' <summary>
        ''' Enum value written by the UtilizadorGrupoTipos member name. It is zero until assigned.
        ''' </summary>
        Private tipoField As UtilizadorGrupoTipos
        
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
        Public Property Tipo() As UtilizadorGrupoTipos
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
                Me.RaisePropertyChanged("Tipo")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' ID and ExternalID pair for WSUtilizadorGrupo, using the same notify-after-store setters as
    ''' every other class here.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorGrupo))>  _
    Public Class UpdatableEntityOfUtilizadorGrupo
        Inherits EntityWrapperOfUtilizadorGrupo
        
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
                Me.RaisePropertyChanged("ExternalID")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Registers both descendants so that either can appear where this wrapper type is declared in
    ''' XML.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfUtilizadorGrupo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorGrupo))>  _
    Public Class EntityWrapperOfUtilizadorGrupo
        Inherits WSBase
    End Class
    
End Namespace
