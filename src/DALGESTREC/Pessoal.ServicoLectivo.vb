' Exposes nullable columns of a Pessoal active record as plain typed properties. Integer and
' Boolean columns read a database null as 0 or False, while text columns return the stored value
' with no default. Most Integer and Boolean columns come as a pair: a value property serialized as
' an XML attribute, and an XmlIgnore companion ending in HasValue that reports whether the column
' is null and can change that. Every read and write goes through the base ActiveRecord
' GetColumnValue and SetColumnValue calls, keyed by Columns entries, so the record's column store
' is the only state and these properties hold no fields. Because a value getter turns null into 0
' or False, callers that must tell "unset" from zero check the HasValue companion first.
Option Strict On
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization

Namespace DALGESTREC
    Partial Public Class Pessoal
        Inherits ActiveRecord(Of Pessoal)

#Region "Props"

        ''' <summary>
        ''' Reports and controls whether the Nacionalidade column is null, and is kept out of XML
        ''' output. Reading it never changes the record. Writing False clears the column. Writing
        ''' True only fills a null column with a placeholder 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property NacionalidadeHasValue() As Boolean
            Get
                ' The column is read as Nullable(Of Integer), so a database null comes back as an
                ' empty Nullable. The getter reports only whether a value is stored, never the
                ' value itself.
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Nacionalidade).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The current value is read before any write, so that switching the flag on can
                ' tell a stored number from a null.
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Nacionalidade)
                ' False clears the column to null whatever it held. For example, a stored 12
                ' becomes null, and the getter then returns False.
                If Not value Then
                    SetColumnValue(Columns.Nacionalidade, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    ' Writing 0 makes the column non-null, so HasValue reads True right after this
                    ' call. Once stored, this placeholder cannot be told apart from a real 0.
                    SetColumnValue(Columns.Nacionalidade, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Integer view of Distrito, serialized as the XML attribute "Distrito". A null column is
        ''' therefore written out as Distrito="0", and the XML gives no sign that the column was
        ''' empty.
        ''' </summary>
        <XmlAttribute("Distrito")> _
        Public Property Distrito() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Distrito)
                ' Null maps to 0. A null column returns 0, and a stored 11 returns 11.
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                ' The Integer is written straight through, so any assignment, even 0, leaves the
                ' column non-null. Assigning 0 to a null column does not change what the getter
                ' returns, but it does flip DistritoHasValue from False to True.
                SetColumnValue(Columns.Distrito, value)
            End Set
        End Property

        ''' <summary>
        ''' Trace for this flag: with a null column, setting True stores 0, so Distrito reads 0 and
        ''' this reads True. Setting False then returns the column to null, and Distrito still reads
        ''' 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property DistritoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Distrito).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The read happens whatever value is, but only the True branch uses it.
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Distrito)
                If Not value Then
                    SetColumnValue(Columns.Distrito, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Distrito, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same null-to-0 mapping as Distrito. Code that must treat a stored 0 as a real Concelho
        ''' should check ConcelhoHasValue rather than compare the value with 0.
        ''' </summary>
        <XmlAttribute("Concelho")> _
        Public Property Concelho() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Concelho)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Concelho, value)
            End Set
        End Property

        ''' <summary>
        ''' Order of calls matters. Setting this to True after Concelho = 9 keeps 9. Setting it to
        ''' False after that assignment drops the 9 back to null. Setting it to False before the
        ''' assignment has no lasting effect, because the assignment makes the column non-null
        ''' again.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ConcelhoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Concelho).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Concelho)
                If Not value Then
                    SetColumnValue(Columns.Concelho, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Concelho, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' On an XML round trip, XmlSerializer writes the getter's 0 for a null column. Reading
        ''' that document back calls this setter with 0, so a Freguesia that started as null comes
        ''' back stored as 0.
        ''' </summary>
        <XmlAttribute("Freguesia")> _
        Public Property Freguesia() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Freguesia)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Freguesia, value)
            End Set
        End Property

        ''' <summary>
        ''' Returns True for any stored number, including 0 and negatives. Only a database null
        ''' gives False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property FreguesiaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Freguesia).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' When value is False this read is not needed, because the following branch clears
                ' the column unconditionally.
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Freguesia)
                If Not value Then
                    SetColumnValue(Columns.Freguesia, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Freguesia, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Provimento follows the same pattern. The getter always returns an Integer, so callers
        ''' never receive Nothing, even when the row has no value.
        ''' </summary>
        <XmlAttribute("Provimento")> _
        Public Property Provimento() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Provimento)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Provimento, value)
            End Set
        End Property

        ''' <summary>
        ''' With Provimento holding 3, setting this to True keeps 3. Only a null column receives the
        ''' placeholder 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ProvimentoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Provimento).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Provimento)
                If Not value Then
                    SetColumnValue(Columns.Provimento, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Provimento, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Escola is read and written as a plain Integer. This code does not check that the number
        ''' matches any other record.
        ''' </summary>
        <XmlAttribute("Escola")> _
        Public Property Escola() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Escola)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Escola, value)
            End Set
        End Property

        ''' <summary>
        ''' The flag is excluded from XML, so whether Escola was null cannot be recovered from
        ''' serialized output.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EscolaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Escola).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Escola)
                If Not value Then
                    SetColumnValue(Columns.Escola, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Escola, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Situacao maps null to 0, like the other Integer columns.
        ''' </summary>
        <XmlAttribute("Situacao")> _
        Public Property Situacao() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Situacao)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Situacao, value)
            End Set
        End Property

        ''' <summary>
        ''' Set to False to store a database null for Situacao. Assigning Situacao itself can only
        ''' store numbers, never null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property SituacaoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Situacao).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Situacao)
                If Not value Then
                    SetColumnValue(Columns.Situacao, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Situacao, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Text column read with no default, unlike the Integer and Boolean properties. The getter
        ''' returns whatever the record holds for DescricaoSituacao, and the setter stores the given
        ''' string as is, including Nothing. No HasValue flag is paired with it.
        ''' </summary>
        <XmlAttribute("DescricaoSituacao")> _
        Public Property DescricaoSituacao() As String
            Get
                Return GetColumnValue(Of String)(Columns.DescricaoSituacao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.DescricaoSituacao, value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean column where null reads as False, so False can mean either a stored False or no
        ''' value. XmlSerializer writes the attribute as "false" in both cases.
        ''' </summary>
        <XmlAttribute("SubstituicaoTemporaria")> _
        Public Property SubstituicaoTemporaria() As Boolean
            Get
                Dim ret As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SubstituicaoTemporaria)
                If Not ret.HasValue Then
                    Return False
                Else
                    ' A stored True or False is returned as is. Only the null case is replaced.
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Boolean)
                ' Assigning either True or False makes the column non-null. A False assigned to a
                ' null column therefore changes SubstituicaoTemporariaHasValue but not what this
                ' getter returns.
                SetColumnValue(Columns.SubstituicaoTemporaria, value)
            End Set
        End Property

        ''' <summary>
        ''' Null flag for the Boolean column. The value is read as Nullable(Of Boolean), not
        ''' Integer.
        ''' </summary>
        <XmlIgnore()> _
        Public Property SubstituicaoTemporariaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.SubstituicaoTemporaria).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.SubstituicaoTemporaria)
                If Not value Then
                    ' Clearing writes Nothing, which leaves the column null rather than False.
                    SetColumnValue(Columns.SubstituicaoTemporaria, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    ' Switching the flag on for a null column stores False, not True. The flag
                    ' becomes set while SubstituicaoTemporaria still reads False.
                    SetColumnValue(Columns.SubstituicaoTemporaria, False)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Acumulacao is free text passed straight through in both directions, with no trimming or
        ''' default.
        ''' </summary>
        <XmlAttribute("Acumulacao")> _
        Public Property Acumulacao() As String
            Get
                Return GetColumnValue(Of String)(Columns.Acumulacao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Acumulacao, value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean column where null reads as False. Serialized as the attribute "ApoioEducativo".
        ''' </summary>
        <XmlAttribute("ApoioEducativo")> _
        Public Property ApoioEducativo() As Boolean
            Get
                Dim ret As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ApoioEducativo)
                If Not ret.HasValue Then
                    Return False
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.ApoioEducativo, value)
            End Set
        End Property

        ''' <summary>
        ''' Trace: with a null column, setting True stores False, so this reads True and
        ''' ApoioEducativo reads False. Setting False afterwards makes the column null again.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ApoioEducativoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.ApoioEducativo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.ApoioEducativo)
                If Not value Then
                    SetColumnValue(Columns.ApoioEducativo, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.ApoioEducativo, False)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Stores any Integer passed in. No range check is made here, so negative values reach the
        ''' column unchanged.
        ''' </summary>
        <XmlAttribute("HorasLectivas")> _
        Public Property HorasLectivas() As Integer
            Get
                ' As with the other Integer columns, a null is reported as 0 instead of Nothing.
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.HorasLectivas)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.HorasLectivas, value)
            End Set
        End Property

        ''' <summary>
        ''' Lets callers tell "HorasLectivas not recorded" apart from a recorded 0.
        ''' </summary>
        <XmlIgnore()> _
        Public Property HorasLectivasHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.HorasLectivas).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.HorasLectivas)
                If Not value Then
                    SetColumnValue(Columns.HorasLectivas, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.HorasLectivas, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Read and written independently of HorasLectivas. This code does not sum or compare the
        ''' two.
        ''' </summary>
        <XmlAttribute("HorasNLectivas")> _
        Public Property HorasNLectivas() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.HorasNLectivas)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.HorasNLectivas, value)
            End Set
        End Property

        ''' <summary>
        ''' The placeholder is 0 here too, so switching the flag on does not change what
        ''' HorasNLectivas returns.
        ''' </summary>
        <XmlIgnore()> _
        Public Property HorasNLectivasHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.HorasNLectivas).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.HorasNLectivas)
                If Not value Then
                    SetColumnValue(Columns.HorasNLectivas, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.HorasNLectivas, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' The 0 returned for null is an ordinary Integer. Code comparing IDEscolaSituacao with
        ''' other ids cannot tell it from a stored 0 without checking IDEscolaSituacaoHasValue.
        ''' </summary>
        <XmlAttribute("IDEscolaSituacao")> _
        Public Property IDEscolaSituacao() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDEscolaSituacao)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.IDEscolaSituacao, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting False is the only way in this code to store null for IDEscolaSituacao.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IDEscolaSituacaoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.IDEscolaSituacao).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDEscolaSituacao)
                If Not value Then
                    SetColumnValue(Columns.IDEscolaSituacao, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.IDEscolaSituacao, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Boolean column where null reads as False. This setter can store only True or False,
        ''' never null.
        ''' </summary>
        <XmlAttribute("DescontaSS")> _
        Public Property DescontaSS() As Boolean
            Get
                Dim ret As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.DescontaSS)
                If Not ret.HasValue Then
                    Return False
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.DescontaSS, value)
            End Set
        End Property

        ''' <summary>
        ''' With DescontaSS holding True, setting this flag to True keeps True. Setting it to False
        ''' erases the value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property DescontaSSHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.DescontaSS).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Read as Nullable(Of Boolean), matching the column type used by the DescontaSS
                ' getter.
                Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.DescontaSS)
                If Not value Then
                    SetColumnValue(Columns.DescontaSS, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.DescontaSS, False)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Read through Nullable(Of Integer), so this property only carries whole numbers.
        ''' </summary>
        <XmlAttribute("TaxaSS")> _
        Public Property TaxaSS() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TaxaSS)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.TaxaSS, value)
            End Set
        End Property

        ''' <summary>
        ''' Switching on from null stores TaxaSS as 0, and the getter gives the same 0 it gave for
        ''' null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property TaxaSSHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.TaxaSS).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' When this read finds an existing TaxaSS, setting the flag to True writes
                ' nothing.
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TaxaSS)
                If Not value Then
                    SetColumnValue(Columns.TaxaSS, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.TaxaSS, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Boolean column where null reads as False. Serialized as the attribute "BIVitalicio".
        ''' </summary>
        <XmlAttribute("BIVitalicio")> _
        Public Property BIVitalicio() As Boolean
            Get
                Dim ret As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.BIVitalicio)
                If Not ret.HasValue Then
                    Return False
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.BIVitalicio, value)
            End Set
        End Property

        ''' <summary>
        ''' The flag and the value describe the same column. Setting this to False, then setting
        ''' BIVitalicio = True, leaves the column True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property BIVitalicioHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.BIVitalicio).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.BIVitalicio)
                If Not value Then
                    SetColumnValue(Columns.BIVitalicio, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    ' The placeholder for Boolean columns is False, matching what the getter
                    ' already returns for null.
                    SetColumnValue(Columns.BIVitalicio, False)
                End If
            End Set
        End Property
        ''' <summary>
        ''' TipoCarreira maps null to 0. The Integer is stored as given, with no check against a
        ''' list of allowed values.
        ''' </summary>
        <XmlAttribute("TipoCarreira")> _
        Public Property TipoCarreira() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoCarreira)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.TipoCarreira, value)
            End Set
        End Property

        ''' <summary>
        ''' Trace: with a null column, reading this gives False and TipoCarreira gives 0. Setting
        ''' True stores 0, and then this reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property TipoCarreiraHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.TipoCarreira).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoCarreira)
                If Not value Then
                    SetColumnValue(Columns.TipoCarreira, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.TipoCarreira, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Boolean column where null reads as False. Assigning either value fixes the column as
        ''' non-null.
        ''' </summary>
        <XmlAttribute("AbonadoNestaEscola")> _
        Public Property AbonadoNestaEscola() As Boolean
            Get
                Dim ret As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.AbonadoNestaEscola)
                If Not ret.HasValue Then
                    Return False
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Boolean)
                SetColumnValue(Columns.AbonadoNestaEscola, value)
            End Set
        End Property

        ''' <summary>
        ''' Switching this on for a null column stores False, so AbonadoNestaEscola still reads
        ''' False until it is assigned True directly.
        ''' </summary>
        <XmlIgnore()> _
        Public Property AbonadoNestaEscolaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Boolean))(Columns.AbonadoNestaEscola).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.AbonadoNestaEscola)
                If Not value Then
                    ' Clearing leaves the column null, and the getter goes back to its False
                    ' default.
                    SetColumnValue(Columns.AbonadoNestaEscola, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.AbonadoNestaEscola, False)
                End If
            End Set
        End Property
        ''' <summary>
        ''' TipoVencEscaloes maps null to 0 and writes any Integer directly.
        ''' </summary>
        <XmlAttribute("TipoVencEscaloes")> _
        Public Property TipoVencEscaloes() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoVencEscaloes)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.TipoVencEscaloes, value)
            End Set
        End Property

        ''' <summary>
        ''' The flag for TipoVencEscaloes is excluded from XML, like the other HasValue properties.
        ''' </summary>
        <XmlIgnore()> _
        Public Property TipoVencEscaloesHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.TipoVencEscaloes).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoVencEscaloes)
                If Not value Then
                    SetColumnValue(Columns.TipoVencEscaloes, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.TipoVencEscaloes, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Stored as text, so leading zeros and non-digit characters in NumArquivo are kept exactly
        ''' as given.
        ''' </summary>
        <XmlAttribute("NumArquivo")> _
        Public Property NumArquivo() As String
            Get
                Return GetColumnValue(Of String)(Columns.NumArquivo)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.NumArquivo, value)
            End Set
        End Property

        ''' <summary>
        ''' Null maps to 0, so a record with no SegundoVinculo and one with a stored 0 look the same
        ''' through this getter.
        ''' </summary>
        <XmlAttribute("SegundoVinculo")> _
        Public Property SegundoVinculo() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.SegundoVinculo)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.SegundoVinculo, value)
            End Set
        End Property

        ''' <summary>
        ''' Check this before using SegundoVinculo when 0 must not count as a stored value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property SegundoVinculoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.SegundoVinculo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.SegundoVinculo)
                If Not value Then
                    SetColumnValue(Columns.SegundoVinculo, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.SegundoVinculo, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' CLPre maps null to 0. This code does not link it to CL1Ciclo, CL2Ciclo, CL3Ciclo or
        ''' CLSec, so each is read and written independently.
        ''' </summary>
        <XmlAttribute("CLPre")> _
        Public Property CLPre() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CLPre)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.CLPre, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting False writes a database null for CLPre. Setting True leaves any stored number
        ''' alone.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CLPreHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.CLPre).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CLPre)
                If Not value Then
                    SetColumnValue(Columns.CLPre, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.CLPre, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same Integer mapping as CLPre. For example, a null CL1Ciclo reads 0, and after CL1Ciclo
        ''' = 4 it reads 4.
        ''' </summary>
        <XmlAttribute("CL1Ciclo")> _
        Public Property CL1Ciclo() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CL1Ciclo)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.CL1Ciclo, value)
            End Set
        End Property

        ''' <summary>
        ''' A stored 0 and a placeholder 0 both make this return True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CL1CicloHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.CL1Ciclo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CL1Ciclo)
                If Not value Then
                    SetColumnValue(Columns.CL1Ciclo, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.CL1Ciclo, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' CL2Ciclo is serialized as the attribute "CL2Ciclo", and null is written as 0.
        ''' </summary>
        <XmlAttribute("CL2Ciclo")> _
        Public Property CL2Ciclo() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CL2Ciclo)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.CL2Ciclo, value)
            End Set
        End Property

        ''' <summary>
        ''' Clearing with False followed by reading CL2Ciclo gives 0, the same as before the column
        ''' was ever filled.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CL2CicloHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.CL2Ciclo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CL2Ciclo)
                If Not value Then
                    SetColumnValue(Columns.CL2Ciclo, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.CL2Ciclo, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' CL3Ciclo follows the same read and write rules as the other CL columns.
        ''' </summary>
        <XmlAttribute("CL3Ciclo")> _
        Public Property CL3Ciclo() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CL3Ciclo)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.CL3Ciclo, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting the flag to True twice in a row changes the column at most once, on the first
        ''' call when it was null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CL3CicloHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.CL3Ciclo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CL3Ciclo)
                If Not value Then
                    SetColumnValue(Columns.CL3Ciclo, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.CL3Ciclo, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' CLSec maps null to 0 and stores any Integer directly.
        ''' </summary>
        <XmlAttribute("CLSec")> _
        Public Property CLSec() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CLSec)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.CLSec, value)
            End Set
        End Property

        ''' <summary>
        ''' Because the flag is not serialized, a deserialized record reports True here whenever the
        ''' CLSec attribute was present.
        ''' </summary>
        <XmlIgnore()> _
        Public Property CLSecHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.CLSec).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.CLSec)
                If Not value Then
                    SetColumnValue(Columns.CLSec, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.CLSec, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' TipoADSE is stored as an Integer, with null read back as 0.
        ''' </summary>
        <XmlAttribute("TipoADSE")> _
        Public Property TipoADSE() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoADSE)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.TipoADSE, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting True on a null TipoADSE stores 0, which the getter already returned, so only
        ''' this flag changes.
        ''' </summary>
        <XmlIgnore()> _
        Public Property TipoADSEHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.TipoADSE).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.TipoADSE)
                If Not value Then
                    ' Nothing clears the column, so the TipoADSE getter falls back to 0.
                    SetColumnValue(Columns.TipoADSE, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.TipoADSE, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' ApoioPre is read and written independently of the CL columns. This code keeps no
        ''' relation between them.
        ''' </summary>
        <XmlAttribute("ApoioPre")> _
        Public Property ApoioPre() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.ApoioPre)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.ApoioPre, value)
            End Set
        End Property

        ''' <summary>
        ''' Returns False only for a database null in ApoioPre, and True for every stored number.
        ''' </summary>
        <XmlIgnore()> _
        Public Property ApoioPreHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.ApoioPre).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.ApoioPre)
                If Not value Then
                    SetColumnValue(Columns.ApoioPre, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.ApoioPre, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Apoio1Ciclo maps null to 0, like the other Apoio columns.
        ''' </summary>
        <XmlAttribute("Apoio1Ciclo")> _
        Public Property Apoio1Ciclo() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Apoio1Ciclo)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Apoio1Ciclo, value)
            End Set
        End Property

        ''' <summary>
        ''' Set False to clear Apoio1Ciclo. Set True to make sure it is non-null without overwriting
        ''' a stored value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Apoio1CicloHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Apoio1Ciclo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Apoio1Ciclo)
                If Not value Then
                    SetColumnValue(Columns.Apoio1Ciclo, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Apoio1Ciclo, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Apoio2Ciclo is serialized as the attribute "Apoio2Ciclo", so a null column is written as
        ''' 0.
        ''' </summary>
        <XmlAttribute("Apoio2Ciclo")> _
        Public Property Apoio2Ciclo() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Apoio2Ciclo)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Apoio2Ciclo, value)
            End Set
        End Property

        ''' <summary>
        ''' With Apoio2Ciclo holding 6, setting True keeps 6 and setting False stores null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Apoio2CicloHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Apoio2Ciclo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Apoio2Ciclo)
                If Not value Then
                    SetColumnValue(Columns.Apoio2Ciclo, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Apoio2Ciclo, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Apoio3Ciclo maps null to 0 and writes any Integer straight through.
        ''' </summary>
        <XmlAttribute("Apoio3Ciclo")> _
        Public Property Apoio3Ciclo() As Integer
            Get
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Apoio3Ciclo)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Apoio3Ciclo, value)
            End Set
        End Property

        ''' <summary>
        ''' When this flag is set to True, 0 is written only while Apoio3Ciclo is null.
        ''' </summary>
        <XmlIgnore()> _
        Public Property Apoio3CicloHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Apoio3Ciclo).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Apoio3Ciclo)
                If Not value Then
                    SetColumnValue(Columns.Apoio3Ciclo, Nothing)
                ElseIf value And Not valueInDb.HasValue Then
                    SetColumnValue(Columns.Apoio3Ciclo, 0)
                End If
            End Set
        End Property
        ''' <summary>
        ''' ApoioSec maps null to 0 and is serialized as the attribute "ApoioSec". Assigning any
        ''' Integer, 0 included, makes the column non-null.
        ''' </summary>
        <XmlAttribute("ApoioSec")> _
        Public Property ApoioSec() As Integer
            Get
                ' A null ApoioSec reads back as 0, which looks the same as a stored 0 through this
                ' getter.
                Dim ret As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.ApoioSec)
                If Not ret.HasValue Then
                    Return 0
                Else
                    Return ret.Value
                End If

            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.ApoioSec, value)
            End Set
        End Property

#End Region
    End Class
End Namespace
