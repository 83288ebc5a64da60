' Maps one database row onto typed properties, each of which reads and writes its column through
' the SubSonic ActiveRecord base with GetColumnValue and SetColumnValue, so the row's values live
' in the base record and not in fields of this class. Text columns pass through unchanged.
' Nullable date and number columns are read through Nullable wrappers and return a fixed fallback
' when null: 1 January 1900 for dates and zero for numbers. Each such column has a paired HasValue
' property that tells a real value from that fallback, and that can clear the column to null or
' fill it with the fallback. XmlAttribute names let an XmlSerializer write the row as attributes,
' while XmlIgnore keeps the HasValue pairs out of the XML. CreateQuery gives callers a SubSonic
' Query over the same Schema for selecting rows.
Imports System
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Data.SqlClient

Namespace DALGESTREC

    Partial Public Class Pessoal
        Inherits ActiveRecord(Of Pessoal)

#Region ".ctors and Default Settings"
        ''' <summary>
        ''' Builds a SubSonic Query bound to this class's Schema. Each call creates a new object, so
        ''' conditions or ordering added by one caller never leak into another caller's query.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
#End Region


#Region "Props"
        ''' <summary>
        ''' Numproc is read as a plain Integer, not through Nullable. This class therefore adds no
        ''' null handling of its own for it and offers no HasValue companion, unlike Id_Categoria
        ''' further down.
        ''' </summary>
        <XmlAttribute("Numproc")>
        Public Overloads Property Numproc() As Integer
            Get
                ' Reads from the base record on every call and caches nothing here, so a read
                ' always reflects the most recent SetColumnValue on this column.
                Return GetColumnValue(Of Integer)(Columns.Numproc)
            End Get
            Set(value As Integer)
                ' Changes the value held by the in-memory record; nothing in this property writes
                ' to the database.
                SetColumnValue(Columns.Numproc, value)
            End Set
        End Property

        ''' <summary>
        ''' Text columns such as this one get no fallback. Whatever GetColumnValue returns for a
        ''' null column reaches the caller unchanged, so callers should check for Nothing before
        ''' calling string methods on the result.
        ''' </summary>
        <XmlAttribute("Nome")>
        Public Overloads Property Nome() As String
            Get
                Return GetColumnValue(Of String)(Columns.Nome)
            End Get
            Set(value As String)
                ' Any string, including Nothing or an empty string, goes straight to the column,
                ' with no trimming, length check or validation in this setter.
                SetColumnValue(Columns.Nome, value)
            End Set
        End Property

        ''' <summary>
        ''' Same pass-through pattern as Nome. This setter checks neither length nor allowed values,
        ''' so only the column itself can reject a value.
        ''' </summary>
        <XmlAttribute("Sexo")>
        Public Overloads Property Sexo() As String
            Get
                Return GetColumnValue(Of String)(Columns.Sexo)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Sexo, value)
            End Set
        End Property

        ''' <summary>
        ''' Nullable date column exposed as a non-nullable DateTime. Use Data_NasHasValue to tell a
        ''' stored date from the fallback this getter substitutes.
        ''' </summary>
        <XmlAttribute("Data_Nas")>
        Public Overloads Property Data_Nas() As DateTime
            Get
                Dim result As DateTime
                ' Reading through Nullable(Of DateTime) lets a null column be represented as an
                ' empty Nullable, which the next line can test before any unwrap.
                Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Nas)
                If (Not columnValue.HasValue) Then
                    ' Null maps to midnight on 1 January 1900. For example, a row with no stored
                    ' date reads as 1900-01-01, and so does a row whose stored date really is
                    ' 1900-01-01. Only Data_NasHasValue separates the two.
                    result = New DateTime(1900, 1, 1)
                Else
                    ' CType unwraps the Nullable. This branch runs only when HasValue is True, so
                    ' the unwrap never meets an empty value.
                    result = CType(columnValue, DateTime)
                End If
                Return result
            End Get
            Set(value As DateTime)
                ' Any DateTime written here makes the column non-null. Data_NasHasValue then reads
                ' True, even if the value written is the 1900 fallback itself.
                SetColumnValue(Columns.Data_Nas, value)
            End Set
        End Property

        ''' <summary>
        ''' Companion flag for Data_Nas. It reads the same column instead of keeping its own state,
        ''' so it can never drift out of step with Data_Nas.
        ''' </summary>
        <XmlIgnore()>
        Public Overloads Property Data_NasHasValue() As Boolean
            Get
                ' True exactly when the column holds a date, whatever that date is. The Data_Nas
                ' getter and its fallback are not consulted.
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Nas).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' The current value is read first because assigning True only acts when the column
                ' is still null.
                Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Nas)
                If Not value Then
                    ' Assigning False clears the column to null whatever it held, and Data_Nas
                    ' then reads 1900-01-01 again.
                    SetColumnValue(Columns.Data_Nas, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    ' The If above has already handled False, so value is True here and the branch
                    ' depends only on HasValue. True on a null column stores 1900-01-01 as a real
                    ' value: the getter output stays the same, but the column stops being null.
                    ' True on a stored date such as 2001-05-03 leaves it untouched.
                    SetColumnValue(Columns.Data_Nas, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' A text column separate from Data_Nas. Writing one never updates the other, and nothing
        ''' here converts between the text and the DateTime.
        ''' </summary>
        <XmlAttribute("Data_NAS1")>
        Public Overloads Property Data_NAS1() As String
            Get
                Return GetColumnValue(Of String)(Columns.Data_NAS1)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Data_NAS1, value)
            End Set
        End Property

        ''' <summary>
        ''' Pass-through text property. The XML attribute name comes from the XmlAttribute argument,
        ''' not the property name, so renaming the property alone leaves the serialised attribute
        ''' name unchanged.
        ''' </summary>
        <XmlAttribute("Morada")>
        Public Overloads Property Morada() As String
            Get
                Return GetColumnValue(Of String)(Columns.Morada)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Morada, value)
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, so any leading zeros in the stored value survive a read and write, which a
        ''' numeric property type would drop.
        ''' </summary>
        <XmlAttribute("Codpost")>
        Public Overloads Property Codpost() As String
            Get
                Return GetColumnValue(Of String)(Columns.Codpost)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Codpost, value)
            End Set
        End Property

        <XmlAttribute("Telef")>
        Public Overloads Property Telef() As String
            Get
                Return GetColumnValue(Of String)(Columns.Telef)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Telef, value)
            End Set
        End Property

        <XmlAttribute("Telemovel")>
        Public Overloads Property Telemovel() As String
            Get
                Return GetColumnValue(Of String)(Columns.Telemovel)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Telemovel, value)
            End Set
        End Property

        ''' <summary>
        ''' No format check is made here; any string, well formed or not, is written to the column
        ''' as given.
        ''' </summary>
        <XmlAttribute("Email")>
        Public Overloads Property Email() As String
            Get
                Return GetColumnValue(Of String)(Columns.Email)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Email, value)
            End Set
        End Property

        <XmlAttribute("Numecan")>
        Public Overloads Property Numecan() As String
            Get
                Return GetColumnValue(Of String)(Columns.Numecan)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Numecan, value)
            End Set
        End Property

        ''' <summary>
        ''' Nullable number column typed as Double, where null reads as zero. A zero is therefore
        ''' ambiguous, and only Numero_BiHasValue tells a stored 0 from no value.
        ''' </summary>
        <XmlAttribute("Numero_Bi")>
        Public Overloads Property Numero_Bi() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Numero_Bi)
                ' The If operator pairs the Integer literal 0 with a Double branch, so the result
                ' type is Double and the 0 widens to 0.0. Only the chosen branch is evaluated, so
                ' CType never receives an empty Nullable.
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                ' Writing any Double, including 0, makes the column non-null and sets
                ' Numero_BiHasValue to True.
                SetColumnValue(Columns.Numero_Bi, value)
            End Set
        End Property

        ''' <summary>
        ''' Reads the column directly rather than through the Numero_Bi getter, because that getter
        ''' has already turned null into zero and lost the distinction.
        ''' </summary>
        <XmlIgnore()>
        Public Overloads Property Numero_BiHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Numero_Bi).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Numero_Bi)
                If Not value Then
                    ' False writes Nothing and clears the column to null. A later read of
                    ' Numero_Bi returns 0.
                    SetColumnValue(Columns.Numero_Bi, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    ' True on a null column stores an actual 0, while True on a column holding
                    ' 12345 keeps 12345. The flag can switch the column from null to a value, but
                    ' never from one value to another.
                    SetColumnValue(Columns.Numero_Bi, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Arquivo")>
        Public Overloads Property Arquivo() As String
            Get
                Return GetColumnValue(Of String)(Columns.Arquivo)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Arquivo, value)
            End Set
        End Property

        ''' <summary>
        ''' Uses the same null handling as Data_Nas, on its own column. Because null reads as
        ''' 1900-01-01, a test such as "Data_Emi &lt; Today" is True for rows with no date unless
        ''' Data_EmiHasValue is checked first.
        ''' </summary>
        <XmlAttribute("Data_Emi")>
        Public Overloads Property Data_Emi() As DateTime
            Get
                Dim result As DateTime
                Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Emi)
                If (Not columnValue.HasValue) Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = CType(columnValue, DateTime)
                End If
                Return result
            End Get
            Set(value As DateTime)
                SetColumnValue(Columns.Data_Emi, value)
            End Set
        End Property

        ''' <summary>
        ''' Switches Data_Emi between null and the 1900 fallback. It shares no state with the
        ''' Data_Nas or Data_Val flags.
        ''' </summary>
        <XmlIgnore()>
        Public Overloads Property Data_EmiHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Emi).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Emi)
                If Not value Then
                    SetColumnValue(Columns.Data_Emi, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    ' Only an empty column is filled, so order matters. Setting False and then
                    ' True on a stored date loses that date: the column goes null, then becomes
                    ' 1900-01-01.
                    SetColumnValue(Columns.Data_Emi, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' With the fallback, a missing Data_Val compares as a date long past. A check that
        ''' Data_Val lies in the future therefore returns False for null rows instead of raising an
        ''' error.
        ''' </summary>
        <XmlAttribute("Data_Val")>
        Public Overloads Property Data_Val() As DateTime
            Get
                Dim result As DateTime
                Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Val)
                If (Not columnValue.HasValue) Then
                    result = New DateTime(1900, 1, 1)
                Else
                    result = CType(columnValue, DateTime)
                End If
                Return result
            End Get
            Set(value As DateTime)
                SetColumnValue(Columns.Data_Val, value)
            End Set
        End Property

        ''' <summary>
        ''' Check this flag before using Data_Val wherever a null must be treated differently from a
        ''' real early date.
        ''' </summary>
        <XmlIgnore()>
        Public Overloads Property Data_ValHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Val).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Val)
                If Not value Then
                    SetColumnValue(Columns.Data_Val, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Data_Val, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text column stored apart from Data_Emi and not derived from it, so the two can hold
        ''' different dates at the same time.
        ''' </summary>
        <XmlAttribute("Data_EMI1")>
        Public Overloads Property Data_EMI1() As String
            Get
                Return GetColumnValue(Of String)(Columns.Data_EMI1)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Data_EMI1, value)
            End Set
        End Property

        ''' <summary>
        ''' Stored as plain text with no parsing, like Data_EMI1. A value that does not read as a
        ''' date is accepted unchanged.
        ''' </summary>
        <XmlAttribute("Data_VAL1")>
        Public Overloads Property Data_VAL1() As String
            Get
                Return GetColumnValue(Of String)(Columns.Data_VAL1)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Data_VAL1, value)
            End Set
        End Property

        ''' <summary>
        ''' Returned exactly as stored. Comparisons against fixed codes must match the stored text,
        ''' including case and padding, because nothing here trims or normalises it.
        ''' </summary>
        <XmlAttribute("Estado")>
        Public Overloads Property Estado() As String
            Get
                Return GetColumnValue(Of String)(Columns.Estado)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Estado, value)
            End Set
        End Property

        <XmlAttribute("Docente")>
        Public Overloads Property Docente() As String
            Get
                Return GetColumnValue(Of String)(Columns.Docente)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Docente, value)
            End Set
        End Property

        <XmlAttribute("Vinc")>
        Public Overloads Property Vinc() As String
            Get
                Return GetColumnValue(Of String)(Columns.Vinc)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Vinc, value)
            End Set
        End Property

        ''' <summary>
        ''' Another nullable Double with a zero fallback. In a sum across rows, a null Nhs adds 0
        ''' without notice, so the sum alone cannot reveal missing values.
        ''' </summary>
        <XmlAttribute("Nhs")>
        Public Overloads Property Nhs() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Nhs)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Nhs, value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of serialised output. XML written from a row with a null
        ''' Nhs therefore shows Nhs as 0, and deserialising that XML runs the Nhs setter, which
        ''' stores a real 0.
        ''' </summary>
        <XmlIgnore()>
        Public Overloads Property NhsHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Nhs).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Nhs)
                If Not value Then
                    SetColumnValue(Columns.Nhs, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Nhs, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Null reads as 0, as with Nhs. Double division by that 0 yields infinity or NaN rather
        ''' than an exception, so a divide by Hcompleto needs a prior check of HcompletoHasValue or
        ''' of zero.
        ''' </summary>
        <XmlAttribute("Hcompleto")>
        Public Overloads Property Hcompleto() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Hcompleto)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Hcompleto, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property HcompletoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Hcompleto).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Hcompleto)
                If Not value Then
                    SetColumnValue(Columns.Hcompleto, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Hcompleto, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Gr")>
        Public Overloads Property Gr() As String
            Get
                Return GetColumnValue(Of String)(Columns.Gr)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Gr, value)
            End Set
        End Property

        <XmlAttribute("Cat")>
        Public Overloads Property Cat() As String
            Get
                Return GetColumnValue(Of String)(Columns.Cat)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Cat, value)
            End Set
        End Property

        ''' <summary>
        ''' Unlike Numproc, this integer column goes through Nullable(Of Integer). A 0 read here may
        ''' be a stored 0 or a null, and Id_CategoriaHasValue says which.
        ''' </summary>
        <XmlAttribute("Id_Categoria")>
        Public Overloads Property Id_Categoria() As Integer
            Get
                Dim columnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Categoria)
                ' Both branches are Integer here, so no widening takes place, unlike the Double
                ' properties.
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Integer))
            End Get
            Set(value As Integer)
                SetColumnValue(Columns.Id_Categoria, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property Id_CategoriaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Categoria).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Categoria)
                If Not value Then
                    SetColumnValue(Columns.Id_Categoria, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    ' True on a null column stores the integer 0, the same value the getter was
                    ' already returning, so only the HasValue result changes.
                    SetColumnValue(Columns.Id_Categoria, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Tabela")>
        Public Overloads Property Tabela() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Tabela)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Tabela, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property TabelaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Tabela).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Tabela)
                If Not value Then
                    SetColumnValue(Columns.Tabela, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Tabela, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text column, separate from the numeric Escalao_Sf. The two are read and written
        ''' independently.
        ''' </summary>
        <XmlAttribute("Escalao")>
        Public Overloads Property Escalao() As String
            Get
                Return GetColumnValue(Of String)(Columns.Escalao)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Escalao, value)
            End Set
        End Property

        <XmlAttribute("Cf")>
        Public Overloads Property Cf() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Cf)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Cf, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property CfHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Cf).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Cf)
                If Not value Then
                    SetColumnValue(Columns.Cf, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Cf, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Habilit")>
        Public Overloads Property Habilit() As String
            Get
                Return GetColumnValue(Of String)(Columns.Habilit)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Habilit, value)
            End Set
        End Property

        ''' <summary>
        ''' No rounding is applied in either direction, so a stored 2.5 reads back as 2.5 even
        ''' though the getter is often compared with whole numbers.
        ''' </summary>
        <XmlAttribute("Numfil")>
        Public Overloads Property Numfil() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Numfil)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Numfil, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property NumfilHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Numfil).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Numfil)
                If Not value Then
                    SetColumnValue(Columns.Numfil, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Numfil, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Nfildef")>
        Public Overloads Property Nfildef() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Nfildef)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Nfildef, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property NfildefHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Nfildef).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Nfildef)
                If Not value Then
                    SetColumnValue(Columns.Nfildef, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Nfildef, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The value is a binary Double rather than a Decimal. An equality test against a computed
        ''' amount, such as 0.1 + 0.2 = 0.3, can be False because of floating-point rounding.
        ''' </summary>
        <XmlAttribute("Abonos")>
        Public Overloads Property Abonos() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Abonos)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Abonos, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property AbonosHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Abonos).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Abonos)
                If Not value Then
                    SetColumnValue(Columns.Abonos, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Abonos, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' A numeric column distinct from the text Escalao. Its null reads as 0 and is tracked by
        ''' its own HasValue flag.
        ''' </summary>
        <XmlAttribute("Escalao_Sf")>
        Public Overloads Property Escalao_Sf() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Escalao_Sf)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Escalao_Sf, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property Escalao_SfHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Escalao_Sf).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Escalao_Sf)
                If Not value Then
                    SetColumnValue(Columns.Escalao_Sf, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Escalao_Sf, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Numtit")>
        Public Overloads Property Numtit() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Numtit)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Numtit, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property NumtitHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Numtit).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Numtit)
                If Not value Then
                    SetColumnValue(Columns.Numtit, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Numtit, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Pass-through text. Nothing here restricts the stored value to any fixed set of codes.
        ''' </summary>
        <XmlAttribute("Decdef")>
        Public Overloads Property Decdef() As String
            Get
                Return GetColumnValue(Of String)(Columns.Decdef)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Decdef, value)
            End Set
        End Property

        <XmlAttribute("Consbf")>
        Public Overloads Property Consbf() As String
            Get
                Return GetColumnValue(Of String)(Columns.Consbf)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Consbf, value)
            End Set
        End Property

        <XmlAttribute("Repfin")>
        Public Overloads Property Repfin() As String
            Get
                Return GetColumnValue(Of String)(Columns.Repfin)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Repfin, value)
            End Set
        End Property

        ''' <summary>
        ''' Held as text, so its characters, including leading zeros and spaces, come back exactly
        ''' as written.
        ''' </summary>
        <XmlAttribute("Nib")>
        Public Overloads Property Nib() As String
            Get
                Return GetColumnValue(Of String)(Columns.Nib)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Nib, value)
            End Set
        End Property

        <XmlAttribute("Banco")>
        Public Overloads Property Banco() As String
            Get
                Return GetColumnValue(Of String)(Columns.Banco)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Banco, value)
            End Set
        End Property

        <XmlAttribute("Balcao")>
        Public Overloads Property Balcao() As String
            Get
                Return GetColumnValue(Of String)(Columns.Balcao)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Balcao, value)
            End Set
        End Property

        ''' <summary>
        ''' Unlike the text columns, this value is a Double. Leading zeros are not kept, and not
        ''' every whole number above 2^53 (9,007,199,254,740,992) can be stored exactly.
        ''' </summary>
        <XmlAttribute("Numero_Cga")>
        Public Overloads Property Numero_Cga() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Numero_Cga)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Numero_Cga, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property Numero_CgaHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Numero_Cga).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Numero_Cga)
                If Not value Then
                    SetColumnValue(Columns.Numero_Cga, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Numero_Cga, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The getter returns exactly the Double stored. No scaling or range check happens in
        ''' either direction, so negative or very large values pass through.
        ''' </summary>
        <XmlAttribute("Taxairs")>
        Public Overloads Property Taxairs() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Taxairs)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Taxairs, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property TaxairsHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Taxairs).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Taxairs)
                If Not value Then
                    SetColumnValue(Columns.Taxairs, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Taxairs, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Text column with no fallback. Unlike the Double columns above, an empty value is not
        ''' turned into 0.
        ''' </summary>
        <XmlAttribute("Numeroadse")>
        Public Overloads Property Numeroadse() As String
            Get
                Return GetColumnValue(Of String)(Columns.Numeroadse)
            End Get
            Set(value As String)
                SetColumnValue(Columns.Numeroadse, value)
            End Set
        End Property

        <XmlAttribute("Indice")>
        Public Overloads Property Indice() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Indice)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Indice, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property IndiceHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Indice).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Indice)
                If Not value Then
                    SetColumnValue(Columns.Indice, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Indice, 0)
                End If
            End Set
        End Property

        <XmlAttribute("Numassp")>
        Public Overloads Property Numassp() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Numassp)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Numassp, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property NumasspHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Numassp).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Numassp)
                If Not value Then
                    SetColumnValue(Columns.Numassp, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Numassp, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Caixa_Me and Caixa_Mf are separate columns with separate flags. Setting Caixa_MeHasValue
        ''' to False clears only Caixa_Me.
        ''' </summary>
        <XmlAttribute("Caixa_Me")>
        Public Overloads Property Caixa_Me() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Caixa_Me)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Caixa_Me, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property Caixa_MeHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Caixa_Me).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Caixa_Me)
                If Not value Then
                    SetColumnValue(Columns.Caixa_Me, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Caixa_Me, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same zero fallback as Caixa_Me but reads and writes only its own column.
        ''' </summary>
        <XmlAttribute("Caixa_Mf")>
        Public Overloads Property Caixa_Mf() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Caixa_Mf)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Caixa_Mf, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property Caixa_MfHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Caixa_Mf).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Caixa_Mf)
                If Not value Then
                    SetColumnValue(Columns.Caixa_Mf, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Caixa_Mf, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Null reads as 0, and SeguroHasValue tells a stored 0 apart. Seguro and SEGURO2 share no
        ''' state.
        ''' </summary>
        <XmlAttribute("Seguro")>
        Public Overloads Property Seguro() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Seguro)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Seguro, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property SeguroHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Seguro).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Seguro)
                If Not value Then
                    SetColumnValue(Columns.Seguro, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Seguro, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The attribute name keeps the upper-case spelling SEGURO2. XML attribute names are
        ''' case-sensitive, so an attribute spelled Seguro2 would not bind to this property when
        ''' deserialising.
        ''' </summary>
        <XmlAttribute("SEGURO2")>
        Public Overloads Property SEGURO2() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.SEGURO2)
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.SEGURO2, value)
            End Set
        End Property

        <XmlIgnore()>
        Public Overloads Property SEGURO2HasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.SEGURO2).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.SEGURO2)
                If Not value Then
                    SetColumnValue(Columns.SEGURO2, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.SEGURO2, 0)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The last nullable Double, with the shared pattern: null reads as 0, SindicatoHasValue
        ''' tells null from a stored 0, and that flag can only clear the column or fill a null with
        ''' 0.
        ''' </summary>
        <XmlAttribute("Sindicato")>
        Public Overloads Property Sindicato() As Double
            Get
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Sindicato)
                ' Only the selected branch runs, so an empty Nullable is never passed to CType.
                Return If(Not columnValue.HasValue, 0, CType(columnValue, Double))
            End Get
            Set(value As Double)
                SetColumnValue(Columns.Sindicato, value)
            End Set
        End Property

        ''' <summary>
        ''' Like every HasValue flag in this class, assigning True never overwrites an existing
        ''' value. It cannot reset a stored amount to 0; assigning Sindicato = 0 does that.
        ''' </summary>
        <XmlIgnore()>
        Public Overloads Property SindicatoHasValue() As Boolean
            Get
                If GetColumnValue(Of Nullable(Of Double))(Columns.Sindicato).HasValue Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                Dim columnValue As Nullable(Of Double) = GetColumnValue(Of Nullable(Of Double))(Columns.Sindicato)
                If Not value Then
                    ' Passing Nothing is the only way this class sets the column back to null.
                    ' Assigning a number through Sindicato always leaves it non-null.
                    SetColumnValue(Columns.Sindicato, Nothing)
                ElseIf value And Not columnValue.HasValue Then
                    SetColumnValue(Columns.Sindicato, 0)
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
