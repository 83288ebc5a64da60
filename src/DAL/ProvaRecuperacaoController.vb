' Binds ProvaRecuperacao records to ASP.NET data source controls with the usual select, delete,
' insert and update methods. Queries go through SubSonic: a table-wide Query, a Where on the key
' column, or a Query supplied by the caller, each read into a ProvaRecuperacaoCollection. Insert
' and Update both build a new ProvaRecuperacao in memory, copy all fourteen data arguments onto
' it, and hand it to Save together with the user name. Update differs only in marking the object
' as already loaded and setting its key first. The lazily resolved user name is the only
' per-instance state.
Imports SubSonic
Namespace DAL
''' <summary>
''' Controller class for ProvaRecuperacao
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ProvaRecuperacaoController
        ' Preload our schema..
        Dim thisSchemaLoad As ProvaRecuperacao = New ProvaRecuperacao()
        ''' <summary>
        ''' Empty until UserName resolves it; once it is non-empty it is reused for the rest of this
        ''' instance's life.
        ''' </summary>
        Private strUserName As String = String.Empty
        ''' <summary>
        ''' INTERNAL USE ONLY--DO NOT USE IN CODE!
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                ' A non-empty cached name is returned at once. Otherwise the web request's user is
                ' read when HttpContext.Current exists, else the thread's principal, so the same
                ' class also works outside ASP.NET.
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

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchAll() As ProvaRecuperacaoCollection
            Dim coll As New ProvaRecuperacaoCollection()
            ' The schema alone defines the query, so there is no filter and the whole table is
            ' loaded.
            Dim qry As New Query(ProvaRecuperacao.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchByID(ByVal Pk_ProvaRecuperacao As Object) As ProvaRecuperacaoCollection
            ' The string must match the database column name exactly as SubSonic knows it. No
            ' match leaves the collection empty rather than raising an error.
            Dim coll As ProvaRecuperacaoCollection = new ProvaRecuperacaoCollection().Where("PK_ProvaRecuperacao", Pk_ProvaRecuperacao).Load()
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
        Public Function FetchByQuery(ByVal qry As Query) As ProvaRecuperacaoCollection
            Dim coll As New ProvaRecuperacaoCollection()
            ' LoadAndCloseReader reads every row the caller's query returns and then closes the
            ' reader.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_ProvaRecuperacao As Object) As Boolean
            ' Compares the reported row count with 1. Zero rows, or more than one, both give
            ' False.
            Return (ActiveRecord(Of ProvaRecuperacao).Delete(Pk_ProvaRecuperacao) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_ProvaRecuperacao As Object) As Boolean
            ' Also reports True only for exactly one affected row. The attribute's False keeps it
            ' from being the default delete method.
            Return (ActiveRecord(Of ProvaRecuperacao).Destroy(Pk_ProvaRecuperacao) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal AnoLectivo As Integer, ByVal Fk_LinhaMatriculaModulo As Integer, ByVal Fk_Aluno As Integer, ByVal Fk_Turma As Integer, ByVal Fk_Disciplina As Integer, ByVal Fk_Modulo As Integer, ByVal Nota As Double, ByVal DataNota As DateTime, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal Fk_EpocaRecuperacao As Integer, ByVal FaltouProva As Boolean)
            ' The key is not set on a new record. Nota, DataNota and FaltouProva are stored
            ' exactly as passed, with no range check here.
            Dim item As New ProvaRecuperacao()

            item.AnoLectivo = AnoLectivo

            item.Fk_LinhaMatriculaModulo = Fk_LinhaMatriculaModulo

            item.Fk_Aluno = Fk_Aluno

            item.Fk_Turma = Fk_Turma

            item.Fk_Disciplina = Fk_Disciplina

            item.Fk_Modulo = Fk_Modulo

            item.Nota = Nota

            item.DataNota = DataNota

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Fk_EpocaRecuperacao = Fk_EpocaRecuperacao

            item.FaltouProva = FaltouProva

            ' Save receives UserName as the acting user, so an empty name is passed through when
            ' no user could be resolved.
            item.Save(UserName)
        End Sub

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_ProvaRecuperacao As Integer, ByVal AnoLectivo As Integer, ByVal Fk_LinhaMatriculaModulo As Integer, ByVal Fk_Aluno As Integer, ByVal Fk_Turma As Integer, ByVal Fk_Disciplina As Integer, ByVal Fk_Modulo As Integer, ByVal Nota As Double, ByVal DataNota As DateTime, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal Fk_EpocaRecuperacao As Integer, ByVal FaltouProva As Boolean)
            Dim item As New ProvaRecuperacao()

            ' Without MarkOld and IsLoaded, Save would treat this freshly built object as new and
            ' insert it. With them it updates the row whose key is Pk_ProvaRecuperacao. Every
            ' column below is overwritten, so a field the caller leaves at its default, such as a
            ' zero Fk_Turma or DateTime.MinValue, is written as that value.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_ProvaRecuperacao = Pk_ProvaRecuperacao

            item.AnoLectivo = AnoLectivo

            item.Fk_LinhaMatriculaModulo = Fk_LinhaMatriculaModulo

            item.Fk_Aluno = Fk_Aluno

            item.Fk_Turma = Fk_Turma

            item.Fk_Disciplina = Fk_Disciplina

            item.Fk_Modulo = Fk_Modulo

            item.Nota = Nota

            item.DataNota = DataNota

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Fk_EpocaRecuperacao = Fk_EpocaRecuperacao

            item.FaltouProva = FaltouProva

            item.Save(UserName)
        End Sub
End Class
End Namespace
