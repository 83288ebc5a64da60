' Gives an ObjectDataSource create, read, update and delete operations on Escola records, passing
' the work to SubSonic's Query, collection and ActiveRecord types. Reads return an
' EscolaCollection filled from a data reader. Writes build a fresh Escola from the method
' arguments and call Save with the name from UserName. The cached user name is the only state kept
' between calls, so the methods need no particular call order.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DAL

Namespace DAL
    ''' <summary>
    ''' Controller class for Escola
    ''' </summary>
    <System.ComponentModel.DataObject()>
    Public Class EscolaController
        ' Preload our schema..
        Dim thisSchemaLoad As New Escola()
        ''' <summary>
        ''' Holds the caller's name for the life of this controller instance; an empty string means
        ''' it has not been resolved yet.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The lookup runs only while the cache is empty, so an identity whose name is
                ' empty is looked up again on every read instead of being stored.
                If strUserName.Length = 0 Then
                    ' Inside a web request the request's user is used; outside one, for example on
                    ' a background thread, the thread's current principal supplies the name.
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If

                    Return strUserName
                Else
                    Return strUserName
                End If

            End Get
        End Property

        ''' <summary>
        ''' Returns a Escola Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EscolaCollection

            Dim coll As New EscolaCollection()
            ' A Query built only from the table schema has no conditions, so it returns every row.
            ' LoadAndCloseReader copies the rows into the collection and then closes the reader.
            Dim qry As New Query(Escola.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

        ''' <summary>
        ''' Returns a Escola Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(Pk_Escola As Object) As EscolaCollection
            ' Filters on PK_Escola equal to the given key and loads at once. The result is a
            ' collection, not a single record: FetchByID(7) holds the row with key 7 if it exists
            ' and is empty otherwise.
            Dim coll As EscolaCollection = New EscolaCollection().Where("PK_Escola", Pk_Escola).Load
            Return coll
        End Function

        ''' <summary>
        ''' Returns a Escola Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(qry As Query) As EscolaCollection
            ' The caller builds the table, conditions and ordering. This method only runs the
            ' query and loads the rows, and the reader is closed once they are copied.
            Dim coll As New EscolaCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll
        End Function

        ''' <summary>
        ''' Deletes a record, instance style
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_Escola As Object) As Boolean

            ' Delete returns the number of affected rows. Comparing it to 1 gives True only when
            ' exactly one row went, so a key with no matching row gives False.
            Return ActiveRecord(Of Escola).Delete(Pk_Escola) = 1

        End Function

        ''' <summary>
        ''' Destroys a record, instance style
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_Escola As Object) As Boolean

            ' Marked as the non-default delete, so design tools offer Delete first. Like Delete,
            ' it reports True only when exactly one row is affected.
            Return ActiveRecord(Of Escola).Destroy(Pk_Escola) = 1

        End Function


        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(Fk_EscolaMISI As Integer, CodCliente As String, Fk_Dre As Integer, Fk_Cae As Integer, Morada As String, Fk_CodigoPostal As Integer, Telefone As String, Telemovel As String, Fax As String, Email As String, PortariaEscola As String, DataPortaria As DateTime, ObsPortaria As String, Fk_Distrito As Integer, Fk_Concelho As Integer, Fk_Freguesia As Integer, Fk_OrgaoGestao As Integer, NomeOrgaoGestao As String, SexoOrgaoGestao As String, Fk_ServicosAdm As Integer, NomeServicosAdm As String, SexoServicosAdm As String, Nif As Integer, Nib As String, Fk_Natureza As Integer, NumAlvara As String, InicioActividade As DateTime, NomeImpressao As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, EscolaPrivada As Boolean, Niss As String, NumCGA As String, CodigoEscola As Integer, ImprimeFreguesiaNosMapas As Boolean)
            ' Pk_Escola is neither taken as an argument nor set, so the new object carries no key
            ' when it is saved.
            Dim item As New Escola()

            item.Fk_EscolaMISI = Fk_EscolaMISI
            item.CodCliente = CodCliente
            item.Fk_Dre = Fk_Dre
            item.Fk_Cae = Fk_Cae
            item.Morada = Morada
            item.Fk_CodigoPostal = Fk_CodigoPostal
            item.Telefone = Telefone
            item.Telemovel = Telemovel
            item.Fax = Fax
            item.Email = Email
            item.PortariaEscola = PortariaEscola
            item.DataPortaria = DataPortaria
            item.ObsPortaria = ObsPortaria
            item.Fk_Distrito = Fk_Distrito
            item.Fk_Concelho = Fk_Concelho
            item.Fk_Freguesia = Fk_Freguesia
            item.Fk_OrgaoGestao = Fk_OrgaoGestao
            item.NomeOrgaoGestao = NomeOrgaoGestao
            item.SexoOrgaoGestao = SexoOrgaoGestao
            item.Fk_ServicosAdm = Fk_ServicosAdm
            item.NomeServicosAdm = NomeServicosAdm
            item.SexoServicosAdm = SexoServicosAdm
            item.Nif = Nif
            item.Nib = Nib
            item.Fk_Natureza = Fk_Natureza
            item.NumAlvara = NumAlvara
            item.InicioActividade = InicioActividade
            item.NomeImpressao = NomeImpressao
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.EscolaPrivada = EscolaPrivada
            item.Niss = Niss
            item.NumCGA = NumCGA
            item.CodigoEscola = CodigoEscola
            item.ImprimeFreguesiaNosMapas = ImprimeFreguesiaNosMapas

            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(Pk_Escola As Integer, Fk_EscolaMISI As Integer, CodCliente As String, Fk_Dre As Integer, Fk_Cae As Integer, Morada As String, Fk_CodigoPostal As Integer, Telefone As String, Telemovel As String, Fax As String, Email As String, PortariaEscola As String, DataPortaria As DateTime, ObsPortaria As String, Fk_Distrito As Integer, Fk_Concelho As Integer, Fk_Freguesia As Integer, Fk_OrgaoGestao As Integer, NomeOrgaoGestao As String, SexoOrgaoGestao As String, Fk_ServicosAdm As Integer, NomeServicosAdm As String, SexoServicosAdm As String, Nif As Integer, Nib As String, Fk_Natureza As Integer, NumAlvara As String, InicioActividade As DateTime, NomeImpressao As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, EscolaPrivada As Boolean, Niss As String, NumCGA As String, CodigoEscola As Integer, ImprimeFreguesiaNosMapas As Boolean)
            Dim item As New Escola()
            ' MarkOld and IsLoaded make the new object count as an existing record, so Save
            ' updates the row whose key is set below instead of inserting one. The stored row is
            ' never read first, so every field comes only from the arguments.
            item.MarkOld()
            item.IsLoaded = True

            ' This key picks the row the update is written to.
            item.Pk_Escola = Pk_Escola
            item.Fk_EscolaMISI = Fk_EscolaMISI
            item.CodCliente = CodCliente
            item.Fk_Dre = Fk_Dre
            item.Fk_Cae = Fk_Cae
            item.Morada = Morada
            item.Fk_CodigoPostal = Fk_CodigoPostal
            item.Telefone = Telefone
            item.Telemovel = Telemovel
            item.Fax = Fax
            item.Email = Email
            item.PortariaEscola = PortariaEscola
            item.DataPortaria = DataPortaria
            item.ObsPortaria = ObsPortaria
            item.Fk_Distrito = Fk_Distrito
            item.Fk_Concelho = Fk_Concelho
            item.Fk_Freguesia = Fk_Freguesia
            item.Fk_OrgaoGestao = Fk_OrgaoGestao
            item.NomeOrgaoGestao = NomeOrgaoGestao
            item.SexoOrgaoGestao = SexoOrgaoGestao
            item.Fk_ServicosAdm = Fk_ServicosAdm
            item.NomeServicosAdm = NomeServicosAdm
            item.SexoServicosAdm = SexoServicosAdm
            item.Nif = Nif
            item.Nib = Nib
            item.Fk_Natureza = Fk_Natureza
            item.NumAlvara = NumAlvara
            item.InicioActividade = InicioActividade
            item.NomeImpressao = NomeImpressao
            ' The audit fields are taken from the arguments like any other field. Nothing here
            ' keeps the stored creation values, so a caller must pass them back to keep them.
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.EscolaPrivada = EscolaPrivada
            item.Niss = Niss
            item.NumCGA = NumCGA
            item.CodigoEscola = CodigoEscola
            item.ImprimeFreguesiaNosMapas = ImprimeFreguesiaNosMapas

            ' As in Insert, Save gets the caller's resolved user name.
            item.Save(UserName)
        End Sub

    End Class

End Namespace
