' Gives data-bound pages SubSonic access to the PreInscricaoAluno table. Reads come from an
' unfiltered Query, a caller-built Query or a collection filtered on the key. Deletes forward to
' static entity calls and succeed only on a count of 1. Inserts and updates map flat parameters
' onto a new entity and call Save with the current user's name. The DataObject attributes mark
' which methods an ObjectDataSource uses by default.
Imports SubSonic

Namespace DALIDENT
<System.ComponentModel.DataObject()> _
Public Class PreInscricaoAlunoController
        Private thisSchemaLoad As PreInscricaoAluno
	Private strUserName As String = String.Empty

	Public Sub New()
	thisSchemaLoad = New PreInscricaoAluno()
	End Sub

	''' <summary>
	''' Prefers the HttpContext user and falls back to the thread's principal outside a web request.
	''' Only a non-empty name stays cached, so an anonymous caller triggers a fresh lookup on each
	''' read.
	''' </summary>
	Protected ReadOnly Property UserName() As String
		Get
			If strUserName.Length = 0 Then
                If Not System.Web.HttpContext.Current Is Nothing Then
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
	''' Loads the whole table with no filter. This is the default Select method for designers.
	''' </summary>
	<System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchAll() As PreInscricaoAlunoCollection
        Dim coll As New PreInscricaoAlunoCollection()
        Dim qry As New Query(PreInscricaoAluno.Schema)
        ' The reader is closed once the collection has been filled from it.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByID(ByVal Pk_PreInscricaoAluno As Object) As PreInscricaoAlunoCollection
        ' Matches on the primary key column. The result has one item when the key exists and no
        ' items otherwise, and is never a single entity.
        Dim coll As PreInscricaoAlunoCollection = New PreInscricaoAlunoCollection().Where("PK_PreInscricaoAluno", Pk_PreInscricaoAluno).Load
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As PreInscricaoAlunoCollection
        Dim coll As New PreInscricaoAlunoCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_PreInscricaoAluno As Object) As Boolean
        ' Compares the reported row count with 1, so a key that matches nothing returns False.
        Return (PreInscricaoAluno.Delete(Pk_PreInscricaoAluno) = 1)
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_PreInscricaoAluno As Object) As Boolean
        Return (PreInscricaoAluno.Destroy(Pk_PreInscricaoAluno) = 1)
    End Function

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_Escola As Int32, ByVal AnoLectivo As Int32, ByVal Nome As String, ByVal Bi As Int32, ByVal DataNascimento As DateTime, ByVal Residencia As String, ByVal Fk_CodigoPostal As Int32, ByVal Telefone As String, ByVal Telemovel As String, ByVal Email As String, ByVal Habilitacao As String, ByVal Pai As String, ByVal TelefonePai As String, ByVal Mae As String, ByVal TelefoneMae As String, ByVal Fk_Curso As Int32, ByVal Inscrito As Boolean, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim newItem As New PreInscricaoAluno()
        newItem.Fk_Escola = Fk_Escola
        newItem.AnoLectivo = AnoLectivo
        newItem.Nome = Nome
        newItem.Bi = Bi
        newItem.DataNascimento = DataNascimento
        newItem.Residencia = Residencia
        newItem.Fk_CodigoPostal = Fk_CodigoPostal
        newItem.Telefone = Telefone
        newItem.Telemovel = Telemovel
        newItem.Email = Email
        newItem.Habilitacao = Habilitacao
        newItem.Pai = Pai
        newItem.TelefonePai = TelefonePai
        newItem.Mae = Mae
        newItem.TelefoneMae = TelefoneMae
        newItem.Fk_Curso = Fk_Curso
        newItem.Inscrito = Inscrito
        newItem.CreatedOn = CreatedOn
        newItem.CreatedBy = CreatedBy
        newItem.ModifiedOn = ModifiedOn
        newItem.ModifiedBy = ModifiedBy
        ' The UserName property supplies the name passed to Save.
        newItem.Save(UserName)
    End Sub

    <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_PreInscricaoAluno As Int32, ByVal Fk_Escola As Int32, ByVal AnoLectivo As Int32, ByVal Nome As String, ByVal Bi As Int32, ByVal DataNascimento As DateTime, ByVal Residencia As String, ByVal Fk_CodigoPostal As Int32, ByVal Telefone As String, ByVal Telemovel As String, ByVal Email As String, ByVal Habilitacao As String, ByVal Pai As String, ByVal TelefonePai As String, ByVal Mae As String, ByVal TelefoneMae As String, ByVal Fk_Curso As Int32, ByVal Inscrito As Boolean, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
        Dim updatedItem As New PreInscricaoAluno()
        ' Without MarkOld, Save would insert a new row. With it, Save updates the row whose key is
        ' set below, without loading that row first.
        updatedItem.MarkOld()
        updatedItem.IsLoaded = True
        ' Each column receives the parameter value as given, so omitted data is not kept from the
        ' stored row. For example, Update(7, ...) with Inscrito False clears Inscrito on row 7
        ' even if it was True.
        updatedItem.Pk_PreInscricaoAluno = Pk_PreInscricaoAluno
        updatedItem.Fk_Escola = Fk_Escola
        updatedItem.AnoLectivo = AnoLectivo
        updatedItem.Nome = Nome
        updatedItem.Bi = Bi
        updatedItem.DataNascimento = DataNascimento
        updatedItem.Residencia = Residencia
        updatedItem.Fk_CodigoPostal = Fk_CodigoPostal
        updatedItem.Telefone = Telefone
        updatedItem.Telemovel = Telemovel
        updatedItem.Email = Email
        updatedItem.Habilitacao = Habilitacao
        updatedItem.Pai = Pai
        updatedItem.TelefonePai = TelefonePai
        updatedItem.Mae = Mae
        updatedItem.TelefoneMae = TelefoneMae
        updatedItem.Fk_Curso = Fk_Curso
        updatedItem.Inscrito = Inscrito
        updatedItem.CreatedOn = CreatedOn
        updatedItem.CreatedBy = CreatedBy
        updatedItem.ModifiedOn = ModifiedOn
        updatedItem.ModifiedBy = ModifiedBy
        updatedItem.Save(UserName)
    End Sub


End Class
End Namespace
