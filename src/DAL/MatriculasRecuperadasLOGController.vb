' Gives data-bound pages SubSonic-backed access to MatriculasRecuperadasLOG rows. Each row records
' one student's three old and three new turma and matricula references, plus a log type and an IP
' address. Fetch methods load a MatriculasRecuperadasLOGCollection, either from an unfiltered or
' caller-built Query, or from a primary-key filter. Insert and Update fill every column of a fresh
' entity from their arguments and call Save with the cached UserName. Delete and Destroy act by
' key and report success only when exactly one row was affected.
Imports System
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
#Region "Controller"
    ' Controller class for Matriculas Recuperadas LOG
    <System.ComponentModel.DataObject()> _
    Public Class MatriculasRecuperadasLOGController
        ' Preload our schema..
        Dim thisSchemaLoad As New MatriculasRecuperadasLOG()
        ''' <summary>
        ''' Per-instance cache of the acting user's name. It is filled the first time UserName finds
        ''' a non-empty identity and is reused after that.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' A cached empty string counts as not yet found, so an anonymous caller's name is
                ' looked up on every read.
                If strUserName.Length = 0 Then
                    ' HttpContext.Current is set only while a web request is being handled.
                    ' Otherwise the name comes from the thread's current principal.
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
        Public Function FetchAll() As MatriculasRecuperadasLOGCollection
            Dim coll As New MatriculasRecuperadasLOGCollection()
            ' The Query has no conditions, so every log row is read. On a large log this may load
            ' many rows.
            Dim qry As New Query(MatriculasRecuperadasLOG.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_MatriculaRecuperadaLOG As Object) As MatriculasRecuperadasLOGCollection
            ' The filter uses the column name "PK_MatriculaRecuperadaLOG" as text, so it must
            ' match the schema's column name. No match yields an empty collection.
            Dim coll As MatriculasRecuperadasLOGCollection = New MatriculasRecuperadasLOGCollection().Where("PK_MatriculaRecuperadaLOG", Pk_MatriculaRecuperadaLOG).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As MatriculasRecuperadasLOGCollection
            Dim coll As New MatriculasRecuperadasLOGCollection()
            ' LoadAndCloseReader closes the reader after reading, so the caller's Query must not
            ' expect to reuse it.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_MatriculaRecuperadaLOG As Object) As Boolean
            ' Marked as the default delete method, while Destroy is marked as non-default. Both
            ' compare the count to 1: for example, a key matching one row gives True, and an
            ' unknown key gives False.
            Return (ActiveRecord(Of MatriculasRecuperadasLOG).Delete(Pk_MatriculaRecuperadaLOG) = 1)
        End Function
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_MatriculaRecuperadaLOG As Object) As Boolean
            Return (ActiveRecord(Of MatriculasRecuperadasLOG).Destroy(Pk_MatriculaRecuperadaLOG) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Aluno As Integer, ByVal TipoLOG As String, ByVal Fk_Turma1Antiga As Integer, ByVal Fk_Turma2Antiga As Integer, ByVal Fk_Turma3Antiga As Integer, ByVal Fk_Turma1Nova As Integer, ByVal Fk_Turma2Nova As Integer, ByVal Fk_Turma3Nova As Integer, ByVal Fk_Matricula1Antiga As Integer, ByVal Fk_Matricula2Antiga As Integer, ByVal Fk_Matricula3Antiga As Integer, ByVal Fk_Matricula1Nova As Integer, ByVal Fk_Matricula2Nova As Integer, ByVal Fk_Matricula3Nova As Integer, ByVal EnderecoIP As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            ' A new entity is unsaved, so Save inserts a row. The primary key is not set here.
            Dim item As New MatriculasRecuperadasLOG()

            item.Fk_Aluno = Fk_Aluno

            item.TipoLOG = TipoLOG

            ' The six turma and six matricula values are Integer parameters, so every old and new
            ' slot receives a number. None can be passed as Nothing.
            item.Fk_Turma1Antiga = Fk_Turma1Antiga

            item.Fk_Turma2Antiga = Fk_Turma2Antiga

            item.Fk_Turma3Antiga = Fk_Turma3Antiga

            item.Fk_Turma1Nova = Fk_Turma1Nova

            item.Fk_Turma2Nova = Fk_Turma2Nova

            item.Fk_Turma3Nova = Fk_Turma3Nova

            item.Fk_Matricula1Antiga = Fk_Matricula1Antiga

            item.Fk_Matricula2Antiga = Fk_Matricula2Antiga

            item.Fk_Matricula3Antiga = Fk_Matricula3Antiga

            item.Fk_Matricula1Nova = Fk_Matricula1Nova

            item.Fk_Matricula2Nova = Fk_Matricula2Nova

            item.Fk_Matricula3Nova = Fk_Matricula3Nova

            item.EnderecoIP = EnderecoIP

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_MatriculaRecuperadaLOG As Integer, ByVal Fk_Aluno As Integer, ByVal TipoLOG As String, ByVal Fk_Turma1Antiga As Integer, ByVal Fk_Turma2Antiga As Integer, ByVal Fk_Turma3Antiga As Integer, ByVal Fk_Turma1Nova As Integer, ByVal Fk_Turma2Nova As Integer, ByVal Fk_Turma3Nova As Integer, ByVal Fk_Matricula1Antiga As Integer, ByVal Fk_Matricula2Antiga As Integer, ByVal Fk_Matricula3Antiga As Integer, ByVal Fk_Matricula1Nova As Integer, ByVal Fk_Matricula2Nova As Integer, ByVal Fk_Matricula3Nova As Integer, ByVal EnderecoIP As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            ' The entity is built without reading the stored row. Every field, including the
            ' creation columns, is overwritten with the arguments.
            Dim item As New MatriculasRecuperadasLOG()
            ' MarkOld and IsLoaded make Save update the row whose key is assigned below. Without
            ' them, Save would insert a new log row.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_MatriculaRecuperadaLOG = Pk_MatriculaRecuperadaLOG

            item.Fk_Aluno = Fk_Aluno

            item.TipoLOG = TipoLOG

            item.Fk_Turma1Antiga = Fk_Turma1Antiga

            item.Fk_Turma2Antiga = Fk_Turma2Antiga

            item.Fk_Turma3Antiga = Fk_Turma3Antiga

            item.Fk_Turma1Nova = Fk_Turma1Nova

            item.Fk_Turma2Nova = Fk_Turma2Nova

            item.Fk_Turma3Nova = Fk_Turma3Nova

            item.Fk_Matricula1Antiga = Fk_Matricula1Antiga

            item.Fk_Matricula2Antiga = Fk_Matricula2Antiga

            item.Fk_Matricula3Antiga = Fk_Matricula3Antiga

            item.Fk_Matricula1Nova = Fk_Matricula1Nova

            item.Fk_Matricula2Nova = Fk_Matricula2Nova

            item.Fk_Matricula3Nova = Fk_Matricula3Nova

            item.EnderecoIP = EnderecoIP

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub

    End Class
#End Region
End Namespace
