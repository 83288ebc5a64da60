' Exposes the ProtocoloEmpresa records to ASP.NET data source controls through select, delete,
' insert and update methods. Reads fill a collection from a query over the whole schema, from a
' filter on the key column, or from a Query the caller builds. Writes create a fresh record, copy
' every argument onto it and call Save with the name from UserName. The cached user name is the
' only state a controller instance keeps between calls.
Imports SubSonic
Namespace DAL
''' <summary>
''' Controller class for ProtocoloEmpresa
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ProtocoloEmpresaController
        ' Preload our schema..
        Dim thisSchemaLoad As ProtocoloEmpresa = New ProtocoloEmpresa()
        ''' <summary>
        ''' Holds the resolved user name for this instance; String.Empty means it has not been
        ''' looked up yet.
        ''' </summary>
        Private strUserName As String = String.Empty
        ''' <summary>
        ''' INTERNAL USE ONLY--DO NOT USE IN CODE!
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                ' Looked up on first read. During an ASP.NET request the request's user is used,
                ' otherwise the thread principal. An empty name is not kept, so it is looked up
                ' again on the next read.
                If strUserName.Length = 0 Then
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
        ''' True marks this as the default Select method that a data source control offers.
        ''' </summary>
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchAll() As ProtocoloEmpresaCollection
            Dim coll As New ProtocoloEmpresaCollection()
            ' A Query built only from the schema has no conditions, so every row is read, and the
            ' reader is closed once the collection is filled.
            Dim qry As New Query(ProtocoloEmpresa.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchByID(ByVal Pk_ProtocoloEmpresa As Object) As ProtocoloEmpresaCollection
            ' Gives back a collection rather than one record, and it is empty when no row has that
            ' key.
            Dim coll As ProtocoloEmpresaCollection = new ProtocoloEmpresaCollection().Where("PK_ProtocoloEmpresa", Pk_ProtocoloEmpresa).Load()
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(ByVal qry As Query) As ProtocoloEmpresaCollection
            Dim coll As New ProtocoloEmpresaCollection()
            ' The caller's query runs as given, so its conditions alone decide which rows are
            ' returned.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_ProtocoloEmpresa As Object) As Boolean
            ' True only when exactly one row is reported affected; an unknown key gives 0 and so
            ' False.
            Return (ActiveRecord(Of ProtocoloEmpresa).Delete(Pk_ProtocoloEmpresa) = 1)
        End Function

        ''' <summary>
        ''' False registers this as a non-default delete method, so a data source control picks
        ''' Delete unless told otherwise.
        ''' </summary>
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_ProtocoloEmpresa As Object) As Boolean
            Return (ActiveRecord(Of ProtocoloEmpresa).Destroy(Pk_ProtocoloEmpresa) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Empresa As Integer, ByVal AnoLectivo As Integer, ByVal Clausula As String, ByVal TituloClausula As String, ByVal Contrato As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal Fk_Protocolo As Integer)
            ' No key is assigned. Every argument is copied as given, and the audit fields are not
            ' filled in automatically here.
            Dim item As New ProtocoloEmpresa()

            item.Fk_Empresa = Fk_Empresa

            item.AnoLectivo = AnoLectivo

            item.Clausula = Clausula

            item.TituloClausula = TituloClausula

            item.Contrato = Contrato

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Fk_Protocolo = Fk_Protocolo

            item.Save(UserName)
        End Sub

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_ProtocoloEmpresa As Integer, ByVal Fk_Empresa As Integer, ByVal AnoLectivo As Integer, ByVal Clausula As String, ByVal TituloClausula As String, ByVal Contrato As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal Fk_Protocolo As Integer)
            Dim item As New ProtocoloEmpresa()

            ' MarkOld and IsLoaded make the new object look like a row already read from the
            ' database, so Save updates the row with the key set below instead of inserting. Every
            ' column is overwritten with the arguments, so callers must pass the current CreatedOn
            ' and CreatedBy to keep them.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_ProtocoloEmpresa = Pk_ProtocoloEmpresa

            item.Fk_Empresa = Fk_Empresa

            item.AnoLectivo = AnoLectivo

            item.Clausula = Clausula

            item.TituloClausula = TituloClausula

            item.Contrato = Contrato

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Fk_Protocolo = Fk_Protocolo

            item.Save(UserName)
        End Sub
End Class
End Namespace
