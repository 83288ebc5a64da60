' Maps the columns of an IdentAluno record onto typed properties through the SubSonic ActiveRecord
' column store. Every getter reads with GetColumnValue and every setter writes with
' SetColumnValue, so all the properties share the record's single set of column values. Nullable
' integer, date and boolean columns each get two properties: a non-nullable value property, whose
' getter returns 0, 1 January 1900 or False when the column is empty, and a HasValue property that
' tells an empty column apart from a stored default. String columns pass straight through with no
' default put in their place. Value properties carry XmlAttribute names and HasValue properties
' are XmlIgnore, so XML output holds only the value that the getter returns.
Imports System.Xml.Serialization
Imports SubSonic
Namespace DALIDENT
	Partial Public Class IdentAluno
		Inherits ActiveRecord(Of IdentAluno)

#Region "Props"
		
		''' <summary>
		''' The getter reads the nullable integer column and returns 0 when it is empty, so an empty
		''' key and a stored 0 look the same here; only Fk_ComunaHasValue tells them apart.
		''' Assigning any Integer, including 0, stores that number, and afterwards the column is no
		''' longer empty.
		''' </summary>
		<XmlAttribute("Fk_Comuna")> _
		Public Property Fk_Comuna() As Integer
			Get 
				' Example: a stored 42 returns 42, and an empty column returns 0. The column is
				' read once for the null test and again for the result.
				Return If(GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_Comuna) Is Nothing, 0, GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_Comuna)) 
			End Get 
			Set 
				SetColumnValue(Columns.Fk_Comuna, value)
			End Set 
		End Property

		''' <summary>
		''' XmlIgnore keeps this flag out of serialized XML. XmlSerializer writes only the Fk_Comuna
		''' attribute, and that attribute carries the getter's 0 for an empty column, so reading the
		''' XML back stores a real 0 and this flag then reports True.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_ComunaHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_Comuna) Is Nothing 
			End Get 
			Set 
				' Setter rules: False clears the column to Nothing, whatever it held. True on an
				' empty column stores 0 as a placeholder. True on a column that already holds a
				' value leaves it as it is, so 17 stays 17. When setting both, set this flag
				' before Fk_Comuna, because setting the flag to False afterwards erases the value
				' just written.
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_Comuna) 
				If Not value 
					SetColumnValue(Columns.Fk_Comuna, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					' This branch is reached only when value is True, because the False case is
					' handled above. The valueInDb test stops an existing key from being
					' overwritten with 0.
					SetColumnValue(Columns.Fk_Comuna, 0) 
				End If 
			End Set 
		End Property


		''' <summary>
		''' Uses the same null-to-0 mapping as Fk_Comuna, applied to the Fk_ProvinciaResidencia
		''' column.
		''' </summary>
		<XmlAttribute("Fk_ProvinciaResidencia")> _
		Public Property Fk_ProvinciaResidencia() As Integer
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ProvinciaResidencia) Is Nothing, 0, GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ProvinciaResidencia)) 
			End Get 
			Set 
				SetColumnValue(Columns.Fk_ProvinciaResidencia, value)
			End Set 
		End Property

		''' <summary>
		''' Reports whether Fk_ProvinciaResidencia holds a value. This is the only way to tell an
		''' empty column from a stored 0.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_ProvinciaResidenciaHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ProvinciaResidencia) Is Nothing 
			End Get 
			Set 
				' False clears the column. True puts a 0 placeholder into an empty column and
				' leaves an existing key as it is.
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ProvinciaResidencia) 
				If Not value 
					SetColumnValue(Columns.Fk_ProvinciaResidencia, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.Fk_ProvinciaResidencia, 0) 
				End If 
			End Set 
		End Property 
		

		''' <summary>
		''' Uses the same null-to-0 mapping as Fk_Comuna, applied to the Fk_MunicipioResidencia
		''' column.
		''' </summary>
		<XmlAttribute("Fk_MunicipioResidencia")> _
		Public Property Fk_MunicipioResidencia() As Integer
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_MunicipioResidencia) Is Nothing, 0, GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_MunicipioResidencia)) 
			End Get 
			Set 
				SetColumnValue(Columns.Fk_MunicipioResidencia, value)
			End Set 
		End Property

		''' <summary>
		''' Reports whether Fk_MunicipioResidencia holds a value. The setter follows the same three
		''' cases as Fk_ComunaHasValue.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_MunicipioResidenciaHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_MunicipioResidencia) Is Nothing 
			End Get 
			Set 
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_MunicipioResidencia) 
				If Not value 
					SetColumnValue(Columns.Fk_MunicipioResidencia, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.Fk_MunicipioResidencia, 0) 
				End If 
			End Set 
		End Property 
		

		''' <summary>
		''' Fk_ComunaResidencia is a separate column from Fk_Comuna. Writing one never changes the
		''' other, and each has its own HasValue flag.
		''' </summary>
		<XmlAttribute("Fk_ComunaResidencia")> _
		Public Property Fk_ComunaResidencia() As Integer
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ComunaResidencia) Is Nothing, 0, GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ComunaResidencia)) 
			End Get 
			Set 
				SetColumnValue(Columns.Fk_ComunaResidencia, value)
			End Set 
		End Property
		
		''' <summary>
		''' Reports whether Fk_ComunaResidencia holds a value. Setting it True keeps an existing
		''' key, and fills an empty column with 0.
		''' </summary>
		<XmlIgnore()> _
		Public Property Fk_ComunaResidenciaHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ComunaResidencia) Is Nothing 
			End Get 
			Set 
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ComunaResidencia) 
				If Not value 
					SetColumnValue(Columns.Fk_ComunaResidencia, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.Fk_ComunaResidencia, 0) 
				End If 
			End Set 
		End Property 

		''' <summary>
		''' String columns have no HasValue companion. The getter returns the stored value with no
		''' default put in its place, so callers must allow for Nothing, unlike the integer and date
		''' properties above.
		''' </summary>
		<XmlAttribute("NomeAbreviado")> _
		Public Property NomeAbreviado() As String
			Get
				Return GetColumnValue(Of String) (Columns.NomeAbreviado)
			End Get
			Set
				SetColumnValue(Columns.NomeAbreviado, value)
			End Set 
		End Property

		''' <summary>
		''' The getter and setter pass the string through as it is. No format or length check is
		''' made here before storing.
		''' </summary>
		<XmlAttribute("NumIDAngola")> _
		Public Property NumIDAngola() As String
			Get
				Return GetColumnValue(Of String) (Columns.NumIDAngola)
			End Get
			Set
				SetColumnValue(Columns.NumIDAngola, value)
			End Set 
		End Property
		
		''' <summary>
		''' Residencia2 is a separate string column from the integer residence keys above. Nothing
		''' here keeps it consistent with those keys.
		''' </summary>
		<XmlAttribute("Residencia2")> _
		Public Property Residencia2() As String
			Get
				Return GetColumnValue(Of String) (Columns.Residencia2)
			End Get
			Set
				SetColumnValue(Columns.Residencia2, value)
			End Set 
		End Property

		''' <summary>
		''' NumIDAngolaPai and NumIDAngolaMae are independent string columns with no validation,
		''' following the same pass-through pattern as NumIDAngola.
		''' </summary>
		<XmlAttribute("NumIDAngolaPai")> _
		Public Property NumIDAngolaPai() As String
			Get
				Return GetColumnValue(Of String) (Columns.NumIDAngolaPai)
			End Get
			Set
				SetColumnValue(Columns.NumIDAngolaPai, value)
			End Set 
		End Property
		
		<XmlAttribute("NumIDAngolaMae")> _
		Public Property NumIDAngolaMae() As String
			Get
				Return GetColumnValue(Of String) (Columns.NumIDAngolaMae)
			End Get
			Set
				SetColumnValue(Columns.NumIDAngolaMae, value)
			End Set 
		End Property

		''' <summary>
		''' An empty CreatedOn reads as 1 January 1900, so a record whose column really holds that
		''' date looks the same as an empty one; only CreatedOnHasValue separates them. Any assigned
		''' DateTime is stored as it is, and no range check is made here.
		''' </summary>
		<XmlAttribute("CreatedOn")> _
		Public Property CreatedOn() As DateTime
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.CreatedOn) Is Nothing, New DateTime(1900, 1, 1), GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.CreatedOn)) 
			End Get 
			Set
				SetColumnValue(Columns.CreatedOn, value)
			End Set 
		End Property

		''' <summary>
		''' This flag is XmlIgnore, so an empty CreatedOn is written to XML as the 1900 date. When
		''' that XML is read back, the date is stored as a real value.
		''' </summary>
		<XmlIgnore()> _
		Public Property CreatedOnHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.CreatedOn) Is Nothing 
			End Get 
			Set 
				' True on an empty column stores the same 1 January 1900 that the getter already
				' returns. After that, CreatedOn reads the same as before, but CreatedOnHasValue
				' now reports True.
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.CreatedOn) 
				If Not value 
					SetColumnValue(Columns.CreatedOn, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1)) 
				End If 
			End Set 
		End Property 
		

		''' <summary>
		''' CreatedBy is stored only when a caller assigns it; this setter puts in no value of its
		''' own.
		''' </summary>
		<XmlAttribute("CreatedBy")> _
		Public Property CreatedBy() As String
			Get
				Return GetColumnValue(Of String) (Columns.CreatedBy)
			End Get
			Set
				SetColumnValue(Columns.CreatedBy, value)
			End Set 
		End Property


		''' <summary>
		''' Uses the same 1 January 1900 default as CreatedOn when the column is empty. ModifiedOn
		''' changes only when a caller assigns it.
		''' </summary>
		<XmlAttribute("ModifiedOn")> _
		Public Property ModifiedOn() As DateTime
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.ModifiedOn) Is Nothing, New DateTime(1900, 1, 1), GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.ModifiedOn)) 
			End Get 
			Set
				SetColumnValue(Columns.ModifiedOn, value)
			End Set 
		End Property

		''' <summary>
		''' False clears ModifiedOn. True fills an empty column with the 1900 placeholder and leaves
		''' an existing date as it is.
		''' </summary>
		<XmlIgnore()> _
		Public Property ModifiedOnHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.ModifiedOn) Is Nothing 
			End Get 
			Set 
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.ModifiedOn) 
				If Not value 
					SetColumnValue(Columns.ModifiedOn, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1)) 
				End If 
			End Set 
		End Property
		

		''' <summary>
		''' ModifiedBy passes through as it is, and no link to ModifiedOn is kept here.
		''' </summary>
		<XmlAttribute("ModifiedBy")> _
		Public Property ModifiedBy() As String
			Get
				Return GetColumnValue(Of String) (Columns.ModifiedBy)
			End Get
			Set
				SetColumnValue(Columns.ModifiedBy, value)
			End Set 
		End Property


		''' <summary>
		''' An empty DeletedOn reads as 1 January 1900, so code that tests for a deleted record by
		''' comparing this date must check DeletedOnHasValue first, or treat 1900 as empty.
		''' </summary>
		<XmlAttribute("DeletedOn")> _
		Public Property DeletedOn() As DateTime
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.DeletedOn) Is Nothing, New DateTime(1900, 1, 1), GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.DeletedOn)) 
			End Get 
			Set
				SetColumnValue(Columns.DeletedOn, value)
			End Set 
		End Property

		''' <summary>
		''' Reports whether DeletedOn holds a date. Setting it False returns the column to empty.
		''' </summary>
		<XmlIgnore()> _
		Public Property DeletedOnHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.DeletedOn) Is Nothing 
			End Get 
			Set 
				' The same three cases as CreatedOnHasValue apply: clear, fill an empty column
				' with the 1900 placeholder, or leave an existing date.
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.DeletedOn) 
				If Not value 
					SetColumnValue(Columns.DeletedOn, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.DeletedOn, New DateTime(1900, 1, 1)) 
				End If 
			End Set 
		End Property 


		''' <summary>
		''' The setter stores only what the caller assigns. It does not stamp DeletedOn, and
		''' DeletedOn does not stamp this column.
		''' </summary>
		<XmlAttribute("DeletedBy")> _
		Public Property DeletedBy() As String
			Get
				Return GetColumnValue(Of String) (Columns.DeletedBy)
			End Get
			Set
				SetColumnValue(Columns.DeletedBy, value)
			End Set 
		End Property

		''' <summary>
		''' Plain string pass-through with no default, so an unset column reaches callers as
		''' whatever the store returns for it.
		''' </summary>
		<XmlAttribute("ApelidoDoAluno")> _
		Public Property ApelidoDoAluno() As String
			Get
				Return GetColumnValue(Of String) (Columns.ApelidoDoAluno)
			End Get
			Set
				SetColumnValue(Columns.ApelidoDoAluno, value)
			End Set 
		End Property
		
		''' <summary>
		''' MoradaPai and MoradaMae, like the other Pai and Mae pairs below, are separate columns
		''' with their own accessors. Writing one never copies to or clears the other.
		''' </summary>
		<XmlAttribute("MoradaPai")> _
		Public Property MoradaPai() As String
			Get
				Return GetColumnValue(Of String) (Columns.MoradaPai)
			End Get
			Set
				SetColumnValue(Columns.MoradaPai, value)
			End Set 
		End Property
		
		<XmlAttribute("MoradaMae")> _
		Public Property MoradaMae() As String
			Get
				Return GetColumnValue(Of String) (Columns.MoradaMae)
			End Get
			Set
				SetColumnValue(Columns.MoradaMae, value)
			End Set 
		End Property
		
		''' <summary>
		''' CP4 and CP3 columns are held as strings, so leading zeros are kept exactly as assigned.
		''' No digit or length check is made here.
		''' </summary>
		<XmlAttribute("CP4Pai")> _
		Public Property CP4Pai() As String
			Get
				Return GetColumnValue(Of String) (Columns.CP4Pai)
			End Get
			Set
				SetColumnValue(Columns.CP4Pai, value)
			End Set 
		End Property
		
		<XmlAttribute("CP4Mae")> _
		Public Property CP4Mae() As String
			Get
				Return GetColumnValue(Of String) (Columns.CP4Mae)
			End Get
			Set
				SetColumnValue(Columns.CP4Mae, value)
			End Set 
		End Property
		
		<XmlAttribute("CP3Pai")> _
		Public Property CP3Pai() As String
			Get
				Return GetColumnValue(Of String) (Columns.CP3Pai)
			End Get
			Set
				SetColumnValue(Columns.CP3Pai, value)
			End Set 
		End Property
		
		<XmlAttribute("CP3Mae")> _
		Public Property CP3Mae() As String
			Get
				Return GetColumnValue(Of String) (Columns.CP3Mae)
			End Get
			Set
				SetColumnValue(Columns.CP3Mae, value)
			End Set 
		End Property
		
		''' <summary>
		''' CPLocalidadePai is stored apart from CP4Pai and CP3Pai. Nothing here keeps the three in
		''' step.
		''' </summary>
		<XmlAttribute("CPLocalidadePai")> _
		Public Property CPLocalidadePai() As String
			Get
				Return GetColumnValue(Of String) (Columns.CPLocalidadePai)
			End Get
			Set
				SetColumnValue(Columns.CPLocalidadePai, value)
			End Set 
		End Property
		
		<XmlAttribute("CPLocalidadeMae")> _
		Public Property CPLocalidadeMae() As String
			Get
				Return GetColumnValue(Of String) (Columns.CPLocalidadeMae)
			End Get
			Set
				SetColumnValue(Columns.CPLocalidadeMae, value)
			End Set 
		End Property
		
		''' <summary>
		''' NumSigo is plain string pass-through, with no default and no validation.
		''' </summary>
		<XmlAttribute("NumSigo")> _
		Public Property NumSigo() As String
			Get
				Return GetColumnValue(Of String) (Columns.NumSigo)
			End Get
			Set
				SetColumnValue(Columns.NumSigo, value)
			End Set 
		End Property
		
		''' <summary>
		''' The integer keys for the Pai and Mae locations follow the same rule as Fk_Comuna: an
		''' empty column reads as 0, and the matching HasValue flag separates empty from a stored 0.
		''' </summary>
		<XmlAttribute("Fk_ProvinciaPai")> _
		Public Property Fk_ProvinciaPai() As Integer
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ProvinciaPai) Is Nothing, 0, GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ProvinciaPai)) 
			End Get 
			Set 
				SetColumnValue(Columns.Fk_ProvinciaPai, value)
			End Set 
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_ProvinciaPaiHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ProvinciaPai) Is Nothing 
			End Get 
			Set 
				' False clears Fk_ProvinciaPai. True writes 0 only when the column is empty, so an
				' existing key survives the flag being set again.
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ProvinciaPai) 
				If Not value 
					SetColumnValue(Columns.Fk_ProvinciaPai, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.Fk_ProvinciaPai, 0) 
				End If 
			End Set 
		End Property 

		''' <summary>
		''' Uses the same null-to-0 mapping as Fk_ProvinciaPai, applied to the Fk_ProvinciaMae
		''' column.
		''' </summary>
		<XmlAttribute("Fk_ProvinciaMae")> _
		Public Property Fk_ProvinciaMae() As Integer
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ProvinciaMae) Is Nothing, 0, GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ProvinciaMae)) 
			End Get 
			Set 
				SetColumnValue(Columns.Fk_ProvinciaMae, value)
			End Set 
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_ProvinciaMaeHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ProvinciaMae) Is Nothing 
			End Get 
			Set 
				' False clears the column, and True fills an empty column with 0. An existing key
				' is left as it is.
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ProvinciaMae) 
				If Not value 
					SetColumnValue(Columns.Fk_ProvinciaMae, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.Fk_ProvinciaMae, 0) 
				End If 
			End Set 
		End Property 

		''' <summary>
		''' Uses the same null-to-0 mapping as the other location keys, applied to Fk_MunicipioPai.
		''' </summary>
		<XmlAttribute("Fk_MunicipioPai")> _
		Public Property Fk_MunicipioPai() As Integer
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_MunicipioPai) Is Nothing, 0, GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_MunicipioPai)) 
			End Get 
			Set 
				SetColumnValue(Columns.Fk_MunicipioPai, value)
			End Set 
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_MunicipioPaiHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_MunicipioPai) Is Nothing 
			End Get 
			Set 
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_MunicipioPai) 
				If Not value 
					SetColumnValue(Columns.Fk_MunicipioPai, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.Fk_MunicipioPai, 0) 
				End If 
			End Set 
		End Property 

		''' <summary>
		''' Uses the same null-to-0 mapping as the other location keys, applied to Fk_MunicipioMae.
		''' </summary>
		<XmlAttribute("Fk_MunicipioMae")> _
		Public Property Fk_MunicipioMae() As Integer
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_MunicipioMae) Is Nothing, 0, GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_MunicipioMae)) 
			End Get 
			Set 
				SetColumnValue(Columns.Fk_MunicipioMae, value)
			End Set 
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_MunicipioMaeHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_MunicipioMae) Is Nothing 
			End Get 
			Set 
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_MunicipioMae) 
				If Not value 
					SetColumnValue(Columns.Fk_MunicipioMae, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.Fk_MunicipioMae, 0) 
				End If 
			End Set 
		End Property 

		''' <summary>
		''' Uses the same null-to-0 mapping as the other location keys, applied to Fk_ComunaPai.
		''' </summary>
		<XmlAttribute("Fk_ComunaPai")> _
		Public Property Fk_ComunaPai() As Integer
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ComunaPai) Is Nothing, 0, GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ComunaPai)) 
			End Get 
			Set 
				SetColumnValue(Columns.Fk_ComunaPai, value)
			End Set 
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_ComunaPaiHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ComunaPai) Is Nothing 
			End Get 
			Set 
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ComunaPai) 
				If Not value 
					SetColumnValue(Columns.Fk_ComunaPai, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.Fk_ComunaPai, 0) 
				End If 
			End Set 
		End Property 

		''' <summary>
		''' Uses the same null-to-0 mapping as the other location keys, applied to Fk_ComunaMae.
		''' </summary>
		<XmlAttribute("Fk_ComunaMae")> _
		Public Property Fk_ComunaMae() As Integer
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ComunaMae) Is Nothing, 0, GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ComunaMae)) 
			End Get 
			Set 
				SetColumnValue(Columns.Fk_ComunaMae, value)
			End Set 
		End Property
		
		<XmlIgnore()> _
		Public Property Fk_ComunaMaeHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ComunaMae) Is Nothing 
			End Get 
			Set 
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Integer)) (Columns.Fk_ComunaMae) 
				If Not value 
					SetColumnValue(Columns.Fk_ComunaMae, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.Fk_ComunaMae, 0) 
				End If 
			End Set 
		End Property 

		''' <summary>
		''' Example: an empty column reads as New DateTime(1900, 1, 1). Code that works out an age
		''' from this value would get a year of 1900 rather than a missing date, unless it checks
		''' DataNascimento_PaiHasValue first.
		''' </summary>
		<XmlAttribute("DataNascimento_Pai")> _
		Public Property DataNascimento_Pai() As DateTime
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.DataNascimento_Pai) Is Nothing, New DateTime(1900, 1, 1), GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.DataNascimento_Pai)) 
			End Get 
			Set
				SetColumnValue(Columns.DataNascimento_Pai, value)
			End Set 
		End Property

		<XmlIgnore()> _
		Public Property DataNascimento_PaiHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.DataNascimento_Pai) Is Nothing 
			End Get 
			Set 
				' True on an empty column stores the 1900 placeholder, so the date that is read
				' back does not change, but the column now counts as filled.
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.DataNascimento_Pai) 
				If Not value 
					SetColumnValue(Columns.DataNascimento_Pai, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.DataNascimento_Pai, New DateTime(1900, 1, 1)) 
				End If 
			End Set 
		End Property
		
		''' <summary>
		''' Uses the same 1 January 1900 default as DataNascimento_Pai, applied to the Mae column.
		''' </summary>
		<XmlAttribute("DataNascimento_Mae")> _
		Public Property DataNascimento_Mae() As DateTime
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.DataNascimento_Mae) Is Nothing, New DateTime(1900, 1, 1), GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.DataNascimento_Mae)) 
			End Get 
			Set
				SetColumnValue(Columns.DataNascimento_Mae, value)
			End Set 
		End Property

		<XmlIgnore()> _
		Public Property DataNascimento_MaeHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.DataNascimento_Mae) Is Nothing 
			End Get 
			Set 
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of DateTime)) (Columns.DataNascimento_Mae) 
				If Not value 
					SetColumnValue(Columns.DataNascimento_Mae, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.DataNascimento_Mae, New DateTime(1900, 1, 1)) 
				End If 
			End Set 
		End Property

		''' <summary>
		''' Plain string pass-through with no default. DocIdent_Pai is not linked here to
		''' IdTipoDocPai.
		''' </summary>
		<XmlAttribute("DocIdent_Pai")> _
		Public Property DocIdent_Pai() As String
			Get
				Return GetColumnValue(Of String) (Columns.DocIdent_Pai)
			End Get
			Set
				SetColumnValue(Columns.DocIdent_Pai, value)
			End Set 
		End Property


		<XmlAttribute("DocIdent_Mae")> _
		Public Property DocIdent_Mae() As String
			Get
				Return GetColumnValue(Of String) (Columns.DocIdent_Mae)
			End Get
			Set
				SetColumnValue(Columns.DocIdent_Mae, value)
			End Set 
		End Property


		''' <summary>
		''' SexoPai and SexoMae are stored as free strings. No allowed set of values is enforced
		''' here.
		''' </summary>
		<XmlAttribute("SexoPai")> _
		Public Property SexoPai() As String
			Get
				Return GetColumnValue(Of String) (Columns.SexoPai)
			End Get
			Set
				SetColumnValue(Columns.SexoPai, value)
			End Set 
		End Property


		<XmlAttribute("SexoMae")> _
		Public Property SexoMae() As String
			Get
				Return GetColumnValue(Of String) (Columns.SexoMae)
			End Get
			Set
				SetColumnValue(Columns.SexoMae, value)
			End Set 
		End Property

		''' <summary>
		''' An empty column reads as 0, so a document type stored as 0 looks the same as no type
		''' unless IdTipoDocPaiHasValue is checked.
		''' </summary>
		<XmlAttribute("IdTipoDocPai")> _
		Public Property IdTipoDocPai() As Integer
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Integer)) (Columns.IdTipoDocPai) Is Nothing, 0, GetColumnValue(Of System.Nullable(Of Integer)) (Columns.IdTipoDocPai)) 
			End Get 
			Set 
				SetColumnValue(Columns.IdTipoDocPai, value)
			End Set 
		End Property

		<XmlIgnore()> _
		Public Property IdTipoDocPaiHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Integer)) (Columns.IdTipoDocPai) Is Nothing 
			End Get 
			Set 
				' False clears the column. True fills an empty column with 0 and keeps an existing
				' type id.
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Integer)) (Columns.IdTipoDocPai) 
				If Not value 
					SetColumnValue(Columns.IdTipoDocPai, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.IdTipoDocPai, 0) 
				End If 
			End Set 
		End Property 

		''' <summary>
		''' Uses the same null-to-0 mapping as IdTipoDocPai, applied to the Mae column.
		''' </summary>
		<XmlAttribute("IdTipoDocMae")> _
		Public Property IdTipoDocMae() As Integer
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Integer)) (Columns.IdTipoDocMae) Is Nothing, 0, GetColumnValue(Of System.Nullable(Of Integer)) (Columns.IdTipoDocMae)) 
			End Get 
			Set 
				SetColumnValue(Columns.IdTipoDocMae, value)
			End Set 
		End Property

		<XmlIgnore()> _
		Public Property IdTipoDocMaeHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Integer)) (Columns.IdTipoDocMae) Is Nothing 
			End Get 
			Set 
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Integer)) (Columns.IdTipoDocMae) 
				If Not value 
					SetColumnValue(Columns.IdTipoDocMae, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.IdTipoDocMae, 0) 
				End If 
			End Set 
		End Property 


		''' <summary>
		''' Held as a String, unlike the Integer IdTipoDoc columns, so no 0 default applies and
		''' there is no HasValue companion.
		''' </summary>
		<XmlAttribute("Id_Igefe")> _
		Public Property Id_Igefe() As String 
			Get
				Return GetColumnValue(Of String) (Columns.Id_Igefe)
			End Get
			Set
				SetColumnValue(Columns.Id_Igefe, value)
			End Set 
		End Property

		''' <summary>
		''' The EmailInstitucional columns are plain strings. No address format is checked before
		''' storing.
		''' </summary>
		<XmlAttribute("EmailInstitucional")> _
		Public Property EmailInstitucional() As String
			Get
				Return GetColumnValue(Of String) (Columns.EmailInstitucional)
			End Get
			Set
				SetColumnValue(Columns.EmailInstitucional, value)
			End Set 
		End Property

		<XmlAttribute("EmailInstitucionalPai")> _
		Public Property EmailInstitucionalPai() As String
			Get
				Return GetColumnValue(Of String) (Columns.EmailInstitucionalPai)
			End Get
			Set
				SetColumnValue(Columns.EmailInstitucionalPai, value)
			End Set 
		End Property

		<XmlAttribute("EmailInstitucionalMae")> _
		Public Property EmailInstitucionalMae() As String
			Get
				Return GetColumnValue(Of String) (Columns.EmailInstitucionalMae)
			End Get
			Set
				SetColumnValue(Columns.EmailInstitucionalMae, value)
			End Set 
		End Property

		''' <summary>
		''' An empty column reads as False, the same as a stored False. Only MaeAntigaAlunaHasValue
		''' separates the two.
		''' </summary>
		<XmlAttribute("MaeAntigaAluna")> _
		Public Property MaeAntigaAluna() As Boolean
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Boolean)) (Columns.MaeAntigaAluna) Is Nothing, False, GetColumnValue(Of System.Nullable(Of Boolean)) (Columns.MaeAntigaAluna)) 
			End Get 
			Set 
				SetColumnValue(Columns.MaeAntigaAluna, value) 
			End Set 
		End Property

		<XmlIgnore()> _
		Public Property MaeAntigaAlunaHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Boolean)) (Columns.MaeAntigaAluna) Is Nothing 
			End Get 
			Set 
				' For a boolean, setting the flag True on an empty column stores False. The value
				' read back stays False, and only the HasValue result changes.
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Boolean)) (Columns.MaeAntigaAluna) 
				If Not value 
					SetColumnValue(Columns.MaeAntigaAluna, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.MaeAntigaAluna, False) 
				End If 
			End Set 
		End Property 


		''' <summary>
		''' Uses the same empty-as-False rule as MaeAntigaAluna, with its own HasValue flag.
		''' </summary>
		<XmlAttribute("PaiAntigoAluno")> _
		Public Property PaiAntigoAluno() As Boolean
			Get 
				Return If(GetColumnValue(Of System.Nullable(Of Boolean)) (Columns.PaiAntigoAluno) Is Nothing, False, GetColumnValue(Of System.Nullable(Of Boolean)) (Columns.PaiAntigoAluno)) 
			End Get 
			Set 
				SetColumnValue(Columns.PaiAntigoAluno, value) 
			End Set 
		End Property

		<XmlIgnore()> _
		Public Property PaiAntigoAlunoHasValue() As Boolean
			Get 
				Return Not GetColumnValue(Of System.Nullable(Of Boolean)) (Columns.PaiAntigoAluno) Is Nothing 
			End Get 
			Set 
				' False clears PaiAntigoAluno. True stores False only when the column is empty, so
				' a stored True is kept.
				Dim valueInDb = GetColumnValue(Of System.Nullable(Of Boolean)) (Columns.PaiAntigoAluno) 
				If Not value 
					SetColumnValue(Columns.PaiAntigoAluno, Nothing) 
				ElseIf value And valueInDb Is Nothing 
					SetColumnValue(Columns.PaiAntigoAluno, False) 
				End If 
			End Set 
		End Property 

		''' <summary>
		''' Plain string pass-through with no default and no validation.
		''' </summary>
		<XmlAttribute("MaeNomeSolteira")> _
		Public Property MaeNomeSolteira() As String
			Get
				Return GetColumnValue(Of String) (Columns.MaeNomeSolteira)
			End Get
			Set
				SetColumnValue(Columns.MaeNomeSolteira, value)
			End Set 
		End Property

		''' <summary>
		''' NissPai, SnsPai and NissMae are independent string columns. Writing one never changes
		''' another.
		''' </summary>
		<XmlAttribute("NissPai")> _
		Public Property NissPai() As String
			Get
				Return GetColumnValue(Of String) (Columns.NissPai)
			End Get
			Set
				SetColumnValue(Columns.NissPai, value)
			End Set 
		End Property

		<XmlAttribute("SnsPai")> _
		Public Property SnsPai() As String
			Get
				Return GetColumnValue(Of String) (Columns.SnsPai)
			End Get
			Set
				SetColumnValue(Columns.SnsPai, value)
			End Set 
		End Property

		<XmlAttribute("NissMae")> _
		Public Property NissMae() As String
			Get
				Return GetColumnValue(Of String) (Columns.NissMae)
			End Get
			Set
				SetColumnValue(Columns.NissMae, value)
			End Set 
		End Property
#End Region
	End Class
End Namespace
