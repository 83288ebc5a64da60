' Lets data-bound pages list, find, add, change and remove ModuloCurricular rows through SubSonic.
' Each row carries a number, a code, a designation, a workload, a non-editable flag, a school key
' and an internal code, as well as audit columns. Fetches fill a ModuloCurricularCollection.
' Insert and Update build an entity from their arguments and Save it as the user given by
' UserName.
Imports System
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
#Region "Controller"
    ' Controller class for Modulo Curricular
    <System.ComponentModel.DataObject()> _
    Public Class ModuloCurricularController
        ' Preload our schema..
        Dim thisSchemaLoad As New ModuloCurricular()
        ''' <summary>
        ''' Cache for UserName, scoped to one controller instance and empty until a non-empty name
        ''' is found.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' An empty name is not cached, so the lookup repeats on each read until a
                ' non-empty name appears.
                If strUserName.Length = 0 Then
                    ' A web request's user takes priority; without a request, the thread principal
                    ' supplies the name.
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
        Public Function FetchAll() As ModuloCurricularCollection
            Dim coll As New ModuloCurricularCollection()
            ' No conditions are added, so all modules are loaded in one read.
            Dim qry As New Query(ModuloCurricular.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_ModuloCurricular As Object) As ModuloCurricularCollection
            ' The filter matches column "PK_ModuloCurricular" against the given key, giving one
            ' row or an empty collection.
            Dim coll As ModuloCurricularCollection = New ModuloCurricularCollection().Where("PK_ModuloCurricular", Pk_ModuloCurricular).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As ModuloCurricularCollection
            Dim coll As New ModuloCurricularCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_ModuloCurricular As Object) As Boolean
            ' True only when the returned count is 1. A key with no row gives 0 and so False.
            Return (ActiveRecord(Of ModuloCurricular).Delete(Pk_ModuloCurricular) = 1)
        End Function
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_ModuloCurricular As Object) As Boolean
            Return (ActiveRecord(Of ModuloCurricular).Destroy(Pk_ModuloCurricular) = 1)
        End Function

        ''' <summary>
        ''' CodigoInterno comes last, after the audit fields, so callers passing arguments by
        ''' position must keep that order.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal NaoEditavel As Boolean, ByVal Fk_Escola As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal CodigoInterno As Integer)
            Dim item As New ModuloCurricular()

            item.Numero = Numero

            item.Codigo = Codigo

            item.Designacao = Designacao

            item.CargaHoraria = CargaHoraria

            ' The NaoEditavel value is only stored here. This controller does not block later
            ' updates when it is True.
            item.NaoEditavel = NaoEditavel

            item.Fk_Escola = Fk_Escola

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.CodigoInterno = CodigoInterno

            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_ModuloCurricular As Integer, ByVal Numero As Integer, ByVal Codigo As String, ByVal Designacao As String, ByVal CargaHoraria As Double, ByVal NaoEditavel As Boolean, ByVal Fk_Escola As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String, ByVal CodigoInterno As Integer)
            ' Update writes every column from its arguments without reading the row, so CreatedOn
            ' and CreatedBy must be passed as stored to keep them.
            Dim item As New ModuloCurricular()
            ' MarkOld plus IsLoaded turn Save into an update of the row keyed by
            ' Pk_ModuloCurricular rather than an insert.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_ModuloCurricular = Pk_ModuloCurricular

            item.Numero = Numero

            item.Codigo = Codigo

            item.Designacao = Designacao

            item.CargaHoraria = CargaHoraria

            item.NaoEditavel = NaoEditavel

            item.Fk_Escola = Fk_Escola

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.CodigoInterno = CodigoInterno

            item.Save(UserName)
        End Sub

    End Class
#End Region
End Namespace
