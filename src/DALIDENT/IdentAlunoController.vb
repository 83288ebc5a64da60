' Exposes the IdentAluno table to data-bound controls through SubSonic. Three select methods fill
' an IdentAlunoCollection: every row, the row with one key, or whatever a caller-built Query
' returns. Two delete methods act by key. Insert and Update copy one argument per column onto an
' IdentAluno and save it. The class and method attributes let an ObjectDataSource find these
' methods, and the DataObjectMethod flags mark which ones a designer offers by default. Every save
' is attributed to the name from UserName, which reads the web request's identity or, outside a
' request, the thread principal, and caches it in strUserName for the life of the controller
' instance.
Option Strict Off
Option Explicit On 


Imports System
Imports System.ComponentModel
Imports System.Web
Imports SubSonic
Imports System.Data
Imports System.Data.Common

Namespace DALIDENT

    ''' <summary>
    ''' Controller class for IdentAluno
    ''' </summary>
    <DataObject()>
    Public Class IdentAlunoController

        ' Preload our schema..
        Dim thisSchemaLoad As IdentAluno = New IdentAluno()
        ''' <summary>
        ''' Cache for UserName; empty means the identity has not yet been resolved, or resolved to
        ''' an empty name.
        ''' </summary>
        Private strUserName As String = String.Empty

        ''' <summary>
        ''' Resolves the acting user's name once per controller instance and hands it to Save in
        ''' Insert and Update.
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get

                ' Only a non-empty name is kept, so if the identity name is empty the lookup runs
                ' again on every read.
                If strUserName.Length = 0 Then

                    ' Use HttpContext when available.
                    If System.Web.HttpContext.Current IsNot Nothing Then

                        ' Inside a web request the request's user is used in preference to the
                        ' thread principal.
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else

                        ' No HttpContext. Let's try Thread.
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If

                    Return strUserName
                Else

                    ' Later reads return the stored name without consulting HttpContext or the
                    ' thread, so one instance keeps the first non-empty user it saw.
                    Return strUserName
                End If
            End Get
        End Property


        ''' <summary>
        ''' Default select; returns every row of the table, or an empty collection if the table has
        ''' none.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)>
        Public Function FetchAll() As IdentAlunoCollection

            Dim coll As New IdentAlunoCollection()
            ' A Query built only from the schema carries no WHERE constraints, so it selects all
            ' rows.
            Dim qry As New Query(IdentAluno.Schema)
            ' LoadAndCloseReader fills the collection from the reader and closes it, so no open
            ' reader is left behind by this method.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)>
        Public Function FetchByID(ByVal Pk_IdentAluno As Object) As IdentAlunoCollection

            ' The key column is named as a string, so renaming that column breaks this filter
            ' without a compile error; the result holds the matching row, or no rows when the key
            ' is absent.
            Dim coll As IdentAlunoCollection = New IdentAlunoCollection().Where("PK_IdentAluno", Pk_IdentAluno).Load()
            Return coll

        End Function

        ''' <summary>
        ''' The caller builds the query, including its table and filters; only the rows it yields
        ''' are loaded, and the reader is closed afterwards as in FetchAll.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)>
        Public Function FetchByQuery(ByVal qry As Query) As IdentAlunoCollection

            Dim coll As New IdentAlunoCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        ''' <summary>
        ''' Default delete; the key is typed Object and passed straight through to
        ''' IdentAluno.Delete.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)>
        Public Function Delete(ByVal Pk_IdentAluno As Object) As Boolean

            ' True only when IdentAluno.Delete reports exactly 1; a key that matches nothing
            ' returns 0 and gives False, as would any count above 1.
            Return (IdentAluno.Delete(Pk_IdentAluno) = 1)

        End Function

        ''' <summary>
        ''' Second delete path, flagged non-default so a designer picks Delete first; it forwards to
        ''' IdentAluno.Destroy and judges the result the same way.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)>
        Public Function Destroy(ByVal Pk_IdentAluno As Object) As Boolean

            Return (IdentAluno.Destroy(Pk_IdentAluno) = 1)

        End Function



        ''' <summary>
        ''' Takes one argument per column except the key, so the new row's key is left to IdentAluno
        ''' and the database. An ObjectDataSource matches its fields to these parameters by name, so
        ''' renaming a parameter breaks that binding.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)>
        Public Sub Insert(ByVal Nome As String, ByVal Pai As String, ByVal Mae As String, ByVal Sexo As String, ByVal Nascimento As DateTime, ByVal Bi As Integer, ByVal Data_Bi As DateTime, ByVal Residencia As String, ByVal TELEFONE1 As String, ByVal TELEFONE2 As String, ByVal TELEFONE3 As String, ByVal Fax As String, ByVal Email As String, ByVal Deslocado As Boolean, ByVal Tempo_Percurso As Integer, ByVal N_Benef As String, ByVal Fotografia As Boolean, ByVal Id_Servico_Social As Integer, ByVal Id_Naturalidade As Integer, ByVal Id_Nacionalidade As Integer, ByVal Id_Codigo_Postal As Integer, ByVal Codigo_Deficiencia As Integer, ByVal Codigo_Transporte As Integer, ByVal Codigo_Nivel_Pai As Integer, ByVal Codigo_Nivel_Mae As Integer, ByVal Codigo_Socio_Pai As Integer, ByVal Codigo_Socio_Mae As Integer, ByVal Id_Utilizador As Integer, ByVal Id_Posto As Integer, ByVal Data_Alt As DateTime, ByVal Hora_Alt As DateTime, ByVal Id_GrupoCultural As Integer, ByVal Id_NaturalidadePais As Integer, ByVal Observ As String, ByVal Telemovel As String, ByVal Id_Arquivo As Integer, ByVal Codigo_Prof_Pai As Integer, ByVal Codigo_Prof_Mae As Integer, ByVal Passaporte As String, ByVal Cedula As String, ByVal NElementosAgregado As Integer, ByVal NFiscal As Integer, ByVal NFiscalPAI As Integer, ByVal NFiscalMAE As Integer, ByVal Id_Nacionalidade_Pai As Integer, ByVal Id_Nacionalidade_Mae As Integer, ByVal Id_Freguesia_Residencia As Integer, ByVal Id_SituacaoEmp_Pai As Integer, ByVal Id_SituacaoEmp_Mae As Integer, ByVal Id_Naturalidade_Mae As Integer, ByVal Id_Naturalidade_Pai As Integer, ByVal Falecido_Pai As Boolean, ByVal Falecido_Mae As Boolean, ByVal SubsidioEntidade As Integer, ByVal SubsidioNumero As String, ByVal Nib As String, ByVal Email_Pai As String, ByVal Email_Mae As String, ByVal Telemovel_Pai As String, ByVal Telemovel_Mae As String, ByVal Id_TipoDocIdent As Integer, ByVal NArquivoMorto As String, ByVal OutroDocIdent As String, ByVal NumeroProcesso As Integer, ByVal Fk_Escola As Integer, ByVal BoletimVacinasActualizado As Boolean, ByVal DataProximaVacina As DateTime, ByVal ValidadeDocIdent As DateTime, ByVal EntidadeEmpregadoraPai As String, ByVal EntidadeEmpregadoraMae As String, ByVal Iban As String, ByVal Swift_Bic As String, ByVal Id_Freguesia_Residencia_Antiga As Integer, ByVal Fk_Provincia As Integer, ByVal Fk_Municipio As Integer, ByVal Fk_Comuna As Integer, ByVal Fk_ProvinciaResidencia As Integer, ByVal Fk_MunicipioResidencia As Integer, ByVal Fk_ComunaResidencia As Integer, ByVal NomeAbreviado As String, ByVal NumIDAngola As String, ByVal Residencia2 As String, ByVal NumIDAngolaPai As String, ByVal NumIDAngolaMae As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal DeletedOn As DateTime, ByVal DeletedBy As String, ByVal ApelidoDoAluno As String, ByVal MoradaPai As String, ByVal MoradaMae As String, ByVal CP4Pai As String, ByVal CP4Mae As String, ByVal CP3Pai As String, ByVal CP3Mae As String, ByVal CPLocalidadePai As String, ByVal CPLocalidadeMae As String, ByVal NumSigo As String)

            ' A freshly constructed IdentAluno counts as a new record, so the Save at the end
            ' inserts rather than updates.
            Dim item As New IdentAluno()

            item.Nome = Nome

            item.Pai = Pai

            item.Mae = Mae

            item.Sexo = Sexo

            ' DateTime is a value type, so no date argument can carry a null: a caller passing
            ' Nothing delivers DateTime.MinValue, and that value is what gets written for
            ' Nascimento and every other date column.
            item.Nascimento = Nascimento

            ' Bi is an Integer, so an identifier such as "00123" arrives as 123 and its leading
            ' zeros are not stored; text that cannot convert fails before this method runs.
            item.Bi = Bi

            item.Data_Bi = Data_Bi

            item.Residencia = Residencia

            item.TELEFONE1 = TELEFONE1

            item.TELEFONE2 = TELEFONE2

            item.TELEFONE3 = TELEFONE3

            item.Fax = Fax

            item.Email = Email

            item.Deslocado = Deslocado

            item.Tempo_Percurso = Tempo_Percurso

            item.N_Benef = N_Benef

            item.Fotografia = Fotografia

            item.Id_Servico_Social = Id_Servico_Social

            item.Id_Naturalidade = Id_Naturalidade

            item.Id_Nacionalidade = Id_Nacionalidade

            item.Id_Codigo_Postal = Id_Codigo_Postal

            item.Codigo_Deficiencia = Codigo_Deficiencia

            item.Codigo_Transporte = Codigo_Transporte

            item.Codigo_Nivel_Pai = Codigo_Nivel_Pai

            item.Codigo_Nivel_Mae = Codigo_Nivel_Mae

            item.Codigo_Socio_Pai = Codigo_Socio_Pai

            item.Codigo_Socio_Mae = Codigo_Socio_Mae

            item.Id_Utilizador = Id_Utilizador

            item.Id_Posto = Id_Posto

            item.Data_Alt = Data_Alt

            item.Hora_Alt = Hora_Alt

            item.Id_GrupoCultural = Id_GrupoCultural

            item.Id_NaturalidadePais = Id_NaturalidadePais

            item.Observ = Observ

            item.Telemovel = Telemovel

            item.Id_Arquivo = Id_Arquivo

            item.Codigo_Prof_Pai = Codigo_Prof_Pai

            item.Codigo_Prof_Mae = Codigo_Prof_Mae

            item.Passaporte = Passaporte

            item.Cedula = Cedula

            item.NElementosAgregado = NElementosAgregado

            ' NFiscal, NFiscalPAI and NFiscalMAE are Integers too, limited to Int32's maximum of
            ' 2,147,483,647, so a larger ten-digit number cannot be passed.
            item.NFiscal = NFiscal

            item.NFiscalPAI = NFiscalPAI

            item.NFiscalMAE = NFiscalMAE

            item.Id_Nacionalidade_Pai = Id_Nacionalidade_Pai

            item.Id_Nacionalidade_Mae = Id_Nacionalidade_Mae

            item.Id_Freguesia_Residencia = Id_Freguesia_Residencia

            item.Id_SituacaoEmp_Pai = Id_SituacaoEmp_Pai

            item.Id_SituacaoEmp_Mae = Id_SituacaoEmp_Mae

            item.Id_Naturalidade_Mae = Id_Naturalidade_Mae

            item.Id_Naturalidade_Pai = Id_Naturalidade_Pai

            item.Falecido_Pai = Falecido_Pai

            item.Falecido_Mae = Falecido_Mae

            item.SubsidioEntidade = SubsidioEntidade

            item.SubsidioNumero = SubsidioNumero

            item.Nib = Nib

            item.Email_Pai = Email_Pai

            item.Email_Mae = Email_Mae

            item.Telemovel_Pai = Telemovel_Pai

            item.Telemovel_Mae = Telemovel_Mae

            item.Id_TipoDocIdent = Id_TipoDocIdent

            item.NArquivoMorto = NArquivoMorto

            item.OutroDocIdent = OutroDocIdent

            item.NumeroProcesso = NumeroProcesso

            ' Integer foreign keys such as Fk_Escola cannot be null either; a value the caller
            ' never set arrives as 0 and is written as 0.
            item.Fk_Escola = Fk_Escola

            item.BoletimVacinasActualizado = BoletimVacinasActualizado

            item.DataProximaVacina = DataProximaVacina

            item.ValidadeDocIdent = ValidadeDocIdent

            item.EntidadeEmpregadoraPai = EntidadeEmpregadoraPai

            item.EntidadeEmpregadoraMae = EntidadeEmpregadoraMae

            item.Iban = Iban

            item.Swift_Bic = Swift_Bic

            item.Id_Freguesia_Residencia_Antiga = Id_Freguesia_Residencia_Antiga

            item.Fk_Provincia = Fk_Provincia

            item.Fk_Municipio = Fk_Municipio

            item.Fk_Comuna = Fk_Comuna

            item.Fk_ProvinciaResidencia = Fk_ProvinciaResidencia

            item.Fk_MunicipioResidencia = Fk_MunicipioResidencia

            item.Fk_ComunaResidencia = Fk_ComunaResidencia

            item.NomeAbreviado = NomeAbreviado

            item.NumIDAngola = NumIDAngola

            item.Residencia2 = Residencia2

            item.NumIDAngolaPai = NumIDAngolaPai

            item.NumIDAngolaMae = NumIDAngolaMae

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            ' DeletedOn and DeletedBy are written from the arguments like any other column; a
            ' caller with no deletion to record still has to pass a date, at minimum
            ' DateTime.MinValue.
            item.DeletedOn = DeletedOn

            item.DeletedBy = DeletedBy

            item.ApelidoDoAluno = ApelidoDoAluno

            item.MoradaPai = MoradaPai

            item.MoradaMae = MoradaMae

            item.CP4Pai = CP4Pai

            item.CP4Mae = CP4Mae

            item.CP3Pai = CP3Pai

            item.CP3Mae = CP3Mae

            item.CPLocalidadePai = CPLocalidadePai

            item.CPLocalidadeMae = CPLocalidadeMae

            item.NumSigo = NumSigo

            ' Save runs last, after every column is assigned, and receives the cached name so the
            ' write is attributed to the current request or thread user.
            item.Save(UserName)

        End Sub

        ''' <summary>
        ''' Rewrites an existing row identified by Pk_IdentAluno without reading it first, so the
        ''' caller must supply current values for every column it does not mean to change; a string
        ''' left unset arrives as Nothing and a number as 0.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)>
        Public Sub Update(ByVal Pk_IdentAluno As Integer, ByVal Nome As String, ByVal Pai As String, ByVal Mae As String, ByVal Sexo As String, ByVal Nascimento As DateTime, ByVal Bi As Integer, ByVal Data_Bi As DateTime, ByVal Residencia As String, ByVal TELEFONE1 As String, ByVal TELEFONE2 As String, ByVal TELEFONE3 As String, ByVal Fax As String, ByVal Email As String, ByVal Deslocado As Boolean, ByVal Tempo_Percurso As Integer, ByVal N_Benef As String, ByVal Fotografia As Boolean, ByVal Id_Servico_Social As Integer, ByVal Id_Naturalidade As Integer, ByVal Id_Nacionalidade As Integer, ByVal Id_Codigo_Postal As Integer, ByVal Codigo_Deficiencia As Integer, ByVal Codigo_Transporte As Integer, ByVal Codigo_Nivel_Pai As Integer, ByVal Codigo_Nivel_Mae As Integer, ByVal Codigo_Socio_Pai As Integer, ByVal Codigo_Socio_Mae As Integer, ByVal Id_Utilizador As Integer, ByVal Id_Posto As Integer, ByVal Data_Alt As DateTime, ByVal Hora_Alt As DateTime, ByVal Id_GrupoCultural As Integer, ByVal Id_NaturalidadePais As Integer, ByVal Observ As String, ByVal Telemovel As String, ByVal Id_Arquivo As Integer, ByVal Codigo_Prof_Pai As Integer, ByVal Codigo_Prof_Mae As Integer, ByVal Passaporte As String, ByVal Cedula As String, ByVal NElementosAgregado As Integer, ByVal NFiscal As Integer, ByVal NFiscalPAI As Integer, ByVal NFiscalMAE As Integer, ByVal Id_Nacionalidade_Pai As Integer, ByVal Id_Nacionalidade_Mae As Integer, ByVal Id_Freguesia_Residencia As Integer, ByVal Id_SituacaoEmp_Pai As Integer, ByVal Id_SituacaoEmp_Mae As Integer, ByVal Id_Naturalidade_Mae As Integer, ByVal Id_Naturalidade_Pai As Integer, ByVal Falecido_Pai As Boolean, ByVal Falecido_Mae As Boolean, ByVal SubsidioEntidade As Integer, ByVal SubsidioNumero As String, ByVal Nib As String, ByVal Email_Pai As String, ByVal Email_Mae As String, ByVal Telemovel_Pai As String, ByVal Telemovel_Mae As String, ByVal Id_TipoDocIdent As Integer, ByVal NArquivoMorto As String, ByVal OutroDocIdent As String, ByVal NumeroProcesso As Integer, ByVal Fk_Escola As Integer, ByVal BoletimVacinasActualizado As Boolean, ByVal DataProximaVacina As DateTime, ByVal ValidadeDocIdent As DateTime, ByVal EntidadeEmpregadoraPai As String, ByVal EntidadeEmpregadoraMae As String, ByVal Iban As String, ByVal Swift_Bic As String, ByVal Id_Freguesia_Residencia_Antiga As Integer, ByVal Fk_Provincia As Integer, ByVal Fk_Municipio As Integer, ByVal Fk_Comuna As Integer, ByVal Fk_ProvinciaResidencia As Integer, ByVal Fk_MunicipioResidencia As Integer, ByVal Fk_ComunaResidencia As Integer, ByVal NomeAbreviado As String, ByVal NumIDAngola As String, ByVal Residencia2 As String, ByVal NumIDAngolaPai As String, ByVal NumIDAngolaMae As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal DeletedOn As DateTime, ByVal DeletedBy As String, ByVal ApelidoDoAluno As String, ByVal MoradaPai As String, ByVal MoradaMae As String, ByVal CP4Pai As String, ByVal CP4Mae As String, ByVal CP3Pai As String, ByVal CP3Mae As String, ByVal CPLocalidadePai As String, ByVal CPLocalidadeMae As String, ByVal NumSigo As String)
            ' The item starts empty rather than loaded from the database, so nothing of the stored
            ' row survives unless it is passed back in.
            Dim item As New IdentAluno()
            ' MarkOld clears the new-record state so that Save issues an update; without it Save
            ' would try to insert a new row.
            item.MarkOld()
            ' With both flags set before any column is assigned, the item behaves as a record read
            ' from the table when Save runs.
            item.IsLoaded = True

            ' The key is the only value that selects which row changes; this method has no check
            ' that a row with this key exists.
            item.Pk_IdentAluno = Pk_IdentAluno

            item.Nome = Nome

            item.Pai = Pai

            item.Mae = Mae

            item.Sexo = Sexo

            item.Nascimento = Nascimento

            item.Bi = Bi

            item.Data_Bi = Data_Bi

            item.Residencia = Residencia

            item.TELEFONE1 = TELEFONE1

            item.TELEFONE2 = TELEFONE2

            item.TELEFONE3 = TELEFONE3

            item.Fax = Fax

            item.Email = Email

            item.Deslocado = Deslocado

            item.Tempo_Percurso = Tempo_Percurso

            item.N_Benef = N_Benef

            item.Fotografia = Fotografia

            item.Id_Servico_Social = Id_Servico_Social

            item.Id_Naturalidade = Id_Naturalidade

            item.Id_Nacionalidade = Id_Nacionalidade

            item.Id_Codigo_Postal = Id_Codigo_Postal

            item.Codigo_Deficiencia = Codigo_Deficiencia

            item.Codigo_Transporte = Codigo_Transporte

            item.Codigo_Nivel_Pai = Codigo_Nivel_Pai

            item.Codigo_Nivel_Mae = Codigo_Nivel_Mae

            item.Codigo_Socio_Pai = Codigo_Socio_Pai

            item.Codigo_Socio_Mae = Codigo_Socio_Mae

            item.Id_Utilizador = Id_Utilizador

            item.Id_Posto = Id_Posto

            item.Data_Alt = Data_Alt

            item.Hora_Alt = Hora_Alt

            item.Id_GrupoCultural = Id_GrupoCultural

            item.Id_NaturalidadePais = Id_NaturalidadePais

            item.Observ = Observ

            item.Telemovel = Telemovel

            item.Id_Arquivo = Id_Arquivo

            item.Codigo_Prof_Pai = Codigo_Prof_Pai

            item.Codigo_Prof_Mae = Codigo_Prof_Mae

            item.Passaporte = Passaporte

            item.Cedula = Cedula

            item.NElementosAgregado = NElementosAgregado

            item.NFiscal = NFiscal

            item.NFiscalPAI = NFiscalPAI

            item.NFiscalMAE = NFiscalMAE

            item.Id_Nacionalidade_Pai = Id_Nacionalidade_Pai

            item.Id_Nacionalidade_Mae = Id_Nacionalidade_Mae

            item.Id_Freguesia_Residencia = Id_Freguesia_Residencia

            item.Id_SituacaoEmp_Pai = Id_SituacaoEmp_Pai

            item.Id_SituacaoEmp_Mae = Id_SituacaoEmp_Mae

            item.Id_Naturalidade_Mae = Id_Naturalidade_Mae

            item.Id_Naturalidade_Pai = Id_Naturalidade_Pai

            item.Falecido_Pai = Falecido_Pai

            item.Falecido_Mae = Falecido_Mae

            item.SubsidioEntidade = SubsidioEntidade

            item.SubsidioNumero = SubsidioNumero

            item.Nib = Nib

            item.Email_Pai = Email_Pai

            item.Email_Mae = Email_Mae

            item.Telemovel_Pai = Telemovel_Pai

            item.Telemovel_Mae = Telemovel_Mae

            item.Id_TipoDocIdent = Id_TipoDocIdent

            item.NArquivoMorto = NArquivoMorto

            item.OutroDocIdent = OutroDocIdent

            item.NumeroProcesso = NumeroProcesso

            item.Fk_Escola = Fk_Escola

            item.BoletimVacinasActualizado = BoletimVacinasActualizado

            item.DataProximaVacina = DataProximaVacina

            item.ValidadeDocIdent = ValidadeDocIdent

            item.EntidadeEmpregadoraPai = EntidadeEmpregadoraPai

            item.EntidadeEmpregadoraMae = EntidadeEmpregadoraMae

            item.Iban = Iban

            item.Swift_Bic = Swift_Bic

            item.Id_Freguesia_Residencia_Antiga = Id_Freguesia_Residencia_Antiga

            item.Fk_Provincia = Fk_Provincia

            item.Fk_Municipio = Fk_Municipio

            item.Fk_Comuna = Fk_Comuna

            item.Fk_ProvinciaResidencia = Fk_ProvinciaResidencia

            item.Fk_MunicipioResidencia = Fk_MunicipioResidencia

            item.Fk_ComunaResidencia = Fk_ComunaResidencia

            item.NomeAbreviado = NomeAbreviado

            item.NumIDAngola = NumIDAngola

            item.Residencia2 = Residencia2

            item.NumIDAngolaPai = NumIDAngolaPai

            item.NumIDAngolaMae = NumIDAngolaMae

            ' CreatedOn and CreatedBy are overwritten from the arguments as well, so a caller that
            ' does not echo the original values replaces the row's creation record.
            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.DeletedOn = DeletedOn

            item.DeletedBy = DeletedBy

            item.ApelidoDoAluno = ApelidoDoAluno

            item.MoradaPai = MoradaPai

            item.MoradaMae = MoradaMae

            item.CP4Pai = CP4Pai

            item.CP4Mae = CP4Mae

            item.CP3Pai = CP3Pai

            item.CP3Mae = CP3Mae

            item.CPLocalidadePai = CPLocalidadePai

            item.CPLocalidadeMae = CPLocalidadeMae

            item.NumSigo = NumSigo

            ' As in Insert, Save receives the cached user name; it is the only database call in
            ' this method.
            item.Save(UserName)
        End Sub
    End Class
End Namespace
