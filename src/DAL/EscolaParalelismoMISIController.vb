' Serves EscolaParalelismoMISI records to an ObjectDataSource through SubSonic queries and
' ActiveRecord calls. Select methods load an EscolaParalelismoMISICollection from a reader. Insert
' and Update build an object from their arguments and call Save with the caller's name, which is
' cached per controller instance. The calls share no other state.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities
Imports BriteRix.DAL

Namespace DAL
    ''' <summary>
    ''' Controller class for Escola_ParalelismoMISI
    ''' </summary>
    <System.ComponentModel.DataObject()>
    Public Class EscolaParalelismoMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As New EscolaParalelismoMISI()
        ''' <summary>
        ''' Caches the resolved caller name. The empty string marks it as not yet known.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The name is resolved lazily, from HttpContext when a request is active and
                ' otherwise from the thread principal. An empty name is looked up again on the
                ' next read.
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
        ''' Returns a Escola_ParalelismoMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EscolaParalelismoMISICollection

            Dim coll As New EscolaParalelismoMISICollection()
            ' The query has only the table schema and no conditions, so all rows load.
            ' LoadAndCloseReader closes the reader when it finishes.
            Dim qry As New Query(EscolaParalelismoMISI.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll

        End Function

        ''' <summary>
        ''' Returns a Escola_ParalelismoMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(Pk_EscolaParalelismoMISI As Object) As EscolaParalelismoMISICollection
            ' Filters PK_EscolaParalelismoMISI by equality. A key with no matching row gives an
            ' empty collection, not Nothing.
            Dim coll As EscolaParalelismoMISICollection = New EscolaParalelismoMISICollection().Where("PK_EscolaParalelismoMISI", Pk_EscolaParalelismoMISI).Load
            Return coll
        End Function

        ''' <summary>
        ''' Returns a Escola_ParalelismoMISI Collection
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(qry As Query) As EscolaParalelismoMISICollection
            Dim coll As New EscolaParalelismoMISICollection()
            ' The caller's query decides the filtering and ordering. This method just loads its
            ' rows and closes the reader.
            coll.LoadAndCloseReader(qry.ExecuteReader())

            Return coll
        End Function

        ''' <summary>
        ''' Deletes a record, instance style
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_EscolaParalelismoMISI As Object) As Boolean

            ' The row count from Delete is compared to 1, so True means exactly one row was
            ' removed and a missing key gives False.
            Return ActiveRecord(Of EscolaParalelismoMISI).Delete(Pk_EscolaParalelismoMISI) = 1

        End Function

        ''' <summary>
        ''' Destroys a record, instance style
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_EscolaParalelismoMISI As Object) As Boolean

            ' Marked as non-default, so bound controls pick Delete first. The result uses the same
            ' one-row test.
            Return ActiveRecord(Of EscolaParalelismoMISI).Destroy(Pk_EscolaParalelismoMISI) = 1

        End Function


        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(Fk_Escola As Integer, Paralelismo As String, NivelEnsino As Integer, DataParalelismo As DateTime, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
            ' The key is not set, so Save inserts this object as a new row. NivelEnsino and
            ' DataParalelismo are stored exactly as passed.
            Dim item As New EscolaParalelismoMISI()

            item.Fk_Escola = Fk_Escola
            item.Paralelismo = Paralelismo
            item.NivelEnsino = NivelEnsino
            item.DataParalelismo = DataParalelismo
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
        Public Sub Update(Pk_EscolaParalelismoMISI As Integer, Fk_Escola As Integer, Paralelismo As String, NivelEnsino As Integer, DataParalelismo As DateTime, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String)
            Dim item As New EscolaParalelismoMISI()
            ' MarkOld and IsLoaded make Save update the row with the key set next instead of
            ' inserting. The existing row is not loaded, so each field is replaced by its
            ' argument.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_EscolaParalelismoMISI = Pk_EscolaParalelismoMISI
            item.Fk_Escola = Fk_Escola
            item.Paralelismo = Paralelismo
            item.NivelEnsino = NivelEnsino
            item.DataParalelismo = DataParalelismo
            ' The creation fields come from the caller too. To keep the stored values, the caller
            ' must send them back unchanged.
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub

    End Class

End Namespace
