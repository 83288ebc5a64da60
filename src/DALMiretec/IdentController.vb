Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Data
Imports System.Xml.Serialization

Namespace DALMiretec
' Controller class for Ident
<System.ComponentModel.DataObject()> _
Public Class IdentController
    ' Preload our schema..
    Dim thisSchemaLoad As Ident
    ''' <summary>
    ''' Caches the resolved user name for the lifetime of this controller instance.
    ''' </summary>
    Private strUserName As String = String.Empty
    ''' <summary>
    ''' Each controller builds one Ident when it is constructed and keeps it in thisSchemaLoad, so
    ''' that construction cost is paid once per controller, before any fetch or save runs.
    ''' </summary>
    Public Sub New()
        thisSchemaLoad = New Ident()
    End Sub

    ''' <summary>
    ''' Insert and Update read this property when they call Save. A controller kept alive across
    ''' several callers goes on reporting whichever non-empty name it resolved first, because the
    ''' cached field is never cleared afterwards.
    ''' </summary>
    Protected ReadOnly Property UserName() As String
        Get
            ' An empty value means the name has not been resolved yet. An anonymous user also
            ' yields an empty name, so in that case the lookup runs again on every read.
            If strUserName.Length = 0 Then
                ' Web requests take the name from the current HTTP user. Anything without an HTTP
                ' context falls back to the thread principal.
                If System.Web.HttpContext.Current IsNot Nothing Then
                    ' Inside a web request this takes the name from the request's user identity;
                    ' for an anonymous request the name comes back empty, which leaves the cache
                    ' unfilled for the next read.
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    ' Outside a web request, such as in a service or a test, the name comes from
                    ' the principal attached to the running thread instead.
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
                ' Both branches end by returning the cached field. Once a non-empty name is
                ' stored, later reads take the Else path and skip both context checks.
                Return strUserName
            Else
                Return strUserName
            End If
        End Get
    End Property


    ''' <summary>
    ''' Passing True to DataObjectMethod marks this as a default Select method for design-time data
    ''' source tools such as ObjectDataSource. FetchByID and FetchByQuery carry the same flag.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As IdentCollection
        ' The collection starts empty and is filled only by the reader below, so an empty table
        ' yields an empty collection rather than Nothing.
        Dim coll As New IdentCollection()
        ' A query with no conditions, so every row of the table is loaded into memory.
        Dim qry As New Query(Ident.Schema)
        ' LoadAndCloseReader closes the reader once the rows are read.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        ' The caller gets the collection already detached from the reader, since the reader was
        ' closed during loading.
        Return coll
    End Function

    ''' <summary>
    ''' Numero is typed Object and passed unchanged to the condition, so its runtime type must be
    ''' one the query layer can compare with the NUMERO column.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Numero As Object) As IdentCollection
        ' Matches on the NUMERO column and returns a collection rather than one entity. The
        ' collection is empty when nothing matches.
        Dim coll As IdentCollection = New IdentCollection().Where("NUMERO", Numero).Load()
        ' A match on NUMERO yields a collection with that row; callers that expect one record must
        ' take the first item themselves and handle the empty case.
        Return coll
    End Function

    ''' <summary>
    ''' The caller builds the query, including its conditions and ordering. The rows it returns are
    ''' read into Ident entities, so the query should be built on Ident's table for the columns to
    ''' line up.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As IdentCollection
        Dim coll As New IdentCollection()
        ' The reader is produced and consumed in one step, so no open reader is left with the
        ' caller even when the query matches nothing.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Marked as the default Delete method for data source tools. The key is passed unchanged,
    ''' typed Object as in FetchByID.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Numero As Object) As Boolean
        ' Returns True only when exactly one row is affected. Zero rows, or more than one, gives
        ' False.
        Return (Ident.Delete(Numero) = 1)
    End Function

    ''' <summary>
    ''' Passing False to DataObjectMethod keeps this out of the default slot, so data source tools
    ''' pick Delete unless they are pointed at Destroy explicitly.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Numero As Object) As Boolean
        ' Same one-row rule as Delete, but it goes through Ident.Destroy instead of Ident.Delete.
        Return (Ident.Destroy(Numero) = 1)
    End Function

    ''' <summary>
    ''' The parameter list is identical to Update's, in the same order. Integer, DateTime and
    ''' Boolean parameters are value types, so those columns always receive a concrete value through
    ''' this method, while the String parameters can carry Nothing.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Numero As Integer, ByVal Nome As String, ByVal Pai As String, ByVal Mae As String, ByVal Sexo As String, ByVal Nascimento As DateTime, ByVal Bi As Integer, ByVal Data_Bi As DateTime, ByVal Residencia As String, ByVal TELEFONE1 As String, ByVal TELEFONE2 As String, ByVal TELEFONE3 As String, ByVal Fax As String, ByVal Email As String, _
      ByVal Deslocado As Boolean, ByVal Tempo_Percurso As Integer, ByVal N_Benef As String, ByVal Fotografia As Boolean, ByVal Id_Servico_Social As Integer, ByVal Id_Naturalidade As Integer, ByVal Id_Nacionalidade As Integer, ByVal Id_Codigo_Postal As Integer, ByVal Codigo_Deficiencia As Integer, ByVal Codigo_Transporte As Integer, ByVal Codigo_Nivel_Pai As Integer, ByVal Codigo_Nivel_Mae As Integer, _
      ByVal Codigo_Socio_Pai As Integer, ByVal Codigo_Socio_Mae As Integer, ByVal Id_Utilizador As Integer, ByVal Id_Posto As Integer, ByVal Data_Alt As DateTime, ByVal Hora_Alt As DateTime, ByVal Id_GrupoCultural As Integer, ByVal Id_NaturalidadePais As Integer, ByVal Observ As String, ByVal Telemovel As String, ByVal Id_Arquivo As Integer, ByVal Codigo_Prof_Pai As Integer, ByVal Codigo_Prof_Mae As Integer, ByVal Passaporte As String, _
      ByVal Cedula As String, ByVal NElementosAgregado As Integer, ByVal NFiscal As Integer, ByVal NFiscalPAI As Integer, ByVal NFiscalMAE As Integer, ByVal Id_Nacionalidade_Pai As Integer, ByVal Id_Nacionalidade_Mae As Integer, ByVal Id_Freguesia_Residencia As Integer, ByVal Id_SituacaoEmp_Pai As Integer, ByVal Id_SituacaoEmp_Mae As Integer, ByVal Id_Naturalidade_Mae As Integer, ByVal Id_Naturalidade_Pai As Integer, _
      ByVal Falecido_Pai As Boolean, ByVal Falecido_Mae As Boolean, ByVal SubsidioEntidade As Integer, ByVal SubsidioNumero As String, ByVal Nib As String, ByVal Email_Pai As String, ByVal Email_Mae As String, ByVal Telemovel_Pai As String, ByVal Telemovel_Mae As String, ByVal Id_TipoDocIdent As Integer, ByVal NArquivoMorto As String, ByVal OutroDocIdent As String, ByVal NumCC_Adicional As String, ByVal IDMatriculaElectronica As Integer, _
      ByVal DataMatriculaElectronica As DateTime, ByVal CriadoPorMatriculaElectronica As Boolean, ByVal Codigo_Socio_Pai_CNP1994 As Integer, ByVal Codigo_Socio_Mae_CNP1994 As Integer, ByVal Bi_Validade As DateTime, ByVal OutroDocIdent_Validade As DateTime, ByVal Passaporte_Validade As DateTime, ByVal PaiNumDoc As String, ByVal MaeNumDoc As String, ByVal PaiValidade As DateTime, ByVal MaeValidade As DateTime, ByVal ReduzTurma As Boolean, _
      ByVal Iban As String, ByVal Swift As String)
        ' A freshly constructed entity counts as new, so the Save below inserts a row keyed by
        ' Numero.
        Dim ent As New Ident()
        ' Numero is set by the caller here rather than being produced by this method, so the
        ' caller chooses the key of the new row.
        ent.Numero = Numero
        ent.Nome = Nome
        ent.Pai = Pai
        ent.Mae = Mae
        ent.Sexo = Sexo
        ent.Nascimento = Nascimento
        ' Bi is taken as an Integer, while Passaporte, Cedula and OutroDocIdent are taken as
        ' strings.
        ent.Bi = Bi
        ent.Data_Bi = Data_Bi
        ent.Residencia = Residencia
        ent.TELEFONE1 = TELEFONE1
        ent.TELEFONE2 = TELEFONE2
        ent.TELEFONE3 = TELEFONE3
        ent.Fax = Fax
        ent.Email = Email
        ent.Deslocado = Deslocado
        ent.Tempo_Percurso = Tempo_Percurso
        ent.N_Benef = N_Benef
        ent.Fotografia = Fotografia
        ent.Id_Servico_Social = Id_Servico_Social
        ent.Id_Naturalidade = Id_Naturalidade
        ent.Id_Nacionalidade = Id_Nacionalidade
        ent.Id_Codigo_Postal = Id_Codigo_Postal
        ent.Codigo_Deficiencia = Codigo_Deficiencia
        ent.Codigo_Transporte = Codigo_Transporte
        ent.Codigo_Nivel_Pai = Codigo_Nivel_Pai
        ent.Codigo_Nivel_Mae = Codigo_Nivel_Mae
        ent.Codigo_Socio_Pai = Codigo_Socio_Pai
        ent.Codigo_Socio_Mae = Codigo_Socio_Mae
        ' Id_Utilizador is stored exactly as passed. It is separate from the UserName handed to
        ' Save, and nothing here checks that the two refer to the same user.
        ent.Id_Utilizador = Id_Utilizador
        ent.Id_Posto = Id_Posto
        ' Data_Alt and Hora_Alt come from the caller. Nothing in this method stamps the current
        ' date or time, so callers must fill them if the record should carry the moment of change.
        ent.Data_Alt = Data_Alt
        ent.Hora_Alt = Hora_Alt
        ent.Id_GrupoCultural = Id_GrupoCultural
        ent.Id_NaturalidadePais = Id_NaturalidadePais
        ent.Observ = Observ
        ent.Telemovel = Telemovel
        ent.Id_Arquivo = Id_Arquivo
        ent.Codigo_Prof_Pai = Codigo_Prof_Pai
        ent.Codigo_Prof_Mae = Codigo_Prof_Mae
        ent.Passaporte = Passaporte
        ent.Cedula = Cedula
        ent.NElementosAgregado = NElementosAgregado
        ' NFiscal and the parents' NFiscalPAI and NFiscalMAE are Integer parameters, so any value
        ' must fit the Integer range before it reaches this call.
        ent.NFiscal = NFiscal
        ent.NFiscalPAI = NFiscalPAI
        ent.NFiscalMAE = NFiscalMAE
        ent.Id_Nacionalidade_Pai = Id_Nacionalidade_Pai
        ent.Id_Nacionalidade_Mae = Id_Nacionalidade_Mae
        ent.Id_Freguesia_Residencia = Id_Freguesia_Residencia
        ent.Id_SituacaoEmp_Pai = Id_SituacaoEmp_Pai
        ent.Id_SituacaoEmp_Mae = Id_SituacaoEmp_Mae
        ent.Id_Naturalidade_Mae = Id_Naturalidade_Mae
        ent.Id_Naturalidade_Pai = Id_Naturalidade_Pai
        ent.Falecido_Pai = Falecido_Pai
        ent.Falecido_Mae = Falecido_Mae
        ent.SubsidioEntidade = SubsidioEntidade
        ent.SubsidioNumero = SubsidioNumero
        ent.Nib = Nib
        ent.Email_Pai = Email_Pai
        ent.Email_Mae = Email_Mae
        ent.Telemovel_Pai = Telemovel_Pai
        ent.Telemovel_Mae = Telemovel_Mae
        ent.Id_TipoDocIdent = Id_TipoDocIdent
        ent.NArquivoMorto = NArquivoMorto
        ent.OutroDocIdent = OutroDocIdent
        ent.NumCC_Adicional = NumCC_Adicional
        ' These three electronic-enrolment fields are set like any other column.
        ' CriadoPorMatriculaElectronica is a Boolean, so it always stores True or False.
        ent.IDMatriculaElectronica = IDMatriculaElectronica
        ent.DataMatriculaElectronica = DataMatriculaElectronica
        ent.CriadoPorMatriculaElectronica = CriadoPorMatriculaElectronica
        ent.Codigo_Socio_Pai_CNP1994 = Codigo_Socio_Pai_CNP1994
        ent.Codigo_Socio_Mae_CNP1994 = Codigo_Socio_Mae_CNP1994
        ' The validity dates are non-nullable DateTime parameters, so a document with no validity
        ' must still be given some date chosen by the caller.
        ent.Bi_Validade = Bi_Validade
        ent.OutroDocIdent_Validade = OutroDocIdent_Validade
        ent.Passaporte_Validade = Passaporte_Validade
        ent.PaiNumDoc = PaiNumDoc
        ent.MaeNumDoc = MaeNumDoc
        ent.PaiValidade = PaiValidade
        ent.MaeValidade = MaeValidade
        ' ReduzTurma is a Boolean flag that is stored as given, with no checks here.
        ent.ReduzTurma = ReduzTurma
        ent.Iban = Iban
        ent.Swift = Swift
        ' The user name resolved above is handed to Save with the record.
        ent.Save(UserName)
    End Sub

    ''' <summary>
    ''' Marked as the default Update method. It takes the same columns as Insert, so a new column
    ''' added to Ident has to be added to both parameter lists and both assignment blocks.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Numero As Integer, ByVal Nome As String, ByVal Pai As String, ByVal Mae As String, ByVal Sexo As String, ByVal Nascimento As DateTime, ByVal Bi As Integer, ByVal Data_Bi As DateTime, ByVal Residencia As String, ByVal TELEFONE1 As String, ByVal TELEFONE2 As String, ByVal TELEFONE3 As String, ByVal Fax As String, ByVal Email As String, _
      ByVal Deslocado As Boolean, ByVal Tempo_Percurso As Integer, ByVal N_Benef As String, ByVal Fotografia As Boolean, ByVal Id_Servico_Social As Integer, ByVal Id_Naturalidade As Integer, ByVal Id_Nacionalidade As Integer, ByVal Id_Codigo_Postal As Integer, ByVal Codigo_Deficiencia As Integer, ByVal Codigo_Transporte As Integer, ByVal Codigo_Nivel_Pai As Integer, ByVal Codigo_Nivel_Mae As Integer, _
      ByVal Codigo_Socio_Pai As Integer, ByVal Codigo_Socio_Mae As Integer, ByVal Id_Utilizador As Integer, ByVal Id_Posto As Integer, ByVal Data_Alt As DateTime, ByVal Hora_Alt As DateTime, ByVal Id_GrupoCultural As Integer, ByVal Id_NaturalidadePais As Integer, ByVal Observ As String, ByVal Telemovel As String, ByVal Id_Arquivo As Integer, ByVal Codigo_Prof_Pai As Integer, ByVal Codigo_Prof_Mae As Integer, ByVal Passaporte As String, _
      ByVal Cedula As String, ByVal NElementosAgregado As Integer, ByVal NFiscal As Integer, ByVal NFiscalPAI As Integer, ByVal NFiscalMAE As Integer, ByVal Id_Nacionalidade_Pai As Integer, ByVal Id_Nacionalidade_Mae As Integer, ByVal Id_Freguesia_Residencia As Integer, ByVal Id_SituacaoEmp_Pai As Integer, ByVal Id_SituacaoEmp_Mae As Integer, ByVal Id_Naturalidade_Mae As Integer, ByVal Id_Naturalidade_Pai As Integer, _
      ByVal Falecido_Pai As Boolean, ByVal Falecido_Mae As Boolean, ByVal SubsidioEntidade As Integer, ByVal SubsidioNumero As String, ByVal Nib As String, ByVal Email_Pai As String, ByVal Email_Mae As String, ByVal Telemovel_Pai As String, ByVal Telemovel_Mae As String, ByVal Id_TipoDocIdent As Integer, ByVal NArquivoMorto As String, ByVal OutroDocIdent As String, ByVal NumCC_Adicional As String, ByVal IDMatriculaElectronica As Integer, _
      ByVal DataMatriculaElectronica As DateTime, ByVal CriadoPorMatriculaElectronica As Boolean, ByVal Codigo_Socio_Pai_CNP1994 As Integer, ByVal Codigo_Socio_Mae_CNP1994 As Integer, ByVal Bi_Validade As DateTime, ByVal OutroDocIdent_Validade As DateTime, ByVal Passaporte_Validade As DateTime, ByVal PaiNumDoc As String, ByVal MaeNumDoc As String, ByVal PaiValidade As DateTime, ByVal MaeValidade As DateTime, ByVal ReduzTurma As Boolean, _
      ByVal Iban As String, ByVal Swift As String)
        ' No database read happens here. The entity is built from the arguments alone, so any
        ' value stored in the row but not passed in cannot be kept.
        Dim ent As New Ident()
        ' MarkOld and IsLoaded make the new object count as an existing row. Without them, Save
        ' would attempt an insert with the same Numero instead of updating.
        ent.MarkOld()
        ent.IsLoaded = True
        ' Every column is assigned from the arguments, so the update overwrites all stored values.
        ' A caller cannot leave a field unchanged; it must pass the current value back.
        ent.Numero = Numero
        ' Numero is assigned after the entity is marked as old, so it acts as the key of the
        ' existing row that Save targets.
        ent.Nome = Nome
        ent.Pai = Pai
        ent.Mae = Mae
        ent.Sexo = Sexo
        ent.Nascimento = Nascimento
        ent.Bi = Bi
        ent.Data_Bi = Data_Bi
        ent.Residencia = Residencia
        ent.TELEFONE1 = TELEFONE1
        ent.TELEFONE2 = TELEFONE2
        ent.TELEFONE3 = TELEFONE3
        ent.Fax = Fax
        ent.Email = Email
        ent.Deslocado = Deslocado
        ent.Tempo_Percurso = Tempo_Percurso
        ent.N_Benef = N_Benef
        ent.Fotografia = Fotografia
        ent.Id_Servico_Social = Id_Servico_Social
        ent.Id_Naturalidade = Id_Naturalidade
        ent.Id_Nacionalidade = Id_Nacionalidade
        ent.Id_Codigo_Postal = Id_Codigo_Postal
        ent.Codigo_Deficiencia = Codigo_Deficiencia
        ent.Codigo_Transporte = Codigo_Transporte
        ent.Codigo_Nivel_Pai = Codigo_Nivel_Pai
        ent.Codigo_Nivel_Mae = Codigo_Nivel_Mae
        ent.Codigo_Socio_Pai = Codigo_Socio_Pai
        ent.Codigo_Socio_Mae = Codigo_Socio_Mae
        ' As in Insert, Id_Utilizador is taken from the arguments rather than from UserName.
        ent.Id_Utilizador = Id_Utilizador
        ent.Id_Posto = Id_Posto
        ' Data_Alt and Hora_Alt overwrite the stored change date and time with whatever the caller
        ' passes. Sending back the old values leaves them unchanged in effect.
        ent.Data_Alt = Data_Alt
        ent.Hora_Alt = Hora_Alt
        ent.Id_GrupoCultural = Id_GrupoCultural
        ent.Id_NaturalidadePais = Id_NaturalidadePais
        ent.Observ = Observ
        ent.Telemovel = Telemovel
        ent.Id_Arquivo = Id_Arquivo
        ent.Codigo_Prof_Pai = Codigo_Prof_Pai
        ent.Codigo_Prof_Mae = Codigo_Prof_Mae
        ent.Passaporte = Passaporte
        ent.Cedula = Cedula
        ent.NElementosAgregado = NElementosAgregado
        ent.NFiscal = NFiscal
        ent.NFiscalPAI = NFiscalPAI
        ent.NFiscalMAE = NFiscalMAE
        ent.Id_Nacionalidade_Pai = Id_Nacionalidade_Pai
        ent.Id_Nacionalidade_Mae = Id_Nacionalidade_Mae
        ent.Id_Freguesia_Residencia = Id_Freguesia_Residencia
        ent.Id_SituacaoEmp_Pai = Id_SituacaoEmp_Pai
        ent.Id_SituacaoEmp_Mae = Id_SituacaoEmp_Mae
        ent.Id_Naturalidade_Mae = Id_Naturalidade_Mae
        ent.Id_Naturalidade_Pai = Id_Naturalidade_Pai
        ent.Falecido_Pai = Falecido_Pai
        ent.Falecido_Mae = Falecido_Mae
        ent.SubsidioEntidade = SubsidioEntidade
        ent.SubsidioNumero = SubsidioNumero
        ent.Nib = Nib
        ent.Email_Pai = Email_Pai
        ent.Email_Mae = Email_Mae
        ent.Telemovel_Pai = Telemovel_Pai
        ent.Telemovel_Mae = Telemovel_Mae
        ent.Id_TipoDocIdent = Id_TipoDocIdent
        ent.NArquivoMorto = NArquivoMorto
        ent.OutroDocIdent = OutroDocIdent
        ent.NumCC_Adicional = NumCC_Adicional
        ent.IDMatriculaElectronica = IDMatriculaElectronica
        ent.DataMatriculaElectronica = DataMatriculaElectronica
        ent.CriadoPorMatriculaElectronica = CriadoPorMatriculaElectronica
        ent.Codigo_Socio_Pai_CNP1994 = Codigo_Socio_Pai_CNP1994
        ent.Codigo_Socio_Mae_CNP1994 = Codigo_Socio_Mae_CNP1994
        ' The validity dates are overwritten like every other column, so a caller that reads a
        ' record and writes it back must pass these dates through unchanged.
        ent.Bi_Validade = Bi_Validade
        ent.OutroDocIdent_Validade = OutroDocIdent_Validade
        ent.Passaporte_Validade = Passaporte_Validade
        ent.PaiNumDoc = PaiNumDoc
        ent.MaeNumDoc = MaeNumDoc
        ent.PaiValidade = PaiValidade
        ent.MaeValidade = MaeValidade
        ent.ReduzTurma = ReduzTurma
        ent.Iban = Iban
        ' Swift is the last column assigned. Only after all of them are set does Save run, sending
        ' the full row at once.
        ent.Swift = Swift
        ' Save uses Numero to pick the row, so Numero must match an existing record.
        ent.Save(UserName)
    End Sub

End Class
End Namespace
