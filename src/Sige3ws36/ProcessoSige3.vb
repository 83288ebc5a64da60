Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace Sige3ws36
''' <summary>
''' Flat record of 26 serialized values, written in Order 0 to 25 after any elements of its base
''' class. Serializable allows runtime serialization of the private fields, and DebuggerStepThrough
''' makes the debugger step over these accessors. The Long, Integer, Decimal, Boolean and Date
''' members are value types, so an element missing from incoming XML leaves them at 0, False or
''' Date's default. Missing string elements stay Nothing.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class WSTotaisRefeicao
    Inherits EntityWrapperOfTotaisRefeicoes
    Private utilizadorIDField As Long

    Private marcadasField As Integer

    Private consumidasField As Integer

    ''' <summary>
    ''' A non-nullable Date. Without DataType="date" on the attribute, XmlSerializer writes it as an
    ''' xs:dateTime, so a day-only value travels with a midnight time part.
    ''' </summary>
    Private diaField As Date

    Private escalaoNomeField As String

    Private escolaField As String

    Private escalaoExternalIDField As String

    Private grupoExternalIDField As String

    Private grupoNomeField As String

    Private iDMISIField As Integer

    Private isMultaField As Boolean

    Private refeitorioIDField As Long

    ''' <summary>
    ''' Decimal keeps money-like amounts exact in base 10 and is written as xs:decimal. This class
    ''' does not derive Multa, PrecoUnitario or PrecoSemMulta from one another, so callers must keep
    ''' them consistent.
    ''' </summary>
    Private multaField As Decimal

    Private nomeField As String

    Private precoUnitarioField As Decimal

    Private precoSemMultaField As Decimal

    Private processoField As Long

    Private utilizadorExternalIDField As String

    Private refEscalaoField As Long

    Private periodoIDField As Long

    Private produtoNomeField As String

    Private tipoPeriodoField As Integer

    Private turmaIDField As Long

    Private turmaNomeField As String

    Private anoIDField As Long

    Private anoNomeField As String

	''' <summary>
	''' Order ranks elements only within the declaring class, which is why numbering starts at 0
	''' here and in every class below. Once any member of a class uses Order, XmlSerializer rejects
	''' the type unless every serialized member has one, so a new property needs the next free
	''' number, here 26.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property UtilizadorID() As Long
		Get
			Return Me.utilizadorIDField
		End Get
		Set(ByVal value As Long)
			Me.utilizadorIDField = value
			' The string must match the property name exactly. If the property is renamed and this
			' literal is not, change notifications go out under the old name.
			Me.RaisePropertyChanged("UtilizadorID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property Marcadas() As Integer
		Get
			Return Me.marcadasField
		End Get
		Set(ByVal value As Integer)
			Me.marcadasField = value
			Me.RaisePropertyChanged("Marcadas")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=2)>
	Public Property Consumidas() As Integer
		Get
			Return Me.consumidasField
		End Get
		Set(ByVal value As Integer)
			Me.consumidasField = value
			Me.RaisePropertyChanged("Consumidas")
		End Set
	End Property

	''' <summary>
	''' Assigning Nothing from VB stores Date's default (year 1, midnight) rather than an empty
	''' value, and that default is what gets serialized.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute([Order]:=3)>
	Public Property Dia() As Date
		Get
			Return Me.diaField
		End Get
		Set(ByVal value As Date)
			Me.diaField = value
			Me.RaisePropertyChanged("Dia")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=4)>
	Public Property EscalaoNome() As String
		Get
			Return Me.escalaoNomeField
		End Get
		Set(ByVal value As String)
			Me.escalaoNomeField = value
			Me.RaisePropertyChanged("EscalaoNome")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=5)>
	Public Property Escola() As String
		Get
			Return Me.escolaField
		End Get
		Set(ByVal value As String)
			Me.escolaField = value
			Me.RaisePropertyChanged("Escola")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=6)>
	Public Property EscalaoExternalID() As String
		Get
			Return Me.escalaoExternalIDField
		End Get
		Set(ByVal value As String)
			Me.escalaoExternalIDField = value
			Me.RaisePropertyChanged("EscalaoExternalID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=7)>
	Public Property GrupoExternalID() As String
		Get
			Return Me.grupoExternalIDField
		End Get
		Set(ByVal value As String)
			Me.grupoExternalIDField = value
			Me.RaisePropertyChanged("GrupoExternalID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=8)>
	Public Property GrupoNome() As String
		Get
			Return Me.grupoNomeField
		End Get
		Set(ByVal value As String)
			Me.grupoNomeField = value
			Me.RaisePropertyChanged("GrupoNome")
		End Set
	End Property

	''' <summary>
	''' Integer while most identifiers in this class are Long, so values copied in from Long fields
	''' must fit Integer's range.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute([Order]:=9)>
	Public Property IDMISI() As Integer
		Get
			Return Me.iDMISIField
		End Get
		Set(ByVal value As Integer)
			Me.iDMISIField = value
			Me.RaisePropertyChanged("IDMISI")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=10)>
	Public Property IsMulta() As Boolean
		Get
			Return Me.isMultaField
		End Get
		Set(ByVal value As Boolean)
			Me.isMultaField = value
			Me.RaisePropertyChanged("IsMulta")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=11)>
	Public Property RefeitorioID() As Long
		Get
			Return Me.refeitorioIDField
		End Get
		Set(ByVal value As Long)
			Me.refeitorioIDField = value
			Me.RaisePropertyChanged("RefeitorioID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=12)>
	Public Property Multa() As Decimal
		Get
			Return Me.multaField
		End Get
		Set(ByVal value As Decimal)
			Me.multaField = value
			Me.RaisePropertyChanged("Multa")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=13)>
	Public Property Nome() As String
		Get
			Return Me.nomeField
		End Get
		Set(ByVal value As String)
			Me.nomeField = value
			Me.RaisePropertyChanged("Nome")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=14)>
	Public Property PrecoUnitario() As Decimal
		Get
			Return Me.precoUnitarioField
		End Get
		Set(ByVal value As Decimal)
			Me.precoUnitarioField = value
			Me.RaisePropertyChanged("PrecoUnitario")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=15)>
	Public Property PrecoSemMulta() As Decimal
		Get
			Return Me.precoSemMultaField
		End Get
		Set(ByVal value As Decimal)
			Me.precoSemMultaField = value
			Me.RaisePropertyChanged("PrecoSemMulta")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=16)>
	Public Property Processo() As Long
		Get
			Return Me.processoField
		End Get
		Set(ByVal value As Long)
			Me.processoField = value
			Me.RaisePropertyChanged("Processo")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=17)>
	Public Property UtilizadorExternalID() As String
		Get
			Return Me.utilizadorExternalIDField
		End Get
		Set(ByVal value As String)
			Me.utilizadorExternalIDField = value
			Me.RaisePropertyChanged("UtilizadorExternalID")
		End Set
	End Property

	''' <summary>
	''' With no ElementName given, the element name is the property name, so the lower-case
	''' refEscalao is the exact tag on the wire. Renaming it to match the other properties would
	''' change the tag, and incoming elements would no longer bind to it.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute([Order]:=18)>
	Public Property refEscalao() As Long
		Get
			Return Me.refEscalaoField
		End Get
		Set(ByVal value As Long)
			Me.refEscalaoField = value
			Me.RaisePropertyChanged("refEscalao")
		End Set
	End Property

	''' <summary>
	''' Long here but Integer in WSEmenta.PeriodoID, so copying from this class to that one is a
	''' narrowing conversion that overflows above Integer.MaxValue.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute([Order]:=19)>
	Public Property PeriodoID() As Long
		Get
			Return Me.periodoIDField
		End Get
		Set(ByVal value As Long)
			Me.periodoIDField = value
			Me.RaisePropertyChanged("PeriodoID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=20)>
	Public Property ProdutoNome() As String
		Get
			Return Me.produtoNomeField
		End Get
		Set(ByVal value As String)
			Me.produtoNomeField = value
			Me.RaisePropertyChanged("ProdutoNome")
		End Set
	End Property

	''' <summary>
	''' Plain Integer with no range check, and the setter stores any value it receives.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute([Order]:=21)>
	Public Property TipoPeriodo() As Integer
		Get
			Return Me.tipoPeriodoField
		End Get
		Set(ByVal value As Integer)
			Me.tipoPeriodoField = value
			Me.RaisePropertyChanged("TipoPeriodo")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=22)>
	Public Property TurmaID() As Long
		Get
			Return Me.turmaIDField
		End Get
		Set(ByVal value As Long)
			Me.turmaIDField = value
			Me.RaisePropertyChanged("TurmaID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=23)>
	Public Property TurmaNome() As String
		Get
			Return Me.turmaNomeField
		End Get
		Set(ByVal value As String)
			Me.turmaNomeField = value
			Me.RaisePropertyChanged("TurmaNome")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=24)>
	Public Property AnoID() As Long
		Get
			Return Me.anoIDField
		End Get
		Set(ByVal value As Long)
			Me.anoIDField = value
			Me.RaisePropertyChanged("AnoID")
		End Set
	End Property

	''' <summary>
	''' Last element of the sequence. A property appended after it should take Order 26 to keep the
	''' current wire order unchanged.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute([Order]:=25)>
	Public Property AnoNome() As String
		Get
			Return Me.anoNomeField
		End Get
		Set(ByVal value As String)
			Me.anoNomeField = value
			Me.RaisePropertyChanged("AnoNome")
		End Set
	End Property
End Class

''' <summary>
''' Declares no members of its own. Its XmlInclude list lets XmlSerializer write and read an
''' xsi:type naming UpdatableEntityOfUtilizadorInscricaoActividade or WSUtilizadorActividade
''' wherever a property or array is typed as this class. A new subclass must be added to this list,
''' or serializing it through a base-typed reference fails.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfUtilizadorInscricaoActividade)),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorActividade)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class EntityWrapperOfUtilizadorInscricaoActividade
	Inherits WSBase
End Class

''' <summary>
''' Adds the two identifying values that every UpdatableEntityOf class in this file carries: a
''' numeric ID and a string ExternalID. They are serialized before any subclass element. The
''' XmlInclude for WSUtilizadorActividade repeats the one on the parent so the subclass is also
''' known where this middle type is declared.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSUtilizadorActividade)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class UpdatableEntityOfUtilizadorInscricaoActividade
	Inherits EntityWrapperOfUtilizadorInscricaoActividade

	''' <summary>
	''' Defaults to 0 when never set or when the ID element is absent from the XML.
	''' </summary>
	Private idField As Long

	''' <summary>
	''' Stays Nothing when the element is absent; an empty string is only produced when an empty
	''' element is present.
	''' </summary>
	Private externalIDField As String

	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property ID() As Long
		Get
			Return Me.idField
		End Get
		Set(ByVal value As Long)
			Me.idField = value
			Me.RaisePropertyChanged("ID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property ExternalID() As String
		Get
			Return Me.externalIDField
		End Get
		Set(ByVal value As String)
			Me.externalIDField = value
			Me.RaisePropertyChanged("ExternalID")
		End Set
	End Property
End Class

''' <summary>
''' Serialized as the parent's ID and ExternalID followed by these ten elements, twelve child
''' elements in all, in that order. The Order values restart at 0 without clashing with the parent's
''' because ranking is per declaring class.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class WSUtilizadorActividade
	Inherits UpdatableEntityOfUtilizadorInscricaoActividade

	Private refUtilizadorField As Long

	Private refActividadeField As Long

	Private refActividadeTurmaField As Long

	''' <summary>
	''' The three Date fields are non-nullable. A record with no cancellation therefore still
	''' serializes DataCancelamento, holding Date's default unless a value was set.
	''' </summary>
	Private dataInsercaoField As Date

	Private dataInscricaoField As Date

	Private dataCancelamentoField As Date

	''' <summary>
	''' Inscrito and Cancelada are independent Booleans. Nothing in this class ties them to each
	''' other or to DataCancelamento, so each must be set explicitly.
	''' </summary>
	Private inscritoField As Boolean

	Private canceladaField As Boolean

	Private refAnoLectivoField As Long

	Private refUtilizadorAvencaField As Long

	''' <summary>
	''' The lower-case ref prefix is part of the element name, because names come from the property
	''' names as written.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property refUtilizador() As Long
		Get
			Return Me.refUtilizadorField
		End Get
		Set(ByVal value As Long)
			Me.refUtilizadorField = value
			Me.RaisePropertyChanged("refUtilizador")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property refActividade() As Long
		Get
			Return Me.refActividadeField
		End Get
		Set(ByVal value As Long)
			Me.refActividadeField = value
			Me.RaisePropertyChanged("refActividade")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=2)>
	Public Property refActividadeTurma() As Long
		Get
			Return Me.refActividadeTurmaField
		End Get
		Set(ByVal value As Long)
			Me.refActividadeTurmaField = value
			Me.RaisePropertyChanged("refActividadeTurma")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=3)>
	Public Property DataInsercao() As Date
		Get
			Return Me.dataInsercaoField
		End Get
		Set(ByVal value As Date)
			Me.dataInsercaoField = value
			Me.RaisePropertyChanged("DataInsercao")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=4)>
	Public Property DataInscricao() As Date
		Get
			Return Me.dataInscricaoField
		End Get
		Set(ByVal value As Date)
			Me.dataInscricaoField = value
			Me.RaisePropertyChanged("DataInscricao")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=5)>
	Public Property DataCancelamento() As Date
		Get
			Return Me.dataCancelamentoField
		End Get
		Set(ByVal value As Date)
			Me.dataCancelamentoField = value
			Me.RaisePropertyChanged("DataCancelamento")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=6)>
	Public Property Inscrito() As Boolean
		Get
			Return Me.inscritoField
		End Get
		Set(ByVal value As Boolean)
			Me.inscritoField = value
			Me.RaisePropertyChanged("Inscrito")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=7)>
	Public Property Cancelada() As Boolean
		Get
			Return Me.canceladaField
		End Get
		Set(ByVal value As Boolean)
			Me.canceladaField = value
			Me.RaisePropertyChanged("Cancelada")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=8)>
	Public Property refAnoLectivo() As Long
		Get
			Return Me.refAnoLectivoField
		End Get
		Set(ByVal value As Long)
			Me.refAnoLectivoField = value
			Me.RaisePropertyChanged("refAnoLectivo")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=9)>
	Public Property refUtilizadorAvenca() As Long
		Get
			Return Me.refUtilizadorAvencaField
		End Get
		Set(ByVal value As Long)
			Me.refUtilizadorAvencaField = value
			Me.RaisePropertyChanged("refUtilizadorAvenca")
		End Set
	End Property
End Class

''' <summary>
''' Empty wrapper whose XmlInclude list registers both subclasses of the schedule chain for
''' polymorphic XML, as in the enrolment chain above.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfActividadeTurmaHorario)),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSActividadeTurmaHorario)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class EntityWrapperOfActividadeTurmaHorario
	Inherits WSBase
End Class

''' <summary>
''' Same ID and ExternalID pair as the other UpdatableEntityOf classes, serialized at Order 0 and 1
''' ahead of WSActividadeTurmaHorario's elements.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSActividadeTurmaHorario)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class UpdatableEntityOfActividadeTurmaHorario
	Inherits EntityWrapperOfActividadeTurmaHorario

	Private idField As Long

	Private externalIDField As String

	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property ID() As Long
		Get
			Return Me.idField
		End Get
		Set(ByVal value As Long)
			Me.idField = value
			Me.RaisePropertyChanged("ID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property ExternalID() As String
		Get
			Return Me.externalIDField
		End Get
		Set(ByVal value As String)
			Me.externalIDField = value
			Me.RaisePropertyChanged("ExternalID")
		End Set
	End Property
End Class

''' <summary>
''' A schedule slot: two Date values, a reference with a companion name, a room reference and a
''' weekday number. The class enforces no relation between HoraInicio and HoraFim, and both are
''' written as full xs:dateTime values, date part included.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class WSActividadeTurmaHorario
	Inherits UpdatableEntityOfActividadeTurmaHorario

	Private horaInicioField As Date

	Private horaFimField As Date

	Private refActividadeTurmaField As Long

	''' <summary>
	''' A name carried next to refActividadeTurma. The setter does not check it against that
	''' reference, so the two can disagree if only one is updated.
	''' </summary>
	Private actividadeTurmaNomeField As String

	Private refSalaField As Long

	''' <summary>
	''' Plain Integer rather than the DayOfWeek enum. It accepts any value, and the numbering it
	''' follows is not fixed by this class.
	''' </summary>
	Private diaSemanaField As Integer

	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property HoraInicio() As Date
		Get
			Return Me.horaInicioField
		End Get
		Set(ByVal value As Date)
			Me.horaInicioField = value
			Me.RaisePropertyChanged("HoraInicio")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property HoraFim() As Date
		Get
			Return Me.horaFimField
		End Get
		Set(ByVal value As Date)
			Me.horaFimField = value
			Me.RaisePropertyChanged("HoraFim")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=2)>
	Public Property refActividadeTurma() As Long
		Get
			Return Me.refActividadeTurmaField
		End Get
		Set(ByVal value As Long)
			Me.refActividadeTurmaField = value
			Me.RaisePropertyChanged("refActividadeTurma")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=3)>
	Public Property ActividadeTurmaNome() As String
		Get
			Return Me.actividadeTurmaNomeField
		End Get
		Set(ByVal value As String)
			Me.actividadeTurmaNomeField = value
			Me.RaisePropertyChanged("ActividadeTurmaNome")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=4)>
	Public Property refSala() As Long
		Get
			Return Me.refSalaField
		End Get
		Set(ByVal value As Long)
			Me.refSalaField = value
			Me.RaisePropertyChanged("refSala")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=5)>
	Public Property DiaSemana() As Integer
		Get
			Return Me.diaSemanaField
		End Get
		Set(ByVal value As Integer)
			Me.diaSemanaField = value
			Me.RaisePropertyChanged("DiaSemana")
		End Set
	End Property
End Class

''' <summary>
''' Empty wrapper registering the group chain's subclasses via XmlInclude for polymorphic
''' serialization.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfActividadeTurma)),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSActividadeTurma)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class EntityWrapperOfActividadeTurma
	Inherits WSBase
End Class

''' <summary>
''' Provides ID and ExternalID for WSActividadeTurma, serialized before the group's own five
''' elements.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSActividadeTurma)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class UpdatableEntityOfActividadeTurma
	Inherits EntityWrapperOfActividadeTurma

	Private idField As Long

	Private externalIDField As String

	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property ID() As Long
		Get
			Return Me.idField
		End Get
		Set(ByVal value As Long)
			Me.idField = value
			Me.RaisePropertyChanged("ID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property ExternalID() As String
		Get
			Return Me.externalIDField
		End Get
		Set(ByVal value As String)
			Me.externalIDField = value
			Me.RaisePropertyChanged("ExternalID")
		End Set
	End Property
End Class

''' <summary>
''' Group record: name, level reference with its name, product reference and a place count. Like the
''' other companion names, ActividadeNivelNome is stored independently of refActividadeNivel.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class WSActividadeTurma
	Inherits UpdatableEntityOfActividadeTurma

	Private nomeField As String

	Private refActividadeNivelField As Long

	Private actividadeNivelNomeField As String

	Private refProdutoField As Long

	Private numeroVagasField As Integer

	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property Nome() As String
		Get
			Return Me.nomeField
		End Get
		Set(ByVal value As String)
			Me.nomeField = value
			Me.RaisePropertyChanged("Nome")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property refActividadeNivel() As Long
		Get
			Return Me.refActividadeNivelField
		End Get
		Set(ByVal value As Long)
			Me.refActividadeNivelField = value
			Me.RaisePropertyChanged("refActividadeNivel")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=2)>
	Public Property ActividadeNivelNome() As String
		Get
			Return Me.actividadeNivelNomeField
		End Get
		Set(ByVal value As String)
			Me.actividadeNivelNomeField = value
			Me.RaisePropertyChanged("ActividadeNivelNome")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=3)>
	Public Property refProduto() As Long
		Get
			Return Me.refProdutoField
		End Get
		Set(ByVal value As Long)
			Me.refProdutoField = value
			Me.RaisePropertyChanged("refProduto")
		End Set
	End Property

	''' <summary>
	''' Integer with no lower bound in the setter, so a negative or zero count is stored and
	''' serialized as given.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute([Order]:=4)>
	Public Property NumeroVagas() As Integer
		Get
			Return Me.numeroVagasField
		End Get
		Set(ByVal value As Integer)
			Me.numeroVagasField = value
			Me.RaisePropertyChanged("NumeroVagas")
		End Set
	End Property
End Class

''' <summary>
''' Empty wrapper registering the level chain's two subclasses for xsi:type resolution.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfActividadeNivel)),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSActividadeNivel)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class EntityWrapperOfActividadeNivel
	Inherits WSBase
End Class

''' <summary>
''' Shared ID and ExternalID layer for WSActividadeNivel.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSActividadeNivel)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class UpdatableEntityOfActividadeNivel
	Inherits EntityWrapperOfActividadeNivel

	Private idField As Long

	Private externalIDField As String

	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property ID() As Long
		Get
			Return Me.idField
		End Get
		Set(ByVal value As Long)
			Me.idField = value
			Me.RaisePropertyChanged("ID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property ExternalID() As String
		Get
			Return Me.externalIDField
		End Get
		Set(ByVal value As String)
			Me.externalIDField = value
			Me.RaisePropertyChanged("ExternalID")
		End Set
	End Property
End Class

''' <summary>
''' Level record: its own name plus a parent activity reference and that activity's name, each set
''' separately.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class WSActividadeNivel
	Inherits UpdatableEntityOfActividadeNivel

	Private nomeField As String

	Private refActividadeField As Long

	Private actividadeNomeField As String

	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property Nome() As String
		Get
			Return Me.nomeField
		End Get
		Set(ByVal value As String)
			Me.nomeField = value
			Me.RaisePropertyChanged("Nome")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property refActividade() As Long
		Get
			Return Me.refActividadeField
		End Get
		Set(ByVal value As Long)
			Me.refActividadeField = value
			Me.RaisePropertyChanged("refActividade")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=2)>
	Public Property ActividadeNome() As String
		Get
			Return Me.actividadeNomeField
		End Get
		Set(ByVal value As String)
			Me.actividadeNomeField = value
			Me.RaisePropertyChanged("ActividadeNome")
		End Set
	End Property
End Class

''' <summary>
''' Empty wrapper registering UpdatableEntityOfActividade and WSActividade for polymorphic XML.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfActividade)),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSActividade)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class EntityWrapperOfActividade
	Inherits WSBase
End Class

''' <summary>
''' Shared ID and ExternalID layer for WSActividade.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSActividade)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class UpdatableEntityOfActividade
	Inherits EntityWrapperOfActividade

	Private idField As Long

	Private externalIDField As String

	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property ID() As Long
		Get
			Return Me.idField
		End Get
		Set(ByVal value As Long)
			Me.idField = value
			Me.RaisePropertyChanged("ID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property ExternalID() As String
		Get
			Return Me.externalIDField
		End Get
		Set(ByVal value As String)
			Me.externalIDField = value
			Me.RaisePropertyChanged("ExternalID")
		End Set
	End Property
End Class

''' <summary>
''' Smallest entity in the chain. On the wire it is ID, ExternalID and then a single Nome element.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class WSActividade
	Inherits UpdatableEntityOfActividade

	Private nomeField As String

	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property Nome() As String
		Get
			Return Me.nomeField
		End Get
		Set(ByVal value As String)
			Me.nomeField = value
			Me.RaisePropertyChanged("Nome")
		End Set
	End Property
End Class

''' <summary>
''' Empty wrapper registering the warehouse chain's subclasses for xsi:type resolution.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfArmazem)),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSArmazem)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class EntityWrapperOfArmazem
	Inherits WSBase
End Class

''' <summary>
''' Shared ID and ExternalID layer for WSArmazem.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSArmazem)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class UpdatableEntityOfArmazem
	Inherits EntityWrapperOfArmazem

	Private idField As Long

	Private externalIDField As String

	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property ID() As Long
		Get
			Return Me.idField
		End Get
		Set(ByVal value As Long)
			Me.idField = value
			Me.RaisePropertyChanged("ID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property ExternalID() As String
		Get
			Return Me.externalIDField
		End Get
		Set(ByVal value As String)
			Me.externalIDField = value
			Me.RaisePropertyChanged("ExternalID")
		End Set
	End Property
End Class

''' <summary>
''' Warehouse record: a name and an establishment reference, after the inherited ID and ExternalID.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class WSArmazem
	Inherits UpdatableEntityOfArmazem

	Private nomeField As String

	Private refEstabelecimentoField As Long

	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property Nome() As String
		Get
			Return Me.nomeField
		End Get
		Set(ByVal value As String)
			Me.nomeField = value
			Me.RaisePropertyChanged("Nome")
		End Set
	End Property

	''' <summary>
	''' Capital R, unlike the lower-case ref properties in the other classes. The element is
	''' therefore named RefEstabelecimento, and the case must be kept as is to match the XML.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property RefEstabelecimento() As Long
		Get
			Return Me.refEstabelecimentoField
		End Get
		Set(ByVal value As Long)
			Me.refEstabelecimentoField = value
			Me.RaisePropertyChanged("RefEstabelecimento")
		End Set
	End Property
End Class

''' <summary>
''' Unlike the other wrappers, its XmlInclude list names only WSEmenta and has no UpdatableEntityOf
''' layer. Menu entries therefore inherit no ID or ExternalID and are told apart only by their own
''' values.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSEmenta)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class EntityWrapperOfRefeicaoInfo
	Inherits WSBase
End Class

''' <summary>
''' Menu entry with eleven elements at Order 0 to 10: three dish texts, a title, a day, external
''' identifiers for product and period, numeric period values, a refeitorio reference and MISI.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class WSEmenta
	Inherits EntityWrapperOfRefeicaoInfo

	Private pratoField As String

	Private sobremesaField As String

	Private sopaField As String

	Private tituloField As String

	''' <summary>
	''' Non-nullable Date written as xs:dateTime, as in WSTotaisRefeicao.Dia.
	''' </summary>
	Private diaField As Date

	Private produtoExternalIDField As String

	Private periodoExternalIDField As String

	''' <summary>
	''' Integer here, while WSTotaisRefeicao.PeriodoID is Long; the narrowing applies when values
	''' move from there to here.
	''' </summary>
	Private periodoIDField As Integer

	Private periodoTipoField As Integer

	Private refeitorioIDField As Long

	Private mISIField As Integer

	<System.Xml.Serialization.XmlElementAttribute([Order]:=0)>
	Public Property Prato() As String
		Get
			Return Me.pratoField
		End Get
		Set(ByVal value As String)
			Me.pratoField = value
			Me.RaisePropertyChanged("Prato")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=1)>
	Public Property Sobremesa() As String
		Get
			Return Me.sobremesaField
		End Get
		Set(ByVal value As String)
			Me.sobremesaField = value
			Me.RaisePropertyChanged("Sobremesa")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=2)>
	Public Property Sopa() As String
		Get
			Return Me.sopaField
		End Get
		Set(ByVal value As String)
			Me.sopaField = value
			Me.RaisePropertyChanged("Sopa")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=3)>
	Public Property Titulo() As String
		Get
			Return Me.tituloField
		End Get
		Set(ByVal value As String)
			Me.tituloField = value
			Me.RaisePropertyChanged("Titulo")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=4)>
	Public Property Dia() As Date
		Get
			Return Me.diaField
		End Get
		Set(ByVal value As Date)
			Me.diaField = value
			Me.RaisePropertyChanged("Dia")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=5)>
	Public Property ProdutoExternalID() As String
		Get
			Return Me.produtoExternalIDField
		End Get
		Set(ByVal value As String)
			Me.produtoExternalIDField = value
			Me.RaisePropertyChanged("ProdutoExternalID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=6)>
	Public Property PeriodoExternalID() As String
		Get
			Return Me.periodoExternalIDField
		End Get
		Set(ByVal value As String)
			Me.periodoExternalIDField = value
			Me.RaisePropertyChanged("PeriodoExternalID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=7)>
	Public Property PeriodoID() As Integer
		Get
			Return Me.periodoIDField
		End Get
		Set(ByVal value As Integer)
			Me.periodoIDField = value
			Me.RaisePropertyChanged("PeriodoID")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=8)>
	Public Property PeriodoTipo() As Integer
		Get
			Return Me.periodoTipoField
		End Get
		Set(ByVal value As Integer)
			Me.periodoTipoField = value
			Me.RaisePropertyChanged("PeriodoTipo")
		End Set
	End Property

	<System.Xml.Serialization.XmlElementAttribute([Order]:=9)>
	Public Property RefeitorioID() As Long
		Get
			Return Me.refeitorioIDField
		End Get
		Set(ByVal value As Long)
			Me.refeitorioIDField = value
			Me.RaisePropertyChanged("RefeitorioID")
		End Set
	End Property

	''' <summary>
	''' The final element. Integer, defaulting to 0 when absent from the XML.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute([Order]:=10)>
	Public Property MISI() As Integer
		Get
			Return Me.mISIField
		End Get
		Set(ByVal value As Integer)
			Me.mISIField = value
			Me.RaisePropertyChanged("MISI")
		End Set
	End Property
End Class

''' <summary>
''' Lists both UpdatableEntityOfPeriodo and WSPeriodo in its XmlInclude set. XmlSerializer therefore
''' accepts either name as the xsi:type of an element declared as this class.
''' </summary>
<System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9221.0"),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(UpdatableEntityOfPeriodo)),
 System.Xml.Serialization.XmlIncludeAttribute(GetType(WSPeriodo)),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
Public Class EntityWrapperOfPeriodo
	Inherits WSBase
End Class

End Namespace
