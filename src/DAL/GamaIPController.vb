' Offers fetch, delete, insert and update operations on GamaIP records in a form that
' ObjectDataSource binding can discover through the DataObject attributes. The fetch methods fill
' a GamaIPCollection from a query reader or a key filter. Delete and Destroy pass a key to the
' GamaIP shared methods and report success only when exactly one row is affected. Insert and
' Update copy every argument onto a fresh GamaIP and save it under the name from UserName, which
' is resolved and cached once per controller instance.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web
Namespace DAL

    ''' <summary>
    ''' The Controller-class for the GamaIP class.
    ''' </summary>
    <DataObject()> _
    Public Class GamaIPController
        ' Preload our schema..
        Dim thisSchemaLoad As GamaIP = New GamaIP()
        Private strUserName As String = String.Empty

        ''' <summary>
        ''' Caches the first non-empty name. If the resolved name is empty, as for an anonymous
        ''' request, the lookup repeats on every read.
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then

                    ' Uses the web request's user when a request is running, and otherwise falls
                    ' back to the thread principal.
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
        ''' Returns all GamaIP Items
        ''' </summary>
        ''' <returns>GamaIPCollection</returns>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As GamaIPCollection

            Dim coll As GamaIPCollection = New GamaIPCollection()
            ' There is no filter, so every row of the table is loaded into memory at once.
            Dim qry As Query = New Query(GamaIP.Schema)
            ' LoadAndCloseReader fills the collection and then closes the reader before this
            ' method returns.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        ''' <summary>
        ''' Returns a GamaIP Item by PK based on the parameter
        ''' </summary>
        ''' <returns>GamaIPCollection</returns>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_GamaIP As Object) As GamaIPCollection

            ' Filters on the literal column name PK_GamaIP, so a key with no match yields an empty
            ' collection.
            Dim coll As GamaIPCollection = New GamaIPCollection().Where("PK_GamaIP", Pk_GamaIP).Load()
            Return coll

        End Function

        ''' <summary>
        ''' Returns GamaIP Items based on the passed in Query object
        ''' </summary>
        ''' <param name="qry">Qry object to Query on.</param>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As GamaIPCollection

            Dim coll As GamaIPCollection = New GamaIPCollection()
            ' The caller's query runs exactly as given. Passing Nothing throws when ExecuteReader
            ' is called on it.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_GamaIP As Object) As Boolean

            ' Returns True only when the call reports exactly one affected row, so 0 for a missing
            ' key gives False.
            Return (GamaIP.Delete(Pk_GamaIP) = 1)

        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_GamaIP As Object) As Boolean

            ' Follows the same contract as Delete but goes through GamaIP.Destroy. The False in
            ' its attribute means it is not the default delete method for data binding.
            Return (GamaIP.Destroy(Pk_GamaIP) = 1)


        End Function

#End Region

#Region "Inserts and Updates"

        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Escola As Integer, ByVal IPParte_I_Ii_Iii As String, ByVal IPParte_Iv_Inicio As Integer, ByVal IPParte_Iv_Fim As Integer, ByVal IPFixo As Boolean, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)

            ' Unlike Update, the item is not marked old, so Save treats it as a new row. The
            ' Integer, Boolean and DateTime arguments mean those columns always receive a value.
            Dim item As GamaIP = New GamaIP()

            item.Fk_Escola = Fk_Escola

            item.IPParte_I_Ii_Iii = IPParte_I_Ii_Iii

            item.IPParte_Iv_Inicio = IPParte_Iv_Inicio

            item.IPParte_Iv_Fim = IPParte_Iv_Fim

            item.IPFixo = IPFixo

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)

        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_GamaIP As Integer, ByVal Fk_Escola As Integer, ByVal IPParte_I_Ii_Iii As String, ByVal IPParte_Iv_Inicio As Integer, ByVal IPParte_Iv_Fim As Integer, ByVal IPFixo As Boolean, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As GamaIP = New GamaIP()

            ' MarkOld and IsLoaded make Save treat this unread item as an existing row keyed by
            ' Pk_GamaIP, so it updates that row instead of inserting one.
            item.MarkOld()
            item.IsLoaded = True

            ' The key picks the row. Every other column, including the Created fields, is then set
            ' from the arguments, since nothing is read from the database first.
            item.Pk_GamaIP = Pk_GamaIP

            item.Fk_Escola = Fk_Escola

            item.IPParte_I_Ii_Iii = IPParte_I_Ii_Iii

            item.IPParte_Iv_Inicio = IPParte_Iv_Inicio

            item.IPParte_Iv_Fim = IPParte_Iv_Fim

            item.IPFixo = IPFixo

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)

        End Sub

#End Region

    End Class

End Namespace
