' Exposes the InteracaoSIGELOG table to data-bound controls through SubSonic. Reads load
' collections from a query reader, and deletes go by key through ActiveRecord. Insert and Update
' fill a fresh record from their arguments and call Save with the cached UserName. The Utilizador
' column takes the caller's argument, independent of the UserName passed to Save.
Namespace DAL
<System.ComponentModel.DataObject()> _
Public Class InteracaoSIGELOGController
    ' Preload the schema...
    Dim thisSchemaLoad As InteracaoSIGELOG = New InteracaoSIGELOG()
    Dim strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' Resolved lazily and kept for this controller instance; only an empty cached value
            ' triggers another lookup.
            If strUserName.Length = 0 Then
                If System.Web.HttpContext.Current IsNot Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
            End If
            Return strUserName
        End Get
    End Property
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchAll() As InteracaoSIGELOGCollection
        Dim coll As New InteracaoSIGELOGCollection()
        Dim qry As New SubSonic.Query(InteracaoSIGELOG.Schema)
        ' The query is unfiltered, so every row of the table is loaded before the reader is
        ' closed.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(Pk_InteracaoSIGELOG As Object) As InteracaoSIGELOGCollection
        ' Returns a collection that is empty when no row matches the key, not a single record.
        Dim coll As InteracaoSIGELOGCollection = New InteracaoSIGELOGCollection().Where("PK_InteracaoSIGELOG", Pk_InteracaoSIGELOG).Load()
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As SubSonic.Query) As InteracaoSIGELOGCollection
        Dim coll As New InteracaoSIGELOGCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(Pk_InteracaoSIGELOG As Object) As Boolean
        ' Counts of 0 (no such key) or more than 1 both give False; only one affected row gives
        ' True.
        Return (SubSonic.ActiveRecord(Of InteracaoSIGELOG).Delete(Pk_InteracaoSIGELOG) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(Pk_InteracaoSIGELOG As Object) As Boolean
        Return (SubSonic.ActiveRecord(Of InteracaoSIGELOG).Destroy(Pk_InteracaoSIGELOG) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(Fk_Turma As Integer, AnoLectivo As Integer, Tipo As String, DataInteracao As DateTime, Utilizador As String, EnderecoIP As String)
        Dim item As New InteracaoSIGELOG()
        item.Fk_Turma = Fk_Turma
        item.AnoLectivo = AnoLectivo
        item.Tipo = Tipo
        item.DataInteracao = DataInteracao
        item.Utilizador = Utilizador
        item.EnderecoIP = EnderecoIP
        ' The object is still new here, so Save writes an insert.
        item.Save(UserName)
    End Sub
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(Pk_InteracaoSIGELOG As Integer, Fk_Turma As Integer, AnoLectivo As Integer, Tipo As String, DataInteracao As DateTime, Utilizador As String, EnderecoIP As String)
        Dim item As New InteracaoSIGELOG()
        ' These flags make Save update the row keyed by Pk_InteracaoSIGELOG instead of inserting.
        ' All six other columns are overwritten from the arguments, since nothing is loaded first.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_InteracaoSIGELOG = Pk_InteracaoSIGELOG
        item.Fk_Turma = Fk_Turma
        item.AnoLectivo = AnoLectivo
        item.Tipo = Tipo
        item.DataInteracao = DataInteracao
        item.Utilizador = Utilizador
        item.EnderecoIP = EnderecoIP
        item.Save(UserName)
    End Sub
End Class
End Namespace
