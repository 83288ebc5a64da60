' Supplies ObjectDataSource-ready data operations over ExportacaoMISI records, whose columns cover
' a school, year values, contact details, a success flag, a file path and report text. Selects
' load rows into an ExportacaoMISICollection through SubSonic and close the reader. Insert and
' Update copy their arguments field by field onto a new record and call Save with the name from
' UserName; Update first marks the record as existing. Delete and Destroy succeed only when one
' row is affected.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    <System.ComponentModel.DataObjectAttribute()> _
    Public Class ExportacaoMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As ExportacaoMISI = New ExportacaoMISI()
        ''' <summary>
        ''' A per-instance cache of the acting user's name; an empty value means it is not yet
        ''' resolved.
        ''' </summary>
        Private strUserName As String = String.Empty

        ''' <summary>
        ''' Web requests supply the name through HttpContext, and other callers get the thread
        ''' principal's name. Only a non-empty name is cached, so an anonymous caller is looked up
        ''' on every access.
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                End If
                Return strUserName
            End Get
        End Property
        ''' <summary>
        ''' Reads every row, since the Query has no conditions, and closes the reader afterwards.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As ExportacaoMISICollection
            Dim coll As ExportacaoMISICollection = New ExportacaoMISICollection()
            Dim qry As Query = New Query(ExportacaoMISI.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Returns a collection that is empty when the key is unknown; the key column is referenced
        ''' by its text name.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_ExportacaoMISI As Object) As ExportacaoMISICollection
            Dim coll As ExportacaoMISICollection = New ExportacaoMISICollection().Where("PK_ExportacaoMISI", Pk_ExportacaoMISI).Load()
            Return coll
        End Function

        ''' <summary>
        ''' Executes the caller's Query without checking its table and closes the reader after
        ''' loading.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As ExportacaoMISICollection
            Dim coll As ExportacaoMISICollection = New ExportacaoMISICollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        ''' <summary>
        ''' Exactly one affected row gives True; zero, as for an unknown key, gives False.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_ExportacaoMISI As Object) As Boolean
            Return (ExportacaoMISI.Delete(Pk_ExportacaoMISI) = 1)
        End Function


        ''' <summary>
        ''' Applies the same one-row rule through Destroy; the False flag leaves Delete as the
        ''' default delete method.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_ExportacaoMISI As Object) As Boolean
            Return (ExportacaoMISI.Destroy(Pk_ExportacaoMISI) = 1)
        End Function


        ''' <summary>
        ''' None of the e-mail, phone, fax or path strings is validated here; each is saved as
        ''' passed. The new record has no key, so Save inserts.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Escola As Integer, ByVal AnoLectivoInteiro As Integer, ByVal AnoLetivoTexto As String, ByVal AnoEconomico As Integer, ByVal Momento As Integer, ByVal NomeResponsavel As String, ByVal EmailResponsavel As String, ByVal TelefoneResponsavel As String, ByVal FaxResponsavel As String, ByVal EnvioComSucesso As Boolean, ByVal CaminhoGravouFicheiro As String, ByVal RelatorioEnvio As String, ByVal DataEnvio As DateTime, ByVal VersaoSoftware As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As ExportacaoMISI = New ExportacaoMISI()

            item.Fk_Escola = Fk_Escola

            item.AnoLectivoInteiro = AnoLectivoInteiro

            item.AnoLetivoTexto = AnoLetivoTexto

            item.AnoEconomico = AnoEconomico

            item.Momento = Momento

            item.NomeResponsavel = NomeResponsavel

            item.EmailResponsavel = EmailResponsavel

            item.TelefoneResponsavel = TelefoneResponsavel

            item.FaxResponsavel = FaxResponsavel

            item.EnvioComSucesso = EnvioComSucesso

            item.CaminhoGravouFicheiro = CaminhoGravouFicheiro

            item.RelatorioEnvio = RelatorioEnvio

            item.DataEnvio = DataEnvio

            item.VersaoSoftware = VersaoSoftware

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Takes the key plus the same eighteen fields as Insert. ObjectDataSource matches these
        ''' parameters by name, so renaming one breaks the binding.
        ''' </summary>
        <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_ExportacaoMISI As Integer, ByVal Fk_Escola As Integer, ByVal AnoLectivoInteiro As Integer, ByVal AnoLetivoTexto As String, ByVal AnoEconomico As Integer, ByVal Momento As Integer, ByVal NomeResponsavel As String, ByVal EmailResponsavel As String, ByVal TelefoneResponsavel As String, ByVal FaxResponsavel As String, ByVal EnvioComSucesso As Boolean, ByVal CaminhoGravouFicheiro As String, ByVal RelatorioEnvio As String, ByVal DataEnvio As DateTime, ByVal VersaoSoftware As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As ExportacaoMISI = New ExportacaoMISI()

            ' Marks the fresh object as an existing, loaded row so that Save updates instead of
            ' inserting; the stored row is not read first.
            item.MarkOld()
            item.IsLoaded = True

            ' This key selects the row that Save updates. All other fields come from the
            ' arguments, so each one must be supplied.
            item.Pk_ExportacaoMISI = Pk_ExportacaoMISI

            item.Fk_Escola = Fk_Escola

            item.AnoLectivoInteiro = AnoLectivoInteiro

            item.AnoLetivoTexto = AnoLetivoTexto

            item.AnoEconomico = AnoEconomico

            item.Momento = Momento

            item.NomeResponsavel = NomeResponsavel

            item.EmailResponsavel = EmailResponsavel

            item.TelefoneResponsavel = TelefoneResponsavel

            item.FaxResponsavel = FaxResponsavel

            item.EnvioComSucesso = EnvioComSucesso

            item.CaminhoGravouFicheiro = CaminhoGravouFicheiro

            item.RelatorioEnvio = RelatorioEnvio

            item.DataEnvio = DataEnvio

            item.VersaoSoftware = VersaoSoftware

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub
    End Class
End Namespace
