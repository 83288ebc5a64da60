' Exposes create, read, update and delete operations on FichaAlunoApoio rows as a DataObject that
' an ObjectDataSource can bind to. The select methods build SubSonic queries and load collections,
' and the delete methods pass the key to ActiveRecord. Insert and Update copy every parameter onto
' a fresh FichaAlunoApoio before saving it. Both save paths pass the caller's name from UserName,
' which reads the web request user when there is one and the thread principal otherwise, and keeps
' it for the life of the controller instance.
Imports System.ComponentModel
Imports SubSonic

#Region " Controller Class "
Namespace DAL
<System.ComponentModel.DataObject()> _
Public Class FichaAlunoApoioController
    
    ' Preload our schema..
    Dim thisSchemaLoad As New FichaAlunoApoio()
    Private strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get

            ' Only a non-empty name is cached, so a user whose identity name is empty is looked up
            ' again on every read.
            If strUserName.Length = 0 Then
                ' Outside an HTTP request HttpContext.Current is Nothing, and the thread principal
                ' supplies the name instead.
                If System.Web.HttpContext.Current IsNot Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
            End If
            Return strUserName

        End Get
    End Property
    
#Region " Built in Select Methods "

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As FichaAlunoApoioCollection

        Dim coll As New FichaAlunoApoioCollection()
        ' A Query with no constraints selects every row of the table; LoadAndCloseReader fills the
        ' collection and closes the reader once it has been read.
        Dim qry As New Query(FichaAlunoApoio.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll

    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_FichaAlunoApoio As Object) As FichaAlunoApoioCollection

        ' Filters on the PK_FichaAlunoApoio column and loads at once; a key with no matching row
        ' gives a collection with no items.
        Dim coll As FichaAlunoApoioCollection = New FichaAlunoApoioCollection().Where("PK_FichaAlunoApoio", Pk_FichaAlunoApoio).Load
        Return coll

    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As FichaAlunoApoioCollection

        Dim coll As New FichaAlunoApoioCollection()
        ' The caller's query is run exactly as built, and this method adds no filter of its own.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll

    End Function

#End Region


#Region " Built in Delete Methods "

    ''' <summary>
    ''' Marked as the default delete method, so an ObjectDataSource chooses Delete over Destroy,
    ''' which is marked False.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_FichaAlunoApoio As Object) As Boolean

        ' Returns True only when the call reports exactly one row; a key that matches nothing
        ' gives 0 and therefore False.
        Return ActiveRecord(Of FichaAlunoApoio).Delete(Pk_FichaAlunoApoio) = 1
    End Function
    
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_FichaAlunoApoio As Object) As Boolean

        ' Uses the same key as Delete, and is likewise True only for a count of exactly one.
        Return ActiveRecord(Of FichaAlunoApoio).Destroy(Pk_FichaAlunoApoio) = 1
    End Function

#End Region

#Region " Built in Insert Method "
    '''<summary>
    '''Inserts a record, can be used with the Object Data Source
    '''</summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public  Sub Insert(ByVal Fk_Aluno As Integer,ByVal Fk_Disciplina As Integer,ByVal Fk_ProfessorApoio As Integer,ByVal Grupo As String,ByVal AnoLectivo As Integer,ByVal EstadoFicha As String,ByVal PropostoEm As DateTime,ByVal AvaliadoEm As DateTime,ByVal AceiteEm As DateTime,ByVal JustifcacaoProfessor As String,ByVal JustifcacaoDirectorTurma As String,ByVal JustifcacaoExecutivo As String,ByVal TerminadoEm As DateTime,ByVal AprovadoExecutivo As Boolean,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String)

        Dim item As New FichaAlunoApoio()
        item.Fk_Aluno = Fk_Aluno
        item.Fk_Disciplina = Fk_Disciplina
        item.Fk_ProfessorApoio = Fk_ProfessorApoio
        item.Grupo = Grupo
        item.AnoLectivo = AnoLectivo
        item.EstadoFicha = EstadoFicha
        item.PropostoEm = PropostoEm
        item.AvaliadoEm = AvaliadoEm
        item.AceiteEm = AceiteEm
        item.JustifcacaoProfessor = JustifcacaoProfessor
        item.JustifcacaoDirectorTurma = JustifcacaoDirectorTurma
        item.JustifcacaoExecutivo = JustifcacaoExecutivo
        item.TerminadoEm = TerminadoEm
        item.AprovadoExecutivo = AprovadoExecutivo
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy

        ' Save receives the resolved user name, while the CreatedOn, CreatedBy, ModifiedOn and
        ' ModifiedBy values set above come straight from the caller.
        item.Save(UserName)


    End Sub
#End Region

#Region " Built in Update Method "
    '''<summary>
    '''Updates a record, can be used with the Object Data Source
    '''</summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public  Sub Update(ByVal Pk_FichaAlunoApoio As Integer,ByVal Fk_Aluno As Integer,ByVal Fk_Disciplina As Integer,ByVal Fk_ProfessorApoio As Integer,ByVal Grupo As String,ByVal AnoLectivo As Integer,ByVal EstadoFicha As String,ByVal PropostoEm As DateTime,ByVal AvaliadoEm As DateTime,ByVal AceiteEm As DateTime,ByVal JustifcacaoProfessor As String,ByVal JustifcacaoDirectorTurma As String,ByVal JustifcacaoExecutivo As String,ByVal TerminadoEm As DateTime,ByVal AprovadoExecutivo As Boolean,ByVal CreatedOn As DateTime,ByVal CreatedBy As String,ByVal ModifiedOn As DateTime,ByVal ModifiedBy As String)


        Dim item As New FichaAlunoApoio()
        ' MarkOld and IsLoaded = True make this fresh object look like a row read from the
        ' database, so Save updates the row keyed by Pk_FichaAlunoApoio instead of inserting a new
        ' one.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_FichaAlunoApoio = Pk_FichaAlunoApoio
        ' Nothing is loaded from the database first, so every column, the audit columns included,
        ' ends up exactly as the parameters give it.
        item.Fk_Aluno = Fk_Aluno
        item.Fk_Disciplina = Fk_Disciplina
        item.Fk_ProfessorApoio = Fk_ProfessorApoio
        item.Grupo = Grupo
        item.AnoLectivo = AnoLectivo
        item.EstadoFicha = EstadoFicha
        item.PropostoEm = PropostoEm
        item.AvaliadoEm = AvaliadoEm
        item.AceiteEm = AceiteEm
        item.JustifcacaoProfessor = JustifcacaoProfessor
        item.JustifcacaoDirectorTurma = JustifcacaoDirectorTurma
        item.JustifcacaoExecutivo = JustifcacaoExecutivo
        item.TerminadoEm = TerminadoEm
        item.AprovadoExecutivo = AprovadoExecutivo
        item.CreatedOn = CreatedOn
        item.CreatedBy = CreatedBy
        item.ModifiedOn = ModifiedOn
        item.ModifiedBy = ModifiedBy
        item.Save(UserName)

    End Sub
#End Region


End Class
End Namespace
#End Region
