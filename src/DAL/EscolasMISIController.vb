' Wraps EscolasMISI records in SubSonic-backed methods that an ObjectDataSource can call for
' listing, lookup by key, insert, update and delete. Reads load an EscolasMISICollection from a
' reader. Writes fill a new EscolasMISI from the arguments and save it under the cached caller
' name.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DAL

Namespace DAL
    ''' <summary>
    ''' Controller class for Escolas_MISI
    ''' </summary>
    <System.ComponentModel.DataObject()>
    Public Class EscolasMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As New EscolasMISI()
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The name is looked up only while the cache is empty, from the web request's user
                ' if present, else from the thread principal. An empty result is looked up again
                ' next time.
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

        ''' <summary>
        ''' Returns a Escolas_MISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EscolasMISICollection

            Dim coll As New EscolasMISICollection()
            ' Without conditions the schema query returns the whole table. The reader is closed
            ' after its rows are copied.
            Dim qry As New Query(EscolasMISI.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

        ''' <summary>
        ''' Returns a Escolas_MISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(Pk_EscolaMISI As Object) As EscolasMISICollection
            ' Compares PK_EscolaMISI with the key and returns a collection. For a key with no row
            ' the collection is empty.
            Dim coll As EscolasMISICollection = New EscolasMISICollection().Where("PK_EscolaMISI", Pk_EscolaMISI).Load
            Return coll
        End Function

        ''' <summary>
        ''' Returns a Escolas_MISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(qry As Query) As EscolasMISICollection
            Dim coll As New EscolasMISICollection()
            ' Loads the rows of the caller's own query and closes the reader.
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll
        End Function

        ''' <summary>
        ''' Deletes a record, instance style
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_EscolaMISI As Object) As Boolean

            ' True only when exactly one row was affected. A key with no row gives False.
            Return ActiveRecord(Of EscolasMISI).Delete(Pk_EscolaMISI) = 1

        End Function

        ''' <summary>
        ''' Destroys a record, instance style
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_EscolaMISI As Object) As Boolean

            ' The non-default delete operation for binding, with the same exactly-one-row result.
            Return ActiveRecord(Of EscolasMISI).Destroy(Pk_EscolaMISI) = 1

        End Function


        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(Cod_Escola As Integer, Agrup_Id As Integer, Nome As String, Sede As String, Freguesia As String)
            ' No key is assigned, so Save adds a new row from the five arguments.
            Dim item As New EscolasMISI()

            item.Cod_Escola = Cod_Escola
            item.Agrup_Id = Agrup_Id
            item.Nome = Nome
            item.Sede = Sede
            item.Freguesia = Freguesia

            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(Pk_EscolaMISI As Integer, Cod_Escola As Integer, Agrup_Id As Integer, Nome As String, Sede As String, Freguesia As String)
            Dim item As New EscolasMISI()
            ' The object is marked old and loaded so that Save updates the row keyed below. Since
            ' that row is never read, Cod_Escola, Agrup_Id, Nome, Sede and Freguesia all come from
            ' the arguments.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_EscolaMISI = Pk_EscolaMISI
            item.Cod_Escola = Cod_Escola
            item.Agrup_Id = Agrup_Id
            item.Nome = Nome
            item.Sede = Sede
            item.Freguesia = Freguesia

            item.Save(UserName)
        End Sub

    End Class

End Namespace
