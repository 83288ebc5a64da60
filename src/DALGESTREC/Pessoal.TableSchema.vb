Imports SubSonic

Namespace DALGESTREC
''' <summary>
''' This is an ActiveRecord class which wraps the Pessoal table.
''' </summary>
Partial Public Class Pessoal
    Inherits ActiveRecord(Of Pessoal)

    ''' <summary>
    ''' Shared and Private, so the schema belongs to the class as a whole and not to any one record.
    ''' All of its work sits inside the initialization guard, so a call made after the schema exists
    ''' changes nothing.
    ''' </summary>
    Private Shared Sub GetTableSchema()
        ' Skips the whole build when the schema is already initialized. Without this guard, each
        ' call would create a second Table object and register Pessoal with the provider again.
        If Not IsSchemaInitialized Then
            ' The table name and provider key given here must match the ones used in the
            ' registration at the end of the method. If one is renamed without the other, the
            ' schema would be built for one provider and registered with another.
            Dim schema As TableSchema.Table = New TableSchema.Table("Pessoal", TableType.Table, DataService.GetInstance("SubSonicProviderGestRec"))
            ' Starts from an empty column collection. Columns are therefore stored in exactly the
            ' order the Add calls below appear, so inserting a new block changes the position of
            ' every column after it.
            schema.Columns = New TableSchema.TableColumnCollection()
            ' Qualifies the table as dbo.Pessoal, so the owner schema does not depend on the
            ' default schema of the connecting login.
            schema.SchemaName = "dbo"

            ' NUMPROC is the row identity. Int32 holds at most 2147483647. MaxLength 0 is the
            ' value this method gives every non-text column: Int32, Double, DateTime and Boolean
            ' alike.
            Dim colvarNUMPROC As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNUMPROC.ColumnName = "NUMPROC"
            colvarNUMPROC.DataType = DbType.Int32
            colvarNUMPROC.MaxLength = 0
            ' Marks NUMPROC as generated by the database on insert. No other column in this schema
            ' has AutoIncrement set to True.
            colvarNUMPROC.AutoIncrement = True
            ' NUMPROC is the only non-nullable column. All 130 other columns set IsNullable to
            ' True, so a row can exist with nothing but its key.
            colvarNUMPROC.IsNullable = False
            ' Makes NUMPROC the single-column primary key. Nothing else in the schema is flagged
            ' as a key, so identifying a record by primary key always means identifying it by
            ' NUMPROC.
            colvarNUMPROC.IsPrimaryKey = True
            colvarNUMPROC.IsForeignKey = False
            colvarNUMPROC.IsReadOnly = False
            schema.Columns.Add(colvarNUMPROC)

            ' NOME is declared as AnsiString, which is non-Unicode variable-length text, with a
            ' limit of 255 characters. The DbType.String columns further down are declared as
            ' Unicode instead.
            Dim colvarNOME As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNOME.ColumnName = "NOME"
            colvarNOME.DataType = DbType.AnsiString
            colvarNOME.MaxLength = 255
            colvarNOME.AutoIncrement = False
            colvarNOME.IsNullable = True
            colvarNOME.IsPrimaryKey = False
            colvarNOME.IsForeignKey = False
            colvarNOME.IsReadOnly = False
            schema.Columns.Add(colvarNOME)

            ' Sexo is the only column declared AnsiStringFixedLength. A fixed-length character
            ' column pads shorter values with spaces, so a one-character value stored here can
            ' come back with a trailing space filling its length of 2.
            Dim colvarSexo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSexo.ColumnName = "Sexo"
            colvarSexo.DataType = DbType.AnsiStringFixedLength
            colvarSexo.MaxLength = 2
            colvarSexo.AutoIncrement = False
            colvarSexo.IsNullable = True
            colvarSexo.IsPrimaryKey = False
            colvarSexo.IsForeignKey = False
            colvarSexo.IsReadOnly = False
            schema.Columns.Add(colvarSexo)

            ' DATA_NAS is a nullable DateTime. A row without a value holds null, not a default
            ' date.
            Dim colvarDATA_NAS As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDATA_NAS.ColumnName = "DATA_NAS"
            colvarDATA_NAS.DataType = DbType.DateTime
            colvarDATA_NAS.MaxLength = 0
            colvarDATA_NAS.AutoIncrement = False
            colvarDATA_NAS.IsNullable = True
            colvarDATA_NAS.IsPrimaryKey = False
            colvarDATA_NAS.IsForeignKey = False
            colvarDATA_NAS.IsReadOnly = False
            schema.Columns.Add(colvarDATA_NAS)

            ' DATA_NAS1 is Unicode text of up to 50 characters. The schema ties it to DATA_NAS in
            ' no way, so a value kept in one is not copied into the other by anything declared
            ' here.
            Dim colvarDATA_NAS1 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDATA_NAS1.ColumnName = "DATA_NAS1"
            colvarDATA_NAS1.DataType = DbType.String
            colvarDATA_NAS1.MaxLength = 50
            colvarDATA_NAS1.AutoIncrement = False
            colvarDATA_NAS1.IsNullable = True
            colvarDATA_NAS1.IsPrimaryKey = False
            colvarDATA_NAS1.IsForeignKey = False
            colvarDATA_NAS1.IsReadOnly = False
            schema.Columns.Add(colvarDATA_NAS1)

            ' MORADA is non-Unicode text limited to 255 characters. A 256-character value is one
            ' past the declared length.
            Dim colvarMORADA As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarMORADA.ColumnName = "MORADA"
            colvarMORADA.DataType = DbType.AnsiString
            colvarMORADA.MaxLength = 255
            colvarMORADA.AutoIncrement = False
            colvarMORADA.IsNullable = True
            colvarMORADA.IsPrimaryKey = False
            colvarMORADA.IsForeignKey = False
            colvarMORADA.IsReadOnly = False
            schema.Columns.Add(colvarMORADA)

            ' CODPOST is free text of up to 255 characters. It is separate from the Int32 column
            ' ID_CodPostal declared later, and no foreign key links the two.
            Dim colvarCODPOST As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCODPOST.ColumnName = "CODPOST"
            colvarCODPOST.DataType = DbType.AnsiString
            colvarCODPOST.MaxLength = 255
            colvarCODPOST.AutoIncrement = False
            colvarCODPOST.IsNullable = True
            colvarCODPOST.IsPrimaryKey = False
            colvarCODPOST.IsForeignKey = False
            colvarCODPOST.IsReadOnly = False
            schema.Columns.Add(colvarCODPOST)

            ' TELEF is Unicode text with a limit of 11 characters. An 11-character string fills it
            ' exactly, while a 12-character one exceeds the declared length.
            Dim colvarTELEF As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTELEF.ColumnName = "TELEF"
            colvarTELEF.DataType = DbType.String
            colvarTELEF.MaxLength = 11
            colvarTELEF.AutoIncrement = False
            colvarTELEF.IsNullable = True
            colvarTELEF.IsPrimaryKey = False
            colvarTELEF.IsForeignKey = False
            colvarTELEF.IsReadOnly = False
            schema.Columns.Add(colvarTELEF)

            ' Telemovel is declared with the same type and length as TELEF: Unicode text limited
            ' to 11 characters.
            Dim colvarTelemovel As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTelemovel.ColumnName = "Telemovel"
            colvarTelemovel.DataType = DbType.String
            colvarTelemovel.MaxLength = 11
            colvarTelemovel.AutoIncrement = False
            colvarTelemovel.IsNullable = True
            colvarTelemovel.IsPrimaryKey = False
            colvarTelemovel.IsForeignKey = False
            colvarTelemovel.IsReadOnly = False
            schema.Columns.Add(colvarTelemovel)

            ' EMAIL is non-Unicode text capped at 50 characters, which is much shorter than the
            ' 255-character text columns around it.
            Dim colvarEMAIL As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarEMAIL.ColumnName = "EMAIL"
            colvarEMAIL.DataType = DbType.AnsiString
            colvarEMAIL.MaxLength = 50
            colvarEMAIL.AutoIncrement = False
            colvarEMAIL.IsNullable = True
            colvarEMAIL.IsPrimaryKey = False
            colvarEMAIL.IsForeignKey = False
            colvarEMAIL.IsReadOnly = False
            schema.Columns.Add(colvarEMAIL)

            ' NUMECAN is Unicode text of at most 10 characters. Keeping it as text preserves any
            ' leading zeros, which a numeric column would drop.
            Dim colvarNUMECAN As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNUMECAN.ColumnName = "NUMECAN"
            colvarNUMECAN.DataType = DbType.String
            colvarNUMECAN.MaxLength = 10
            colvarNUMECAN.AutoIncrement = False
            colvarNUMECAN.IsNullable = True
            colvarNUMECAN.IsPrimaryKey = False
            colvarNUMECAN.IsForeignKey = False
            colvarNUMECAN.IsReadOnly = False
            schema.Columns.Add(colvarNUMECAN)

            ' NUMERO_BI is a Double. Whole numbers are stored exactly only up to 2^53
            ' (9007199254740992), and leading zeros are not kept: a value written as 0012 is
            ' stored as 12.
            Dim colvarNUMERO_BI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNUMERO_BI.ColumnName = "NUMERO_BI"
            colvarNUMERO_BI.DataType = DbType.Double
            colvarNUMERO_BI.MaxLength = 0
            colvarNUMERO_BI.AutoIncrement = False
            colvarNUMERO_BI.IsNullable = True
            colvarNUMERO_BI.IsPrimaryKey = False
            colvarNUMERO_BI.IsForeignKey = False
            colvarNUMERO_BI.IsReadOnly = False
            schema.Columns.Add(colvarNUMERO_BI)

            ' ARQUIVO is Unicode text of up to 10 characters. It is independent of ID_Arquivo
            ' (Int32) and NumArquivo (AnsiString, 50), both declared further down.
            Dim colvarARQUIVO As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarARQUIVO.ColumnName = "ARQUIVO"
            colvarARQUIVO.DataType = DbType.String
            colvarARQUIVO.MaxLength = 10
            colvarARQUIVO.AutoIncrement = False
            colvarARQUIVO.IsNullable = True
            colvarARQUIVO.IsPrimaryKey = False
            colvarARQUIVO.IsForeignKey = False
            colvarARQUIVO.IsReadOnly = False
            schema.Columns.Add(colvarARQUIVO)

            ' DATA_EMI is a nullable DateTime. The next block declares DATA_VAL with the same
            ' shape.
            Dim colvarDATA_EMI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDATA_EMI.ColumnName = "DATA_EMI"
            colvarDATA_EMI.DataType = DbType.DateTime
            colvarDATA_EMI.MaxLength = 0
            colvarDATA_EMI.AutoIncrement = False
            colvarDATA_EMI.IsNullable = True
            colvarDATA_EMI.IsPrimaryKey = False
            colvarDATA_EMI.IsForeignKey = False
            colvarDATA_EMI.IsReadOnly = False
            schema.Columns.Add(colvarDATA_EMI)

            ' DATA_VAL is a nullable DateTime. Nothing in this schema requires it to be later than
            ' DATA_EMI.
            Dim colvarDATA_VAL As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDATA_VAL.ColumnName = "DATA_VAL"
            colvarDATA_VAL.DataType = DbType.DateTime
            colvarDATA_VAL.MaxLength = 0
            colvarDATA_VAL.AutoIncrement = False
            colvarDATA_VAL.IsNullable = True
            colvarDATA_VAL.IsPrimaryKey = False
            colvarDATA_VAL.IsForeignKey = False
            colvarDATA_VAL.IsReadOnly = False
            schema.Columns.Add(colvarDATA_VAL)

            ' DATA_EMI1 is Unicode text of at most 10 characters, separate from the DateTime
            ' column DATA_EMI. A ten-character string fits exactly, and an eleventh character
            ' exceeds the limit.
            Dim colvarDATA_EMI1 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDATA_EMI1.ColumnName = "DATA_EMI1"
            colvarDATA_EMI1.DataType = DbType.String
            colvarDATA_EMI1.MaxLength = 10
            colvarDATA_EMI1.AutoIncrement = False
            colvarDATA_EMI1.IsNullable = True
            colvarDATA_EMI1.IsPrimaryKey = False
            colvarDATA_EMI1.IsForeignKey = False
            colvarDATA_EMI1.IsReadOnly = False
            schema.Columns.Add(colvarDATA_EMI1)

            ' DATA_VAL1 is Unicode text of at most 10 characters, declared in the same way as
            ' DATA_EMI1 and separate from DATA_VAL.
            Dim colvarDATA_VAL1 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDATA_VAL1.ColumnName = "DATA_VAL1"
            colvarDATA_VAL1.DataType = DbType.String
            colvarDATA_VAL1.MaxLength = 10
            colvarDATA_VAL1.AutoIncrement = False
            colvarDATA_VAL1.IsNullable = True
            colvarDATA_VAL1.IsPrimaryKey = False
            colvarDATA_VAL1.IsForeignKey = False
            colvarDATA_VAL1.IsReadOnly = False
            schema.Columns.Add(colvarDATA_VAL1)

            ' ESTADO is a one-character Unicode text column. Any value longer than one character
            ' exceeds its declared length.
            Dim colvarESTADO As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarESTADO.ColumnName = "ESTADO"
            colvarESTADO.DataType = DbType.String
            colvarESTADO.MaxLength = 1
            colvarESTADO.AutoIncrement = False
            colvarESTADO.IsNullable = True
            colvarESTADO.IsPrimaryKey = False
            colvarESTADO.IsForeignKey = False
            colvarESTADO.IsReadOnly = False
            schema.Columns.Add(colvarESTADO)

            ' DOCENTE is also limited to a single Unicode character. It is not declared Boolean,
            ' so values other than a yes/no pair fit in the schema.
            Dim colvarDOCENTE As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDOCENTE.ColumnName = "DOCENTE"
            colvarDOCENTE.DataType = DbType.String
            colvarDOCENTE.MaxLength = 1
            colvarDOCENTE.AutoIncrement = False
            colvarDOCENTE.IsNullable = True
            colvarDOCENTE.IsPrimaryKey = False
            colvarDOCENTE.IsForeignKey = False
            colvarDOCENTE.IsReadOnly = False
            schema.Columns.Add(colvarDOCENTE)

            ' VINC is Unicode text of up to 2 characters. It is unrelated by schema to the Int32
            ' columns Vinculo and SegundoVinculo declared later.
            Dim colvarVINC As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarVINC.ColumnName = "VINC"
            colvarVINC.DataType = DbType.String
            colvarVINC.MaxLength = 2
            colvarVINC.AutoIncrement = False
            colvarVINC.IsNullable = True
            colvarVINC.IsPrimaryKey = False
            colvarVINC.IsForeignKey = False
            colvarVINC.IsReadOnly = False
            schema.Columns.Add(colvarVINC)

            ' NHS is a Double, so it can hold fractional values. HorasLectivas and HorasNLectivas,
            ' declared later, are Int32 and accept whole numbers only.
            Dim colvarNHS As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNHS.ColumnName = "NHS"
            colvarNHS.DataType = DbType.Double
            colvarNHS.MaxLength = 0
            colvarNHS.AutoIncrement = False
            colvarNHS.IsNullable = True
            colvarNHS.IsPrimaryKey = False
            colvarNHS.IsForeignKey = False
            colvarNHS.IsReadOnly = False
            schema.Columns.Add(colvarNHS)

            ' HCOMPLETO is a nullable Double with MaxLength 0, following the same pattern as the
            ' other numeric columns.
            Dim colvarHCOMPLETO As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHCOMPLETO.ColumnName = "HCOMPLETO"
            colvarHCOMPLETO.DataType = DbType.Double
            colvarHCOMPLETO.MaxLength = 0
            colvarHCOMPLETO.AutoIncrement = False
            colvarHCOMPLETO.IsNullable = True
            colvarHCOMPLETO.IsPrimaryKey = False
            colvarHCOMPLETO.IsForeignKey = False
            colvarHCOMPLETO.IsReadOnly = False
            schema.Columns.Add(colvarHCOMPLETO)

            ' GR is non-Unicode text with a limit of 53 characters. That length is unlike every
            ' other column here and is used as it stands.
            Dim colvarGR As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarGR.ColumnName = "GR"
            colvarGR.DataType = DbType.AnsiString
            colvarGR.MaxLength = 53
            colvarGR.AutoIncrement = False
            colvarGR.IsNullable = True
            colvarGR.IsPrimaryKey = False
            colvarGR.IsForeignKey = False
            colvarGR.IsReadOnly = False
            schema.Columns.Add(colvarGR)

            ' CAT holds up to 255 characters of non-Unicode text. The Int32 column ID_Categoria
            ' that follows is a separate value, not a lookup key declared by this schema.
            Dim colvarCAT As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCAT.ColumnName = "CAT"
            colvarCAT.DataType = DbType.AnsiString
            colvarCAT.MaxLength = 255
            colvarCAT.AutoIncrement = False
            colvarCAT.IsNullable = True
            colvarCAT.IsPrimaryKey = False
            colvarCAT.IsForeignKey = False
            colvarCAT.IsReadOnly = False
            schema.Columns.Add(colvarCAT)

            ' ID_Categoria is a nullable Int32. IsForeignKey is False, so this metadata records no
            ' relation to any other table.
            Dim colvarID_Categoria As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarID_Categoria.ColumnName = "ID_Categoria"
            colvarID_Categoria.DataType = DbType.Int32
            colvarID_Categoria.MaxLength = 0
            colvarID_Categoria.AutoIncrement = False
            colvarID_Categoria.IsNullable = True
            colvarID_Categoria.IsPrimaryKey = False
            colvarID_Categoria.IsForeignKey = False
            colvarID_Categoria.IsReadOnly = False
            schema.Columns.Add(colvarID_Categoria)

            ' TABELA is a Double, so whole values above 2^53 lose precision. Fractional values are
            ' also accepted.
            Dim colvarTABELA As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTABELA.ColumnName = "TABELA"
            colvarTABELA.DataType = DbType.Double
            colvarTABELA.MaxLength = 0
            colvarTABELA.AutoIncrement = False
            colvarTABELA.IsNullable = True
            colvarTABELA.IsPrimaryKey = False
            colvarTABELA.IsForeignKey = False
            colvarTABELA.IsReadOnly = False
            schema.Columns.Add(colvarTABELA)

            ' ESCALAO is non-Unicode text of up to 50 characters. ESCALAO_SF, declared further
            ' down, is a Double, so the two names do not share a type.
            Dim colvarESCALAO As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarESCALAO.ColumnName = "ESCALAO"
            colvarESCALAO.DataType = DbType.AnsiString
            colvarESCALAO.MaxLength = 50
            colvarESCALAO.AutoIncrement = False
            colvarESCALAO.IsNullable = True
            colvarESCALAO.IsPrimaryKey = False
            colvarESCALAO.IsForeignKey = False
            colvarESCALAO.IsReadOnly = False
            schema.Columns.Add(colvarESCALAO)

            ' CF is a nullable Double column.
            Dim colvarCF As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCF.ColumnName = "CF"
            colvarCF.DataType = DbType.Double
            colvarCF.MaxLength = 0
            colvarCF.AutoIncrement = False
            colvarCF.IsNullable = True
            colvarCF.IsPrimaryKey = False
            colvarCF.IsForeignKey = False
            colvarCF.IsReadOnly = False
            schema.Columns.Add(colvarCF)

            ' HABILIT accepts up to 255 characters of non-Unicode text and may be null.
            Dim colvarHABILIT As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHABILIT.ColumnName = "HABILIT"
            colvarHABILIT.DataType = DbType.AnsiString
            colvarHABILIT.MaxLength = 255
            colvarHABILIT.AutoIncrement = False
            colvarHABILIT.IsNullable = True
            colvarHABILIT.IsPrimaryKey = False
            colvarHABILIT.IsForeignKey = False
            colvarHABILIT.IsReadOnly = False
            schema.Columns.Add(colvarHABILIT)

            ' NUMFIL is a Double. The following NFILDEF has the same type, so arithmetic between
            ' them stays in floating point.
            Dim colvarNUMFIL As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNUMFIL.ColumnName = "NUMFIL"
            colvarNUMFIL.DataType = DbType.Double
            colvarNUMFIL.MaxLength = 0
            colvarNUMFIL.AutoIncrement = False
            colvarNUMFIL.IsNullable = True
            colvarNUMFIL.IsPrimaryKey = False
            colvarNUMFIL.IsForeignKey = False
            colvarNUMFIL.IsReadOnly = False
            schema.Columns.Add(colvarNUMFIL)

            ' NFILDEF is a nullable Double. When it is null, a null-aware reader gets no value at
            ' all, not zero.
            Dim colvarNFILDEF As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNFILDEF.ColumnName = "NFILDEF"
            colvarNFILDEF.DataType = DbType.Double
            colvarNFILDEF.MaxLength = 0
            colvarNFILDEF.AutoIncrement = False
            colvarNFILDEF.IsNullable = True
            colvarNFILDEF.IsPrimaryKey = False
            colvarNFILDEF.IsForeignKey = False
            colvarNFILDEF.IsReadOnly = False
            schema.Columns.Add(colvarNFILDEF)

            ' ABONOS is a Double. Decimal fractions such as 0.1 have no exact binary form, so
            ' summing many such values can leave a small rounding residue.
            Dim colvarABONOS As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarABONOS.ColumnName = "ABONOS"
            colvarABONOS.DataType = DbType.Double
            colvarABONOS.MaxLength = 0
            colvarABONOS.AutoIncrement = False
            colvarABONOS.IsNullable = True
            colvarABONOS.IsPrimaryKey = False
            colvarABONOS.IsForeignKey = False
            colvarABONOS.IsReadOnly = False
            schema.Columns.Add(colvarABONOS)

            ' ESCALAO_SF is numeric (Double), unlike the text column ESCALAO declared earlier.
            Dim colvarESCALAO_SF As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarESCALAO_SF.ColumnName = "ESCALAO_SF"
            colvarESCALAO_SF.DataType = DbType.Double
            colvarESCALAO_SF.MaxLength = 0
            colvarESCALAO_SF.AutoIncrement = False
            colvarESCALAO_SF.IsNullable = True
            colvarESCALAO_SF.IsPrimaryKey = False
            colvarESCALAO_SF.IsForeignKey = False
            colvarESCALAO_SF.IsReadOnly = False
            schema.Columns.Add(colvarESCALAO_SF)

            ' NUMTIT is a nullable Double. Counts or codes kept here are exact only up to 2^53.
            Dim colvarNUMTIT As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNUMTIT.ColumnName = "NUMTIT"
            colvarNUMTIT.DataType = DbType.Double
            colvarNUMTIT.MaxLength = 0
            colvarNUMTIT.AutoIncrement = False
            colvarNUMTIT.IsNullable = True
            colvarNUMTIT.IsPrimaryKey = False
            colvarNUMTIT.IsForeignKey = False
            colvarNUMTIT.IsReadOnly = False
            schema.Columns.Add(colvarNUMTIT)

            ' DECDEF is a single Unicode character, declared in the same way as ESTADO and
            ' DOCENTE.
            Dim colvarDECDEF As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDECDEF.ColumnName = "DECDEF"
            colvarDECDEF.DataType = DbType.String
            colvarDECDEF.MaxLength = 1
            colvarDECDEF.AutoIncrement = False
            colvarDECDEF.IsNullable = True
            colvarDECDEF.IsPrimaryKey = False
            colvarDECDEF.IsForeignKey = False
            colvarDECDEF.IsReadOnly = False
            schema.Columns.Add(colvarDECDEF)

            ' CONSBF holds up to 255 characters of non-Unicode text.
            Dim colvarCONSBF As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCONSBF.ColumnName = "CONSBF"
            colvarCONSBF.DataType = DbType.AnsiString
            colvarCONSBF.MaxLength = 255
            colvarCONSBF.AutoIncrement = False
            colvarCONSBF.IsNullable = True
            colvarCONSBF.IsPrimaryKey = False
            colvarCONSBF.IsForeignKey = False
            colvarCONSBF.IsReadOnly = False
            schema.Columns.Add(colvarCONSBF)

            ' REPFIN is non-Unicode text with a 50-character limit.
            Dim colvarREPFIN As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarREPFIN.ColumnName = "REPFIN"
            colvarREPFIN.DataType = DbType.AnsiString
            colvarREPFIN.MaxLength = 50
            colvarREPFIN.AutoIncrement = False
            colvarREPFIN.IsNullable = True
            colvarREPFIN.IsPrimaryKey = False
            colvarREPFIN.IsForeignKey = False
            colvarREPFIN.IsReadOnly = False
            schema.Columns.Add(colvarREPFIN)

            ' NIB is Unicode text of up to 24 characters. Because it is text and not a number, a
            ' value beginning with 0 keeps that digit, which a Double column would lose.
            Dim colvarNIB As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNIB.ColumnName = "NIB"
            colvarNIB.DataType = DbType.String
            colvarNIB.MaxLength = 24
            colvarNIB.AutoIncrement = False
            colvarNIB.IsNullable = True
            colvarNIB.IsPrimaryKey = False
            colvarNIB.IsForeignKey = False
            colvarNIB.IsReadOnly = False
            schema.Columns.Add(colvarNIB)

            ' BANCO is Unicode text limited to 20 characters.
            Dim colvarBANCO As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarBANCO.ColumnName = "BANCO"
            colvarBANCO.DataType = DbType.String
            colvarBANCO.MaxLength = 20
            colvarBANCO.AutoIncrement = False
            colvarBANCO.IsNullable = True
            colvarBANCO.IsPrimaryKey = False
            colvarBANCO.IsForeignKey = False
            colvarBANCO.IsReadOnly = False
            schema.Columns.Add(colvarBANCO)

            ' BALCAO is non-Unicode text limited to 50 characters, unlike BANCO, which is Unicode.
            Dim colvarBALCAO As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarBALCAO.ColumnName = "BALCAO"
            colvarBALCAO.DataType = DbType.AnsiString
            colvarBALCAO.MaxLength = 50
            colvarBALCAO.AutoIncrement = False
            colvarBALCAO.IsNullable = True
            colvarBALCAO.IsPrimaryKey = False
            colvarBALCAO.IsForeignKey = False
            colvarBALCAO.IsReadOnly = False
            schema.Columns.Add(colvarBALCAO)

            ' NUMERO_CGA is a Double, so any leading zeros in the source value are not stored.
            Dim colvarNUMERO_CGA As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNUMERO_CGA.ColumnName = "NUMERO_CGA"
            colvarNUMERO_CGA.DataType = DbType.Double
            colvarNUMERO_CGA.MaxLength = 0
            colvarNUMERO_CGA.AutoIncrement = False
            colvarNUMERO_CGA.IsNullable = True
            colvarNUMERO_CGA.IsPrimaryKey = False
            colvarNUMERO_CGA.IsForeignKey = False
            colvarNUMERO_CGA.IsReadOnly = False
            schema.Columns.Add(colvarNUMERO_CGA)

            ' TAXAIRS is a Double, so fractional rates such as 0.235 are accepted. The integer
            ' TaxaSS columns declared later would reject that fraction without a conversion.
            Dim colvarTAXAIRS As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTAXAIRS.ColumnName = "TAXAIRS"
            colvarTAXAIRS.DataType = DbType.Double
            colvarTAXAIRS.MaxLength = 0
            colvarTAXAIRS.AutoIncrement = False
            colvarTAXAIRS.IsNullable = True
            colvarTAXAIRS.IsPrimaryKey = False
            colvarTAXAIRS.IsForeignKey = False
            colvarTAXAIRS.IsReadOnly = False
            schema.Columns.Add(colvarTAXAIRS)

            ' NUMEROADSE is Unicode text of up to 12 characters. TipoADSE, declared later, is a
            ' separate Int32.
            Dim colvarNUMEROADSE As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNUMEROADSE.ColumnName = "NUMEROADSE"
            colvarNUMEROADSE.DataType = DbType.String
            colvarNUMEROADSE.MaxLength = 12
            colvarNUMEROADSE.AutoIncrement = False
            colvarNUMEROADSE.IsNullable = True
            colvarNUMEROADSE.IsPrimaryKey = False
            colvarNUMEROADSE.IsForeignKey = False
            colvarNUMEROADSE.IsReadOnly = False
            schema.Columns.Add(colvarNUMEROADSE)

            ' INDICE is a nullable Double column.
            Dim colvarINDICE As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarINDICE.ColumnName = "INDICE"
            colvarINDICE.DataType = DbType.Double
            colvarINDICE.MaxLength = 0
            colvarINDICE.AutoIncrement = False
            colvarINDICE.IsNullable = True
            colvarINDICE.IsPrimaryKey = False
            colvarINDICE.IsForeignKey = False
            colvarINDICE.IsReadOnly = False
            schema.Columns.Add(colvarINDICE)

            ' NUMASSP is a nullable Double column.
            Dim colvarNUMASSP As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNUMASSP.ColumnName = "NUMASSP"
            colvarNUMASSP.DataType = DbType.Double
            colvarNUMASSP.MaxLength = 0
            colvarNUMASSP.AutoIncrement = False
            colvarNUMASSP.IsNullable = True
            colvarNUMASSP.IsPrimaryKey = False
            colvarNUMASSP.IsForeignKey = False
            colvarNUMASSP.IsReadOnly = False
            schema.Columns.Add(colvarNUMASSP)

            ' CAIXA_ME is a Double. CAIXA_MF follows with the same declaration.
            Dim colvarCAIXA_ME As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCAIXA_ME.ColumnName = "CAIXA_ME"
            colvarCAIXA_ME.DataType = DbType.Double
            colvarCAIXA_ME.MaxLength = 0
            colvarCAIXA_ME.AutoIncrement = False
            colvarCAIXA_ME.IsNullable = True
            colvarCAIXA_ME.IsPrimaryKey = False
            colvarCAIXA_ME.IsForeignKey = False
            colvarCAIXA_ME.IsReadOnly = False
            schema.Columns.Add(colvarCAIXA_ME)

            ' CAIXA_MF is a nullable Double, independent of CAIXA_ME.
            Dim colvarCAIXA_MF As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCAIXA_MF.ColumnName = "CAIXA_MF"
            colvarCAIXA_MF.DataType = DbType.Double
            colvarCAIXA_MF.MaxLength = 0
            colvarCAIXA_MF.AutoIncrement = False
            colvarCAIXA_MF.IsNullable = True
            colvarCAIXA_MF.IsPrimaryKey = False
            colvarCAIXA_MF.IsForeignKey = False
            colvarCAIXA_MF.IsReadOnly = False
            schema.Columns.Add(colvarCAIXA_MF)

            ' SEGURO is a nullable Double. SEGURO2 is declared right after it with the same shape.
            Dim colvarSEGURO As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSEGURO.ColumnName = "SEGURO"
            colvarSEGURO.DataType = DbType.Double
            colvarSEGURO.MaxLength = 0
            colvarSEGURO.AutoIncrement = False
            colvarSEGURO.IsNullable = True
            colvarSEGURO.IsPrimaryKey = False
            colvarSEGURO.IsForeignKey = False
            colvarSEGURO.IsReadOnly = False
            schema.Columns.Add(colvarSEGURO)

            ' SEGURO2 is a nullable Double column.
            Dim colvarSEGURO2 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSEGURO2.ColumnName = "SEGURO2"
            colvarSEGURO2.DataType = DbType.Double
            colvarSEGURO2.MaxLength = 0
            colvarSEGURO2.AutoIncrement = False
            colvarSEGURO2.IsNullable = True
            colvarSEGURO2.IsPrimaryKey = False
            colvarSEGURO2.IsForeignKey = False
            colvarSEGURO2.IsReadOnly = False
            schema.Columns.Add(colvarSEGURO2)

            ' SINDICATO is a Double. NUM_SINDIC that follows is also a Double, not text, so
            ' leading zeros in it are not kept.
            Dim colvarSINDICATO As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSINDICATO.ColumnName = "SINDICATO"
            colvarSINDICATO.DataType = DbType.Double
            colvarSINDICATO.MaxLength = 0
            colvarSINDICATO.AutoIncrement = False
            colvarSINDICATO.IsNullable = True
            colvarSINDICATO.IsPrimaryKey = False
            colvarSINDICATO.IsForeignKey = False
            colvarSINDICATO.IsReadOnly = False
            schema.Columns.Add(colvarSINDICATO)

            ' NUM_SINDIC is a nullable Double. Whole values are exact only up to 2^53.
            Dim colvarNUM_SINDIC As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNUM_SINDIC.ColumnName = "NUM_SINDIC"
            colvarNUM_SINDIC.DataType = DbType.Double
            colvarNUM_SINDIC.MaxLength = 0
            colvarNUM_SINDIC.AutoIncrement = False
            colvarNUM_SINDIC.IsNullable = True
            colvarNUM_SINDIC.IsPrimaryKey = False
            colvarNUM_SINDIC.IsForeignKey = False
            colvarNUM_SINDIC.IsReadOnly = False
            schema.Columns.Add(colvarNUM_SINDIC)

            ' DATATC is a nullable DateTime. DATATC1, declared further down, is a separate text
            ' column.
            Dim colvarDATATC As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDATATC.ColumnName = "DATATC"
            colvarDATATC.DataType = DbType.DateTime
            colvarDATATC.MaxLength = 0
            colvarDATATC.AutoIncrement = False
            colvarDATATC.IsNullable = True
            colvarDATATC.IsPrimaryKey = False
            colvarDATATC.IsForeignKey = False
            colvarDATATC.IsReadOnly = False
            schema.Columns.Add(colvarDATATC)

            ' DATASAI is a nullable DateTime. The schema places no order constraint between it and
            ' DATAINIC.
            Dim colvarDATASAI As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDATASAI.ColumnName = "DATASAI"
            colvarDATASAI.DataType = DbType.DateTime
            colvarDATASAI.MaxLength = 0
            colvarDATASAI.AutoIncrement = False
            colvarDATASAI.IsNullable = True
            colvarDATASAI.IsPrimaryKey = False
            colvarDATASAI.IsForeignKey = False
            colvarDATASAI.IsReadOnly = False
            schema.Columns.Add(colvarDATASAI)

            ' DATAINIC is a nullable DateTime. It is paired by name only with the text column
            ' DATAINIC1.
            Dim colvarDATAINIC As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDATAINIC.ColumnName = "DATAINIC"
            colvarDATAINIC.DataType = DbType.DateTime
            colvarDATAINIC.MaxLength = 0
            colvarDATAINIC.AutoIncrement = False
            colvarDATAINIC.IsNullable = True
            colvarDATAINIC.IsPrimaryKey = False
            colvarDATAINIC.IsForeignKey = False
            colvarDATAINIC.IsReadOnly = False
            schema.Columns.Add(colvarDATAINIC)

            ' DATATC1 is Unicode text of at most 10 characters, stored independently of DATATC.
            Dim colvarDATATC1 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDATATC1.ColumnName = "DATATC1"
            colvarDATATC1.DataType = DbType.String
            colvarDATATC1.MaxLength = 10
            colvarDATATC1.AutoIncrement = False
            colvarDATATC1.IsNullable = True
            colvarDATATC1.IsPrimaryKey = False
            colvarDATATC1.IsForeignKey = False
            colvarDATATC1.IsReadOnly = False
            schema.Columns.Add(colvarDATATC1)

            ' DATASAI1 is Unicode text of at most 10 characters, stored independently of DATASAI.
            Dim colvarDATASAI1 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDATASAI1.ColumnName = "DATASAI1"
            colvarDATASAI1.DataType = DbType.String
            colvarDATASAI1.MaxLength = 10
            colvarDATASAI1.AutoIncrement = False
            colvarDATASAI1.IsNullable = True
            colvarDATASAI1.IsPrimaryKey = False
            colvarDATASAI1.IsForeignKey = False
            colvarDATASAI1.IsReadOnly = False
            schema.Columns.Add(colvarDATASAI1)

            ' DATAINIC1 is Unicode text of at most 10 characters, stored independently of
            ' DATAINIC.
            Dim colvarDATAINIC1 As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDATAINIC1.ColumnName = "DATAINIC1"
            colvarDATAINIC1.DataType = DbType.String
            colvarDATAINIC1.MaxLength = 10
            colvarDATAINIC1.AutoIncrement = False
            colvarDATAINIC1.IsNullable = True
            colvarDATAINIC1.IsPrimaryKey = False
            colvarDATAINIC1.IsForeignKey = False
            colvarDATAINIC1.IsReadOnly = False
            schema.Columns.Add(colvarDATAINIC1)

            ' SITUAC is non-Unicode text of 255 characters. It is separate from the Int32 column
            ' Situacao and the text column DescricaoSituacao declared later.
            Dim colvarSITUAC As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSITUAC.ColumnName = "SITUAC"
            colvarSITUAC.DataType = DbType.AnsiString
            colvarSITUAC.MaxLength = 255
            colvarSITUAC.AutoIncrement = False
            colvarSITUAC.IsNullable = True
            colvarSITUAC.IsPrimaryKey = False
            colvarSITUAC.IsForeignKey = False
            colvarSITUAC.IsReadOnly = False
            schema.Columns.Add(colvarSITUAC)

            ' OBS is the only column whose length is not a small finite number.
            Dim colvarOBS As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarOBS.ColumnName = "OBS"
            colvarOBS.DataType = DbType.AnsiString
            ' Integer.MaxValue (2147483647) is used as the length, which declares OBS as unbounded
            ' text in place of a fixed character limit such as 255.
            colvarOBS.MaxLength = Integer.MaxValue
            colvarOBS.AutoIncrement = False
            colvarOBS.IsNullable = True
            colvarOBS.IsPrimaryKey = False
            colvarOBS.IsForeignKey = False
            colvarOBS.IsReadOnly = False
            schema.Columns.Add(colvarOBS)

            ' ID_EstadoCivil is a nullable Int32 with IsForeignKey False, so no related table is
            ' recorded for it.
            Dim colvarID_EstadoCivil As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarID_EstadoCivil.ColumnName = "ID_EstadoCivil"
            colvarID_EstadoCivil.DataType = DbType.Int32
            colvarID_EstadoCivil.MaxLength = 0
            colvarID_EstadoCivil.AutoIncrement = False
            colvarID_EstadoCivil.IsNullable = True
            colvarID_EstadoCivil.IsPrimaryKey = False
            colvarID_EstadoCivil.IsForeignKey = False
            colvarID_EstadoCivil.IsReadOnly = False
            schema.Columns.Add(colvarID_EstadoCivil)

            ' ID_CodPostal is a nullable Int32. It is kept alongside the text column CODPOST, and
            ' nothing here keeps the two in step.
            Dim colvarID_CodPostal As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarID_CodPostal.ColumnName = "ID_CodPostal"
            colvarID_CodPostal.DataType = DbType.Int32
            colvarID_CodPostal.MaxLength = 0
            colvarID_CodPostal.AutoIncrement = False
            colvarID_CodPostal.IsNullable = True
            colvarID_CodPostal.IsPrimaryKey = False
            colvarID_CodPostal.IsForeignKey = False
            colvarID_CodPostal.IsReadOnly = False
            schema.Columns.Add(colvarID_CodPostal)

            ' ID_Arquivo is a nullable Int32, separate from the text columns ARQUIVO and
            ' NumArquivo.
            Dim colvarID_Arquivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarID_Arquivo.ColumnName = "ID_Arquivo"
            colvarID_Arquivo.DataType = DbType.Int32
            colvarID_Arquivo.MaxLength = 0
            colvarID_Arquivo.AutoIncrement = False
            colvarID_Arquivo.IsNullable = True
            colvarID_Arquivo.IsPrimaryKey = False
            colvarID_Arquivo.IsForeignKey = False
            colvarID_Arquivo.IsReadOnly = False
            schema.Columns.Add(colvarID_Arquivo)

            ' ID_FuncResponsavel is a nullable Int32 with no foreign key recorded.
            Dim colvarID_FuncResponsavel As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarID_FuncResponsavel.ColumnName = "ID_FuncResponsavel"
            colvarID_FuncResponsavel.DataType = DbType.Int32
            colvarID_FuncResponsavel.MaxLength = 0
            colvarID_FuncResponsavel.AutoIncrement = False
            colvarID_FuncResponsavel.IsNullable = True
            colvarID_FuncResponsavel.IsPrimaryKey = False
            colvarID_FuncResponsavel.IsForeignKey = False
            colvarID_FuncResponsavel.IsReadOnly = False
            schema.Columns.Add(colvarID_FuncResponsavel)

            ' Activo is a nullable Boolean, so it has three states: True, False and null. A filter
            ' testing only for True or only for False does not match rows where it is null.
            Dim colvarActivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarActivo.ColumnName = "Activo"
            colvarActivo.DataType = DbType.Boolean
            colvarActivo.MaxLength = 0
            colvarActivo.AutoIncrement = False
            colvarActivo.IsNullable = True
            colvarActivo.IsPrimaryKey = False
            colvarActivo.IsForeignKey = False
            colvarActivo.IsReadOnly = False
            schema.Columns.Add(colvarActivo)

            ' Extra is Unicode text of up to 10 characters.
            Dim colvarExtra As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarExtra.ColumnName = "Extra"
            colvarExtra.DataType = DbType.String
            colvarExtra.MaxLength = 10
            colvarExtra.AutoIncrement = False
            colvarExtra.IsNullable = True
            colvarExtra.IsPrimaryKey = False
            colvarExtra.IsForeignKey = False
            colvarExtra.IsReadOnly = False
            schema.Columns.Add(colvarExtra)

            ' PertenceEscola is a nullable Boolean. Null is a third state distinct from False.
            Dim colvarPertenceEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPertenceEscola.ColumnName = "PertenceEscola"
            colvarPertenceEscola.DataType = DbType.Boolean
            colvarPertenceEscola.MaxLength = 0
            colvarPertenceEscola.AutoIncrement = False
            colvarPertenceEscola.IsNullable = True
            colvarPertenceEscola.IsPrimaryKey = False
            colvarPertenceEscola.IsForeignKey = False
            colvarPertenceEscola.IsReadOnly = False
            schema.Columns.Add(colvarPertenceEscola)

            ' PertenceZona is a nullable Boolean, declared in the same way as PertenceEscola.
            Dim colvarPertenceZona As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarPertenceZona.ColumnName = "PertenceZona"
            colvarPertenceZona.DataType = DbType.Boolean
            colvarPertenceZona.MaxLength = 0
            colvarPertenceZona.AutoIncrement = False
            colvarPertenceZona.IsNullable = True
            colvarPertenceZona.IsPrimaryKey = False
            colvarPertenceZona.IsForeignKey = False
            colvarPertenceZona.IsReadOnly = False
            schema.Columns.Add(colvarPertenceZona)

            ' Destacado is a nullable Boolean. Rows where it is null match neither a True test nor
            ' a False test.
            Dim colvarDestacado As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDestacado.ColumnName = "Destacado"
            colvarDestacado.DataType = DbType.Boolean
            colvarDestacado.MaxLength = 0
            colvarDestacado.AutoIncrement = False
            colvarDestacado.IsNullable = True
            colvarDestacado.IsPrimaryKey = False
            colvarDestacado.IsForeignKey = False
            colvarDestacado.IsReadOnly = False
            schema.Columns.Add(colvarDestacado)

            ' Requisitado is a nullable Boolean column.
            Dim colvarRequisitado As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarRequisitado.ColumnName = "Requisitado"
            colvarRequisitado.DataType = DbType.Boolean
            colvarRequisitado.MaxLength = 0
            colvarRequisitado.AutoIncrement = False
            colvarRequisitado.IsNullable = True
            colvarRequisitado.IsPrimaryKey = False
            colvarRequisitado.IsForeignKey = False
            colvarRequisitado.IsReadOnly = False
            schema.Columns.Add(colvarRequisitado)

            ' OndeEscola holds up to 255 characters of non-Unicode text.
            Dim colvarOndeEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarOndeEscola.ColumnName = "OndeEscola"
            colvarOndeEscola.DataType = DbType.AnsiString
            colvarOndeEscola.MaxLength = 255
            colvarOndeEscola.AutoIncrement = False
            colvarOndeEscola.IsNullable = True
            colvarOndeEscola.IsPrimaryKey = False
            colvarOndeEscola.IsForeignKey = False
            colvarOndeEscola.IsReadOnly = False
            schema.Columns.Add(colvarOndeEscola)

            ' OndeSituacao holds up to 255 characters of non-Unicode text, the same declaration as
            ' OndeEscola.
            Dim colvarOndeSituacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarOndeSituacao.ColumnName = "OndeSituacao"
            colvarOndeSituacao.DataType = DbType.AnsiString
            colvarOndeSituacao.MaxLength = 255
            colvarOndeSituacao.AutoIncrement = False
            colvarOndeSituacao.IsNullable = True
            colvarOndeSituacao.IsPrimaryKey = False
            colvarOndeSituacao.IsForeignKey = False
            colvarOndeSituacao.IsReadOnly = False
            schema.Columns.Add(colvarOndeSituacao)

            ' DataConcProf is a nullable DateTime.
            Dim colvarDataConcProf As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataConcProf.ColumnName = "DataConcProf"
            colvarDataConcProf.DataType = DbType.DateTime
            colvarDataConcProf.MaxLength = 0
            colvarDataConcProf.AutoIncrement = False
            colvarDataConcProf.IsNullable = True
            colvarDataConcProf.IsPrimaryKey = False
            colvarDataConcProf.IsForeignKey = False
            colvarDataConcProf.IsReadOnly = False
            schema.Columns.Add(colvarDataConcProf)

            ' IDEscalaoGrupo is a nullable Int32. No relation to another table is declared for it.
            Dim colvarIDEscalaoGrupo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIDEscalaoGrupo.ColumnName = "IDEscalaoGrupo"
            colvarIDEscalaoGrupo.DataType = DbType.Int32
            colvarIDEscalaoGrupo.MaxLength = 0
            colvarIDEscalaoGrupo.AutoIncrement = False
            colvarIDEscalaoGrupo.IsNullable = True
            colvarIDEscalaoGrupo.IsPrimaryKey = False
            colvarIDEscalaoGrupo.IsForeignKey = False
            colvarIDEscalaoGrupo.IsReadOnly = False
            schema.Columns.Add(colvarIDEscalaoGrupo)

            ' DR is non-Unicode text of at most 50 characters. DataDR and ClassifDR, which follow,
            ' are declared separately.
            Dim colvarDR As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDR.ColumnName = "DR"
            colvarDR.DataType = DbType.AnsiString
            colvarDR.MaxLength = 50
            colvarDR.AutoIncrement = False
            colvarDR.IsNullable = True
            colvarDR.IsPrimaryKey = False
            colvarDR.IsForeignKey = False
            colvarDR.IsReadOnly = False
            schema.Columns.Add(colvarDR)

            ' DataDR is a nullable DateTime, independent of the text column DR.
            Dim colvarDataDR As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataDR.ColumnName = "DataDR"
            colvarDataDR.DataType = DbType.DateTime
            colvarDataDR.MaxLength = 0
            colvarDataDR.AutoIncrement = False
            colvarDataDR.IsNullable = True
            colvarDataDR.IsPrimaryKey = False
            colvarDataDR.IsForeignKey = False
            colvarDataDR.IsReadOnly = False
            schema.Columns.Add(colvarDataDR)

            ' ClassifDR is non-Unicode text limited to 50 characters.
            Dim colvarClassifDR As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarClassifDR.ColumnName = "ClassifDR"
            colvarClassifDR.DataType = DbType.AnsiString
            colvarClassifDR.MaxLength = 50
            colvarClassifDR.AutoIncrement = False
            colvarClassifDR.IsNullable = True
            colvarClassifDR.IsPrimaryKey = False
            colvarClassifDR.IsForeignKey = False
            colvarClassifDR.IsReadOnly = False
            schema.Columns.Add(colvarClassifDR)

            ' ProcessoTransferido is declared as 255-character non-Unicode text, not as a Boolean,
            ' so it can hold more than two states.
            Dim colvarProcessoTransferido As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarProcessoTransferido.ColumnName = "ProcessoTransferido"
            colvarProcessoTransferido.DataType = DbType.AnsiString
            colvarProcessoTransferido.MaxLength = 255
            colvarProcessoTransferido.AutoIncrement = False
            colvarProcessoTransferido.IsNullable = True
            colvarProcessoTransferido.IsPrimaryKey = False
            colvarProcessoTransferido.IsForeignKey = False
            colvarProcessoTransferido.IsReadOnly = False
            schema.Columns.Add(colvarProcessoTransferido)

            ' ExoneracaoDR is 255-character non-Unicode text. The DateTime column Exoneracao
            ' follows as a separate value.
            Dim colvarExoneracaoDR As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarExoneracaoDR.ColumnName = "ExoneracaoDR"
            colvarExoneracaoDR.DataType = DbType.AnsiString
            colvarExoneracaoDR.MaxLength = 255
            colvarExoneracaoDR.AutoIncrement = False
            colvarExoneracaoDR.IsNullable = True
            colvarExoneracaoDR.IsPrimaryKey = False
            colvarExoneracaoDR.IsForeignKey = False
            colvarExoneracaoDR.IsReadOnly = False
            schema.Columns.Add(colvarExoneracaoDR)

            ' Exoneracao is a nullable DateTime.
            Dim colvarExoneracao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarExoneracao.ColumnName = "Exoneracao"
            colvarExoneracao.DataType = DbType.DateTime
            colvarExoneracao.MaxLength = 0
            colvarExoneracao.AutoIncrement = False
            colvarExoneracao.IsNullable = True
            colvarExoneracao.IsPrimaryKey = False
            colvarExoneracao.IsForeignKey = False
            colvarExoneracao.IsReadOnly = False
            schema.Columns.Add(colvarExoneracao)

            ' AposentacaoDR is 255-character non-Unicode text, paired only by name with the
            ' DateTime column AposentacaoData.
            Dim colvarAposentacaoDR As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAposentacaoDR.ColumnName = "AposentacaoDR"
            colvarAposentacaoDR.DataType = DbType.AnsiString
            colvarAposentacaoDR.MaxLength = 255
            colvarAposentacaoDR.AutoIncrement = False
            colvarAposentacaoDR.IsNullable = True
            colvarAposentacaoDR.IsPrimaryKey = False
            colvarAposentacaoDR.IsForeignKey = False
            colvarAposentacaoDR.IsReadOnly = False
            schema.Columns.Add(colvarAposentacaoDR)

            ' AposentacaoData is a nullable DateTime.
            Dim colvarAposentacaoData As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAposentacaoData.ColumnName = "AposentacaoData"
            colvarAposentacaoData.DataType = DbType.DateTime
            colvarAposentacaoData.MaxLength = 0
            colvarAposentacaoData.AutoIncrement = False
            colvarAposentacaoData.IsNullable = True
            colvarAposentacaoData.IsPrimaryKey = False
            colvarAposentacaoData.IsForeignKey = False
            colvarAposentacaoData.IsReadOnly = False
            schema.Columns.Add(colvarAposentacaoData)

            ' LimiteIdade is declared as a DateTime, not as a number, so it stores a point in time
            ' rather than a count.
            Dim colvarLimiteIdade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarLimiteIdade.ColumnName = "LimiteIdade"
            colvarLimiteIdade.DataType = DbType.DateTime
            colvarLimiteIdade.MaxLength = 0
            colvarLimiteIdade.AutoIncrement = False
            colvarLimiteIdade.IsNullable = True
            colvarLimiteIdade.IsPrimaryKey = False
            colvarLimiteIdade.IsForeignKey = False
            colvarLimiteIdade.IsReadOnly = False
            schema.Columns.Add(colvarLimiteIdade)

            ' Falecimento is a nullable DateTime column.
            Dim colvarFalecimento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFalecimento.ColumnName = "Falecimento"
            colvarFalecimento.DataType = DbType.DateTime
            colvarFalecimento.MaxLength = 0
            colvarFalecimento.AutoIncrement = False
            colvarFalecimento.IsNullable = True
            colvarFalecimento.IsPrimaryKey = False
            colvarFalecimento.IsForeignKey = False
            colvarFalecimento.IsReadOnly = False
            schema.Columns.Add(colvarFalecimento)

            ' SegurancaSocial is non-Unicode text of up to 50 characters. It is independent of the
            ' DescontaSS and TaxaSS columns declared later.
            Dim colvarSegurancaSocial As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSegurancaSocial.ColumnName = "SegurancaSocial"
            colvarSegurancaSocial.DataType = DbType.AnsiString
            colvarSegurancaSocial.MaxLength = 50
            colvarSegurancaSocial.AutoIncrement = False
            colvarSegurancaSocial.IsNullable = True
            colvarSegurancaSocial.IsPrimaryKey = False
            colvarSegurancaSocial.IsForeignKey = False
            colvarSegurancaSocial.IsReadOnly = False
            schema.Columns.Add(colvarSegurancaSocial)

            ' TipoContrato is free text of up to 50 characters, not an Int32 code like the other
            ' Tipo columns declared later.
            Dim colvarTipoContrato As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipoContrato.ColumnName = "TipoContrato"
            colvarTipoContrato.DataType = DbType.AnsiString
            colvarTipoContrato.MaxLength = 50
            colvarTipoContrato.AutoIncrement = False
            colvarTipoContrato.IsNullable = True
            colvarTipoContrato.IsPrimaryKey = False
            colvarTipoContrato.IsForeignKey = False
            colvarTipoContrato.IsReadOnly = False
            schema.Columns.Add(colvarTipoContrato)

            ' IDGrauAcademico is a nullable Int32 with IsForeignKey False.
            Dim colvarIDGrauAcademico As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIDGrauAcademico.ColumnName = "IDGrauAcademico"
            colvarIDGrauAcademico.DataType = DbType.Int32
            colvarIDGrauAcademico.MaxLength = 0
            colvarIDGrauAcademico.AutoIncrement = False
            colvarIDGrauAcademico.IsNullable = True
            colvarIDGrauAcademico.IsPrimaryKey = False
            colvarIDGrauAcademico.IsForeignKey = False
            colvarIDGrauAcademico.IsReadOnly = False
            schema.Columns.Add(colvarIDGrauAcademico)

            ' Vinculo is an Int32, unlike the two-character text column VINC declared earlier.
            Dim colvarVinculo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarVinculo.ColumnName = "Vinculo"
            colvarVinculo.DataType = DbType.Int32
            colvarVinculo.MaxLength = 0
            colvarVinculo.AutoIncrement = False
            colvarVinculo.IsNullable = True
            colvarVinculo.IsPrimaryKey = False
            colvarVinculo.IsForeignKey = False
            colvarVinculo.IsReadOnly = False
            schema.Columns.Add(colvarVinculo)

            ' Deleted is a nullable Boolean. Here it is declared like any other column, and a null
            ' value counts as neither True nor False when filtered.
            Dim colvarDeleted As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDeleted.ColumnName = "Deleted"
            colvarDeleted.DataType = DbType.Boolean
            colvarDeleted.MaxLength = 0
            colvarDeleted.AutoIncrement = False
            colvarDeleted.IsNullable = True
            colvarDeleted.IsPrimaryKey = False
            colvarDeleted.IsForeignKey = False
            colvarDeleted.IsReadOnly = False
            schema.Columns.Add(colvarDeleted)

            ' DataEntradaEscola is a nullable DateTime.
            Dim colvarDataEntradaEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDataEntradaEscola.ColumnName = "DataEntradaEscola"
            colvarDataEntradaEscola.DataType = DbType.DateTime
            colvarDataEntradaEscola.MaxLength = 0
            colvarDataEntradaEscola.AutoIncrement = False
            colvarDataEntradaEscola.IsNullable = True
            colvarDataEntradaEscola.IsPrimaryKey = False
            colvarDataEntradaEscola.IsForeignKey = False
            colvarDataEntradaEscola.IsReadOnly = False
            schema.Columns.Add(colvarDataEntradaEscola)

            ' Nacionalidade is stored as an Int32 code with no foreign key declared.
            Dim colvarNacionalidade As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNacionalidade.ColumnName = "Nacionalidade"
            colvarNacionalidade.DataType = DbType.Int32
            colvarNacionalidade.MaxLength = 0
            colvarNacionalidade.AutoIncrement = False
            colvarNacionalidade.IsNullable = True
            colvarNacionalidade.IsPrimaryKey = False
            colvarNacionalidade.IsForeignKey = False
            colvarNacionalidade.IsReadOnly = False
            schema.Columns.Add(colvarNacionalidade)

            ' Distrito is an Int32. It, Concelho and Freguesia are three separate integer columns
            ' with no link recorded among them.
            Dim colvarDistrito As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDistrito.ColumnName = "Distrito"
            colvarDistrito.DataType = DbType.Int32
            colvarDistrito.MaxLength = 0
            colvarDistrito.AutoIncrement = False
            colvarDistrito.IsNullable = True
            colvarDistrito.IsPrimaryKey = False
            colvarDistrito.IsForeignKey = False
            colvarDistrito.IsReadOnly = False
            schema.Columns.Add(colvarDistrito)

            ' Concelho is a nullable Int32. Nothing in the schema checks it against Distrito.
            Dim colvarConcelho As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarConcelho.ColumnName = "Concelho"
            colvarConcelho.DataType = DbType.Int32
            colvarConcelho.MaxLength = 0
            colvarConcelho.AutoIncrement = False
            colvarConcelho.IsNullable = True
            colvarConcelho.IsPrimaryKey = False
            colvarConcelho.IsForeignKey = False
            colvarConcelho.IsReadOnly = False
            schema.Columns.Add(colvarConcelho)

            ' Freguesia is a nullable Int32. Nothing in the schema checks it against Concelho.
            Dim colvarFreguesia As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarFreguesia.ColumnName = "Freguesia"
            colvarFreguesia.DataType = DbType.Int32
            colvarFreguesia.MaxLength = 0
            colvarFreguesia.AutoIncrement = False
            colvarFreguesia.IsNullable = True
            colvarFreguesia.IsPrimaryKey = False
            colvarFreguesia.IsForeignKey = False
            colvarFreguesia.IsReadOnly = False
            schema.Columns.Add(colvarFreguesia)

            ' Provimento is an Int32, separate from the text column CodProvimentoME declared
            ' later.
            Dim colvarProvimento As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarProvimento.ColumnName = "Provimento"
            colvarProvimento.DataType = DbType.Int32
            colvarProvimento.MaxLength = 0
            colvarProvimento.AutoIncrement = False
            colvarProvimento.IsNullable = True
            colvarProvimento.IsPrimaryKey = False
            colvarProvimento.IsForeignKey = False
            colvarProvimento.IsReadOnly = False
            schema.Columns.Add(colvarProvimento)

            ' Escola is a nullable Int32. The schema links it to neither IDEscolaSituacao nor
            ' OndeEscola.
            Dim colvarEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarEscola.ColumnName = "Escola"
            colvarEscola.DataType = DbType.Int32
            colvarEscola.MaxLength = 0
            colvarEscola.AutoIncrement = False
            colvarEscola.IsNullable = True
            colvarEscola.IsPrimaryKey = False
            colvarEscola.IsForeignKey = False
            colvarEscola.IsReadOnly = False
            schema.Columns.Add(colvarEscola)

            ' Situacao is an Int32 code. SITUAC and DescricaoSituacao are separate text columns
            ' holding their own values.
            Dim colvarSituacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSituacao.ColumnName = "Situacao"
            colvarSituacao.DataType = DbType.Int32
            colvarSituacao.MaxLength = 0
            colvarSituacao.AutoIncrement = False
            colvarSituacao.IsNullable = True
            colvarSituacao.IsPrimaryKey = False
            colvarSituacao.IsForeignKey = False
            colvarSituacao.IsReadOnly = False
            schema.Columns.Add(colvarSituacao)

            ' DescricaoSituacao is non-Unicode text of up to 255 characters.
            Dim colvarDescricaoSituacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDescricaoSituacao.ColumnName = "DescricaoSituacao"
            colvarDescricaoSituacao.DataType = DbType.AnsiString
            colvarDescricaoSituacao.MaxLength = 255
            colvarDescricaoSituacao.AutoIncrement = False
            colvarDescricaoSituacao.IsNullable = True
            colvarDescricaoSituacao.IsPrimaryKey = False
            colvarDescricaoSituacao.IsForeignKey = False
            colvarDescricaoSituacao.IsReadOnly = False
            schema.Columns.Add(colvarDescricaoSituacao)

            ' SubstituicaoTemporaria is a nullable Boolean.
            Dim colvarSubstituicaoTemporaria As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSubstituicaoTemporaria.ColumnName = "SubstituicaoTemporaria"
            colvarSubstituicaoTemporaria.DataType = DbType.Boolean
            colvarSubstituicaoTemporaria.MaxLength = 0
            colvarSubstituicaoTemporaria.AutoIncrement = False
            colvarSubstituicaoTemporaria.IsNullable = True
            colvarSubstituicaoTemporaria.IsPrimaryKey = False
            colvarSubstituicaoTemporaria.IsForeignKey = False
            colvarSubstituicaoTemporaria.IsReadOnly = False
            schema.Columns.Add(colvarSubstituicaoTemporaria)

            ' Acumulacao is 255-character non-Unicode text, not a Boolean, so its content is not
            ' limited to two states.
            Dim colvarAcumulacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAcumulacao.ColumnName = "Acumulacao"
            colvarAcumulacao.DataType = DbType.AnsiString
            colvarAcumulacao.MaxLength = 255
            colvarAcumulacao.AutoIncrement = False
            colvarAcumulacao.IsNullable = True
            colvarAcumulacao.IsPrimaryKey = False
            colvarAcumulacao.IsForeignKey = False
            colvarAcumulacao.IsReadOnly = False
            schema.Columns.Add(colvarAcumulacao)

            ' ApoioEducativo is a nullable Boolean. It is separate from the five Int32 Apoio
            ' columns declared later.
            Dim colvarApoioEducativo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarApoioEducativo.ColumnName = "ApoioEducativo"
            colvarApoioEducativo.DataType = DbType.Boolean
            colvarApoioEducativo.MaxLength = 0
            colvarApoioEducativo.AutoIncrement = False
            colvarApoioEducativo.IsNullable = True
            colvarApoioEducativo.IsPrimaryKey = False
            colvarApoioEducativo.IsForeignKey = False
            colvarApoioEducativo.IsReadOnly = False
            schema.Columns.Add(colvarApoioEducativo)

            ' HorasLectivas is an Int32, so only whole numbers are stored. A value of 1.5 would
            ' need converting first, unlike in the Double column NHS.
            Dim colvarHorasLectivas As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHorasLectivas.ColumnName = "HorasLectivas"
            colvarHorasLectivas.DataType = DbType.Int32
            colvarHorasLectivas.MaxLength = 0
            colvarHorasLectivas.AutoIncrement = False
            colvarHorasLectivas.IsNullable = True
            colvarHorasLectivas.IsPrimaryKey = False
            colvarHorasLectivas.IsForeignKey = False
            colvarHorasLectivas.IsReadOnly = False
            schema.Columns.Add(colvarHorasLectivas)

            ' HorasNLectivas is an Int32 with the same whole-number rule as HorasLectivas.
            Dim colvarHorasNLectivas As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarHorasNLectivas.ColumnName = "HorasNLectivas"
            colvarHorasNLectivas.DataType = DbType.Int32
            colvarHorasNLectivas.MaxLength = 0
            colvarHorasNLectivas.AutoIncrement = False
            colvarHorasNLectivas.IsNullable = True
            colvarHorasNLectivas.IsPrimaryKey = False
            colvarHorasNLectivas.IsForeignKey = False
            colvarHorasNLectivas.IsReadOnly = False
            schema.Columns.Add(colvarHorasNLectivas)

            ' IDEscolaSituacao is a nullable Int32 with no declared relation.
            Dim colvarIDEscolaSituacao As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIDEscolaSituacao.ColumnName = "IDEscolaSituacao"
            colvarIDEscolaSituacao.DataType = DbType.Int32
            colvarIDEscolaSituacao.MaxLength = 0
            colvarIDEscolaSituacao.AutoIncrement = False
            colvarIDEscolaSituacao.IsNullable = True
            colvarIDEscolaSituacao.IsPrimaryKey = False
            colvarIDEscolaSituacao.IsForeignKey = False
            colvarIDEscolaSituacao.IsReadOnly = False
            schema.Columns.Add(colvarIDEscolaSituacao)

            ' DescontaSS is a nullable Boolean. TaxaSS follows as an independent Int32.
            Dim colvarDescontaSS As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarDescontaSS.ColumnName = "DescontaSS"
            colvarDescontaSS.DataType = DbType.Boolean
            colvarDescontaSS.MaxLength = 0
            colvarDescontaSS.AutoIncrement = False
            colvarDescontaSS.IsNullable = True
            colvarDescontaSS.IsPrimaryKey = False
            colvarDescontaSS.IsForeignKey = False
            colvarDescontaSS.IsReadOnly = False
            schema.Columns.Add(colvarDescontaSS)

            ' TaxaSS is an Int32, so rates are stored as whole numbers. A rate such as 11.5 cannot
            ' be stored here without conversion.
            Dim colvarTaxaSS As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTaxaSS.ColumnName = "TaxaSS"
            colvarTaxaSS.DataType = DbType.Int32
            colvarTaxaSS.MaxLength = 0
            colvarTaxaSS.AutoIncrement = False
            colvarTaxaSS.IsNullable = True
            colvarTaxaSS.IsPrimaryKey = False
            colvarTaxaSS.IsForeignKey = False
            colvarTaxaSS.IsReadOnly = False
            schema.Columns.Add(colvarTaxaSS)

            ' BIVitalicio is a nullable Boolean column.
            Dim colvarBIVitalicio As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarBIVitalicio.ColumnName = "BIVitalicio"
            colvarBIVitalicio.DataType = DbType.Boolean
            colvarBIVitalicio.MaxLength = 0
            colvarBIVitalicio.AutoIncrement = False
            colvarBIVitalicio.IsNullable = True
            colvarBIVitalicio.IsPrimaryKey = False
            colvarBIVitalicio.IsForeignKey = False
            colvarBIVitalicio.IsReadOnly = False
            schema.Columns.Add(colvarBIVitalicio)

            ' TipoCarreira is stored as an Int32 code.
            Dim colvarTipoCarreira As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipoCarreira.ColumnName = "TipoCarreira"
            colvarTipoCarreira.DataType = DbType.Int32
            colvarTipoCarreira.MaxLength = 0
            colvarTipoCarreira.AutoIncrement = False
            colvarTipoCarreira.IsNullable = True
            colvarTipoCarreira.IsPrimaryKey = False
            colvarTipoCarreira.IsForeignKey = False
            colvarTipoCarreira.IsReadOnly = False
            schema.Columns.Add(colvarTipoCarreira)

            ' AbonadoNestaEscola is a nullable Boolean, with null distinct from False.
            Dim colvarAbonadoNestaEscola As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarAbonadoNestaEscola.ColumnName = "AbonadoNestaEscola"
            colvarAbonadoNestaEscola.DataType = DbType.Boolean
            colvarAbonadoNestaEscola.MaxLength = 0
            colvarAbonadoNestaEscola.AutoIncrement = False
            colvarAbonadoNestaEscola.IsNullable = True
            colvarAbonadoNestaEscola.IsPrimaryKey = False
            colvarAbonadoNestaEscola.IsForeignKey = False
            colvarAbonadoNestaEscola.IsReadOnly = False
            schema.Columns.Add(colvarAbonadoNestaEscola)

            ' TipoVencEscaloes is a nullable Int32.
            Dim colvarTipoVencEscaloes As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipoVencEscaloes.ColumnName = "TipoVencEscaloes"
            colvarTipoVencEscaloes.DataType = DbType.Int32
            colvarTipoVencEscaloes.MaxLength = 0
            colvarTipoVencEscaloes.AutoIncrement = False
            colvarTipoVencEscaloes.IsNullable = True
            colvarTipoVencEscaloes.IsPrimaryKey = False
            colvarTipoVencEscaloes.IsForeignKey = False
            colvarTipoVencEscaloes.IsReadOnly = False
            schema.Columns.Add(colvarTipoVencEscaloes)

            ' NumArquivo is non-Unicode text of up to 50 characters, distinct from ARQUIVO
            ' (Unicode, 10) and ID_Arquivo (Int32).
            Dim colvarNumArquivo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNumArquivo.ColumnName = "NumArquivo"
            colvarNumArquivo.DataType = DbType.AnsiString
            colvarNumArquivo.MaxLength = 50
            colvarNumArquivo.AutoIncrement = False
            colvarNumArquivo.IsNullable = True
            colvarNumArquivo.IsPrimaryKey = False
            colvarNumArquivo.IsForeignKey = False
            colvarNumArquivo.IsReadOnly = False
            schema.Columns.Add(colvarNumArquivo)

            ' SegundoVinculo is an Int32, declared in the same way as Vinculo and separate from
            ' it.
            Dim colvarSegundoVinculo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarSegundoVinculo.ColumnName = "SegundoVinculo"
            colvarSegundoVinculo.DataType = DbType.Int32
            colvarSegundoVinculo.MaxLength = 0
            colvarSegundoVinculo.AutoIncrement = False
            colvarSegundoVinculo.IsNullable = True
            colvarSegundoVinculo.IsPrimaryKey = False
            colvarSegundoVinculo.IsForeignKey = False
            colvarSegundoVinculo.IsReadOnly = False
            schema.Columns.Add(colvarSegundoVinculo)

            ' CLPre opens a run of five Int32 columns: CLPre, CL1Ciclo, CL2Ciclo, CL3Ciclo and
            ' CLSec. All five are nullable and independent of one another.
            Dim colvarCLPre As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCLPre.ColumnName = "CLPre"
            colvarCLPre.DataType = DbType.Int32
            colvarCLPre.MaxLength = 0
            colvarCLPre.AutoIncrement = False
            colvarCLPre.IsNullable = True
            colvarCLPre.IsPrimaryKey = False
            colvarCLPre.IsForeignKey = False
            colvarCLPre.IsReadOnly = False
            schema.Columns.Add(colvarCLPre)

            ' CL1Ciclo is a nullable Int32 in the CL run.
            Dim colvarCL1Ciclo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCL1Ciclo.ColumnName = "CL1Ciclo"
            colvarCL1Ciclo.DataType = DbType.Int32
            colvarCL1Ciclo.MaxLength = 0
            colvarCL1Ciclo.AutoIncrement = False
            colvarCL1Ciclo.IsNullable = True
            colvarCL1Ciclo.IsPrimaryKey = False
            colvarCL1Ciclo.IsForeignKey = False
            colvarCL1Ciclo.IsReadOnly = False
            schema.Columns.Add(colvarCL1Ciclo)

            ' CL2Ciclo is a nullable Int32 in the CL run.
            Dim colvarCL2Ciclo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCL2Ciclo.ColumnName = "CL2Ciclo"
            colvarCL2Ciclo.DataType = DbType.Int32
            colvarCL2Ciclo.MaxLength = 0
            colvarCL2Ciclo.AutoIncrement = False
            colvarCL2Ciclo.IsNullable = True
            colvarCL2Ciclo.IsPrimaryKey = False
            colvarCL2Ciclo.IsForeignKey = False
            colvarCL2Ciclo.IsReadOnly = False
            schema.Columns.Add(colvarCL2Ciclo)

            ' CL3Ciclo is a nullable Int32 in the CL run.
            Dim colvarCL3Ciclo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCL3Ciclo.ColumnName = "CL3Ciclo"
            colvarCL3Ciclo.DataType = DbType.Int32
            colvarCL3Ciclo.MaxLength = 0
            colvarCL3Ciclo.AutoIncrement = False
            colvarCL3Ciclo.IsNullable = True
            colvarCL3Ciclo.IsPrimaryKey = False
            colvarCL3Ciclo.IsForeignKey = False
            colvarCL3Ciclo.IsReadOnly = False
            schema.Columns.Add(colvarCL3Ciclo)

            ' CLSec is the last nullable Int32 of the CL run.
            Dim colvarCLSec As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCLSec.ColumnName = "CLSec"
            colvarCLSec.DataType = DbType.Int32
            colvarCLSec.MaxLength = 0
            colvarCLSec.AutoIncrement = False
            colvarCLSec.IsNullable = True
            colvarCLSec.IsPrimaryKey = False
            colvarCLSec.IsForeignKey = False
            colvarCLSec.IsReadOnly = False
            schema.Columns.Add(colvarCLSec)

            ' TipoADSE is an Int32 code, separate from the text column NUMEROADSE.
            Dim colvarTipoADSE As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipoADSE.ColumnName = "TipoADSE"
            colvarTipoADSE.DataType = DbType.Int32
            colvarTipoADSE.MaxLength = 0
            colvarTipoADSE.AutoIncrement = False
            colvarTipoADSE.IsNullable = True
            colvarTipoADSE.IsPrimaryKey = False
            colvarTipoADSE.IsForeignKey = False
            colvarTipoADSE.IsReadOnly = False
            schema.Columns.Add(colvarTipoADSE)

            ' ApoioPre opens a second run of five Int32 columns: ApoioPre, Apoio1Ciclo,
            ' Apoio2Ciclo, Apoio3Ciclo and ApoioSec. They follow the same order as the CL run.
            Dim colvarApoioPre As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarApoioPre.ColumnName = "ApoioPre"
            colvarApoioPre.DataType = DbType.Int32
            colvarApoioPre.MaxLength = 0
            colvarApoioPre.AutoIncrement = False
            colvarApoioPre.IsNullable = True
            colvarApoioPre.IsPrimaryKey = False
            colvarApoioPre.IsForeignKey = False
            colvarApoioPre.IsReadOnly = False
            schema.Columns.Add(colvarApoioPre)

            ' Apoio1Ciclo is a nullable Int32 in the Apoio run.
            Dim colvarApoio1Ciclo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarApoio1Ciclo.ColumnName = "Apoio1Ciclo"
            colvarApoio1Ciclo.DataType = DbType.Int32
            colvarApoio1Ciclo.MaxLength = 0
            colvarApoio1Ciclo.AutoIncrement = False
            colvarApoio1Ciclo.IsNullable = True
            colvarApoio1Ciclo.IsPrimaryKey = False
            colvarApoio1Ciclo.IsForeignKey = False
            colvarApoio1Ciclo.IsReadOnly = False
            schema.Columns.Add(colvarApoio1Ciclo)

            ' Apoio2Ciclo is a nullable Int32 in the Apoio run.
            Dim colvarApoio2Ciclo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarApoio2Ciclo.ColumnName = "Apoio2Ciclo"
            colvarApoio2Ciclo.DataType = DbType.Int32
            colvarApoio2Ciclo.MaxLength = 0
            colvarApoio2Ciclo.AutoIncrement = False
            colvarApoio2Ciclo.IsNullable = True
            colvarApoio2Ciclo.IsPrimaryKey = False
            colvarApoio2Ciclo.IsForeignKey = False
            colvarApoio2Ciclo.IsReadOnly = False
            schema.Columns.Add(colvarApoio2Ciclo)

            ' Apoio3Ciclo is a nullable Int32 in the Apoio run.
            Dim colvarApoio3Ciclo As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarApoio3Ciclo.ColumnName = "Apoio3Ciclo"
            colvarApoio3Ciclo.DataType = DbType.Int32
            colvarApoio3Ciclo.MaxLength = 0
            colvarApoio3Ciclo.AutoIncrement = False
            colvarApoio3Ciclo.IsNullable = True
            colvarApoio3Ciclo.IsPrimaryKey = False
            colvarApoio3Ciclo.IsForeignKey = False
            colvarApoio3Ciclo.IsReadOnly = False
            schema.Columns.Add(colvarApoio3Ciclo)

            ' ApoioSec is the last nullable Int32 of the Apoio run.
            Dim colvarApoioSec As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarApoioSec.ColumnName = "ApoioSec"
            colvarApoioSec.DataType = DbType.Int32
            colvarApoioSec.MaxLength = 0
            colvarApoioSec.AutoIncrement = False
            colvarApoioSec.IsNullable = True
            colvarApoioSec.IsPrimaryKey = False
            colvarApoioSec.IsForeignKey = False
            colvarApoioSec.IsReadOnly = False
            schema.Columns.Add(colvarApoioSec)

            ' InicioContrato is a nullable DateTime. Nothing in the schema requires it to precede
            ' TermoContrato.
            Dim colvarInicioContrato As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarInicioContrato.ColumnName = "InicioContrato"
            colvarInicioContrato.DataType = DbType.DateTime
            colvarInicioContrato.MaxLength = 0
            colvarInicioContrato.AutoIncrement = False
            colvarInicioContrato.IsNullable = True
            colvarInicioContrato.IsPrimaryKey = False
            colvarInicioContrato.IsForeignKey = False
            colvarInicioContrato.IsReadOnly = False
            schema.Columns.Add(colvarInicioContrato)

            ' TermoContrato is a nullable DateTime, so a row can have a start date without an end
            ' date.
            Dim colvarTermoContrato As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTermoContrato.ColumnName = "TermoContrato"
            colvarTermoContrato.DataType = DbType.DateTime
            colvarTermoContrato.MaxLength = 0
            colvarTermoContrato.AutoIncrement = False
            colvarTermoContrato.IsNullable = True
            colvarTermoContrato.IsPrimaryKey = False
            colvarTermoContrato.IsForeignKey = False
            colvarTermoContrato.IsReadOnly = False
            schema.Columns.Add(colvarTermoContrato)

            ' CodProvimentoME is non-Unicode text of up to 50 characters, held apart from the
            ' Int32 column Provimento.
            Dim colvarCodProvimentoME As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarCodProvimentoME.ColumnName = "CodProvimentoME"
            colvarCodProvimentoME.DataType = DbType.AnsiString
            colvarCodProvimentoME.MaxLength = 50
            colvarCodProvimentoME.AutoIncrement = False
            colvarCodProvimentoME.IsNullable = True
            colvarCodProvimentoME.IsPrimaryKey = False
            colvarCodProvimentoME.IsForeignKey = False
            colvarCodProvimentoME.IsReadOnly = False
            schema.Columns.Add(colvarCodProvimentoME)

            ' IDNovaCategoriaME is a nullable Int32. It is independent of ID_Categoria, since no
            ' relation is declared.
            Dim colvarIDNovaCategoriaME As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarIDNovaCategoriaME.ColumnName = "IDNovaCategoriaME"
            colvarIDNovaCategoriaME.DataType = DbType.Int32
            colvarIDNovaCategoriaME.MaxLength = 0
            colvarIDNovaCategoriaME.AutoIncrement = False
            colvarIDNovaCategoriaME.IsNullable = True
            colvarIDNovaCategoriaME.IsPrimaryKey = False
            colvarIDNovaCategoriaME.IsForeignKey = False
            colvarIDNovaCategoriaME.IsReadOnly = False
            schema.Columns.Add(colvarIDNovaCategoriaME)

            ' VencBaseNovaCategoriaME is a Double, so fractional amounts are accepted, subject to
            ' binary rounding of values such as 0.1.
            Dim colvarVencBaseNovaCategoriaME As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarVencBaseNovaCategoriaME.ColumnName = "VencBaseNovaCategoriaME"
            colvarVencBaseNovaCategoriaME.DataType = DbType.Double
            colvarVencBaseNovaCategoriaME.MaxLength = 0
            colvarVencBaseNovaCategoriaME.AutoIncrement = False
            colvarVencBaseNovaCategoriaME.IsNullable = True
            colvarVencBaseNovaCategoriaME.IsPrimaryKey = False
            colvarVencBaseNovaCategoriaME.IsForeignKey = False
            colvarVencBaseNovaCategoriaME.IsReadOnly = False
            schema.Columns.Add(colvarVencBaseNovaCategoriaME)

            ' TaxaSSAntiga is an Int32 like TaxaSS. Both accept whole numbers only, and the schema
            ' keeps the two values unrelated.
            Dim colvarTaxaSSAntiga As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTaxaSSAntiga.ColumnName = "TaxaSSAntiga"
            colvarTaxaSSAntiga.DataType = DbType.Int32
            colvarTaxaSSAntiga.MaxLength = 0
            colvarTaxaSSAntiga.AutoIncrement = False
            colvarTaxaSSAntiga.IsNullable = True
            colvarTaxaSSAntiga.IsPrimaryKey = False
            colvarTaxaSSAntiga.IsForeignKey = False
            colvarTaxaSSAntiga.IsReadOnly = False
            schema.Columns.Add(colvarTaxaSSAntiga)

            ' TipoIdentificacao_ME is an Int32 code, paired by name only with the text column
            ' NumeroIdentificacao_ME.
            Dim colvarTipoIdentificacao_ME As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarTipoIdentificacao_ME.ColumnName = "TipoIdentificacao_ME"
            colvarTipoIdentificacao_ME.DataType = DbType.Int32
            colvarTipoIdentificacao_ME.MaxLength = 0
            colvarTipoIdentificacao_ME.AutoIncrement = False
            colvarTipoIdentificacao_ME.IsNullable = True
            colvarTipoIdentificacao_ME.IsPrimaryKey = False
            colvarTipoIdentificacao_ME.IsForeignKey = False
            colvarTipoIdentificacao_ME.IsReadOnly = False
            schema.Columns.Add(colvarTipoIdentificacao_ME)

            ' NumeroIdentificacao_ME is non-Unicode text of up to 50 characters, so leading zeros
            ' and letters are preserved.
            Dim colvarNumeroIdentificacao_ME As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarNumeroIdentificacao_ME.ColumnName = "NumeroIdentificacao_ME"
            colvarNumeroIdentificacao_ME.DataType = DbType.AnsiString
            colvarNumeroIdentificacao_ME.MaxLength = 50
            colvarNumeroIdentificacao_ME.AutoIncrement = False
            colvarNumeroIdentificacao_ME.IsNullable = True
            colvarNumeroIdentificacao_ME.IsPrimaryKey = False
            colvarNumeroIdentificacao_ME.IsForeignKey = False
            colvarNumeroIdentificacao_ME.IsReadOnly = False
            schema.Columns.Add(colvarNumeroIdentificacao_ME)

            ' VencimentoPOPH is a nullable Boolean and the last column added, so it sits at the
            ' end of the collection order.
            Dim colvarVencimentoPOPH As TableSchema.TableColumn = New TableSchema.TableColumn(schema)
            colvarVencimentoPOPH.ColumnName = "VencimentoPOPH"
            colvarVencimentoPOPH.DataType = DbType.Boolean
            colvarVencimentoPOPH.MaxLength = 0
            colvarVencimentoPOPH.AutoIncrement = False
            colvarVencimentoPOPH.IsNullable = True
            colvarVencimentoPOPH.IsPrimaryKey = False
            colvarVencimentoPOPH.IsForeignKey = False
            colvarVencimentoPOPH.IsReadOnly = False
            schema.Columns.Add(colvarVencimentoPOPH)

            ' Stores the completed table, with all 131 columns, as the class's schema. This
            ' happens only after the last Add, so whatever reads BaseSchema sees a complete column
            ' set.
            BaseSchema = schema
            ' Registers the same schema with the provider under the key Pessoal. The provider name
            ' must match the one used when constructing the table, otherwise the schema is built
            ' for one provider and registered with another.
            DataService.Providers("SubSonicProviderGestRec").AddSchema("Pessoal", schema)
        End If
    End Sub

End Class
End Namespace
