' Provides ObjectDataSource methods to list, fetch, add, change and remove EscolasPrivadoMISI
' records through SubSonic. Reads fill an EscolasPrivadoMISICollection from a reader. Writes build
' a new object from the arguments and pass the cached caller name to Save.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DAL

Namespace DAL
    ''' <summary>
    ''' Controller class for Escolas_Privado_MISI
    ''' </summary>
    <System.ComponentModel.DataObject()>
    Public Class EscolasPrivadoMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As New EscolasPrivadoMISI()
        ''' <summary>
        ''' Caches the caller's name per controller instance. It stays empty until a non-empty name
        ''' is found.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The name comes from the web request's user when a request exists, else from the
                ' thread principal. An empty name is looked up again on the next read.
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
        ''' Returns a Escolas_Privado_MISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EscolasPrivadoMISICollection

            Dim coll As New EscolasPrivadoMISICollection()
            ' A query with only the schema has no conditions and returns every row. The reader is
            ' closed after loading.
            Dim qry As New Query(EscolasPrivadoMISI.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

        ''' <summary>
        ''' Returns a Escolas_Privado_MISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(Pk_EscolasPrivadoMISI As Object) As EscolasPrivadoMISICollection
            ' Filters on PK_EscolasPrivadoMISI by equality. When no row matches, the collection
            ' comes back empty.
            Dim coll As EscolasPrivadoMISICollection = New EscolasPrivadoMISICollection().Where("PK_EscolasPrivadoMISI", Pk_EscolasPrivadoMISI).Load
            Return coll
        End Function

        ''' <summary>
        ''' Returns a Escolas_Privado_MISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(qry As Query) As EscolasPrivadoMISICollection
            Dim coll As New EscolasPrivadoMISICollection()
            ' Runs the caller's query unchanged, loads its rows and closes the reader.
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll
        End Function

        ''' <summary>
        ''' Deletes a record, instance style
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_EscolasPrivadoMISI As Object) As Boolean

            ' Compares the affected-row count to 1. Zero rows, for an unknown key, gives False.
            Return ActiveRecord(Of EscolasPrivadoMISI).Delete(Pk_EscolasPrivadoMISI) = 1

        End Function

        ''' <summary>
        ''' Destroys a record, instance style
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_EscolasPrivadoMISI As Object) As Boolean

            ' Marked as the non-default delete. It uses the same exactly-one-row test as Delete.
            Return ActiveRecord(Of EscolasPrivadoMISI).Destroy(Pk_EscolasPrivadoMISI) = 1

        End Function


        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(Codigo As String, Designacao As String, Dre As String)
            ' Without a key, Save inserts this object as a new row holding Codigo, Designacao and
            ' Dre.
            Dim item As New EscolasPrivadoMISI()

            item.Codigo = Codigo
            item.Designacao = Designacao
            item.Dre = Dre

            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(Pk_EscolasPrivadoMISI As Integer, Codigo As String, Designacao As String, Dre As String)
            Dim item As New EscolasPrivadoMISI()
            ' MarkOld and IsLoaded make Save update the row whose key is set next. The row is
            ' never read, so all three text fields are overwritten from the arguments, including
            ' any passed as Nothing.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_EscolasPrivadoMISI = Pk_EscolasPrivadoMISI
            item.Codigo = Codigo
            item.Designacao = Designacao
            item.Dre = Dre

            item.Save(UserName)
        End Sub

    End Class

End Namespace
