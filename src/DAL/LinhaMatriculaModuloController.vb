' Exposes data-access operations for LinhaMatriculaModulo records as a component-model data
' object, so data-bound pages can select, insert, update and delete rows without building queries
' themselves. The fetch methods load rows into a LinhaMatriculaModuloCollection, either from a
' SubSonic Query or from a Where clause on the primary key. The write methods build a fresh
' LinhaMatriculaModulo from flat arguments and call Save with the name from the UserName property.
' Each controller instance caches that name after its first non-empty lookup, so every write
' through one instance saves under the same identity.
Imports System.ComponentModel
Imports SubSonic

Namespace DAL
    <System.ComponentModel.DataObject()> _
    Public Class LinhaMatriculaModuloController

        Private thisSchemaLoad As New LinhaMatriculaModulo()
        Private strUserName As String = String.Empty
        ''' <summary>
        ''' Resolves the current user's name once per controller instance and caches it in
        ''' strUserName. Inside a web request the name comes from the HTTP context user; outside one
        ''' it comes from the thread principal. An empty name is never cached, so while the identity
        ''' has no name the lookup runs again on every access.
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' HttpContext.Current is Nothing outside an ASP.NET request, for example in a
                    ' service or test runner, which is why the thread principal is the fallback.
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

#Region "FETCH METHODS"
        ''' <summary>
        ''' The DataObjectMethod attributes let ObjectDataSource-style designers find the select,
        ''' insert, update and delete methods. The True argument marks a method as the default for
        ''' its kind.
        ''' </summary>
        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchAll() As LinhaMatriculaModuloCollection
            Dim coll As New LinhaMatriculaModuloCollection
            ' A Query built on the schema alone has no Where clause, so every row of the table is
            ' returned.
            Dim qry As New Query(LinhaMatriculaModulo.Schema)
            ' LoadAndCloseReader fills the collection and closes the data reader, so the
            ' connection is not left open for the caller.
            coll.LoadAndCloseReader(qry.ExecuteReader)
            Return coll
        End Function
        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchByID(ByVal Pk_LinhaMatriculaModulo As Object) As LinhaMatriculaModuloCollection
            ' Returns a collection rather than a single record. When no row has that key, the
            ' collection is empty; when one row matches, it holds one item.
            Dim coll As LinhaMatriculaModuloCollection = New LinhaMatriculaModuloCollection().Where("PK_LinhaMatriculaModulo", Pk_LinhaMatriculaModulo).Load
            Return coll
        End Function
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(ByVal qry As Query) As LinhaMatriculaModuloCollection
            Dim coll As New LinhaMatriculaModuloCollection
            coll.LoadAndCloseReader(qry.ExecuteReader)
            Return coll
        End Function
#End Region

#Region "DELETE Methods"
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_LinhaMatriculaModulo As Object) As Boolean
            ' Reports success only when the shared Delete returns exactly 1. A result of 0 (no row
            ' with that key) or any other count gives False rather than an exception.
            Return (LinhaMatriculaModulo.Delete(Pk_LinhaMatriculaModulo) = 1)
        End Function
        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_LinhaMatriculaModulo As Object) As Boolean
            Return (LinhaMatriculaModulo.Destroy(Pk_LinhaMatriculaModulo) = 1)
        End Function
#End Region

#Region "INSERT Methods"
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_LinhaMatricula As Integer, ByVal Fk_DistribuicaoModulo As Integer, ByVal Nota As Double, ByVal DataNota As DateTime, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal ProvaRecuperacao As Boolean, ByVal NotaPorEquivalencia As Boolean, ByVal Fk_SituacaoModulo As Integer, ByVal DataSituacaoModulo As DateTime, ByVal NotaCriterios As Double, ByVal NotaObs As String)
            Dim item As New LinhaMatriculaModulo()

            item.Fk_LinhaMatricula = Fk_LinhaMatricula
            item.Fk_DistribuicaoModulo = Fk_DistribuicaoModulo
            item.Nota = Nota
            item.DataNota = DataNota
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.ProvaRecuperacao = ProvaRecuperacao
            item.NotaPorEquivalencia = NotaPorEquivalencia
            item.Fk_SituacaoModulo = Fk_SituacaoModulo
            item.DataSituacaoModulo = DataSituacaoModulo
            item.NotaCriterios = NotaCriterios
            item.NotaObs = NotaObs

            ' Save receives the cached user name from UserName rather than the CreatedBy argument.
            item.Save(UserName)
        End Sub
#End Region

#Region "UPDATE Methods"
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_LinhaMatriculaModulo As Integer, ByVal Fk_LinhaMatricula As Integer, ByVal Fk_DistribuicaoModulo As Integer, ByVal Nota As Double, ByVal DataNota As DateTime, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal ProvaRecuperacao As Boolean, ByVal NotaPorEquivalencia As Boolean, ByVal Fk_SituacaoModulo As Integer, ByVal DataSituacaoModulo As DateTime, ByVal NotaCriterios As Double, ByVal NotaObs As String)
            Dim item As New LinhaMatriculaModulo()

            ' MarkOld together with IsLoaded = True makes Save treat this freshly constructed
            ' object as an existing row, so it issues an update keyed on Pk_LinhaMatriculaModulo
            ' instead of an insert.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_LinhaMatriculaModulo = Pk_LinhaMatriculaModulo
            item.Fk_LinhaMatricula = Fk_LinhaMatricula
            item.Fk_DistribuicaoModulo = Fk_DistribuicaoModulo
            item.Nota = Nota
            item.DataNota = DataNota
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.ProvaRecuperacao = ProvaRecuperacao
            item.NotaPorEquivalencia = NotaPorEquivalencia
            item.Fk_SituacaoModulo = Fk_SituacaoModulo
            item.DataSituacaoModulo = DataSituacaoModulo
            item.NotaCriterios = NotaCriterios
            item.NotaObs = NotaObs

            item.Save(UserName)
        End Sub
#End Region

    End Class
End Namespace
