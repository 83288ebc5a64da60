Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Xml.Serialization

Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' ActiveRecord class which wraps the M_Habilitacao table.
    ''' </summary>
    <Serializable()> _
    Public Class Habilitacao
        Inherits ActiveRecord(Of Habilitacao)
        
#Region ".ctors and Default Settings"
    
        ''' <summary>
        ''' Creates a blank record: schema first, then column defaults, then MarkNew so that Save
        ''' inserts rather than updates.
        ''' </summary>
        Public Sub New()
            ' Every constructor starts here, so a record made before any shared member such as
            ' Schema or CreateQuery has been used still builds and registers the M_Habilitacao
            ' column list before anything reads or writes a column.
            SetSQLProps()
            ' This is the code-side default step that New(Boolean) never runs, so New() and
            ' New(False) can hand back records whose columns start differently before Save.
            InitSetDefaults()
            MarkNew()
        End Sub
        
        ''' <summary>
        ''' With True, ForceDefaults replaces the code-side defaults. With False no default step
        ''' runs at all, and the record is still marked new.
        ''' </summary>
        Public Sub New(ByVal useDatabaseDefaults As Boolean)
            ' The schema is built even when no default step follows, because the typed column
            ' accessors, CreateQuery and the column lookups by name all work from the same
            ' registered table.
            SetSQLProps()
            If useDatabaseDefaults Then ForceDefaults()
            MarkNew()
        End Sub
        
        ''' <summary>
        ''' Single place for the code-side default step shared by the parameterless, keyID and
        ''' columnName constructors; a change made here reaches all three, while New(Boolean) calls
        ''' ForceDefaults instead.
        ''' </summary>
        Private Sub InitSetDefaults()
            SetDefaults()
        End Sub
        
        ''' <summary>
        ''' Loads the row whose PK_Habilitacao equals keyID. MarkNew is not called here, unlike in
        ''' the blank constructors.
        ''' </summary>
        Public Sub New(ByVal keyID As Object)
            ' keyID is typed Object, so the caller passes a boxed value, for example 7 for the row
            ' whose PK_Habilitacao is 7; the value is handed to LoadByKey unchanged.
            SetSQLProps()
            InitSetDefaults()
            ' Defaults are set before loading, so the values read from the row take their place.
            ' SetSQLProps has to come first because loading works from the schema.
            LoadByKey(keyID)
        End Sub
        
        ''' <summary>
        ''' columnName should be one of the Columns names, for example Columns.Fk_Aluno, since those
        ''' match the table's column names.
        ''' </summary>
        Public Sub New(ByVal columnName As String, ByVal columnValue As Object)
            ' Same order as the keyID constructor: schema, then defaults, then the load, so the
            ' columns the query fills replace the defaults set just before.
            SetSQLProps()
            InitSetDefaults()
            ' The filter is a single equality on columnName. Several rows can match a non-key
            ' column such as FK_Aluno, so a column with unique values, such as PK_Habilitacao,
            ' gives a predictable record.
            LoadByParam(columnName, columnValue)
        End Sub
        
#End Region

#Region "Schema and Query Accessor"
        ''' <summary>
        ''' Called by every constructor and by Schema. After the first call the guard in
        ''' GetTableSchema makes it do nothing.
        ''' </summary>
        Protected Shared Sub SetSQLProps()
            ' Protected and Shared, so a subclass or any shared member can force the schema into
            ' existence; it adds nothing beyond forwarding to the private GetTableSchema.
            GetTableSchema()
        End Sub
        
        ''' <summary>
        ''' Builds the schema on first access, so shared members such as CreateQuery and the typed
        ''' column properties work before any instance exists.
        ''' </summary>
        Public Shared ReadOnly Property Schema() As TableSchema.Table
            Get
                ' BaseSchema stays Nothing until GetTableSchema assigns it near its end, so the
                ' first read from any shared member pays for building all thirty columns, and
                ' later reads go straight to the return.
                If BaseSchema Is Nothing Then
                    SetSQLProps()
                End If
                ' The same table object is returned every time, so its Columns collection is
                ' shared by every instance and by the typed column accessors; changing a column's
                ' settings at run time affects them all.
                Return BaseSchema
            End Get
        End Property
        
        ''' <summary>
        ''' Runs the column list only while IsSchemaInitialized is False, then registers the result
        ''' with the provider. The order of the Add calls below is the order the typed column
        ''' accessors index into.
        ''' </summary>
        Private Shared Sub GetTableSchema()
            ' The whole column list sits inside this If, so a second call registers nothing and
            ' cannot add the table or its columns to the provider twice.
            If Not IsSchemaInitialized Then
                'Schema declaration
                Dim tbl As New TableSchema.Table("M_Habilitacao", TableType.Table, DataService.GetInstance("SubSonicProvider"))
                ' Starts an empty collection that the Add calls below fill in a fixed order,
                ' thirty columns in all, at indexes 0 to 29.
                tbl.Columns = New TableSchema.TableColumnCollection()
                ' With the schema name set, the table is identified as dbo.M_Habilitacao rather
                ' than by the bare name, so the connecting login's own default schema does not
                ' decide which table is used.
                tbl.SchemaName = "dbo" 'Adicionado "dbo" ao schema para não gerar o erro no Sql2012 (adaptação dos objectos default do sistema às default schemas da Microsoft)
                Dim colvarPk_Habilitacao As New TableSchema.TableColumn(tbl)
                colvarPk_Habilitacao.ColumnName = "PK_Habilitacao"
                colvarPk_Habilitacao.DataType = DbType.[Int32]
                ' MaxLength 0 is used for every column of fixed size here, Int32, Double, DateTime
                ' and Boolean; only the AnsiString columns carry a real length.
                colvarPk_Habilitacao.MaxLength = 0
                ' The database assigns this value on insert, which is why neither Insert nor the
                ' blank constructors set it.
                colvarPk_Habilitacao.AutoIncrement = True
                ' The key is the only column with IsNullable False; every other column in the
                ' table accepts NULL.
                colvarPk_Habilitacao.IsNullable = False
                ' This is the only key column. Update and the keyID constructor both reach a row
                ' through it.
                colvarPk_Habilitacao.IsPrimaryKey = True
                ' IsForeignKey is False on every column, so this schema records no link to another
                ' table, even for the columns whose names begin with FK_.
                colvarPk_Habilitacao.IsForeignKey = False
                colvarPk_Habilitacao.IsReadOnly = False
                ' Added first, which makes it Columns(0), the index Pk_HabilitacaoColumn reads.
                tbl.Columns.Add(colvarPk_Habilitacao)
                
                ' FK_Matricula is a nullable Int32; the Fk_Matricula property reports NULL as 0,
                ' and Fk_MatriculaHasValue is the only member that sees the NULL itself.
                Dim colvarFk_Matricula As New TableSchema.TableColumn(tbl)
                colvarFk_Matricula.ColumnName = "FK_Matricula"
                colvarFk_Matricula.DataType = DbType.[Int32]
                colvarFk_Matricula.MaxLength = 0
                colvarFk_Matricula.AutoIncrement = False
                colvarFk_Matricula.IsNullable = True
                colvarFk_Matricula.IsPrimaryKey = False
                colvarFk_Matricula.IsForeignKey = False
                colvarFk_Matricula.IsReadOnly = False
                ' Second Add, so FK_Matricula sits at index 1 for Fk_MatriculaColumn.
                tbl.Columns.Add(colvarFk_Matricula)
                
                Dim colvarPap As New TableSchema.TableColumn(tbl)
                colvarPap.ColumnName = "PAP"
                ' DbType.Double is binary floating point, so a grade such as 12.5 is held exactly
                ' while one such as 13.3 is kept as the nearest double; compare stored grades with
                ' a tolerance rather than with =.
                colvarPap.DataType = DbType.[Double]
                colvarPap.MaxLength = 0
                colvarPap.AutoIncrement = False
                colvarPap.IsNullable = True
                colvarPap.IsPrimaryKey = False
                colvarPap.IsForeignKey = False
                colvarPap.IsReadOnly = False
                ' PAP is third, index 2, followed by FCT at 3 and MCD at 4, all nullable Double
                ' columns with the same settings.
                tbl.Columns.Add(colvarPap)
                
                Dim colvarFct As New TableSchema.TableColumn(tbl)
                colvarFct.ColumnName = "FCT"
                colvarFct.DataType = DbType.[Double]
                colvarFct.MaxLength = 0
                colvarFct.AutoIncrement = False
                colvarFct.IsNullable = True
                colvarFct.IsPrimaryKey = False
                colvarFct.IsForeignKey = False
                colvarFct.IsReadOnly = False
                ' FCT follows the same pattern as PAP: nullable Double, no length, exposed through
                ' Fct and FctHasValue.
                tbl.Columns.Add(colvarFct)
                
                Dim colvarMcd As New TableSchema.TableColumn(tbl)
                colvarMcd.ColumnName = "MCD"
                colvarMcd.DataType = DbType.[Double]
                colvarMcd.MaxLength = 0
                colvarMcd.AutoIncrement = False
                colvarMcd.IsNullable = True
                colvarMcd.IsPrimaryKey = False
                colvarMcd.IsForeignKey = False
                colvarMcd.IsReadOnly = False
                ' MCD at index 4 has a separate twin, MCD_DecLei139, added later at index 15 with
                ' identical settings; the two are independent columns and nothing in this class
                ' copies one into the other.
                tbl.Columns.Add(colvarMcd)
                
                ' MediaCurso and MediaAcessoES, added below, are nullable Double columns like the
                ' grades before them, and each also has a _DecLei139 twin further down.
                Dim colvarMediaCurso As New TableSchema.TableColumn(tbl)
                colvarMediaCurso.ColumnName = "MediaCurso"
                colvarMediaCurso.DataType = DbType.[Double]
                colvarMediaCurso.MaxLength = 0
                colvarMediaCurso.AutoIncrement = False
                colvarMediaCurso.IsNullable = True
                colvarMediaCurso.IsPrimaryKey = False
                colvarMediaCurso.IsForeignKey = False
                colvarMediaCurso.IsReadOnly = False
                tbl.Columns.Add(colvarMediaCurso)
                
                Dim colvarDataCartaCurso As New TableSchema.TableColumn(tbl)
                colvarDataCartaCurso.ColumnName = "DataCartaCurso"
                ' DbType.DateTime keeps a time of day as well as the date; nothing in this class
                ' strips it, so two values on the same calendar day can still compare as
                ' different.
                colvarDataCartaCurso.DataType = DbType.[DateTime]
                colvarDataCartaCurso.MaxLength = 0
                colvarDataCartaCurso.AutoIncrement = False
                colvarDataCartaCurso.IsNullable = True
                colvarDataCartaCurso.IsPrimaryKey = False
                colvarDataCartaCurso.IsForeignKey = False
                colvarDataCartaCurso.IsReadOnly = False
                ' DataCartaCurso is index 6, the only date column before CreatedOn at index 10.
                tbl.Columns.Add(colvarDataCartaCurso)
                
                Dim colvarMediaAcessoES As New TableSchema.TableColumn(tbl)
                colvarMediaAcessoES.ColumnName = "MediaAcessoES"
                colvarMediaAcessoES.DataType = DbType.[Double]
                colvarMediaAcessoES.MaxLength = 0
                colvarMediaAcessoES.AutoIncrement = False
                colvarMediaAcessoES.IsNullable = True
                colvarMediaAcessoES.IsPrimaryKey = False
                colvarMediaAcessoES.IsForeignKey = False
                colvarMediaAcessoES.IsReadOnly = False
                ' MediaAcessoES ends the first group of grade columns at index 7; the text columns
                ' TermoLivro and TermoFolha follow at 8 and 9.
                tbl.Columns.Add(colvarMediaAcessoES)
                
                Dim colvarTermoLivro As New TableSchema.TableColumn(tbl)
                colvarTermoLivro.ColumnName = "TermoLivro"
                ' AnsiString is a non-Unicode varchar column, so characters outside the database
                ' code page may not survive. TermoLivro holds at most 50 characters.
                colvarTermoLivro.DataType = DbType.AnsiString
                colvarTermoLivro.MaxLength = 50
                colvarTermoLivro.AutoIncrement = False
                colvarTermoLivro.IsNullable = True
                colvarTermoLivro.IsPrimaryKey = False
                colvarTermoLivro.IsForeignKey = False
                colvarTermoLivro.IsReadOnly = False
                tbl.Columns.Add(colvarTermoLivro)
                
                Dim colvarTermoFolha As New TableSchema.TableColumn(tbl)
                colvarTermoFolha.ColumnName = "TermoFolha"
                colvarTermoFolha.DataType = DbType.AnsiString
                ' Same 50-character AnsiString limit as TermoLivro; the TermoFolha property does
                ' no length check of its own.
                colvarTermoFolha.MaxLength = 50
                colvarTermoFolha.AutoIncrement = False
                colvarTermoFolha.IsNullable = True
                colvarTermoFolha.IsPrimaryKey = False
                colvarTermoFolha.IsForeignKey = False
                colvarTermoFolha.IsReadOnly = False
                tbl.Columns.Add(colvarTermoFolha)
                
                Dim colvarCreatedOn As New TableSchema.TableColumn(tbl)
                ' CreatedOn and ModifiedOn are the only two columns with a DefaultSetting in this
                ' schema.
                colvarCreatedOn.ColumnName = "CreatedOn"
                colvarCreatedOn.DataType = DbType.[DateTime]
                colvarCreatedOn.MaxLength = 0
                colvarCreatedOn.AutoIncrement = False
                colvarCreatedOn.IsNullable = True
                colvarCreatedOn.IsPrimaryKey = False
                colvarCreatedOn.IsForeignKey = False
                colvarCreatedOn.IsReadOnly = False
                ' getdate() is SQL Server's current date and time, filled in by the database when
                ' an insert supplies no CreatedOn.
                colvarCreatedOn.DefaultSetting = "(getdate())"
                tbl.Columns.Add(colvarCreatedOn)
                
                ' CreatedBy declares no DefaultSetting, unlike CreatedOn, so nothing in this
                ' schema fills it when a new record leaves it unset.
                Dim colvarCreatedBy As New TableSchema.TableColumn(tbl)
                colvarCreatedBy.ColumnName = "CreatedBy"
                colvarCreatedBy.DataType = DbType.AnsiString
                colvarCreatedBy.MaxLength = 50
                colvarCreatedBy.AutoIncrement = False
                colvarCreatedBy.IsNullable = True
                colvarCreatedBy.IsPrimaryKey = False
                colvarCreatedBy.IsForeignKey = False
                colvarCreatedBy.IsReadOnly = False
                tbl.Columns.Add(colvarCreatedBy)
                
                Dim colvarModifiedOn As New TableSchema.TableColumn(tbl)
                colvarModifiedOn.ColumnName = "ModifiedOn"
                colvarModifiedOn.DataType = DbType.[DateTime]
                colvarModifiedOn.MaxLength = 0
                colvarModifiedOn.AutoIncrement = False
                colvarModifiedOn.IsNullable = True
                colvarModifiedOn.IsPrimaryKey = False
                colvarModifiedOn.IsForeignKey = False
                colvarModifiedOn.IsReadOnly = False
                ' Same database default as CreatedOn. It applies only on insert, not when a row is
                ' updated.
                colvarModifiedOn.DefaultSetting = "(getdate())"
                tbl.Columns.Add(colvarModifiedOn)
                
                ' ModifiedBy uses the same 50-character AnsiString settings as CreatedBy; together
                ' the four audit columns occupy indexes 10 to 13.
                Dim colvarModifiedBy As New TableSchema.TableColumn(tbl)
                colvarModifiedBy.ColumnName = "ModifiedBy"
                colvarModifiedBy.DataType = DbType.AnsiString
                colvarModifiedBy.MaxLength = 50
                colvarModifiedBy.AutoIncrement = False
                colvarModifiedBy.IsNullable = True
                colvarModifiedBy.IsPrimaryKey = False
                colvarModifiedBy.IsForeignKey = False
                colvarModifiedBy.IsReadOnly = False
                tbl.Columns.Add(colvarModifiedBy)
                
                Dim colvarAnoLectivoConclusao As New TableSchema.TableColumn(tbl)
                colvarAnoLectivoConclusao.ColumnName = "AnoLectivoConclusao"
                ' The school year is kept as text of up to 50 characters rather than as a number
                ' or date, so whatever format callers write is stored as given.
                colvarAnoLectivoConclusao.DataType = DbType.AnsiString
                colvarAnoLectivoConclusao.MaxLength = 50
                colvarAnoLectivoConclusao.AutoIncrement = False
                colvarAnoLectivoConclusao.IsNullable = True
                colvarAnoLectivoConclusao.IsPrimaryKey = False
                colvarAnoLectivoConclusao.IsForeignKey = False
                colvarAnoLectivoConclusao.IsReadOnly = False
                tbl.Columns.Add(colvarAnoLectivoConclusao)
                
                ' The three _DecLei139 columns, indexes 15 to 17, repeat the settings of MCD,
                ' MediaCurso and MediaAcessoES exactly: nullable Double with MaxLength 0.
                Dim colvarMcd_DecLei139 As New TableSchema.TableColumn(tbl)
                colvarMcd_DecLei139.ColumnName = "MCD_DecLei139"
                colvarMcd_DecLei139.DataType = DbType.[Double]
                colvarMcd_DecLei139.MaxLength = 0
                colvarMcd_DecLei139.AutoIncrement = False
                colvarMcd_DecLei139.IsNullable = True
                colvarMcd_DecLei139.IsPrimaryKey = False
                colvarMcd_DecLei139.IsForeignKey = False
                colvarMcd_DecLei139.IsReadOnly = False
                tbl.Columns.Add(colvarMcd_DecLei139)
                
                Dim colvarMediaCurso_DecLei139 As New TableSchema.TableColumn(tbl)
                colvarMediaCurso_DecLei139.ColumnName = "MediaCurso_DecLei139"
                colvarMediaCurso_DecLei139.DataType = DbType.[Double]
                colvarMediaCurso_DecLei139.MaxLength = 0
                colvarMediaCurso_DecLei139.AutoIncrement = False
                colvarMediaCurso_DecLei139.IsNullable = True
                colvarMediaCurso_DecLei139.IsPrimaryKey = False
                colvarMediaCurso_DecLei139.IsForeignKey = False
                colvarMediaCurso_DecLei139.IsReadOnly = False
                tbl.Columns.Add(colvarMediaCurso_DecLei139)
                
                Dim colvarMediaAcessoES_DecLei139 As New TableSchema.TableColumn(tbl)
                colvarMediaAcessoES_DecLei139.ColumnName = "MediaAcessoES_DecLei139"
                colvarMediaAcessoES_DecLei139.DataType = DbType.[Double]
                colvarMediaAcessoES_DecLei139.MaxLength = 0
                colvarMediaAcessoES_DecLei139.AutoIncrement = False
                colvarMediaAcessoES_DecLei139.IsNullable = True
                colvarMediaAcessoES_DecLei139.IsPrimaryKey = False
                colvarMediaAcessoES_DecLei139.IsForeignKey = False
                colvarMediaAcessoES_DecLei139.IsReadOnly = False
                tbl.Columns.Add(colvarMediaAcessoES_DecLei139)
                
                ' FK_Aluno and FK_Curso, indexes 18 and 19, are nullable Int32 columns like
                ' FK_Matricula, and like it are not marked as foreign keys.
                Dim colvarFk_Aluno As New TableSchema.TableColumn(tbl)
                colvarFk_Aluno.ColumnName = "FK_Aluno"
                colvarFk_Aluno.DataType = DbType.[Int32]
                colvarFk_Aluno.MaxLength = 0
                colvarFk_Aluno.AutoIncrement = False
                colvarFk_Aluno.IsNullable = True
                colvarFk_Aluno.IsPrimaryKey = False
                colvarFk_Aluno.IsForeignKey = False
                colvarFk_Aluno.IsReadOnly = False
                tbl.Columns.Add(colvarFk_Aluno)
                
                Dim colvarFk_Curso As New TableSchema.TableColumn(tbl)
                colvarFk_Curso.ColumnName = "FK_Curso"
                colvarFk_Curso.DataType = DbType.[Int32]
                colvarFk_Curso.MaxLength = 0
                colvarFk_Curso.AutoIncrement = False
                colvarFk_Curso.IsNullable = True
                colvarFk_Curso.IsPrimaryKey = False
                colvarFk_Curso.IsForeignKey = False
                colvarFk_Curso.IsReadOnly = False
                tbl.Columns.Add(colvarFk_Curso)
                
                Dim colvarNumeroDocumentoDiploma As New TableSchema.TableColumn(tbl)
                colvarNumeroDocumentoDiploma.ColumnName = "NumeroDocumentoDiploma"
                colvarNumeroDocumentoDiploma.DataType = DbType.AnsiString
                ' 255 characters is the limit for the diploma number. Longer values do not fit the
                ' column.
                colvarNumeroDocumentoDiploma.MaxLength = 255
                colvarNumeroDocumentoDiploma.AutoIncrement = False
                colvarNumeroDocumentoDiploma.IsNullable = True
                colvarNumeroDocumentoDiploma.IsPrimaryKey = False
                colvarNumeroDocumentoDiploma.IsForeignKey = False
                colvarNumeroDocumentoDiploma.IsReadOnly = False
                tbl.Columns.Add(colvarNumeroDocumentoDiploma)
                
                Dim colvarCodigoDocumentoDiploma As New TableSchema.TableColumn(tbl)
                colvarCodigoDocumentoDiploma.ColumnName = "CodigoDocumentoDiploma"
                ' Document codes share the 255-character limit of document numbers; the diploma
                ' pair is at indexes 20 and 21, the certificate pair at 23 and 24.
                colvarCodigoDocumentoDiploma.DataType = DbType.AnsiString
                colvarCodigoDocumentoDiploma.MaxLength = 255
                colvarCodigoDocumentoDiploma.AutoIncrement = False
                colvarCodigoDocumentoDiploma.IsNullable = True
                colvarCodigoDocumentoDiploma.IsPrimaryKey = False
                colvarCodigoDocumentoDiploma.IsForeignKey = False
                colvarCodigoDocumentoDiploma.IsReadOnly = False
                tbl.Columns.Add(colvarCodigoDocumentoDiploma)
                
                Dim colvarPasseJovemDiploma As New TableSchema.TableColumn(tbl)
                colvarPasseJovemDiploma.ColumnName = "PasseJovemDiploma"
                colvarPasseJovemDiploma.DataType = DbType.AnsiString
                ' The PasseJovem and link columns allow up to 4000 characters, well above the 255
                ' used for document numbers and codes.
                colvarPasseJovemDiploma.MaxLength = 4000
                colvarPasseJovemDiploma.AutoIncrement = False
                colvarPasseJovemDiploma.IsNullable = True
                colvarPasseJovemDiploma.IsPrimaryKey = False
                colvarPasseJovemDiploma.IsForeignKey = False
                colvarPasseJovemDiploma.IsReadOnly = False
                tbl.Columns.Add(colvarPasseJovemDiploma)
                
                ' The certificate group, with number, code and PasseJovem text, mirrors the
                ' diploma group above with the same types and lengths.
                Dim colvarNumeroDocumentoCertificado As New TableSchema.TableColumn(tbl)
                colvarNumeroDocumentoCertificado.ColumnName = "NumeroDocumentoCertificado"
                colvarNumeroDocumentoCertificado.DataType = DbType.AnsiString
                colvarNumeroDocumentoCertificado.MaxLength = 255
                colvarNumeroDocumentoCertificado.AutoIncrement = False
                colvarNumeroDocumentoCertificado.IsNullable = True
                colvarNumeroDocumentoCertificado.IsPrimaryKey = False
                colvarNumeroDocumentoCertificado.IsForeignKey = False
                colvarNumeroDocumentoCertificado.IsReadOnly = False
                tbl.Columns.Add(colvarNumeroDocumentoCertificado)
                
                Dim colvarCodigoDocumentoCertificado As New TableSchema.TableColumn(tbl)
                colvarCodigoDocumentoCertificado.ColumnName = "CodigoDocumentoCertificado"
                colvarCodigoDocumentoCertificado.DataType = DbType.AnsiString
                colvarCodigoDocumentoCertificado.MaxLength = 255
                colvarCodigoDocumentoCertificado.AutoIncrement = False
                colvarCodigoDocumentoCertificado.IsNullable = True
                colvarCodigoDocumentoCertificado.IsPrimaryKey = False
                colvarCodigoDocumentoCertificado.IsForeignKey = False
                colvarCodigoDocumentoCertificado.IsReadOnly = False
                tbl.Columns.Add(colvarCodigoDocumentoCertificado)
                
                Dim colvarPasseJovemCertificado As New TableSchema.TableColumn(tbl)
                colvarPasseJovemCertificado.ColumnName = "PasseJovemCertificado"
                colvarPasseJovemCertificado.DataType = DbType.AnsiString
                ' Same 4000-character AnsiString limit as PasseJovemDiploma.
                colvarPasseJovemCertificado.MaxLength = 4000
                colvarPasseJovemCertificado.AutoIncrement = False
                colvarPasseJovemCertificado.IsNullable = True
                colvarPasseJovemCertificado.IsPrimaryKey = False
                colvarPasseJovemCertificado.IsForeignKey = False
                colvarPasseJovemCertificado.IsReadOnly = False
                tbl.Columns.Add(colvarPasseJovemCertificado)
                
                Dim colvarAreaExperienciasDesenvolvidasPIT As New TableSchema.TableColumn(tbl)
                colvarAreaExperienciasDesenvolvidasPIT.ColumnName = "AreaExperienciasDesenvolvidasPIT"
                colvarAreaExperienciasDesenvolvidasPIT.DataType = DbType.AnsiString
                ' MaxLength -1 marks an unbounded column, varchar(max) on SQL Server, unlike the
                ' fixed limits of the other text columns.
                colvarAreaExperienciasDesenvolvidasPIT.MaxLength = -1
                colvarAreaExperienciasDesenvolvidasPIT.AutoIncrement = False
                colvarAreaExperienciasDesenvolvidasPIT.IsNullable = True
                colvarAreaExperienciasDesenvolvidasPIT.IsPrimaryKey = False
                colvarAreaExperienciasDesenvolvidasPIT.IsForeignKey = False
                colvarAreaExperienciasDesenvolvidasPIT.IsReadOnly = False
                tbl.Columns.Add(colvarAreaExperienciasDesenvolvidasPIT)
                
                Dim colvarLinkCertificado As New TableSchema.TableColumn(tbl)
                colvarLinkCertificado.ColumnName = "LinkCertificado"
                colvarLinkCertificado.DataType = DbType.AnsiString
                ' LinkCertificado and LinkDiploma, at indexes 27 and 28, share the 4000-character
                ' limit of the PasseJovem columns.
                colvarLinkCertificado.MaxLength = 4000
                colvarLinkCertificado.AutoIncrement = False
                colvarLinkCertificado.IsNullable = True
                colvarLinkCertificado.IsPrimaryKey = False
                colvarLinkCertificado.IsForeignKey = False
                colvarLinkCertificado.IsReadOnly = False
                tbl.Columns.Add(colvarLinkCertificado)
                
                Dim colvarLinkDiploma As New TableSchema.TableColumn(tbl)
                colvarLinkDiploma.ColumnName = "LinkDiploma"
                colvarLinkDiploma.DataType = DbType.AnsiString
                colvarLinkDiploma.MaxLength = 4000
                colvarLinkDiploma.AutoIncrement = False
                colvarLinkDiploma.IsNullable = True
                colvarLinkDiploma.IsPrimaryKey = False
                colvarLinkDiploma.IsForeignKey = False
                colvarLinkDiploma.IsReadOnly = False
                tbl.Columns.Add(colvarLinkDiploma)
                
                Dim colvarCertificadoDiplomaDL54 As New TableSchema.TableColumn(tbl)
                colvarCertificadoDiplomaDL54.ColumnName = "CertificadoDiplomaDL54"
                ' Bit column that is also nullable, so it can hold True, False or NULL.
                colvarCertificadoDiplomaDL54.DataType = DbType.Boolean
                colvarCertificadoDiplomaDL54.MaxLength = 0
                colvarCertificadoDiplomaDL54.AutoIncrement = False
                colvarCertificadoDiplomaDL54.IsNullable = True
                colvarCertificadoDiplomaDL54.IsPrimaryKey = False
                colvarCertificadoDiplomaDL54.IsForeignKey = False
                colvarCertificadoDiplomaDL54.IsReadOnly = False
                ' Last Add, so CertificadoDiplomaDL54 is index 29; the registration with the
                ' provider that follows sees all thirty columns.
                tbl.Columns.Add(colvarCertificadoDiplomaDL54)
                
                ' Set before registering with the provider, so Schema returns this table from now
                ' on.
                BaseSchema = tbl
                'add this schema to the provider
                'so we can query it later
                DataService.Providers("SubSonicProvider").AddSchema("M_Habilitacao", tbl)
            End If
        End Sub
        
        ''' <summary>
        ''' Each call returns a fresh Query over M_Habilitacao. Going through Schema makes sure the
        ''' table is registered first.
        ''' </summary>
        Public Shared Function CreateQuery() As Query
            Return New Query(Schema)
        End Function
        
#End Region

#Region "Props"
          
        ''' <summary>
        ''' The XML attribute is named after the property, Pk_Habilitacao, not after the column
        ''' PK_Habilitacao; the two differ in case.
        ''' </summary>
        <XmlAttribute("Pk_Habilitacao")> _
        Public Property Pk_Habilitacao() As Integer
            Get
                ' Read as a plain Integer with no NULL handling, which matches the key being the
                ' only column declared not nullable.
                Return GetColumnValue(Of Integer)(Columns.Pk_Habilitacao)
            End Get
            Set(ByVal value As Integer)
                ' Update sets this to choose the row it overwrites. Insert never sets it because
                ' the column is auto-incremented.
                SetColumnValue(Columns.Pk_Habilitacao, value)
            End Set
        End Property
          
        ''' <summary>
        ''' Each nullable non-text column in this class has two public members: the value property,
        ''' written as an XML attribute, and a HasValue property that reads or writes the NULL
        ''' state.
        ''' </summary>
        <XmlAttribute("Fk_Matricula")> _
        Public Property Fk_Matricula() As Integer
            Get
                ' A NULL FK_Matricula reads as 0, so 0 cannot be told from NULL through this
                ' property. Fk_MatriculaHasValue is the exact test.
                Dim varFk_Matricula As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula)
                If varFk_Matricula Is Nothing Then
                    Return 0
                Else
                    Return varFk_Matricula.Value
                End If
            End Get
            Set(ByVal value As Integer)
                ' Any Integer, 0 included, is stored as a real value; only setting
                ' Fk_MatriculaHasValue to False puts NULL back.
                SetColumnValue(Columns.Fk_Matricula, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_MatriculaHasValue() As Boolean
            Get
                ' Reads the raw nullable value, not Fk_Matricula, which would already have turned
                ' NULL into 0.
                If GetColumnValue(Of Integer?)(Columns.Fk_Matricula) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Matricula)
                ' False clears the key even when it held a real value: an Fk_Matricula of 42
                ' becomes NULL, and the getter then reports 0.
                If Not value Then
                    SetColumnValue(Columns.Fk_Matricula, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    ' Turning the flag on for a NULL key stores 0, the same value the getter
                    ' already reports for NULL.
                    SetColumnValue(Columns.Fk_Matricula, 0)
                End If
            End Set
        End Property
          
        <XmlAttribute("Pap")> _
        Public Property Pap() As Double
            Get
                ' A NULL PAP reads as 0, so a stored grade of 0 and a missing grade look the same
                ' through this property. PapHasValue tells them apart.
                Dim varPap As Double? = GetColumnValue(Of Double?)(Columns.Pap)
                If varPap Is Nothing Then
                    Return 0
                Else
                    Return varPap.Value
                End If
            End Get
            Set(ByVal value As Double)
                ' Setting Pap, even to 0, gives the column a real value, so PapHasValue reads True
                ' from then on.
                SetColumnValue(Columns.Pap, value)
            End Set
        End Property

        ''' <summary>
        ''' Kept out of XML serialization, so only Pap is written. A NULL therefore goes out as 0,
        ''' and on reading back the setter stores 0 rather than NULL. The same holds for every
        ''' HasValue pair in this class.
        ''' </summary>
        <XmlIgnore()> _
        Public Property PapHasValue() As Boolean
            Get
                ' True as soon as any number has been stored, 0 included; only NULL gives False.
                If GetColumnValue(Of Double?)(Columns.Pap) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' False writes NULL. True fills in 0 only when the column is NULL, so an existing
                ' grade is kept rather than reset.
                Dim _backFieldObj As Double? = GetColumnValue(Of Double?)(Columns.Pap)
                If Not value Then
                    SetColumnValue(Columns.Pap, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    SetColumnValue(Columns.Pap, 0)
                End If
            End Set
        End Property
          
        <XmlAttribute("Fct")> _
        Public Property Fct() As Double
            Get
                ' Same NULL-to-0 rule as Pap: an FCT that is NULL and an FCT of 0 both come back
                ' as 0.
                Dim varFct As Double? = GetColumnValue(Of Double?)(Columns.Fct)
                If varFct Is Nothing Then
                    Return 0
                Else
                    Return varFct.Value
                End If
            End Get
            Set(ByVal value As Double)
                ' The value is stored as given; no rounding or range check happens in this class,
                ' so any Double reaches the column.
                SetColumnValue(Columns.Fct, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property FctHasValue() As Boolean
            Get
                If GetColumnValue(Of Double?)(Columns.Fct) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As Double? = GetColumnValue(Of Double?)(Columns.Fct)
                If Not value Then
                    SetColumnValue(Columns.Fct, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    ' Reached only when the column is NULL; a stored FCT of 14.2 is left as it is
                    ' when FctHasValue is set to True.
                    SetColumnValue(Columns.Fct, 0)
                End If
            End Set
        End Property
          
        <XmlAttribute("Mcd")> _
        Public Property Mcd() As Double
            Get
                ' A NULL MCD reads as 0 here; McdHasValue tells a missing MCD from a real 0.
                Dim varMcd As Double? = GetColumnValue(Of Double?)(Columns.Mcd)
                If varMcd Is Nothing Then
                    Return 0
                Else
                    Return varMcd.Value
                End If
            End Get
            Set(ByVal value As Double)
                SetColumnValue(Columns.Mcd, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property McdHasValue() As Boolean
            Get
                If GetColumnValue(Of Double?)(Columns.Mcd) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As Double? = GetColumnValue(Of Double?)(Columns.Mcd)
                If Not value Then
                    ' Writes NULL whatever MCD held before, so a later Mcd read returns 0 until a
                    ' new value is set.
                    SetColumnValue(Columns.Mcd, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    SetColumnValue(Columns.Mcd, 0)
                End If
            End Set
        End Property
          
        <XmlAttribute("MediaCurso")> _
        Public Property MediaCurso() As Double
            Get
                ' A NULL MediaCurso reads as 0, the same as a course average that really is 0;
                ' MediaCursoHasValue separates the two.
                Dim varMediaCurso As Double? = GetColumnValue(Of Double?)(Columns.MediaCurso)
                If varMediaCurso Is Nothing Then
                    Return 0
                Else
                    Return varMediaCurso.Value
                End If
            End Get
            Set(ByVal value As Double)
                ' Stored as given, with no check against any grading scale, so a negative value or
                ' one above the scale is accepted here.
                SetColumnValue(Columns.MediaCurso, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property MediaCursoHasValue() As Boolean
            Get
                If GetColumnValue(Of Double?)(Columns.MediaCurso) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As Double? = GetColumnValue(Of Double?)(Columns.MediaCurso)
                If Not value Then
                    SetColumnValue(Columns.MediaCurso, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    ' As with the other grade columns, 0 is written only when the column was NULL;
                    ' an existing average stays.
                    SetColumnValue(Columns.MediaCurso, 0)
                End If
            End Set
        End Property
          
        <XmlAttribute("DataCartaCurso")> _
        Public Property DataCartaCurso() As DateTime
            Get
                ' A NULL DataCartaCurso reads as 1 January 1900. Check DataCartaCursoHasValue
                ' before treating the result as a real date.
                Dim varDataCartaCurso As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataCartaCurso)
                If varDataCartaCurso Is Nothing Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return varDataCartaCurso.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                ' Storing 1 January 1900 here gives a real date that the getter cannot tell from
                ' NULL; only DataCartaCursoHasValue can.
                SetColumnValue(Columns.DataCartaCurso, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property DataCartaCursoHasValue() As Boolean
            Get
                ' Reads the nullable date directly, before the getter's 1900 substitution.
                If GetColumnValue(Of DateTime?)(Columns.DataCartaCurso) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As DateTime? = GetColumnValue(Of DateTime?)(Columns.DataCartaCurso)
                If Not value Then
                    ' False writes NULL, and DataCartaCurso then reads 1 January 1900 again.
                    SetColumnValue(Columns.DataCartaCurso, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    ' True on a NULL date stores 1 January 1900. The getter's result does not
                    ' change, but the column is no longer NULL.
                    SetColumnValue(Columns.DataCartaCurso, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property
          
        <XmlAttribute("MediaAcessoES")> _
        Public Property MediaAcessoES() As Double
            Get
                ' A NULL MediaAcessoES reads as 0; MediaAcessoESHasValue gives the real NULL
                ' state.
                Dim varMediaAcessoES As Double? = GetColumnValue(Of Double?)(Columns.MediaAcessoES)
                If varMediaAcessoES Is Nothing Then
                    Return 0
                Else
                    Return varMediaAcessoES.Value
                End If
            End Get
            Set(ByVal value As Double)
                SetColumnValue(Columns.MediaAcessoES, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property MediaAcessoESHasValue() As Boolean
            Get
                If GetColumnValue(Of Double?)(Columns.MediaAcessoES) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As Double? = GetColumnValue(Of Double?)(Columns.MediaAcessoES)
                If Not value Then
                    SetColumnValue(Columns.MediaAcessoES, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    ' Fills in 0 only for a NULL column, the same rule as the other Double
                    ' columns.
                    SetColumnValue(Columns.MediaAcessoES, 0)
                End If
            End Set
        End Property
          
        <XmlAttribute("TermoLivro")> _
        Public Property TermoLivro() As String
            Get
                ' String properties have no HasValue partner and no substitute value; the getter
                ' returns whatever GetColumnValue yields for the column.
                Return GetColumnValue(Of String)(Columns.TermoLivro)
            End Get
            Set(ByVal value As String)
                ' No length check happens here, so TermoLivro is passed on as is even when it is
                ' longer than the 50 characters declared for the column.
                SetColumnValue(Columns.TermoLivro, value)
            End Set
        End Property
          
        <XmlAttribute("TermoFolha")> _
        Public Property TermoFolha() As String
            Get
                Return GetColumnValue(Of String)(Columns.TermoFolha)
            End Get
            Set(ByVal value As String)
                ' Same as TermoLivro: passed to the column unchanged, with the 50-character limit
                ' declared only in the schema.
                SetColumnValue(Columns.TermoFolha, value)
            End Set
        End Property
          
        <XmlAttribute("CreatedOn")> _
        Public Property CreatedOn() As DateTime
            Get
                ' A NULL CreatedOn also reads as 1 January 1900. The column's own default,
                ' getdate(), applies only when an insert leaves it out.
                Dim varCreatedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If varCreatedOn Is Nothing Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return varCreatedOn.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                ' The shared Insert always assigns CreatedOn from its argument, so callers of
                ' Insert supply the creation time themselves.
                SetColumnValue(Columns.CreatedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CreatedOnHasValue() As Boolean
            Get
                ' Reads the raw value, so a NULL CreatedOn reports False here while CreatedOn
                ' itself returns 1 January 1900.
                If GetColumnValue(Of DateTime?)(Columns.CreatedOn) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As DateTime? = GetColumnValue(Of DateTime?)(Columns.CreatedOn)
                If Not value Then
                    SetColumnValue(Columns.CreatedOn, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    ' Writes 1 January 1900, a fixed date, not the current time that the column's
                    ' getdate() default stands for.
                    SetColumnValue(Columns.CreatedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property
          
        <XmlAttribute("CreatedBy")> _
        Public Property CreatedBy() As String
            Get
                ' CreatedBy holds up to 50 characters in the schema; like the other strings it is
                ' returned without substitution.
                Return GetColumnValue(Of String)(Columns.CreatedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CreatedBy, value)
            End Set
        End Property
          
        <XmlAttribute("ModifiedOn")> _
        Public Property ModifiedOn() As DateTime
            Get
                ' ModifiedOn follows the same 1900 rule as CreatedOn when the column is NULL.
                Dim varModifiedOn As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If varModifiedOn Is Nothing Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return varModifiedOn.Value
                End If
            End Get
            Set(ByVal value As DateTime)
                ' Update always assigns this from its argument, so the ModifiedOn it writes is
                ' whatever time the caller passes, not one read from the table.
                SetColumnValue(Columns.ModifiedOn, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property ModifiedOnHasValue() As Boolean
            Get
                If GetColumnValue(Of DateTime?)(Columns.ModifiedOn) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As DateTime? = GetColumnValue(Of DateTime?)(Columns.ModifiedOn)
                If Not value Then
                    SetColumnValue(Columns.ModifiedOn, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    ' The same fixed 1900 date that CreatedOnHasValue uses, not the current time.
                    SetColumnValue(Columns.ModifiedOn, New DateTime(1900, 1, 1))
                End If
            End Set
        End Property
          
        <XmlAttribute("ModifiedBy")> _
        Public Property ModifiedBy() As String
            Get
                Return GetColumnValue(Of String)(Columns.ModifiedBy)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.ModifiedBy, value)
            End Set
        End Property
          
        <XmlAttribute("AnoLectivoConclusao")> _
        Public Property AnoLectivoConclusao() As String
            Get
                ' AnoLectivoConclusao is text, so no numeric parsing or NULL substitution happens
                ' on the way out.
                Return GetColumnValue(Of String)(Columns.AnoLectivoConclusao)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.AnoLectivoConclusao, value)
            End Set
        End Property
          
        <XmlAttribute("Mcd_DecLei139")> _
        Public Property Mcd_DecLei139() As Double
            Get
                ' A NULL MCD_DecLei139 reads as 0, independently of MCD; filling one of the twins
                ' leaves the other as it was.
                Dim varMcd_DecLei139 As Double? = GetColumnValue(Of Double?)(Columns.Mcd_DecLei139)
                If varMcd_DecLei139 Is Nothing Then
                    Return 0
                Else
                    Return varMcd_DecLei139.Value
                End If
            End Get
            Set(ByVal value As Double)
                ' Writes only MCD_DecLei139; MCD is untouched.
                SetColumnValue(Columns.Mcd_DecLei139, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Mcd_DecLei139HasValue() As Boolean
            Get
                If GetColumnValue(Of Double?)(Columns.Mcd_DecLei139) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As Double? = GetColumnValue(Of Double?)(Columns.Mcd_DecLei139)
                If Not value Then
                    SetColumnValue(Columns.Mcd_DecLei139, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    ' Stores 0 only when MCD_DecLei139 was NULL, like the plain MCD.
                    SetColumnValue(Columns.Mcd_DecLei139, 0)
                End If
            End Set
        End Property
          
        <XmlAttribute("MediaCurso_DecLei139")> _
        Public Property MediaCurso_DecLei139() As Double
            Get
                ' Same NULL-to-0 reading as MediaCurso, applied to its _DecLei139 twin.
                Dim varMediaCurso_DecLei139 As Double? = GetColumnValue(Of Double?)(Columns.MediaCurso_DecLei139)
                If varMediaCurso_DecLei139 Is Nothing Then
                    Return 0
                Else
                    Return varMediaCurso_DecLei139.Value
                End If
            End Get
            Set(ByVal value As Double)
                SetColumnValue(Columns.MediaCurso_DecLei139, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property MediaCurso_DecLei139HasValue() As Boolean
            Get
                If GetColumnValue(Of Double?)(Columns.MediaCurso_DecLei139) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As Double? = GetColumnValue(Of Double?)(Columns.MediaCurso_DecLei139)
                If Not value Then
                    SetColumnValue(Columns.MediaCurso_DecLei139, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    SetColumnValue(Columns.MediaCurso_DecLei139, 0)
                End If
            End Set
        End Property
          
        <XmlAttribute("MediaAcessoES_DecLei139")> _
        Public Property MediaAcessoES_DecLei139() As Double
            Get
                ' A NULL MediaAcessoES_DecLei139 reads as 0; check MediaAcessoES_DecLei139HasValue
                ' before treating 0 as a real average.
                Dim varMediaAcessoES_DecLei139 As Double? = GetColumnValue(Of Double?)(Columns.MediaAcessoES_DecLei139)
                If varMediaAcessoES_DecLei139 Is Nothing Then
                    Return 0
                Else
                    Return varMediaAcessoES_DecLei139.Value
                End If
            End Get
            Set(ByVal value As Double)
                SetColumnValue(Columns.MediaAcessoES_DecLei139, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property MediaAcessoES_DecLei139HasValue() As Boolean
            Get
                If GetColumnValue(Of Double?)(Columns.MediaAcessoES_DecLei139) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As Double? = GetColumnValue(Of Double?)(Columns.MediaAcessoES_DecLei139)
                If Not value Then
                    SetColumnValue(Columns.MediaAcessoES_DecLei139, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    SetColumnValue(Columns.MediaAcessoES_DecLei139, 0)
                End If
            End Set
        End Property
          
        <XmlAttribute("Fk_Aluno")> _
        Public Property Fk_Aluno() As Integer
            Get
                ' As with Fk_Matricula, a NULL student key reads as 0, so an Fk_Aluno of 0 does
                ' not prove that a key of 0 was stored.
                Dim varFk_Aluno As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
                If varFk_Aluno Is Nothing Then
                    Return 0
                Else
                    Return varFk_Aluno.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Aluno, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_AlunoHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Aluno) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Aluno)
                If Not value Then
                    ' Clears the student key to NULL whatever it held before.
                    SetColumnValue(Columns.Fk_Aluno, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    SetColumnValue(Columns.Fk_Aluno, 0)
                End If
            End Set
        End Property
          
        <XmlAttribute("Fk_Curso")> _
        Public Property Fk_Curso() As Integer
            Get
                ' A NULL course key reads as 0, the same rule as the other FK_ columns.
                Dim varFk_Curso As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Curso)
                If varFk_Curso Is Nothing Then
                    Return 0
                Else
                    Return varFk_Curso.Value
                End If
            End Get
            Set(ByVal value As Integer)
                SetColumnValue(Columns.Fk_Curso, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property Fk_CursoHasValue() As Boolean
            Get
                If GetColumnValue(Of Integer?)(Columns.Fk_Curso) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As Integer? = GetColumnValue(Of Integer?)(Columns.Fk_Curso)
                If Not value Then
                    SetColumnValue(Columns.Fk_Curso, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    ' Writes 0, not a real course key, when the flag is turned on for a NULL
                    ' FK_Curso.
                    SetColumnValue(Columns.Fk_Curso, 0)
                End If
            End Set
        End Property
          
        <XmlAttribute("NumeroDocumentoDiploma")> _
        Public Property NumeroDocumentoDiploma() As String
            Get
                Return GetColumnValue(Of String)(Columns.NumeroDocumentoDiploma)
            End Get
            Set(ByVal value As String)
                ' The 255-character limit declared for NumeroDocumentoDiploma is not checked here.
                SetColumnValue(Columns.NumeroDocumentoDiploma, value)
            End Set
        End Property
          
        <XmlAttribute("CodigoDocumentoDiploma")> _
        Public Property CodigoDocumentoDiploma() As String
            Get
                Return GetColumnValue(Of String)(Columns.CodigoDocumentoDiploma)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CodigoDocumentoDiploma, value)
            End Set
        End Property
          
        <XmlAttribute("PasseJovemDiploma")> _
        Public Property PasseJovemDiploma() As String
            Get
                Return GetColumnValue(Of String)(Columns.PasseJovemDiploma)
            End Get
            Set(ByVal value As String)
                ' PasseJovemDiploma allows up to 4000 characters in the schema; the property
                ' passes longer text on without trimming.
                SetColumnValue(Columns.PasseJovemDiploma, value)
            End Set
        End Property
          
        <XmlAttribute("NumeroDocumentoCertificado")> _
        Public Property NumeroDocumentoCertificado() As String
            Get
                Return GetColumnValue(Of String)(Columns.NumeroDocumentoCertificado)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.NumeroDocumentoCertificado, value)
            End Set
        End Property
          
        <XmlAttribute("CodigoDocumentoCertificado")> _
        Public Property CodigoDocumentoCertificado() As String
            Get
                Return GetColumnValue(Of String)(Columns.CodigoDocumentoCertificado)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.CodigoDocumentoCertificado, value)
            End Set
        End Property
          
        <XmlAttribute("PasseJovemCertificado")> _
        Public Property PasseJovemCertificado() As String
            Get
                Return GetColumnValue(Of String)(Columns.PasseJovemCertificado)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.PasseJovemCertificado, value)
            End Set
        End Property
          
        <XmlAttribute("AreaExperienciasDesenvolvidasPIT")> _
        Public Property AreaExperienciasDesenvolvidasPIT() As String
            Get
                Return GetColumnValue(Of String)(Columns.AreaExperienciasDesenvolvidasPIT)
            End Get
            Set(ByVal value As String)
                ' The only unbounded text column; text of any length is passed straight to the
                ' column.
                SetColumnValue(Columns.AreaExperienciasDesenvolvidasPIT, value)
            End Set
        End Property
          
        <XmlAttribute("LinkCertificado")> _
        Public Property LinkCertificado() As String
            Get
                Return GetColumnValue(Of String)(Columns.LinkCertificado)
            End Get
            Set(ByVal value As String)
                ' LinkCertificado and LinkDiploma are stored as plain text; no link format is
                ' checked in this class.
                SetColumnValue(Columns.LinkCertificado, value)
            End Set
        End Property
          
        <XmlAttribute("LinkDiploma")> _
        Public Property LinkDiploma() As String
            Get
                Return GetColumnValue(Of String)(Columns.LinkDiploma)
            End Get
            Set(ByVal value As String)
                SetColumnValue(Columns.LinkDiploma, value)
            End Set
        End Property
          
        <XmlAttribute("CertificadoDiplomaDL54")> _
        Public Property CertificadoDiplomaDL54() As Boolean
            Get
                ' A NULL flag reads as False, the same as a stored False.
                ' CertificadoDiplomaDL54HasValue separates the two.
                Dim varCertificadoDiplomaDL54 As Boolean? = GetColumnValue(Of Boolean?)(Columns.CertificadoDiplomaDL54)
                If varCertificadoDiplomaDL54 Is Nothing Then
                    Return False
                Else
                    Return varCertificadoDiplomaDL54.Value
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Any Boolean, False included, is a real value, so CertificadoDiplomaDL54HasValue
                ' reads True afterwards.
                SetColumnValue(Columns.CertificadoDiplomaDL54, value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property CertificadoDiplomaDL54HasValue() As Boolean
            Get
                If GetColumnValue(Of Boolean?)(Columns.CertificadoDiplomaDL54) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                Dim _backFieldObj As Boolean? = GetColumnValue(Of Boolean?)(Columns.CertificadoDiplomaDL54)
                If Not value Then
                    ' Setting HasValue to False puts NULL into the column, which differs from
                    ' storing False, although both read back as False.
                    SetColumnValue(Columns.CertificadoDiplomaDL54, Nothing)
                ElseIf value And _backFieldObj Is Nothing Then
                    ' True on a NULL column stores False, so the getter still returns False
                    ' afterwards.
                    SetColumnValue(Columns.CertificadoDiplomaDL54, False)
                End If
            End Set
        End Property
        
#End Region
        
#Region "Methods"
          
        ''' <summary>
        ''' The parameters are non-nullable, so no column can be left NULL this way; build an
        ''' instance and use the HasValue setters for that. PK_Habilitacao is not a parameter
        ''' because the database assigns it.
        ''' </summary>
        Public Overloads Shared Sub Insert(ByVal varFk_Matricula As Integer,ByVal varPap As Double,ByVal varFct As Double,ByVal varMcd As Double,ByVal varMediaCurso As Double,ByVal varDataCartaCurso As DateTime,ByVal varMediaAcessoES As Double,ByVal varTermoLivro As String,ByVal varTermoFolha As String,ByVal varCreatedOn As DateTime,ByVal varCreatedBy As String,ByVal varModifiedOn As DateTime,ByVal varModifiedBy As String,ByVal varAnoLectivoConclusao As String,ByVal varMcd_DecLei139 As Double,ByVal varMediaCurso_DecLei139 As Double,ByVal varMediaAcessoES_DecLei139 As Double,ByVal varFk_Aluno As Integer,ByVal varFk_Curso As Integer,ByVal varNumeroDocumentoDiploma As String,ByVal varCodigoDocumentoDiploma As String,ByVal varPasseJovemDiploma As String,ByVal varNumeroDocumentoCertificado As String,ByVal varCodigoDocumentoCertificado As String,ByVal varPasseJovemCertificado As String,ByVal varAreaExperienciasDesenvolvidasPIT As String,ByVal varLinkCertificado As String,ByVal varLinkDiploma As String,ByVal varCertificadoDiplomaDL54 As Boolean)
            ' New() applies defaults and marks the record new, so the Save at the end inserts a
            ' row.
            Dim item As New Habilitacao()
            
            ' Each argument goes through its property setter, which stores a real value: a
            ' varFk_Matricula of 0 is saved as 0, not NULL.
            item.Fk_Matricula = varFk_Matricula
            
            item.Pap = varPap
            
            item.Fct = varFct
            
            item.Mcd = varMcd
            
            item.MediaCurso = varMediaCurso
            
            ' A varDataCartaCurso of 1 January 1900 is stored as that date, not turned back into
            ' NULL.
            item.DataCartaCurso = varDataCartaCurso
            
            item.MediaAcessoES = varMediaAcessoES
            
            ' String arguments are stored as given, Nothing included, with no trimming or length
            ' check.
            item.TermoLivro = varTermoLivro
            
            item.TermoFolha = varTermoFolha
            
            item.CreatedOn = varCreatedOn
            
            item.CreatedBy = varCreatedBy
            
            item.ModifiedOn = varModifiedOn
            
            item.ModifiedBy = varModifiedBy
            
            item.AnoLectivoConclusao = varAnoLectivoConclusao
            
            item.Mcd_DecLei139 = varMcd_DecLei139
            
            item.MediaCurso_DecLei139 = varMediaCurso_DecLei139
            
            item.MediaAcessoES_DecLei139 = varMediaAcessoES_DecLei139
            
            item.Fk_Aluno = varFk_Aluno
            
            item.Fk_Curso = varFk_Curso
            
            item.NumeroDocumentoDiploma = varNumeroDocumentoDiploma
            
            item.CodigoDocumentoDiploma = varCodigoDocumentoDiploma
            
            item.PasseJovemDiploma = varPasseJovemDiploma
            
            item.NumeroDocumentoCertificado = varNumeroDocumentoCertificado
            
            item.CodigoDocumentoCertificado = varCodigoDocumentoCertificado
            
            item.PasseJovemCertificado = varPasseJovemCertificado
            
            item.AreaExperienciasDesenvolvidasPIT = varAreaExperienciasDesenvolvidasPIT
            
            item.LinkCertificado = varLinkCertificado
            
            item.LinkDiploma = varLinkDiploma
            
            ' Last assignment; a False here is stored as False, never as NULL.
            item.CertificadoDiplomaDL54 = varCertificadoDiplomaDL54
            
            ' Inside a web request the user comes from HttpContext. Outside one, for example on a
            ' background thread, the thread's principal is used instead. Either name is handed to
            ' Save as the acting user.
            If HttpContext.Current IsNot Nothing Then
               ' Inside a web request, Save receives the name of the user attached to that
               ' request.
               item.Save(HttpContext.Current.User.Identity.Name)
            Else
               ' Outside a request, Save receives the name from the thread's current principal.
               item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
        
        ''' <summary>
        ''' Every value parameter is non-nullable, so this method can never put NULL into a nullable
        ''' column. Values read through the properties and passed back here turn a NULL double into
        ''' 0, a NULL key into 0 and a NULL date into 1 January 1900.
        ''' </summary>
        Public Overloads Shared Sub Update(ByVal varPk_Habilitacao As Integer,ByVal varFk_Matricula As Integer,ByVal varPap As Double,ByVal varFct As Double,ByVal varMcd As Double,ByVal varMediaCurso As Double,ByVal varDataCartaCurso As DateTime,ByVal varMediaAcessoES As Double,ByVal varTermoLivro As String,ByVal varTermoFolha As String,ByVal varCreatedOn As DateTime,ByVal varCreatedBy As String,ByVal varModifiedOn As DateTime,ByVal varModifiedBy As String,ByVal varAnoLectivoConclusao As String,ByVal varMcd_DecLei139 As Double,ByVal varMediaCurso_DecLei139 As Double,ByVal varMediaAcessoES_DecLei139 As Double,ByVal varFk_Aluno As Integer,ByVal varFk_Curso As Integer,ByVal varNumeroDocumentoDiploma As String,ByVal varCodigoDocumentoDiploma As String,ByVal varPasseJovemDiploma As String,ByVal varNumeroDocumentoCertificado As String,ByVal varCodigoDocumentoCertificado As String,ByVal varPasseJovemCertificado As String,ByVal varAreaExperienciasDesenvolvidasPIT As String,ByVal varLinkCertificado As String,ByVal varLinkDiploma As String,ByVal varCertificadoDiplomaDL54 As Boolean)
            ' New() marks the record new. IsNew is cleared below, just before saving, so Save
            ' updates instead.
            Dim item As New Habilitacao()
            
                 ' This key is what Save uses to pick the row; every other argument becomes that
                 ' row's new column value.
                 item.Pk_Habilitacao = varPk_Habilitacao
            
                 item.Fk_Matricula = varFk_Matricula
            
                 item.Pap = varPap
            
                 item.Fct = varFct
            
                 item.Mcd = varMcd
            
                 item.MediaCurso = varMediaCurso
            
                 item.DataCartaCurso = varDataCartaCurso
            
                 item.MediaAcessoES = varMediaAcessoES
            
                 item.TermoLivro = varTermoLivro
            
                 item.TermoFolha = varTermoFolha
            
                 item.CreatedOn = varCreatedOn
            
                 item.CreatedBy = varCreatedBy
            
                 item.ModifiedOn = varModifiedOn
            
                 item.ModifiedBy = varModifiedBy
            
                 item.AnoLectivoConclusao = varAnoLectivoConclusao
            
                 item.Mcd_DecLei139 = varMcd_DecLei139
            
                 item.MediaCurso_DecLei139 = varMediaCurso_DecLei139
            
                 item.MediaAcessoES_DecLei139 = varMediaAcessoES_DecLei139
            
                 item.Fk_Aluno = varFk_Aluno
            
                 item.Fk_Curso = varFk_Curso
            
                 item.NumeroDocumentoDiploma = varNumeroDocumentoDiploma
            
                 item.CodigoDocumentoDiploma = varCodigoDocumentoDiploma
            
                 item.PasseJovemDiploma = varPasseJovemDiploma
            
                 item.NumeroDocumentoCertificado = varNumeroDocumentoCertificado
            
                 item.CodigoDocumentoCertificado = varCodigoDocumentoCertificado
            
                 item.PasseJovemCertificado = varPasseJovemCertificado
            
                 item.AreaExperienciasDesenvolvidasPIT = varAreaExperienciasDesenvolvidasPIT
            
                 item.LinkCertificado = varLinkCertificado
            
                 item.LinkDiploma = varLinkDiploma
            
                 ' The last of the twenty-nine non-key columns; after this every column in the
                 ' schema holds an argument value.
                 item.CertificadoDiplomaDL54 = varCertificadoDiplomaDL54
            
            ' Nothing is read from the table first. The record holds only the arguments, and
            ' marking it not new makes Save write them over the row whose key is
            ' varPk_Habilitacao. A caller must therefore pass the current value of every column it
            ' does not mean to change, CreatedOn and CreatedBy included.
            item.IsNew = False
            
            ' Same choice of user name as in Insert: the request's user inside a web request,
            ' otherwise the thread's principal.
            If HttpContext.Current IsNot Nothing Then
               item.Save(HttpContext.Current.User.Identity.Name)
            Else
               item.Save(Threading.Thread.CurrentPrincipal.Identity.Name)
            End If
        End Sub
        
#End Region

#Region "Typed Columns"
        
        Public Shared ReadOnly Property Pk_HabilitacaoColumn() As TableSchema.TableColumn
            Get
                ' Columns are looked up by position, so index 0 must stay the first column added
                ' in GetTableSchema. Reordering the Add calls, or inserting one in the middle,
                ' points every typed accessor below at the wrong column.
                Return Schema.Columns(0)
            End Get
        End Property
        
        ''' <summary>
        ''' Index 1 is FK_Matricula, the second Add in GetTableSchema.
        ''' </summary>
        Public Shared ReadOnly Property Fk_MatriculaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(1)
            End Get
        End Property
        
        Public Shared ReadOnly Property PapColumn() As TableSchema.TableColumn
            Get
                ' Index 2 is PAP because it is the third column added, after PK_Habilitacao and
                ' FK_Matricula.
                Return Schema.Columns(2)
            End Get
        End Property
        
        Public Shared ReadOnly Property FctColumn() As TableSchema.TableColumn
            Get
                ' Index 3 is FCT: PK_Habilitacao, FK_Matricula and PAP take indexes 0 to 2.
                Return Schema.Columns(3)
            End Get
        End Property
        
        Public Shared ReadOnly Property McdColumn() As TableSchema.TableColumn
            Get
                ' Index 4 is MCD, the last of the three grade columns added after the two keys.
                Return Schema.Columns(4)
            End Get
        End Property
        
        Public Shared ReadOnly Property MediaCursoColumn() As TableSchema.TableColumn
            Get
                ' Index 5 is MediaCurso; its _DecLei139 twin is at index 16.
                Return Schema.Columns(5)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataCartaCursoColumn() As TableSchema.TableColumn
            Get
                ' Index 6 is DataCartaCurso, the first DateTime column.
                Return Schema.Columns(6)
            End Get
        End Property
        
        Public Shared ReadOnly Property MediaAcessoESColumn() As TableSchema.TableColumn
            Get
                ' Index 7 is MediaAcessoES; its twin is at index 17.
                Return Schema.Columns(7)
            End Get
        End Property
        
        Public Shared ReadOnly Property TermoLivroColumn() As TableSchema.TableColumn
            Get
                ' Indexes 8 and 9 are TermoLivro and TermoFolha, the first text columns added.
                Return Schema.Columns(8)
            End Get
        End Property
        
        Public Shared ReadOnly Property TermoFolhaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(9)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                ' Index 10 is CreatedOn; the audit columns run from 10 to 13 in the order
                ' CreatedOn, CreatedBy, ModifiedOn, ModifiedBy.
                Return Schema.Columns(10)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(11)
            End Get
        End Property
        
        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                ' Index 12 is ModifiedOn, after CreatedOn and CreatedBy.
                Return Schema.Columns(12)
            End Get
        End Property
        
        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(13)
            End Get
        End Property
        
        Public Shared ReadOnly Property AnoLectivoConclusaoColumn() As TableSchema.TableColumn
            Get
                ' Index 14 is AnoLectivoConclusao, between the audit columns and the _DecLei139
                ' group.
                Return Schema.Columns(14)
            End Get
        End Property
        
        Public Shared ReadOnly Property Mcd_DecLei139Column() As TableSchema.TableColumn
            Get
                ' Index 15 is MCD_DecLei139, the first of the three _DecLei139 columns at 15 to
                ' 17.
                Return Schema.Columns(15)
            End Get
        End Property
        
        Public Shared ReadOnly Property MediaCurso_DecLei139Column() As TableSchema.TableColumn
            Get
                Return Schema.Columns(16)
            End Get
        End Property
        
        Public Shared ReadOnly Property MediaAcessoES_DecLei139Column() As TableSchema.TableColumn
            Get
                Return Schema.Columns(17)
            End Get
        End Property
        
        Public Shared ReadOnly Property Fk_AlunoColumn() As TableSchema.TableColumn
            Get
                ' Index 18 is FK_Aluno and 19 is FK_Curso, the two key columns added after the
                ' _DecLei139 grades.
                Return Schema.Columns(18)
            End Get
        End Property
        
        Public Shared ReadOnly Property Fk_CursoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(19)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumeroDocumentoDiplomaColumn() As TableSchema.TableColumn
            Get
                ' Index 20 starts the diploma group: number at 20, code at 21, PasseJovem text at
                ' 22.
                Return Schema.Columns(20)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodigoDocumentoDiplomaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(21)
            End Get
        End Property
        
        Public Shared ReadOnly Property PasseJovemDiplomaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(22)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumeroDocumentoCertificadoColumn() As TableSchema.TableColumn
            Get
                ' Index 23 starts the certificate group: number at 23, code at 24, PasseJovem text
                ' at 25.
                Return Schema.Columns(23)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodigoDocumentoCertificadoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(24)
            End Get
        End Property
        
        Public Shared ReadOnly Property PasseJovemCertificadoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(25)
            End Get
        End Property
        
        Public Shared ReadOnly Property AreaExperienciasDesenvolvidasPITColumn() As TableSchema.TableColumn
            Get
                ' Index 26 is AreaExperienciasDesenvolvidasPIT, the column declared with MaxLength
                ' -1.
                Return Schema.Columns(26)
            End Get
        End Property
        
        Public Shared ReadOnly Property LinkCertificadoColumn() As TableSchema.TableColumn
            Get
                ' Index 27 is LinkCertificado and 28 is LinkDiploma, certificate before diploma,
                ' the reverse of the document groups above.
                Return Schema.Columns(27)
            End Get
        End Property
        
        Public Shared ReadOnly Property LinkDiplomaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(28)
            End Get
        End Property
        
        Public Shared ReadOnly Property CertificadoDiplomaDL54Column() As TableSchema.TableColumn
            Get
                ' Index 29 is the last of the thirty columns added. A new column must be appended
                ' after CertificadoDiplomaDL54 in GetTableSchema so that indexes 0 to 29 keep
                ' their meaning.
                Return Schema.Columns(29)
            End Get
        End Property
        
#End Region
        
        
#Region "Columns Struct"
        ''' <summary>
        ''' Gives each column name one shared string; every GetColumnValue and SetColumnValue call
        ''' in the class refers to its column through these fields, and callers of the columnName
        ''' constructor can too.
        ''' </summary>
        Public Structure Columns
            ''' <summary>
            ''' A Visual Basic Structure must declare at least one instance member, and shared
            ''' fields do not count. This field is there only to satisfy that rule.
            ''' </summary>
            Dim x As Integer
             ''' <summary>
             ''' Each string must name the same column as the ColumnName set in GetTableSchema.
             ''' Several differ in case from their property, as here: property Pk_Habilitacao,
             ''' column "PK_Habilitacao".
             ''' </summary>
             Public Shared Pk_Habilitacao As String = "PK_Habilitacao"
             ''' <summary>
             ''' Upper-case FK_ prefix as in the schema, while the property is Fk_Matricula.
             ''' </summary>
             Public Shared Fk_Matricula As String = "FK_Matricula"
             ''' <summary>
             ''' PAP, FCT and MCD are upper case in the table; their properties are Pap, Fct and
             ''' Mcd.
             ''' </summary>
             Public Shared Pap As String = "PAP"
             Public Shared Fct As String = "FCT"
             Public Shared Mcd As String = "MCD"
             Public Shared MediaCurso As String = "MediaCurso"
             Public Shared DataCartaCurso As String = "DataCartaCurso"
             Public Shared MediaAcessoES As String = "MediaAcessoES"
             Public Shared TermoLivro As String = "TermoLivro"
             Public Shared TermoFolha As String = "TermoFolha"
             Public Shared CreatedOn As String = "CreatedOn"
             Public Shared CreatedBy As String = "CreatedBy"
             Public Shared ModifiedOn As String = "ModifiedOn"
             Public Shared ModifiedBy As String = "ModifiedBy"
             ''' <summary>
             ''' Text column of up to 50 characters, read and written by AnoLectivoConclusao.
             ''' </summary>
             Public Shared AnoLectivoConclusao As String = "AnoLectivoConclusao"
             ''' <summary>
             ''' The property is Mcd_DecLei139, but the column is MCD_DecLei139, in upper case like
             ''' MCD.
             ''' </summary>
             Public Shared Mcd_DecLei139 As String = "MCD_DecLei139"
             Public Shared MediaCurso_DecLei139 As String = "MediaCurso_DecLei139"
             Public Shared MediaAcessoES_DecLei139 As String = "MediaAcessoES_DecLei139"
             ''' <summary>
             ''' FK_Aluno and FK_Curso keep the upper-case prefix, matching FK_Matricula.
             ''' </summary>
             Public Shared Fk_Aluno As String = "FK_Aluno"
             Public Shared Fk_Curso As String = "FK_Curso"
             Public Shared NumeroDocumentoDiploma As String = "NumeroDocumentoDiploma"
             Public Shared CodigoDocumentoDiploma As String = "CodigoDocumentoDiploma"
             Public Shared PasseJovemDiploma As String = "PasseJovemDiploma"
             Public Shared NumeroDocumentoCertificado As String = "NumeroDocumentoCertificado"
             Public Shared CodigoDocumentoCertificado As String = "CodigoDocumentoCertificado"
             Public Shared PasseJovemCertificado As String = "PasseJovemCertificado"
             Public Shared AreaExperienciasDesenvolvidasPIT As String = "AreaExperienciasDesenvolvidasPIT"
             Public Shared LinkCertificado As String = "LinkCertificado"
             Public Shared LinkDiploma As String = "LinkDiploma"
             ''' <summary>
             ''' Must equal the ColumnName given to the last column added, the one the typed
             ''' accessor reads at index 29.
             ''' </summary>
             Public Shared CertificadoDiplomaDL54 As String = "CertificadoDiplomaDL54"
        End Structure
#End Region
        
    End Class
End Namespace
