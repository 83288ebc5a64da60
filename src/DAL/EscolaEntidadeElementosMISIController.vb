' Lets data-bound pages list, fetch, insert, update and delete EscolaEntidadeElementosMISI records
' through SubSonic. Reads fill an EscolaEntidadeElementosMISICollection from a data reader. Writes
' build a new object from the arguments and save it with the name from UserName. The cached name
' is the only state kept across calls.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DAL

Namespace DAL
    ''' <summary>
    ''' Controller class for Escola_EntidadeElementosMISI
    ''' </summary>
    <System.ComponentModel.DataObject()>
    Public Class EscolaEntidadeElementosMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As New EscolaEntidadeElementosMISI()
        ''' <summary>
        ''' Stays empty until UserName first resolves a non-empty name, then holds it for this
        ''' instance.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The request's user wins over the thread principal. An empty result is not kept,
                ' so the next read tries again.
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
        ''' Returns a Escola_EntidadeElementosMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EscolaEntidadeElementosMISICollection

            Dim coll As New EscolaEntidadeElementosMISICollection()
            ' With no conditions added, the schema-only query reads the whole table. The reader is
            ' closed once its rows are in the collection.
            Dim qry As New Query(EscolaEntidadeElementosMISI.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

        ''' <summary>
        ''' Returns a Escola_EntidadeElementosMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(Pk_EscolaEntidadeElementosMISI As Object) As EscolaEntidadeElementosMISICollection
            ' Matches PK_EscolaEntidadeElementosMISI against the key and returns a collection,
            ' which is empty when no row has that key.
            Dim coll As EscolaEntidadeElementosMISICollection = New EscolaEntidadeElementosMISICollection().Where("PK_EscolaEntidadeElementosMISI", Pk_EscolaEntidadeElementosMISI).Load
            Return coll
        End Function

        ''' <summary>
        ''' Returns a Escola_EntidadeElementosMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(qry As Query) As EscolaEntidadeElementosMISICollection
            Dim coll As New EscolaEntidadeElementosMISICollection()
            ' Runs whatever query the caller built, with its own table and filters, and closes the
            ' reader after loading.
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll
        End Function

        ''' <summary>
        ''' Deletes a record, instance style
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_EscolaEntidadeElementosMISI As Object) As Boolean

            ' True only when the affected-row count is exactly 1, so a key with no row gives
            ' False.
            Return ActiveRecord(Of EscolaEntidadeElementosMISI).Delete(Pk_EscolaEntidadeElementosMISI) = 1

        End Function

        ''' <summary>
        ''' Destroys a record, instance style
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_EscolaEntidadeElementosMISI As Object) As Boolean

            ' The non-default delete for data binding. It uses the same exactly-one-row test as
            ' Delete.
            Return ActiveRecord(Of EscolaEntidadeElementosMISI).Destroy(Pk_EscolaEntidadeElementosMISI) = 1

        End Function


        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(Fk_Escola As Integer, DesignacaoElemento As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
            ' No key is set here, so the object goes to Save as a new record and its Fk_Escola
            ' value is stored as given.
            Dim item As New EscolaEntidadeElementosMISI()

            item.Fk_Escola = Fk_Escola
            item.DesignacaoElemento = DesignacaoElemento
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
        Public Sub Update(Pk_EscolaEntidadeElementosMISI As Integer, Fk_Escola As Integer, DesignacaoElemento As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
            Dim item As New EscolaEntidadeElementosMISI()
            ' Flagging the fresh object as old and loaded makes Save write an update for the key
            ' assigned below. No stored values are read, so the created and modified fields are
            ' replaced by the arguments.
            item.MarkOld()
            item.IsLoaded = True

            ' This key chooses which row the update changes.
            item.Pk_EscolaEntidadeElementosMISI = Pk_EscolaEntidadeElementosMISI
            item.Fk_Escola = Fk_Escola
            item.DesignacaoElemento = DesignacaoElemento
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub

    End Class

End Namespace
