Imports System.Data.SqlClient
Imports SubSonic

Namespace DALGESTREC
    Partial Public Class Pessoal
        Inherits ActiveRecord(Of Pessoal)

#Region " Schema and Query Accessor  "

        ''' <summary>
        ''' The index accessors share one rule: each index is the column's position in the SubSonic
        ''' table schema, and that position must match the field order in the Columns structure
        ''' below. Both lists have to be edited together. If a column is inserted or removed in one
        ''' place only, every accessor after it points at the wrong column, and nothing fails at
        ''' compile time.
        ''' </summary>
        Public Shared ReadOnly Property VincColumn() As TableSchema.TableColumn
            Get
                ' Index 19 is the 20th schema entry. It lines up with Vinc as the 20th name in
                ' Columns, counting Numproc as position 0.
                Return Schema.Columns(19)
            End Get
        End Property
        ''' <summary>
        ''' These accessors hand back the shared TableSchema.TableColumn from the schema, so callers
        ''' read the column's name, type and size from one place. No column name string is repeated
        ''' here.
        ''' </summary>
        Public Shared ReadOnly Property NhsColumn() As TableSchema.TableColumn
            Get
                ' Nhs follows Vinc, so its index is 20, and Columns lists "NHS" straight after
                ' "VINC". The property is Shared, so callers read Pessoal.NhsColumn without
                ' creating a record and get the entry stored in Schema.Columns at that position.
                Return Schema.Columns(20)
            End Get
        End Property
        ''' <summary>
        ''' Each index is exactly one more than the accessor above it. A gap or a repeated number
        ''' means two accessors return the same column or one column cannot be reached.
        ''' </summary>
        Public Shared ReadOnly Property HcompletoColumn() As TableSchema.TableColumn
            Get
                ' Counting down the Columns fields from Numproc at 0 lands on "HCOMPLETO" at 21.
                ' Run that same count whenever an index here is in doubt.
                Return Schema.Columns(21)
            End Get
        End Property
        ''' <summary>
        ''' GrColumn and Columns.Gr refer to the same position, 22. The accessor returns the whole
        ''' column object, while Columns.Gr is only the bare name string used in query text.
        ''' </summary>
        Public Shared ReadOnly Property GrColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(22)
            End Get
        End Property
        ''' <summary>
        ''' Cat at 23 and Id_Categoria at 24 both return TableSchema.TableColumn. If the two numbers
        ''' were swapped, CatColumn would quietly report the ID_Categoria column and the build would
        ''' still succeed.
        ''' </summary>
        Public Shared ReadOnly Property CatColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(23)
            End Get
        End Property
        ''' <summary>
        ''' Id_Categoria sits at 24, right after Cat at 23. Both stay in the table as separate
        ''' columns, so queries can filter on either one.
        ''' </summary>
        Public Shared ReadOnly Property Id_CategoriaColumn() As TableSchema.TableColumn
            Get
                ' The string at this position in Columns is "ID_Categoria", whose case differs
                ' from the property name. The accessor goes by index only, so that spelling never
                ' affects which column it returns.
                Return Schema.Columns(24)
            End Get
        End Property
        Public Shared ReadOnly Property TabelaColumn() As TableSchema.TableColumn
            Get
                ' Tabela is position 25, the first entry after the category pair.
                Return Schema.Columns(25)
            End Get
        End Property
        Public Shared ReadOnly Property EscalaoColumn() As TableSchema.TableColumn
            Get
                ' EscalaoColumn at 26 and Escalao_SfColumn at 32 are separate columns. The shared
                ' prefix does not place them together, and six positions lie between them.
                Return Schema.Columns(26)
            End Get
        End Property
        Public Shared ReadOnly Property CfColumn() As TableSchema.TableColumn
            Get
                ' Cf is position 27. The two-letter names Cf, Gr and Dr each keep their own index
                ' and do not form a group.
                Return Schema.Columns(27)
            End Get
        End Property
        Public Shared ReadOnly Property HabilitColumn() As TableSchema.TableColumn
            Get
                ' Habilit is position 28, the field "HABILIT" in Columns.
                Return Schema.Columns(28)
            End Get
        End Property
        Public Shared ReadOnly Property NumfilColumn() As TableSchema.TableColumn
            Get
                ' Numfil at 29 and Nfildef at 30 are adjacent. A missing or extra entry between
                ' them would shift both accessors.
                Return Schema.Columns(29)
            End Get
        End Property
        Public Shared ReadOnly Property NfildefColumn() As TableSchema.TableColumn
            Get
                ' Nfildef at 30 is one after Numfil at 29, matching "NFILDEF" directly after
                ' "NUMFIL" in Columns.
                Return Schema.Columns(30)
            End Get
        End Property
        Public Shared ReadOnly Property AbonosColumn() As TableSchema.TableColumn
            Get
                ' Abonos is position 31, between Nfildef at 30 and Escalao_Sf at 32.
                Return Schema.Columns(31)
            End Get
        End Property
        Public Shared ReadOnly Property Escalao_SfColumn() As TableSchema.TableColumn
            Get
                ' Worked check: Escalao is at 26 and this is at 32, so Columns must hold exactly
                ' five names between "ESCALAO" and "ESCALAO_SF", namely CF, HABILIT, NUMFIL,
                ' NFILDEF and ABONOS.
                Return Schema.Columns(32)
            End Get
        End Property
        Public Shared ReadOnly Property NumtitColumn() As TableSchema.TableColumn
            Get
                ' Numtit is position 33.
                Return Schema.Columns(33)
            End Get
        End Property
        Public Shared ReadOnly Property DecdefColumn() As TableSchema.TableColumn
            Get
                ' Decdef is position 34, right after Numtit.
                Return Schema.Columns(34)
            End Get
        End Property
        Public Shared ReadOnly Property ConsbfColumn() As TableSchema.TableColumn
            Get
                ' Consbf is position 35.
                Return Schema.Columns(35)
            End Get
        End Property
        Public Shared ReadOnly Property RepfinColumn() As TableSchema.TableColumn
            Get
                ' Repfin at 36 is the last entry before the bank triplet that starts at 37.
                Return Schema.Columns(36)
            End Get
        End Property
        ''' <summary>
        ''' The bank fields Nib, Banco and Balcao take positions 37 to 39 in a row. Reordering them
        ''' in the database without updating these numbers would swap the values the accessors
        ''' report.
        ''' </summary>
        Public Shared ReadOnly Property NibColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(37)
            End Get
        End Property
        Public Shared ReadOnly Property BancoColumn() As TableSchema.TableColumn
            Get
                ' Banco at 38 sits in the middle of the bank triplet. Its name is the 39th field
                ' in Columns when Numproc counts as the first.
                Return Schema.Columns(38)
            End Get
        End Property
        Public Shared ReadOnly Property BalcaoColumn() As TableSchema.TableColumn
            Get
                ' Balcao at 39 closes the bank triplet, and Numero_Cga follows at 40.
                Return Schema.Columns(39)
            End Get
        End Property
        Public Shared ReadOnly Property Numero_CgaColumn() As TableSchema.TableColumn
            Get
                ' Numero_Cga is position 40. The Columns string "NUMERO_CGA" keeps the underscore,
                ' as the field name does.
                Return Schema.Columns(40)
            End Get
        End Property
        Public Shared ReadOnly Property TaxairsColumn() As TableSchema.TableColumn
            Get
                ' Taxairs at 41 is a different column from TaxaSS at 104 and TaxaSSAntiga at 127.
                Return Schema.Columns(41)
            End Get
        End Property
        Public Shared ReadOnly Property NumeroadseColumn() As TableSchema.TableColumn
            Get
                ' Numeroadse is position 42. TipoADSE at 116 is a separate column far later in the
                ' list.
                Return Schema.Columns(42)
            End Get
        End Property
        Public Shared ReadOnly Property IndiceColumn() As TableSchema.TableColumn
            Get
                ' Indice is position 43.
                Return Schema.Columns(43)
            End Get
        End Property
        Public Shared ReadOnly Property NumasspColumn() As TableSchema.TableColumn
            Get
                ' Numassp is position 44.
                Return Schema.Columns(44)
            End Get
        End Property
        Public Shared ReadOnly Property Caixa_MeColumn() As TableSchema.TableColumn
            Get
                ' Caixa_Me at 45 and Caixa_Mf at 46 are neighbours. Their names differ only in the
                ' last letter, so an off-by-one index here is easy to miss when reading.
                Return Schema.Columns(45)
            End Get
        End Property
        Public Shared ReadOnly Property Caixa_MfColumn() As TableSchema.TableColumn
            Get
                ' Caixa_Mf is 46, one past Caixa_Me at 45.
                Return Schema.Columns(46)
            End Get
        End Property
        Public Shared ReadOnly Property SeguroColumn() As TableSchema.TableColumn
            Get
                ' Seguro at 47 and SEGURO2 at 48 are adjacent, separate columns.
                Return Schema.Columns(47)
            End Get
        End Property
        Public Shared ReadOnly Property SEGURO2Column() As TableSchema.TableColumn
            Get
                ' The property name SEGURO2Column keeps the upper-case field name SEGURO2 from
                ' Columns, and the index is 48, one after Seguro.
                Return Schema.Columns(48)
            End Get
        End Property
        Public Shared ReadOnly Property SindicatoColumn() As TableSchema.TableColumn
            Get
                ' Sindicato at 49 and Num_Sindic at 50 are consecutive.
                Return Schema.Columns(49)
            End Get
        End Property
        Public Shared ReadOnly Property Num_SindicColumn() As TableSchema.TableColumn
            Get
                ' Num_Sindic at 50 is the last entry before the date triplets begin at 51.
                Return Schema.Columns(50)
            End Get
        End Property
        ''' <summary>
        ''' Datatc, Datasai and Datainic (51 to 53) and DATATC1, DATASAI1 and DATAINIC1 (54 to 56)
        ''' are two ordered triplets. In each set the second triplet is three positions after the
        ''' first.
        ''' </summary>
        Public Shared ReadOnly Property DatatcColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(51)
            End Get
        End Property
        Public Shared ReadOnly Property DatasaiColumn() As TableSchema.TableColumn
            Get
                ' Worked check of the triplet rule: Datasai is 51 + 1 = 52, and its counterpart
                ' DATASAI1 is 52 + 3 = 55.
                Return Schema.Columns(52)
            End Get
        End Property
        Public Shared ReadOnly Property DatainicColumn() As TableSchema.TableColumn
            Get
                ' Datainic at 53 ends the first triplet. Its counterpart DATAINIC1 is at 56.
                Return Schema.Columns(53)
            End Get
        End Property
        ''' <summary>
        ''' The upper-case property name follows the database name DATATC1 in Columns, not the
        ''' mixed-case style of the other accessors. Renaming the property would break callers that
        ''' use the current name.
        ''' </summary>
        Public Shared ReadOnly Property DATATC1Column() As TableSchema.TableColumn
            Get
                Return Schema.Columns(54)
            End Get
        End Property
        Public Shared ReadOnly Property DATASAI1Column() As TableSchema.TableColumn
            Get
                ' DATASAI1 at 55 is three after Datasai at 52.
                Return Schema.Columns(55)
            End Get
        End Property
        Public Shared ReadOnly Property DATAINIC1Column() As TableSchema.TableColumn
            Get
                ' DATAINIC1 at 56 closes the second triplet. The next entry, Situac at 57, starts
                ' unrelated fields.
                Return Schema.Columns(56)
            End Get
        End Property
        Public Shared ReadOnly Property SituacColumn() As TableSchema.TableColumn
            Get
                ' SituacColumn at 57 and SituacaoColumn at 95 are two separate columns with
                ' similar names. Code that filters on one gets no value from the other.
                Return Schema.Columns(57)
            End Get
        End Property
        Public Shared ReadOnly Property ObsColumn() As TableSchema.TableColumn
            Get
                ' Obs is position 58.
                Return Schema.Columns(58)
            End Get
        End Property
        Public Shared ReadOnly Property Id_EstadoCivilColumn() As TableSchema.TableColumn
            Get
                ' Id_EstadoCivil at 59 starts the run of four ID columns that ends at
                ' Id_FuncResponsavel, 62. Each string in Columns spells the prefix "ID_".
                Return Schema.Columns(59)
            End Get
        End Property
        Public Shared ReadOnly Property Id_CodPostalColumn() As TableSchema.TableColumn
            Get
                ' Id_CodPostal at 60 is a separate column from Codpost, the "CODPOST" name at
                ' position 6 in Columns.
                Return Schema.Columns(60)
            End Get
        End Property
        Public Shared ReadOnly Property Id_ArquivoColumn() As TableSchema.TableColumn
            Get
                ' Id_Arquivo at 61 is separate from Arquivo at position 12 and from NumArquivo at
                ' 109.
                Return Schema.Columns(61)
            End Get
        End Property
        Public Shared ReadOnly Property Id_FuncResponsavelColumn() As TableSchema.TableColumn
            Get
                ' Id_FuncResponsavel at 62 is the last of the upper-case-prefixed ID names. From
                ' 63 on, the strings use mixed case.
                Return Schema.Columns(62)
            End Get
        End Property
        Public Shared ReadOnly Property ActivoColumn() As TableSchema.TableColumn
            Get
                ' Activo at 63 is the first of the mixed-case names in Columns.
                Return Schema.Columns(63)
            End Get
        End Property
        Public Shared ReadOnly Property ExtraColumn() As TableSchema.TableColumn
            Get
                ' Extra is position 64.
                Return Schema.Columns(64)
            End Get
        End Property
        Public Shared ReadOnly Property PertenceEscolaColumn() As TableSchema.TableColumn
            Get
                ' PertenceEscola at 65 and PertenceZona at 66 are consecutive.
                Return Schema.Columns(65)
            End Get
        End Property
        Public Shared ReadOnly Property PertenceZonaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(66)
            End Get
        End Property
        Public Shared ReadOnly Property DestacadoColumn() As TableSchema.TableColumn
            Get
                ' Destacado at 67 and Requisitado at 68 are consecutive.
                Return Schema.Columns(67)
            End Get
        End Property
        Public Shared ReadOnly Property RequisitadoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(68)
            End Get
        End Property
        Public Shared ReadOnly Property OndeEscolaColumn() As TableSchema.TableColumn
            Get
                ' OndeEscola at 69 and OndeSituacao at 70 are a pair. EscolaColumn at 94 and
                ' SituacaoColumn at 95 are separate columns.
                Return Schema.Columns(69)
            End Get
        End Property
        Public Shared ReadOnly Property OndeSituacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(70)
            End Get
        End Property
        Public Shared ReadOnly Property DataConcProfColumn() As TableSchema.TableColumn
            Get
                ' DataConcProf is position 71.
                Return Schema.Columns(71)
            End Get
        End Property
        Public Shared ReadOnly Property IDEscalaoGrupoColumn() As TableSchema.TableColumn
            Get
                ' IDEscalaoGrupo at 72 writes "ID" with no underscore. The string in Columns
                ' matches that spelling exactly.
                Return Schema.Columns(72)
            End Get
        End Property
        Public Shared ReadOnly Property DrColumn() As TableSchema.TableColumn
            Get
                ' DrColumn at 73 begins a group: DataDR at 74 and ClassifDR at 75 follow directly.
                Return Schema.Columns(73)
            End Get
        End Property
        Public Shared ReadOnly Property DataDRColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(74)
            End Get
        End Property
        Public Shared ReadOnly Property ClassifDRColumn() As TableSchema.TableColumn
            Get
                ' ClassifDR at 75 ends the Dr group, and ProcessoTransferido follows at 76.
                Return Schema.Columns(75)
            End Get
        End Property
        Public Shared ReadOnly Property ProcessoTransferidoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(76)
            End Get
        End Property
        Public Shared ReadOnly Property ExoneracaoDRColumn() As TableSchema.TableColumn
            Get
                ' ExoneracaoDR at 77 comes before Exoneracao at 78, but the retirement pair runs
                ' the other way, with AposentacaoDR at 79 before AposentacaoData at 80. Follow the
                ' list as written rather than a naming pattern.
                Return Schema.Columns(77)
            End Get
        End Property
        Public Shared ReadOnly Property ExoneracaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(78)
            End Get
        End Property
        Public Shared ReadOnly Property AposentacaoDRColumn() As TableSchema.TableColumn
            Get
                ' AposentacaoDR is 79, and AposentacaoData at 80 is the next entry.
                Return Schema.Columns(79)
            End Get
        End Property
        Public Shared ReadOnly Property AposentacaoDataColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(80)
            End Get
        End Property
        Public Shared ReadOnly Property LimiteIdadeColumn() As TableSchema.TableColumn
            Get
                ' LimiteIdade is position 81, followed by Falecimento at 82.
                Return Schema.Columns(81)
            End Get
        End Property
        Public Shared ReadOnly Property FalecimentoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(82)
            End Get
        End Property
        Public Shared ReadOnly Property SegurancaSocialColumn() As TableSchema.TableColumn
            Get
                ' SegurancaSocial at 83 is separate from the DescontaSS and TaxaSS columns at 103
                ' and 104.
                Return Schema.Columns(83)
            End Get
        End Property
        Public Shared ReadOnly Property TipoContratoColumn() As TableSchema.TableColumn
            Get
                ' TipoContrato is 84. InicioContrato and TermoContrato sit later, at 122 and 123.
                Return Schema.Columns(84)
            End Get
        End Property
        Public Shared ReadOnly Property IDGrauAcademicoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(85)
            End Get
        End Property
        Public Shared ReadOnly Property VinculoColumn() As TableSchema.TableColumn
            Get
                ' Vinculo at 86, Vinc at 19 and SegundoVinculo at 110 are three distinct columns.
                ' Each accessor must keep its own index.
                Return Schema.Columns(86)
            End Get
        End Property
        ''' <summary>
        ''' Deleted at 87 is an ordinary column in this schema list. The accessor only reports its
        ''' metadata and does not decide which rows are returned.
        ''' </summary>
        Public Shared ReadOnly Property DeletedColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(87)
            End Get
        End Property
        Public Shared ReadOnly Property DataEntradaEscolaColumn() As TableSchema.TableColumn
            Get
                ' DataEntradaEscola is position 88.
                Return Schema.Columns(88)
            End Get
        End Property
        Public Shared ReadOnly Property NacionalidadeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(89)
            End Get
        End Property
        Public Shared ReadOnly Property DistritoColumn() As TableSchema.TableColumn
            Get
                ' Distrito at 90, Concelho at 91 and Freguesia at 92 are consecutive. Their order
                ' in Columns must stay the same.
                Return Schema.Columns(90)
            End Get
        End Property
        Public Shared ReadOnly Property ConcelhoColumn() As TableSchema.TableColumn
            Get
                ' Concelho is 91, between Distrito and Freguesia.
                Return Schema.Columns(91)
            End Get
        End Property
        Public Shared ReadOnly Property FreguesiaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(92)
            End Get
        End Property
        Public Shared ReadOnly Property ProvimentoColumn() As TableSchema.TableColumn
            Get
                ' Provimento at 93 is separate from CodProvimentoME at 124.
                Return Schema.Columns(93)
            End Get
        End Property
        Public Shared ReadOnly Property EscolaColumn() As TableSchema.TableColumn
            Get
                ' Escola at 94 comes right before Situacao at 95, the same order OndeEscola and
                ' OndeSituacao follow at 69 and 70.
                Return Schema.Columns(94)
            End Get
        End Property
        Public Shared ReadOnly Property SituacaoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(95)
            End Get
        End Property
        Public Shared ReadOnly Property DescricaoSituacaoColumn() As TableSchema.TableColumn
            Get
                ' DescricaoSituacao is 96, one after Situacao.
                Return Schema.Columns(96)
            End Get
        End Property
        Public Shared ReadOnly Property SubstituicaoTemporariaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(97)
            End Get
        End Property
        Public Shared ReadOnly Property AcumulacaoColumn() As TableSchema.TableColumn
            Get
                ' Acumulacao is 98, and ApoioEducativo follows at 99.
                Return Schema.Columns(98)
            End Get
        End Property
        Public Shared ReadOnly Property ApoioEducativoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(99)
            End Get
        End Property
        Public Shared ReadOnly Property HorasLectivasColumn() As TableSchema.TableColumn
            Get
                ' HorasLectivas at 100 is the first three-digit index, so this is the 101st name
                ' in Columns. HorasNLectivas follows at 101.
                Return Schema.Columns(100)
            End Get
        End Property
        Public Shared ReadOnly Property HorasNLectivasColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(101)
            End Get
        End Property
        Public Shared ReadOnly Property IDEscolaSituacaoColumn() As TableSchema.TableColumn
            Get
                ' IDEscolaSituacao is 102.
                Return Schema.Columns(102)
            End Get
        End Property
        Public Shared ReadOnly Property DescontaSSColumn() As TableSchema.TableColumn
            Get
                ' DescontaSS at 103 directly precedes TaxaSS at 104.
                Return Schema.Columns(103)
            End Get
        End Property
        ''' <summary>
        ''' TaxaSS at 104 and TaxaSSAntiga at 127 are two distinct schema columns, far apart in the
        ''' order. Each accessor must keep its own index.
        ''' </summary>
        Public Shared ReadOnly Property TaxaSSColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(104)
            End Get
        End Property
        Public Shared ReadOnly Property BIVitalicioColumn() As TableSchema.TableColumn
            Get
                ' BIVitalicio is 105.
                Return Schema.Columns(105)
            End Get
        End Property
        Public Shared ReadOnly Property TipoCarreiraColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(106)
            End Get
        End Property
        Public Shared ReadOnly Property AbonadoNestaEscolaColumn() As TableSchema.TableColumn
            Get
                ' AbonadoNestaEscola at 107 is separate from Abonos at 31.
                Return Schema.Columns(107)
            End Get
        End Property
        Public Shared ReadOnly Property TipoVencEscaloesColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(108)
            End Get
        End Property
        Public Shared ReadOnly Property NumArquivoColumn() As TableSchema.TableColumn
            Get
                ' NumArquivo is 109.
                Return Schema.Columns(109)
            End Get
        End Property
        Public Shared ReadOnly Property SegundoVinculoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(110)
            End Get
        End Property
        Public Shared ReadOnly Property CLPreColumn() As TableSchema.TableColumn
            Get
                ' CLPre through CLSec take 111 to 115, and ApoioPre through ApoioSec repeat the
                ' same order at 117 to 121. Worked check: CL2Ciclo 113 + 6 = Apoio2Ciclo 119.
                Return Schema.Columns(111)
            End Get
        End Property
        Public Shared ReadOnly Property CL1CicloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(112)
            End Get
        End Property
        Public Shared ReadOnly Property CL2CicloColumn() As TableSchema.TableColumn
            Get
                ' CL2Ciclo is 113, the middle of the CL run.
                Return Schema.Columns(113)
            End Get
        End Property
        Public Shared ReadOnly Property CL3CicloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(114)
            End Get
        End Property
        Public Shared ReadOnly Property CLSecColumn() As TableSchema.TableColumn
            Get
                ' CLSec at 115 closes the CL run, and TipoADSE at 116 separates it from the Apoio
                ' run.
                Return Schema.Columns(115)
            End Get
        End Property
        Public Shared ReadOnly Property TipoADSEColumn() As TableSchema.TableColumn
            Get
                ' TipoADSE at 116 is the single entry that keeps the CL and Apoio runs six apart
                ' rather than five.
                Return Schema.Columns(116)
            End Get
        End Property
        Public Shared ReadOnly Property ApoioPreColumn() As TableSchema.TableColumn
            Get
                ' ApoioPre at 117 is 111 + 6, matching CLPre.
                Return Schema.Columns(117)
            End Get
        End Property
        Public Shared ReadOnly Property Apoio1CicloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(118)
            End Get
        End Property
        Public Shared ReadOnly Property Apoio2CicloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(119)
            End Get
        End Property
        Public Shared ReadOnly Property Apoio3CicloColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(120)
            End Get
        End Property
        Public Shared ReadOnly Property ApoioSecColumn() As TableSchema.TableColumn
            Get
                ' ApoioSec at 121 is 115 + 6, matching CLSec.
                Return Schema.Columns(121)
            End Get
        End Property
        Public Shared ReadOnly Property InicioContratoColumn() As TableSchema.TableColumn
            Get
                ' InicioContrato at 122 and TermoContrato at 123 are consecutive.
                Return Schema.Columns(122)
            End Get
        End Property
        Public Shared ReadOnly Property TermoContratoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(123)
            End Get
        End Property
        Public Shared ReadOnly Property CodProvimentoMEColumn() As TableSchema.TableColumn
            Get
                ' CodProvimentoME at 124 starts three names ending in "ME": CodProvimentoME,
                ' IDNovaCategoriaME at 125 and VencBaseNovaCategoriaME at 126.
                Return Schema.Columns(124)
            End Get
        End Property
        Public Shared ReadOnly Property IDNovaCategoriaMEColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(125)
            End Get
        End Property
        Public Shared ReadOnly Property VencBaseNovaCategoriaMEColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(126)
            End Get
        End Property
        Public Shared ReadOnly Property TaxaSSAntigaColumn() As TableSchema.TableColumn
            Get
                ' TaxaSSAntiga is 127. Its Columns entry sits right after VencBaseNovaCategoriaME.
                Return Schema.Columns(127)
            End Get
        End Property
        Public Shared ReadOnly Property TipoIdentificacao_MeColumn() As TableSchema.TableColumn
            Get
                ' TipoIdentificacao_Me at 128 and NumeroIdentificacao_Me at 129 are a pair.
                Return Schema.Columns(128)
            End Get
        End Property
        Public Shared ReadOnly Property NumeroIdentificacao_MeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(129)
            End Get
        End Property
        ''' <summary>
        ''' This is the last accessor. Index 130 is the 131st schema column and matches
        ''' VencimentoPOPH, the last field in Columns. Any column added later goes after 130 in both
        ''' lists.
        ''' </summary>
        Public Shared ReadOnly Property VencimentoPOPHColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(130)
            End Get
        End Property
#End Region

#Region " Columns Struct  "
        ''' <summary>
        ''' Columns holds the database column names as strings. Code that builds queries or reads
        ''' values by name uses these instead of literals. Each string must match the real column
        ''' name in spelling, because it is passed through as query text.
        ''' </summary>
        Public Structure Columns

            ''' <summary>
            ''' A Visual Basic Structure must declare at least one instance member, and every other
            ''' field here is Shared. x meets that requirement. It is not a column name and is not
            ''' counted in the positions.
            ''' </summary>
            Public x As Integer
            ''' <summary>
            ''' The field order here mirrors the schema positions used by the accessors above.
            ''' Numproc is position 0, so any field's position is its distance from this line.
            ''' </summary>
            Public Shared Numproc As String = "NUMPROC"
            ''' <summary>
            ''' Nome is position 1, one after Numproc.
            ''' </summary>
            Public Shared Nome As String = "NOME"
            ''' <summary>
            ''' Sexo and Telemovel keep mixed case while most neighbours are upper case. The strings
            ''' copy the database names as they are, so the inconsistency is deliberate and should
            ''' not be normalised.
            ''' </summary>
            Public Shared Sexo As String = "Sexo"
            ''' <summary>
            ''' Data_Nas and Data_NAS1 differ in field-name case, but both strings are upper case.
            ''' Only the strings reach query text.
            ''' </summary>
            Public Shared Data_Nas As String = "DATA_NAS"
            Public Shared Data_NAS1 As String = "DATA_NAS1"
            Public Shared Morada As String = "MORADA"
            Public Shared Codpost As String = "CODPOST"
            Public Shared Telef As String = "TELEF"
            Public Shared Telemovel As String = "Telemovel"
            Public Shared Email As String = "EMAIL"
            Public Shared Numecan As String = "NUMECAN"
            ''' <summary>
            ''' Numero_Bi is position 11.
            ''' </summary>
            Public Shared Numero_Bi As String = "NUMERO_BI"
            Public Shared Arquivo As String = "ARQUIVO"
            Public Shared Data_Emi As String = "DATA_EMI"
            Public Shared Data_Val As String = "DATA_VAL"
            ''' <summary>
            ''' Data_EMI1 at 15 and Data_VAL1 at 16 repeat Data_Emi at 13 and Data_Val at 14, two
            ''' places on, the way the DATATC1 triplet repeats Datatc.
            ''' </summary>
            Public Shared Data_EMI1 As String = "DATA_EMI1"
            Public Shared Data_VAL1 As String = "DATA_VAL1"
            Public Shared Estado As String = "ESTADO"
            Public Shared Docente As String = "DOCENTE"
            ''' <summary>
            ''' VincColumn reads index 19, which must land on this field. Counting from Numproc at 0
            ''' confirms it.
            ''' </summary>
            Public Shared Vinc As String = "VINC"
            Public Shared Nhs As String = "NHS"
            Public Shared Hcompleto As String = "HCOMPLETO"
            Public Shared Gr As String = "GR"
            Public Shared Cat As String = "CAT"
            ''' <summary>
            ''' The value "ID_Categoria" differs in case from the field name Id_Categoria. The
            ''' string is what reaches the database, so the field name can change but the string
            ''' cannot without a schema change.
            ''' </summary>
            Public Shared Id_Categoria As String = "ID_Categoria"
            Public Shared Tabela As String = "TABELA"
            Public Shared Escalao As String = "ESCALAO"
            Public Shared Cf As String = "CF"
            Public Shared Habilit As String = "HABILIT"
            Public Shared Numfil As String = "NUMFIL"
            Public Shared Nfildef As String = "NFILDEF"
            Public Shared Abonos As String = "ABONOS"
            Public Shared Escalao_Sf As String = "ESCALAO_SF"
            Public Shared Numtit As String = "NUMTIT"
            Public Shared Decdef As String = "DECDEF"
            Public Shared Consbf As String = "CONSBF"
            Public Shared Repfin As String = "REPFIN"
            ''' <summary>
            ''' Nib is the 38th name, so NibColumn reads index 37.
            ''' </summary>
            Public Shared Nib As String = "NIB"
            Public Shared Banco As String = "BANCO"
            Public Shared Balcao As String = "BALCAO"
            Public Shared Numero_Cga As String = "NUMERO_CGA"
            Public Shared Taxairs As String = "TAXAIRS"
            Public Shared Numeroadse As String = "NUMEROADSE"
            Public Shared Indice As String = "INDICE"
            Public Shared Numassp As String = "NUMASSP"
            Public Shared Caixa_Me As String = "CAIXA_ME"
            Public Shared Caixa_Mf As String = "CAIXA_MF"
            Public Shared Seguro As String = "SEGURO"
            Public Shared SEGURO2 As String = "SEGURO2"
            Public Shared Sindicato As String = "SINDICATO"
            Public Shared Num_Sindic As String = "NUM_SINDIC"
            ''' <summary>
            ''' Datatc at 51 starts the first date triplet.
            ''' </summary>
            Public Shared Datatc As String = "DATATC"
            Public Shared Datasai As String = "DATASAI"
            Public Shared Datainic As String = "DATAINIC"
            Public Shared DATATC1 As String = "DATATC1"
            Public Shared DATASAI1 As String = "DATASAI1"
            Public Shared DATAINIC1 As String = "DATAINIC1"
            Public Shared Situac As String = "SITUAC"
            Public Shared Obs As String = "OBS"
            Public Shared Id_EstadoCivil As String = "ID_EstadoCivil"
            Public Shared Id_CodPostal As String = "ID_CodPostal"
            Public Shared Id_Arquivo As String = "ID_Arquivo"
            Public Shared Id_FuncResponsavel As String = "ID_FuncResponsavel"
            ''' <summary>
            ''' From Activo onward the names switch to mixed case, matching the later database
            ''' columns. Lookups that compare names exactly depend on this casing.
            ''' </summary>
            Public Shared Activo As String = "Activo"
            ''' <summary>
            ''' Extra is position 64, directly after Activo.
            ''' </summary>
            Public Shared Extra As String = "Extra"
            Public Shared PertenceEscola As String = "PertenceEscola"
            Public Shared PertenceZona As String = "PertenceZona"
            Public Shared Destacado As String = "Destacado"
            Public Shared Requisitado As String = "Requisitado"
            Public Shared OndeEscola As String = "OndeEscola"
            Public Shared OndeSituacao As String = "OndeSituacao"
            Public Shared DataConcProf As String = "DataConcProf"
            Public Shared IDEscalaoGrupo As String = "IDEscalaoGrupo"
            ''' <summary>
            ''' The field Dr maps to the upper-case column "DR", while DataDR and ClassifDR keep
            ''' their mixed-case names. Each string follows its own column, not a shared pattern.
            ''' </summary>
            Public Shared Dr As String = "DR"
            Public Shared DataDR As String = "DataDR"
            Public Shared ClassifDR As String = "ClassifDR"
            Public Shared ProcessoTransferido As String = "ProcessoTransferido"
            Public Shared ExoneracaoDR As String = "ExoneracaoDR"
            Public Shared Exoneracao As String = "Exoneracao"
            Public Shared AposentacaoDR As String = "AposentacaoDR"
            Public Shared AposentacaoData As String = "AposentacaoData"
            Public Shared LimiteIdade As String = "LimiteIdade"
            Public Shared Falecimento As String = "Falecimento"
            Public Shared SegurancaSocial As String = "SegurancaSocial"
            Public Shared TipoContrato As String = "TipoContrato"
            Public Shared IDGrauAcademico As String = "IDGrauAcademico"
            Public Shared Vinculo As String = "Vinculo"
            ''' <summary>
            ''' Deleted is at 87 in this list, the same index DeletedColumn reads.
            ''' </summary>
            Public Shared Deleted As String = "Deleted"
            Public Shared DataEntradaEscola As String = "DataEntradaEscola"
            Public Shared Nacionalidade As String = "Nacionalidade"
            Public Shared Distrito As String = "Distrito"
            Public Shared Concelho As String = "Concelho"
            Public Shared Freguesia As String = "Freguesia"
            Public Shared Provimento As String = "Provimento"
            Public Shared Escola As String = "Escola"
            Public Shared Situacao As String = "Situacao"
            Public Shared DescricaoSituacao As String = "DescricaoSituacao"
            Public Shared SubstituicaoTemporaria As String = "SubstituicaoTemporaria"
            Public Shared Acumulacao As String = "Acumulacao"
            Public Shared ApoioEducativo As String = "ApoioEducativo"
            Public Shared HorasLectivas As String = "HorasLectivas"
            Public Shared HorasNLectivas As String = "HorasNLectivas"
            Public Shared IDEscolaSituacao As String = "IDEscolaSituacao"
            Public Shared DescontaSS As String = "DescontaSS"
            ''' <summary>
            ''' TaxaSS is 104, directly after DescontaSS.
            ''' </summary>
            Public Shared TaxaSS As String = "TaxaSS"
            Public Shared BIVitalicio As String = "BIVitalicio"
            Public Shared TipoCarreira As String = "TipoCarreira"
            Public Shared AbonadoNestaEscola As String = "AbonadoNestaEscola"
            Public Shared TipoVencEscaloes As String = "TipoVencEscaloes"
            Public Shared NumArquivo As String = "NumArquivo"
            Public Shared SegundoVinculo As String = "SegundoVinculo"
            Public Shared CLPre As String = "CLPre"
            Public Shared CL1Ciclo As String = "CL1Ciclo"
            Public Shared CL2Ciclo As String = "CL2Ciclo"
            Public Shared CL3Ciclo As String = "CL3Ciclo"
            Public Shared CLSec As String = "CLSec"
            Public Shared TipoADSE As String = "TipoADSE"
            Public Shared ApoioPre As String = "ApoioPre"
            Public Shared Apoio1Ciclo As String = "Apoio1Ciclo"
            Public Shared Apoio2Ciclo As String = "Apoio2Ciclo"
            Public Shared Apoio3Ciclo As String = "Apoio3Ciclo"
            Public Shared ApoioSec As String = "ApoioSec"
            Public Shared InicioContrato As String = "InicioContrato"
            Public Shared TermoContrato As String = "TermoContrato"
            Public Shared CodProvimentoME As String = "CodProvimentoME"
            Public Shared IDNovaCategoriaME As String = "IDNovaCategoriaME"
            Public Shared VencBaseNovaCategoriaME As String = "VencBaseNovaCategoriaME"
            ''' <summary>
            ''' TaxaSSAntiga at 127 must stay in step with TaxaSSAntigaColumn. Moving it up beside
            ''' TaxaSS would shift every name in between.
            ''' </summary>
            Public Shared TaxaSSAntiga As String = "TaxaSSAntiga"
            ''' <summary>
            ''' The fields end in "_Me" but the strings end in "_ME". Only the string has to match
            ''' the database.
            ''' </summary>
            Public Shared TipoIdentificacao_Me As String = "TipoIdentificacao_ME"
            ''' <summary>
            ''' NumeroIdentificacao_Me is 129, one before VencimentoPOPH at 130.
            ''' </summary>
            Public Shared NumeroIdentificacao_Me As String = "NumeroIdentificacao_ME"
            ''' <summary>
            ''' This is the last name in the list. It pairs with VencimentoPOPHColumn at index 130,
            ''' which confirms the two lists are the same length.
            ''' </summary>
            Public Shared VencimentoPOPH As String = "VencimentoPOPH"
        End Structure

#End Region

    End Class

End Namespace
