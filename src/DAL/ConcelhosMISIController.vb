Imports System.ComponentModel
Imports SubSonic

Namespace DAL
''' <summary>
''' Controller class for D_ConcelhosMISI
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ConcelhosMISIController

    ' Preload our schema..
    Dim thisSchemaLoad As New ConcelhosMISI()
    Private strUserName As String = String.Empty
    ''' <summary>
    ''' Cached per controller instance after the first non-empty read. An empty name is looked up
    ''' again on each call.
    ''' </summary>
    Protected ReadOnly Property UserName() As String
        Get

            If strUserName.Length = 0 Then
                ' Without a web request the thread principal supplies the name.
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


#Region "Special Overloads"

    ''' <summary>
    ''' Query the D_ConcelhosMISI table and return a collection of D_ConcelhosMISIs
    ''' </summary>
    ''' <returns>ConcelhosMISICollection</returns>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As ConcelhosMISICollection
        Dim coll As New ConcelhosMISICollection()
        Dim qry As New Query(ConcelhosMISI.Schema)
        ' LoadAndCloseReader closes the reader once the rows are loaded.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    ''' <summary>
    ''' Query the D_ConcelhosMISI table and return an active list of D_ConcelhosMISIs
    ''' </summary>
    ''' <returns>ConcelhosMISICollection</returns>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchByID(Pk_ConcelhosMISI As Object) As ConcelhosMISICollection
        ' Returns a collection, which is empty when no row has this key.
        Dim coll As ConcelhosMISICollection = New ConcelhosMISICollection().Where("PK_ConcelhosMISI", Pk_ConcelhosMISI).Load()
        Return coll
    End Function

    ''' <summary>
    ''' Query the D_ConcelhosMISI table and return an active list of D_ConcelhosMISIs
    ''' </summary>
    ''' <returns>ConcelhosMISICollection</returns>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(qry As Query) As ConcelhosMISICollection
        Dim coll As New ConcelhosMISICollection()
        ' The query runs as given and should select from D_ConcelhosMISI.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

#End Region

    ''' <summary>
    ''' Deletes a D_ConcelhosMISI object
    ''' </summary>
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(Pk_ConcelhosMISI As Object) As Boolean
        ' True only when exactly one row is reported as affected.
        Return (ConcelhosMISI.Delete(Pk_ConcelhosMISI) = 1)
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(Pk_ConcelhosMISI As Object) As Boolean
        Return (ConcelhosMISI.Destroy(Pk_ConcelhosMISI) = 1)
    End Function

    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(CodConc As String, Concelho As String, ConcelhoAscii As String, IDDordazo As Integer)
        Dim item As New ConcelhosMISI()

        item.CodConc = CodConc

        item.Concelho = Concelho

        item.ConcelhoAscii = ConcelhoAscii

        ' IDDordazo is an Integer parameter, so this always stores a value and never NULL.
        item.IDDordazo = IDDordazo

        item.Save(UserName)
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(Pk_ConcelhosMISI As Integer, CodConc As String, Concelho As String, ConcelhoAscii As String, IDDordazo As Integer)
        Dim item As New ConcelhosMISI()
        ' The item is not read first. Marking it old and loaded makes Save update the row with
        ' this key, and every column is overwritten from the parameters.
        item.MarkOld()
        item.IsLoaded = True

        item.Pk_ConcelhosMISI = Pk_ConcelhosMISI

        item.CodConc = CodConc

        item.Concelho = Concelho

        item.ConcelhoAscii = ConcelhoAscii

        item.IDDordazo = IDDordazo

        item.Save(UserName)
    End Sub

End Class
End Namespace
