' Exposes create, read, update and delete on MatriculaTransferida rows to data-bound pages through
' the .NET DataObject attributes, with SubSonic building the SQL. Reads either run a Query or
' apply a Where filter, and load the rows into a MatriculaTransferidaCollection. Writes build a
' MatriculaTransferida in memory and call Save, passing the UserName property as the acting user.
' Each controller instance caches that name after the first non-empty lookup.
Imports System
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
#Region "Controller"
    ' Controller class for Matricula Transferida
    <System.ComponentModel.DataObject()> _
    Public Class MatriculaTransferidaController
        ' Preload our schema..
        Dim thisSchemaLoad As New MatriculaTransferida()
        ''' <summary>
        ''' Stays empty until UserName finds a non-empty identity name. It belongs to one controller
        ''' instance, so each new instance looks the name up again.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' The test is on length, so an empty identity name is never cached: for an
                ' anonymous user, every later read repeats the lookup.
                If strUserName.Length = 0 Then
                    ' Inside a web request the request's user is used. Outside one, such as on a
                    ' background thread, the current thread's principal is used instead.
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                End If
                Return strUserName
            End Get
        End Property


        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As MatriculaTransferidaCollection
            Dim coll As New MatriculaTransferidaCollection()
            ' A Query built from the schema alone has no filter, so the whole table is loaded into
            ' memory.
            Dim qry As New Query(MatriculaTransferida.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_MatriculaTransferida As Object) As MatriculaTransferidaCollection
            ' Returns a collection, not an entity. It holds the matching row, or is empty when the
            ' key matches nothing.
            Dim coll As MatriculaTransferidaCollection = New MatriculaTransferidaCollection().Where("PK_MatriculaTransferida", Pk_MatriculaTransferida).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As MatriculaTransferidaCollection
            Dim coll As New MatriculaTransferidaCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_MatriculaTransferida As Object) As Boolean
            ' Marked as the default delete for data-bound controls, unlike Destroy. The result is
            ' True only when the returned count equals 1, so a key that matches no row (count 0)
            ' gives False.
            Return (ActiveRecord(Of MatriculaTransferida).Delete(Pk_MatriculaTransferida) = 1)
        End Function
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_MatriculaTransferida As Object) As Boolean
            Return (ActiveRecord(Of MatriculaTransferida).Destroy(Pk_MatriculaTransferida) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Matricula As Integer, ByVal Fk_TipologiaEscolaMISI As Integer, ByVal CodigoEscola As String, ByVal NomeEscola As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New MatriculaTransferida()

            item.Fk_Matricula = Fk_Matricula

            item.Fk_TipologiaEscolaMISI = Fk_TipologiaEscolaMISI

            item.CodigoEscola = CodigoEscola

            item.NomeEscola = NomeEscola

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_MatriculaTransferida As Integer, ByVal Fk_Matricula As Integer, ByVal Fk_TipologiaEscolaMISI As Integer, ByVal CodigoEscola As String, ByVal NomeEscola As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            ' No stored row is read first, so every column takes its value from the arguments. A
            ' caller must pass the stored CreatedOn and CreatedBy to keep them unchanged.
            Dim item As New MatriculaTransferida()
            ' MarkOld and IsLoaded make Save update the row with this key rather than insert a new
            ' one.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_MatriculaTransferida = Pk_MatriculaTransferida

            item.Fk_Matricula = Fk_Matricula

            item.Fk_TipologiaEscolaMISI = Fk_TipologiaEscolaMISI

            item.CodigoEscola = CodigoEscola

            item.NomeEscola = NomeEscola

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub

    End Class
#End Region
End Namespace
