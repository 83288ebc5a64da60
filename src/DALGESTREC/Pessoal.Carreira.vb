' Exposes another set of columns of the Pessoal active record as typed properties. Each one reads
' through GetColumnValue and writes through SetColumnValue on the SubSonic ActiveRecord base,
' keyed by a member of Columns. Nullable number, date and boolean columns are read as Nullable and
' flattened to a plain value: a stored null becomes 0, False or 1 January 1900, so those getters
' never hand back Nothing. Most of those columns have a companion HasValue property that reports
' whether the column is really null and lets a caller clear it or seed it with the same default.
' Text columns pass straight through and can return Nothing. XmlAttribute and XmlIgnore make
' XmlSerializer write the flattened values as attributes and leave the HasValue flags out.
#Region "  Imports  "

Imports System
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities

#End Region

Namespace DALGESTREC

#Region "  Main Class  "

Partial Public Class Pessoal
    Inherits ActiveRecord(Of Pessoal)

#Region "  Props  "

    ''' <summary>
    ''' The column is read as Nullable(Of Double) rather than Double so that a database null can be
    ''' detected. A null and a stored 0 both come back from this getter as 0. Only
    ''' Num_SindicHasValue tells them apart.
    ''' </summary>
    <XmlAttribute("Num_Sindic")> _
    Public Property Num_Sindic As Double
        Get
            Dim stored As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Num_Sindic)
            If Not stored.HasValue Then
                ' Because null maps to 0, code that reads this property and assigns the result
                ' back stores a real 0 where the column was null. Num_SindicHasValue then reports
                ' True.
                Return 0
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Double)
            ' The setter takes a plain Double, so it cannot store null. To clear the column, set
            ' Num_SindicHasValue to False.
            SetColumnValue(Columns.Num_Sindic, value)
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of serialized output. The XML therefore carries only the
    ''' flattened Num_Sindic value, and a reader of it cannot tell a null column from a real 0.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Num_SindicHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Double))(Columns.Num_Sindic).HasValue
        End Get
        Set(value As Boolean)
            ' The current column value is read before branching so that the True case can avoid
            ' overwriting a value that is already present.
            Dim valueInDb As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Num_Sindic)
            If Not value Then
                ' False clears the column to null whatever it held, so the Num_Sindic getter falls
                ' back to returning 0.
                SetColumnValue(Columns.Num_Sindic, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' The seed is the same 0 the getter substitutes for null. Flipping the flag from
                ' False to True therefore changes whether the column is null, not what Num_Sindic
                ' returns.
                SetColumnValue(Columns.Num_Sindic, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer writes this attribute even when the column is null, because the getter
    ''' substitutes 1 January 1900 and a DateTime is never Nothing.
    ''' </summary>
    <XmlAttribute("Datatc")> _
    Public Property Datatc As DateTime
        Get
            Dim result As DateTime
            Dim stored As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Datatc)
            ' A null date reads as 1 January 1900, so comparisons on this property treat a missing
            ' date as earlier than any later real date. Check DatatcHasValue when the difference
            ' matters.
            If Not stored.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = stored.Value
            End If
            Return result
        End Get
        Set(value As DateTime)
            ' Any DateTime given is stored, including 1 January 1900 itself. That value afterwards
            ' reads the same as a null but reports DatatcHasValue True.
            SetColumnValue(Columns.Datatc, value)
        End Set
    End Property

    ''' <summary>
    ''' Lets a caller see and control whether the Datatc column is null, which the Datatc getter
    ''' hides behind its 1900 fallback.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DatatcHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.Datatc).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Datatc)
            If Not value Then
                ' Setting the flag to False is the way to put a database null into this column,
                ' since the Datatc setter only accepts a DateTime.
                SetColumnValue(Columns.Datatc, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' Seeding with 1 January 1900 matches the getter's null fallback, so Datatc reads
                ' the same before and after the flag goes from False to True.
                SetColumnValue(Columns.Datatc, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-1900 flattening as Datatc. A row with no value here and a row holding 1 January
    ''' 1900 read identically through this getter.
    ''' </summary>
    <XmlAttribute("Datasai")> _
    Public Property Datasai As DateTime
        Get
            Dim result As DateTime
            Dim stored As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Datasai)
            If Not stored.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = stored.Value
            End If
            Return result
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.Datasai, value)
        End Set
    End Property

    ''' <summary>
    ''' Reading DatasaiHasValue is the only way among these members to tell a missing Datasai from a
    ''' stored 1 January 1900.
    ''' </summary>
    <XmlIgnore()> _
    Public Property DatasaiHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.Datasai).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Datasai)
            If Not value Then
                ' After clearing, the Datasai getter returns 1 January 1900 through its fallback.
                SetColumnValue(Columns.Datasai, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' An existing Datasai value is kept when the flag is set True. The 1900 seed is
                ' written only over a null.
                SetColumnValue(Columns.Datasai, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads back as 1 January 1900, matching the other date columns in this class.
    ''' </summary>
    <XmlAttribute("Datainic")> _
    Public Property Datainic As DateTime
        Get
            Dim result As DateTime
            Dim stored As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Datainic)
            If Not stored.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = stored.Value
            End If
            Return result
        End Get
        Set(value As DateTime)
            ' Writes the given date unconditionally, which turns DatainicHasValue True even when
            ' the date is 1 January 1900.
            SetColumnValue(Columns.Datainic, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DatainicHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.Datainic).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Datainic)
            ' Both branches depend on valueInDb, which holds the column value as it was before
            ' this setter ran.
            If Not value Then
                SetColumnValue(Columns.Datainic, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' If the column already has a date, for example 15 March 2004, setting the flag
                ' True leaves that date untouched.
                SetColumnValue(Columns.Datainic, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a plain text column with no null handling. The getter can return Nothing, and
    ''' XmlSerializer then omits the DATATC1 attribute rather than writing an empty one.
    ''' </summary>
    <XmlAttribute("DATATC1")> _
    Public Property DATATC1 As String
        Get
            Return GetColumnValue(Of String)(Columns.DATATC1)
        End Get
        Set(value As String)
            ' Nothing is passed to SetColumnValue unchanged, so unlike the typed columns this
            ' property can clear its column directly.
            SetColumnValue(Columns.DATATC1, value)
        End Set
    End Property

    ''' <summary>
    ''' Text column read and written as is, with no default substituted, so callers must allow for
    ''' Nothing.
    ''' </summary>
    <XmlAttribute("DATASAI1")> _
    Public Property DATASAI1 As String
        Get
            Return GetColumnValue(Of String)(Columns.DATASAI1)
        End Get
        Set(value As String)
            SetColumnValue(Columns.DATASAI1, value)
        End Set
    End Property

    ''' <summary>
    ''' Plain text passthrough like DATATC1 and DATASAI1. An empty string and Nothing are kept
    ''' distinct.
    ''' </summary>
    <XmlAttribute("DATAINIC1")> _
    Public Property DATAINIC1 As String
        Get
            Return GetColumnValue(Of String)(Columns.DATAINIC1)
        End Get
        Set(value As String)
            SetColumnValue(Columns.DATAINIC1, value)
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored text or Nothing. No trimming or validation is applied here.
    ''' </summary>
    <XmlAttribute("Situac")> _
    Public Property Situac As String
        Get
            Return GetColumnValue(Of String)(Columns.Situac)
        End Get
        Set(value As String)
            SetColumnValue(Columns.Situac, value)
        End Set
    End Property

    ''' <summary>
    ''' Text passthrough. Whatever string is assigned, including an empty one, is handed to
    ''' SetColumnValue unchanged.
    ''' </summary>
    <XmlAttribute("Obs")> _
    Public Property Obs As String
        Get
            Return GetColumnValue(Of String)(Columns.Obs)
        End Get
        Set(value As String)
            SetColumnValue(Columns.Obs, value)
        End Set
    End Property

    ''' <summary>
    ''' Integer columns flatten null to 0. For this column, a missing value and a stored 0 cannot be
    ''' told apart unless Id_EstadoCivilHasValue is checked.
    ''' </summary>
    <XmlAttribute("Id_EstadoCivil")> _
    Public Property Id_EstadoCivil As Integer
        Get
            Dim stored As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_EstadoCivil)
            If Not stored.HasValue Then
                Return 0
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Integer)
            ' An Integer can't be null, so this setter always leaves the column non-null.
            SetColumnValue(Columns.Id_EstadoCivil, value)
        End Set
    End Property

    ''' <summary>
    ''' Controls nullability of Id_EstadoCivil, which its Integer getter and setter cannot express.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Id_EstadoCivilHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.Id_EstadoCivil).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_EstadoCivil)
            If Not value Then
                ' Clearing here is the way to write null into this column among these members,
                ' since the Integer setter always passes a number.
                SetColumnValue(Columns.Id_EstadoCivil, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' Seeds 0 only when the column is null, matching the value the getter already
                ' reports for null.
                SetColumnValue(Columns.Id_EstadoCivil, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null becomes 0 here as well. With the column null, both Id_CodPostal and a stored 0 give 0.
    ''' </summary>
    <XmlAttribute("Id_CodPostal")> _
    Public Property Id_CodPostal As Integer
        Get
            Dim stored As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_CodPostal)
            If Not stored.HasValue Then
                Return 0
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Id_CodPostal, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_CodPostalHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.Id_CodPostal).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_CodPostal)
            If Not value Then
                ' With the column holding 37, setting Id_CodPostalHasValue to False makes it null,
                ' and Id_CodPostal then reads 0.
                SetColumnValue(Columns.Id_CodPostal, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' With 37 stored, setting Id_CodPostalHasValue to True leaves 37. Only a null is
                ' replaced by 0.
                SetColumnValue(Columns.Id_CodPostal, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flattens null to 0 in the same way as the other Integer columns in this class.
    ''' </summary>
    <XmlAttribute("Id_Arquivo")> _
    Public Property Id_Arquivo As Integer
        Get
            Dim stored As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Arquivo)
            If Not stored.HasValue Then
                Return 0
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Integer)
            ' Storing 0 explicitly makes Id_ArquivoHasValue report True even though the getter's
            ' result looks the same as for null.
            SetColumnValue(Columns.Id_Arquivo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Id_ArquivoHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Arquivo).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Arquivo)
            ' False always writes Nothing, even if the column is already null, so the call repeats
            ' without harm to the stored value.
            If Not value Then
                SetColumnValue(Columns.Id_Arquivo, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Id_Arquivo, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same 0-for-null rule. Callers that treat 0 as no value get the same result for a null and a
    ''' stored 0.
    ''' </summary>
    <XmlAttribute("Id_FuncResponsavel")> _
    Public Property Id_FuncResponsavel As Integer
        Get
            Dim stored As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_FuncResponsavel)
            If Not stored.HasValue Then
                Return 0
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Id_FuncResponsavel, value)
        End Set
    End Property

    ''' <summary>
    ''' Reports the raw null state of Id_FuncResponsavel, which the getter above hides.
    ''' </summary>
    <XmlIgnore()> _
    Public Property Id_FuncResponsavelHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.Id_FuncResponsavel).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_FuncResponsavel)
            If Not value Then
                SetColumnValue(Columns.Id_FuncResponsavel, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' The 0 seed is written only when the column had no value. An existing value is
                ' preserved.
                SetColumnValue(Columns.Id_FuncResponsavel, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean columns flatten null to False, so a null Activo reads the same as a stored False.
    ''' ActivoHasValue separates the two.
    ''' </summary>
    <XmlAttribute("Activo")> _
    Public Property Activo As Boolean
        Get
            Dim stored As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Activo)
            If Not stored.HasValue Then
                Return False
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Boolean)
            ' Writes True or False and never null. Use ActivoHasValue = False to return the column
            ' to null.
            SetColumnValue(Columns.Activo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ActivoHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Boolean))(Columns.Activo).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Activo)
            If Not value Then
                ' Clearing makes the Activo getter fall back to False.
                SetColumnValue(Columns.Activo, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' Seeding with False matches the getter's null fallback, so Activo reads False
                ' before and after.
                SetColumnValue(Columns.Activo, False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text passthrough. Nothing stays Nothing on both read and write.
    ''' </summary>
    <XmlAttribute("Extra")> _
    Public Property Extra As String
        Get
            Return GetColumnValue(Of String)(Columns.Extra)
        End Get
        Set(value As String)
            SetColumnValue(Columns.Extra, value)
        End Set
    End Property

    ''' <summary>
    ''' Null reads as False, the same as a stored False. Use PertenceEscolaHasValue to tell them
    ''' apart.
    ''' </summary>
    <XmlAttribute("PertenceEscola")> _
    Public Property PertenceEscola As Boolean
        Get
            Dim stored As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.PertenceEscola)
            If Not stored.HasValue Then
                Return False
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Boolean)
            SetColumnValue(Columns.PertenceEscola, value)
        End Set
    End Property

    ''' <summary>
    ''' Excluded from XML. Serialized output for PertenceEscola therefore shows False for both a
    ''' null and a stored False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property PertenceEscolaHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Boolean))(Columns.PertenceEscola).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.PertenceEscola)
            If Not value Then
                SetColumnValue(Columns.PertenceEscola, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' An existing True is kept when this flag is set True. Only a null is replaced
                ' with False.
                SetColumnValue(Columns.PertenceEscola, False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same False-for-null flattening as PertenceEscola.
    ''' </summary>
    <XmlAttribute("PertenceZona")> _
    Public Property PertenceZona As Boolean
        Get
            Dim stored As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.PertenceZona)
            If Not stored.HasValue Then
                Return False
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Boolean)
            SetColumnValue(Columns.PertenceZona, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property PertenceZonaHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Boolean))(Columns.PertenceZona).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.PertenceZona)
            If Not value Then
                ' Writes null whatever the current value. PertenceZona then reads False.
                SetColumnValue(Columns.PertenceZona, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.PertenceZona, False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null column reads as False here. The XML attribute is written as False in that case too.
    ''' </summary>
    <XmlAttribute("Destacado")> _
    Public Property Destacado As Boolean
        Get
            Dim stored As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Destacado)
            If Not stored.HasValue Then
                Return False
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Boolean)
            SetColumnValue(Columns.Destacado, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DestacadoHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Boolean))(Columns.Destacado).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Destacado)
            If Not value Then
                SetColumnValue(Columns.Destacado, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' Seeds False over a null only, leaving a stored True or False as it is.
                SetColumnValue(Columns.Destacado, False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null becomes False through the fallback below.
    ''' </summary>
    <XmlAttribute("Requisitado")> _
    Public Property Requisitado As Boolean
        Get
            Dim stored As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Requisitado)
            If Not stored.HasValue Then
                Return False
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Boolean)
            ' Any Boolean written here makes RequisitadoHasValue True.
            SetColumnValue(Columns.Requisitado, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property RequisitadoHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Boolean))(Columns.Requisitado).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Requisitado)
            If Not value Then
                SetColumnValue(Columns.Requisitado, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' With True stored, setting RequisitadoHasValue to True keeps True. With null
                ' stored, it writes False.
                SetColumnValue(Columns.Requisitado, False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column returned as stored, possibly Nothing.
    ''' </summary>
    <XmlAttribute("OndeEscola")> _
    Public Property OndeEscola As String
        Get
            Return GetColumnValue(Of String)(Columns.OndeEscola)
        End Get
        Set(value As String)
            SetColumnValue(Columns.OndeEscola, value)
        End Set
    End Property

    ''' <summary>
    ''' Text passthrough with no default. Nothing on read means the column is null.
    ''' </summary>
    <XmlAttribute("OndeSituacao")> _
    Public Property OndeSituacao As String
        Get
            Return GetColumnValue(Of String)(Columns.OndeSituacao)
        End Get
        Set(value As String)
            SetColumnValue(Columns.OndeSituacao, value)
        End Set
    End Property

    ''' <summary>
    ''' Null dates read as 1 January 1900, as for the other date columns here.
    ''' </summary>
    <XmlAttribute("DataConcProf")> _
    Public Property DataConcProf As DateTime
        Get
            Dim result As DateTime
            Dim stored As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataConcProf)
            If Not stored.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = stored.Value
            End If
            Return result
        End Get
        Set(value As DateTime)
            ' Writing the date stored in the column, or 1 January 1900, marks DataConcProfHasValue
            ' True either way.
            SetColumnValue(Columns.DataConcProf, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataConcProfHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.DataConcProf).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataConcProf)
            If Not value Then
                SetColumnValue(Columns.DataConcProf, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' The seed equals the getter's null fallback, so DataConcProf reads the same value
                ' before and after the flag goes True.
                SetColumnValue(Columns.DataConcProf, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flattens null to 0. IDEscalaoGrupoHasValue distinguishes a null from a real 0.
    ''' </summary>
    <XmlAttribute("IDEscalaoGrupo")> _
    Public Property IDEscalaoGrupo As Integer
        Get
            Dim stored As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDEscalaoGrupo)
            If Not stored.HasValue Then
                Return 0
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.IDEscalaoGrupo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IDEscalaoGrupoHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.IDEscalaoGrupo).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDEscalaoGrupo)
            If Not value Then
                ' Clearing to null is possible only through this flag among these members, since
                ' the Integer setter cannot take null.
                SetColumnValue(Columns.IDEscalaoGrupo, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.IDEscalaoGrupo, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text passthrough for Dr. A null column reads as Nothing and its attribute is left out of the
    ''' XML.
    ''' </summary>
    <XmlAttribute("Dr")> _
    Public Property Dr As String
        Get
            Return GetColumnValue(Of String)(Columns.Dr)
        End Get
        Set(value As String)
            SetColumnValue(Columns.Dr, value)
        End Set
    End Property

    ''' <summary>
    ''' A null DataDR reads as 1 January 1900. A caller checking for a missing date should use
    ''' DataDRHasValue rather than compare against that date.
    ''' </summary>
    <XmlAttribute("DataDR")> _
    Public Property DataDR As DateTime
        Get
            Dim result As DateTime
            Dim stored As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataDR)
            If Not stored.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = stored.Value
            End If
            Return result
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.DataDR, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataDRHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.DataDR).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataDR)
            If Not value Then
                SetColumnValue(Columns.DataDR, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' The 1900 seed is written only when DataDR is currently null.
                SetColumnValue(Columns.DataDR, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column with no default, returned and stored unchanged.
    ''' </summary>
    <XmlAttribute("ClassifDR")> _
    Public Property ClassifDR As String
        Get
            Return GetColumnValue(Of String)(Columns.ClassifDR)
        End Get
        Set(value As String)
            SetColumnValue(Columns.ClassifDR, value)
        End Set
    End Property

    ''' <summary>
    ''' Plain string passthrough. Nothing is possible on read.
    ''' </summary>
    <XmlAttribute("ProcessoTransferido")> _
    Public Property ProcessoTransferido As String
        Get
            Return GetColumnValue(Of String)(Columns.ProcessoTransferido)
        End Get
        Set(value As String)
            SetColumnValue(Columns.ProcessoTransferido, value)
        End Set
    End Property

    ''' <summary>
    ''' Text passthrough alongside the Exoneracao date column below. The two are stored in separate
    ''' columns and neither property reads the other.
    ''' </summary>
    <XmlAttribute("ExoneracaoDR")> _
    Public Property ExoneracaoDR As String
        Get
            Return GetColumnValue(Of String)(Columns.ExoneracaoDR)
        End Get
        Set(value As String)
            SetColumnValue(Columns.ExoneracaoDR, value)
        End Set
    End Property

    ''' <summary>
    ''' Null becomes 1 January 1900. Code that reads and writes this property back stores that date
    ''' and clears the null.
    ''' </summary>
    <XmlAttribute("Exoneracao")> _
    Public Property Exoneracao As DateTime
        Get
            Dim result As DateTime
            Dim stored As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Exoneracao)
            If Not stored.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = stored.Value
            End If
            Return result
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.Exoneracao, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ExoneracaoHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.Exoneracao).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Exoneracao)
            If Not value Then
                ' After clearing, the Exoneracao getter returns 1 January 1900 again.
                SetColumnValue(Columns.Exoneracao, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Exoneracao, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text passthrough. Nothing reads back as Nothing.
    ''' </summary>
    <XmlAttribute("AposentacaoDR")> _
    Public Property AposentacaoDR As String
        Get
            Return GetColumnValue(Of String)(Columns.AposentacaoDR)
        End Get
        Set(value As String)
            SetColumnValue(Columns.AposentacaoDR, value)
        End Set
    End Property

    ''' <summary>
    ''' Same 1900 fallback for a null AposentacaoData.
    ''' </summary>
    <XmlAttribute("AposentacaoData")> _
    Public Property AposentacaoData As DateTime
        Get
            Dim result As DateTime
            Dim stored As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.AposentacaoData)
            If Not stored.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = stored.Value
            End If
            Return result
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.AposentacaoData, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property AposentacaoDataHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.AposentacaoData).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.AposentacaoData)
            If Not value Then
                SetColumnValue(Columns.AposentacaoData, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' An existing AposentacaoData is preserved. The 1900 seed is only written over a
                ' null.
                SetColumnValue(Columns.AposentacaoData, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null LimiteIdade reads as 1 January 1900, which sorts before any later stored date.
    ''' </summary>
    <XmlAttribute("LimiteIdade")> _
    Public Property LimiteIdade As DateTime
        Get
            Dim result As DateTime
            Dim stored As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.LimiteIdade)
            If Not stored.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = stored.Value
            End If
            Return result
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.LimiteIdade, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property LimiteIdadeHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.LimiteIdade).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.LimiteIdade)
            If Not value Then
                ' Sets LimiteIdade to null, so its getter goes back to the 1900 fallback.
                SetColumnValue(Columns.LimiteIdade, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.LimiteIdade, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as 1 January 1900. A check such as Falecimento &gt; some date treats a null like
    ''' that early date, so FalecimentoHasValue is the reliable test for a missing value.
    ''' </summary>
    <XmlAttribute("Falecimento")> _
    Public Property Falecimento As DateTime
        Get
            Dim result As DateTime
            Dim stored As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Falecimento)
            If Not stored.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = stored.Value
            End If
            Return result
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.Falecimento, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property FalecimentoHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.Falecimento).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Falecimento)
            If Not value Then
                SetColumnValue(Columns.Falecimento, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' The seed matches the getter's fallback and is written only when the column is
                ' null.
                SetColumnValue(Columns.Falecimento, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text passthrough with no trimming or default. Nothing is allowed on both read and write.
    ''' </summary>
    <XmlAttribute("SegurancaSocial")> _
    Public Property SegurancaSocial As String
        Get
            Return GetColumnValue(Of String)(Columns.SegurancaSocial)
        End Get
        Set(value As String)
            SetColumnValue(Columns.SegurancaSocial, value)
        End Set
    End Property

    ''' <summary>
    ''' Plain text column. An empty string and Nothing stay distinct.
    ''' </summary>
    <XmlAttribute("TipoContrato")> _
    Public Property TipoContrato As String
        Get
            Return GetColumnValue(Of String)(Columns.TipoContrato)
        End Get
        Set(value As String)
            SetColumnValue(Columns.TipoContrato, value)
        End Set
    End Property

    ''' <summary>
    ''' Null becomes 0, as with the other Integer columns.
    ''' </summary>
    <XmlAttribute("IDGrauAcademico")> _
    Public Property IDGrauAcademico As Integer
        Get
            Dim stored As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDGrauAcademico)
            If Not stored.HasValue Then
                Return 0
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.IDGrauAcademico, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IDGrauAcademicoHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.IDGrauAcademico).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.IDGrauAcademico)
            If Not value Then
                SetColumnValue(Columns.IDGrauAcademico, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' With the column null, setting IDGrauAcademicoHasValue to True stores 0. With 3
                ' stored, it leaves 3.
                SetColumnValue(Columns.IDGrauAcademico, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flattens null to 0. VinculoHasValue reports the actual null state.
    ''' </summary>
    <XmlAttribute("Vinculo")> _
    Public Property Vinculo As Integer
        Get
            Dim stored As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Vinculo)
            If Not stored.HasValue Then
                Return 0
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Vinculo, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property VinculoHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Integer))(Columns.Vinculo).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Vinculo)
            If Not value Then
                ' Clearing writes null, and the Vinculo getter then returns 0.
                SetColumnValue(Columns.Vinculo, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Vinculo, 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as False, so through this getter a row whose Deleted column is null looks the
    ''' same as one holding False.
    ''' </summary>
    <XmlAttribute("Deleted")> _
    Public Property Deleted As Boolean
        Get
            Dim stored As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Deleted)
            If Not stored.HasValue Then
                Return False
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Boolean)
            ' Writes the Boolean to the column only. Nothing in this setter removes or hides the
            ' record.
            SetColumnValue(Columns.Deleted, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DeletedHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of Boolean))(Columns.Deleted).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Deleted)
            If Not value Then
                ' Clearing returns Deleted to null, which its getter again reports as False.
                SetColumnValue(Columns.Deleted, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                SetColumnValue(Columns.Deleted, False)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null DataEntradaEscola reads as 1 January 1900, matching the other date columns.
    ''' </summary>
    <XmlAttribute("DataEntradaEscola")> _
    Public Property DataEntradaEscola As DateTime
        Get
            Dim result As DateTime
            Dim stored As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataEntradaEscola)
            If Not stored.HasValue Then
                result = New DateTime(1900, 1, 1)
            Else
                result = stored.Value
            End If
            Return result
        End Get
        Set(value As DateTime)
            SetColumnValue(Columns.DataEntradaEscola, value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DataEntradaEscolaHasValue As Boolean
        Get
            Return GetColumnValue(Of Nullable(Of DateTime))(Columns.DataEntradaEscola).HasValue
        End Get
        Set(value As Boolean)
            Dim valueInDb As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.DataEntradaEscola)
            If Not value Then
                SetColumnValue(Columns.DataEntradaEscola, Nothing)
            ElseIf value And Not valueInDb.HasValue Then
                ' Seeds 1 January 1900 only over a null. A stored entry date is kept as it is.
                SetColumnValue(Columns.DataEntradaEscola, New DateTime(1900, 1, 1))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other nullable columns here, Nacionalidade has no HasValue companion among these
    ''' members. Its getter's 0 for null is the only view given, and this setter cannot write null.
    ''' </summary>
    <XmlAttribute("Nacionalidade")> _
    Public Property Nacionalidade As Integer
        Get
            Dim stored As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Nacionalidade)
            If Not stored.HasValue Then
                Return 0
            Else
                Return stored.Value
            End If
        End Get
        Set(value As Integer)
            SetColumnValue(Columns.Nacionalidade, value)
        End Set
    End Property

#End Region

End Class

#End Region

End Namespace
