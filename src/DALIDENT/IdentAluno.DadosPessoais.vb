Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Xml.Serialization
Imports BriteRix.DALIDENT

Namespace DALIDENT

Partial Public Class IdentAluno
        Inherits ActiveRecord(Of IdentAluno)

#Region " Schema and Query Accessor  "

	''' <summary>
	''' Returns a new Query over Schema on every call, so conditions one caller adds never carry
	''' into another caller's query.
	''' </summary>
	Public Shared Function CreateQuery() As Query
		' Shared, so it reads nothing from any instance. A caller can build a query for this table
		' without loading or creating an IdentAluno first, and any filter on one record's fields
		' must be added by the caller.
		Return New Query(Schema)
	End Function

#End Region


#Region "Props"

#Region "_Pk_IdentAluno"

        ''' <summary>
        ''' Each column is serialized as an XML attribute named after the column, so renaming an
        ''' attribute here changes the XML that readers of this record expect.
        ''' </summary>
        <XmlAttribute("Pk_IdentAluno")> _
        Public Property Pk_IdentAluno() As Integer
        Get
            ' Read straight as Integer with no null fallback, unlike the other numeric columns.
            Return GetColumnValue(Of Integer)(Columns.Pk_IdentAluno)
        End Get
            Set(ByVal value As Integer)
                ' The key goes through the same SetColumnValue path as every other column, so the
                ' getter reads back the last value set here. No range or uniqueness check is made
                ' before the value is set.
                SetColumnValue(Columns.Pk_IdentAluno, value)
            End Set
        End Property

#End Region

#Region "_Nome"

        ''' <summary>
        ''' XmlSerializer writes no attribute for a string property holding Nothing. A null Nome
        ''' therefore appears as no Nome attribute at all, while an empty Nome is written as
        ''' Nome="". String columns keep null apart from empty in XML, which the numeric columns
        ''' below cannot do.
        ''' </summary>
        <XmlAttribute("Nome")> _
        Public Property Nome() As String
        Get
            ' String columns are passed through as stored with no default put in their place,
            ' unlike the numeric, date and boolean columns. None of them has a HasValue flag.
            Return GetColumnValue(Of String)(Columns.Nome)
        End Get
            Set(ByVal value As String)
                ' Stores the caller's text unchanged, with no trimming or case change. An empty
                ' string and Nothing stay distinct.
                SetColumnValue(Columns.Nome, value)
            End Set
        End Property

#End Region

#Region "_Pai"

        ''' <summary>
        ''' Follows the same XML rule as Nome: a null Pai leaves the attribute out, and an empty Pai
        ''' writes Pai="".
        ''' </summary>
        <XmlAttribute("Pai")> _
        Public Property Pai() As String
        Get
            ' Returns the column exactly as held, which can be Nothing. Callers must check for
            ' that before calling string members on the result.
            Return GetColumnValue(Of String)(Columns.Pai)
        End Get
            Set(ByVal value As String)
                ' No length or format check is made before the value is set.
                SetColumnValue(Columns.Pai, value)
            End Set
        End Property

#End Region

#Region "_Mae"

        ''' <summary>
        ''' Serialized under the exact name Mae. XML names are case-sensitive, so a reader must
        ''' match this spelling.
        ''' </summary>
        <XmlAttribute("Mae")> _
        Public Property Mae() As String
        Get
            ' Like Pai, this can return Nothing when no value is held for the column.
            Return GetColumnValue(Of String)(Columns.Mae)
        End Get
            Set(ByVal value As String)
                ' Passes Nothing straight through. This is the same call the HasValue setters
                ' below use to clear a column.
                SetColumnValue(Columns.Mae, value)
            End Set
        End Property

#End Region

#Region "_Sexo"

        ''' <summary>
        ''' Typed as free text rather than a fixed set of codes. Any string is written to XML and to
        ''' the column as given.
        ''' </summary>
        <XmlAttribute("Sexo")> _
        Public Property Sexo() As String
        Get
            ' No trimming or case folding is done on read. Comparisons against this value must
            ' allow for however it was stored.
            Return GetColumnValue(Of String)(Columns.Sexo)
        End Get
            Set(ByVal value As String)
                ' The value is not checked against any list of allowed values before it is set.
                SetColumnValue(Columns.Sexo, value)
            End Set
        End Property

#End Region

#Region "_Nascimento"

        ''' <summary>
        ''' XmlSerializer writes a DateTime attribute in xs:dateTime text form. The attribute
        ''' therefore carries a time part even for a date-only value, and a null date is written as
        ''' the 1900-01-01 fallback rather than left out.
        ''' </summary>
        <XmlAttribute("Nascimento")> _
        Public Property Nascimento() As DateTime
        Get
          ' Read as a nullable DateTime so a null can be detected here and replaced. The key, by
          ' contrast, is read straight as Integer.
          Dim result as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Nascimento)  
                         If result.HasValue Then
                             ' A stored date is returned as held, time part included.
                             Return result.Value
                         Else
                             ' A null birth date reads as 1900-01-01, the same as a stored
                             ' 1900-01-01. Check NascimentoHasValue before comparing, sorting or
                             ' showing the date.
                             Return New DateTime(1900, 1, 1)
                         End If
            End Get
            Set(ByVal value As DateTime)
                ' Always stores a real date. In VB, assigning Nothing to a DateTime gives
                ' DateTime.MinValue, so Nascimento = Nothing stores 0001-01-01 rather than null.
                ' Use NascimentoHasValue = False to clear the column.
                SetColumnValue(Columns.Nascimento, value)
            End Set
        End Property

        ''' <summary>
        ''' Kept out of XML, so a serialized record carries Nascimento="1900-01-01" for a null date,
        ''' and the XML alone cannot tell that from a real 1900-01-01.
        ''' </summary>
        <XmlIgnore()>  
        Public Property NascimentoHasValue() As Boolean
            Get
                ' The flag has no field of its own and is worked out from the column on every
                ' read. It changes as soon as Nascimento is set through either this property or
                ' the date setter.
                Dim result as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Nascimento) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                ' The current value is read first because the True branch must know whether the
                ' column is already null before it seeds anything.
                Dim current as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Nascimento) 
                ' Passing False always clears the column to null, whatever it held, so
                ' NascimentoHasValue then reads False and Nascimento falls back to 1900-01-01
                ' until a date is set again.
                If Not value Then
                    ' Once cleared, a later NascimentoHasValue = True seeds 1900-01-01, not the
                    ' date held before. The previous birth date cannot be brought back through the
                    ' flag.
                    SetColumnValue(Columns.Nascimento, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Passing True writes only when the column is null, seeding 1900-01-01 so the
                    ' flag reads True. A birth date already stored is left as it is. The getter
                    ' returns 1900-01-01 both before and after this seed, so only the flag shows
                    ' the change.
                    SetColumnValue(Columns.Nascimento, New DateTime(1900, 1, 1) )
                End If             
            End Set
        End Property

#End Region

#Region "_Bi"

        ''' <summary>
        ''' The getter never returns Nothing, so XML always carries a number here. A null Bi is
        ''' written as Bi="0", and reading that XML back calls the setter with 0. After an XML round
        ''' trip, a null Bi is therefore a stored 0.
        ''' </summary>
        <XmlAttribute("Bi")> _
        Public Property Bi() As Integer
        Get
          ' Read as a nullable Integer so a null can be told apart here and replaced with 0 on the
          ' lines below.
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Bi)  
                         If result.HasValue Then
                             ' A stored number is returned as held, including a stored 0.
                             Return result.Value
                         Else
                             ' A null Bi reads as 0, the same as a stored 0. Only BiHasValue tells
                             ' the two apart.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Bi = Nothing stores 0, not null, because an Integer cannot hold Nothing. Clear
                ' the column through BiHasValue.
                SetColumnValue(Columns.Bi, value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore means XmlSerializer neither writes this flag nor sets it when reading XML.
        ''' Deserializing therefore never clears or seeds Bi through here.
        ''' </summary>
        <XmlIgnore()>  
        Public Property BiHasValue() As Boolean
            Get
                ' Worked out from the Bi column on each read, so this flag and Bi never disagree
                ' about whether a value is held.
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Bi) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                ' current is only looked at in the True branch. A False request clears the column
                ' without consulting it.
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Bi) 
                ' Example: with Bi holding 12345, BiHasValue = False makes the column null and Bi
                ' then reads 0. A later BiHasValue = True stores 0, not 12345, so the old number
                ' is lost.
                If Not value Then
                    ' Clears Bi to null regardless of its current value.
                    SetColumnValue(Columns.Bi, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Seeds 0 only when Bi is null. An existing number is kept, and the getter
                    ' shows 0 either way, so only the flag changes.
                    SetColumnValue(Columns.Bi, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Data_Bi"

        ''' <summary>
        ''' Always written to XML, because the getter returns 1900-01-01 when the column is null. A
        ''' reader of the XML gets a date that looks real either way.
        ''' </summary>
        <XmlAttribute("Data_Bi")> _
        Public Property Data_Bi() As DateTime
        Get
          ' Uses the same nullable read and 1900-01-01 fallback as Nascimento, so the two dates
          ' behave alike when null.
          Dim result as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Bi)  
                         If result.HasValue Then
                             ' A stored date comes back unchanged, including a stored 1900-01-01.
                             Return result.Value
                         Else
                             ' A null Data_Bi reads as 1900-01-01, the same as a stored
                             ' 1900-01-01. Check Data_BiHasValue first.
                             Return New DateTime(1900, 1, 1)
                         End If
            End Get
            Set(ByVal value As DateTime)
                ' Data_Bi = Nothing stores DateTime.MinValue, 0001-01-01, rather than null,
                ' because a DateTime cannot hold Nothing. Clear the column through Data_BiHasValue
                ' instead.
                SetColumnValue(Columns.Data_Bi, value)
            End Set
        End Property

        ''' <summary>
        ''' Ignored by XML, like the other flags. A null Data_Bi is written as 1900-01-01, and
        ''' reading that back through the setter stores a real 1900-01-01, so Data_BiHasValue then
        ''' reads True.
        ''' </summary>
        <XmlIgnore()>  
        Public Property Data_BiHasValue() As Boolean
            Get
                ' A stored 1900-01-01 and a null both make Data_Bi read 1900-01-01. Only this raw
                ' read of the column tells them apart.
                Dim result as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Bi) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Bi) 
                ' Setting the flag to True when Data_Bi already holds a date makes no write at
                ' all, so the flag cannot be used to reset the date.
                If Not value Then
                    ' Clears Data_Bi to null. Data_Bi then reads 1900-01-01 and the flag reads
                    ' False.
                    SetColumnValue(Columns.Data_Bi, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Seeds 1900-01-01 only when Data_Bi is null. A stored date is left unchanged.
                    SetColumnValue(Columns.Data_Bi, New DateTime(1900, 1, 1) )
                End If             
            End Set
        End Property

#End Region

#Region "_Residencia"

        ''' <summary>
        ''' Free-text column. A null Residencia is left out of the XML, while an empty one is
        ''' written as an empty attribute.
        ''' </summary>
        <XmlAttribute("Residencia")> _
        Public Property Residencia() As String
        Get
            ' Returned as held, possibly Nothing.
            Return GetColumnValue(Of String)(Columns.Residencia)
        End Get
            Set(ByVal value As String)
                ' Set as given, with no trimming or length check.
                SetColumnValue(Columns.Residencia, value)
            End Set
        End Property

#End Region

#Region "_TELEFONE1"

        ''' <summary>
        ''' The attribute keeps the column's upper-case spelling. XML readers must match TELEFONE1
        ''' exactly, since XML names are case-sensitive.
        ''' </summary>
        <XmlAttribute("TELEFONE1")> _
        Public Property TELEFONE1() As String
        Get
            ' Phone numbers are held as strings, so leading zeros and symbols such as + stay as
            ' typed.
            Return GetColumnValue(Of String)(Columns.TELEFONE1)
        End Get
            Set(ByVal value As String)
                ' No format check is made before the value is stored.
                SetColumnValue(Columns.TELEFONE1, value)
            End Set
        End Property

#End Region


#Region "_TELEFONE2"

        ''' <summary>
        ''' Follows the same rules as TELEFONE1: upper-case attribute name, string value, and no
        ''' format check on get or set.
        ''' </summary>
        <XmlAttribute("TELEFONE2")> _
        Public Property TELEFONE2() As String
        Get
            ' Can return Nothing, which XmlSerializer writes as no TELEFONE2 attribute.
            Return GetColumnValue(Of String)(Columns.TELEFONE2)
        End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.TELEFONE2, value)
            End Set
        End Property

#End Region

#Region "_TELEFONE3"

        ''' <summary>
        ''' The third phone column follows the same pattern as the first two.
        ''' </summary>
        <XmlAttribute("TELEFONE3")> _
        Public Property TELEFONE3() As String
        Get
            Return GetColumnValue(Of String)(Columns.TELEFONE3)
        End Get
            Set(ByVal value As String)
                ' Stores the caller's text unchanged, Nothing included.
                SetColumnValue(Columns.TELEFONE3, value)
            End Set
        End Property

#End Region

#Region "_Fax"

        ''' <summary>
        ''' A string column: a null Fax drops the attribute from the XML, and an empty one writes
        ''' Fax="".
        ''' </summary>
        <XmlAttribute("Fax")> _
        Public Property Fax() As String
        Get
            Return GetColumnValue(Of String)(Columns.Fax)
        End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.Fax, value)
            End Set
        End Property

#End Region

#Region "_Email"

        ''' <summary>
        ''' No address format check is made on get or set. Any string, including Nothing, is held as
        ''' given.
        ''' </summary>
        <XmlAttribute("Email")> _
        Public Property Email() As String
        Get
            Return GetColumnValue(Of String)(Columns.Email)
        End Get
            Set(ByVal value As String)
                ' Stored unchanged, so case and surrounding spaces in the address are kept.
                SetColumnValue(Columns.Email, value)
            End Set
        End Property

#End Region

#Region "_Deslocado"

        ''' <summary>
        ''' XmlSerializer writes a Boolean as true or false. A null Deslocado is written as false,
        ''' and reading that XML back stores False, so the null is lost in a round trip.
        ''' </summary>
        <XmlAttribute("Deslocado")> _
        Public Property Deslocado() As Boolean
        Get
          ' Read as a nullable Boolean so a null can be replaced with False below.
          Dim result as Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Deslocado)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Deslocado reads as False. A False here does not mean False
                             ' was recorded, so check DeslocadoHasValue.
                             Return False
                         End If
            End Get
            Set(ByVal value As Boolean)
                ' Always stores True or False. A Boolean cannot hold Nothing, so Deslocado =
                ' Nothing stores False.
                SetColumnValue(Columns.Deslocado, value)
            End Set
        End Property

        ''' <summary>
        ''' Left out of XML. Read it alongside Deslocado to tell a value that was never recorded
        ''' from a recorded False.
        ''' </summary>
        <XmlIgnore()>  
        Public Property DeslocadoHasValue() As Boolean
            Get
                ' Recomputed from the column on every read, with no cached copy.
                Dim result as Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Deslocado) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Deslocado) 
                ' False clears the column even when it holds True, so a recorded answer is
                ' dropped.
                If Not value Then
                    SetColumnValue(Columns.Deslocado, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Seeds False only when the column is null. A stored True or False is kept, so
                    ' setting the flag to True never flips a recorded True.
                    SetColumnValue(Columns.Deslocado, False )
                End If             
            End Set
        End Property

#End Region

#Region "_Tempo_Percurso"

        ''' <summary>
        ''' Written as a plain integer attribute, so a null duration appears in XML as 0.
        ''' </summary>
        <XmlAttribute("Tempo_Percurso")> _
        Public Property Tempo_Percurso() As Integer
        Get
          ' Read as a nullable Integer so a null can be replaced with 0.
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Tempo_Percurso)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Tempo_Percurso reads as 0, the same as a stored 0. Check
                             ' Tempo_PercursoHasValue before summing or averaging, or nulls count
                             ' as zeros.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Any Integer is accepted, including negative values. No range check is made here,
                ' and Tempo_Percurso = Nothing stores 0.
                SetColumnValue(Columns.Tempo_Percurso, value)
            End Set
        End Property

        ''' <summary>
        ''' Kept out of XML. This flag is the only way to tell a missing duration from a recorded 0.
        ''' </summary>
        <XmlIgnore()>  
        Public Property Tempo_PercursoHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Tempo_Percurso) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                ' current is needed only to decide whether the True branch should seed 0.
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Tempo_Percurso) 
                If Not value Then
                    SetColumnValue(Columns.Tempo_Percurso, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Seeds 0 only when null. An existing duration is kept.
                    SetColumnValue(Columns.Tempo_Percurso, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_N_Benef"

        ''' <summary>
        ''' Held as a string rather than a number, so leading zeros and any non-digit characters are
        ''' kept as given.
        ''' </summary>
        <XmlAttribute("N_Benef")> _
        Public Property N_Benef() As String
        Get
            ' Returned as held, possibly Nothing.
            Return GetColumnValue(Of String)(Columns.N_Benef)
        End Get
            Set(ByVal value As String)
                ' No format check is made before the value is stored.
                SetColumnValue(Columns.N_Benef, value)
            End Set
        End Property

#End Region

#Region "_Fotografia"

        ''' <summary>
        ''' Written as true or false in the XML. A null Fotografia becomes false there, and reading
        ''' it back stores False.
        ''' </summary>
        <XmlAttribute("Fotografia")> _
        Public Property Fotografia() As Boolean
        Get
          ' Read as a nullable Boolean so a null can be replaced with False.
          Dim result as Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Fotografia)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Fotografia reads as False, the same as a stored False.
                             ' FotografiaHasValue tells them apart.
                             Return False
                         End If
            End Get
            Set(ByVal value As Boolean)
                ' Fotografia = Nothing stores False, because a Boolean cannot hold Nothing.
                SetColumnValue(Columns.Fotografia, value)
            End Set
        End Property

        ''' <summary>
        ''' Left out of XML. Read it with Fotografia to tell a stored False from no value.
        ''' </summary>
        <XmlIgnore()>  
        Public Property FotografiaHasValue() As Boolean
            Get
                Dim result as Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Fotografia) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Boolean) = GetColumnValue(Of Nullable(Of Boolean))(Columns.Fotografia) 
                ' False clears the column whatever it holds, a stored True included.
                If Not value Then
                    SetColumnValue(Columns.Fotografia, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Seeds False only when null. A stored True is not overwritten.
                    SetColumnValue(Columns.Fotografia, False )
                End If             
            End Set
        End Property

#End Region

#Region "_Id_Servico_Social"

        ''' <summary>
        ''' An integer attribute that is always present in XML. A 0 there may mean either a stored 0
        ''' or a null column.
        ''' </summary>
        <XmlAttribute("Id_Servico_Social")> _
        Public Property Id_Servico_Social() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Servico_Social)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Id_Servico_Social reads as 0. Check
                             ' Id_Servico_SocialHasValue before using the number to look anything
                             ' up.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Any Integer is stored as given. Nothing here checks the number against anything
                ' else.
                SetColumnValue(Columns.Id_Servico_Social, value)
            End Set
        End Property

        ''' <summary>
        ''' Left out of XML, like every HasValue flag in this class.
        ''' </summary>
        <XmlIgnore()>  
        Public Property Id_Servico_SocialHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Servico_Social) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Servico_Social) 
                If Not value Then
                    ' After clearing, Id_Servico_Social reads 0 and this flag reads False.
                    SetColumnValue(Columns.Id_Servico_Social, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Seeding 0 makes the flag read True while the value is still 0, so from then
                    ' on a 0 counts as a set value.
                    SetColumnValue(Columns.Id_Servico_Social, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Id_Naturalidade"

        ''' <summary>
        ''' A null column and a stored 0 are both written to XML as Id_Naturalidade="0".
        ''' </summary>
        <XmlAttribute("Id_Naturalidade")> _
        Public Property Id_Naturalidade() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Id_Naturalidade reads as 0. Check Id_NaturalidadeHasValue
                             ' before using it as a lookup value.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Id_Naturalidade = Nothing stores 0, because an Integer cannot hold Nothing.
                ' Clear the column through Id_NaturalidadeHasValue.
                SetColumnValue(Columns.Id_Naturalidade, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Id_NaturalidadeHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Naturalidade) 
                If Not value Then
                    ' Clears to null regardless of the value held.
                    SetColumnValue(Columns.Id_Naturalidade, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Writes only when the column was null. A number already stored is kept.
                    SetColumnValue(Columns.Id_Naturalidade, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Id_Nacionalidade"

        ''' <summary>
        ''' Serialized as an integer attribute even when the column is null, with 0 in its place.
        ''' </summary>
        <XmlAttribute("Id_Nacionalidade")> _
        Public Property Id_Nacionalidade() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Id_Nacionalidade reads as 0. Check Id_NacionalidadeHasValue
                             ' before using it as a lookup value.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Any Integer is stored, including 0 and negatives, with no check made here.
                SetColumnValue(Columns.Id_Nacionalidade, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Id_NacionalidadeHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Nacionalidade) 
                If Not value Then
                    ' Clears Id_Nacionalidade to null whatever it held.
                    SetColumnValue(Columns.Id_Nacionalidade, Nothing)            
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Id_Nacionalidade, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Id_Codigo_Postal"

        ''' <summary>
        ''' A null value is written to XML as 0, just like the other integer reference columns.
        ''' </summary>
        <XmlAttribute("Id_Codigo_Postal")> _
        Public Property Id_Codigo_Postal() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Codigo_Postal)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Id_Codigo_Postal reads as 0. Check Id_Codigo_PostalHasValue
                             ' before using it as a lookup value.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Id_Codigo_Postal = Nothing stores 0, not null.
                SetColumnValue(Columns.Id_Codigo_Postal, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Id_Codigo_PostalHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Codigo_Postal) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Codigo_Postal) 
                If Not value Then
                    SetColumnValue(Columns.Id_Codigo_Postal, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Seeds 0 only when the column is null.
                    SetColumnValue(Columns.Id_Codigo_Postal, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Codigo_Deficiencia"

        ''' <summary>
        ''' XML always carries a number for this code, 0 when the column is null.
        ''' </summary>
        <XmlAttribute("Codigo_Deficiencia")> _
        Public Property Codigo_Deficiencia() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Deficiencia)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Codigo_Deficiencia reads as 0, the same as a stored 0. Check
                             ' Codigo_DeficienciaHasValue to tell them apart.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Any Integer is accepted. No check against a list of codes is made here.
                SetColumnValue(Columns.Codigo_Deficiencia, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Codigo_DeficienciaHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Deficiencia) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Deficiencia) 
                If Not value Then
                    SetColumnValue(Columns.Codigo_Deficiencia, Nothing)            
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Codigo_Deficiencia, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Codigo_Transporte"

        ''' <summary>
        ''' Written to XML as 0 when null, which cannot be told from a stored 0 once serialized.
        ''' </summary>
        <XmlAttribute("Codigo_Transporte")> _
        Public Property Codigo_Transporte() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Transporte)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Codigo_Transporte reads as 0, the same as a stored 0. Check
                             ' Codigo_TransporteHasValue to tell them apart.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Stores whatever Integer is passed, 0 included.
                SetColumnValue(Columns.Codigo_Transporte, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Codigo_TransporteHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Transporte) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Transporte) 
                If Not value Then
                    ' A False request clears the column without looking at the value held.
                    SetColumnValue(Columns.Codigo_Transporte, Nothing)            
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Codigo_Transporte, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Codigo_Nivel_Pai"

        ''' <summary>
        ''' Null is written to XML as 0, as with every integer column in this class.
        ''' </summary>
        <XmlAttribute("Codigo_Nivel_Pai")> _
        Public Property Codigo_Nivel_Pai() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Nivel_Pai)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Codigo_Nivel_Pai reads as 0. Codigo_Nivel_PaiHasValue tells
                             ' that from a stored 0.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Codigo_Nivel_Pai = Nothing stores 0, not null.
                SetColumnValue(Columns.Codigo_Nivel_Pai, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Codigo_Nivel_PaiHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Nivel_Pai) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Nivel_Pai) 
                If Not value Then
                    SetColumnValue(Columns.Codigo_Nivel_Pai, Nothing)            
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Codigo_Nivel_Pai, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Codigo_Nivel_Mae"

        ''' <summary>
        ''' The mother's counterpart of Codigo_Nivel_Pai, with the same null-as-0 handling.
        ''' </summary>
        <XmlAttribute("Codigo_Nivel_Mae")> _
        Public Property Codigo_Nivel_Mae() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Nivel_Mae)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Codigo_Nivel_Mae reads as 0. Codigo_Nivel_MaeHasValue tells
                             ' that from a stored 0.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Any Integer is stored as given.
                SetColumnValue(Columns.Codigo_Nivel_Mae, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Codigo_Nivel_MaeHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Nivel_Mae) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Nivel_Mae) 
                If Not value Then
                    SetColumnValue(Columns.Codigo_Nivel_Mae, Nothing)            
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Codigo_Nivel_Mae, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Codigo_Socio_Pai"

        ''' <summary>
        ''' Serialized as 0 when the column is null.
        ''' </summary>
        <XmlAttribute("Codigo_Socio_Pai")> _
        Public Property Codigo_Socio_Pai() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Pai)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Codigo_Socio_Pai reads as 0. Codigo_Socio_PaiHasValue tells
                             ' that from a stored 0.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' No range check is made before storing.
                SetColumnValue(Columns.Codigo_Socio_Pai, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Codigo_Socio_PaiHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Pai) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Pai) 
                If Not value Then
                    SetColumnValue(Columns.Codigo_Socio_Pai, Nothing)            
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Codigo_Socio_Pai, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Codigo_Socio_Mae"

        ''' <summary>
        ''' Follows the same pattern as Codigo_Socio_Pai, with 0 standing for null in both the
        ''' getter and the XML.
        ''' </summary>
        <XmlAttribute("Codigo_Socio_Mae")> _
        Public Property Codigo_Socio_Mae() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Mae)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Codigo_Socio_Mae reads as 0. Codigo_Socio_MaeHasValue tells
                             ' that from a stored 0.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Codigo_Socio_Mae = Nothing stores 0, not null.
                SetColumnValue(Columns.Codigo_Socio_Mae, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Codigo_Socio_MaeHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Mae) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Socio_Mae) 
                If Not value Then
                    SetColumnValue(Columns.Codigo_Socio_Mae, Nothing)            
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Codigo_Socio_Mae, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Id_Utilizador"

        ''' <summary>
        ''' An integer reference that is always written to XML, as 0 when null.
        ''' </summary>
        <XmlAttribute("Id_Utilizador")> _
        Public Property Id_Utilizador() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Utilizador)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Id_Utilizador reads as 0. Check Id_UtilizadorHasValue before
                             ' treating the number as a reference.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Any Integer is stored. Nothing here checks that the number refers to anything.
                SetColumnValue(Columns.Id_Utilizador, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Id_UtilizadorHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Utilizador) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Utilizador) 
                If Not value Then
                    ' Clears the column, after which Id_Utilizador reads 0.
                    SetColumnValue(Columns.Id_Utilizador, Nothing)            
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Id_Utilizador, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Id_Posto"

        ''' <summary>
        ''' Written to XML as 0 when the column is null.
        ''' </summary>
        <XmlAttribute("Id_Posto")> _
        Public Property Id_Posto() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Posto)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Id_Posto reads as 0. Check Id_PostoHasValue before treating
                             ' the number as a reference.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Id_Posto = Nothing stores 0; clear the column through Id_PostoHasValue.
                SetColumnValue(Columns.Id_Posto, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Id_PostoHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Posto) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Posto) 
                If Not value Then
                    SetColumnValue(Columns.Id_Posto, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Seeds 0 only when null, so a stored reference is never replaced by the flag.
                    SetColumnValue(Columns.Id_Posto, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Data_Alt"

        ''' <summary>
        ''' A null Data_Alt is written to XML as 1900-01-01 at midnight, and reading it back stores
        ''' that date for real.
        ''' </summary>
        <XmlAttribute("Data_Alt")> _
        Public Property Data_Alt() As DateTime
        Get
          ' Read as a nullable DateTime so a null can be swapped for the 1900-01-01 fallback.
          Dim result as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Alt)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Data_Alt reads as 1900-01-01, the same as a stored
                             ' 1900-01-01. Check Data_AltHasValue before ordering records by it.
                             Return New DateTime(1900, 1, 1)
                         End If
            End Get
            Set(ByVal value As DateTime)
                ' Data_Alt = Nothing stores 0001-01-01, not null. Clear it through
                ' Data_AltHasValue.
                SetColumnValue(Columns.Data_Alt, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Data_AltHasValue() As Boolean
            Get
                Dim result as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Alt) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Data_Alt) 
                If Not value Then
                    ' Clears Data_Alt to null whatever it held. The getter then returns
                    ' 1900-01-01.
                    SetColumnValue(Columns.Data_Alt, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Seeds 1900-01-01 only when Data_Alt is null. A stored date is kept.
                    SetColumnValue(Columns.Data_Alt, New DateTime(1900, 1, 1) )
                End If             
            End Set
        End Property

#End Region

#Region "_Hora_Alt"

        ''' <summary>
        ''' Held and serialized as a full DateTime, so the date part travels with the time. Code
        ''' that needs only the time must take the TimeOfDay of the result.
        ''' </summary>
        <XmlAttribute("Hora_Alt")> _
        Public Property Hora_Alt() As DateTime
        Get
          Dim result as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Hora_Alt)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Hora_Alt reads as 1900-01-01 at midnight, so its time part
                             ' is 00:00 whether the column is null or holds midnight. Only
                             ' Hora_AltHasValue tells them apart.
                             Return New DateTime(1900, 1, 1)
                         End If
            End Get
            Set(ByVal value As DateTime)
                ' Stores the whole DateTime given, date part included. Nothing here strips the
                ' date.
                SetColumnValue(Columns.Hora_Alt, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Hora_AltHasValue() As Boolean
            Get
                Dim result as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Hora_Alt) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of DateTime) = GetColumnValue(Of Nullable(Of DateTime))(Columns.Hora_Alt) 
                If Not value Then
                    ' Clears the column. Hora_Alt then reads 1900-01-01 at midnight.
                    SetColumnValue(Columns.Hora_Alt, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Seeds 1900-01-01 only when Hora_Alt is null. A stored value is kept.
                    SetColumnValue(Columns.Hora_Alt, New DateTime(1900, 1, 1) )
                End If             
            End Set
        End Property

#End Region

#Region "_Id_GrupoCultural"

        ''' <summary>
        ''' Written to XML as 0 when the column is null.
        ''' </summary>
        <XmlAttribute("Id_GrupoCultural")> _
        Public Property Id_GrupoCultural() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_GrupoCultural)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Id_GrupoCultural reads as 0. Check Id_GrupoCulturalHasValue
                             ' before using it as a lookup value.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Id_GrupoCultural = Nothing stores 0, not null.
                SetColumnValue(Columns.Id_GrupoCultural, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Id_GrupoCulturalHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_GrupoCultural) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_GrupoCultural) 
                If Not value Then
                    SetColumnValue(Columns.Id_GrupoCultural, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Seeds 0 only when the column is null.
                    SetColumnValue(Columns.Id_GrupoCultural, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Id_NaturalidadePais"

        ''' <summary>
        ''' A separate integer column from Id_Naturalidade, with the same null-as-0 handling in both
        ''' the getter and the XML.
        ''' </summary>
        <XmlAttribute("Id_NaturalidadePais")> _
        Public Property Id_NaturalidadePais() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_NaturalidadePais)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Id_NaturalidadePais reads as 0. Check
                             ' Id_NaturalidadePaisHasValue before using it as a lookup value.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Any Integer is stored as given.
                SetColumnValue(Columns.Id_NaturalidadePais, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Id_NaturalidadePaisHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_NaturalidadePais) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_NaturalidadePais) 
                If Not value Then
                    ' Clears the column to null regardless of its value.
                    SetColumnValue(Columns.Id_NaturalidadePais, Nothing)            
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Id_NaturalidadePais, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Observ"

        ''' <summary>
        ''' Free text with no length check here. A null Observ drops the attribute from the XML,
        ''' while an empty one writes Observ="".
        ''' </summary>
        <XmlAttribute("Observ")> _
        Public Property Observ() As String
        Get
            Return GetColumnValue(Of String)(Columns.Observ)
        End Get
            Set(ByVal value As String)
                ' Stored unchanged, line breaks and spaces included.
                SetColumnValue(Columns.Observ, value)
            End Set
        End Property

#End Region


#Region "_Telemovel"

        ''' <summary>
        ''' A string like the phone columns, so leading zeros and + are kept, and no format check is
        ''' made.
        ''' </summary>
        <XmlAttribute("Telemovel")> _
        Public Property Telemovel() As String
        Get
            Return GetColumnValue(Of String)(Columns.Telemovel)
        End Get
            Set(ByVal value As String)
                ' Telemovel = Nothing keeps the column null rather than storing an empty string.
                SetColumnValue(Columns.Telemovel, value)
            End Set
        End Property

#End Region

#Region "_Id_Arquivo"

        ''' <summary>
        ''' Written to XML as 0 when null.
        ''' </summary>
        <XmlAttribute("Id_Arquivo")> _
        Public Property Id_Arquivo() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Arquivo)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Id_Arquivo reads as 0. Check Id_ArquivoHasValue before
                             ' treating the number as a reference.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Any Integer is stored. Nothing here checks the number.
                SetColumnValue(Columns.Id_Arquivo, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Id_ArquivoHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Arquivo) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Arquivo) 
                If Not value Then
                    SetColumnValue(Columns.Id_Arquivo, Nothing)            
                ElseIf value And Not current.HasValue Then
                    ' Seeds 0 only when null, so an existing reference is kept.
                    SetColumnValue(Columns.Id_Arquivo, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Codigo_Prof_Pai"

        ''' <summary>
        ''' A null column and a stored 0 both appear in XML as Codigo_Prof_Pai="0".
        ''' </summary>
        <XmlAttribute("Codigo_Prof_Pai")> _
        Public Property Codigo_Prof_Pai() As Integer
        Get
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Prof_Pai)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Codigo_Prof_Pai reads as 0. Codigo_Prof_PaiHasValue tells
                             ' that from a stored 0.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Codigo_Prof_Pai = Nothing stores 0, not null.
                SetColumnValue(Columns.Codigo_Prof_Pai, value)
            End Set
        End Property

        <XmlIgnore()>  
        Public Property Codigo_Prof_PaiHasValue() As Boolean
            Get
                Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Prof_Pai) 
                If result.HasValue then
                    Return True
                Else
                    Return False
                End If  
            End Get          
            Set(ByVal value As Boolean)
                Dim current as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Prof_Pai) 
                If Not value Then
                    ' Clears the column whatever it held.
                    SetColumnValue(Columns.Codigo_Prof_Pai, Nothing)            
                ElseIf value And Not current.HasValue Then
                    SetColumnValue(Columns.Codigo_Prof_Pai, 0 )
                End If             
            End Set
        End Property

#End Region

#Region "_Codigo_Prof_Mae"

        ''' <summary>
        ''' No flag property accompanies this column here. A null and a stored 0 both read 0, and
        ''' the XML always carries a number.
        ''' </summary>
        <XmlAttribute("Codigo_Prof_Mae")> _
        Public Property Codigo_Prof_Mae() As Integer
        Get
          ' Read as a nullable Integer so a null becomes 0 on the lines below, instead of being
          ' read straight as Integer.
          Dim result as Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Codigo_Prof_Mae)  
                         If result.HasValue Then
                             Return result.Value
                         Else
                             ' A null Codigo_Prof_Mae reads as 0, the same as a stored 0, and
                             ' Codigo_Prof_Mae = Nothing also stores 0.
                             Return 0
                         End If
            End Get
            Set(ByVal value As Integer)
                ' Any Integer passed is stored. Once set through this property, the column is
                ' never null again by way of it.
                SetColumnValue(Columns.Codigo_Prof_Mae, value)
            End Set
        End Property

#End Region

#End Region

End Class

End Namespace
