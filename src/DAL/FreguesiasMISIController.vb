Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web
Namespace DAL

    ''' <summary>
    ''' The Controller-class for the FreguesiasMISI class.
    ''' </summary>
    <DataObject()> _
    Public Class FreguesiasMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As FreguesiasMISI = New FreguesiasMISI()
        Private strUserName As String = String.Empty

        Protected ReadOnly Property UserName() As String
            Get
                ' The name is looked up on first use and cached for this controller instance. An
                ' empty name, as for an anonymous user, is looked up again on every call.
                If strUserName.Length = 0 Then

                    If HttpContext.Current IsNot Nothing Then
                        strUserName = HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If

                    Return strUserName
                Else
                    Return strUserName
                End If
            End Get
        End Property

#Region "Querys"

        ''' <summary>
        ''' Returns all FreguesiasMISI Items
        ''' </summary>
        ''' <returns>FreguesiasMISICollection</returns>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As FreguesiasMISICollection

            Dim coll As FreguesiasMISICollection = New FreguesiasMISICollection()
            Dim qry As Query = New Query(FreguesiasMISI.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        ''' <summary>
        ''' Returns a FreguesiasMISI Item by PK based on the parameter
        ''' </summary>
        ''' <returns>FreguesiasMISICollection</returns>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_FreguesiasMISI As Object) As FreguesiasMISICollection

            ' This returns a collection, not a single record. Filtering on the primary key yields
            ' at most one row.
            Dim coll As FreguesiasMISICollection = New FreguesiasMISICollection().Where("PK_FreguesiasMISI", Pk_FreguesiasMISI).Load()
            Return coll

        End Function

        ''' <summary>
        ''' Returns FreguesiasMISI Items based on the passed in Query object
        ''' </summary>
        ''' <param name="qry">Qry object to Query on.</param>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As FreguesiasMISICollection

            Dim coll As FreguesiasMISICollection = New FreguesiasMISICollection()
            ' The caller's query runs as given, so it must select from this table for the rows to
            ' fit this collection.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_FreguesiasMISI As Object) As Boolean

            ' The result is True only when exactly one row is reported affected, so an unknown key
            ' gives False.
            Return (FreguesiasMISI.Delete(Pk_FreguesiasMISI) = 1)

        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_FreguesiasMISI As Object) As Boolean

            Return (FreguesiasMISI.Destroy(Pk_FreguesiasMISI) = 1)


        End Function

#End Region

#Region "Inserts and Updates"

        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal CodFreg As String, ByVal Freguesia As String, ByVal FreguesiaAscii As String, ByVal IDDordazo As Integer)

            Dim item As FreguesiasMISI = New FreguesiasMISI()

            item.CodFreg = CodFreg

            item.Freguesia = Freguesia

            item.FreguesiaAscii = FreguesiaAscii

            ' IDDordazo is an Integer here, so this path always stores a number and never NULL.
            item.IDDordazo = IDDordazo

            item.Save(UserName)

        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_FreguesiasMISI As Integer, ByVal CodFreg As String, ByVal Freguesia As String, ByVal FreguesiaAscii As String, ByVal IDDordazo As Integer)
            Dim item As FreguesiasMISI = New FreguesiasMISI()

            ' MarkOld and IsLoaded make this blank record count as an already stored row, so the
            ' save updates the row with the given key rather than inserting. Nothing is read
            ' first, so every column is overwritten.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_FreguesiasMISI = Pk_FreguesiasMISI

            item.CodFreg = CodFreg

            item.Freguesia = Freguesia

            item.FreguesiaAscii = FreguesiaAscii

            item.IDDordazo = IDDordazo

            item.Save(UserName)

        End Sub

#End Region

    End Class

End Namespace
