' Adds typed accessors, whole-row insert and update routines, and positional column lookups to the
' SubSonic ActiveRecord class Pessoal. Each value property reads its column through GetColumnValue
' as a nullable and replaces a database null with a fixed default. Its paired HasValue property
' reports or changes whether that column is null, so callers read the two together to tell a
' stored default from a missing value. Insert and Update each build a fresh Pessoal, copy every
' argument into the matching property, and pass it to Save with the current user name. Update
' differs only in setting Numproc and marking the object as not new. The shared column properties
' at the end return schema columns by index.
Imports SubSonic
Imports System.Data.SqlClient
Imports System.Xml.Serialization

Namespace DALGESTREC
Partial Public Class Pessoal
    Inherits ActiveRecord(Of Pessoal)

    ''' <summary>
    ''' XmlIgnore keeps this flag out of XmlSerializer output, so a serialized record carries no
    ''' separate null marker for ApoioSec. The getter only inspects the column; the setter is the
    ''' one place here that can make ApoioSec null again or give it a first value.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ApoioSecHasValue() As Boolean
        Get
            ' Starts as False so that a null column falls straight through to the final return
            ' without any other branch.
            Dim myReturn As Boolean = False
            Dim valueInDb As Nullable(Of Integer)
            ' Asking for Nullable(Of Integer) lets a database null arrive as an empty nullable
            ' instead of being forced into a plain Integer, which is what makes the HasValue test
            ' below meaningful.
            valueInDb = GetColumnValue(Of Nullable(Of Integer))(Columns.ApoioSec)
            If valueInDb.HasValue Then
                myReturn = True
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Boolean)
            ' The current value is read before anything is written so that setting True can keep
            ' an existing figure rather than overwrite it.
            Dim valueInDb As Nullable(Of Integer)
            valueInDb = GetColumnValue(Of Nullable(Of Integer))(Columns.ApoioSec)
            ' Worked cases: assigning False writes Nothing and the column becomes null. Assigning
            ' True over a stored 7 leaves the 7 in place. Assigning True over a null column stores
            ' 0. Afterwards the getter returns False, True and True respectively.
            If value = False Then
                SetColumnValue(Columns.ApoioSec, Nothing)
            Else
                ' The Is Nothing test on the nullable is true only when the column is null, so a
                ' stored 0 counts as a value and is left untouched. Setting True twice in a row
                ' therefore writes at most once.
                If value = True And valueInDb Is Nothing Then
                    ' Zero is written only to make the column non-null; a caller that needs a real
                    ' figure must assign it afterwards.
                    SetColumnValue(Columns.ApoioSec, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' XmlAttribute makes XmlSerializer write this property as an attribute named InicioContrato.
    ''' Because the getter never yields null, a record whose column is null serializes as 1 January
    ''' 1900, the same text as a record that really stores that date.
    ''' </summary>
    <XmlAttribute("InicioContrato")> _
    Public Property InicioContrato() As DateTime
        Get
            Dim myReturn As DateTime
            Dim valueInDb As Nullable(Of DateTime)
            valueInDb = GetColumnValue(Of Nullable(Of DateTime))(Columns.InicioContrato)
            ' A null column returns the 1900-01-01 sentinel instead of reaching .Value, which
            ' would throw on an empty nullable. InicioContratoHasValue is the way to tell the
            ' sentinel apart from a stored date.
            If Not valueInDb.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                myReturn = valueInDb.Value
            End If
            Return myReturn
        End Get
        Set(ByVal Value As DateTime)
            ' The setter takes a non-nullable DateTime, so it always stores a date. Clearing the
            ' column back to null goes through InicioContratoHasValue = False.
            SetColumnValue(Columns.InicioContrato, Value)
        End Set
    End Property

    ''' <summary>
    ''' Same null-flag pattern as ApoioSecHasValue, applied to the InicioContrato date column and
    ''' likewise kept out of XML.
    ''' </summary>
    <XmlIgnore()> _
    Public Property InicioContratoHasValue() As Boolean
        Get
            Dim myReturn As Boolean = False
            Dim valueInDb As Nullable(Of DateTime)
            valueInDb = GetColumnValue(Of Nullable(Of DateTime))(Columns.InicioContrato)
            If valueInDb.HasValue Then
                myReturn = True
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Boolean)
            Dim valueInDb As Nullable(Of DateTime)
            valueInDb = GetColumnValue(Of Nullable(Of DateTime))(Columns.InicioContrato)
            ' False nulls the column whatever it held; True only acts when the column is null.
            If value = False Then
                SetColumnValue(Columns.InicioContrato, Nothing)
            Else
                If value = True And valueInDb Is Nothing Then
                    ' Seeding uses 1900-01-01, the same date the getter reports for null. Reading
                    ' InicioContrato before and after seeding therefore returns the same DateTime,
                    ' while InicioContratoHasValue flips from False to True.
                    SetColumnValue(Columns.InicioContrato, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirrors InicioContrato: a null TermoContrato reads as 1 January 1900 and is emitted under
    ''' the TermoContrato attribute, so serialized output cannot show a null.
    ''' </summary>
    <XmlAttribute("TermoContrato")> _
    Public Property TermoContrato() As DateTime
        Get
            Dim myReturn As DateTime
            Dim valueInDb As Nullable(Of DateTime)
            valueInDb = GetColumnValue(Of Nullable(Of DateTime))(Columns.TermoContrato)
            ' The early Return bypasses myReturn; both paths end with a plain DateTime, never
            ' Nothing.
            If Not valueInDb.HasValue Then
                Return New DateTime(1900, 1, 1)
            Else
                myReturn = valueInDb.Value
            End If
            Return myReturn
        End Get
        Set(ByVal Value As DateTime)
            SetColumnValue(Columns.TermoContrato, Value)
        End Set
    End Property

    ''' <summary>
    ''' Null flag for TermoContrato, built the same way as the InicioContrato flag.
    ''' </summary>
    <XmlIgnore()> _
    Public Property TermoContratoHasValue() As Boolean
        Get
            Dim myReturn As Boolean = False
            Dim valueInDb As Nullable(Of DateTime)
            valueInDb = GetColumnValue(Of Nullable(Of DateTime))(Columns.TermoContrato)
            If valueInDb.HasValue Then
                myReturn = True
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Boolean)
            Dim valueInDb As Nullable(Of DateTime)
            valueInDb = GetColumnValue(Of Nullable(Of DateTime))(Columns.TermoContrato)
            If value = False Then
                SetColumnValue(Columns.TermoContrato, Nothing)
            Else
                If value = True And valueInDb Is Nothing Then
                    ' Seeding with 1900-01-01 matches the getter's null default, so turning the
                    ' flag on does not change what TermoContrato reports.
                    SetColumnValue(Columns.TermoContrato, New DateTime(1900, 1, 1))
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This string column has no nullable unwrapping and no HasValue companion. The getter returns
    ''' whatever GetColumnValue(Of String) yields, with no default substituted.
    ''' </summary>
    <XmlAttribute("CodProvimentoME")> _
    Public Property CodProvimentoME() As String
        Get
            Return GetColumnValue(Of String)(Columns.CodProvimentoME)
        End Get
        Set(ByVal Value As String)
            ' Whatever string is passed, including Nothing, is stored as given; no trimming or
            ' validation happens here.
            SetColumnValue(Columns.CodProvimentoME, Value)
        End Set
    End Property

    ''' <summary>
    ''' A null IDNovaCategoriaME reads as 0, so an unset id and a stored id of 0 look identical.
    ''' Check IDNovaCategoriaMEHasValue when that difference matters.
    ''' </summary>
    <XmlAttribute("IDNovaCategoriaME")> _
    Public Property IDNovaCategoriaME() As Integer
        Get
            Dim myReturn As Integer
            Dim valueInDb As Nullable(Of Integer)
            valueInDb = GetColumnValue(Of Nullable(Of Integer))(Columns.IDNovaCategoriaME)
            If Not valueInDb.HasValue Then
                Return 0
            Else
                myReturn = valueInDb.Value
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Integer)
            ' Assigning any Integer, 0 included, leaves the column non-null.
            SetColumnValue(Columns.IDNovaCategoriaME, Value)
        End Set
    End Property

    ''' <summary>
    ''' Null flag for IDNovaCategoriaME. Setting it True on a null column stores 0, the same value
    ''' the getter already showed, so only the flag changes.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IDNovaCategoriaMEHasValue() As Boolean
        Get
            Dim myReturn As Boolean = False
            Dim valueInDb As Nullable(Of Integer)
            valueInDb = GetColumnValue(Of Nullable(Of Integer))(Columns.IDNovaCategoriaME)
            If valueInDb.HasValue Then
                myReturn = True
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Boolean)
            Dim valueInDb As Nullable(Of Integer)
            valueInDb = GetColumnValue(Of Nullable(Of Integer))(Columns.IDNovaCategoriaME)
            If value = False Then
                SetColumnValue(Columns.IDNovaCategoriaME, Nothing)
            Else
                If value = True And valueInDb Is Nothing Then
                    SetColumnValue(Columns.IDNovaCategoriaME, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-zero rule for a Double column. Example: a null column reads 0.0 with
    ''' VencBaseNovaCategoriaMEHasValue False, while a stored 1234.5 reads 1234.5 with the flag
    ''' True.
    ''' </summary>
    <XmlAttribute("VencBaseNovaCategoriaME")> _
    Public Property VencBaseNovaCategoriaME() As Double
        Get
            Dim myReturn As Double
            Dim valueInDb As Nullable(Of Double)
            valueInDb = GetColumnValue(Of Nullable(Of Double))(Columns.VencBaseNovaCategoriaME)
            If Not valueInDb.HasValue Then
                Return 0
            Else
                myReturn = valueInDb.Value
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Double)
            SetColumnValue(Columns.VencBaseNovaCategoriaME, Value)
        End Set
    End Property

    ''' <summary>
    ''' Null flag for VencBaseNovaCategoriaME. Clearing writes Nothing; turning it on over a null
    ''' column seeds zero and leaves any existing amount alone.
    ''' </summary>
    <XmlIgnore()> _
    Public Property VencBaseNovaCategoriaMEHasValue() As Boolean
        Get
            Dim myReturn As Boolean = False
            Dim valueInDb As Nullable(Of Double)
            valueInDb = GetColumnValue(Of Nullable(Of Double))(Columns.VencBaseNovaCategoriaME)
            If valueInDb.HasValue Then
                myReturn = True
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Boolean)
            Dim valueInDb As Nullable(Of Double)
            valueInDb = GetColumnValue(Of Nullable(Of Double))(Columns.VencBaseNovaCategoriaME)
            If value = False Then
                SetColumnValue(Columns.VencBaseNovaCategoriaME, Nothing)
            Else
                If value = True And valueInDb Is Nothing Then
                    SetColumnValue(Columns.VencBaseNovaCategoriaME, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' TaxaSSAntiga follows the integer pattern: null reads as 0 and the setter always stores the
    ''' given number.
    ''' </summary>
    <XmlAttribute("TaxaSSAntiga")> _
    Public Property TaxaSSAntiga() As Integer
        Get
            Dim myReturn As Integer
            Dim valueInDb As Nullable(Of Integer)
            valueInDb = GetColumnValue(Of Nullable(Of Integer))(Columns.TaxaSSAntiga)
            If Not valueInDb.HasValue Then
                Return 0
            Else
                myReturn = valueInDb.Value
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Integer)
            SetColumnValue(Columns.TaxaSSAntiga, Value)
        End Set
    End Property

    ''' <summary>
    ''' Null flag for TaxaSSAntiga. Its seed of 0 equals the getter's null default.
    ''' </summary>
    <XmlIgnore()> _
    Public Property TaxaSSAntigaHasValue() As Boolean
        Get
            Dim myReturn As Boolean = False
            Dim valueInDb As Nullable(Of Integer)
            valueInDb = GetColumnValue(Of Nullable(Of Integer))(Columns.TaxaSSAntiga)
            If valueInDb.HasValue Then
                myReturn = True
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Boolean)
            Dim valueInDb As Nullable(Of Integer)
            valueInDb = GetColumnValue(Of Nullable(Of Integer))(Columns.TaxaSSAntiga)
            If value = False Then
                SetColumnValue(Columns.TaxaSSAntiga, Nothing)
            Else
                If value = True And valueInDb Is Nothing Then
                    SetColumnValue(Columns.TaxaSSAntiga, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' TipoIdentificacao_Me also reads null as 0. Code that compares it with 0 cannot tell an unset
    ''' column from a stored 0 without TipoIdentificacao_MeHasValue.
    ''' </summary>
    <XmlAttribute("TipoIdentificacao_Me")> _
    Public Property TipoIdentificacao_Me() As Integer
        Get
            Dim myReturn As Integer
            Dim valueInDb As Nullable(Of Integer)
            valueInDb = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoIdentificacao_Me)
            If Not valueInDb.HasValue Then
                Return 0
            Else
                myReturn = valueInDb.Value
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Integer)
            SetColumnValue(Columns.TipoIdentificacao_Me, Value)
        End Set
    End Property

    ''' <summary>
    ''' Null flag for TipoIdentificacao_Me, with the same read, clear and seed rules as the other
    ''' integer flags.
    ''' </summary>
    <XmlIgnore()> _
    Public Property TipoIdentificacao_MeHasValue() As Boolean
        Get
            Dim myReturn As Boolean = False
            Dim valueInDb As Nullable(Of Integer)
            valueInDb = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoIdentificacao_Me)
            If valueInDb.HasValue Then
                myReturn = True
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Boolean)
            Dim valueInDb As Nullable(Of Integer)
            valueInDb = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoIdentificacao_Me)
            If value = False Then
                SetColumnValue(Columns.TipoIdentificacao_Me, Nothing)
            Else
                If value = True And valueInDb Is Nothing Then
                    SetColumnValue(Columns.TipoIdentificacao_Me, 0)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain string pass-through like CodProvimentoME: no default and no companion flag.
    ''' </summary>
    <XmlAttribute("NumeroIdentificacao_Me")> _
    Public Property NumeroIdentificacao_Me() As String
        Get
            Return GetColumnValue(Of String)(Columns.NumeroIdentificacao_Me)
        End Get
        Set(ByVal Value As String)
            SetColumnValue(Columns.NumeroIdentificacao_Me, Value)
        End Set
    End Property

    ''' <summary>
    ''' A null VencimentoPOPH reads as False, so a column never set and one set to False both return
    ''' False.
    ''' </summary>
    <XmlAttribute("VencimentoPOPH")> _
    Public Property VencimentoPOPH() As Boolean
        Get
            Dim myReturn As Boolean
            Dim valueInDb As Nullable(Of Boolean)
            valueInDb = GetColumnValue(Of Nullable(Of Boolean))(Columns.VencimentoPOPH)
            If Not valueInDb.HasValue Then
                ' False is the default for null, chosen here instead of throwing on an empty
                ' nullable.
                Return False
            Else
                myReturn = valueInDb.Value
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Boolean)
            SetColumnValue(Columns.VencimentoPOPH, Value)
        End Set
    End Property

    ''' <summary>
    ''' Null flag for the boolean VencimentoPOPH column. This flag, not the value property, is what
    ''' separates null from a stored False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property VencimentoPOPHHasValue() As Boolean
        Get
            Dim myReturn As Boolean = False
            Dim valueInDb As Nullable(Of Boolean)
            valueInDb = GetColumnValue(Of Nullable(Of Boolean))(Columns.VencimentoPOPH)
            If valueInDb.HasValue Then
                myReturn = True
            End If
            Return myReturn
        End Get
        Set(ByVal Value As Boolean)
            Dim valueInDb As Nullable(Of Boolean)
            valueInDb = GetColumnValue(Of Nullable(Of Boolean))(Columns.VencimentoPOPH)
            If value = False Then
                SetColumnValue(Columns.VencimentoPOPH, Nothing)
            Else
                If value = True And valueInDb Is Nothing Then
                    ' Seeding writes False, the same value the getter reports for null. Turning
                    ' the flag on therefore changes only VencimentoPOPHHasValue, not
                    ' VencimentoPOPH.
                    SetColumnValue(Columns.VencimentoPOPH, False)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Insert(ByVal varNome As String, ByVal varSexo As String, ByVal varData_Nas As DateTime, ByVal varData_NAS1 As String, ByVal varMorada As String, ByVal varCodpost As String, ByVal varTelef As String, ByVal varTelemovel As String, ByVal varEmail As String, ByVal varNumecan As String, ByVal varNumero_Bi As Double, ByVal varArquivo As String, ByVal varData_Emi As DateTime, ByVal varData_Val As DateTime, ByVal varData_EMI1 As String, ByVal varData_VAL1 As String, ByVal varEstado As String, ByVal varDocente As String, ByVal varVinc As String, ByVal varNhs As Double, ByVal varHcompleto As Double, ByVal varGr As String, ByVal varCat As String, ByVal varId_Categoria As Integer, ByVal varTabela As Double, ByVal varEscalao As String, ByVal varCf As Double, ByVal varHabilit As String, ByVal varNumfil As Double, ByVal varNfildef As Double, ByVal varAbonos As Double, ByVal varEscalao_Sf As Double, ByVal varNumtit As Double, ByVal varDecdef As String, ByVal varConsbf As String, ByVal varRepfin As String, ByVal varNib As String, ByVal varBanco As String, ByVal varBalcao As String, ByVal varNumero_Cga As Double, ByVal varTaxairs As Double, ByVal varNumeroadse As String, ByVal varIndice As Double, ByVal varNumassp As Double, ByVal varCaixa_Me As Double, ByVal varCaixa_Mf As Double, ByVal varSeguro As Double, ByVal varSEGURO2 As Double, ByVal varSindicato As Double, ByVal varNum_Sindic As Double, ByVal varDatatc As DateTime, ByVal varDatasai As DateTime, ByVal varDatainic As DateTime, ByVal varDATATC1 As String, ByVal varDATASAI1 As String, ByVal varDATAINIC1 As String, ByVal varSituac As String, ByVal varObs As String, ByVal varId_EstadoCivil As Integer, ByVal varId_CodPostal As Integer, ByVal varId_Arquivo As Integer, ByVal varId_FuncResponsavel As Integer, ByVal varActivo As Boolean, ByVal varExtra As String, ByVal varPertenceEscola As Boolean, ByVal varPertenceZona As Boolean, ByVal varDestacado As Boolean, ByVal varRequisitado As Boolean, ByVal varOndeEscola As String, ByVal varOndeSituacao As String, ByVal varDataConcProf As DateTime, ByVal varIDEscalaoGrupo As Integer, ByVal varDr As String, ByVal varDataDR As DateTime, ByVal varClassifDR As String, ByVal varProcessoTransferido As String, ByVal varExoneracaoDR As String, ByVal varExoneracao As DateTime, ByVal varAposentacaoDR As String, ByVal varAposentacaoData As DateTime, ByVal varLimiteIdade As DateTime, ByVal varFalecimento As DateTime, ByVal varSegurancaSocial As String, ByVal varTipoContrato As String, ByVal varIDGrauAcademico As Integer, ByVal varVinculo As Integer, ByVal varDeleted As Boolean, ByVal varDataEntradaEscola As DateTime, ByVal varNacionalidade As Integer, ByVal varDistrito As Integer, ByVal varConcelho As Integer, ByVal varFreguesia As Integer, ByVal varProvimento As Integer, ByVal varEscola As Integer, ByVal varSituacao As Integer, ByVal varDescricaoSituacao As String, ByVal varSubstituicaoTemporaria As Boolean, ByVal varAcumulacao As String, ByVal varApoioEducativo As Boolean, ByVal varHorasLectivas As Integer, ByVal varHorasNLectivas As Integer, ByVal varIDEscolaSituacao As Integer, ByVal varDescontaSS As Boolean, ByVal varTaxaSS As Integer, ByVal varBIVitalicio As Boolean, ByVal varTipoCarreira As Integer, ByVal varAbonadoNestaEscola As Boolean, ByVal varTipoVencEscaloes As Integer, ByVal varNumArquivo As String, ByVal varSegundoVinculo As Integer, ByVal varCLPre As Integer, ByVal varCL1Ciclo As Integer, ByVal varCL2Ciclo As Integer, ByVal varCL3Ciclo As Integer, ByVal varCLSec As Integer, ByVal varTipoADSE As Integer, ByVal varApoioPre As Integer, ByVal varApoio1Ciclo As Integer, ByVal varApoio2Ciclo As Integer, ByVal varApoio3Ciclo As Integer, ByVal varApoioSec As Integer, ByVal varInicioContrato As DateTime, ByVal varTermoContrato As DateTime, ByVal varCodProvimentoME As String, ByVal varIDNovaCategoriaME As Integer, ByVal varVencBaseNovaCategoriaME As Double, ByVal varTaxaSSAntiga As Integer, ByVal varTipoIdentificacao_Me As Integer, ByVal varNumeroIdentificacao_Me As String, ByVal varVencimentoPOPH As Boolean)
        ' A freshly constructed ActiveRecord counts as new, which makes the Save at the end issue
        ' an insert. Numproc is never assigned in this method; every other column listed in the
        ' signature is.
        Dim item As New Pessoal()

        ' Assignments follow the signature order, one column each, through the typed setters. The
        ' date, number and boolean setters take non-nullable values, so every nullable column
        ' here, such as InicioContrato or ApoioSec, is stored non-null by Insert.
        item.Nome = varNome

        item.Sexo = varSexo

        item.Data_Nas = varData_Nas

        item.Data_NAS1 = varData_NAS1

        item.Morada = varMorada

        item.Codpost = varCodpost

        item.Telef = varTelef

        item.Telemovel = varTelemovel

        item.Email = varEmail

        item.Numecan = varNumecan

        item.Numero_Bi = varNumero_Bi

        item.Arquivo = varArquivo

        item.Data_Emi = varData_Emi

        item.Data_Val = varData_Val

        item.Data_EMI1 = varData_EMI1

        item.Data_VAL1 = varData_VAL1

        item.Estado = varEstado

        item.Docente = varDocente

        item.Vinc = varVinc

        item.Nhs = varNhs

        item.Hcompleto = varHcompleto

        item.Gr = varGr

        item.Cat = varCat

        item.Id_Categoria = varId_Categoria

        item.Tabela = varTabela

        item.Escalao = varEscalao

        item.Cf = varCf

        item.Habilit = varHabilit

        item.Numfil = varNumfil

        item.Nfildef = varNfildef

        item.Abonos = varAbonos

        item.Escalao_Sf = varEscalao_Sf

        item.Numtit = varNumtit

        item.Decdef = varDecdef

        item.Consbf = varConsbf

        item.Repfin = varRepfin

        item.Nib = varNib

        item.Banco = varBanco

        item.Balcao = varBalcao

        item.Numero_Cga = varNumero_Cga

        item.Taxairs = varTaxairs

        item.Numeroadse = varNumeroadse

        item.Indice = varIndice

        item.Numassp = varNumassp

        item.Caixa_Me = varCaixa_Me

        item.Caixa_Mf = varCaixa_Mf

        item.Seguro = varSeguro

        item.SEGURO2 = varSEGURO2

        item.Sindicato = varSindicato

        item.Num_Sindic = varNum_Sindic

        item.Datatc = varDatatc

        item.Datasai = varDatasai

        item.Datainic = varDatainic

        item.DATATC1 = varDATATC1

        item.DATASAI1 = varDATASAI1

        item.DATAINIC1 = varDATAINIC1

        item.Situac = varSituac

        item.Obs = varObs

        item.Id_EstadoCivil = varId_EstadoCivil

        item.Id_CodPostal = varId_CodPostal

        item.Id_Arquivo = varId_Arquivo

        item.Id_FuncResponsavel = varId_FuncResponsavel

        item.Activo = varActivo

        item.Extra = varExtra

        item.PertenceEscola = varPertenceEscola

        item.PertenceZona = varPertenceZona

        item.Destacado = varDestacado

        item.Requisitado = varRequisitado

        item.OndeEscola = varOndeEscola

        item.OndeSituacao = varOndeSituacao

        item.DataConcProf = varDataConcProf

        item.IDEscalaoGrupo = varIDEscalaoGrupo

        item.Dr = varDr

        item.DataDR = varDataDR

        item.ClassifDR = varClassifDR

        item.ProcessoTransferido = varProcessoTransferido

        item.ExoneracaoDR = varExoneracaoDR

        item.Exoneracao = varExoneracao

        item.AposentacaoDR = varAposentacaoDR

        item.AposentacaoData = varAposentacaoData

        item.LimiteIdade = varLimiteIdade

        item.Falecimento = varFalecimento

        item.SegurancaSocial = varSegurancaSocial

        item.TipoContrato = varTipoContrato

        item.IDGrauAcademico = varIDGrauAcademico

        item.Vinculo = varVinculo

        item.Deleted = varDeleted

        item.DataEntradaEscola = varDataEntradaEscola

        item.Nacionalidade = varNacionalidade

        item.Distrito = varDistrito

        item.Concelho = varConcelho

        item.Freguesia = varFreguesia

        item.Provimento = varProvimento

        item.Escola = varEscola

        item.Situacao = varSituacao

        item.DescricaoSituacao = varDescricaoSituacao

        item.SubstituicaoTemporaria = varSubstituicaoTemporaria

        item.Acumulacao = varAcumulacao

        item.ApoioEducativo = varApoioEducativo

        item.HorasLectivas = varHorasLectivas

        item.HorasNLectivas = varHorasNLectivas

        item.IDEscolaSituacao = varIDEscolaSituacao

        item.DescontaSS = varDescontaSS

        item.TaxaSS = varTaxaSS

        item.BIVitalicio = varBIVitalicio

        item.TipoCarreira = varTipoCarreira

        item.AbonadoNestaEscola = varAbonadoNestaEscola

        item.TipoVencEscaloes = varTipoVencEscaloes

        item.NumArquivo = varNumArquivo

        item.SegundoVinculo = varSegundoVinculo

        item.CLPre = varCLPre

        item.CL1Ciclo = varCL1Ciclo

        item.CL2Ciclo = varCL2Ciclo

        item.CL3Ciclo = varCL3Ciclo

        item.CLSec = varCLSec

        item.TipoADSE = varTipoADSE

        item.ApoioPre = varApoioPre

        item.Apoio1Ciclo = varApoio1Ciclo

        item.Apoio2Ciclo = varApoio2Ciclo

        item.Apoio3Ciclo = varApoio3Ciclo

        item.ApoioSec = varApoioSec

        ' Even a caller with no contract dates gets a date stored here. A caller that passes
        ' 1900-01-01 stores a real value that the getter cannot distinguish from null, while
        ' InicioContratoHasValue will still read True.
        item.InicioContrato = varInicioContrato

        item.TermoContrato = varTermoContrato

        item.CodProvimentoME = varCodProvimentoME

        item.IDNovaCategoriaME = varIDNovaCategoriaME

        item.VencBaseNovaCategoriaME = varVencBaseNovaCategoriaME

        item.TaxaSSAntiga = varTaxaSSAntiga

        item.TipoIdentificacao_Me = varTipoIdentificacao_Me

        item.NumeroIdentificacao_Me = varNumeroIdentificacao_Me

        ' Last column assignment; nothing reaches the database until Save below.
        item.VencimentoPOPH = varVencimentoPOPH

        ' The name passed to Save comes from the web request when one is running and from the
        ' thread principal otherwise. That lets the same method run from pages and from code
        ' outside a request.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            ' Outside an HTTP request, whatever principal is set on the current thread supplies
            ' the user name.
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    Public Shared Sub Update(ByVal varNumproc As Integer, ByVal varNome As String, ByVal varSexo As String, ByVal varData_Nas As DateTime, ByVal varData_NAS1 As String, ByVal varMorada As String, ByVal varCodpost As String, ByVal varTelef As String, ByVal varTelemovel As String, ByVal varEmail As String, ByVal varNumecan As String, ByVal varNumero_Bi As Double, ByVal varArquivo As String, ByVal varData_Emi As DateTime, ByVal varData_Val As DateTime, ByVal varData_EMI1 As String, ByVal varData_VAL1 As String, ByVal varEstado As String, ByVal varDocente As String, ByVal varVinc As String, ByVal varNhs As Double, ByVal varHcompleto As Double, ByVal varGr As String, ByVal varCat As String, ByVal varId_Categoria As Integer, ByVal varTabela As Double, ByVal varEscalao As String, ByVal varCf As Double, ByVal varHabilit As String, ByVal varNumfil As Double, ByVal varNfildef As Double, ByVal varAbonos As Double, ByVal varEscalao_Sf As Double, ByVal varNumtit As Double, ByVal varDecdef As String, ByVal varConsbf As String, ByVal varRepfin As String, ByVal varNib As String, ByVal varBanco As String, ByVal varBalcao As String, ByVal varNumero_Cga As Double, ByVal varTaxairs As Double, ByVal varNumeroadse As String, ByVal varIndice As Double, ByVal varNumassp As Double, ByVal varCaixa_Me As Double, ByVal varCaixa_Mf As Double, ByVal varSeguro As Double, ByVal varSEGURO2 As Double, ByVal varSindicato As Double, ByVal varNum_Sindic As Double, ByVal varDatatc As DateTime, ByVal varDatasai As DateTime, ByVal varDatainic As DateTime, ByVal varDATATC1 As String, ByVal varDATASAI1 As String, ByVal varDATAINIC1 As String, ByVal varSituac As String, ByVal varObs As String, ByVal varId_EstadoCivil As Integer, ByVal varId_CodPostal As Integer, ByVal varId_Arquivo As Integer, ByVal varId_FuncResponsavel As Integer, ByVal varActivo As Boolean, ByVal varExtra As String, ByVal varPertenceEscola As Boolean, ByVal varPertenceZona As Boolean, ByVal varDestacado As Boolean, ByVal varRequisitado As Boolean, ByVal varOndeEscola As String, ByVal varOndeSituacao As String, ByVal varDataConcProf As DateTime, ByVal varIDEscalaoGrupo As Integer, ByVal varDr As String, ByVal varDataDR As DateTime, ByVal varClassifDR As String, ByVal varProcessoTransferido As String, ByVal varExoneracaoDR As String, ByVal varExoneracao As DateTime, ByVal varAposentacaoDR As String, ByVal varAposentacaoData As DateTime, ByVal varLimiteIdade As DateTime, ByVal varFalecimento As DateTime, ByVal varSegurancaSocial As String, ByVal varTipoContrato As String, ByVal varIDGrauAcademico As Integer, ByVal varVinculo As Integer, ByVal varDeleted As Boolean, ByVal varDataEntradaEscola As DateTime, ByVal varNacionalidade As Integer, ByVal varDistrito As Integer, ByVal varConcelho As Integer, ByVal varFreguesia As Integer, ByVal varProvimento As Integer, ByVal varEscola As Integer, ByVal varSituacao As Integer, ByVal varDescricaoSituacao As String, ByVal varSubstituicaoTemporaria As Boolean, ByVal varAcumulacao As String, ByVal varApoioEducativo As Boolean, ByVal varHorasLectivas As Integer, ByVal varHorasNLectivas As Integer, ByVal varIDEscolaSituacao As Integer, ByVal varDescontaSS As Boolean, ByVal varTaxaSS As Integer, ByVal varBIVitalicio As Boolean, ByVal varTipoCarreira As Integer, ByVal varAbonadoNestaEscola As Boolean, ByVal varTipoVencEscaloes As Integer, ByVal varNumArquivo As String, ByVal varSegundoVinculo As Integer, ByVal varCLPre As Integer, ByVal varCL1Ciclo As Integer, ByVal varCL2Ciclo As Integer, ByVal varCL3Ciclo As Integer, ByVal varCLSec As Integer, ByVal varTipoADSE As Integer, ByVal varApoioPre As Integer, ByVal varApoio1Ciclo As Integer, ByVal varApoio2Ciclo As Integer, ByVal varApoio3Ciclo As Integer, ByVal varApoioSec As Integer, ByVal varInicioContrato As DateTime, ByVal varTermoContrato As DateTime, ByVal varCodProvimentoME As String, ByVal varIDNovaCategoriaME As Integer, ByVal varVencBaseNovaCategoriaME As Double, ByVal varTaxaSSAntiga As Integer, ByVal varTipoIdentificacao_Me As Integer, ByVal varNumeroIdentificacao_Me As String, ByVal varVencimentoPOPH As Boolean)
        ' Update does not load the existing row. It builds a blank Pessoal and fills it entirely
        ' from the arguments, so the caller must pass the full row as it should be stored, not
        ' only the changed fields. As in Insert, nullable columns receive non-null values.
        Dim item As New Pessoal()

        ' Numproc is the one argument Update has beyond Insert's list. It is the value Insert
        ' never sets, and here it identifies the row that Save updates.
        item.Numproc = varNumproc

        item.Nome = varNome

        item.Sexo = varSexo

        item.Data_Nas = varData_Nas

        item.Data_NAS1 = varData_NAS1

        item.Morada = varMorada

        item.Codpost = varCodpost

        item.Telef = varTelef

        item.Telemovel = varTelemovel

        item.Email = varEmail

        item.Numecan = varNumecan

        item.Numero_Bi = varNumero_Bi

        item.Arquivo = varArquivo

        item.Data_Emi = varData_Emi

        item.Data_Val = varData_Val

        item.Data_EMI1 = varData_EMI1

        item.Data_VAL1 = varData_VAL1

        item.Estado = varEstado

        item.Docente = varDocente

        item.Vinc = varVinc

        item.Nhs = varNhs

        item.Hcompleto = varHcompleto

        item.Gr = varGr

        item.Cat = varCat

        item.Id_Categoria = varId_Categoria

        item.Tabela = varTabela

        item.Escalao = varEscalao

        item.Cf = varCf

        item.Habilit = varHabilit

        item.Numfil = varNumfil

        item.Nfildef = varNfildef

        item.Abonos = varAbonos

        item.Escalao_Sf = varEscalao_Sf

        item.Numtit = varNumtit

        item.Decdef = varDecdef

        item.Consbf = varConsbf

        item.Repfin = varRepfin

        item.Nib = varNib

        item.Banco = varBanco

        item.Balcao = varBalcao

        item.Numero_Cga = varNumero_Cga

        item.Taxairs = varTaxairs

        item.Numeroadse = varNumeroadse

        item.Indice = varIndice

        item.Numassp = varNumassp

        item.Caixa_Me = varCaixa_Me

        item.Caixa_Mf = varCaixa_Mf

        item.Seguro = varSeguro

        item.SEGURO2 = varSEGURO2

        item.Sindicato = varSindicato

        item.Num_Sindic = varNum_Sindic

        item.Datatc = varDatatc

        item.Datasai = varDatasai

        item.Datainic = varDatainic

        item.DATATC1 = varDATATC1

        item.DATASAI1 = varDATASAI1

        item.DATAINIC1 = varDATAINIC1

        item.Situac = varSituac

        item.Obs = varObs

        item.Id_EstadoCivil = varId_EstadoCivil

        item.Id_CodPostal = varId_CodPostal

        item.Id_Arquivo = varId_Arquivo

        item.Id_FuncResponsavel = varId_FuncResponsavel

        item.Activo = varActivo

        item.Extra = varExtra

        item.PertenceEscola = varPertenceEscola

        item.PertenceZona = varPertenceZona

        item.Destacado = varDestacado

        item.Requisitado = varRequisitado

        item.OndeEscola = varOndeEscola

        item.OndeSituacao = varOndeSituacao

        item.DataConcProf = varDataConcProf

        item.IDEscalaoGrupo = varIDEscalaoGrupo

        item.Dr = varDr

        item.DataDR = varDataDR

        item.ClassifDR = varClassifDR

        item.ProcessoTransferido = varProcessoTransferido

        item.ExoneracaoDR = varExoneracaoDR

        item.Exoneracao = varExoneracao

        item.AposentacaoDR = varAposentacaoDR

        item.AposentacaoData = varAposentacaoData

        item.LimiteIdade = varLimiteIdade

        item.Falecimento = varFalecimento

        item.SegurancaSocial = varSegurancaSocial

        item.TipoContrato = varTipoContrato

        item.IDGrauAcademico = varIDGrauAcademico

        item.Vinculo = varVinculo

        item.Deleted = varDeleted

        item.DataEntradaEscola = varDataEntradaEscola

        item.Nacionalidade = varNacionalidade

        item.Distrito = varDistrito

        item.Concelho = varConcelho

        item.Freguesia = varFreguesia

        item.Provimento = varProvimento

        item.Escola = varEscola

        item.Situacao = varSituacao

        item.DescricaoSituacao = varDescricaoSituacao

        item.SubstituicaoTemporaria = varSubstituicaoTemporaria

        item.Acumulacao = varAcumulacao

        item.ApoioEducativo = varApoioEducativo

        item.HorasLectivas = varHorasLectivas

        item.HorasNLectivas = varHorasNLectivas

        item.IDEscolaSituacao = varIDEscolaSituacao

        item.DescontaSS = varDescontaSS

        item.TaxaSS = varTaxaSS

        item.BIVitalicio = varBIVitalicio

        item.TipoCarreira = varTipoCarreira

        item.AbonadoNestaEscola = varAbonadoNestaEscola

        item.TipoVencEscaloes = varTipoVencEscaloes

        item.NumArquivo = varNumArquivo

        item.SegundoVinculo = varSegundoVinculo

        item.CLPre = varCLPre

        item.CL1Ciclo = varCL1Ciclo

        item.CL2Ciclo = varCL2Ciclo

        item.CL3Ciclo = varCL3Ciclo

        item.CLSec = varCLSec

        item.TipoADSE = varTipoADSE

        item.ApoioPre = varApoioPre

        item.Apoio1Ciclo = varApoio1Ciclo

        item.Apoio2Ciclo = varApoio2Ciclo

        item.Apoio3Ciclo = varApoio3Ciclo

        item.ApoioSec = varApoioSec

        ' The contract dates are overwritten with whatever is passed. A row that held null before
        ' the call will hold the passed date afterwards.
        item.InicioContrato = varInicioContrato

        item.TermoContrato = varTermoContrato

        item.CodProvimentoME = varCodProvimentoME

        item.IDNovaCategoriaME = varIDNovaCategoriaME

        item.VencBaseNovaCategoriaME = varVencBaseNovaCategoriaME

        item.TaxaSSAntiga = varTaxaSSAntiga

        item.TipoIdentificacao_Me = varTipoIdentificacao_Me

        item.NumeroIdentificacao_Me = varNumeroIdentificacao_Me

        ' All columns are now assigned; the object still counts as new until the next line.
        item.VencimentoPOPH = varVencimentoPOPH

        ' Clearing IsNew is what turns Save into an update of the row named by Numproc. Without
        ' it, the blank object would be inserted as a new record.
        item.IsNew = False
        ' User name selection is the same as in Insert: request user first, thread principal
        ' otherwise.
        If System.Web.HttpContext.Current IsNot Nothing Then
            item.Save(System.Web.HttpContext.Current.User.Identity.Name)
        Else
            item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
        End If
    End Sub

#Region "Schema and Query Accessor  "
    ''' <summary>
    ''' Each accessor returns a column by its index in Schema.Columns, so these numbers depend on
    ''' the table schema's column order. Numproc is index 0, Nome 1, and so on up to Docente at 18.
    ''' A column inserted or moved in the schema shifts every later index, and the accessors then
    ''' return a different column with no error.
    ''' </summary>
    Public Shared ReadOnly Property NumprocColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    ''' <summary>
    ''' Index 1 is Nome, the first column Insert assigns, since Numproc at index 0 is left to Save.
    ''' </summary>
    Public Shared ReadOnly Property NomeColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    Public Shared ReadOnly Property SexoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    ''' <summary>
    ''' Data_Nas at index 3 and Data_NAS1 at index 4 sit next to each other, as their assignments do
    ''' in Insert.
    ''' </summary>
    Public Shared ReadOnly Property Data_NasColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    Public Shared ReadOnly Property Data_NAS1Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
    Public Shared ReadOnly Property MoradaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property
    Public Shared ReadOnly Property CodpostColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property
    Public Shared ReadOnly Property TelefColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property
    Public Shared ReadOnly Property TelemovelColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property
    Public Shared ReadOnly Property EmailColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property
    Public Shared ReadOnly Property NumecanColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(10)
        End Get
    End Property
    ''' <summary>
    ''' Numero_Bi at index 11 follows Numecan at 10, the same order in which Insert and Update
    ''' assign them. Through index 18, schema order and parameter order line up.
    ''' </summary>
    Public Shared ReadOnly Property Numero_BiColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(11)
        End Get
    End Property
    Public Shared ReadOnly Property ArquivoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(12)
        End Get
    End Property
    Public Shared ReadOnly Property Data_EmiColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(13)
        End Get
    End Property
    Public Shared ReadOnly Property Data_ValColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(14)
        End Get
    End Property
    ''' <summary>
    ''' Data_EMI1 at 15 and Data_VAL1 at 16 come after Data_Emi at 13 and Data_Val at 14, matching
    ''' the assignment sequence in both routines.
    ''' </summary>
    Public Shared ReadOnly Property Data_EMI1Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(15)
        End Get
    End Property
    Public Shared ReadOnly Property Data_VAL1Column() As TableSchema.TableColumn
        Get
            Return Schema.Columns(16)
        End Get
    End Property
    Public Shared ReadOnly Property EstadoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(17)
        End Get
    End Property
    ''' <summary>
    ''' Docente at index 18 is the last accessor in this region. It matches Docente's place right
    ''' after Estado at 17 in Insert's assignment order.
    ''' </summary>
    Public Shared ReadOnly Property DocenteColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(18)
        End Get
    End Property
#End Region


End Class
End Namespace
