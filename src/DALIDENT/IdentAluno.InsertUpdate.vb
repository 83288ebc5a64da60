Imports System.Xml.Serialization
Imports SubSonic

Namespace DALIDENT
Partial Public Class IdentAluno
	Inherits SubSonic.ActiveRecord(Of IdentAluno)

#Region ".ctors and Default Settings"

	''' <summary>
	''' Builds and saves a new row from one argument per column. DateTime and Boolean arguments are
	''' value types, so this method always writes a value to Macau_BIRValidade and AnonimizarIgefe
	''' and never leaves them NULL. A caller with no date still has to pass one. String arguments
	''' may be Nothing. The argument list must stay in step with Update, which takes the same fields
	''' after the key.
	''' </summary>
	Public Shared Sub Insert(ByVal varNome As String, ByVal varPai As String, ByVal varMae As String, ByVal varSexo As String, ByVal varNascimento As DateTime, ByVal varBi As Int32, ByVal varData_Bi As DateTime, ByVal varResidencia As String, ByVal varTELEFONE1 As String, ByVal varTELEFONE2 As String, ByVal varTELEFONE3 As String, ByVal varFax As String, ByVal varEmail As String, ByVal varDeslocado As Boolean, ByVal varTempo_Percurso As Int32, ByVal varN_Benef As String, ByVal varFotografia As Boolean, ByVal varId_Servico_Social As Int32, ByVal varId_Naturalidade As Int32, ByVal varId_Nacionalidade As Int32, ByVal varId_Codigo_Postal As Int32, ByVal varCodigo_Deficiencia As Int32, ByVal varCodigo_Transporte As Int32, ByVal varCodigo_Nivel_Pai As Int32, ByVal varCodigo_Nivel_Mae As Int32, ByVal varCodigo_Socio_Pai As Int32, ByVal varCodigo_Socio_Mae As Int32, ByVal varId_Utilizador As Int32, ByVal varId_Posto As Int32, ByVal varData_Alt As DateTime, ByVal varHora_Alt As DateTime, ByVal varId_GrupoCultural As Int32, ByVal varId_NaturalidadePais As Int32, ByVal varObserv As String, ByVal varTelemovel As String, ByVal varId_Arquivo As Int32, ByVal varCodigo_Prof_Pai As Int32, ByVal varCodigo_Prof_Mae As Int32, ByVal varPassaporte As String, ByVal varCedula As String, ByVal varNElementosAgregado As Int32, ByVal varNFiscal As Int32, ByVal varNFiscalPAI As Int32, ByVal varNFiscalMAE As Int32, ByVal varId_Nacionalidade_Pai As Int32, ByVal varId_Nacionalidade_Mae As Int32, ByVal varId_Freguesia_Residencia As Int32, ByVal varId_SituacaoEmp_Pai As Int32, ByVal varId_SituacaoEmp_Mae As Int32, ByVal varId_Naturalidade_Mae As Int32, ByVal varId_Naturalidade_Pai As Int32, ByVal varFalecido_Pai As Boolean, ByVal varFalecido_Mae As Boolean, ByVal varSubsidioEntidade As Int32, ByVal varSubsidioNumero As String, ByVal varNib As String, ByVal varEmail_Pai As String, ByVal varEmail_Mae As String, ByVal varTelemovel_Pai As String, ByVal varTelemovel_Mae As String, ByVal varId_TipoDocIdent As Int32, ByVal varNArquivoMorto As String, ByVal varOutroDocIdent As String, ByVal varNumeroProcesso As Int32, ByVal varFk_Escola As Int32, ByVal varBoletimVacinasActualizado As Boolean, ByVal varDataProximaVacina As DateTime, ByVal varValidadeDocIdent As DateTime, ByVal varEntidadeEmpregadoraPai As String, ByVal varEntidadeEmpregadoraMae As String, ByVal varIban As String, ByVal varSwift_Bic As String, ByVal varId_Freguesia_Residencia_Antiga As Int32, ByVal varFk_Provincia As Int32, ByVal varFk_Municipio As Int32, ByVal varFk_Comuna As Int32, ByVal varFk_ProvinciaResidencia As Int32, ByVal varFk_MunicipioResidencia As Int32, ByVal varFk_ComunaResidencia As Int32, ByVal varNomeAbreviado As String, ByVal varNumIDAngola As String, ByVal varResidencia2 As String, ByVal varNumIDAngolaPai As String, ByVal varNumIDAngolaMae As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String, ByVal varApelidoDoAluno As String, ByVal varMoradaPai As String, ByVal varMoradaMae As String, ByVal varCP4Pai As String, ByVal varCP4Mae As String, ByVal varCP3Pai As String, ByVal varCP3Mae As String, ByVal varCPLocalidadePai As String, ByVal varCPLocalidadeMae As String, ByVal varNumSigo As String, ByVal varFk_ProvinciaPai As Int32, ByVal varFk_ProvinciaMae As Int32, ByVal varFk_MunicipioPai As Int32, ByVal varFk_MunicipioMae As Int32, ByVal varFk_ComunaPai As Int32, ByVal varFk_ComunaMae As Int32, ByVal varDataNascimento_Pai As DateTime, ByVal varDataNascimento_Mae As DateTime, ByVal varDocIdent_Pai As String, ByVal varDocIdent_Mae As String, ByVal varSexoPai As String, ByVal varSexoMae As String, ByVal varIdTipoDocPai As Int32, ByVal varIdTipoDocMae As Int32, ByVal varId_Igefe As String, ByVal varEmailInstitucional As String, ByVal varEmailInstitucionalPai As String, ByVal varEmailInstitucionalMae As String, ByVal varMaeAntigaAluna As Boolean, ByVal varPaiAntigoAluno As Boolean, ByVal varMaeNomeSolteira As String, ByVal varNissPai As String, ByVal varSnsPai As String, ByVal varNissMae As String, ByVal varSnsMae As String, ByVal varNumUnicoMISI As String, ByVal varMyCascaisID As String, ByVal varCartaoAlunoCor As String, ByVal varId_E360 As String, ByVal varId_Siga As String, ByVal varMacau_Bir As String, ByVal varMacau_BIRValidade As DateTime, ByVal varMacau_Dsedj As String, ByVal varAnonimizarIgefe As Boolean)
		' Nothing here sets IsNew, so the new object keeps its new-record state and the Save call
		' at the end inserts a row. Update differs only by setting IsNew to False before it saves.
		Dim newItem As New IdentAluno()
		newItem.Nome = varNome
		newItem.Pai = varPai
		newItem.Mae = varMae
		newItem.Sexo = varSexo
		newItem.Nascimento = varNascimento
		' Bi is Int32, so a caller cannot pass Nothing to mean no number. In Visual Basic, Nothing
		' for an Int32 argument arrives as 0, and that 0 is handed to the setter as it is.
		newItem.Bi = varBi
		newItem.Data_Bi = varData_Bi
		newItem.Residencia = varResidencia
		newItem.TELEFONE1 = varTELEFONE1
		newItem.TELEFONE2 = varTELEFONE2
		newItem.TELEFONE3 = varTELEFONE3
		newItem.Fax = varFax
		newItem.Email = varEmail
		newItem.Deslocado = varDeslocado
		newItem.Tempo_Percurso = varTempo_Percurso
		newItem.N_Benef = varN_Benef
		newItem.Fotografia = varFotografia
		' The same holds for every Int32 id and code argument from here on. A missing reference
		' must still be passed as some number, and this method sends it to the setter with no
		' check against any other table.
		newItem.Id_Servico_Social = varId_Servico_Social
		newItem.Id_Naturalidade = varId_Naturalidade
		newItem.Id_Nacionalidade = varId_Nacionalidade
		newItem.Id_Codigo_Postal = varId_Codigo_Postal
		newItem.Codigo_Deficiencia = varCodigo_Deficiencia
		newItem.Codigo_Transporte = varCodigo_Transporte
		newItem.Codigo_Nivel_Pai = varCodigo_Nivel_Pai
		newItem.Codigo_Nivel_Mae = varCodigo_Nivel_Mae
		newItem.Codigo_Socio_Pai = varCodigo_Socio_Pai
		newItem.Codigo_Socio_Mae = varCodigo_Socio_Mae
		' Id_Utilizador is stored as passed and is separate from the user name handed to Save
		' below.
		newItem.Id_Utilizador = varId_Utilizador
		newItem.Id_Posto = varId_Posto
		' Data_Alt and Hora_Alt are two separate DateTime arguments and are stored separately.
		' Nothing here derives one from the other or from the current clock.
		newItem.Data_Alt = varData_Alt
		newItem.Hora_Alt = varHora_Alt
		newItem.Id_GrupoCultural = varId_GrupoCultural
		newItem.Id_NaturalidadePais = varId_NaturalidadePais
		newItem.Observ = varObserv
		newItem.Telemovel = varTelemovel
		newItem.Id_Arquivo = varId_Arquivo
		newItem.Codigo_Prof_Pai = varCodigo_Prof_Pai
		newItem.Codigo_Prof_Mae = varCodigo_Prof_Mae
		newItem.Passaporte = varPassaporte
		newItem.Cedula = varCedula
		newItem.NElementosAgregado = varNElementosAgregado
		' NFiscal and the two parent numbers after it are Int32. Any leading zeros in the caller's
		' text are gone before the value reaches this method, and a value above 2,147,483,647
		' cannot be passed at all.
		newItem.NFiscal = varNFiscal
		newItem.NFiscalPAI = varNFiscalPAI
		newItem.NFiscalMAE = varNFiscalMAE
		newItem.Id_Nacionalidade_Pai = varId_Nacionalidade_Pai
		newItem.Id_Nacionalidade_Mae = varId_Nacionalidade_Mae
		newItem.Id_Freguesia_Residencia = varId_Freguesia_Residencia
		newItem.Id_SituacaoEmp_Pai = varId_SituacaoEmp_Pai
		newItem.Id_SituacaoEmp_Mae = varId_SituacaoEmp_Mae
		newItem.Id_Naturalidade_Mae = varId_Naturalidade_Mae
		newItem.Id_Naturalidade_Pai = varId_Naturalidade_Pai
		newItem.Falecido_Pai = varFalecido_Pai
		newItem.Falecido_Mae = varFalecido_Mae
		newItem.SubsidioEntidade = varSubsidioEntidade
		newItem.SubsidioNumero = varSubsidioNumero
		newItem.Nib = varNib
		newItem.Email_Pai = varEmail_Pai
		newItem.Email_Mae = varEmail_Mae
		newItem.Telemovel_Pai = varTelemovel_Pai
		newItem.Telemovel_Mae = varTelemovel_Mae
		newItem.Id_TipoDocIdent = varId_TipoDocIdent
		newItem.NArquivoMorto = varNArquivoMorto
		newItem.OutroDocIdent = varOutroDocIdent
		newItem.NumeroProcesso = varNumeroProcesso
		newItem.Fk_Escola = varFk_Escola
		newItem.BoletimVacinasActualizado = varBoletimVacinasActualizado
		newItem.DataProximaVacina = varDataProximaVacina
		newItem.ValidadeDocIdent = varValidadeDocIdent
		newItem.EntidadeEmpregadoraPai = varEntidadeEmpregadoraPai
		newItem.EntidadeEmpregadoraMae = varEntidadeEmpregadoraMae
		newItem.Iban = varIban
		newItem.Swift_Bic = varSwift_Bic
		newItem.Id_Freguesia_Residencia_Antiga = varId_Freguesia_Residencia_Antiga
		newItem.Fk_Provincia = varFk_Provincia
		newItem.Fk_Municipio = varFk_Municipio
		newItem.Fk_Comuna = varFk_Comuna
		newItem.Fk_ProvinciaResidencia = varFk_ProvinciaResidencia
		newItem.Fk_MunicipioResidencia = varFk_MunicipioResidencia
		newItem.Fk_ComunaResidencia = varFk_ComunaResidencia
		newItem.NomeAbreviado = varNomeAbreviado
		newItem.NumIDAngola = varNumIDAngola
		newItem.Residencia2 = varResidencia2
		newItem.NumIDAngolaPai = varNumIDAngolaPai
		newItem.NumIDAngolaMae = varNumIDAngolaMae
		' The audit columns take the caller's values here; the name passed to Save at the end is a
		' separate argument.
		newItem.CreatedOn = varCreatedOn
		newItem.CreatedBy = varCreatedBy
		newItem.ModifiedOn = varModifiedOn
		newItem.ModifiedBy = varModifiedBy
		newItem.DeletedOn = varDeletedOn
		newItem.DeletedBy = varDeletedBy
		newItem.ApelidoDoAluno = varApelidoDoAluno
		newItem.MoradaPai = varMoradaPai
		newItem.MoradaMae = varMoradaMae
		newItem.CP4Pai = varCP4Pai
		newItem.CP4Mae = varCP4Mae
		newItem.CP3Pai = varCP3Pai
		newItem.CP3Mae = varCP3Mae
		newItem.CPLocalidadePai = varCPLocalidadePai
		newItem.CPLocalidadeMae = varCPLocalidadeMae
		newItem.NumSigo = varNumSigo
		newItem.Fk_ProvinciaPai = varFk_ProvinciaPai
		newItem.Fk_ProvinciaMae = varFk_ProvinciaMae
		newItem.Fk_MunicipioPai = varFk_MunicipioPai
		newItem.Fk_MunicipioMae = varFk_MunicipioMae
		newItem.Fk_ComunaPai = varFk_ComunaPai
		newItem.Fk_ComunaMae = varFk_ComunaMae
		newItem.DataNascimento_Pai = varDataNascimento_Pai
		newItem.DataNascimento_Mae = varDataNascimento_Mae
		newItem.DocIdent_Pai = varDocIdent_Pai
		newItem.DocIdent_Mae = varDocIdent_Mae
		newItem.SexoPai = varSexoPai
		newItem.SexoMae = varSexoMae
		newItem.IdTipoDocPai = varIdTipoDocPai
		newItem.IdTipoDocMae = varIdTipoDocMae
		newItem.Id_Igefe = varId_Igefe
		newItem.EmailInstitucional = varEmailInstitucional
		newItem.EmailInstitucionalPai = varEmailInstitucionalPai
		newItem.EmailInstitucionalMae = varEmailInstitucionalMae
		' MaeAntigaAluna and PaiAntigoAluno are Boolean arguments, so a caller has no way to say
		' unknown. False is passed to the setter as a plain value.
		newItem.MaeAntigaAluna = varMaeAntigaAluna
		newItem.PaiAntigoAluno = varPaiAntigoAluno
		newItem.MaeNomeSolteira = varMaeNomeSolteira
		newItem.NissPai = varNissPai
		newItem.SnsPai = varSnsPai
		newItem.NissMae = varNissMae
		newItem.SnsMae = varSnsMae
		newItem.NumUnicoMISI = varNumUnicoMISI
		newItem.MyCascaisID = varMyCascaisID
		newItem.CartaoAlunoCor = varCartaoAlunoCor
		newItem.Id_E360 = varId_E360
		newItem.Id_Siga = varId_Siga
		newItem.Macau_Bir = varMacau_Bir
		' The setter writes whatever date arrives. If a caller passes Nothing, Visual Basic turns
		' it into DateTime.MinValue, 1 January of year 1, and that date is what goes to the
		' setter. Reading the object back then gives that date, and Macau_BIRValidadeHasValue
		' returns True.
		newItem.Macau_BIRValidade = varMacau_BIRValidade
		newItem.Macau_Dsedj = varMacau_Dsedj
		' Passing False stores a real False, not NULL, so after this assignment
		' AnonimizarIgefeHasValue returns True whichever flag was passed.
		newItem.AnonimizarIgefe = varAnonimizarIgefe
		' HttpContext.Current is Nothing outside an ASP.NET request, such as on a background
		' thread or in a console or test host, so the acting user name then comes from the
		' thread's principal instead.
		If System.Web.HttpContext.Current IsNot Nothing Then
			' Save runs once, after every column has been set. There is no Try block here, so any
			' exception it raises goes straight to the caller of Insert.
			newItem.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			' This branch reads Thread.CurrentPrincipal, the principal of the thread running the
			' code, so which name reaches Save depends on what the host assigned to that thread.
			newItem.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub

	''' <summary>
	''' Writes an existing row from a key plus one argument per column. The arguments after the key
	''' follow Insert's order exactly. For the first eighteen positions that order is also the
	''' schema order: counting the key as 0, argument 7 is varData_Bi and Data_BiColumn is
	''' Schema.Columns(7). Adding or moving a column therefore means changing Insert, Update and the
	''' positional accessors below together.
	''' </summary>
	Public Shared Sub Update(ByVal varPk_IdentAluno As Int32, ByVal varNome As String, ByVal varPai As String, ByVal varMae As String, ByVal varSexo As String, ByVal varNascimento As DateTime, ByVal varBi As Int32, ByVal varData_Bi As DateTime, ByVal varResidencia As String, ByVal varTELEFONE1 As String, ByVal varTELEFONE2 As String, ByVal varTELEFONE3 As String, ByVal varFax As String, ByVal varEmail As String, ByVal varDeslocado As Boolean, ByVal varTempo_Percurso As Int32, ByVal varN_Benef As String, ByVal varFotografia As Boolean, ByVal varId_Servico_Social As Int32, ByVal varId_Naturalidade As Int32, ByVal varId_Nacionalidade As Int32, ByVal varId_Codigo_Postal As Int32, ByVal varCodigo_Deficiencia As Int32, ByVal varCodigo_Transporte As Int32, ByVal varCodigo_Nivel_Pai As Int32, ByVal varCodigo_Nivel_Mae As Int32, ByVal varCodigo_Socio_Pai As Int32, ByVal varCodigo_Socio_Mae As Int32, ByVal varId_Utilizador As Int32, ByVal varId_Posto As Int32, ByVal varData_Alt As DateTime, ByVal varHora_Alt As DateTime, ByVal varId_GrupoCultural As Int32, ByVal varId_NaturalidadePais As Int32, ByVal varObserv As String, ByVal varTelemovel As String, ByVal varId_Arquivo As Int32, ByVal varCodigo_Prof_Pai As Int32, ByVal varCodigo_Prof_Mae As Int32, ByVal varPassaporte As String, ByVal varCedula As String, ByVal varNElementosAgregado As Int32, ByVal varNFiscal As Int32, ByVal varNFiscalPAI As Int32, ByVal varNFiscalMAE As Int32, ByVal varId_Nacionalidade_Pai As Int32, ByVal varId_Nacionalidade_Mae As Int32, ByVal varId_Freguesia_Residencia As Int32, ByVal varId_SituacaoEmp_Pai As Int32, ByVal varId_SituacaoEmp_Mae As Int32, ByVal varId_Naturalidade_Mae As Int32, ByVal varId_Naturalidade_Pai As Int32, ByVal varFalecido_Pai As Boolean, ByVal varFalecido_Mae As Boolean, ByVal varSubsidioEntidade As Int32, ByVal varSubsidioNumero As String, ByVal varNib As String, ByVal varEmail_Pai As String, ByVal varEmail_Mae As String, ByVal varTelemovel_Pai As String, ByVal varTelemovel_Mae As String, ByVal varId_TipoDocIdent As Int32, ByVal varNArquivoMorto As String, ByVal varOutroDocIdent As String, ByVal varNumeroProcesso As Int32, ByVal varFk_Escola As Int32, ByVal varBoletimVacinasActualizado As Boolean, ByVal varDataProximaVacina As DateTime, ByVal varValidadeDocIdent As DateTime, ByVal varEntidadeEmpregadoraPai As String, ByVal varEntidadeEmpregadoraMae As String, ByVal varIban As String, ByVal varSwift_Bic As String, ByVal varId_Freguesia_Residencia_Antiga As Int32, ByVal varFk_Provincia As Int32, ByVal varFk_Municipio As Int32, ByVal varFk_Comuna As Int32, ByVal varFk_ProvinciaResidencia As Int32, ByVal varFk_MunicipioResidencia As Int32, ByVal varFk_ComunaResidencia As Int32, ByVal varNomeAbreviado As String, ByVal varNumIDAngola As String, ByVal varResidencia2 As String, ByVal varNumIDAngolaPai As String, ByVal varNumIDAngolaMae As String, ByVal varCreatedOn As DateTime, ByVal varCreatedBy As String, ByVal varModifiedOn As DateTime, ByVal varModifiedBy As String, ByVal varDeletedOn As DateTime, ByVal varDeletedBy As String, ByVal varApelidoDoAluno As String, ByVal varMoradaPai As String, ByVal varMoradaMae As String, ByVal varCP4Pai As String, ByVal varCP4Mae As String, ByVal varCP3Pai As String, ByVal varCP3Mae As String, ByVal varCPLocalidadePai As String, ByVal varCPLocalidadeMae As String, ByVal varNumSigo As String, ByVal varFk_ProvinciaPai As Int32, ByVal varFk_ProvinciaMae As Int32, ByVal varFk_MunicipioPai As Int32, ByVal varFk_MunicipioMae As Int32, ByVal varFk_ComunaPai As Int32, ByVal varFk_ComunaMae As Int32, ByVal varDataNascimento_Pai As DateTime, ByVal varDataNascimento_Mae As DateTime, ByVal varDocIdent_Pai As String, ByVal varDocIdent_Mae As String, ByVal varSexoPai As String, ByVal varSexoMae As String, ByVal varIdTipoDocPai As Int32, ByVal varIdTipoDocMae As Int32, ByVal varId_Igefe As String, ByVal varEmailInstitucional As String, ByVal varEmailInstitucionalPai As String, ByVal varEmailInstitucionalMae As String, ByVal varMaeAntigaAluna As Boolean, ByVal varPaiAntigoAluno As Boolean, ByVal varMaeNomeSolteira As String, ByVal varNissPai As String, ByVal varSnsPai As String, ByVal varNissMae As String, ByVal varSnsMae As String, ByVal varNumUnicoMISI As String, ByVal varMyCascaisID As String, ByVal varCartaoAlunoCor As String, ByVal varId_E360 As String, ByVal varId_Siga As String, ByVal varMacau_Bir As String, ByVal varMacau_BIRValidade As DateTime, ByVal varMacau_Dsedj As String, ByVal varAnonimizarIgefe As Boolean)
		' The record is never read from the database first. Every column assigned below takes the
		' argument value, so callers must pass the stored values for fields they mean to keep,
		' including CreatedOn, CreatedBy and the parents' data. A default such as Nothing or 0 is
		' written as given.
		Dim item As New IdentAluno()
		' The key picks the row to update; Insert never assigns it.
		item.Pk_IdentAluno = varPk_IdentAluno
		' From here the assignments repeat Insert one for one. A field added to Insert must also
		' be added here, because the object is never loaded and has no stored value to fall back
		' on.
		item.Nome = varNome
		item.Pai = varPai
		item.Mae = varMae
		item.Sexo = varSexo
		item.Nascimento = varNascimento
		item.Bi = varBi
		item.Data_Bi = varData_Bi
		item.Residencia = varResidencia
		item.TELEFONE1 = varTELEFONE1
		item.TELEFONE2 = varTELEFONE2
		item.TELEFONE3 = varTELEFONE3
		item.Fax = varFax
		item.Email = varEmail
		item.Deslocado = varDeslocado
		item.Tempo_Percurso = varTempo_Percurso
		item.N_Benef = varN_Benef
		item.Fotografia = varFotografia
		item.Id_Servico_Social = varId_Servico_Social
		item.Id_Naturalidade = varId_Naturalidade
		item.Id_Nacionalidade = varId_Nacionalidade
		item.Id_Codigo_Postal = varId_Codigo_Postal
		item.Codigo_Deficiencia = varCodigo_Deficiencia
		item.Codigo_Transporte = varCodigo_Transporte
		item.Codigo_Nivel_Pai = varCodigo_Nivel_Pai
		item.Codigo_Nivel_Mae = varCodigo_Nivel_Mae
		item.Codigo_Socio_Pai = varCodigo_Socio_Pai
		item.Codigo_Socio_Mae = varCodigo_Socio_Mae
		item.Id_Utilizador = varId_Utilizador
		item.Id_Posto = varId_Posto
		item.Data_Alt = varData_Alt
		item.Hora_Alt = varHora_Alt
		item.Id_GrupoCultural = varId_GrupoCultural
		item.Id_NaturalidadePais = varId_NaturalidadePais
		item.Observ = varObserv
		item.Telemovel = varTelemovel
		item.Id_Arquivo = varId_Arquivo
		item.Codigo_Prof_Pai = varCodigo_Prof_Pai
		item.Codigo_Prof_Mae = varCodigo_Prof_Mae
		item.Passaporte = varPassaporte
		item.Cedula = varCedula
		item.NElementosAgregado = varNElementosAgregado
		item.NFiscal = varNFiscal
		item.NFiscalPAI = varNFiscalPAI
		item.NFiscalMAE = varNFiscalMAE
		item.Id_Nacionalidade_Pai = varId_Nacionalidade_Pai
		item.Id_Nacionalidade_Mae = varId_Nacionalidade_Mae
		item.Id_Freguesia_Residencia = varId_Freguesia_Residencia
		item.Id_SituacaoEmp_Pai = varId_SituacaoEmp_Pai
		item.Id_SituacaoEmp_Mae = varId_SituacaoEmp_Mae
		item.Id_Naturalidade_Mae = varId_Naturalidade_Mae
		item.Id_Naturalidade_Pai = varId_Naturalidade_Pai
		item.Falecido_Pai = varFalecido_Pai
		item.Falecido_Mae = varFalecido_Mae
		item.SubsidioEntidade = varSubsidioEntidade
		item.SubsidioNumero = varSubsidioNumero
		item.Nib = varNib
		item.Email_Pai = varEmail_Pai
		item.Email_Mae = varEmail_Mae
		item.Telemovel_Pai = varTelemovel_Pai
		item.Telemovel_Mae = varTelemovel_Mae
		item.Id_TipoDocIdent = varId_TipoDocIdent
		item.NArquivoMorto = varNArquivoMorto
		item.OutroDocIdent = varOutroDocIdent
		item.NumeroProcesso = varNumeroProcesso
		item.Fk_Escola = varFk_Escola
		item.BoletimVacinasActualizado = varBoletimVacinasActualizado
		item.DataProximaVacina = varDataProximaVacina
		item.ValidadeDocIdent = varValidadeDocIdent
		item.EntidadeEmpregadoraPai = varEntidadeEmpregadoraPai
		item.EntidadeEmpregadoraMae = varEntidadeEmpregadoraMae
		item.Iban = varIban
		item.Swift_Bic = varSwift_Bic
		item.Id_Freguesia_Residencia_Antiga = varId_Freguesia_Residencia_Antiga
		item.Fk_Provincia = varFk_Provincia
		item.Fk_Municipio = varFk_Municipio
		item.Fk_Comuna = varFk_Comuna
		item.Fk_ProvinciaResidencia = varFk_ProvinciaResidencia
		item.Fk_MunicipioResidencia = varFk_MunicipioResidencia
		item.Fk_ComunaResidencia = varFk_ComunaResidencia
		item.NomeAbreviado = varNomeAbreviado
		item.NumIDAngola = varNumIDAngola
		item.Residencia2 = varResidencia2
		item.NumIDAngolaPai = varNumIDAngolaPai
		item.NumIDAngolaMae = varNumIDAngolaMae
		item.CreatedOn = varCreatedOn
		item.CreatedBy = varCreatedBy
		' ModifiedOn and ModifiedBy come only from the arguments. Nothing in Update stamps the
		' current time or user into them, so a caller that wants a fresh stamp must supply it.
		item.ModifiedOn = varModifiedOn
		item.ModifiedBy = varModifiedBy
		' DeletedOn is a DateTime argument, so even for a row that is not deleted the caller has
		' to pass some date. That date goes to the setter unchanged.
		item.DeletedOn = varDeletedOn
		item.DeletedBy = varDeletedBy
		item.ApelidoDoAluno = varApelidoDoAluno
		item.MoradaPai = varMoradaPai
		item.MoradaMae = varMoradaMae
		item.CP4Pai = varCP4Pai
		item.CP4Mae = varCP4Mae
		item.CP3Pai = varCP3Pai
		item.CP3Mae = varCP3Mae
		item.CPLocalidadePai = varCPLocalidadePai
		item.CPLocalidadeMae = varCPLocalidadeMae
		item.NumSigo = varNumSigo
		item.Fk_ProvinciaPai = varFk_ProvinciaPai
		item.Fk_ProvinciaMae = varFk_ProvinciaMae
		item.Fk_MunicipioPai = varFk_MunicipioPai
		item.Fk_MunicipioMae = varFk_MunicipioMae
		item.Fk_ComunaPai = varFk_ComunaPai
		item.Fk_ComunaMae = varFk_ComunaMae
		item.DataNascimento_Pai = varDataNascimento_Pai
		item.DataNascimento_Mae = varDataNascimento_Mae
		item.DocIdent_Pai = varDocIdent_Pai
		item.DocIdent_Mae = varDocIdent_Mae
		item.SexoPai = varSexoPai
		item.SexoMae = varSexoMae
		item.IdTipoDocPai = varIdTipoDocPai
		item.IdTipoDocMae = varIdTipoDocMae
		item.Id_Igefe = varId_Igefe
		item.EmailInstitucional = varEmailInstitucional
		item.EmailInstitucionalPai = varEmailInstitucionalPai
		item.EmailInstitucionalMae = varEmailInstitucionalMae
		item.MaeAntigaAluna = varMaeAntigaAluna
		item.PaiAntigoAluno = varPaiAntigoAluno
		item.MaeNomeSolteira = varMaeNomeSolteira
		item.NissPai = varNissPai
		item.SnsPai = varSnsPai
		item.NissMae = varNissMae
		item.SnsMae = varSnsMae
		item.NumUnicoMISI = varNumUnicoMISI
		item.MyCascaisID = varMyCascaisID
		item.CartaoAlunoCor = varCartaoAlunoCor
		item.Id_E360 = varId_E360
		item.Id_Siga = varId_Siga
		item.Macau_Bir = varMacau_Bir
		' The setter always stores a date, so Update cannot put NULL back into Macau_BIRValidade.
		' A row that held NULL reads HasValue True afterwards. Of the members shown, only
		' Macau_BIRValidadeHasValue writes NULL to this column.
		item.Macau_BIRValidade = varMacau_BIRValidade
		item.Macau_Dsedj = varMacau_Dsedj
		' In the same way, AnonimizarIgefe holds True or False after every update, never NULL.
		item.AnonimizarIgefe = varAnonimizarIgefe

		' Marking the record as existing makes Save update the row whose key is Pk_IdentAluno
		' instead of inserting a new one. The object is built here, not loaded, so it carries only
		' what this method assigned.
		item.IsNew = False

		' Same rule as in Insert: the request user inside a web request, the thread principal
		' otherwise.
		If System.Web.HttpContext.Current IsNot Nothing Then
			' Save receives the key set above with no check here that a row with that key exists.
			' As in Insert, it is a single call with no Try around it.
			item.Save(System.Web.HttpContext.Current.User.Identity.Name)
		Else
			item.Save(System.Threading.Thread.CurrentPrincipal.Identity.Name)
		End If
	End Sub

#End Region

#Region "Schema Accessor"

	''' <summary>
	''' These accessors pick columns by position in the table schema, not by name. They hold only
	''' while the schema lists columns in this order. Inserting a column before Nome, for example,
	''' would make NomeColumn return the new column and shift every index after it by one.
	''' </summary>
	Public Shared ReadOnly Property Pk_IdentAlunoColumn() As TableSchema.TableColumn
		Get
			' Position 0 is the key column, the one Pk_IdentAluno holds and Update assigns first.
			Return Schema.Columns(0)
		End Get
	End Property

	Public Shared ReadOnly Property NomeColumn() As TableSchema.TableColumn
		Get
			' Each accessor returns a TableSchema.TableColumn, the column's description in the
			' schema, not the value of any row. Row values are read and written through the
			' properties further down.
			Return Schema.Columns(1)
		End Get
	End Property

	Public Shared ReadOnly Property PaiColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(2)
		End Get
	End Property

	Public Shared ReadOnly Property MaeColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(3)
		End Get
	End Property

	Public Shared ReadOnly Property SexoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(4)
		End Get
	End Property

	Public Shared ReadOnly Property NascimentoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(5)
		End Get
	End Property

	Public Shared ReadOnly Property BiColumn() As TableSchema.TableColumn
		Get
			' The offset between Insert's arguments and the schema is one. varBi is Insert's
			' argument 5 counting from 0, and BiColumn is index 6, because the key column takes
			' index 0 and Insert has no key argument.
			Return Schema.Columns(6)
		End Get
	End Property

	Public Shared ReadOnly Property Data_BiColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(7)
		End Get
	End Property

	Public Shared ReadOnly Property ResidenciaColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(8)
		End Get
	End Property

	Public Shared ReadOnly Property TELEFONE1Column() As TableSchema.TableColumn
		Get
			Return Schema.Columns(9)
		End Get
	End Property

	Public Shared ReadOnly Property TELEFONE2Column() As TableSchema.TableColumn
		Get
			Return Schema.Columns(10)
		End Get
	End Property

	Public Shared ReadOnly Property TELEFONE3Column() As TableSchema.TableColumn
		Get
			Return Schema.Columns(11)
		End Get
	End Property

	Public Shared ReadOnly Property FaxColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(12)
		End Get
	End Property

	Public Shared ReadOnly Property EmailColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(13)
		End Get
	End Property

	Public Shared ReadOnly Property DeslocadoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(14)
		End Get
	End Property

	Public Shared ReadOnly Property Tempo_PercursoColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(15)
		End Get
	End Property

	Public Shared ReadOnly Property N_BenefColumn() As TableSchema.TableColumn
		Get
			Return Schema.Columns(16)
		End Get
	End Property

	''' <summary>
	''' FotografiaColumn at 17 is the last positional accessor. Insert's next argument,
	''' varId_Servico_Social, would be index 18 only if the schema kept the same order, and no
	''' accessor here depends on that.
	''' </summary>
	Public Shared ReadOnly Property FotografiaColumn() As TableSchema.TableColumn
		Get
			' Only positions 0 to 17 have an accessor here; later columns are reached through
			' Columns.
			Return Schema.Columns(17)
		End Get
	End Property

#End Region

#Region "Properties"

	''' <summary>
	''' Reads and writes go through the named Columns entry rather than a position, so they do not
	''' depend on column order. The XML attribute name matches the property name.
	''' </summary>
	<System.Xml.Serialization.XmlAttribute("SnsMae")> _
	Public Property SnsMae() As String
		Get
			' String columns have no HasValue companion, because a String property can already
			' hold Nothing. The getter passes GetColumnValue's result through without putting a
			' default in its place.
			Return GetColumnValue(Of String)(Columns.SnsMae)
		End Get
		Set(ByVal value As String)
			' The value goes straight to SetColumnValue under the named Columns entry. There is no
			' trimming, length check or conversion here.
			SetColumnValue(Columns.SnsMae, value)
		End Set
	End Property

	<System.Xml.Serialization.XmlAttribute("NumUnicoMISI")> _
	Public Property NumUnicoMISI() As String
		Get
			Return GetColumnValue(Of String)(Columns.NumUnicoMISI)
		End Get
		Set(ByVal value As String)
			SetColumnValue(Columns.NumUnicoMISI, value)
		End Set
	End Property

	<System.Xml.Serialization.XmlAttribute("MyCascaisID")> _
	Public Property MyCascaisID() As String
		Get
			Return GetColumnValue(Of String)(Columns.MyCascaisID)
		End Get
		Set(ByVal value As String)
			SetColumnValue(Columns.MyCascaisID, value)
		End Set
	End Property

	<System.Xml.Serialization.XmlAttribute("CartaoAlunoCor")> _
	Public Property CartaoAlunoCor() As String
		Get
			Return GetColumnValue(Of String)(Columns.CartaoAlunoCor)
		End Get
		Set(ByVal value As String)
			SetColumnValue(Columns.CartaoAlunoCor, value)
		End Set
	End Property

	<System.Xml.Serialization.XmlAttribute("Id_E360")> _
	Public Property Id_E360() As String
		Get
			Return GetColumnValue(Of String)(Columns.Id_E360)
		End Get
		Set(ByVal value As String)
			SetColumnValue(Columns.Id_E360, value)
		End Set
	End Property

	<System.Xml.Serialization.XmlAttribute("Id_Siga")> _
	Public Property Id_Siga() As String
		Get
			Return GetColumnValue(Of String)(Columns.Id_Siga)
		End Get
		Set(ByVal value As String)
			SetColumnValue(Columns.Id_Siga, value)
		End Set
	End Property

	<System.Xml.Serialization.XmlAttribute("Macau_Bir")> _
	Public Property Macau_Bir() As String
		Get
			Return GetColumnValue(Of String)(Columns.Macau_Bir)
		End Get
		Set(ByVal value As String)
			SetColumnValue(Columns.Macau_Bir, value)
		End Set
	End Property

	<System.Xml.Serialization.XmlAttribute("Macau_BIRValidade")> _
	Public Property Macau_BIRValidade() As DateTime
		Get
			' A NULL column reads back as 1 January 1900, so a real date of 1900-01-01 and a
			' missing one look the same. Use Macau_BIRValidadeHasValue to tell them apart.
			Dim varMacau_BIRValidade As DateTime? = GetColumnValue(Of DateTime?)(Columns.Macau_BIRValidade)
			' When the column is NULL, GetColumnValue returns a DateTime? whose HasValue is False.
			' This test catches that case before .Value is read, since reading .Value on an empty
			' Nullable throws.
			If Not varMacau_BIRValidade.HasValue Then
				' A new DateTime is built on each read. It compares equal by value, so a caller
				' can test the result against New DateTime(1900, 1, 1).
				Return New DateTime(1900, 1, 1)
			Else
				Return varMacau_BIRValidade.Value
			End If
		End Get
		Set(ByVal value As DateTime)
			' The setter always stores a value. To store NULL, set Macau_BIRValidadeHasValue to
			' False instead.
			SetColumnValue(Columns.Macau_BIRValidade, value)
		End Set
	End Property

  ''' <summary>
  ''' Not serialized, so XML output carries only Macau_BIRValidade. A NULL date is written as
  ''' 1900-01-01 and comes back as that date, not as NULL.
  ''' </summary>
  <XmlIgnore()> _
  Public Property Macau_BIRValidadeHasValue() As Boolean
		Get
			' This tests the column itself, not the Macau_BIRValidade getter, which could never
			' show NULL because it returns 1900-01-01 in its place.
			If GetColumnValue(Of DateTime?)(Columns.Macau_BIRValidade).HasValue Then
				Return True
			Else
				Return False
			End If
		End Get
		Set(ByVal value As Boolean)
			' The column is read before anything is written, so a stored date can be left alone
			' when value is True.
			Dim hasValueInDb As Boolean = GetColumnValue(Of DateTime?)(Columns.Macau_BIRValidade).HasValue
			' False clears the column to NULL, whatever date it held.
			If Not value Then
				' After this, the Macau_BIRValidade getter returns 1900-01-01 and this property
				' returns False.
				SetColumnValue(Columns.Macau_BIRValidade, Nothing)
			ElseIf value And Not hasValueInDb Then
				SetColumnValue(Columns.Macau_BIRValidade, New DateTime(1900, 1, 1))
			End If
		End Set
	End Property

	<System.Xml.Serialization.XmlAttribute("Macau_Dsedj")> _
	Public Property Macau_Dsedj() As String
		Get
			Return GetColumnValue(Of String)(Columns.Macau_Dsedj)
		End Get
		Set(ByVal value As String)
			SetColumnValue(Columns.Macau_Dsedj, value)
		End Set
	End Property

	<System.Xml.Serialization.XmlAttribute("AnonimizarIgefe")> _
	Public Property AnonimizarIgefe() As Boolean
		Get
			' A NULL column reads as False, the same as a stored False; AnonimizarIgefeHasValue
			' tells them apart.
			Dim varAnonimizarIgefe As Boolean? = GetColumnValue(Of Boolean?)(Columns.AnonimizarIgefe)
			' As in Macau_BIRValidade, HasValue is checked before .Value, so reading a NULL flag
			' never throws.
			If Not varAnonimizarIgefe.HasValue Then
				Return False
			Else
				Return varAnonimizarIgefe.Value
			End If
		End Get
		Set(ByVal value As Boolean)
			' The setter always stores True or False. To store NULL, set AnonimizarIgefeHasValue
			' to False instead.
			SetColumnValue(Columns.AnonimizarIgefe, value)
		End Set
	End Property

  ''' <summary>
  ''' Not serialized, so after an XML round trip a NULL flag comes back as a stored False.
  ''' </summary>
  <XmlIgnore()> _
  Public Property AnonimizarIgefeHasValue() As Boolean
		Get
			' This tests the stored column, because the AnonimizarIgefe getter maps NULL to False
			' and cannot show it.
			If GetColumnValue(Of Boolean?)(Columns.AnonimizarIgefe).HasValue Then
				Return True
			Else
				Return False
			End If
		End Get
		Set(ByVal value As Boolean)
			' The column is read before any write, so a stored True or False stays as it is when
			' value is True.
			Dim hasValueInDb As Boolean = GetColumnValue(Of Boolean?)(Columns.AnonimizarIgefe).HasValue
			' False clears the column to NULL, whatever it held.
			If Not value Then
				' After this the AnonimizarIgefe getter still returns False, exactly as for a
				' stored False. Only this property changes, to False.
				SetColumnValue(Columns.AnonimizarIgefe, Nothing)
			ElseIf value And Not hasValueInDb Then
				' This is reached only when value is True and the column is NULL. It writes False,
				' so AnonimizarIgefe reads False both before and after, and only this property
				' turns True. A stored True is never touched by this setter unless value is False.
				SetColumnValue(Columns.AnonimizarIgefe, False)
			End If
		End Set
	End Property

#End Region

End Class
End Namespace
