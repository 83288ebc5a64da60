' Offers fetch, delete, insert and update operations on GrupoOpcaoDisciplinar records for
' ObjectDataSource binding, as the DataObject attributes mark them. The fetch methods fill a
' GrupoOpcaoDisciplinarCollection from a query reader or a filter on PK_GrupoOpcaoDisciplinar.
' Delete and Destroy report success only when exactly one row is affected. Insert and Update copy
' the arguments onto a fresh GrupoOpcaoDisciplinar and save it under the name from UserName, which
' is cached per controller instance once it resolves to a non-empty value.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web
Namespace DAL

    ''' <summary>
    ''' The Controller-class for the GrupoOpcaoDisciplinar class.
    ''' </summary>
    <DataObject()> _
    Public Class GrupoOpcaoDisciplinarController
        ' Preload our schema..
        Dim thisSchemaLoad As GrupoOpcaoDisciplinar = New GrupoOpcaoDisciplinar()
        Private strUserName As String = String.Empty

        ''' <summary>
        ''' Caches the first non-empty name. An empty result is looked up again on each later read.
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then

                    ' Takes the web request's user when a request is running, and otherwise the
                    ' thread principal.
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
        ''' Returns all GrupoOpcaoDisciplinar Items
        ''' </summary>
        ''' <returns>GrupoOpcaoDisciplinarCollection</returns>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As GrupoOpcaoDisciplinarCollection

            Dim coll As GrupoOpcaoDisciplinarCollection = New GrupoOpcaoDisciplinarCollection()
            ' No filter is applied, so every row is loaded.
            Dim qry As Query = New Query(GrupoOpcaoDisciplinar.Schema)
            ' The reader is closed after the collection has been filled.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        ''' <summary>
        ''' Returns a GrupoOpcaoDisciplinar Item by PK based on the parameter
        ''' </summary>
        ''' <returns>GrupoOpcaoDisciplinarCollection</returns>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_GrupoOpcaoDisciplinar As Object) As GrupoOpcaoDisciplinarCollection

            ' Filters on the literal column PK_GrupoOpcaoDisciplinar. A key with no match gives an
            ' empty collection.
            Dim coll As GrupoOpcaoDisciplinarCollection = New GrupoOpcaoDisciplinarCollection().Where("PK_GrupoOpcaoDisciplinar", Pk_GrupoOpcaoDisciplinar).Load()
            Return coll

        End Function

        ''' <summary>
        ''' Returns GrupoOpcaoDisciplinar Items based on the passed in Query object
        ''' </summary>
        ''' <param name="qry">Qry object to Query on.</param>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As GrupoOpcaoDisciplinarCollection

            Dim coll As GrupoOpcaoDisciplinarCollection = New GrupoOpcaoDisciplinarCollection()
            ' Runs the caller's query unchanged. Passing Nothing throws at ExecuteReader.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_GrupoOpcaoDisciplinar As Object) As Boolean

            ' True only when exactly one row is affected, so a missing key gives False.
            Return (GrupoOpcaoDisciplinar.Delete(Pk_GrupoOpcaoDisciplinar) = 1)

        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_GrupoOpcaoDisciplinar As Object) As Boolean

            ' Has the same contract as Delete, through Destroy. It is marked as not the default
            ' delete for binding.
            Return (GrupoOpcaoDisciplinar.Destroy(Pk_GrupoOpcaoDisciplinar) = 1)


        End Function

#End Region

#Region "Inserts and Updates"

        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Designacao As String, ByVal Abreviatura As String, ByVal Minimo As Integer, ByVal Maximo As Integer)

            ' Not marked old, so Save treats the item as a new row. Minimo and Maximo are Integers
            ' and always get a number.
            Dim item As GrupoOpcaoDisciplinar = New GrupoOpcaoDisciplinar()

            item.Designacao = Designacao

            item.Abreviatura = Abreviatura

            item.Minimo = Minimo

            item.Maximo = Maximo

            item.Save(UserName)

        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_GrupoOpcaoDisciplinar As Integer, ByVal Designacao As String, ByVal Abreviatura As String, ByVal Minimo As Integer, ByVal Maximo As Integer)
            Dim item As GrupoOpcaoDisciplinar = New GrupoOpcaoDisciplinar()

            ' MarkOld and IsLoaded make Save update the row keyed by Pk_GrupoOpcaoDisciplinar
            ' instead of inserting one.
            item.MarkOld()
            item.IsLoaded = True

            ' Nothing is read first, so each column below is set from its argument.
            item.Pk_GrupoOpcaoDisciplinar = Pk_GrupoOpcaoDisciplinar

            item.Designacao = Designacao

            item.Abreviatura = Abreviatura

            item.Minimo = Minimo

            item.Maximo = Maximo

            item.Save(UserName)

        End Sub

#End Region

    End Class

End Namespace
