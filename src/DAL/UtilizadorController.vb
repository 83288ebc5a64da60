' Gives data-bound controls select, delete, insert and update operations on Utilizador rows
' through SubSonic. Each call builds its own query or entity and runs it at once, so the methods
' need no particular call order. Reads fill a UtilizadorCollection from a data reader. Deletes
' succeed only when one row is affected. Inserts and updates save a fresh entity stamped with the
' name cached by UserName, which is the only state the controller keeps.
Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for Utilizador
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class UtilizadorController
    
    Dim thisSchemaLoad As Utilizador = New Utilizador
    ''' <summary>
    ''' Holds the cached UserName result. Length 0 means the name has not been found yet, so the
    ''' lookup runs again on each access until it returns a non-empty name.
    ''' </summary>
    Dim strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            If strUserName.Length = 0 Then
                ' During a web request the name comes from the request's user. With no request
                ' context, such as a background thread, the thread's current principal is used
                ' instead.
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
    Public Function FetchAll() As UtilizadorCollection
        Dim coll As UtilizadorCollection = New UtilizadorCollection()
        Dim qry As Query = New Query(Utilizador.Schema)
        ' LoadAndCloseReader fills the collection and then closes the reader, so the query's
        ' reader is not left open after FetchAll returns.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_Utilizador As Object) As UtilizadorCollection
        ' Filters on the key column and loads immediately. A key that matches no row gives an
        ' empty collection, not Nothing.
        Dim coll As UtilizadorCollection = (New UtilizadorCollection()).Where("PK_Utilizador", Pk_Utilizador).Load()
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As UtilizadorCollection
        Dim coll As UtilizadorCollection = New UtilizadorCollection
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Overloads Function Delete(ByVal Pk_Utilizador As Object) As Boolean
        ' Comparing the affected count with 1 makes the result True only for exactly one row. For
        ' example, a key of 7 that matches nothing yields 0 and returns False.
        Return (Utilizador.Delete(Pk_Utilizador) = 1)
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Overloads Function Destroy(ByVal Pk_Utilizador As Object) As Boolean
        Return (Utilizador.Destroy(Pk_Utilizador) = 1)
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Overloads Sub Insert(ByVal Fk_Professor As Integer, ByVal NomeUtilizador As String, ByVal Login As String, ByVal Password As String, ByVal Email As String, ByVal Escola As Integer)
        Dim item As New Utilizador()
        item.Fk_Professor = Fk_Professor
        item.NomeUtilizador = NomeUtilizador
        item.Login = Login
        item.Password = Password
        item.Email = Email
        item.Escola = Escola
        
        item.Save(UserName)
    End Sub
    
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Overloads Sub Update(ByVal Pk_Utilizador As Integer, ByVal Fk_Professor As Integer, ByVal NomeUtilizador As String, ByVal Login As String, ByVal Password As String, ByVal Email As String, ByVal Escola As Integer)
        Dim item As New Utilizador()
        ' MarkOld and IsLoaded make Save treat this freshly built object as an existing row, so it
        ' issues an update keyed on Pk_Utilizador rather than an insert. Every column is then
        ' assigned, so the stored values are replaced by the arguments, not merged with them.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_Utilizador = Pk_Utilizador
        item.Fk_Professor = Fk_Professor
        item.NomeUtilizador = NomeUtilizador
        item.Login = Login
        item.Password = Password
        item.Email = Email
        item.Escola = Escola
        
        item.Save(UserName)
    End Sub
    
End Class
End Namespace
