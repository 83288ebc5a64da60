' Exposes SubSonic-based select, delete, insert and update operations on UtilVencimento records,
' with DataObject attributes so data-source controls can bind to them. Reads build a Query or
' filtered collection and load it into a UtilVencimentoCollection. Writes fill a fresh
' UtilVencimento and call Save with the current user name.
Imports System
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Imports System.Runtime.CompilerServices

Namespace DALGESTREC
''' <summary>
''' Controller class for UtilVencimentos
''' </summary>
<DataObject()> _
Public Class UtilVencimentoController
    ' Preload our schema..
    Dim thisSchemaLoad As UtilVencimento = New UtilVencimento()
    ''' <summary>
    ''' Cache for the resolved user name; an empty value means it has not been resolved yet.
    ''' </summary>
    Private strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' Resolution is retried on every call while the resolved name is still empty, and kept
            ' once it is non-empty.
            If strUserName.Length = 0 Then
                ' A web request's user wins; outside a request the current thread's principal is
                ' used instead.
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

    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
    Public Function FetchAll() As UtilVencimentoCollection
        Dim coll As New UtilVencimentoCollection()
        ' The Query has no conditions, so every row of the table is read; LoadAndCloseReader
        ' closes the reader after filling the collection.
        Dim qry As New Query(UtilVencimento.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(ByVal Id As Object) As UtilVencimentoCollection
        ' Returns a collection, not a single item, so a missing ID gives an empty collection
        ' rather than an error.
        Dim coll As UtilVencimentoCollection = (New UtilVencimentoCollection()).Where("ID", Id).Load()
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As UtilVencimentoCollection
        Dim coll As New UtilVencimentoCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Id As Object) As Boolean
        ' True only when exactly one row was affected; an unknown Id gives a count of 0 and so
        ' False.
        Return (UtilVencimento.Delete(Id) = 1)
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Id As Object) As Boolean
        Return (UtilVencimento.Destroy(Id) = 1)
    End Function


    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert( _
            ByVal Id_Funcionario As Integer, _
            ByVal Login As String, _
            ByVal Nome As String, _
            ByVal Senha As String, _
            ByVal Tipo As Short, _
            ByVal UltimaEntrada As DateTime, _
            ByVal UltimaSaida As DateTime, _
            ByVal UltimaEntradaWeb As DateTime, _
            ByVal UltimaSaidaWeb As DateTime)


        Dim item As New UtilVencimento()
        item.Id_Funcionario = Id_Funcionario
        item.Login = Login
        item.Nome = Nome
        item.Senha = Senha
        item.Tipo = Tipo
        item.UltimaEntrada = UltimaEntrada
        item.UltimaSaida = UltimaSaida
        item.UltimaEntradaWeb = UltimaEntradaWeb
        item.UltimaSaidaWeb = UltimaSaidaWeb

        ' The item is new, so Save inserts a row; UserName is passed as the saving user.
        item.Save(UserName)
    End Sub


    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update( _
            ByVal Id As Integer, _
            ByVal Id_Funcionario As Integer, _
            ByVal Login As String, _
            ByVal Nome As String, _
            ByVal Senha As String, _
            ByVal Tipo As Short, _
            ByVal UltimaEntrada As DateTime, _
            ByVal UltimaSaida As DateTime, _
            ByVal UltimaEntradaWeb As DateTime, _
            ByVal UltimaSaidaWeb As DateTime)

        Dim item As New UtilVencimento()
        ' MarkOld and IsLoaded make Save treat the item as an existing row keyed by Id and issue
        ' an update instead of an insert; every column is overwritten with the given values.
        item.MarkOld()
        item.IsLoaded = True

        item.Id = Id
        item.Id_Funcionario = Id_Funcionario
        item.Login = Login
        item.Nome = Nome
        item.Senha = Senha
        item.Tipo = Tipo
        item.UltimaEntrada = UltimaEntrada
        item.UltimaSaida = UltimaSaida
        item.UltimaEntradaWeb = UltimaEntradaWeb
        item.UltimaSaidaWeb = UltimaSaidaWeb
        item.Save(UserName)
    End Sub

End Class
End Namespace
