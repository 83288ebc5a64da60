' Gives data-bound pages create, read, update and delete access to Empresa rows. Reads return an
' EmpresaCollection from a full-table query, a key filter or a caller-built query. Insert and
' Update copy each argument into a new Empresa and call Save with the cached user name. Delete and
' Destroy pass a key to Empresa's shared methods and report whether the result was exactly 1. The
' cached name in strUserName is the only state the methods share.
Imports SubSonic

Namespace DAL
<System.ComponentModel.DataObject()> _
Public Class EmpresaController
    Private thisSchemaLoad As New Empresa()
    Private strUserName As String = String.Empty
    ''' <summary>
    ''' The first non-empty read fixes the name for the life of this controller. If the name was
    ''' empty, the next read tries again.
    ''' </summary>
    Protected ReadOnly Property UserName() As String
        Get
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


    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchAll() As EmpresaCollection
        Dim coll As New EmpresaCollection()
        ' No filter is applied, so every row of the table is loaded into memory.
        Dim qry As New Query(Empresa.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(ByVal Pk_Empresa As Object) As EmpresaCollection
        ' The key column is named PK_Empresa. A key that matches nothing yields an empty
        ' collection.
        Dim coll As EmpresaCollection = New EmpresaCollection().Where("PK_Empresa", Pk_Empresa).Load()
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As EmpresaCollection
        ' Lets callers supply their own conditions and ordering; the reader is closed after
        ' loading.
        Dim coll As New EmpresaCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_Empresa As Object) As Boolean
        ' False for any result other than 1.
        Return (Empresa.Delete(Pk_Empresa) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_Empresa As Object) As Boolean
        ' Same result rule as Delete, but not the default delete method for designers.
        Return (Empresa.Destroy(Pk_Empresa) = 1)
    End Function


    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_Escola As Integer, ByVal DesignacaoSocial As String, ByVal Nif As Integer, ByVal Morada As String, ByVal Fk_CodigoPostal As Integer, ByVal Telefone As String, ByVal EMail As String, ByVal NaturezaJuridica As String, ByVal ActividadePrincipal As String, ByVal Cae As Integer, ByVal Observacoes As String, ByVal RepresentanteEmpresa As String, ByVal CargoRepresentante As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        ' Fk_Escola, Nif, Fk_CodigoPostal and Cae are Integers, so none of them can be passed as
        ' null here. The fields from CreatedOn through ModifiedBy come from the caller and are not
        ' filled in by this method.
        Dim item As New Empresa()

        item.Fk_Escola = Fk_Escola

        item.DesignacaoSocial = DesignacaoSocial

        item.Nif = Nif

        item.Morada = Morada

        item.Fk_CodigoPostal = Fk_CodigoPostal

        item.Telefone = Telefone

        item.EMail = EMail

        item.NaturezaJuridica = NaturezaJuridica

        item.ActividadePrincipal = ActividadePrincipal

        item.Cae = Cae

        item.Observacoes = Observacoes

        item.RepresentanteEmpresa = RepresentanteEmpresa

        item.CargoRepresentante = CargoRepresentante

        item.CreatedOn = CreatedOn

        item.CreatedBy = CreatedBy

        item.ModifiedOn = ModifiedOn

        item.ModifiedBy = ModifiedBy

        ' Save receives the controller's user name, which is separate from the CreatedBy and
        ' ModifiedBy arguments set above.
        item.Save(UserName)
    End Sub

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_Empresa As Integer, ByVal Fk_Escola As Integer, ByVal DesignacaoSocial As String, ByVal Nif As Integer, ByVal Morada As String, ByVal Fk_CodigoPostal As Integer, ByVal Telefone As String, ByVal EMail As String, ByVal NaturezaJuridica As String, ByVal ActividadePrincipal As String, ByVal Cae As Integer, ByVal Observacoes As String, ByVal RepresentanteEmpresa As String, ByVal CargoRepresentante As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim item As New Empresa()
        ' MarkOld and IsLoaded let Save treat this new object as the existing row Pk_Empresa and
        ' update it. Nothing is loaded first, so the caller must pass every column's value, the
        ' creation fields included.
        item.MarkOld()
        item.IsLoaded = True

        ' The key picks which row the update targets.
        item.Pk_Empresa = Pk_Empresa

        item.Fk_Escola = Fk_Escola

        item.DesignacaoSocial = DesignacaoSocial

        item.Nif = Nif

        item.Morada = Morada

        item.Fk_CodigoPostal = Fk_CodigoPostal

        item.Telefone = Telefone

        item.EMail = EMail

        item.NaturezaJuridica = NaturezaJuridica

        item.ActividadePrincipal = ActividadePrincipal

        item.Cae = Cae

        item.Observacoes = Observacoes

        item.RepresentanteEmpresa = RepresentanteEmpresa

        item.CargoRepresentante = CargoRepresentante

        item.CreatedOn = CreatedOn

        item.CreatedBy = CreatedBy

        item.ModifiedOn = ModifiedOn

        item.ModifiedBy = ModifiedBy
        item.Save(UserName)
    End Sub


End Class
End Namespace
