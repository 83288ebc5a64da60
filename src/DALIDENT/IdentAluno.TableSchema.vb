Imports SubSonic

Namespace DALIDENT
Partial Public Class IdentAluno
    Inherits ActiveRecord(Of IdentAluno)

#Region " Schema and Query Accessor  "

    ''' <summary>
    ''' Builds the column layout of table dbo.I_IdentAluno and hands it to this record type and to
    ''' the named data provider. Every query, insert and update made through IdentAluno depends on
    ''' this layout. A database column not listed here is invisible to the record. A column listed
    ''' here but missing from the table makes the generated SQL fail.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        ' Once the schema is initialized, later calls skip the whole body. Without this guard,
        ' each call would rebuild the column list and register the table with the provider again.
        If Not IsSchemaInitialized Then
            ' The provider name and the table name here must be the same strings used in the
            ' AddSchema call at the end of the method. If they drift apart, the schema is built
            ' against one provider and registered under another, or under a different table.
            Dim schema As New TableSchema.Table("I_IdentAluno", TableType.Table, DataService.GetInstance("SubSonicProviderIdentificacao"))
            ' The collection starts empty and is filled in the order the blocks below run. That
            ' order is the order of columns in schema.Columns. Moving a block changes where its
            ' column sits in the collection but not which columns exist. Code that reads columns
            ' by position rather than by name is the only code affected by such a move.
            schema.Columns = New TableSchema.TableColumnCollection()
            ' The table is identified as belonging to database schema dbo. Moving the table to
            ' another database schema requires changing this value.
            schema.SchemaName = "dbo"
            'columns
            Dim colvarPKIdentAluno As New TableSchema.TableColumn(schema)
            ' ColumnName must match the database column exactly, because it is used to build SQL
            ' and to read values back. Renaming a column in the database without changing its
            ' ColumnName here breaks every query that touches it. The same holds for every block
            ' below.
            colvarPKIdentAluno.ColumnName = "PK_IdentAluno"
            ' Int32 covers -2,147,483,648 to 2,147,483,647. Through this record the key can
            ' therefore never go above 2,147,483,647, whatever range the database column itself
            ' allows. The same bound applies to every Int32 column below.
            colvarPKIdentAluno.DataType = DbType.Int32
            ' MaxLength is 0 on numeric, date and boolean columns, where a length does not apply.
            ' Only the AnsiString columns carry a real limit.
            colvarPKIdentAluno.MaxLength = 0
            ' The database assigns this value, so a new record has no usable key until it has been
            ' saved. Code that needs the key must read it after the insert.
            colvarPKIdentAluno.AutoIncrement = True
            ' The key is the only non-nullable column; every column below accepts null. A row
            ' holding nothing but its key satisfies this layout, so no field is required at this
            ' level.
            colvarPKIdentAluno.IsNullable = False
            ' This is the only column marked as primary key. Fetch-by-key, update and delete
            ' through this record therefore identify a row by PK_IdentAluno alone.
            colvarPKIdentAluno.IsPrimaryKey = True
            ' With IsPrimaryKey set and IsForeignKey clear, the key is the record's own identity
            ' and not a reference to another table. Nothing else in the layout points back to it.
            colvarPKIdentAluno.IsForeignKey = False
            ' IsReadOnly stays False here and on every other column. The database-assigned key
            ' therefore differs from ordinary columns in this layout only through AutoIncrement
            ' and IsPrimaryKey.
            colvarPKIdentAluno.IsReadOnly = False
            ' A column exists in the layout only once it is passed to Columns.Add. Building a
            ' TableColumn without this call leaves that column out of every query.
            schema.Columns.Add(colvarPKIdentAluno)

            ' Each block follows one pattern: create a TableColumn bound to schema, set its name,
            ' type, length and flags, then add it. When a block is copied to add a column, every
            ' property must be revised. A value left over from the copied block silently becomes
            ' part of the new column's definition.
            Dim colvarNOME As New TableSchema.TableColumn(schema)
            ' NOME, PAI and MAE have the same shape: nullable AnsiString of up to 255 characters.
            ' A saved row may hold none of them, because nothing at this level requires a name to
            ' be present.
            colvarNOME.ColumnName = "NOME"
            ' Text columns use DbType.AnsiString, which denotes non-Unicode character data.
            ' MaxLength is the limit in characters for each of them. Here, a name of 256
            ' characters exceeds the 255 allowed.
            colvarNOME.DataType = DbType.AnsiString
            colvarNOME.MaxLength = 255
            ' AutoIncrement is False here and on every column except PK_IdentAluno. Every value
            ' other than the key must therefore come from the record being saved, not from the
            ' database.
            colvarNOME.AutoIncrement = False
            ' Nullable means a saved record may leave NOME as null. An empty string and null are
            ' different values, and this layout accepts either one, so code that tests for a
            ' missing name has to check both.
            colvarNOME.IsNullable = True
            colvarNOME.IsPrimaryKey = False
            colvarNOME.IsForeignKey = False
            colvarNOME.IsReadOnly = False
            schema.Columns.Add(colvarNOME)

            Dim colvarPAI As New TableSchema.TableColumn(schema)
            ' PAI and MAE are plain text with no link to the parent-specific columns further down,
            ' such as SexoPai, NFiscalPAI or EMAIL_Pai. This layout does not keep a parent's name
            ' in step with that parent's other details; whatever writes the record has to keep
            ' them consistent.
            colvarPAI.ColumnName = "PAI"
            colvarPAI.DataType = DbType.AnsiString
            colvarPAI.MaxLength = 255
            colvarPAI.AutoIncrement = False
            colvarPAI.IsNullable = True
            colvarPAI.IsPrimaryKey = False
            colvarPAI.IsForeignKey = False
            colvarPAI.IsReadOnly = False
            schema.Columns.Add(colvarPAI)

            Dim colvarMAE As New TableSchema.TableColumn(schema)
            ' MAE mirrors PAI in type, length and flags. Every Pai column that has a Mae partner
            ' in this table is defined identically to that partner. Changing one member of a pair
            ' without the other leaves the two parents with different limits.
            colvarMAE.ColumnName = "MAE"
            colvarMAE.DataType = DbType.AnsiString
            colvarMAE.MaxLength = 255
            colvarMAE.AutoIncrement = False
            colvarMAE.IsNullable = True
            colvarMAE.IsPrimaryKey = False
            colvarMAE.IsForeignKey = False
            colvarMAE.IsReadOnly = False
            schema.Columns.Add(colvarMAE)

            Dim colvarSEXO As New TableSchema.TableColumn(schema)
            ' SEXO stores text, not a Boolean or an integer code. Which values count as valid is
            ' decided outside this layout; the layout only limits the length.
            colvarSEXO.ColumnName = "SEXO"
            colvarSEXO.DataType = DbType.AnsiString
            ' SEXO holds one character only, while the parents' SexoPai and SexoMae columns allow
            ' 10. A value that fits a parent column may not fit here. For example, "M" fits all
            ' three, but a two-character value fits only SexoPai and SexoMae.
            colvarSEXO.MaxLength = 1
            colvarSEXO.AutoIncrement = False
            colvarSEXO.IsNullable = True
            colvarSEXO.IsPrimaryKey = False
            colvarSEXO.IsForeignKey = False
            colvarSEXO.IsReadOnly = False
            schema.Columns.Add(colvarSEXO)

            Dim colvarNASCIMENTO As New TableSchema.TableColumn(schema)
            ' NASCIMENTO is a full DateTime, so a stored birth date can carry a time-of-day part.
            ' Two birth dates on the same day but with different times compare as unequal, so
            ' date-only comparisons need the time part ignored.
            colvarNASCIMENTO.ColumnName = "NASCIMENTO"
            colvarNASCIMENTO.DataType = DbType.DateTime
            colvarNASCIMENTO.MaxLength = 0
            colvarNASCIMENTO.AutoIncrement = False
            colvarNASCIMENTO.IsNullable = True
            colvarNASCIMENTO.IsPrimaryKey = False
            colvarNASCIMENTO.IsForeignKey = False
            colvarNASCIMENTO.IsReadOnly = False
            schema.Columns.Add(colvarNASCIMENTO)

            Dim colvarBI As New TableSchema.TableColumn(schema)
            colvarBI.ColumnName = "BI"
            ' BI is stored as a 32-bit integer, not as text. Leading zeros are lost: a number
            ' entered as 00123456 comes back as 123456. Nothing above 2,147,483,647 can be stored.
            ' Passaporte, Cedula and OutroDocIdent below are text columns and keep the value as
            ' entered.
            colvarBI.DataType = DbType.Int32
            ' MaxLength 0 puts no limit on the number of digits here. The Int32 range is the only
            ' bound on BI. For example, 2,147,483,647 fits, but a ten-digit number above it cannot
            ' be held.
            colvarBI.MaxLength = 0
            colvarBI.AutoIncrement = False
            colvarBI.IsNullable = True
            colvarBI.IsPrimaryKey = False
            colvarBI.IsForeignKey = False
            colvarBI.IsReadOnly = False
            schema.Columns.Add(colvarBI)

            Dim colvarDATA_BI As New TableSchema.TableColumn(schema)
            ' DATA_BI and BI are nullable independently. A row can hold a date with no number, or
            ' a number with no date, and the layout accepts both cases.
            colvarDATA_BI.ColumnName = "DATA_BI"
            colvarDATA_BI.DataType = DbType.DateTime
            colvarDATA_BI.MaxLength = 0
            colvarDATA_BI.AutoIncrement = False
            colvarDATA_BI.IsNullable = True
            colvarDATA_BI.IsPrimaryKey = False
            colvarDATA_BI.IsForeignKey = False
            colvarDATA_BI.IsReadOnly = False
            schema.Columns.Add(colvarDATA_BI)

            Dim colvarRESIDENCIA As New TableSchema.TableColumn(schema)
            ' RESIDENCIA allows 255 characters and Residencia2 further down allows 250. The two
            ' are separate columns with nothing linking them. A value of 251 to 255 characters
            ' fits RESIDENCIA but not Residencia2, so copying between them can overflow.
            colvarRESIDENCIA.ColumnName = "RESIDENCIA"
            colvarRESIDENCIA.DataType = DbType.AnsiString
            colvarRESIDENCIA.MaxLength = 255
            colvarRESIDENCIA.AutoIncrement = False
            colvarRESIDENCIA.IsNullable = True
            colvarRESIDENCIA.IsPrimaryKey = False
            colvarRESIDENCIA.IsForeignKey = False
            colvarRESIDENCIA.IsReadOnly = False
            schema.Columns.Add(colvarRESIDENCIA)

            Dim colvarTELEFONE1 As New TableSchema.TableColumn(schema)
            colvarTELEFONE1.ColumnName = "TELEFONE1"
            colvarTELEFONE1.DataType = DbType.AnsiString
            ' TELEFONE1 allows 20 characters, while TELEFONE2, TELEFONE3, FAX and the Telemovel
            ' columns allow 15. A number of 16 to 20 characters fits only here. Copying TELEFONE1
            ' into another phone column can exceed that column's limit.
            colvarTELEFONE1.MaxLength = 20
            colvarTELEFONE1.AutoIncrement = False
            colvarTELEFONE1.IsNullable = True
            colvarTELEFONE1.IsPrimaryKey = False
            colvarTELEFONE1.IsForeignKey = False
            colvarTELEFONE1.IsReadOnly = False
            schema.Columns.Add(colvarTELEFONE1)

            Dim colvarTELEFONE2 As New TableSchema.TableColumn(schema)
            colvarTELEFONE2.ColumnName = "TELEFONE2"
            colvarTELEFONE2.DataType = DbType.AnsiString
            ' For example, a 15-character number fits here. If one separator character is added,
            ' it becomes 16 characters and is over this limit, though it still fits TELEFONE1.
            colvarTELEFONE2.MaxLength = 15
            colvarTELEFONE2.AutoIncrement = False
            colvarTELEFONE2.IsNullable = True
            colvarTELEFONE2.IsPrimaryKey = False
            colvarTELEFONE2.IsForeignKey = False
            colvarTELEFONE2.IsReadOnly = False
            schema.Columns.Add(colvarTELEFONE2)

            Dim colvarTELEFONE3 As New TableSchema.TableColumn(schema)
            colvarTELEFONE3.ColumnName = "TELEFONE3"
            colvarTELEFONE3.DataType = DbType.AnsiString
            colvarTELEFONE3.MaxLength = 15
            colvarTELEFONE3.AutoIncrement = False
            colvarTELEFONE3.IsNullable = True
            colvarTELEFONE3.IsPrimaryKey = False
            colvarTELEFONE3.IsForeignKey = False
            colvarTELEFONE3.IsReadOnly = False
            schema.Columns.Add(colvarTELEFONE3)

            Dim colvarFAX As New TableSchema.TableColumn(schema)
            ' FAX has the 15-character limit of TELEFONE2 and TELEFONE3. As text it keeps spaces,
            ' plus signs and leading zeros exactly as entered, unlike the Int32 columns.
            colvarFAX.ColumnName = "FAX"
            colvarFAX.DataType = DbType.AnsiString
            colvarFAX.MaxLength = 15
            colvarFAX.AutoIncrement = False
            colvarFAX.IsNullable = True
            colvarFAX.IsPrimaryKey = False
            colvarFAX.IsForeignKey = False
            colvarFAX.IsReadOnly = False
            schema.Columns.Add(colvarFAX)

            Dim colvarEMAIL As New TableSchema.TableColumn(schema)
            ' EMAIL allows 500 characters, the same as EMAIL_Pai, EMAIL_Mae, EmailInstitucional,
            ' EmailInstitucionalPai and EmailInstitucionalMae. An address copied among these six
            ' columns always fits. The layout itself does not check that a value looks like an
            ' address.
            colvarEMAIL.ColumnName = "EMAIL"
            colvarEMAIL.DataType = DbType.AnsiString
            colvarEMAIL.MaxLength = 500
            colvarEMAIL.AutoIncrement = False
            colvarEMAIL.IsNullable = True
            colvarEMAIL.IsPrimaryKey = False
            colvarEMAIL.IsForeignKey = False
            colvarEMAIL.IsReadOnly = False
            schema.Columns.Add(colvarEMAIL)

            Dim colvarDeslocado As New TableSchema.TableColumn(schema)
            colvarDeslocado.ColumnName = "Deslocado"
            ' Like every Boolean column in this table, Deslocado is nullable, so it has three
            ' states: True, False and null. Code reading it must treat null separately from False.
            colvarDeslocado.DataType = DbType.Boolean
            colvarDeslocado.MaxLength = 0
            colvarDeslocado.AutoIncrement = False
            colvarDeslocado.IsNullable = True
            colvarDeslocado.IsPrimaryKey = False
            colvarDeslocado.IsForeignKey = False
            colvarDeslocado.IsReadOnly = False
            schema.Columns.Add(colvarDeslocado)

            Dim colvarTempo_Percurso As New TableSchema.TableColumn(schema)
            ' Tempo_Percurso is a plain Int32, and the layout records no unit for it. Values read
            ' back are whole numbers only, so any fraction is lost before saving. Negative values
            ' are not excluded at this level.
            colvarTempo_Percurso.ColumnName = "Tempo_Percurso"
            colvarTempo_Percurso.DataType = DbType.Int32
            colvarTempo_Percurso.MaxLength = 0
            colvarTempo_Percurso.AutoIncrement = False
            colvarTempo_Percurso.IsNullable = True
            colvarTempo_Percurso.IsPrimaryKey = False
            colvarTempo_Percurso.IsForeignKey = False
            colvarTempo_Percurso.IsReadOnly = False
            schema.Columns.Add(colvarTempo_Percurso)

            Dim colvarN_BENEF As New TableSchema.TableColumn(schema)
            ' N_BENEF is text of up to 20 characters, so unlike BI it keeps leading zeros. For
            ' example, a 20-character value fits exactly, and a 21-character one is over the
            ' limit.
            colvarN_BENEF.ColumnName = "N_BENEF"
            colvarN_BENEF.DataType = DbType.AnsiString
            colvarN_BENEF.MaxLength = 20
            colvarN_BENEF.AutoIncrement = False
            colvarN_BENEF.IsNullable = True
            colvarN_BENEF.IsPrimaryKey = False
            colvarN_BENEF.IsForeignKey = False
            colvarN_BENEF.IsReadOnly = False
            schema.Columns.Add(colvarN_BENEF)

            Dim colvarFOTOGRAFIA As New TableSchema.TableColumn(schema)
            ' No column in this layout holds binary data. FOTOGRAFIA is a Boolean and carries only
            ' True, False or null.
            colvarFOTOGRAFIA.ColumnName = "FOTOGRAFIA"
            colvarFOTOGRAFIA.DataType = DbType.Boolean
            colvarFOTOGRAFIA.MaxLength = 0
            colvarFOTOGRAFIA.AutoIncrement = False
            colvarFOTOGRAFIA.IsNullable = True
            colvarFOTOGRAFIA.IsPrimaryKey = False
            colvarFOTOGRAFIA.IsForeignKey = False
            colvarFOTOGRAFIA.IsReadOnly = False
            schema.Columns.Add(colvarFOTOGRAFIA)

            ' IsForeignKey is False here and on every other ID_, FK_, Id and Codigo_ column. This
            ' layout therefore records no link to any other table. Lookups of the referenced
            ' values must be written explicitly; no related-record navigation comes from this
            ' schema.
            Dim colvarID_Servico_Social As New TableSchema.TableColumn(schema)
            colvarID_Servico_Social.ColumnName = "ID_Servico_Social"
            ' As with the other Int32 reference columns, 0 and null are different values here. The
            ' layout does not say which of the two means "not set", so code reading the column
            ' must handle both.
            colvarID_Servico_Social.DataType = DbType.Int32
            colvarID_Servico_Social.MaxLength = 0
            colvarID_Servico_Social.AutoIncrement = False
            colvarID_Servico_Social.IsNullable = True
            colvarID_Servico_Social.IsPrimaryKey = False
            colvarID_Servico_Social.IsForeignKey = False
            colvarID_Servico_Social.IsReadOnly = False
            schema.Columns.Add(colvarID_Servico_Social)

            Dim colvarID_Naturalidade As New TableSchema.TableColumn(schema)
            ' ID_Naturalidade and ID_NaturalidadePais, further down, are two independent integers.
            ' The layout does not require either one to be set when the other is.
            colvarID_Naturalidade.ColumnName = "ID_Naturalidade"
            colvarID_Naturalidade.DataType = DbType.Int32
            colvarID_Naturalidade.MaxLength = 0
            colvarID_Naturalidade.AutoIncrement = False
            colvarID_Naturalidade.IsNullable = True
            colvarID_Naturalidade.IsPrimaryKey = False
            colvarID_Naturalidade.IsForeignKey = False
            colvarID_Naturalidade.IsReadOnly = False
            schema.Columns.Add(colvarID_Naturalidade)

            Dim colvarID_Nacionalidade As New TableSchema.TableColumn(schema)
            ' The student's ID_Nacionalidade and the parents' ID_Nacionalidade_Pai and
            ' ID_Nacionalidade_Mae are three separate columns with the same nullable Int32
            ' definition. Setting one does not affect the others.
            colvarID_Nacionalidade.ColumnName = "ID_Nacionalidade"
            colvarID_Nacionalidade.DataType = DbType.Int32
            colvarID_Nacionalidade.MaxLength = 0
            colvarID_Nacionalidade.AutoIncrement = False
            colvarID_Nacionalidade.IsNullable = True
            colvarID_Nacionalidade.IsPrimaryKey = False
            colvarID_Nacionalidade.IsForeignKey = False
            colvarID_Nacionalidade.IsReadOnly = False
            schema.Columns.Add(colvarID_Nacionalidade)

            Dim colvarID_Codigo_Postal As New TableSchema.TableColumn(schema)
            ' The student's postal data is a single integer here. The parents' equivalents
            ' (CP4Pai, CP3Pai, CPLocalidadePai and the matching Mae columns) are 8000-character
            ' text. Moving a value between the two forms needs an explicit conversion, and leading
            ' zeros do not survive the trip into this column.
            colvarID_Codigo_Postal.ColumnName = "ID_Codigo_Postal"
            colvarID_Codigo_Postal.DataType = DbType.Int32
            colvarID_Codigo_Postal.MaxLength = 0
            colvarID_Codigo_Postal.AutoIncrement = False
            colvarID_Codigo_Postal.IsNullable = True
            colvarID_Codigo_Postal.IsPrimaryKey = False
            colvarID_Codigo_Postal.IsForeignKey = False
            colvarID_Codigo_Postal.IsReadOnly = False
            schema.Columns.Add(colvarID_Codigo_Postal)

            Dim colvarCodigo_deficiencia As New TableSchema.TableColumn(schema)
            ' Codigo_deficiencia and Codigo_transporte begin their second word in lower case,
            ' unlike Codigo_Nivel_Pai and similar columns. ColumnName must keep each spelling
            ' exactly as the database column has it.
            colvarCodigo_deficiencia.ColumnName = "Codigo_deficiencia"
            colvarCodigo_deficiencia.DataType = DbType.Int32
            colvarCodigo_deficiencia.MaxLength = 0
            colvarCodigo_deficiencia.AutoIncrement = False
            colvarCodigo_deficiencia.IsNullable = True
            colvarCodigo_deficiencia.IsPrimaryKey = False
            colvarCodigo_deficiencia.IsForeignKey = False
            colvarCodigo_deficiencia.IsReadOnly = False
            schema.Columns.Add(colvarCodigo_deficiencia)

            Dim colvarCodigo_transporte As New TableSchema.TableColumn(schema)
            colvarCodigo_transporte.ColumnName = "Codigo_transporte"
            colvarCodigo_transporte.DataType = DbType.Int32
            colvarCodigo_transporte.MaxLength = 0
            colvarCodigo_transporte.AutoIncrement = False
            colvarCodigo_transporte.IsNullable = True
            colvarCodigo_transporte.IsPrimaryKey = False
            colvarCodigo_transporte.IsForeignKey = False
            colvarCodigo_transporte.IsReadOnly = False
            schema.Columns.Add(colvarCodigo_transporte)

            Dim colvarCodigo_Nivel_Pai As New TableSchema.TableColumn(schema)
            ' Codigo_Nivel, Codigo_Socio and Codigo_Prof each come as a Pai and Mae pair of
            ' nullable Int32 columns. A row may hold one parent's value without the other's,
            ' because every column is set on its own.
            colvarCodigo_Nivel_Pai.ColumnName = "Codigo_Nivel_Pai"
            colvarCodigo_Nivel_Pai.DataType = DbType.Int32
            colvarCodigo_Nivel_Pai.MaxLength = 0
            colvarCodigo_Nivel_Pai.AutoIncrement = False
            colvarCodigo_Nivel_Pai.IsNullable = True
            colvarCodigo_Nivel_Pai.IsPrimaryKey = False
            colvarCodigo_Nivel_Pai.IsForeignKey = False
            colvarCodigo_Nivel_Pai.IsReadOnly = False
            schema.Columns.Add(colvarCodigo_Nivel_Pai)

            Dim colvarCodigo_Nivel_Mae As New TableSchema.TableColumn(schema)
            colvarCodigo_Nivel_Mae.ColumnName = "Codigo_Nivel_Mae"
            colvarCodigo_Nivel_Mae.DataType = DbType.Int32
            colvarCodigo_Nivel_Mae.MaxLength = 0
            colvarCodigo_Nivel_Mae.AutoIncrement = False
            colvarCodigo_Nivel_Mae.IsNullable = True
            colvarCodigo_Nivel_Mae.IsPrimaryKey = False
            colvarCodigo_Nivel_Mae.IsForeignKey = False
            colvarCodigo_Nivel_Mae.IsReadOnly = False
            schema.Columns.Add(colvarCodigo_Nivel_Mae)

            Dim colvarCodigo_Socio_Pai As New TableSchema.TableColumn(schema)
            colvarCodigo_Socio_Pai.ColumnName = "Codigo_Socio_Pai"
            colvarCodigo_Socio_Pai.DataType = DbType.Int32
            colvarCodigo_Socio_Pai.MaxLength = 0
            colvarCodigo_Socio_Pai.AutoIncrement = False
            colvarCodigo_Socio_Pai.IsNullable = True
            colvarCodigo_Socio_Pai.IsPrimaryKey = False
            colvarCodigo_Socio_Pai.IsForeignKey = False
            colvarCodigo_Socio_Pai.IsReadOnly = False
            schema.Columns.Add(colvarCodigo_Socio_Pai)

            Dim colvarCodigo_Socio_Mae As New TableSchema.TableColumn(schema)
            colvarCodigo_Socio_Mae.ColumnName = "Codigo_Socio_Mae"
            colvarCodigo_Socio_Mae.DataType = DbType.Int32
            colvarCodigo_Socio_Mae.MaxLength = 0
            colvarCodigo_Socio_Mae.AutoIncrement = False
            colvarCodigo_Socio_Mae.IsNullable = True
            colvarCodigo_Socio_Mae.IsPrimaryKey = False
            colvarCodigo_Socio_Mae.IsForeignKey = False
            colvarCodigo_Socio_Mae.IsReadOnly = False
            schema.Columns.Add(colvarCodigo_Socio_Mae)

            Dim colvarID_Utilizador As New TableSchema.TableColumn(schema)
            ' The layout does not fill ID_Utilizador, ID_Posto, Data_Alt or Hora_Alt by itself.
            ' All four are declared as ordinary writable, nullable columns with no generated
            ' value.
            colvarID_Utilizador.ColumnName = "ID_Utilizador"
            colvarID_Utilizador.DataType = DbType.Int32
            colvarID_Utilizador.MaxLength = 0
            colvarID_Utilizador.AutoIncrement = False
            colvarID_Utilizador.IsNullable = True
            colvarID_Utilizador.IsPrimaryKey = False
            colvarID_Utilizador.IsForeignKey = False
            colvarID_Utilizador.IsReadOnly = False
            schema.Columns.Add(colvarID_Utilizador)

            Dim colvarID_Posto As New TableSchema.TableColumn(schema)
            ' ID_Posto is a nullable Int32 like ID_Utilizador. A record saved with neither value
            ' keeps both as null, and the layout does not require the two to be set together.
            colvarID_Posto.ColumnName = "ID_Posto"
            colvarID_Posto.DataType = DbType.Int32
            colvarID_Posto.MaxLength = 0
            colvarID_Posto.AutoIncrement = False
            colvarID_Posto.IsNullable = True
            colvarID_Posto.IsPrimaryKey = False
            colvarID_Posto.IsForeignKey = False
            colvarID_Posto.IsReadOnly = False
            schema.Columns.Add(colvarID_Posto)

            ' Data_Alt and Hora_Alt are both full DateTime columns. The type lets either one hold
            ' a complete date and time; the split between date and time is by column only.
            Dim colvarData_Alt As New TableSchema.TableColumn(schema)
            colvarData_Alt.ColumnName = "Data_Alt"
            ' For example, Data_Alt might be set to a date at midnight and Hora_Alt to a time on
            ' some other date. Reading both back gives two full DateTime values, and combining
            ' them means taking the date part of one and the time part of the other.
            colvarData_Alt.DataType = DbType.DateTime
            colvarData_Alt.MaxLength = 0
            colvarData_Alt.AutoIncrement = False
            colvarData_Alt.IsNullable = True
            colvarData_Alt.IsPrimaryKey = False
            colvarData_Alt.IsForeignKey = False
            colvarData_Alt.IsReadOnly = False
            schema.Columns.Add(colvarData_Alt)

            ' Hora_Alt is DbType.DateTime, not a time-only type, so the value always carries a
            ' date part as well.
            Dim colvarHora_Alt As New TableSchema.TableColumn(schema)
            colvarHora_Alt.ColumnName = "Hora_Alt"
            colvarHora_Alt.DataType = DbType.DateTime
            colvarHora_Alt.MaxLength = 0
            colvarHora_Alt.AutoIncrement = False
            colvarHora_Alt.IsNullable = True
            colvarHora_Alt.IsPrimaryKey = False
            colvarHora_Alt.IsForeignKey = False
            colvarHora_Alt.IsReadOnly = False
            schema.Columns.Add(colvarHora_Alt)

            Dim colvarID_GrupoCultural As New TableSchema.TableColumn(schema)
            ' ID_GrupoCultural is another nullable integer reference with no foreign-key flag. A
            ' value that matches no row in any other table is still accepted by this layout.
            colvarID_GrupoCultural.ColumnName = "ID_GrupoCultural"
            colvarID_GrupoCultural.DataType = DbType.Int32
            colvarID_GrupoCultural.MaxLength = 0
            colvarID_GrupoCultural.AutoIncrement = False
            colvarID_GrupoCultural.IsNullable = True
            colvarID_GrupoCultural.IsPrimaryKey = False
            colvarID_GrupoCultural.IsForeignKey = False
            colvarID_GrupoCultural.IsReadOnly = False
            schema.Columns.Add(colvarID_GrupoCultural)

            Dim colvarID_NaturalidadePais As New TableSchema.TableColumn(schema)
            colvarID_NaturalidadePais.ColumnName = "ID_NaturalidadePais"
            colvarID_NaturalidadePais.DataType = DbType.Int32
            colvarID_NaturalidadePais.MaxLength = 0
            colvarID_NaturalidadePais.AutoIncrement = False
            colvarID_NaturalidadePais.IsNullable = True
            colvarID_NaturalidadePais.IsPrimaryKey = False
            colvarID_NaturalidadePais.IsForeignKey = False
            colvarID_NaturalidadePais.IsReadOnly = False
            schema.Columns.Add(colvarID_NaturalidadePais)

            Dim colvarObserv As New TableSchema.TableColumn(schema)
            colvarObserv.ColumnName = "Observ"
            colvarObserv.DataType = DbType.AnsiString
            ' Observ allows up to 8000 characters, far more than the 255 of the name and
            ' RESIDENCIA columns. The parents' MoradaPai, CP4Pai, CP3Pai and CPLocalidadePai
            ' columns, and their Mae counterparts, share the same 8000 limit.
            colvarObserv.MaxLength = 8000
            colvarObserv.AutoIncrement = False
            colvarObserv.IsNullable = True
            colvarObserv.IsPrimaryKey = False
            colvarObserv.IsForeignKey = False
            colvarObserv.IsReadOnly = False
            schema.Columns.Add(colvarObserv)

            Dim colvarTelemovel As New TableSchema.TableColumn(schema)
            ' Telemovel, Telemovel_Pai and Telemovel_Mae are all 15-character text. A number
            ' copied among them always fits. A number taken from TELEFONE1, which allows 20, may
            ' not fit.
            colvarTelemovel.ColumnName = "Telemovel"
            colvarTelemovel.DataType = DbType.AnsiString
            colvarTelemovel.MaxLength = 15
            colvarTelemovel.AutoIncrement = False
            colvarTelemovel.IsNullable = True
            colvarTelemovel.IsPrimaryKey = False
            colvarTelemovel.IsForeignKey = False
            colvarTelemovel.IsReadOnly = False
            schema.Columns.Add(colvarTelemovel)

            Dim colvarID_Arquivo As New TableSchema.TableColumn(schema)
            ' ID_Arquivo is an integer, while NArquivoMorto further down is 20-character text. The
            ' layout does not tie the two together, and either may be set without the other.
            colvarID_Arquivo.ColumnName = "ID_Arquivo"
            colvarID_Arquivo.DataType = DbType.Int32
            colvarID_Arquivo.MaxLength = 0
            colvarID_Arquivo.AutoIncrement = False
            colvarID_Arquivo.IsNullable = True
            colvarID_Arquivo.IsPrimaryKey = False
            colvarID_Arquivo.IsForeignKey = False
            colvarID_Arquivo.IsReadOnly = False
            schema.Columns.Add(colvarID_Arquivo)

            Dim colvarCodigo_Prof_Pai As New TableSchema.TableColumn(schema)
            colvarCodigo_Prof_Pai.ColumnName = "Codigo_Prof_Pai"
            colvarCodigo_Prof_Pai.DataType = DbType.Int32
            colvarCodigo_Prof_Pai.MaxLength = 0
            colvarCodigo_Prof_Pai.AutoIncrement = False
            colvarCodigo_Prof_Pai.IsNullable = True
            colvarCodigo_Prof_Pai.IsPrimaryKey = False
            colvarCodigo_Prof_Pai.IsForeignKey = False
            colvarCodigo_Prof_Pai.IsReadOnly = False
            schema.Columns.Add(colvarCodigo_Prof_Pai)

            Dim colvarCodigo_Prof_Mae As New TableSchema.TableColumn(schema)
            colvarCodigo_Prof_Mae.ColumnName = "Codigo_Prof_Mae"
            colvarCodigo_Prof_Mae.DataType = DbType.Int32
            colvarCodigo_Prof_Mae.MaxLength = 0
            colvarCodigo_Prof_Mae.AutoIncrement = False
            colvarCodigo_Prof_Mae.IsNullable = True
            colvarCodigo_Prof_Mae.IsPrimaryKey = False
            colvarCodigo_Prof_Mae.IsForeignKey = False
            colvarCodigo_Prof_Mae.IsReadOnly = False
            schema.Columns.Add(colvarCodigo_Prof_Mae)

            Dim colvarPassaporte As New TableSchema.TableColumn(schema)
            ' Passaporte and Cedula are both 20-character text, and a value of 21 characters
            ' exceeds either one. OutroDocIdent allows 32, so a longer document number fits only
            ' there.
            colvarPassaporte.ColumnName = "Passaporte"
            colvarPassaporte.DataType = DbType.AnsiString
            colvarPassaporte.MaxLength = 20
            colvarPassaporte.AutoIncrement = False
            colvarPassaporte.IsNullable = True
            colvarPassaporte.IsPrimaryKey = False
            colvarPassaporte.IsForeignKey = False
            colvarPassaporte.IsReadOnly = False
            schema.Columns.Add(colvarPassaporte)

            Dim colvarCedula As New TableSchema.TableColumn(schema)
            colvarCedula.ColumnName = "Cedula"
            colvarCedula.DataType = DbType.AnsiString
            colvarCedula.MaxLength = 20
            colvarCedula.AutoIncrement = False
            colvarCedula.IsNullable = True
            colvarCedula.IsPrimaryKey = False
            colvarCedula.IsForeignKey = False
            colvarCedula.IsReadOnly = False
            schema.Columns.Add(colvarCedula)

            Dim colvarNElementosAgregado As New TableSchema.TableColumn(schema)
            colvarNElementosAgregado.ColumnName = "NElementosAgregado"
            ' The count is nullable, and null (not recorded) is a different value from 0.
            colvarNElementosAgregado.DataType = DbType.Int32
            ' Int32 allows negative counts. Nothing in this layout restricts the value to zero or
            ' more.
            colvarNElementosAgregado.MaxLength = 0
            colvarNElementosAgregado.AutoIncrement = False
            colvarNElementosAgregado.IsNullable = True
            colvarNElementosAgregado.IsPrimaryKey = False
            colvarNElementosAgregado.IsForeignKey = False
            colvarNElementosAgregado.IsReadOnly = False
            schema.Columns.Add(colvarNElementosAgregado)

            Dim colvarNFiscal As New TableSchema.TableColumn(schema)
            colvarNFiscal.ColumnName = "NFiscal"
            ' NFiscal, NFiscalPAI and NFiscalMAE are 32-bit integers, like BI. Leading zeros are
            ' dropped and values above 2,147,483,647 cannot be stored.
            colvarNFiscal.DataType = DbType.Int32
            colvarNFiscal.MaxLength = 0
            colvarNFiscal.AutoIncrement = False
            colvarNFiscal.IsNullable = True
            colvarNFiscal.IsPrimaryKey = False
            colvarNFiscal.IsForeignKey = False
            colvarNFiscal.IsReadOnly = False
            schema.Columns.Add(colvarNFiscal)

            Dim colvarNFiscalPAI As New TableSchema.TableColumn(schema)
            ' For example, the nine-digit value 123456789 fits within the Int32 range. A value
            ' written with a leading zero, such as 012345678, comes back as 12345678, one digit
            ' shorter than entered.
            colvarNFiscalPAI.ColumnName = "NFiscalPAI"
            colvarNFiscalPAI.DataType = DbType.Int32
            colvarNFiscalPAI.MaxLength = 0
            colvarNFiscalPAI.AutoIncrement = False
            colvarNFiscalPAI.IsNullable = True
            colvarNFiscalPAI.IsPrimaryKey = False
            colvarNFiscalPAI.IsForeignKey = False
            colvarNFiscalPAI.IsReadOnly = False
            schema.Columns.Add(colvarNFiscalPAI)

            Dim colvarNFiscalMAE As New TableSchema.TableColumn(schema)
            colvarNFiscalMAE.ColumnName = "NFiscalMAE"
            colvarNFiscalMAE.DataType = DbType.Int32
            colvarNFiscalMAE.MaxLength = 0
            colvarNFiscalMAE.AutoIncrement = False
            colvarNFiscalMAE.IsNullable = True
            colvarNFiscalMAE.IsPrimaryKey = False
            colvarNFiscalMAE.IsForeignKey = False
            colvarNFiscalMAE.IsReadOnly = False
            schema.Columns.Add(colvarNFiscalMAE)

            Dim colvarID_Nacionalidade_Pai As New TableSchema.TableColumn(schema)
            colvarID_Nacionalidade_Pai.ColumnName = "ID_Nacionalidade_Pai"
            colvarID_Nacionalidade_Pai.DataType = DbType.Int32
            colvarID_Nacionalidade_Pai.MaxLength = 0
            colvarID_Nacionalidade_Pai.AutoIncrement = False
            colvarID_Nacionalidade_Pai.IsNullable = True
            colvarID_Nacionalidade_Pai.IsPrimaryKey = False
            colvarID_Nacionalidade_Pai.IsForeignKey = False
            colvarID_Nacionalidade_Pai.IsReadOnly = False
            schema.Columns.Add(colvarID_Nacionalidade_Pai)

            Dim colvarID_Nacionalidade_Mae As New TableSchema.TableColumn(schema)
            colvarID_Nacionalidade_Mae.ColumnName = "ID_Nacionalidade_Mae"
            colvarID_Nacionalidade_Mae.DataType = DbType.Int32
            colvarID_Nacionalidade_Mae.MaxLength = 0
            colvarID_Nacionalidade_Mae.AutoIncrement = False
            colvarID_Nacionalidade_Mae.IsNullable = True
            colvarID_Nacionalidade_Mae.IsPrimaryKey = False
            colvarID_Nacionalidade_Mae.IsForeignKey = False
            colvarID_Nacionalidade_Mae.IsReadOnly = False
            schema.Columns.Add(colvarID_Nacionalidade_Mae)

            Dim colvarID_Freguesia_Residencia As New TableSchema.TableColumn(schema)
            ' ID_Freguesia_Residencia and ID_Freguesia_Residencia_Antiga, further down, have the
            ' same Int32 definition. Nothing in this layout moves the current value into the
            ' _Antiga column when it changes. Any such copy has to be made by the code that
            ' updates the record.
            colvarID_Freguesia_Residencia.ColumnName = "ID_Freguesia_Residencia"
            colvarID_Freguesia_Residencia.DataType = DbType.Int32
            colvarID_Freguesia_Residencia.MaxLength = 0
            colvarID_Freguesia_Residencia.AutoIncrement = False
            colvarID_Freguesia_Residencia.IsNullable = True
            colvarID_Freguesia_Residencia.IsPrimaryKey = False
            colvarID_Freguesia_Residencia.IsForeignKey = False
            colvarID_Freguesia_Residencia.IsReadOnly = False
            schema.Columns.Add(colvarID_Freguesia_Residencia)

            Dim colvarID_SituacaoEmp_Pai As New TableSchema.TableColumn(schema)
            ' ID_SituacaoEmp_Pai and ID_SituacaoEmp_Mae keep each parent's value independently.
            ' Nothing in this layout links them to Falecido_Pai or Falecido_Mae, so both kinds of
            ' value can be set together.
            colvarID_SituacaoEmp_Pai.ColumnName = "ID_SituacaoEmp_Pai"
            colvarID_SituacaoEmp_Pai.DataType = DbType.Int32
            colvarID_SituacaoEmp_Pai.MaxLength = 0
            colvarID_SituacaoEmp_Pai.AutoIncrement = False
            colvarID_SituacaoEmp_Pai.IsNullable = True
            colvarID_SituacaoEmp_Pai.IsPrimaryKey = False
            colvarID_SituacaoEmp_Pai.IsForeignKey = False
            colvarID_SituacaoEmp_Pai.IsReadOnly = False
            schema.Columns.Add(colvarID_SituacaoEmp_Pai)

            Dim colvarID_SituacaoEmp_Mae As New TableSchema.TableColumn(schema)
            colvarID_SituacaoEmp_Mae.ColumnName = "ID_SituacaoEmp_Mae"
            colvarID_SituacaoEmp_Mae.DataType = DbType.Int32
            colvarID_SituacaoEmp_Mae.MaxLength = 0
            colvarID_SituacaoEmp_Mae.AutoIncrement = False
            colvarID_SituacaoEmp_Mae.IsNullable = True
            colvarID_SituacaoEmp_Mae.IsPrimaryKey = False
            colvarID_SituacaoEmp_Mae.IsForeignKey = False
            colvarID_SituacaoEmp_Mae.IsReadOnly = False
            schema.Columns.Add(colvarID_SituacaoEmp_Mae)

            Dim colvarID_Naturalidade_Mae As New TableSchema.TableColumn(schema)
            ' Unlike the other Pai and Mae pairs, the Mae block comes before the Pai block here.
            ' This does not change which columns exist, but code that walks schema.Columns by
            ' position meets ID_Naturalidade_Mae first.
            colvarID_Naturalidade_Mae.ColumnName = "ID_Naturalidade_Mae"
            colvarID_Naturalidade_Mae.DataType = DbType.Int32
            colvarID_Naturalidade_Mae.MaxLength = 0
            colvarID_Naturalidade_Mae.AutoIncrement = False
            colvarID_Naturalidade_Mae.IsNullable = True
            colvarID_Naturalidade_Mae.IsPrimaryKey = False
            colvarID_Naturalidade_Mae.IsForeignKey = False
            colvarID_Naturalidade_Mae.IsReadOnly = False
            schema.Columns.Add(colvarID_Naturalidade_Mae)

            Dim colvarID_Naturalidade_Pai As New TableSchema.TableColumn(schema)
            colvarID_Naturalidade_Pai.ColumnName = "ID_Naturalidade_Pai"
            colvarID_Naturalidade_Pai.DataType = DbType.Int32
            colvarID_Naturalidade_Pai.MaxLength = 0
            colvarID_Naturalidade_Pai.AutoIncrement = False
            colvarID_Naturalidade_Pai.IsNullable = True
            colvarID_Naturalidade_Pai.IsPrimaryKey = False
            colvarID_Naturalidade_Pai.IsForeignKey = False
            colvarID_Naturalidade_Pai.IsReadOnly = False
            schema.Columns.Add(colvarID_Naturalidade_Pai)

            Dim colvarFalecido_Pai As New TableSchema.TableColumn(schema)
            ' Falecido_Pai and Falecido_Mae are nullable Booleans. A parent with no recorded
            ' status reads as null, not as False, so a check for False alone misses unrecorded
            ' rows.
            colvarFalecido_Pai.ColumnName = "Falecido_Pai"
            colvarFalecido_Pai.DataType = DbType.Boolean
            colvarFalecido_Pai.MaxLength = 0
            colvarFalecido_Pai.AutoIncrement = False
            colvarFalecido_Pai.IsNullable = True
            colvarFalecido_Pai.IsPrimaryKey = False
            colvarFalecido_Pai.IsForeignKey = False
            colvarFalecido_Pai.IsReadOnly = False
            schema.Columns.Add(colvarFalecido_Pai)

            Dim colvarFalecido_Mae As New TableSchema.TableColumn(schema)
            colvarFalecido_Mae.ColumnName = "Falecido_Mae"
            colvarFalecido_Mae.DataType = DbType.Boolean
            colvarFalecido_Mae.MaxLength = 0
            colvarFalecido_Mae.AutoIncrement = False
            colvarFalecido_Mae.IsNullable = True
            colvarFalecido_Mae.IsPrimaryKey = False
            colvarFalecido_Mae.IsForeignKey = False
            colvarFalecido_Mae.IsReadOnly = False
            schema.Columns.Add(colvarFalecido_Mae)

            Dim colvarSubsidioEntidade As New TableSchema.TableColumn(schema)
            ' SubsidioEntidade is an Int32, while SubsidioNumero below is 20-character text. The
            ' two are linked only by name, and either may be set without the other.
            colvarSubsidioEntidade.ColumnName = "SubsidioEntidade"
            colvarSubsidioEntidade.DataType = DbType.Int32
            colvarSubsidioEntidade.MaxLength = 0
            colvarSubsidioEntidade.AutoIncrement = False
            colvarSubsidioEntidade.IsNullable = True
            colvarSubsidioEntidade.IsPrimaryKey = False
            colvarSubsidioEntidade.IsForeignKey = False
            colvarSubsidioEntidade.IsReadOnly = False
            schema.Columns.Add(colvarSubsidioEntidade)

            Dim colvarSubsidioNumero As New TableSchema.TableColumn(schema)
            colvarSubsidioNumero.ColumnName = "SubsidioNumero"
            colvarSubsidioNumero.DataType = DbType.AnsiString
            colvarSubsidioNumero.MaxLength = 20
            colvarSubsidioNumero.AutoIncrement = False
            colvarSubsidioNumero.IsNullable = True
            colvarSubsidioNumero.IsPrimaryKey = False
            colvarSubsidioNumero.IsForeignKey = False
            colvarSubsidioNumero.IsReadOnly = False
            schema.Columns.Add(colvarSubsidioNumero)

            Dim colvarNIB As New TableSchema.TableColumn(schema)
            colvarNIB.ColumnName = "NIB"
            ' Stored as text, so leading zeros are kept. A 21-character value fits exactly, and a
            ' 22-character one is over the limit.
            colvarNIB.DataType = DbType.AnsiString
            ' NIB holds up to 21 characters and IBAN, below, up to 50. This layout keeps them as
            ' independent columns with no link between them.
            colvarNIB.MaxLength = 21
            colvarNIB.AutoIncrement = False
            colvarNIB.IsNullable = True
            colvarNIB.IsPrimaryKey = False
            colvarNIB.IsForeignKey = False
            colvarNIB.IsReadOnly = False
            schema.Columns.Add(colvarNIB)

            Dim colvarEMAIL_Pai As New TableSchema.TableColumn(schema)
            colvarEMAIL_Pai.ColumnName = "EMAIL_Pai"
            colvarEMAIL_Pai.DataType = DbType.AnsiString
            colvarEMAIL_Pai.MaxLength = 500
            colvarEMAIL_Pai.AutoIncrement = False
            colvarEMAIL_Pai.IsNullable = True
            colvarEMAIL_Pai.IsPrimaryKey = False
            colvarEMAIL_Pai.IsForeignKey = False
            colvarEMAIL_Pai.IsReadOnly = False
            schema.Columns.Add(colvarEMAIL_Pai)

            Dim colvarEMAIL_Mae As New TableSchema.TableColumn(schema)
            colvarEMAIL_Mae.ColumnName = "EMAIL_Mae"
            colvarEMAIL_Mae.DataType = DbType.AnsiString
            colvarEMAIL_Mae.MaxLength = 500
            colvarEMAIL_Mae.AutoIncrement = False
            colvarEMAIL_Mae.IsNullable = True
            colvarEMAIL_Mae.IsPrimaryKey = False
            colvarEMAIL_Mae.IsForeignKey = False
            colvarEMAIL_Mae.IsReadOnly = False
            schema.Columns.Add(colvarEMAIL_Mae)

            Dim colvarTelemovel_Pai As New TableSchema.TableColumn(schema)
            colvarTelemovel_Pai.ColumnName = "Telemovel_Pai"
            colvarTelemovel_Pai.DataType = DbType.AnsiString
            colvarTelemovel_Pai.MaxLength = 15
            colvarTelemovel_Pai.AutoIncrement = False
            colvarTelemovel_Pai.IsNullable = True
            colvarTelemovel_Pai.IsPrimaryKey = False
            colvarTelemovel_Pai.IsForeignKey = False
            colvarTelemovel_Pai.IsReadOnly = False
            schema.Columns.Add(colvarTelemovel_Pai)

            Dim colvarTelemovel_Mae As New TableSchema.TableColumn(schema)
            colvarTelemovel_Mae.ColumnName = "Telemovel_Mae"
            colvarTelemovel_Mae.DataType = DbType.AnsiString
            colvarTelemovel_Mae.MaxLength = 15
            colvarTelemovel_Mae.AutoIncrement = False
            colvarTelemovel_Mae.IsNullable = True
            colvarTelemovel_Mae.IsPrimaryKey = False
            colvarTelemovel_Mae.IsForeignKey = False
            colvarTelemovel_Mae.IsReadOnly = False
            schema.Columns.Add(colvarTelemovel_Mae)

            Dim colvarID_TipoDocIdent As New TableSchema.TableColumn(schema)
            ' ID_TipoDocIdent is an integer held apart from the document number columns: BI,
            ' Passaporte, Cedula, OutroDocIdent and NumIDAngola. The layout does not check that
            ' the chosen type matches whichever number column is filled.
            colvarID_TipoDocIdent.ColumnName = "ID_TipoDocIdent"
            colvarID_TipoDocIdent.DataType = DbType.Int32
            colvarID_TipoDocIdent.MaxLength = 0
            colvarID_TipoDocIdent.AutoIncrement = False
            colvarID_TipoDocIdent.IsNullable = True
            colvarID_TipoDocIdent.IsPrimaryKey = False
            colvarID_TipoDocIdent.IsForeignKey = False
            colvarID_TipoDocIdent.IsReadOnly = False
            schema.Columns.Add(colvarID_TipoDocIdent)

            Dim colvarNArquivoMorto As New TableSchema.TableColumn(schema)
            colvarNArquivoMorto.ColumnName = "NArquivoMorto"
            colvarNArquivoMorto.DataType = DbType.AnsiString
            colvarNArquivoMorto.MaxLength = 20
            colvarNArquivoMorto.AutoIncrement = False
            colvarNArquivoMorto.IsNullable = True
            colvarNArquivoMorto.IsPrimaryKey = False
            colvarNArquivoMorto.IsForeignKey = False
            colvarNArquivoMorto.IsReadOnly = False
            schema.Columns.Add(colvarNArquivoMorto)

            Dim colvarOutroDocIdent As New TableSchema.TableColumn(schema)
            ' OutroDocIdent, at 32 characters, is wider than Passaporte and Cedula (20) but
            ' narrower than Macau_BIR (50) and NumIDAngola (250). Copying a value from either of
            ' those two wider columns into this one can exceed its limit.
            colvarOutroDocIdent.ColumnName = "OutroDocIdent"
            colvarOutroDocIdent.DataType = DbType.AnsiString
            colvarOutroDocIdent.MaxLength = 32
            colvarOutroDocIdent.AutoIncrement = False
            colvarOutroDocIdent.IsNullable = True
            colvarOutroDocIdent.IsPrimaryKey = False
            colvarOutroDocIdent.IsForeignKey = False
            colvarOutroDocIdent.IsReadOnly = False
            schema.Columns.Add(colvarOutroDocIdent)

            Dim colvarNumeroProcesso As New TableSchema.TableColumn(schema)
            colvarNumeroProcesso.ColumnName = "NumeroProcesso"
            ' NumeroProcesso is a nullable integer. Nothing in this layout marks it unique, so
            ' duplicate values are not prevented at this level.
            colvarNumeroProcesso.DataType = DbType.Int32
            ' Because the column is Int32 rather than text, a process number that contains letters
            ' or separators cannot be stored here. It would have to be turned into a whole number
            ' first.
            colvarNumeroProcesso.MaxLength = 0
            colvarNumeroProcesso.AutoIncrement = False
            colvarNumeroProcesso.IsNullable = True
            colvarNumeroProcesso.IsPrimaryKey = False
            colvarNumeroProcesso.IsForeignKey = False
            colvarNumeroProcesso.IsReadOnly = False
            schema.Columns.Add(colvarNumeroProcesso)

            Dim colvarFK_Escola As New TableSchema.TableColumn(schema)
            ' FK_Escola is nullable and declared with IsForeignKey False. A record can exist here
            ' without any school value.
            colvarFK_Escola.ColumnName = "FK_Escola"
            colvarFK_Escola.DataType = DbType.Int32
            colvarFK_Escola.MaxLength = 0
            colvarFK_Escola.AutoIncrement = False
            colvarFK_Escola.IsNullable = True
            colvarFK_Escola.IsPrimaryKey = False
            colvarFK_Escola.IsForeignKey = False
            colvarFK_Escola.IsReadOnly = False
            schema.Columns.Add(colvarFK_Escola)

            Dim colvarBoletimVacinasActualizado As New TableSchema.TableColumn(schema)
            ' BoletimVacinasActualizado and DataProximaVacina are independent. The layout lets the
            ' flag be True with no date, or a date be stored while the flag is null or False.
            colvarBoletimVacinasActualizado.ColumnName = "BoletimVacinasActualizado"
            colvarBoletimVacinasActualizado.DataType = DbType.Boolean
            colvarBoletimVacinasActualizado.MaxLength = 0
            colvarBoletimVacinasActualizado.AutoIncrement = False
            colvarBoletimVacinasActualizado.IsNullable = True
            colvarBoletimVacinasActualizado.IsPrimaryKey = False
            colvarBoletimVacinasActualizado.IsForeignKey = False
            colvarBoletimVacinasActualizado.IsReadOnly = False
            schema.Columns.Add(colvarBoletimVacinasActualizado)

            Dim colvarDataProximaVacina As New TableSchema.TableColumn(schema)
            colvarDataProximaVacina.ColumnName = "DataProximaVacina"
            colvarDataProximaVacina.DataType = DbType.DateTime
            colvarDataProximaVacina.MaxLength = 0
            colvarDataProximaVacina.AutoIncrement = False
            colvarDataProximaVacina.IsNullable = True
            colvarDataProximaVacina.IsPrimaryKey = False
            colvarDataProximaVacina.IsForeignKey = False
            colvarDataProximaVacina.IsReadOnly = False
            schema.Columns.Add(colvarDataProximaVacina)

            Dim colvarValidadeDocIdent As New TableSchema.TableColumn(schema)
            ' ValidadeDocIdent is a nullable DateTime, so an absent date is stored as null.
            colvarValidadeDocIdent.ColumnName = "ValidadeDocIdent"
            colvarValidadeDocIdent.DataType = DbType.DateTime
            colvarValidadeDocIdent.MaxLength = 0
            colvarValidadeDocIdent.AutoIncrement = False
            colvarValidadeDocIdent.IsNullable = True
            colvarValidadeDocIdent.IsPrimaryKey = False
            colvarValidadeDocIdent.IsForeignKey = False
            colvarValidadeDocIdent.IsReadOnly = False
            schema.Columns.Add(colvarValidadeDocIdent)

            Dim colvarEntidadeEmpregadoraPai As New TableSchema.TableColumn(schema)
            ' EntidadeEmpregadoraPai and EntidadeEmpregadoraMae are free text of up to 255
            ' characters. They are separate from the integer ID_SituacaoEmp_Pai and
            ' ID_SituacaoEmp_Mae columns above, and the layout does not relate a parent's text
            ' entry to that parent's integer value.
            colvarEntidadeEmpregadoraPai.ColumnName = "EntidadeEmpregadoraPai"
            colvarEntidadeEmpregadoraPai.DataType = DbType.AnsiString
            colvarEntidadeEmpregadoraPai.MaxLength = 255
            colvarEntidadeEmpregadoraPai.AutoIncrement = False
            colvarEntidadeEmpregadoraPai.IsNullable = True
            colvarEntidadeEmpregadoraPai.IsPrimaryKey = False
            colvarEntidadeEmpregadoraPai.IsForeignKey = False
            colvarEntidadeEmpregadoraPai.IsReadOnly = False
            schema.Columns.Add(colvarEntidadeEmpregadoraPai)

            Dim colvarEntidadeEmpregadoraMae As New TableSchema.TableColumn(schema)
            colvarEntidadeEmpregadoraMae.ColumnName = "EntidadeEmpregadoraMae"
            colvarEntidadeEmpregadoraMae.DataType = DbType.AnsiString
            colvarEntidadeEmpregadoraMae.MaxLength = 255
            colvarEntidadeEmpregadoraMae.AutoIncrement = False
            colvarEntidadeEmpregadoraMae.IsNullable = True
            colvarEntidadeEmpregadoraMae.IsPrimaryKey = False
            colvarEntidadeEmpregadoraMae.IsForeignKey = False
            colvarEntidadeEmpregadoraMae.IsReadOnly = False
            schema.Columns.Add(colvarEntidadeEmpregadoraMae)

            Dim colvarIBAN As New TableSchema.TableColumn(schema)
            ' IBAN and SWIFT_BIC both allow 50 characters of text. Any spaces entered inside the
            ' value count toward that limit, so the same value written with and without spaces
            ' uses a different amount of it.
            colvarIBAN.ColumnName = "IBAN"
            colvarIBAN.DataType = DbType.AnsiString
            colvarIBAN.MaxLength = 50
            colvarIBAN.AutoIncrement = False
            colvarIBAN.IsNullable = True
            colvarIBAN.IsPrimaryKey = False
            colvarIBAN.IsForeignKey = False
            colvarIBAN.IsReadOnly = False
            schema.Columns.Add(colvarIBAN)

            Dim colvarSWIFT_BIC As New TableSchema.TableColumn(schema)
            colvarSWIFT_BIC.ColumnName = "SWIFT_BIC"
            colvarSWIFT_BIC.DataType = DbType.AnsiString
            colvarSWIFT_BIC.MaxLength = 50
            colvarSWIFT_BIC.AutoIncrement = False
            colvarSWIFT_BIC.IsNullable = True
            colvarSWIFT_BIC.IsPrimaryKey = False
            colvarSWIFT_BIC.IsForeignKey = False
            colvarSWIFT_BIC.IsReadOnly = False
            schema.Columns.Add(colvarSWIFT_BIC)

            Dim colvarID_Freguesia_Residencia_Antiga As New TableSchema.TableColumn(schema)
            colvarID_Freguesia_Residencia_Antiga.ColumnName = "ID_Freguesia_Residencia_Antiga"
            colvarID_Freguesia_Residencia_Antiga.DataType = DbType.Int32
            colvarID_Freguesia_Residencia_Antiga.MaxLength = 0
            colvarID_Freguesia_Residencia_Antiga.AutoIncrement = False
            colvarID_Freguesia_Residencia_Antiga.IsNullable = True
            colvarID_Freguesia_Residencia_Antiga.IsPrimaryKey = False
            colvarID_Freguesia_Residencia_Antiga.IsForeignKey = False
            colvarID_Freguesia_Residencia_Antiga.IsReadOnly = False
            schema.Columns.Add(colvarID_Freguesia_Residencia_Antiga)

            Dim colvarFK_Provincia As New TableSchema.TableColumn(schema)
            ' FK_Provincia, FK_Municipio and FK_Comuna form one set of location columns.
            ' FK_ProvinciaResidencia, FK_MunicipioResidencia and FK_ComunaResidencia form another,
            ' and the parents have their own sets further down. Nothing in this layout ties the
            ' levels of a set together, so each column is set independently.
            colvarFK_Provincia.ColumnName = "FK_Provincia"
            colvarFK_Provincia.DataType = DbType.Int32
            colvarFK_Provincia.MaxLength = 0
            colvarFK_Provincia.AutoIncrement = False
            colvarFK_Provincia.IsNullable = True
            colvarFK_Provincia.IsPrimaryKey = False
            colvarFK_Provincia.IsForeignKey = False
            colvarFK_Provincia.IsReadOnly = False
            schema.Columns.Add(colvarFK_Provincia)

            Dim colvarFK_Municipio As New TableSchema.TableColumn(schema)
            ' For example, a row may hold FK_Municipio while FK_Provincia is null. Nothing in this
            ' layout rejects that combination, so code reading the three levels must cope with any
            ' of them being absent.
            colvarFK_Municipio.ColumnName = "FK_Municipio"
            colvarFK_Municipio.DataType = DbType.Int32
            colvarFK_Municipio.MaxLength = 0
            colvarFK_Municipio.AutoIncrement = False
            colvarFK_Municipio.IsNullable = True
            colvarFK_Municipio.IsPrimaryKey = False
            colvarFK_Municipio.IsForeignKey = False
            colvarFK_Municipio.IsReadOnly = False
            schema.Columns.Add(colvarFK_Municipio)

            Dim colvarFK_Comuna As New TableSchema.TableColumn(schema)
            colvarFK_Comuna.ColumnName = "FK_Comuna"
            colvarFK_Comuna.DataType = DbType.Int32
            colvarFK_Comuna.MaxLength = 0
            colvarFK_Comuna.AutoIncrement = False
            colvarFK_Comuna.IsNullable = True
            colvarFK_Comuna.IsPrimaryKey = False
            colvarFK_Comuna.IsForeignKey = False
            colvarFK_Comuna.IsReadOnly = False
            schema.Columns.Add(colvarFK_Comuna)

            Dim colvarFK_ProvinciaResidencia As New TableSchema.TableColumn(schema)
            ' The residence set sits alongside the earlier ID_Freguesia_Residencia column. The
            ' layout keeps both, and neither is derived from the other.
            colvarFK_ProvinciaResidencia.ColumnName = "FK_ProvinciaResidencia"
            colvarFK_ProvinciaResidencia.DataType = DbType.Int32
            colvarFK_ProvinciaResidencia.MaxLength = 0
            colvarFK_ProvinciaResidencia.AutoIncrement = False
            colvarFK_ProvinciaResidencia.IsNullable = True
            colvarFK_ProvinciaResidencia.IsPrimaryKey = False
            colvarFK_ProvinciaResidencia.IsForeignKey = False
            colvarFK_ProvinciaResidencia.IsReadOnly = False
            schema.Columns.Add(colvarFK_ProvinciaResidencia)

            Dim colvarFK_MunicipioResidencia As New TableSchema.TableColumn(schema)
            colvarFK_MunicipioResidencia.ColumnName = "FK_MunicipioResidencia"
            colvarFK_MunicipioResidencia.DataType = DbType.Int32
            colvarFK_MunicipioResidencia.MaxLength = 0
            colvarFK_MunicipioResidencia.AutoIncrement = False
            colvarFK_MunicipioResidencia.IsNullable = True
            colvarFK_MunicipioResidencia.IsPrimaryKey = False
            colvarFK_MunicipioResidencia.IsForeignKey = False
            colvarFK_MunicipioResidencia.IsReadOnly = False
            schema.Columns.Add(colvarFK_MunicipioResidencia)

            Dim colvarFK_ComunaResidencia As New TableSchema.TableColumn(schema)
            colvarFK_ComunaResidencia.ColumnName = "FK_ComunaResidencia"
            colvarFK_ComunaResidencia.DataType = DbType.Int32
            colvarFK_ComunaResidencia.MaxLength = 0
            colvarFK_ComunaResidencia.AutoIncrement = False
            colvarFK_ComunaResidencia.IsNullable = True
            colvarFK_ComunaResidencia.IsPrimaryKey = False
            colvarFK_ComunaResidencia.IsForeignKey = False
            colvarFK_ComunaResidencia.IsReadOnly = False
            schema.Columns.Add(colvarFK_ComunaResidencia)

            Dim colvarNomeAbreviado As New TableSchema.TableColumn(schema)
            colvarNomeAbreviado.ColumnName = "NomeAbreviado"
            colvarNomeAbreviado.DataType = DbType.AnsiString
            ' NomeAbreviado allows 1000 characters, wider than NOME at 255. A value copied from
            ' NomeAbreviado into NOME can therefore exceed NOME's limit.
            colvarNomeAbreviado.MaxLength = 1000
            colvarNomeAbreviado.AutoIncrement = False
            colvarNomeAbreviado.IsNullable = True
            colvarNomeAbreviado.IsPrimaryKey = False
            colvarNomeAbreviado.IsForeignKey = False
            colvarNomeAbreviado.IsReadOnly = False
            schema.Columns.Add(colvarNomeAbreviado)

            Dim colvarNumIDAngola As New TableSchema.TableColumn(schema)
            ' NumIDAngola, NumIDAngolaPai and NumIDAngolaMae share the same 250-character text
            ' definition, so a value copied among them always fits.
            colvarNumIDAngola.ColumnName = "NumIDAngola"
            colvarNumIDAngola.DataType = DbType.AnsiString
            colvarNumIDAngola.MaxLength = 250
            colvarNumIDAngola.AutoIncrement = False
            colvarNumIDAngola.IsNullable = True
            colvarNumIDAngola.IsPrimaryKey = False
            colvarNumIDAngola.IsForeignKey = False
            colvarNumIDAngola.IsReadOnly = False
            schema.Columns.Add(colvarNumIDAngola)

            Dim colvarResidencia2 As New TableSchema.TableColumn(schema)
            colvarResidencia2.ColumnName = "Residencia2"
            colvarResidencia2.DataType = DbType.AnsiString
            colvarResidencia2.MaxLength = 250
            colvarResidencia2.AutoIncrement = False
            colvarResidencia2.IsNullable = True
            colvarResidencia2.IsPrimaryKey = False
            colvarResidencia2.IsForeignKey = False
            colvarResidencia2.IsReadOnly = False
            schema.Columns.Add(colvarResidencia2)

            Dim colvarNumIDAngolaPai As New TableSchema.TableColumn(schema)
            colvarNumIDAngolaPai.ColumnName = "NumIDAngolaPai"
            colvarNumIDAngolaPai.DataType = DbType.AnsiString
            colvarNumIDAngolaPai.MaxLength = 250
            colvarNumIDAngolaPai.AutoIncrement = False
            colvarNumIDAngolaPai.IsNullable = True
            colvarNumIDAngolaPai.IsPrimaryKey = False
            colvarNumIDAngolaPai.IsForeignKey = False
            colvarNumIDAngolaPai.IsReadOnly = False
            schema.Columns.Add(colvarNumIDAngolaPai)

            Dim colvarNumIDAngolaMae As New TableSchema.TableColumn(schema)
            colvarNumIDAngolaMae.ColumnName = "NumIDAngolaMae"
            colvarNumIDAngolaMae.DataType = DbType.AnsiString
            colvarNumIDAngolaMae.MaxLength = 250
            colvarNumIDAngolaMae.AutoIncrement = False
            colvarNumIDAngolaMae.IsNullable = True
            colvarNumIDAngolaMae.IsPrimaryKey = False
            colvarNumIDAngolaMae.IsForeignKey = False
            colvarNumIDAngolaMae.IsReadOnly = False
            schema.Columns.Add(colvarNumIDAngolaMae)

            Dim colvarCreatedOn As New TableSchema.TableColumn(schema)
            ' CreatedOn, ModifiedOn and DeletedOn are nullable DateTime columns, and CreatedBy,
            ' ModifiedBy and DeletedBy are 255-character text. None of the six is marked
            ' auto-increment or read-only. The layout itself supplies no value for any of them.
            colvarCreatedOn.ColumnName = "CreatedOn"
            colvarCreatedOn.DataType = DbType.DateTime
            colvarCreatedOn.MaxLength = 0
            colvarCreatedOn.AutoIncrement = False
            colvarCreatedOn.IsNullable = True
            colvarCreatedOn.IsPrimaryKey = False
            colvarCreatedOn.IsForeignKey = False
            colvarCreatedOn.IsReadOnly = False
            schema.Columns.Add(colvarCreatedOn)

            Dim colvarCreatedBy As New TableSchema.TableColumn(schema)
            colvarCreatedBy.ColumnName = "CreatedBy"
            ' CreatedBy, ModifiedBy and DeletedBy are text, while ID_Utilizador is an integer. A
            ' value in one form cannot be written to the other without conversion.
            colvarCreatedBy.DataType = DbType.AnsiString
            colvarCreatedBy.MaxLength = 255
            colvarCreatedBy.AutoIncrement = False
            colvarCreatedBy.IsNullable = True
            colvarCreatedBy.IsPrimaryKey = False
            colvarCreatedBy.IsForeignKey = False
            colvarCreatedBy.IsReadOnly = False
            schema.Columns.Add(colvarCreatedBy)

            Dim colvarModifiedOn As New TableSchema.TableColumn(schema)
            ' ModifiedOn and CreatedOn are independent nullable dates. The layout does not require
            ' ModifiedOn to be later than CreatedOn, or to be set once CreatedOn is.
            colvarModifiedOn.ColumnName = "ModifiedOn"
            colvarModifiedOn.DataType = DbType.DateTime
            colvarModifiedOn.MaxLength = 0
            colvarModifiedOn.AutoIncrement = False
            colvarModifiedOn.IsNullable = True
            colvarModifiedOn.IsPrimaryKey = False
            colvarModifiedOn.IsForeignKey = False
            colvarModifiedOn.IsReadOnly = False
            schema.Columns.Add(colvarModifiedOn)

            Dim colvarModifiedBy As New TableSchema.TableColumn(schema)
            colvarModifiedBy.ColumnName = "ModifiedBy"
            colvarModifiedBy.DataType = DbType.AnsiString
            colvarModifiedBy.MaxLength = 255
            colvarModifiedBy.AutoIncrement = False
            colvarModifiedBy.IsNullable = True
            colvarModifiedBy.IsPrimaryKey = False
            colvarModifiedBy.IsForeignKey = False
            colvarModifiedBy.IsReadOnly = False
            schema.Columns.Add(colvarModifiedBy)

            Dim colvarDeletedOn As New TableSchema.TableColumn(schema)
            ' Nothing in this layout treats a row with DeletedOn set any differently from other
            ' rows. The column is declared exactly like CreatedOn and ModifiedOn.
            colvarDeletedOn.ColumnName = "DeletedOn"
            colvarDeletedOn.DataType = DbType.DateTime
            colvarDeletedOn.MaxLength = 0
            colvarDeletedOn.AutoIncrement = False
            colvarDeletedOn.IsNullable = True
            colvarDeletedOn.IsPrimaryKey = False
            colvarDeletedOn.IsForeignKey = False
            colvarDeletedOn.IsReadOnly = False
            schema.Columns.Add(colvarDeletedOn)

            Dim colvarDeletedBy As New TableSchema.TableColumn(schema)
            colvarDeletedBy.ColumnName = "DeletedBy"
            colvarDeletedBy.DataType = DbType.AnsiString
            colvarDeletedBy.MaxLength = 255
            colvarDeletedBy.AutoIncrement = False
            colvarDeletedBy.IsNullable = True
            colvarDeletedBy.IsPrimaryKey = False
            colvarDeletedBy.IsForeignKey = False
            colvarDeletedBy.IsReadOnly = False
            schema.Columns.Add(colvarDeletedBy)

            Dim colvarApelidoDoAluno As New TableSchema.TableColumn(schema)
            ' ApelidoDoAluno (250), NOME (255) and NomeAbreviado (1000) are separate text columns.
            ' The layout does not derive any one of them from the others.
            colvarApelidoDoAluno.ColumnName = "ApelidoDoAluno"
            colvarApelidoDoAluno.DataType = DbType.AnsiString
            colvarApelidoDoAluno.MaxLength = 250
            colvarApelidoDoAluno.AutoIncrement = False
            colvarApelidoDoAluno.IsNullable = True
            colvarApelidoDoAluno.IsPrimaryKey = False
            colvarApelidoDoAluno.IsForeignKey = False
            colvarApelidoDoAluno.IsReadOnly = False
            schema.Columns.Add(colvarApelidoDoAluno)

            Dim colvarMoradaPai As New TableSchema.TableColumn(schema)
            colvarMoradaPai.ColumnName = "MoradaPai"
            colvarMoradaPai.DataType = DbType.AnsiString
            ' MoradaPai and MoradaMae allow 8000 characters, far wider than the student's
            ' RESIDENCIA at 255. A parent's address copied into RESIDENCIA can therefore exceed
            ' that column's limit.
            colvarMoradaPai.MaxLength = 8000
            colvarMoradaPai.AutoIncrement = False
            colvarMoradaPai.IsNullable = True
            colvarMoradaPai.IsPrimaryKey = False
            colvarMoradaPai.IsForeignKey = False
            colvarMoradaPai.IsReadOnly = False
            schema.Columns.Add(colvarMoradaPai)

            Dim colvarMoradaMae As New TableSchema.TableColumn(schema)
            colvarMoradaMae.ColumnName = "MoradaMae"
            colvarMoradaMae.DataType = DbType.AnsiString
            colvarMoradaMae.MaxLength = 8000
            colvarMoradaMae.AutoIncrement = False
            colvarMoradaMae.IsNullable = True
            colvarMoradaMae.IsPrimaryKey = False
            colvarMoradaMae.IsForeignKey = False
            colvarMoradaMae.IsReadOnly = False
            schema.Columns.Add(colvarMoradaMae)

            Dim colvarCP4Pai As New TableSchema.TableColumn(schema)
            ' CP4Pai is text, not a number, so a value keeps any leading zeros and is not limited
            ' to four characters. The same applies to CP3Pai and the Mae columns.
            colvarCP4Pai.ColumnName = "CP4Pai"
            colvarCP4Pai.DataType = DbType.AnsiString
            colvarCP4Pai.MaxLength = 8000
            colvarCP4Pai.AutoIncrement = False
            colvarCP4Pai.IsNullable = True
            colvarCP4Pai.IsPrimaryKey = False
            colvarCP4Pai.IsForeignKey = False
            colvarCP4Pai.IsReadOnly = False
            schema.Columns.Add(colvarCP4Pai)

            Dim colvarCP4Mae As New TableSchema.TableColumn(schema)
            colvarCP4Mae.ColumnName = "CP4Mae"
            colvarCP4Mae.DataType = DbType.AnsiString
            colvarCP4Mae.MaxLength = 8000
            colvarCP4Mae.AutoIncrement = False
            colvarCP4Mae.IsNullable = True
            colvarCP4Mae.IsPrimaryKey = False
            colvarCP4Mae.IsForeignKey = False
            colvarCP4Mae.IsReadOnly = False
            schema.Columns.Add(colvarCP4Mae)

            Dim colvarCP3Pai As New TableSchema.TableColumn(schema)
            ' For example, "0123" entered in CP4Pai is kept as the four characters 0123. The same
            ' digits written to an Int32 column such as ID_Codigo_Postal would read back as 123.
            colvarCP3Pai.ColumnName = "CP3Pai"
            colvarCP3Pai.DataType = DbType.AnsiString
            colvarCP3Pai.MaxLength = 8000
            colvarCP3Pai.AutoIncrement = False
            colvarCP3Pai.IsNullable = True
            colvarCP3Pai.IsPrimaryKey = False
            colvarCP3Pai.IsForeignKey = False
            colvarCP3Pai.IsReadOnly = False
            schema.Columns.Add(colvarCP3Pai)

            Dim colvarCP3Mae As New TableSchema.TableColumn(schema)
            colvarCP3Mae.ColumnName = "CP3Mae"
            colvarCP3Mae.DataType = DbType.AnsiString
            colvarCP3Mae.MaxLength = 8000
            colvarCP3Mae.AutoIncrement = False
            colvarCP3Mae.IsNullable = True
            colvarCP3Mae.IsPrimaryKey = False
            colvarCP3Mae.IsForeignKey = False
            colvarCP3Mae.IsReadOnly = False
            schema.Columns.Add(colvarCP3Mae)

            Dim colvarCPLocalidadePai As New TableSchema.TableColumn(schema)
            ' CPLocalidadePai and CPLocalidadeMae allow 8000 characters each. The student has no
            ' matching locality text column in this layout, only the integer ID_Codigo_Postal.
            colvarCPLocalidadePai.ColumnName = "CPLocalidadePai"
            colvarCPLocalidadePai.DataType = DbType.AnsiString
            colvarCPLocalidadePai.MaxLength = 8000
            colvarCPLocalidadePai.AutoIncrement = False
            colvarCPLocalidadePai.IsNullable = True
            colvarCPLocalidadePai.IsPrimaryKey = False
            colvarCPLocalidadePai.IsForeignKey = False
            colvarCPLocalidadePai.IsReadOnly = False
            schema.Columns.Add(colvarCPLocalidadePai)

            Dim colvarCPLocalidadeMae As New TableSchema.TableColumn(schema)
            colvarCPLocalidadeMae.ColumnName = "CPLocalidadeMae"
            colvarCPLocalidadeMae.DataType = DbType.AnsiString
            colvarCPLocalidadeMae.MaxLength = 8000
            colvarCPLocalidadeMae.AutoIncrement = False
            colvarCPLocalidadeMae.IsNullable = True
            colvarCPLocalidadeMae.IsPrimaryKey = False
            colvarCPLocalidadeMae.IsForeignKey = False
            colvarCPLocalidadeMae.IsReadOnly = False
            schema.Columns.Add(colvarCPLocalidadeMae)

            Dim colvarNumSigo As New TableSchema.TableColumn(schema)
            ' NumSigo is text of up to 500 characters, so leading zeros and non-digit characters
            ' are kept as entered.
            colvarNumSigo.ColumnName = "NumSigo"
            colvarNumSigo.DataType = DbType.AnsiString
            colvarNumSigo.MaxLength = 500
            colvarNumSigo.AutoIncrement = False
            colvarNumSigo.IsNullable = True
            colvarNumSigo.IsPrimaryKey = False
            colvarNumSigo.IsForeignKey = False
            colvarNumSigo.IsReadOnly = False
            schema.Columns.Add(colvarNumSigo)

            Dim colvarFK_ProvinciaPai As New TableSchema.TableColumn(schema)
            ' The parents' location columns alternate Pai and Mae at each level (Provincia,
            ' Municipio, Comuna) rather than being grouped by parent. Each one is still an
            ' independent nullable Int32.
            colvarFK_ProvinciaPai.ColumnName = "FK_ProvinciaPai"
            colvarFK_ProvinciaPai.DataType = DbType.Int32
            colvarFK_ProvinciaPai.MaxLength = 0
            colvarFK_ProvinciaPai.AutoIncrement = False
            colvarFK_ProvinciaPai.IsNullable = True
            colvarFK_ProvinciaPai.IsPrimaryKey = False
            colvarFK_ProvinciaPai.IsForeignKey = False
            colvarFK_ProvinciaPai.IsReadOnly = False
            schema.Columns.Add(colvarFK_ProvinciaPai)

            Dim colvarFK_ProvinciaMae As New TableSchema.TableColumn(schema)
            colvarFK_ProvinciaMae.ColumnName = "FK_ProvinciaMae"
            colvarFK_ProvinciaMae.DataType = DbType.Int32
            colvarFK_ProvinciaMae.MaxLength = 0
            colvarFK_ProvinciaMae.AutoIncrement = False
            colvarFK_ProvinciaMae.IsNullable = True
            colvarFK_ProvinciaMae.IsPrimaryKey = False
            colvarFK_ProvinciaMae.IsForeignKey = False
            colvarFK_ProvinciaMae.IsReadOnly = False
            schema.Columns.Add(colvarFK_ProvinciaMae)

            Dim colvarFK_MunicipioPai As New TableSchema.TableColumn(schema)
            colvarFK_MunicipioPai.ColumnName = "FK_MunicipioPai"
            colvarFK_MunicipioPai.DataType = DbType.Int32
            colvarFK_MunicipioPai.MaxLength = 0
            colvarFK_MunicipioPai.AutoIncrement = False
            colvarFK_MunicipioPai.IsNullable = True
            colvarFK_MunicipioPai.IsPrimaryKey = False
            colvarFK_MunicipioPai.IsForeignKey = False
            colvarFK_MunicipioPai.IsReadOnly = False
            schema.Columns.Add(colvarFK_MunicipioPai)

            Dim colvarFK_MunicipioMae As New TableSchema.TableColumn(schema)
            colvarFK_MunicipioMae.ColumnName = "FK_MunicipioMae"
            colvarFK_MunicipioMae.DataType = DbType.Int32
            colvarFK_MunicipioMae.MaxLength = 0
            colvarFK_MunicipioMae.AutoIncrement = False
            colvarFK_MunicipioMae.IsNullable = True
            colvarFK_MunicipioMae.IsPrimaryKey = False
            colvarFK_MunicipioMae.IsForeignKey = False
            colvarFK_MunicipioMae.IsReadOnly = False
            schema.Columns.Add(colvarFK_MunicipioMae)

            Dim colvarFK_ComunaPai As New TableSchema.TableColumn(schema)
            colvarFK_ComunaPai.ColumnName = "FK_ComunaPai"
            colvarFK_ComunaPai.DataType = DbType.Int32
            colvarFK_ComunaPai.MaxLength = 0
            colvarFK_ComunaPai.AutoIncrement = False
            colvarFK_ComunaPai.IsNullable = True
            colvarFK_ComunaPai.IsPrimaryKey = False
            colvarFK_ComunaPai.IsForeignKey = False
            colvarFK_ComunaPai.IsReadOnly = False
            schema.Columns.Add(colvarFK_ComunaPai)

            Dim colvarFK_ComunaMae As New TableSchema.TableColumn(schema)
            colvarFK_ComunaMae.ColumnName = "FK_ComunaMae"
            colvarFK_ComunaMae.DataType = DbType.Int32
            colvarFK_ComunaMae.MaxLength = 0
            colvarFK_ComunaMae.AutoIncrement = False
            colvarFK_ComunaMae.IsNullable = True
            colvarFK_ComunaMae.IsPrimaryKey = False
            colvarFK_ComunaMae.IsForeignKey = False
            colvarFK_ComunaMae.IsReadOnly = False
            schema.Columns.Add(colvarFK_ComunaMae)

            Dim colvarDataNascimento_Pai As New TableSchema.TableColumn(schema)
            ' Like NASCIMENTO, the parents' birth dates are full DateTime values and may carry a
            ' time part. Nothing in the layout orders them relative to the student's NASCIMENTO.
            colvarDataNascimento_Pai.ColumnName = "DataNascimento_Pai"
            colvarDataNascimento_Pai.DataType = DbType.DateTime
            colvarDataNascimento_Pai.MaxLength = 0
            colvarDataNascimento_Pai.AutoIncrement = False
            colvarDataNascimento_Pai.IsNullable = True
            colvarDataNascimento_Pai.IsPrimaryKey = False
            colvarDataNascimento_Pai.IsForeignKey = False
            colvarDataNascimento_Pai.IsReadOnly = False
            schema.Columns.Add(colvarDataNascimento_Pai)

            Dim colvarDataNascimento_Mae As New TableSchema.TableColumn(schema)
            colvarDataNascimento_Mae.ColumnName = "DataNascimento_Mae"
            colvarDataNascimento_Mae.DataType = DbType.DateTime
            colvarDataNascimento_Mae.MaxLength = 0
            colvarDataNascimento_Mae.AutoIncrement = False
            colvarDataNascimento_Mae.IsNullable = True
            colvarDataNascimento_Mae.IsPrimaryKey = False
            colvarDataNascimento_Mae.IsForeignKey = False
            colvarDataNascimento_Mae.IsReadOnly = False
            schema.Columns.Add(colvarDataNascimento_Mae)

            Dim colvarDocIdent_Pai As New TableSchema.TableColumn(schema)
            colvarDocIdent_Pai.ColumnName = "DocIdent_Pai"
            colvarDocIdent_Pai.DataType = DbType.AnsiString
            ' DocIdent_Pai and DocIdent_Mae allow 32 characters, the same width as the student's
            ' OutroDocIdent. A value copied between these columns fits either way.
            colvarDocIdent_Pai.MaxLength = 32
            colvarDocIdent_Pai.AutoIncrement = False
            colvarDocIdent_Pai.IsNullable = True
            colvarDocIdent_Pai.IsPrimaryKey = False
            colvarDocIdent_Pai.IsForeignKey = False
            colvarDocIdent_Pai.IsReadOnly = False
            schema.Columns.Add(colvarDocIdent_Pai)

            Dim colvarDocIdent_Mae As New TableSchema.TableColumn(schema)
            colvarDocIdent_Mae.ColumnName = "DocIdent_Mae"
            colvarDocIdent_Mae.DataType = DbType.AnsiString
            colvarDocIdent_Mae.MaxLength = 32
            colvarDocIdent_Mae.AutoIncrement = False
            colvarDocIdent_Mae.IsNullable = True
            colvarDocIdent_Mae.IsPrimaryKey = False
            colvarDocIdent_Mae.IsForeignKey = False
            colvarDocIdent_Mae.IsReadOnly = False
            schema.Columns.Add(colvarDocIdent_Mae)

            Dim colvarSexoPai As New TableSchema.TableColumn(schema)
            colvarSexoPai.ColumnName = "SexoPai"
            colvarSexoPai.DataType = DbType.AnsiString
            colvarSexoPai.MaxLength = 10
            colvarSexoPai.AutoIncrement = False
            colvarSexoPai.IsNullable = True
            colvarSexoPai.IsPrimaryKey = False
            colvarSexoPai.IsForeignKey = False
            colvarSexoPai.IsReadOnly = False
            schema.Columns.Add(colvarSexoPai)

            Dim colvarSexoMae As New TableSchema.TableColumn(schema)
            colvarSexoMae.ColumnName = "SexoMae"
            colvarSexoMae.DataType = DbType.AnsiString
            colvarSexoMae.MaxLength = 10
            colvarSexoMae.AutoIncrement = False
            colvarSexoMae.IsNullable = True
            colvarSexoMae.IsPrimaryKey = False
            colvarSexoMae.IsForeignKey = False
            colvarSexoMae.IsReadOnly = False
            schema.Columns.Add(colvarSexoMae)

            Dim colvarIdTipoDocPai As New TableSchema.TableColumn(schema)
            ' Spelled IdTipoDocPai and IdTipoDocMae, unlike ID_TipoDocIdent for the student.
            ' ColumnName must keep the exact spelling of the database column.
            colvarIdTipoDocPai.ColumnName = "IdTipoDocPai"
            colvarIdTipoDocPai.DataType = DbType.Int32
            colvarIdTipoDocPai.MaxLength = 0
            colvarIdTipoDocPai.AutoIncrement = False
            colvarIdTipoDocPai.IsNullable = True
            colvarIdTipoDocPai.IsPrimaryKey = False
            colvarIdTipoDocPai.IsForeignKey = False
            colvarIdTipoDocPai.IsReadOnly = False
            schema.Columns.Add(colvarIdTipoDocPai)

            Dim colvarIdTipoDocMae As New TableSchema.TableColumn(schema)
            ' IdTipoDocPai and IdTipoDocMae are integers that sit beside the text DocIdent_Pai and
            ' DocIdent_Mae. The layout does not check that a type is set when a document number
            ' is, or the reverse.
            colvarIdTipoDocMae.ColumnName = "IdTipoDocMae"
            colvarIdTipoDocMae.DataType = DbType.Int32
            colvarIdTipoDocMae.MaxLength = 0
            colvarIdTipoDocMae.AutoIncrement = False
            colvarIdTipoDocMae.IsNullable = True
            colvarIdTipoDocMae.IsPrimaryKey = False
            colvarIdTipoDocMae.IsForeignKey = False
            colvarIdTipoDocMae.IsReadOnly = False
            schema.Columns.Add(colvarIdTipoDocMae)

            Dim colvarID_IGEFE As New TableSchema.TableColumn(schema)
            colvarID_IGEFE.ColumnName = "ID_IGEFE"
            ' Unlike the integer ID_ columns, ID_IGEFE is text of up to 500 characters, and
            ' ID_E360 (50) and ID_SIGA (100) are text as well. Check DataType rather than the ID_
            ' prefix before treating a column as numeric.
            colvarID_IGEFE.DataType = DbType.AnsiString
            colvarID_IGEFE.MaxLength = 500
            colvarID_IGEFE.AutoIncrement = False
            colvarID_IGEFE.IsNullable = True
            colvarID_IGEFE.IsPrimaryKey = False
            colvarID_IGEFE.IsForeignKey = False
            colvarID_IGEFE.IsReadOnly = False
            schema.Columns.Add(colvarID_IGEFE)

            Dim colvarEmailInstitucional As New TableSchema.TableColumn(schema)
            colvarEmailInstitucional.ColumnName = "EmailInstitucional"
            colvarEmailInstitucional.DataType = DbType.AnsiString
            colvarEmailInstitucional.MaxLength = 500
            colvarEmailInstitucional.AutoIncrement = False
            colvarEmailInstitucional.IsNullable = True
            colvarEmailInstitucional.IsPrimaryKey = False
            colvarEmailInstitucional.IsForeignKey = False
            colvarEmailInstitucional.IsReadOnly = False
            schema.Columns.Add(colvarEmailInstitucional)

            Dim colvarEmailInstitucionalPai As New TableSchema.TableColumn(schema)
            colvarEmailInstitucionalPai.ColumnName = "EmailInstitucionalPai"
            colvarEmailInstitucionalPai.DataType = DbType.AnsiString
            colvarEmailInstitucionalPai.MaxLength = 500
            colvarEmailInstitucionalPai.AutoIncrement = False
            colvarEmailInstitucionalPai.IsNullable = True
            colvarEmailInstitucionalPai.IsPrimaryKey = False
            colvarEmailInstitucionalPai.IsForeignKey = False
            colvarEmailInstitucionalPai.IsReadOnly = False
            schema.Columns.Add(colvarEmailInstitucionalPai)

            Dim colvarEmailInstitucionalMae As New TableSchema.TableColumn(schema)
            colvarEmailInstitucionalMae.ColumnName = "EmailInstitucionalMae"
            colvarEmailInstitucionalMae.DataType = DbType.AnsiString
            colvarEmailInstitucionalMae.MaxLength = 500
            colvarEmailInstitucionalMae.AutoIncrement = False
            colvarEmailInstitucionalMae.IsNullable = True
            colvarEmailInstitucionalMae.IsPrimaryKey = False
            colvarEmailInstitucionalMae.IsForeignKey = False
            colvarEmailInstitucionalMae.IsReadOnly = False
            schema.Columns.Add(colvarEmailInstitucionalMae)

            Dim colvarMaeAntigaAluna As New TableSchema.TableColumn(schema)
            ' MaeAntigaAluna and PaiAntigoAluno are nullable Booleans, so null and False are
            ' distinct states.
            colvarMaeAntigaAluna.ColumnName = "MaeAntigaAluna"
            colvarMaeAntigaAluna.DataType = DbType.Boolean
            colvarMaeAntigaAluna.MaxLength = 0
            colvarMaeAntigaAluna.AutoIncrement = False
            colvarMaeAntigaAluna.IsNullable = True
            colvarMaeAntigaAluna.IsPrimaryKey = False
            colvarMaeAntigaAluna.IsForeignKey = False
            colvarMaeAntigaAluna.IsReadOnly = False
            schema.Columns.Add(colvarMaeAntigaAluna)

            Dim colvarPaiAntigoAluno As New TableSchema.TableColumn(schema)
            colvarPaiAntigoAluno.ColumnName = "PaiAntigoAluno"
            colvarPaiAntigoAluno.DataType = DbType.Boolean
            colvarPaiAntigoAluno.MaxLength = 0
            colvarPaiAntigoAluno.AutoIncrement = False
            colvarPaiAntigoAluno.IsNullable = True
            colvarPaiAntigoAluno.IsPrimaryKey = False
            colvarPaiAntigoAluno.IsForeignKey = False
            colvarPaiAntigoAluno.IsReadOnly = False
            schema.Columns.Add(colvarPaiAntigoAluno)

            Dim colvarMaeNomeSolteira As New TableSchema.TableColumn(schema)
            ' MaeNomeSolteira has no Pai counterpart and allows 1000 characters, four times MAE's
            ' 255. A value copied from here into MAE can exceed MAE's limit.
            colvarMaeNomeSolteira.ColumnName = "MaeNomeSolteira"
            colvarMaeNomeSolteira.DataType = DbType.AnsiString
            colvarMaeNomeSolteira.MaxLength = 1000
            colvarMaeNomeSolteira.AutoIncrement = False
            colvarMaeNomeSolteira.IsNullable = True
            colvarMaeNomeSolteira.IsPrimaryKey = False
            colvarMaeNomeSolteira.IsForeignKey = False
            colvarMaeNomeSolteira.IsReadOnly = False
            schema.Columns.Add(colvarMaeNomeSolteira)

            Dim colvarNissPai As New TableSchema.TableColumn(schema)
            ' NissPai, SnsPai, NissMae and SnsMae are 50-character text, so any leading zeros in
            ' these values are kept. The student has no matching columns in this layout.
            colvarNissPai.ColumnName = "NissPai"
            colvarNissPai.DataType = DbType.AnsiString
            colvarNissPai.MaxLength = 50
            colvarNissPai.AutoIncrement = False
            colvarNissPai.IsNullable = True
            colvarNissPai.IsPrimaryKey = False
            colvarNissPai.IsForeignKey = False
            colvarNissPai.IsReadOnly = False
            schema.Columns.Add(colvarNissPai)

            Dim colvarSnsPai As New TableSchema.TableColumn(schema)
            colvarSnsPai.ColumnName = "SnsPai"
            colvarSnsPai.DataType = DbType.AnsiString
            colvarSnsPai.MaxLength = 50
            colvarSnsPai.AutoIncrement = False
            colvarSnsPai.IsNullable = True
            colvarSnsPai.IsPrimaryKey = False
            colvarSnsPai.IsForeignKey = False
            colvarSnsPai.IsReadOnly = False
            schema.Columns.Add(colvarSnsPai)

            Dim colvarNissMae As New TableSchema.TableColumn(schema)
            colvarNissMae.ColumnName = "NissMae"
            colvarNissMae.DataType = DbType.AnsiString
            colvarNissMae.MaxLength = 50
            colvarNissMae.AutoIncrement = False
            colvarNissMae.IsNullable = True
            colvarNissMae.IsPrimaryKey = False
            colvarNissMae.IsForeignKey = False
            colvarNissMae.IsReadOnly = False
            schema.Columns.Add(colvarNissMae)

            Dim colvarSnsMae As New TableSchema.TableColumn(schema)
            colvarSnsMae.ColumnName = "SnsMae"
            colvarSnsMae.DataType = DbType.AnsiString
            colvarSnsMae.MaxLength = 50
            colvarSnsMae.AutoIncrement = False
            colvarSnsMae.IsNullable = True
            colvarSnsMae.IsPrimaryKey = False
            colvarSnsMae.IsForeignKey = False
            colvarSnsMae.IsReadOnly = False
            schema.Columns.Add(colvarSnsMae)

            Dim colvarNumUnicoMISI As New TableSchema.TableColumn(schema)
            ' NumUnicoMISI is text of up to 255 characters. Nothing in this layout marks it
            ' unique, so two rows may hold the same value.
            colvarNumUnicoMISI.ColumnName = "NumUnicoMISI"
            colvarNumUnicoMISI.DataType = DbType.AnsiString
            colvarNumUnicoMISI.MaxLength = 255
            colvarNumUnicoMISI.AutoIncrement = False
            colvarNumUnicoMISI.IsNullable = True
            colvarNumUnicoMISI.IsPrimaryKey = False
            colvarNumUnicoMISI.IsForeignKey = False
            colvarNumUnicoMISI.IsReadOnly = False
            schema.Columns.Add(colvarNumUnicoMISI)

            Dim colvarMyCascaisID As New TableSchema.TableColumn(schema)
            ' This column is text of up to 100 characters, like ID_SIGA. Despite its ID suffix it
            ' is not numeric, and a value with letters or leading zeros is stored as entered.
            colvarMyCascaisID.ColumnName = "MyCascaisID"
            colvarMyCascaisID.DataType = DbType.AnsiString
            colvarMyCascaisID.MaxLength = 100
            colvarMyCascaisID.AutoIncrement = False
            colvarMyCascaisID.IsNullable = True
            colvarMyCascaisID.IsPrimaryKey = False
            colvarMyCascaisID.IsForeignKey = False
            colvarMyCascaisID.IsReadOnly = False
            schema.Columns.Add(colvarMyCascaisID)

            Dim colvarCartaoAlunoCor As New TableSchema.TableColumn(schema)
            ' CartaoAlunoCor is free text of up to 50 characters. The layout does not restrict it
            ' to a fixed set of values.
            colvarCartaoAlunoCor.ColumnName = "CartaoAlunoCor"
            colvarCartaoAlunoCor.DataType = DbType.AnsiString
            colvarCartaoAlunoCor.MaxLength = 50
            colvarCartaoAlunoCor.AutoIncrement = False
            colvarCartaoAlunoCor.IsNullable = True
            colvarCartaoAlunoCor.IsPrimaryKey = False
            colvarCartaoAlunoCor.IsForeignKey = False
            colvarCartaoAlunoCor.IsReadOnly = False
            schema.Columns.Add(colvarCartaoAlunoCor)

            Dim colvarID_E360 As New TableSchema.TableColumn(schema)
            colvarID_E360.ColumnName = "ID_E360"
            colvarID_E360.DataType = DbType.AnsiString
            colvarID_E360.MaxLength = 50
            colvarID_E360.AutoIncrement = False
            colvarID_E360.IsNullable = True
            colvarID_E360.IsPrimaryKey = False
            colvarID_E360.IsForeignKey = False
            colvarID_E360.IsReadOnly = False
            schema.Columns.Add(colvarID_E360)

            Dim colvarID_SIGA As New TableSchema.TableColumn(schema)
            colvarID_SIGA.ColumnName = "ID_SIGA"
            colvarID_SIGA.DataType = DbType.AnsiString
            colvarID_SIGA.MaxLength = 100
            colvarID_SIGA.AutoIncrement = False
            colvarID_SIGA.IsNullable = True
            colvarID_SIGA.IsPrimaryKey = False
            colvarID_SIGA.IsForeignKey = False
            colvarID_SIGA.IsReadOnly = False
            schema.Columns.Add(colvarID_SIGA)

            Dim colvarMacau_BIR As New TableSchema.TableColumn(schema)
            ' Macau_BIR, Macau_BIRValidade and Macau_DSEDJ form a separate group of identity
            ' columns alongside BI, Passaporte and the rest. The layout treats each one as
            ' independent.
            colvarMacau_BIR.ColumnName = "Macau_BIR"
            colvarMacau_BIR.DataType = DbType.AnsiString
            colvarMacau_BIR.MaxLength = 50
            colvarMacau_BIR.AutoIncrement = False
            colvarMacau_BIR.IsNullable = True
            colvarMacau_BIR.IsPrimaryKey = False
            colvarMacau_BIR.IsForeignKey = False
            colvarMacau_BIR.IsReadOnly = False
            schema.Columns.Add(colvarMacau_BIR)

            Dim colvarMacau_BIRValidade As New TableSchema.TableColumn(schema)
            ' Macau_BIRValidade is a nullable DateTime, so an absent date is null rather than a
            ' placeholder date.
            colvarMacau_BIRValidade.ColumnName = "Macau_BIRValidade"
            colvarMacau_BIRValidade.DataType = DbType.DateTime
            colvarMacau_BIRValidade.MaxLength = 0
            colvarMacau_BIRValidade.AutoIncrement = False
            colvarMacau_BIRValidade.IsNullable = True
            colvarMacau_BIRValidade.IsPrimaryKey = False
            colvarMacau_BIRValidade.IsForeignKey = False
            colvarMacau_BIRValidade.IsReadOnly = False
            schema.Columns.Add(colvarMacau_BIRValidade)

            Dim colvarMacau_DSEDJ As New TableSchema.TableColumn(schema)
            ' Macau_DSEDJ is text of up to 50 characters, kept apart from Macau_BIR. Either may be
            ' set without the other.
            colvarMacau_DSEDJ.ColumnName = "Macau_DSEDJ"
            colvarMacau_DSEDJ.DataType = DbType.AnsiString
            colvarMacau_DSEDJ.MaxLength = 50
            colvarMacau_DSEDJ.AutoIncrement = False
            colvarMacau_DSEDJ.IsNullable = True
            colvarMacau_DSEDJ.IsPrimaryKey = False
            colvarMacau_DSEDJ.IsForeignKey = False
            colvarMacau_DSEDJ.IsReadOnly = False
            schema.Columns.Add(colvarMacau_DSEDJ)

            Dim colvarAnonimizarIgefe As New TableSchema.TableColumn(schema)
            ' AnonimizarIgefe is a nullable Boolean. A record where it was never set reads as
            ' null, not False.
            colvarAnonimizarIgefe.ColumnName = "AnonimizarIgefe"
            colvarAnonimizarIgefe.DataType = DbType.Boolean
            colvarAnonimizarIgefe.MaxLength = 0
            colvarAnonimizarIgefe.AutoIncrement = False
            colvarAnonimizarIgefe.IsNullable = True
            colvarAnonimizarIgefe.IsPrimaryKey = False
            colvarAnonimizarIgefe.IsForeignKey = False
            colvarAnonimizarIgefe.IsReadOnly = False
            ' This is the last column block, so AnonimizarIgefe is the final entry in
            ' schema.Columns. Code that reads columns by position finds it at the end of the
            ' collection.
            schema.Columns.Add(colvarAnonimizarIgefe)

            ' BaseSchema is assigned only after every column has been added, so the record type
            ' never receives a half-built column list from this method. New column blocks belong
            ' above this line so they are in place before the schema is published.
            BaseSchema = schema
            ' Registers the same schema object with the provider under the table name, so SQL
            ' built by that provider can resolve I_IdentAluno. The provider and table names must
            ' match the ones at the top of the method.
            DataService.Providers("SubSonicProviderIdentificacao").AddSchema("I_IdentAluno", schema)
        End If
    End Sub

#End Region

End Class
End Namespace
