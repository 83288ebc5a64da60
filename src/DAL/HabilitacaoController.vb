' Exposes the Habilitacao table to data-bound controls through SubSonic. Reads fill a collection
' from a query reader, and deletes go through ActiveRecord by key. Insert and Update copy every
' column from their arguments into a new record before calling Save with the cached UserName.
' Because Update builds its record from arguments alone, each call overwrites every column of the
' target row, including CreatedOn and CreatedBy.
Namespace DAL
<System.ComponentModel.DataObject()> _
Public Class HabilitacaoController
    ' Preload the schema...
    Dim thisSchemaLoad As Habilitacao = New Habilitacao()
    ''' <summary>
    ''' Cache for the user name. Empty means it has not been resolved yet, and once filled it is
    ''' kept for this instance's lifetime.
    ''' </summary>
    Dim strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            ' A lookup happens only while the cache is empty, so later calls return the first
            ' non-empty name without reading the principal again.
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
    Public Function FetchAll() As HabilitacaoCollection
        Dim coll As New HabilitacaoCollection()
        Dim qry As New SubSonic.Query(Habilitacao.Schema)
        ' No conditions are added to the query, so the whole table is loaded and the reader is
        ' then closed.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(Pk_Habilitacao As Object) As HabilitacaoCollection
        ' The string must match the key column's name; a key with no row gives an empty
        ' collection.
        Dim coll As HabilitacaoCollection = New HabilitacaoCollection().Where("PK_Habilitacao", Pk_Habilitacao).Load()
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As SubSonic.Query) As HabilitacaoCollection
        Dim coll As New HabilitacaoCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(Pk_Habilitacao As Object) As Boolean
        ' Compares the affected-row count with 1. For example, a missing key gives 0 and returns
        ' False.
        Return (SubSonic.ActiveRecord(Of Habilitacao).Delete(Pk_Habilitacao) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(Pk_Habilitacao As Object) As Boolean
        ' Uses the same count check as Delete, but this method is not the default delete method
        ' for a data source.
        Return (SubSonic.ActiveRecord(Of Habilitacao).Destroy(Pk_Habilitacao) = 1)
    End Function
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(Fk_Matricula As Integer, Pap As Double, Fct As Double, Mcd As Double, MediaCurso As Double, DataCartaCurso As DateTime, MediaAcessoES As Double, TermoLivro As String, TermoFolha As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, AnoLectivoConclusao As String, Mcd_DecLei139 As Double, MediaCurso_DecLei139 As Double, MediaAcessoES_DecLei139 As Double)
        Dim item As New Habilitacao()
        item.Fk_Matricula = Fk_Matricula
        item.Pap = Pap
        item.Fct = Fct
        item.Mcd = Mcd
        item.MediaCurso = MediaCurso
        item.DataCartaCurso = DataCartaCurso
        item.MediaAcessoES = MediaAcessoES
        item.TermoLivro = TermoLivro
        item.TermoFolha = TermoFolha
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        item.AnoLectivoConclusao = AnoLectivoConclusao
        item.Mcd_DecLei139 = Mcd_DecLei139
        item.MediaCurso_DecLei139 = MediaCurso_DecLei139
        item.MediaAcessoES_DecLei139 = MediaAcessoES_DecLei139
        ' A fresh object is new to SubSonic, so Save inserts. The CreatedBy and ModifiedBy
        ' arguments are set explicitly, separate from the UserName given to Save.
        item.Save(UserName)
    End Sub
    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(Pk_Habilitacao As Integer, Fk_Matricula As Integer, Pap As Double, Fct As Double, Mcd As Double, MediaCurso As Double, DataCartaCurso As DateTime, MediaAcessoES As Double, TermoLivro As String, TermoFolha As String, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, AnoLectivoConclusao As String, Mcd_DecLei139 As Double, MediaCurso_DecLei139 As Double, MediaAcessoES_DecLei139 As Double)
        Dim item As New Habilitacao()
        ' MarkOld and IsLoaded make Save issue an update keyed on Pk_Habilitacao instead of an
        ' insert. No row is read first, so every column below takes the argument value.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_Habilitacao = Pk_Habilitacao
        item.Fk_Matricula = Fk_Matricula
        item.Pap = Pap
        item.Fct = Fct
        item.Mcd = Mcd
        item.MediaCurso = MediaCurso
        item.DataCartaCurso = DataCartaCurso
        item.MediaAcessoES = MediaAcessoES
        item.TermoLivro = TermoLivro
        item.TermoFolha = TermoFolha
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        item.AnoLectivoConclusao = AnoLectivoConclusao
        item.Mcd_DecLei139 = Mcd_DecLei139
        item.MediaCurso_DecLei139 = MediaCurso_DecLei139
        item.MediaAcessoES_DecLei139 = MediaAcessoES_DecLei139
        item.Save(UserName)
    End Sub
End Class
End Namespace
