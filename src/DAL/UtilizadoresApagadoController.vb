' Exposes UtilizadoresApagado rows to data-bound controls through select, delete, insert and
' update methods built on SubSonic queries and entities. Reads return a
' UtilizadoresApagadoCollection. Deletes report success only for a single affected row. Inserts
' and updates copy every argument, including creation and modification fields, onto a new entity
' before saving it. The user name cached by UserName is the only state shared across calls, and it
' is handed to each Save.
Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for UtilizadoresApagado
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class UtilizadoresApagadoController
    
    Dim thisSchemaLoad As UtilizadoresApagado = New UtilizadoresApagado
    ''' <summary>
    ''' Cache for UserName. It stays empty, and the lookup is repeated, until an identity with a
    ''' non-empty name is found.
    ''' </summary>
    Dim strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            If strUserName.Length = 0 Then
                ' The HTTP request's user is preferred. Without a request context, the thread
                ' principal supplies the name instead.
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
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As UtilizadoresApagadoCollection
        Dim coll As UtilizadoresApagadoCollection = New UtilizadoresApagadoCollection()
        Dim qry As Query = New Query(UtilizadoresApagado.Schema)
        ' FetchAll places no filter on the query, so every row in the table is read into the
        ' collection before the reader is closed.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_UtilizadorApagado As Object) As UtilizadoresApagadoCollection
        ' The key value is matched against the PK_UtilizadorApagado column. No match leaves the
        ' returned collection empty.
        Dim coll As UtilizadoresApagadoCollection = (New UtilizadoresApagadoCollection()).Where("PK_UtilizadorApagado", Pk_UtilizadorApagado).Load()
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As UtilizadoresApagadoCollection
        ' Runs a query built by the caller and loads whatever rows it returns. The reader is
        ' closed once loading finishes.
        Dim coll As UtilizadoresApagadoCollection = New UtilizadoresApagadoCollection
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Overloads Function Delete(ByVal Pk_UtilizadorApagado As Object) As Boolean
        ' The row count must equal 1 for True. For example, a key of 15 with no matching row gives
        ' a count of 0, and the method returns False.
        Return (UtilizadoresApagado.Delete(Pk_UtilizadorApagado) = 1)
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Overloads Function Destroy(ByVal Pk_UtilizadorApagado As Object) As Boolean
        ' Destroy is flagged as the non-default delete method. It uses the same one-row test as
        ' Delete.
        Return (UtilizadoresApagado.Destroy(Pk_UtilizadorApagado) = 1)
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Overloads Sub Insert(ByVal Fk_Escola As Integer, ByVal Fk_Utilizador As Integer, ByVal Fk_Professor As Integer, ByVal Perfis As String, ByVal NomeUtilizador As String, ByVal Login As String, ByVal Password As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim item As New UtilizadoresApagado()
        item.Fk_Escola = Fk_Escola
        item.Fk_Utilizador = Fk_Utilizador
        item.Fk_Professor = Fk_Professor
        item.Perfis = Perfis
        item.NomeUtilizador = NomeUtilizador
        item.Login = Login
        item.Password = Password
        ' CreatedOn, CreatedBy, ModifiedOn and ModifiedBy come from the caller rather than being
        ' computed here. Perfis is stored as a single string.
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        
        ' The primary key is not assigned, so this save is an insert.
        item.Save(UserName)
    End Sub
    
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Overloads Sub Update(ByVal Pk_UtilizadorApagado As Integer, ByVal Fk_Escola As Integer, ByVal Fk_Utilizador As Integer, ByVal Fk_Professor As Integer, ByVal Perfis As String, ByVal NomeUtilizador As String, ByVal Login As String, ByVal Password As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim item As New UtilizadoresApagado()
        ' Without MarkOld and IsLoaded, Save would treat the object as new and insert it. With
        ' them, Save updates the row with key Pk_UtilizadorApagado. All eleven data fields are
        ' overwritten from the arguments.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_UtilizadorApagado = Pk_UtilizadorApagado
        item.Fk_Escola = Fk_Escola
        item.Fk_Utilizador = Fk_Utilizador
        item.Fk_Professor = Fk_Professor
        item.Perfis = Perfis
        item.NomeUtilizador = NomeUtilizador
        item.Login = Login
        item.Password = Password
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        
        item.Save(UserName)
    End Sub
    
End Class
End Namespace
