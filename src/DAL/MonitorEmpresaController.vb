' Gives data-bound pages select, insert, update and delete access to D_MonitorEmpresa through
' methods tagged with DataObjectMethodType. Reading methods turn a SubSonic Query or a key filter
' into a MonitorEmpresaCollection. Writing methods copy their parameters onto a new MonitorEmpresa
' and call Save with the name resolved by UserName. A MonitorEmpresa is built in the constructor,
' ahead of the first query. Insert and Update take the same field list, except that Update also
' takes the key.
Imports System
Imports System.Data
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Controller class for D_MonitorEmpresa table.
    ''' </summary>
    <System.ComponentModel.DataObject()> _
    Public Class MonitorEmpresaController
        ' Preload our schema..
        Dim thisSchemaLoad As MonitorEmpresa
        ''' <summary>
        ''' Holds the resolved user name for the life of this controller. It starts empty, which
        ''' marks it as not yet looked up.
        ''' </summary>
        Dim strUserName As String = String.Empty
        Public Sub New()
            thisSchemaLoad = New MonitorEmpresa()
        End Sub

        Protected ReadOnly Property UserName() As String
            Get
                ' Resolution order is the current HTTP request's user, then the thread's
                ' CurrentPrincipal. A resolved empty name is not treated as cached, so the lookup
                ' repeats on the next read.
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

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As MonitorEmpresaCollection
            Dim coll As New MonitorEmpresaCollection()
            Dim qry As New Query(MonitorEmpresa.Schema)
            ' The schema-only query has no WHERE conditions, so it loads the whole table.
            ' LoadAndCloseReader closes the reader after filling the collection.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_MonitorEmpresa As Object) As MonitorEmpresaCollection
            ' Filters on the column literal "PK_MonitorEmpresa" and returns a collection. Callers
            ' read the first item and must handle a count of zero when the key is absent.
            Dim coll As MonitorEmpresaCollection = New MonitorEmpresaCollection().Where("PK_MonitorEmpresa", Pk_MonitorEmpresa).Load()
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As MonitorEmpresaCollection
            Dim coll As New MonitorEmpresaCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_MonitorEmpresa As Object) As Boolean
            ' The Boolean is the comparison of the reported affected-row count with 1. For
            ' example, 1 gives True, and 0 for an unknown key gives False.
            Return (MonitorEmpresa.Delete(Pk_MonitorEmpresa) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_MonitorEmpresa As Object) As Boolean
            ' Declared as a non-default delete, so designers and data sources prefer Delete. The
            ' result follows the same one-row rule.
            Return (MonitorEmpresa.Destroy(Pk_MonitorEmpresa) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Empresa As Integer, ByVal Nome As String, ByVal NomeReduzido As String, ByVal Cargo As String, ByVal Telefone As String, ByVal EMail As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            ' The key is left unset so the database assigns it. All six descriptive fields
            ' (Fk_Empresa, Nome, NomeReduzido, Cargo, Telefone, EMail) and all four audit fields
            ' are written exactly as given.
            Dim item As New MonitorEmpresa()

            item.Fk_Empresa = Fk_Empresa
            item.Nome = Nome
            item.NomeReduzido = NomeReduzido
            item.Cargo = Cargo
            item.Telefone = Telefone
            item.EMail = EMail
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.Save(UserName)
        End Sub

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_MonitorEmpresa As Integer, ByVal Fk_Empresa As Integer, ByVal Nome As String, ByVal NomeReduzido As String, ByVal Cargo As String, ByVal Telefone As String, ByVal EMail As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New MonitorEmpresa()

            ' These two calls make the unread item look like a row already loaded from the
            ' database, so Save issues an update keyed on Pk_MonitorEmpresa. Every field is
            ' reassigned below from the parameters. Omitting the original CreatedOn or CreatedBy
            ' therefore replaces them in the stored row.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_MonitorEmpresa = Pk_MonitorEmpresa
            item.Fk_Empresa = Fk_Empresa
            item.Nome = Nome
            item.NomeReduzido = NomeReduzido
            item.Cargo = Cargo
            item.Telefone = Telefone
            item.EMail = EMail
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.Save(UserName)
        End Sub
    End Class
End Namespace
