' Exposes shared accessors that return column metadata for the IdentAluno record's table. Each
' accessor looks up a fixed, zero-based position in Schema.Columns, and the positions run from 18
' to 134 without gaps. Callers can pass the returned TableColumn objects to queries or read their
' metadata instead of spelling out column names. Nothing is cached or stored, so each getter goes
' back to Schema on every read. Every result depends on the schema listing its columns in exactly
' the order these indices assume. A nested Columns structure adds a shared string holding one
' column name.
Imports SubSonic

Namespace DALIDENT
    Partial Public Class IdentAluno
        Inherits ActiveRecord(Of IdentAluno)

        ''' <summary>
        ''' Returns position 18 of Schema.Columns, which is the nineteenth column because the
        ''' collection is zero-based. The index is hard-coded. If the table's column order changes,
        ''' this getter quietly returns a different column instead of failing.
        ''' </summary>
        Public Shared ReadOnly Property Id_Servico_SocialColumn() As TableSchema.TableColumn
            Get
                ' The lookup runs on every call and the result is not kept, so two reads give
                ' whatever Schema holds at each moment.
                Return Schema.Columns(18)
            End Get
        End Property

        ''' <summary>
        ''' Indices rise by one per property in declaration order: 19 here, 20 for the next.
        ''' Inserting a column anywhere in the table would mean shifting every later index in this
        ''' class.
        ''' </summary>
        Public Shared ReadOnly Property Id_NaturalidadeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(19)
            End Get
        End Property

        Public Shared ReadOnly Property Id_NacionalidadeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(20)
            End Get
        End Property

        ''' <summary>
        ''' Position 21. The postal-code id has its own slot, separate from the CP4, CP3 and
        ''' CPLocalidade columns at 94–99.
        ''' </summary>
        Public Shared ReadOnly Property Id_Codigo_PostalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(21)
            End Get
        End Property

        ''' <summary>
        ''' Positions 22 and 23 hold two Codigo_ columns for the student. The Codigo_ columns that
        ''' follow come in parent pairs.
        ''' </summary>
        Public Shared ReadOnly Property Codigo_DeficienciaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(22)
            End Get
        End Property

        Public Shared ReadOnly Property Codigo_TransporteColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(23)
            End Get
        End Property

        ''' <summary>
        ''' Father then mother: 24 then 25. The same order holds for the Socio pair at 26/27 and the
        ''' Prof pair at 37/38.
        ''' </summary>
        Public Shared ReadOnly Property Codigo_Nivel_PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(24)
            End Get
        End Property

        Public Shared ReadOnly Property Codigo_Nivel_MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(25)
            End Get
        End Property

        Public Shared ReadOnly Property Codigo_Socio_PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(26)
            End Get
        End Property

        Public Shared ReadOnly Property Codigo_Socio_MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(27)
            End Get
        End Property

        ''' <summary>
        ''' Positions 28 and 29 are two adjacent id columns.
        ''' </summary>
        Public Shared ReadOnly Property Id_UtilizadorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(28)
            End Get
        End Property

        Public Shared ReadOnly Property Id_PostoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(29)
            End Get
        End Property

        ''' <summary>
        ''' Data_Alt at 30 and Hora_Alt at 31 are separate columns, so a filter on one does not
        ''' constrain the other.
        ''' </summary>
        Public Shared ReadOnly Property Data_AltColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(30)
            End Get
        End Property

        Public Shared ReadOnly Property Hora_AltColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(31)
            End Get
        End Property

        ''' <summary>
        ''' Position 32. The next getter, Id_NaturalidadePais at 33, is distinct from
        ''' Id_Naturalidade at 19.
        ''' </summary>
        Public Shared ReadOnly Property Id_GrupoCulturalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(32)
            End Get
        End Property

        Public Shared ReadOnly Property Id_NaturalidadePaisColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(33)
            End Get
        End Property

        ''' <summary>
        ''' Position 34, followed by the student's Telemovel at 35. The parents' Telemovel columns
        ''' sit far later, at 59 and 60.
        ''' </summary>
        Public Shared ReadOnly Property ObservColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(34)
            End Get
        End Property

        Public Shared ReadOnly Property TelemovelColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(35)
            End Get
        End Property

        ''' <summary>
        ''' Position 36.
        ''' </summary>
        Public Shared ReadOnly Property Id_ArquivoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(36)
            End Get
        End Property

        Public Shared ReadOnly Property Codigo_Prof_PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(37)
            End Get
        End Property

        Public Shared ReadOnly Property Codigo_Prof_MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(38)
            End Get
        End Property

        ''' <summary>
        ''' Passaporte at 39 and Cedula at 40 are separate columns, apart from Id_TipoDocIdent at 61
        ''' and OutroDocIdent at 63.
        ''' </summary>
        Public Shared ReadOnly Property PassaporteColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(39)
            End Get
        End Property

        Public Shared ReadOnly Property CedulaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(40)
            End Get
        End Property

        ''' <summary>
        ''' Position 41.
        ''' </summary>
        Public Shared ReadOnly Property NElementosAgregadoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(41)
            End Get
        End Property

        ''' <summary>
        ''' NFiscal forms a trio: the student at 42, Pai at 43, Mae at 44. The parent columns sit
        ''' right after the student's.
        ''' </summary>
        Public Shared ReadOnly Property NFiscalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(42)
            End Get
        End Property

        Public Shared ReadOnly Property NFiscalPAIColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(43)
            End Get
        End Property

        Public Shared ReadOnly Property NFiscalMAEColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(44)
            End Get
        End Property

        ''' <summary>
        ''' Parent nationality columns at 45 and 46 are distinct from the student's Id_Nacionalidade
        ''' at 20.
        ''' </summary>
        Public Shared ReadOnly Property Id_Nacionalidade_PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(45)
            End Get
        End Property

        Public Shared ReadOnly Property Id_Nacionalidade_MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(46)
            End Get
        End Property

        ''' <summary>
        ''' Position 47. A second residence parish column, Id_Freguesia_Residencia_Antiga, sits at
        ''' 73, so both can be read from the same row.
        ''' </summary>
        Public Shared ReadOnly Property Id_Freguesia_ResidenciaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(47)
            End Get
        End Property

        ''' <summary>
        ''' Employment-situation pair, Pai at 48 and Mae at 49.
        ''' </summary>
        Public Shared ReadOnly Property Id_SituacaoEmp_PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(48)
            End Get
        End Property

        Public Shared ReadOnly Property Id_SituacaoEmp_MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(49)
            End Get
        End Property

        ''' <summary>
        ''' The order flips here: Mae at 50 comes before Pai at 51. Code that assumes the father's
        ''' column always has the lower index would pick the wrong one for this pair.
        ''' </summary>
        Public Shared ReadOnly Property Id_Naturalidade_MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(50)
            End Get
        End Property

        Public Shared ReadOnly Property Id_Naturalidade_PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(51)
            End Get
        End Property

        ''' <summary>
        ''' Falecido pair, back to father first: Pai at 52, Mae at 53.
        ''' </summary>
        Public Shared ReadOnly Property Falecido_PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(52)
            End Get
        End Property

        Public Shared ReadOnly Property Falecido_MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(53)
            End Get
        End Property

        ''' <summary>
        ''' Two Subsidio columns at 54 and 55.
        ''' </summary>
        Public Shared ReadOnly Property SubsidioEntidadeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(54)
            End Get
        End Property

        Public Shared ReadOnly Property SubsidioNumeroColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(55)
            End Get
        End Property

        ''' <summary>
        ''' Position 56. The other bank-related getters, Iban and Swift_Bic, are at 71 and 72.
        ''' </summary>
        Public Shared ReadOnly Property NibColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(56)
            End Get
        End Property

        ''' <summary>
        ''' Email pair at 57/58. The institutional e-mail columns are separate, at 116–118.
        ''' </summary>
        Public Shared ReadOnly Property Email_PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(57)
            End Get
        End Property

        Public Shared ReadOnly Property Email_MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(58)
            End Get
        End Property

        Public Shared ReadOnly Property Telemovel_PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(59)
            End Get
        End Property

        Public Shared ReadOnly Property Telemovel_MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(60)
            End Get
        End Property

        ''' <summary>
        ''' Document-type id for the student at 61. The parents' document-type ids are at 113 and
        ''' 114.
        ''' </summary>
        Public Shared ReadOnly Property Id_TipoDocIdentColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(61)
            End Get
        End Property

        Public Shared ReadOnly Property NArquivoMortoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(62)
            End Get
        End Property

        Public Shared ReadOnly Property OutroDocIdentColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(63)
            End Get
        End Property

        ''' <summary>
        ''' Position 64.
        ''' </summary>
        Public Shared ReadOnly Property NumeroProcessoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(64)
            End Get
        End Property

        ''' <summary>
        ''' Position 65.
        ''' </summary>
        Public Shared ReadOnly Property Fk_EscolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(65)
            End Get
        End Property

        ''' <summary>
        ''' Vaccination-related columns at 66 and 67, followed by the document validity column at
        ''' 68.
        ''' </summary>
        Public Shared ReadOnly Property BoletimVacinasActualizadoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(66)
            End Get
        End Property

        Public Shared ReadOnly Property DataProximaVacinaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(67)
            End Get
        End Property

        Public Shared ReadOnly Property ValidadeDocIdentColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(68)
            End Get
        End Property

        ''' <summary>
        ''' Employer pair, Pai at 69 and Mae at 70.
        ''' </summary>
        Public Shared ReadOnly Property EntidadeEmpregadoraPaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(69)
            End Get
        End Property

        Public Shared ReadOnly Property EntidadeEmpregadoraMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(70)
            End Get
        End Property

        Public Shared ReadOnly Property IbanColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(71)
            End Get
        End Property

        Public Shared ReadOnly Property Swift_BicColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(72)
            End Get
        End Property

        Public Shared ReadOnly Property Id_Freguesia_Residencia_AntigaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(73)
            End Get
        End Property

        ''' <summary>
        ''' Birth-place hierarchy at 74–76 (Provincia, Municipio, Comuna). The residence hierarchy
        ''' follows at 77–79 in the same order, so each level's residence index is its birth index
        ''' plus 3: for example, Municipio is 75 and MunicipioResidencia is 78.
        ''' </summary>
        Public Shared ReadOnly Property Fk_ProvinciaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(74)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_MunicipioColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(75)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ComunaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(76)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ProvinciaResidenciaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(77)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_MunicipioResidenciaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(78)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ComunaResidenciaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(79)
            End Get
        End Property

        ''' <summary>
        ''' Position 80.
        ''' </summary>
        Public Shared ReadOnly Property NomeAbreviadoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(80)
            End Get
        End Property

        ''' <summary>
        ''' The student's NumIDAngola is at 81. The parents' are at 83 and 84, with Residencia2 at
        ''' 82 between them.
        ''' </summary>
        Public Shared ReadOnly Property NumIDAngolaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(81)
            End Get
        End Property

        Public Shared ReadOnly Property Residencia2Column() As TableSchema.TableColumn
            Get
                Return Schema.Columns(82)
            End Get
        End Property

        Public Shared ReadOnly Property NumIDAngolaPaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(83)
            End Get
        End Property

        Public Shared ReadOnly Property NumIDAngolaMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(84)
            End Get
        End Property

        ''' <summary>
        ''' Audit block at 85–90 in three created/modified/deleted pairs, with the timestamp (…On)
        ''' before the actor (…By) in each pair.
        ''' </summary>
        Public Shared ReadOnly Property CreatedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(85)
            End Get
        End Property

        Public Shared ReadOnly Property CreatedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(86)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(87)
            End Get
        End Property

        Public Shared ReadOnly Property ModifiedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(88)
            End Get
        End Property

        ''' <summary>
        ''' DeletedOn at 89 and DeletedBy at 90 are ordinary columns here. Nothing in these getters
        ''' filters rows by them.
        ''' </summary>
        Public Shared ReadOnly Property DeletedOnColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(89)
            End Get
        End Property

        Public Shared ReadOnly Property DeletedByColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(90)
            End Get
        End Property

        ''' <summary>
        ''' Position 91.
        ''' </summary>
        Public Shared ReadOnly Property ApelidoDoAlunoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(91)
            End Get
        End Property

        ''' <summary>
        ''' Parent address pair, Pai at 92 and Mae at 93.
        ''' </summary>
        Public Shared ReadOnly Property MoradaPaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(92)
            End Get
        End Property

        Public Shared ReadOnly Property MoradaMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(93)
            End Get
        End Property

        ''' <summary>
        ''' Postal-code parts alternate parent within each part: CP4 Pai 94 and Mae 95, then CP3 at
        ''' 96/97, then CPLocalidade at 98/99.
        ''' </summary>
        Public Shared ReadOnly Property CP4PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(94)
            End Get
        End Property

        Public Shared ReadOnly Property CP4MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(95)
            End Get
        End Property

        Public Shared ReadOnly Property CP3PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(96)
            End Get
        End Property

        Public Shared ReadOnly Property CP3MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(97)
            End Get
        End Property

        Public Shared ReadOnly Property CPLocalidadePaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(98)
            End Get
        End Property

        Public Shared ReadOnly Property CPLocalidadeMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(99)
            End Get
        End Property

        ''' <summary>
        ''' Position 100.
        ''' </summary>
        Public Shared ReadOnly Property NumSigoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(100)
            End Get
        End Property

        ''' <summary>
        ''' Parent place hierarchy at 101–106 is grouped by level, with Pai before Mae at each
        ''' level. Provincia is 101/102, Municipio 103/104 and Comuna 105/106. This is not the same
        ''' layout as the student's block at 74–79.
        ''' </summary>
        Public Shared ReadOnly Property Fk_ProvinciaPaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(101)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ProvinciaMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(102)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_MunicipioPaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(103)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_MunicipioMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(104)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ComunaPaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(105)
            End Get
        End Property

        Public Shared ReadOnly Property Fk_ComunaMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(106)
            End Get
        End Property

        ''' <summary>
        ''' Birth-date pair at 107/108.
        ''' </summary>
        Public Shared ReadOnly Property DataNascimento_PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(107)
            End Get
        End Property

        Public Shared ReadOnly Property DataNascimento_MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(108)
            End Get
        End Property

        ''' <summary>
        ''' Parent identity-document pair at 109/110, with the parents' document-type ids two slots
        ''' later at 113/114.
        ''' </summary>
        Public Shared ReadOnly Property DocIdent_PaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(109)
            End Get
        End Property

        Public Shared ReadOnly Property DocIdent_MaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(110)
            End Get
        End Property

        ''' <summary>
        ''' Sexo pair at 111/112.
        ''' </summary>
        Public Shared ReadOnly Property SexoPaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(111)
            End Get
        End Property

        Public Shared ReadOnly Property SexoMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(112)
            End Get
        End Property

        Public Shared ReadOnly Property IdTipoDocPaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(113)
            End Get
        End Property

        Public Shared ReadOnly Property IdTipoDocMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(114)
            End Get
        End Property

        ''' <summary>
        ''' Position 115. A related flag, AnonimizarIgefe, sits at 134.
        ''' </summary>
        Public Shared ReadOnly Property Id_IgefeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(115)
            End Get
        End Property

        ''' <summary>
        ''' Institutional e-mail trio: the student at 116, Pai at 117, Mae at 118.
        ''' </summary>
        Public Shared ReadOnly Property EmailInstitucionalColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(116)
            End Get
        End Property

        Public Shared ReadOnly Property EmailInstitucionalPaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(117)
            End Get
        End Property

        Public Shared ReadOnly Property EmailInstitucionalMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(118)
            End Get
        End Property

        ''' <summary>
        ''' Mae comes first again: MaeAntigaAluna at 119, PaiAntigoAluno at 120.
        ''' </summary>
        Public Shared ReadOnly Property MaeAntigaAlunaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(119)
            End Get
        End Property

        Public Shared ReadOnly Property PaiAntigoAlunoColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(120)
            End Get
        End Property

        ''' <summary>
        ''' Position 121.
        ''' </summary>
        Public Shared ReadOnly Property MaeNomeSolteiraColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(121)
            End Get
        End Property

        ''' <summary>
        ''' Grouped by parent, not by kind: NissPai 122, SnsPai 123, NissMae 124, SnsMae 125. The
        ''' Niss column for a parent is its Sns index minus 1.
        ''' </summary>
        Public Shared ReadOnly Property NissPaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(122)
            End Get
        End Property

        Public Shared ReadOnly Property SnsPaiColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(123)
            End Get
        End Property

        Public Shared ReadOnly Property NissMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(124)
            End Get
        End Property

        Public Shared ReadOnly Property SnsMaeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(125)
            End Get
        End Property

        ''' <summary>
        ''' Positions 126 through 130 are five separate identifier columns.
        ''' </summary>
        Public Shared ReadOnly Property NumUnicoMISIColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(126)
            End Get
        End Property

        ''' <summary>
        ''' Position 127.
        ''' </summary>
        Public Shared ReadOnly Property MyBrivozaIDColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(127)
            End Get
        End Property

        Public Shared ReadOnly Property CartaoAlunoCorColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(128)
            End Get
        End Property

        Public Shared ReadOnly Property Id_E360Column() As TableSchema.TableColumn
            Get
                Return Schema.Columns(129)
            End Get
        End Property

        Public Shared ReadOnly Property Id_SigaColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(130)
            End Get
        End Property

        ''' <summary>
        ''' Three Macau columns at 131–133, with the BIR value at 131 and its validity at 132.
        ''' </summary>
        Public Shared ReadOnly Property Macau_BirColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(131)
            End Get
        End Property

        Public Shared ReadOnly Property Macau_BIRValidadeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(132)
            End Get
        End Property

        Public Shared ReadOnly Property Macau_DsedjColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(133)
            End Get
        End Property

        ''' <summary>
        ''' Position 134 is the highest index read here, so the schema must expose at least 135
        ''' columns. With fewer, this getter hits an out-of-range error from the collection, while
        ''' lower-index getters may still succeed.
        ''' </summary>
        Public Shared ReadOnly Property AnonimizarIgefeColumn() As TableSchema.TableColumn
            Get
                Return Schema.Columns(134)
            End Get
        End Property

#Region "Schema and Query Accessor"

        Partial Public Structure Columns
            ''' <summary>
            ''' An instance field, so every Columns value carries it, starting at 0. No code in this
            ''' class reads or assigns it.
            ''' </summary>
            Public x As Integer
            ''' <summary>
            ''' A Shared field, so it is read as Columns.MyCascaisID without an instance. Because it
            ''' is neither Const nor ReadOnly, any code with access can reassign the text at run
            ''' time. The literal is matched as written. No getter in this class is named after it,
            ''' and it is not tied to the column at position 127.
            ''' </summary>
            Public Shared MyCascaisID As String = "MyCascaisID"
        End Structure

#End Region

    End Class
End Namespace
