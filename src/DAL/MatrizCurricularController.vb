' Provides the data-source operations for MatrizCurricular rows, each linking a curso to a
' disciplina with an order, a total workload, an external-assessment flag and further foreign
' keys. Reads use SubSonic queries to fill a MatrizCurricularCollection. Writes assemble a
' MatrizCurricular from method arguments and save it under the user name from UserName, which is
' resolved from the web request, or from the thread principal, and then cached per instance.
Imports System
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
#Region "Controller"
    ' Controller class for Matriz Curricular
    <System.ComponentModel.DataObject()> _
    Public Class MatrizCurricularController
        ' Preload our schema..
        Dim thisSchemaLoad As New MatrizCurricular()
        ''' <summary>
        ''' Holds the resolved user name for this controller instance. The empty initial value means
        ''' not yet resolved.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Only a non-empty name sticks. If the identity name is empty, the next read
                ' resolves it again instead of caching the empty value.
                If strUserName.Length = 0 Then
                    ' The request user is preferred when a web request is in progress. The thread
                    ' principal covers code running outside a request.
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
        Public Function FetchAll() As MatrizCurricularCollection
            Dim coll As New MatrizCurricularCollection()
            ' Built from the table schema with no conditions, so FetchAll returns every curricular
            ' row.
            Dim qry As New Query(MatrizCurricular.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_MatrizCurricular As Object) As MatrizCurricularCollection
            ' A one-row or empty collection comes back rather than a single entity. The key is
            ' passed as Object, while Update takes it as Integer.
            Dim coll As MatrizCurricularCollection = New MatrizCurricularCollection().Where("PK_MatrizCurricular", Pk_MatrizCurricular).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As MatrizCurricularCollection
            Dim coll As New MatrizCurricularCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_MatrizCurricular As Object) As Boolean
            ' Default delete for bound controls. It gives True only when the returned count is
            ' exactly 1, so deleting a key that is already gone gives False rather than an error.
            Return (ActiveRecord(Of MatrizCurricular).Delete(Pk_MatrizCurricular) = 1)
        End Function
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_MatrizCurricular As Object) As Boolean
            ' Not the default delete, so bound controls call Delete unless Destroy is chosen
            ' explicitly. It shares the same equals-1 success test.
            Return (ActiveRecord(Of MatrizCurricular).Destroy(Pk_MatrizCurricular) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Curso As Integer, ByVal Ordem As Integer, ByVal CargaHorariaTotal As Double, ByVal Fk_Disciplina As Integer, ByVal Fk_GrupoOpcaoDisciplinar As Integer, ByVal Fk_ComponenteFormacao As Integer, ByVal TemAvaliacaoExterna As Boolean, ByVal Fk_TipoAvaliacao As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New MatrizCurricular()

            item.Fk_Curso = Fk_Curso

            item.Ordem = Ordem

            ' CargaHorariaTotal is a Double, and TemAvaliacaoExterna a Boolean. Both are stored as
            ' passed, with no range check here.
            item.CargaHorariaTotal = CargaHorariaTotal

            item.Fk_Disciplina = Fk_Disciplina

            item.Fk_GrupoOpcaoDisciplinar = Fk_GrupoOpcaoDisciplinar

            item.Fk_ComponenteFormacao = Fk_ComponenteFormacao

            item.TemAvaliacaoExterna = TemAvaliacaoExterna

            item.Fk_TipoAvaliacao = Fk_TipoAvaliacao

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            ' The entity is new, so this Save inserts it, passing UserName alongside the CreatedBy
            ' and ModifiedBy arguments set above.
            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_MatrizCurricular As Integer, ByVal Fk_Curso As Integer, ByVal Ordem As Integer, ByVal CargaHorariaTotal As Double, ByVal Fk_Disciplina As Integer, ByVal Fk_GrupoOpcaoDisciplinar As Integer, ByVal Fk_ComponenteFormacao As Integer, ByVal TemAvaliacaoExterna As Boolean, ByVal Fk_TipoAvaliacao As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            ' No fetch happens before the update: all twelve data columns come from the arguments,
            ' so omitted values overwrite stored ones.
            Dim item As New MatrizCurricular()
            ' These two calls make Save treat the entity as an existing row keyed by
            ' Pk_MatrizCurricular, so it updates instead of inserting.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_MatrizCurricular = Pk_MatrizCurricular

            item.Fk_Curso = Fk_Curso

            item.Ordem = Ordem

            item.CargaHorariaTotal = CargaHorariaTotal

            item.Fk_Disciplina = Fk_Disciplina

            item.Fk_GrupoOpcaoDisciplinar = Fk_GrupoOpcaoDisciplinar

            item.Fk_ComponenteFormacao = Fk_ComponenteFormacao

            item.TemAvaliacaoExterna = TemAvaliacaoExterna

            item.Fk_TipoAvaliacao = Fk_TipoAvaliacao

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub

    End Class
#End Region
End Namespace
