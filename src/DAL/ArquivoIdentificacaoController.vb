' Binds the ArquivoIdentificacao table, holding Id_Arquivo_Dordazo, Distrito and Descr under a
' key, to an ObjectDataSource through SubSonic. Reads return an ArquivoIdentificacaoCollection
' filled from a data reader, which is closed once loading ends. Writes copy their arguments onto a
' new entity and pass it to Save along with the name from UserName, which is resolved once and
' then cached. Deletes are sent to ActiveRecord by key, with a Boolean for whether exactly one row
' was counted.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL

    ''' <summary>
    ''' DataObject and the per-method DataObjectMethod attributes tell binding tools which members
    ''' to call for each operation by default.
    ''' </summary>
    <DataObject()> _
    Public Class ArquivoIdentificacaoController
        ' Preload our schema..
        Private thisSchemaLoad As ArquivoIdentificacao = New ArquivoIdentificacao()
        ''' <summary>
        ''' The field stays empty until a non-empty identity name is found.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' HttpContext.Current is Nothing outside a web request, so the thread
                    ' principal is the fallback source.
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
        Public Function FetchAll() As ArquivoIdentificacaoCollection
            Dim coll As ArquivoIdentificacaoCollection = New ArquivoIdentificacaoCollection()
            Dim qry As Query = New Query(ArquivoIdentificacao.Schema)
            ' The whole table is read, and the reader is closed after the collection is filled.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByID(Pk_ArquivoIdentificacao As Object) As ArquivoIdentificacaoCollection
            ' Looks up the PK_ArquivoIdentificacao column. With no match, the collection comes
            ' back empty rather than Nothing.
            Dim coll As ArquivoIdentificacaoCollection = New ArquivoIdentificacaoCollection().Where("PK_ArquivoIdentificacao", Pk_ArquivoIdentificacao).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(qry As Query) As ArquivoIdentificacaoCollection
            Dim coll As ArquivoIdentificacaoCollection = New ArquivoIdentificacaoCollection()
            ' The caller is responsible for the Query's table and filters. Here it is only
            ' executed and loaded.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(Pk_ArquivoIdentificacao As Object) As Boolean
            ' A reported count of 1 gives True. A count of 0 for a missing key gives False.
            Return (ActiveRecord(Of ArquivoIdentificacao).Delete(Pk_ArquivoIdentificacao) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(Pk_ArquivoIdentificacao As Object) As Boolean
            Return (ActiveRecord(Of ArquivoIdentificacao).Destroy(Pk_ArquivoIdentificacao) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(Id_Arquivo_Dordazo As Integer, Distrito As String, Descr As String)
            Dim item As ArquivoIdentificacao = New ArquivoIdentificacao()

            item.Id_Arquivo_Dordazo = Id_Arquivo_Dordazo
            item.Distrito = Distrito
            item.Descr = Descr

            ' Inserts a new row. The database key is neither supplied here nor returned.
            item.Save(UserName)
        End Sub

        ''' <summary>
        ''' Overwrites Id_Arquivo_Dordazo, Distrito and Descr with the arguments, without loading the
        ''' row first.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(Pk_ArquivoIdentificacao As Integer, Id_Arquivo_Dordazo As Integer, Distrito As String, Descr As String)
            Dim item As ArquivoIdentificacao = New ArquivoIdentificacao()

            item.MarkOld()
            item.IsLoaded = True

            item.Pk_ArquivoIdentificacao = Pk_ArquivoIdentificacao
            item.Id_Arquivo_Dordazo = Id_Arquivo_Dordazo
            item.Distrito = Distrito
            item.Descr = Descr

            item.Save(UserName)
        End Sub
    End Class

End Namespace
