' Exposes columns of the IdentAluno active record as typed properties, each reading through
' GetColumnValue and writing through SetColumnValue on the inherited ActiveRecord base. Integer,
' Boolean and DateTime columns are read as Nullable values and coalesced to 0, False or a fixed
' sentinel date. Each such value property has a companion ...HasValue property that reports and
' controls whether the column is null. String columns pass straight through with no substitution.
' Value properties are marked as XML attributes while the companions are excluded, so the XML
' holds the coalesced numbers, flags and dates but not whether those columns were null.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization

Namespace DALIDENT
Partial Public Class IdentAluno
    Inherits ActiveRecord(Of IdentAluno)

#Region "Instance Properties"
    ''' <summary>
    ''' Presence flag for the Codigo_Prof_Mae column, handled as a Nullable(Of Integer). It is
    ''' XmlIgnore, so it never appears in serialized XML, and it is the accessor here that reads or
    ''' changes whether that column is null.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Codigo_Prof_MaeHasValue() As Boolean
        Get
            ' True whenever the stored value is non-null, including a stored 0; only a null column
            ' gives False.
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Prof_Mae).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            ' The current value is read first so that setting True can tell an already-filled
            ' column from a null one and leave a filled one untouched.
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Prof_Mae)
            ' Setting False clears the column to Nothing whatever it held; for example a column
            ' holding 7 becomes null and this getter then returns False.
            If Not value Then
                SetColumnValue(Columns.Codigo_Prof_Mae, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Codigo_Prof_Mae, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Strings are passed through without any default substitution, unlike the integer, Boolean and
    ''' date accessors, so there is no HasValue companion for this column.
    ''' </summary>
    <XmlAttribute("Passaporte")> _
    Public Property Passaporte() As String
        Get
            ' No coalescing happens here; whatever the column read yields is returned unchanged.
            Return GetColumnValue(Of String)(Columns.Passaporte)
        End Get
        Set(ByVal value As String)
            ' The setter writes the given string as is, with no trimming, length or format check.
            SetColumnValue(Columns.Passaporte, value)
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through pattern as Passaporte, mapped to its own column and its own XML attribute
    ''' name.
    ''' </summary>
    <XmlAttribute("Cedula")> _
    Public Property Cedula() As String
        Get
            Return GetColumnValue(Of String)(Columns.Cedula)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Cedula, value)
        End Set
    End Property

    ''' <summary>
    ''' Integer view of a nullable column: reads return 0 for null, so a stored 0 and an unset
    ''' column look the same here; NElementosAgregadoHasValue tells them apart.
    ''' </summary>
    <XmlAttribute("NElementosAgregado")> _
    Public Property NElementosAgregado() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NElementosAgregado)
            ' Worked example: column null gives 0, column 4 gives 4.
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            ' Any Integer written here is stored as a non-null value, so this setter cannot clear
            ' the column; only NElementosAgregadoHasValue = False does.
            SetColumnValue(Columns.NElementosAgregado, value)
        End Set
    End Property

    ''' <summary>
    ''' Order of calls matters with the companion: setting NElementosAgregado to 5 and then
    ''' NElementosAgregadoHasValue to True keeps 5, but setting the flag to False afterwards nulls
    ''' the column and the next read returns 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property NElementosAgregadoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.NElementosAgregado).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NElementosAgregado)
            If Not value Then
                SetColumnValue(Columns.NElementosAgregado, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.NElementosAgregado, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because this attribute is serialized from the coalesced getter while NFiscalHasValue is
    ''' XmlIgnore, a null column is written to XML as 0, and deserializing that XML calls this
    ''' setter with 0, leaving the column non-null.
    ''' </summary>
    <XmlAttribute("NFiscal")> _
    Public Property NFiscal() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscal)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            ' Stores the Integer unchecked; negative values and 0 are kept like any other number.
            SetColumnValue(Columns.NFiscal, value)
        End Set
    End Property

    ''' <summary>
    ''' To reproduce a null NFiscal after XML deserialization, this flag must be set to False
    ''' explicitly, since the serializer skips it.
    ''' </summary>
    <XmlIgnore()> _
    Public Property NFiscalHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscal).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscal)
            If Not value Then
                ' Clearing here is the one way to return NFiscal to null once any number has been
                ' written.
                SetColumnValue(Columns.NFiscal, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.NFiscal, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Code that tests NFiscalPAI = 0 matches both a stored zero and a null column; test
    ''' NFiscalPAIHasValue when the difference matters.
    ''' </summary>
    <XmlAttribute("NFiscalPAI")> _
    Public Property NFiscalPAI() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscalPAI)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.NFiscalPAI, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NFiscalPAIHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscalPAI).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscalPAI)
            ' False nulls NFiscalPAI even if it held a real number, so this should not be set
            ' False just to express the value 0.
            If Not value Then
                SetColumnValue(Columns.NFiscalPAI, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.NFiscalPAI, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same nullable-integer pattern as NFiscalPAI, on its own column; the two are read and written
    ''' independently.
    ''' </summary>
    <XmlAttribute("NFiscalMAE")> _
    Public Property NFiscalMAE() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscalMAE)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.NFiscalMAE, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NFiscalMAEHasValue() As Boolean
        Get
            ' Reports only null versus non-null and ignores the number itself.
            If GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscalMAE).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NFiscalMAE)
            If Not value Then
                SetColumnValue(Columns.NFiscalMAE, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.NFiscalMAE, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter returns 0 for null, so the value alone cannot show whether this key column has
    ''' been set; check Id_Nacionalidade_PaiHasValue first.
    ''' </summary>
    <XmlAttribute("Id_Nacionalidade_Pai")> _
    Public Property Id_Nacionalidade_Pai() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade_Pai)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_Nacionalidade_Pai, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Nacionalidade_PaiHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade_Pai).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade_Pai)
            If Not value Then
                ' Writing Nothing here is what makes the column null again after a number was
                ' stored.
                SetColumnValue(Columns.Id_Nacionalidade_Pai, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Id_Nacionalidade_Pai, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Independent of Id_Nacionalidade_Pai: each property touches only its own column, so setting
    ''' one leaves the other's value and null state as they were.
    ''' </summary>
    <XmlAttribute("Id_Nacionalidade_Mae")> _
    Public Property Id_Nacionalidade_Mae() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade_Mae)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_Nacionalidade_Mae, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Nacionalidade_MaeHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade_Mae).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade_Mae)
            If Not value Then
                SetColumnValue(Columns.Id_Nacionalidade_Mae, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Id_Nacionalidade_Mae, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads coalesce null to 0; writes always store a non-null Integer.
    ''' Id_Freguesia_Residencia_Antiga is a separate column and is not updated when this one
    ''' changes.
    ''' </summary>
    <XmlAttribute("Id_Freguesia_Residencia")> _
    Public Property Id_Freguesia_Residencia() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Freguesia_Residencia)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_Freguesia_Residencia, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Freguesia_ResidenciaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Freguesia_Residencia).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Freguesia_Residencia)
            If Not value Then
                SetColumnValue(Columns.Id_Freguesia_Residencia, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' A previously null column becomes 0 here, so the getter result is unchanged (0
                ' before and after) and only the companion flag flips to True.
                SetColumnValue(Columns.Id_Freguesia_Residencia, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same coalesce-on-read, store-as-given-on-write rule as the other integer
    ''' columns; Id_SituacaoEmp_Mae is a separate column.
    ''' </summary>
    <XmlAttribute("Id_SituacaoEmp_Pai")> _
    Public Property Id_SituacaoEmp_Pai() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_SituacaoEmp_Pai)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_SituacaoEmp_Pai, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_SituacaoEmp_PaiHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_SituacaoEmp_Pai).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_SituacaoEmp_Pai)
            If Not value Then
                SetColumnValue(Columns.Id_SituacaoEmp_Pai, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Id_SituacaoEmp_Pai, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Id_SituacaoEmp_Mae")> _
    Public Property Id_SituacaoEmp_Mae() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_SituacaoEmp_Mae)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_SituacaoEmp_Mae, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_SituacaoEmp_MaeHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_SituacaoEmp_Mae).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_SituacaoEmp_Mae)
            If Not value Then
                SetColumnValue(Columns.Id_SituacaoEmp_Mae, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Id_SituacaoEmp_Mae, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 0; after Id_Naturalidade_MaeHasValue = True on a null column the stored value
    ''' is 0 and the flag reads True.
    ''' </summary>
    <XmlAttribute("Id_Naturalidade_Mae")> _
    Public Property Id_Naturalidade_Mae() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade_Mae)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_Naturalidade_Mae, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Naturalidade_MaeHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade_Mae).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade_Mae)
            If Not value Then
                SetColumnValue(Columns.Id_Naturalidade_Mae, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Id_Naturalidade_Mae, 0)
            End If
        End Set
    End Property

    <XmlAttribute("Id_Naturalidade_Pai")> _
    Public Property Id_Naturalidade_Pai() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade_Pai)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_Naturalidade_Pai, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Naturalidade_PaiHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade_Pai).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade_Pai)
            If Not value Then
                ' Sets the column to Nothing regardless of its previous value; setting False twice
                ' leaves it null.
                SetColumnValue(Columns.Id_Naturalidade_Pai, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Id_Naturalidade_Pai, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean view of a nullable column: three stored states (True, False, null) collapse to two
    ''' on read, with null reported as False.
    ''' </summary>
    <XmlAttribute("Falecido_Pai")> _
    Public Property Falecido_Pai() As Boolean
        Get
            Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Falecido_Pai)
            ' Worked example: column null gives False, column True gives True, column False gives
            ' False.
            If Not valueInDb.HasValue Then Return False Else Return valueInDb.Value
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.Falecido_Pai, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Falecido_PaiHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Boolean))(Columns.Falecido_Pai).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Falecido_Pai)
            If Not value Then
                SetColumnValue(Columns.Falecido_Pai, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' For a Boolean column the placeholder is False, so Falecido_Pai still reads False
                ' afterwards; what changes is that Falecido_PaiHasValue now returns True.
                SetColumnValue(Columns.Falecido_Pai, False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Separate column from Falecido_Pai with the same three-to-two collapse on read; each is set
    ''' and cleared on its own.
    ''' </summary>
    <XmlAttribute("Falecido_Mae")> _
    Public Property Falecido_Mae() As Boolean
        Get
            Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Falecido_Mae)
            If Not valueInDb.HasValue Then Return False Else Return valueInDb.Value
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.Falecido_Mae, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Falecido_MaeHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Boolean))(Columns.Falecido_Mae).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Falecido_Mae)
            If Not value Then
                SetColumnValue(Columns.Falecido_Mae, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Falecido_Mae, False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column coalesced to 0 on read, paired with SubsidioEntidadeHasValue; SubsidioNumero
    ''' next to it is a string and has no such companion.
    ''' </summary>
    <XmlAttribute("SubsidioEntidade")> _
    Public Property SubsidioEntidade() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.SubsidioEntidade)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.SubsidioEntidade, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property SubsidioEntidadeHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.SubsidioEntidade).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.SubsidioEntidade)
            If Not value Then
                SetColumnValue(Columns.SubsidioEntidade, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.SubsidioEntidade, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String pass-through; an unset value is not replaced by an empty string here.
    ''' </summary>
    <XmlAttribute("SubsidioNumero")> _
    Public Property SubsidioNumero() As String
        Get
            Return GetColumnValue(Of String)(Columns.SubsidioNumero)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.SubsidioNumero, value)
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as given; this setter does no check of content or length.
    ''' </summary>
    <XmlAttribute("Nib")> _
    Public Property Nib() As String
        Get
            Return GetColumnValue(Of String)(Columns.Nib)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Nib, value)
        End Set
    End Property

    ''' <summary>
    ''' Email_Pai and Email_Mae are independent string columns with no format validation in these
    ''' accessors.
    ''' </summary>
    <XmlAttribute("Email_Pai")> _
    Public Property Email_Pai() As String
        Get
            Return GetColumnValue(Of String)(Columns.Email_Pai)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Email_Pai, value)
        End Set
    End Property

    <XmlAttribute("Email_Mae")> _
    Public Property Email_Mae() As String
        Get
            Return GetColumnValue(Of String)(Columns.Email_Mae)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Email_Mae, value)
        End Set
    End Property

    ''' <summary>
    ''' Telemovel_Pai is stored as a string, so leading zeros or symbols in the value survive
    ''' unchanged.
    ''' </summary>
    <XmlAttribute("Telemovel_Pai")> _
    Public Property Telemovel_Pai() As String
        Get
            Return GetColumnValue(Of String)(Columns.Telemovel_Pai)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Telemovel_Pai, value)
        End Set
    End Property

    <XmlAttribute("Telemovel_Mae")> _
    Public Property Telemovel_Mae() As String
        Get
            Return GetColumnValue(Of String)(Columns.Telemovel_Mae)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Telemovel_Mae, value)
        End Set
    End Property

    ''' <summary>
    ''' Integer key coalesced to 0 on read; Id_TipoDocIdentHasValue distinguishes an unset column
    ''' from a stored 0.
    ''' </summary>
    <XmlAttribute("Id_TipoDocIdent")> _
    Public Property Id_TipoDocIdent() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_TipoDocIdent)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_TipoDocIdent, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_TipoDocIdentHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_TipoDocIdent).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_TipoDocIdent)
            If Not value Then
                SetColumnValue(Columns.Id_TipoDocIdent, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Id_TipoDocIdent, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NArquivoMorto is held as a string rather than a number, so its content is not parsed or
    ''' validated here.
    ''' </summary>
    <XmlAttribute("NArquivoMorto")> _
    Public Property NArquivoMorto() As String
        Get
            Return GetColumnValue(Of String)(Columns.NArquivoMorto)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.NArquivoMorto, value)
        End Set
    End Property

    ''' <summary>
    ''' Pass-through string; nothing here ties OutroDocIdent to Id_TipoDocIdent, each is written on
    ''' its own.
    ''' </summary>
    <XmlAttribute("OutroDocIdent")> _
    Public Property OutroDocIdent() As String
        Get
            Return GetColumnValue(Of String)(Columns.OutroDocIdent)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.OutroDocIdent, value)
        End Set
    End Property

    ''' <summary>
    ''' NumeroProcesso reads 0 when null; code that needs to know whether a number was assigned must
    ''' use NumeroProcessoHasValue.
    ''' </summary>
    <XmlAttribute("NumeroProcesso")> _
    Public Property NumeroProcesso() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroProcesso)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.NumeroProcesso, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property NumeroProcessoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroProcesso).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.NumeroProcesso)
            If Not value Then
                SetColumnValue(Columns.NumeroProcesso, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' A null column gets 0, which the getter already returned, so only the presence
                ' flag changes.
                SetColumnValue(Columns.NumeroProcesso, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column coalesced to 0; the setter stores any Integer without checking it against
    ''' another table.
    ''' </summary>
    <XmlAttribute("Fk_Escola")> _
    Public Property Fk_Escola() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Escola, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_EscolaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Escola)
            If Not value Then
                SetColumnValue(Columns.Fk_Escola, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Fk_Escola, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable Boolean read as False when null, paired with BoletimVacinasActualizadoHasValue for
    ''' the three-state case.
    ''' </summary>
    <XmlAttribute("BoletimVacinasActualizado")> _
    Public Property BoletimVacinasActualizado() As Boolean
        Get
            Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.BoletimVacinasActualizado)
            If Not valueInDb.HasValue Then Return False Else Return valueInDb.Value
        End Get
        Set(ByVal value As Boolean)
            SetColumnValue(Columns.BoletimVacinasActualizado, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property BoletimVacinasActualizadoHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Boolean))(Columns.BoletimVacinasActualizado).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.BoletimVacinasActualizado)
            If Not value Then
                SetColumnValue(Columns.BoletimVacinasActualizado, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.BoletimVacinasActualizado, False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime view of a nullable column: a null column reads as a fixed sentinel date built in
    ''' the getter, not DateTime.MinValue, so callers comparing against DateTime.MinValue will not
    ''' detect an unset column.
    ''' </summary>
    <XmlAttribute("DataProximaVacina")> _
    Public Property DataProximaVacina() As DateTime
        Get
            ' result receives either the stored date or the sentinel, and is returned once at the
            ' end.
            Dim result As DateTime
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataProximaVacina)
            If Not valueInDb.HasValue Then
                ' A new sentinel is built on every read; DateTime is a value type, so callers get
                ' their own copy either way.
                result = New DateTime(1900, 1, 1)
            Else
                result = valueInDb.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            ' The setter stores the DateTime as given, including its time part.
            SetColumnValue(Columns.DataProximaVacina, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataProximaVacinaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.DataProximaVacina).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataProximaVacina)
            If Not value Then
                SetColumnValue(Columns.DataProximaVacina, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' Uses the same sentinel as the getter, so switching this flag to True on a null
                ' column leaves DataProximaVacina reading the same date; only the flag changes,
                ' and the column now holds that sentinel.
                SetColumnValue(Columns.DataProximaVacina, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same sentinel rule as DataProximaVacina: a null column reads as the fixed date from the
    ''' getter, and ValidadeDocIdentHasValue is the reliable test for whether a date was stored.
    ''' </summary>
    <XmlAttribute("ValidadeDocIdent")> _
    Public Property ValidadeDocIdent() As DateTime
        Get
            Dim result As DateTime
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ValidadeDocIdent)
            If Not valueInDb.HasValue Then
                ' The sentinel is earlier than any current clock reading, so a null column
                ' compared with DateTime.Now looks like a date already past.
                result = New DateTime(1900, 1, 1)
            Else
                result = valueInDb.Value
            End If
            Return result
        End Get
        Set(ByVal value As DateTime)
            SetColumnValue(Columns.ValidadeDocIdent, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ValidadeDocIdentHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of DateTime))(Columns.ValidadeDocIdent).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.ValidadeDocIdent)
            If Not value Then
                SetColumnValue(Columns.ValidadeDocIdent, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' Writes the sentinel itself, so after this call the stored value and the
                ' coalesced read agree and ValidadeDocIdentHasValue is True.
                SetColumnValue(Columns.ValidadeDocIdent, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' String pass-through; EntidadeEmpregadoraPai and EntidadeEmpregadoraMae are separate columns
    ''' written independently.
    ''' </summary>
    <XmlAttribute("EntidadeEmpregadoraPai")> _
    Public Property EntidadeEmpregadoraPai() As String
        Get
            Return GetColumnValue(Of String)(Columns.EntidadeEmpregadoraPai)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.EntidadeEmpregadoraPai, value)
        End Set
    End Property

    <XmlAttribute("EntidadeEmpregadoraMae")> _
    Public Property EntidadeEmpregadoraMae() As String
        Get
            Return GetColumnValue(Of String)(Columns.EntidadeEmpregadoraMae)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.EntidadeEmpregadoraMae, value)
        End Set
    End Property

    ''' <summary>
    ''' Iban is stored as given; no structure or checksum check happens in this setter.
    ''' </summary>
    <XmlAttribute("Iban")> _
    Public Property Iban() As String
        Get
            Return GetColumnValue(Of String)(Columns.Iban)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Iban, value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as a plain string, independent of Iban and Nib; changing one of these leaves the
    ''' others as they were.
    ''' </summary>
    <XmlAttribute("Swift_Bic")> _
    Public Property Swift_Bic() As String
        Get
            Return GetColumnValue(Of String)(Columns.Swift_Bic)
        End Get
        Set(ByVal value As String)
            SetColumnValue(Columns.Swift_Bic, value)
        End Set
    End Property

    ''' <summary>
    ''' Separate column from Id_Freguesia_Residencia; writing either never copies its value into the
    ''' other.
    ''' </summary>
    <XmlAttribute("Id_Freguesia_Residencia_Antiga")> _
    Public Property Id_Freguesia_Residencia_Antiga() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Freguesia_Residencia_Antiga)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Id_Freguesia_Residencia_Antiga, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_Freguesia_Residencia_AntigaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Freguesia_Residencia_Antiga).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Freguesia_Residencia_Antiga)
            If Not value Then
                SetColumnValue(Columns.Id_Freguesia_Residencia_Antiga, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Id_Freguesia_Residencia_Antiga, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column coalesced to 0 on read; Fk_ProvinciaHasValue separates unset from a stored 0.
    ''' </summary>
    <XmlAttribute("Fk_Provincia")> _
    Public Property Fk_Provincia() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Provincia)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Provincia, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_ProvinciaHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Provincia).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Provincia)
            If Not value Then
                SetColumnValue(Columns.Fk_Provincia, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Fk_Provincia, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fk_Municipio is written on its own; the setter does not consult Fk_Provincia or clear it.
    ''' </summary>
    <XmlAttribute("Fk_Municipio")> _
    Public Property Fk_Municipio() As Integer
        Get
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Municipio)
            If Not valueInDb.HasValue Then Return 0 Else Return valueInDb.Value
        End Get
        Set(ByVal value As Integer)
            SetColumnValue(Columns.Fk_Municipio, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Fk_MunicipioHasValue() As Boolean
        Get
            If GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Municipio).HasValue Then Return True Else Return False
        End Get
        Set(ByVal value As Boolean)
            ' As with the other integer companions, False nulls the column and True only fills a
            ' null column with 0, leaving a stored number untouched.
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Fk_Municipio)
            If Not value Then
                SetColumnValue(Columns.Fk_Municipio, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Fk_Municipio, 0)
            End If
        End Set
    End Property

#End Region
End Class
End Namespace
