' Wraps the AreaFormacaoMISI table, a key plus CodigoMisi and Designacao, in SubSonic calls that
' an ObjectDataSource can bind to. Select methods fill an AreaFormacaoMISICollection either from a
' full-table Query, from a key filter or from a caller's Query. Insert and Update set both data
' columns on a new entity and call Save with the cached user name. Update first marks the entity
' as stored, so it writes over an existing row without reading it.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

    ''' <summary>
    ''' Design-time tools discover this class through DataObject. The DataObjectMethod attributes
    ''' mark the defaults for each operation.
    ''' </summary>
    <DataObject()> _
    Public Class AreaFormacaoMISIController
        ' Preload our schema..
        Private thisSchemaLoad As AreaFormacaoMISI = New AreaFormacaoMISI()
        ''' <summary>
        ''' Holds the identity name after its first non-empty lookup.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' A web request supplies the HTTP user's name. Without one, the thread
                    ' principal's name is used.
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                End If
                Return strUserName
            End Get
        End Property

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchAll() As AreaFormacaoMISICollection
            Dim coll As AreaFormacaoMISICollection = New AreaFormacaoMISICollection()
            Dim qry As Query = New Query(AreaFormacaoMISI.Schema)
            ' Loads every row, then closes the reader so the connection is released.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByID(Pk_AreaFormacaoMISI As Object) As AreaFormacaoMISICollection
            ' Filters on PK_AreaFormacaoMISI. An unknown key gives an empty collection.
            Dim coll As AreaFormacaoMISICollection = New AreaFormacaoMISICollection().Where("PK_AreaFormacaoMISI", Pk_AreaFormacaoMISI).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(qry As Query) As AreaFormacaoMISICollection
            Dim coll As AreaFormacaoMISICollection = New AreaFormacaoMISICollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_AreaFormacaoMISI As Object) As Boolean
            ' Success means the reported count equals 1. A key with no row returns False.
            Return (ActiveRecord(Of AreaFormacaoMISI).Delete(Pk_AreaFormacaoMISI) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_AreaFormacaoMISI As Object) As Boolean
            Return (ActiveRecord(Of AreaFormacaoMISI).Destroy(Pk_AreaFormacaoMISI) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(CodigoMisi As Integer, Designacao As String)
            Dim item As AreaFormacaoMISI = New AreaFormacaoMISI()

            item.CodigoMisi = CodigoMisi
            item.Designacao = Designacao

            ' The entity has not been marked as stored, so Save adds a new row. The caller does
            ' not get its key back.
            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(Pk_AreaFormacaoMISI As Integer, CodigoMisi As Integer, Designacao As String)
            Dim item As AreaFormacaoMISI = New AreaFormacaoMISI()

            ' These two settings make Save update the row whose key is set below, rather than
            ' insert a new one.
            item.MarkOld()
            item.IsLoaded = True

            ' Both CodigoMisi and Designacao are overwritten, even if the caller only means to
            ' change one of them.
            item.Pk_AreaFormacaoMISI = Pk_AreaFormacaoMISI
            item.CodigoMisi = CodigoMisi
            item.Designacao = Designacao

            item.Save(UserName)
        End Sub
    End Class

End Namespace
