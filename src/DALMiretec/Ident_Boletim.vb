' Maps rows of the dbo.Ident_Boletim table to objects through the SubSonic ActiveRecord base
' class. Every constructor first builds the shared table schema. It then either applies defaults
' and marks the object new, or loads an existing row by key or by column. Properties read and
' write column values by the names in the Columns structure, and each nullable column also gets a
' HasValue property, because its getter turns null into 0 or 1 Jan 1900. The shared Insert and
' Update methods fill a fresh instance from their arguments and save it under the current web or
' thread user name.
Option Strict On
Option Explicit On
Option Infer Off

Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Data
Imports System.Xml.Serialization

Namespace DALMiretec
''' <summary>
''' This is an ActiveRecord class which wraps the Ident_Boletim table.
''' </summary>
<Serializable()> _
Public Class Ident_Boletim
    Inherits ActiveRecord(Of Ident_Boletim)
#Region " Default Settings "
    ''' <summary>
    ''' Calls SetSQLProps before InitSetDefaults so the column definitions and their DefaultSetting
    ''' values exist when defaults are applied. MarkNew makes a later Save insert a row rather than
    ''' update one.
    ''' </summary>
    Public Sub New()
        SetSQLProps()
        InitSetDefaults()
        MarkNew()
    End Sub
	
	''' <summary>
	''' When useDatabaseDefaults is False, neither SetDefaults nor ForceDefaults runs, so the
	''' columns start with no default values. The object is still marked new.
	''' </summary>
	Public Sub New(ByVal useDatabaseDefaults As Boolean)
        SetSQLProps()
        If useDatabaseDefaults Then
             ForceDefaults()
		End If
		MarkNew()
    End Sub
	
	''' <summary>
	''' Indirection over the base SetDefaults, shared by the default, key and column constructors.
	''' </summary>
	Private Sub InitSetDefaults()
		SetDefaults()
	End Sub
	
    ''' <summary>
    ''' No MarkNew here, so whether the object counts as new or existing is left to what LoadByKey
    ''' finds for keyID.
    ''' </summary>
    Public Sub New(ByVal keyID As [Object])
        SetSQLProps()
		InitSetDefaults()
        LoadByKey(keyID)
    End Sub
	
    ''' <summary>
    ''' Loads the record whose columnName column equals columnValue. Defaults are set first, so
    ''' columns the load does not fill keep their default values.
    ''' </summary>
    Public Sub New(ByVal columnName As String, ByVal columnValue As [Object])
        SetSQLProps()
		InitSetDefaults()
        LoadByParam(columnName,columnValue)
    End Sub
#End Region
   
	
#Region " Schema and Query Accessor  "
	''' <summary>
	''' Protected shared entry point called first by every constructor, so the schema exists before
	''' any column value is touched.
	''' </summary>
	Protected Shared Sub SetSQLProps()
        GetTableSchema()
    End Sub
    ''' <summary>
    ''' Builds the schema lazily on first access, so shared members such as CreateQuery and the
    ''' Column accessors work before any instance has been constructed.
    ''' </summary>
    Public Shared ReadOnly Property Schema() As TableSchema.Table
        Get
            If BaseSchema Is Nothing Then
                SetSQLProps()
            End If
            Return BaseSchema
        End Get
    End Property
	
    ''' <summary>
    ''' Runs its body only while IsSchemaInitialized is false. Columns are added in a fixed order, 0
    ''' to 9, which the Column accessors below read back by position.
    ''' </summary>
    Private Shared sub GetTableSchema()
		If Not IsSchemaInitialized Then
			'Schema declaration
			Dim tblSchema As TableSchema.Table = New TableSchema.Table("Ident_Boletim", TableType.Table, DataService.GetInstance("SubSonicProviderMiretec"))
			tblSchema.Columns = New TableSchema.TableColumnCollection()
            tblSchema.SchemaName = "dbo"
			Dim colvarIdBoletim As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
			colvarIdBoletim.ColumnName = "ID_Boletim"
			colvarIdBoletim.DataType = DbType.Int32
			colvarIdBoletim.MaxLength = 0
			' ID_Boletim is the auto-increment primary key, so Insert never sets it and the
			' database supplies the value.
			colvarIdBoletim.AutoIncrement = True
			colvarIdBoletim.IsNullable = False
			colvarIdBoletim.IsPrimaryKey = True
			colvarIdBoletim.IsForeignKey = False
			colvarIdBoletim.IsReadOnly = False
			tblSchema.Columns.Add(colvarIdBoletim)
			
			Dim colvarIdAluno As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
			colvarIdAluno.ColumnName = "ID_Aluno"
			colvarIdAluno.DataType = DbType.Int32
			colvarIdAluno.MaxLength = 0
			colvarIdAluno.AutoIncrement = False
			colvarIdAluno.IsNullable = True
			colvarIdAluno.IsPrimaryKey = False
			colvarIdAluno.IsForeignKey = False
			colvarIdAluno.IsReadOnly = False
			' DefaultSetting is given only to the integer and boolean columns, all as "((0))". The
			' date columns have none, so they stay null unless set.
			colvarIdAluno.DefaultSetting = "((0))"
			tblSchema.Columns.Add(colvarIdAluno)
			
			Dim colvarIdVacina As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
			colvarIdVacina.ColumnName = "ID_Vacina"
			colvarIdVacina.DataType = DbType.Int32
			colvarIdVacina.MaxLength = 0
			colvarIdVacina.AutoIncrement = False
			colvarIdVacina.IsNullable = True
			colvarIdVacina.IsPrimaryKey = False
			colvarIdVacina.IsForeignKey = False
			colvarIdVacina.IsReadOnly = False
			colvarIdVacina.DefaultSetting = "((0))"
			tblSchema.Columns.Add(colvarIdVacina)
			
			Dim colvarUltimaDose As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
			colvarUltimaDose.ColumnName = "Ultima_Dose"
			colvarUltimaDose.DataType = DbType.DateTime
			colvarUltimaDose.MaxLength = 0
			colvarUltimaDose.AutoIncrement = False
			colvarUltimaDose.IsNullable = True
			colvarUltimaDose.IsPrimaryKey = False
			colvarUltimaDose.IsForeignKey = False
			colvarUltimaDose.IsReadOnly = False
			tblSchema.Columns.Add(colvarUltimaDose)
			
			Dim colvarProximaDose As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
			colvarProximaDose.ColumnName = "Proxima_Dose"
			colvarProximaDose.DataType = DbType.DateTime
			colvarProximaDose.MaxLength = 0
			colvarProximaDose.AutoIncrement = False
			colvarProximaDose.IsNullable = True
			colvarProximaDose.IsPrimaryKey = False
			colvarProximaDose.IsForeignKey = False
			colvarProximaDose.IsReadOnly = False
			tblSchema.Columns.Add(colvarProximaDose)
			
			Dim colvarAtrasada As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
			colvarAtrasada.ColumnName = "Atrasada"
			colvarAtrasada.DataType = DbType.Boolean
			colvarAtrasada.MaxLength = 0
			colvarAtrasada.AutoIncrement = False
			' Atrasada and Terminada are not nullable, so they have no HasValue companion and
			' their getters read a plain Boolean.
			colvarAtrasada.IsNullable = False
			colvarAtrasada.IsPrimaryKey = False
			colvarAtrasada.IsForeignKey = False
			colvarAtrasada.IsReadOnly = False
			colvarAtrasada.DefaultSetting = "((0))"
			tblSchema.Columns.Add(colvarAtrasada)
			
			Dim colvarTerminada As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
			colvarTerminada.ColumnName = "Terminada"
			colvarTerminada.DataType = DbType.Boolean
			colvarTerminada.MaxLength = 0
			colvarTerminada.AutoIncrement = False
			colvarTerminada.IsNullable = False
			colvarTerminada.IsPrimaryKey = False
			colvarTerminada.IsForeignKey = False
			colvarTerminada.IsReadOnly = False
			colvarTerminada.DefaultSetting = "((0))"
			tblSchema.Columns.Add(colvarTerminada)
			
			Dim colvarIdUtilizador As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
			colvarIdUtilizador.ColumnName = "ID_Utilizador"
			colvarIdUtilizador.DataType = DbType.Int32
			colvarIdUtilizador.MaxLength = 0
			colvarIdUtilizador.AutoIncrement = False
			colvarIdUtilizador.IsNullable = True
			colvarIdUtilizador.IsPrimaryKey = False
			colvarIdUtilizador.IsForeignKey = False
			colvarIdUtilizador.IsReadOnly = False
			colvarIdUtilizador.DefaultSetting = "((0))"
			tblSchema.Columns.Add(colvarIdUtilizador)
			
			Dim colvarIdPosto As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
			colvarIdPosto.ColumnName = "ID_Posto"
			colvarIdPosto.DataType = DbType.Int32
			colvarIdPosto.MaxLength = 0
			colvarIdPosto.AutoIncrement = False
			colvarIdPosto.IsNullable = True
			colvarIdPosto.IsPrimaryKey = False
			colvarIdPosto.IsForeignKey = False
			colvarIdPosto.IsReadOnly = False
			colvarIdPosto.DefaultSetting = "((0))"
			tblSchema.Columns.Add(colvarIdPosto)
			
			Dim colvarDataHoraAlt As TableSchema.TableColumn = New TableSchema.TableColumn(tblSchema)
			colvarDataHoraAlt.ColumnName = "Data_Hora_Alt"
			colvarDataHoraAlt.DataType = DbType.DateTime
			colvarDataHoraAlt.MaxLength = 0
			colvarDataHoraAlt.AutoIncrement = False
			colvarDataHoraAlt.IsNullable = True
			colvarDataHoraAlt.IsPrimaryKey = False
			colvarDataHoraAlt.IsForeignKey = False
			colvarDataHoraAlt.IsReadOnly = False
			tblSchema.Columns.Add(colvarDataHoraAlt)
			
			' Stores the finished schema as the shared BaseSchema returned by Schema.
			BaseSchema = tblSchema
			'add this schema to the provider
			'so we can query it later
			DataService.Providers("SubSonicProviderMiretec").AddSchema("Ident_Boletim", tblSchema)
        End If
    End Sub
	
	''' <summary>
	''' Goes through Schema rather than BaseSchema so the schema is built if it is still missing.
	''' </summary>
	Public Shared Function CreateQuery() As Query
		Return New Query(Schema)
	End Function
#End Region

#Region " Props "
	  
	''' <summary>
	''' Not nullable, so it is read directly as Integer with no null fallback.
	''' </summary>
	<XmlAttribute("Id_Boletim")> _
	Public Property Id_Boletim() As Integer
		Get
			Return GetColumnValue(Of Integer)(Columns.Id_Boletim)
		End Get
		Set(ByVal value As Integer)
			SetColumnValue(Columns.Id_Boletim, value)
		End Set
	End Property
	  
	<XmlAttribute("Id_Aluno")> _
	Public Property Id_Aluno() As Integer
		Get
			' A null ID_Aluno comes back as 0, so this getter cannot tell null from a stored 0;
			' use Id_AlunoHasValue for that.
			Return GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Aluno).GetValueOrDefault(0)
		End Get
		Set(ByVal value As Integer)
			SetColumnValue(Columns.Id_Aluno, value)
		End Set
	End Property
  
	''' <summary>
	''' Get is True when the column holds a non-null value. Setting it False writes null. Setting it
	''' True writes 0 only if the column is currently null: a stored 7 stays 7, while null becomes
	''' 0.
	''' </summary>
	<XmlIgnore()> _
	Public Property Id_AlunoHasValue() As Boolean 
		 Get
			 If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Aluno) Is Nothing Then 
             Return False 
         Else 
             Return True
         End If 
			 End Get
		 Set(value as Boolean) 
		       Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Aluno)
		    If value = False Then 
                SetColumnValue(Columns.Id_Aluno, Nothing)
            ElseIf value And temp is Nothing Then
                SetColumnValue(Columns.Id_Aluno, 0)
			 End If 
			 End Set
	End Property
	  
	<XmlAttribute("Id_Vacina")> _
	Public Property Id_Vacina() As Integer
		Get
			' Null becomes 0, as with Id_Aluno; check Id_VacinaHasValue to tell the two apart.
			Return GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Vacina).GetValueOrDefault(0)
		End Get
		Set(ByVal value As Integer)
			SetColumnValue(Columns.Id_Vacina, value)
		End Set
	End Property
  
	''' <summary>
	''' Same rules as Id_AlunoHasValue: False writes null, and True writes 0 only when the column is
	''' null.
	''' </summary>
	<XmlIgnore()> _
	Public Property Id_VacinaHasValue() As Boolean 
		 Get
			 If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Vacina) Is Nothing Then 
             Return False 
         Else 
             Return True
         End If 
			 End Get
		 Set(value as Boolean) 
		       Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Vacina)
		    If value = False Then 
                SetColumnValue(Columns.Id_Vacina, Nothing)
            ElseIf value And temp is Nothing Then
                SetColumnValue(Columns.Id_Vacina, 0)
			 End If 
			 End Set
	End Property
	  
	<XmlAttribute("Ultima_Dose")> _
	Public Property Ultima_Dose() As Date
		Get
			' A null date is returned as 1 Jan 1900, the same value the HasValue setter stores
			' when it turns null into a value.
			Return GetColumnValue(Of Nullable(Of Date))(Columns.Ultima_Dose).GetValueOrDefault(new Date(1900,1,1))
		End Get
		Set(ByVal value As Date)
			SetColumnValue(Columns.Ultima_Dose, value)
		End Set
	End Property
  
	''' <summary>
	''' Setting True on a null Ultima_Dose stores 1 Jan 1900, and setting True on an existing date
	''' leaves it unchanged.
	''' </summary>
	<XmlIgnore()> _
	Public Property Ultima_DoseHasValue() As Boolean 
		 Get
			 If GetColumnValue(Of Nullable(Of Date))(Columns.Ultima_Dose) Is Nothing Then 
             Return False 
         Else 
             Return True
         End If 
			 End Get
		 Set(value as Boolean) 
		    Dim temp As Nullable(Of Date) =  GetColumnValue(Of Nullable(Of Date))(Columns.Ultima_Dose)
		    If value = False Then 
                SetColumnValue(Columns.Ultima_Dose, Nothing)
             ElseIf value And temp is Nothing Then
                SetColumnValue(Columns.Ultima_Dose, New DateTime(1900,1,1))
			 End If 
			 End Set
	End Property
	  
	<XmlAttribute("Proxima_Dose")> _
	Public Property Proxima_Dose() As Date
		Get
			' Null is returned as 1 Jan 1900, so check Proxima_DoseHasValue before treating the
			' date as real.
			Return GetColumnValue(Of Nullable(Of Date))(Columns.Proxima_Dose).GetValueOrDefault(new Date(1900,1,1))
		End Get
		Set(ByVal value As Date)
			SetColumnValue(Columns.Proxima_Dose, value)
		End Set
	End Property
  
	''' <summary>
	''' False writes null, and True writes 1 Jan 1900 only when the column is currently null.
	''' </summary>
	<XmlIgnore()> _
	Public Property Proxima_DoseHasValue() As Boolean 
		 Get
			 If GetColumnValue(Of Nullable(Of Date))(Columns.Proxima_Dose) Is Nothing Then 
             Return False 
         Else 
             Return True
         End If 
			 End Get
		 Set(value as Boolean) 
		    Dim temp As Nullable(Of Date) =  GetColumnValue(Of Nullable(Of Date))(Columns.Proxima_Dose)
		    If value = False Then 
                SetColumnValue(Columns.Proxima_Dose, Nothing)
             ElseIf value And temp is Nothing Then
                SetColumnValue(Columns.Proxima_Dose, New DateTime(1900,1,1))
			 End If 
			 End Set
	End Property
	  
	<XmlAttribute("Atrasada")> _
	Public Property Atrasada() As Boolean
		Get
			Return GetColumnValue(Of Boolean)(Columns.Atrasada)
		End Get
		Set(ByVal value As Boolean)
			SetColumnValue(Columns.Atrasada, value)
		End Set
	End Property
	  
	<XmlAttribute("Terminada")> _
	Public Property Terminada() As Boolean
		Get
			Return GetColumnValue(Of Boolean)(Columns.Terminada)
		End Get
		Set(ByVal value As Boolean)
			SetColumnValue(Columns.Terminada, value)
		End Set
	End Property
	  
	<XmlAttribute("Id_Utilizador")> _
	Public Property Id_Utilizador() As Integer
		Get
			' Null becomes 0; Id_UtilizadorHasValue tells the two apart.
			Return GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Utilizador).GetValueOrDefault(0)
		End Get
		Set(ByVal value As Integer)
			SetColumnValue(Columns.Id_Utilizador, value)
		End Set
	End Property
  
	''' <summary>
	''' False writes null, and True writes 0 only if the column is null.
	''' </summary>
	<XmlIgnore()> _
	Public Property Id_UtilizadorHasValue() As Boolean 
		 Get
			 If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Utilizador) Is Nothing Then 
             Return False 
         Else 
             Return True
         End If 
			 End Get
		 Set(value as Boolean) 
		       Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Utilizador)
		    If value = False Then 
                SetColumnValue(Columns.Id_Utilizador, Nothing)
            ElseIf value And temp is Nothing Then
                SetColumnValue(Columns.Id_Utilizador, 0)
			 End If 
			 End Set
	End Property
	  
	<XmlAttribute("Id_Posto")> _
	Public Property Id_Posto() As Integer
		Get
			' Null becomes 0; Id_PostoHasValue tells the two apart.
			Return GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Posto).GetValueOrDefault(0)
		End Get
		Set(ByVal value As Integer)
			SetColumnValue(Columns.Id_Posto, value)
		End Set
	End Property
  
	''' <summary>
	''' False writes null, and True writes 0 only if the column is null.
	''' </summary>
	<XmlIgnore()> _
	Public Property Id_PostoHasValue() As Boolean 
		 Get
			 If GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Posto) Is Nothing Then 
             Return False 
         Else 
             Return True
         End If 
			 End Get
		 Set(value as Boolean) 
		       Dim temp As Nullable(Of Integer) = GetColumnValue(Of Nullable(Of Integer))(Columns.Id_Posto)
		    If value = False Then 
                SetColumnValue(Columns.Id_Posto, Nothing)
            ElseIf value And temp is Nothing Then
                SetColumnValue(Columns.Id_Posto, 0)
			 End If 
			 End Set
	End Property
	  
	<XmlAttribute("Data_Hora_Alt")> _
	Public Property Data_Hora_Alt() As Date
		Get
			' A null Data_Hora_Alt reads as 1 Jan 1900.
			Return GetColumnValue(Of Nullable(Of Date))(Columns.Data_Hora_Alt).GetValueOrDefault(new Date(1900,1,1))
		End Get
		Set(ByVal value As Date)
			SetColumnValue(Columns.Data_Hora_Alt, value)
		End Set
	End Property
  
	''' <summary>
	''' False writes null, and True writes 1 Jan 1900 only when the column is currently null.
	''' </summary>
	<XmlIgnore()> _
	Public Property Data_Hora_AltHasValue() As Boolean 
		 Get
			 If GetColumnValue(Of Nullable(Of Date))(Columns.Data_Hora_Alt) Is Nothing Then 
             Return False 
         Else 
             Return True
         End If 
			 End Get
		 Set(value as Boolean) 
		    Dim temp As Nullable(Of Date) =  GetColumnValue(Of Nullable(Of Date))(Columns.Data_Hora_Alt)
		    If value = False Then 
                SetColumnValue(Columns.Data_Hora_Alt, Nothing)
             ElseIf value And temp is Nothing Then
                SetColumnValue(Columns.Data_Hora_Alt, New DateTime(1900,1,1))
			 End If 
			 End Set
	End Property
	
#End Region


    
	''' <summary>
	''' Inserts a record, can be used with the Object Data Source
	''' </summary>
	Public Shared Sub Insert(varId_Aluno As Integer ,varId_Vacina As Integer ,varUltima_Dose As Date ,varProxima_Dose As Date ,varAtrasada As Boolean ,varTerminada As Boolean ,varId_Utilizador As Integer ,varId_Posto As Integer ,varData_Hora_Alt As Date )
		' The default constructor applies defaults and marks the object new, so Save inserts a
		' row. Id_Boletim is left unset for the identity column. Every parameter is a non-nullable
		' value, so this method always writes concrete values and never stores null in the
		' nullable columns.
		Dim item As New Ident_Boletim()
		
		item.Id_Aluno = varId_Aluno
		
		item.Id_Vacina = varId_Vacina
		
		item.Ultima_Dose = varUltima_Dose
		
		item.Proxima_Dose = varProxima_Dose
		
		item.Atrasada = varAtrasada
		
		item.Terminada = varTerminada
		
		item.Id_Utilizador = varId_Utilizador
		
		item.Id_Posto = varId_Posto
		
		item.Data_Hora_Alt = varData_Hora_Alt
		
	
		' Inside a web request the name comes from the HTTP user; otherwise it comes from the
		' thread principal. That name is passed to Save.
		If System.Web.HttpContext.Current IsNot Nothing Then
			item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub
	
	''' <summary>
	''' Updates a record, can be used with the Object Data Source
	''' </summary>
	Public Shared Sub Update(varId_Boletim As Integer,varId_Aluno As Integer ,varId_Vacina As Integer ,varUltima_Dose As Date ,varProxima_Dose As Date ,varAtrasada As Boolean ,varTerminada As Boolean ,varId_Utilizador As Integer ,varId_Posto As Integer ,varData_Hora_Alt As Date )
		' Builds a fresh object instead of loading the row, so every column is overwritten with
		' the arguments. No column keeps its stored value.
		Dim item As New Ident_Boletim()	
		    	
		item.Id_Boletim = varId_Boletim
		
		item.Id_Aluno = varId_Aluno
		
		item.Id_Vacina = varId_Vacina
		
		item.Ultima_Dose = varUltima_Dose
		
		item.Proxima_Dose = varProxima_Dose
		
		item.Atrasada = varAtrasada
		
		item.Terminada = varTerminada
		
		item.Id_Utilizador = varId_Utilizador
		
		item.Id_Posto = varId_Posto
		
		item.Data_Hora_Alt = varData_Hora_Alt
		
	    ' The constructor called MarkNew. Without resetting IsNew, Save would insert a new row
	    ' instead of updating the one keyed by Id_Boletim.
	    item.IsNew = false
		If System.Web.HttpContext.Current IsNot Nothing Then
			item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub
	
	#Region " Columns "
    
	''' <summary>
	''' Indexes 0 to 9 depend on the order columns are added in GetTableSchema; reordering those Add
	''' calls would make these accessors return the wrong column.
	''' </summary>
	Public Shared ReadOnly Property Id_BoletimColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(0)
        End Get
    End Property
    
	Public Shared ReadOnly Property Id_AlunoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(1)
        End Get
    End Property
    
	Public Shared ReadOnly Property Id_VacinaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(2)
        End Get
    End Property
    
	Public Shared ReadOnly Property Ultima_DoseColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(3)
        End Get
    End Property
    
	Public Shared ReadOnly Property Proxima_DoseColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(4)
        End Get
    End Property
    
	Public Shared ReadOnly Property AtrasadaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(5)
        End Get
    End Property
    
	Public Shared ReadOnly Property TerminadaColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(6)
        End Get
    End Property
    
	Public Shared ReadOnly Property Id_UtilizadorColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(7)
        End Get
    End Property
    
	Public Shared ReadOnly Property Id_PostoColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(8)
        End Get
    End Property
    
	Public Shared ReadOnly Property Data_Hora_AltColumn() As TableSchema.TableColumn
        Get
            Return Schema.Columns(9)
        End Get
    End Property
    
#End Region	



#Region "Columns Struct"
''' <summary>
''' Holds the database column names used by the property getters and setters. The member names
''' differ in case from some column names, for example Id_Boletim maps to "ID_Boletim".
''' </summary>
Public Structure Columns
    
	Public x As Integer
	
    ''' <summary>
    ''' The string must match the ColumnName set in GetTableSchema exactly, since values are looked
    ''' up by this name.
    ''' </summary>
    Public Shared [Id_Boletim] As String = "ID_Boletim"
	
    Public Shared [Id_Aluno] As String = "ID_Aluno"
	
    Public Shared [Id_Vacina] As String = "ID_Vacina"
	
    Public Shared [Ultima_Dose] As String = "Ultima_Dose"
	
    Public Shared [Proxima_Dose] As String = "Proxima_Dose"
	
    Public Shared [Atrasada] As String = "Atrasada"
	
    Public Shared [Terminada] As String = "Terminada"
	
    Public Shared [Id_Utilizador] As String = "ID_Utilizador"
	
    Public Shared [Id_Posto] As String = "ID_Posto"
	
    Public Shared [Data_Hora_Alt] As String = "Data_Hora_Alt"
	
End Structure
#End Region

End Class
End Namespace
