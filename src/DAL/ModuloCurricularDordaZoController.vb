' Maintains ModuloCurricularDordaZo rows, each pairing a ModuloCurricular key with an
' IdModuloDordaZo value. It exposes them to data-bound pages through the same SubSonic fetch,
' insert, update and delete pattern as the other controllers, with no audit-column parameters.
' Writes call Save with UserName, which is resolved from the web request or the thread principal
' and cached per instance.
Imports System
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
#Region "Controller"
    ' Controller class for Modulo Curricular Win GA
    <System.ComponentModel.DataObject()> _
    Public Class ModuloCurricularDordaZoController
        ' Preload our schema..
        Dim thisSchemaLoad As New ModuloCurricularDordaZo()
        ''' <summary>
        ''' Per-instance cache for UserName. An empty value means the name has not yet been found.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Because an empty string is never kept, an anonymous caller triggers a fresh
                ' lookup on each read.
                If strUserName.Length = 0 Then
                    ' Inside a web request, the request's user wins. Elsewhere, the thread's
                    ' principal supplies the name.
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
        Public Function FetchAll() As ModuloCurricularDordaZoCollection
            Dim coll As New ModuloCurricularDordaZoCollection()
            ' An unfiltered Query over the link table, so every pairing is returned.
            Dim qry As New Query(ModuloCurricularDordaZo.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_ModuloCurricularDordaZo As Object) As ModuloCurricularDordaZoCollection
            ' Yields the pairing with this key, or an empty collection when none exists.
            Dim coll As ModuloCurricularDordaZoCollection = New ModuloCurricularDordaZoCollection().Where("PK_ModuloCurricularDordaZo", Pk_ModuloCurricularDordaZo).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As ModuloCurricularDordaZoCollection
            Dim coll As New ModuloCurricularDordaZoCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_ModuloCurricularDordaZo As Object) As Boolean
            ' Default delete for bound controls. It gives True only when exactly one row is
            ' reported removed; an unknown key gives False.
            Return (ActiveRecord(Of ModuloCurricularDordaZo).Delete(Pk_ModuloCurricularDordaZo) = 1)
        End Function
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_ModuloCurricularDordaZo As Object) As Boolean
            ' Non-default delete with the same exactly-one success test as Delete.
            Return (ActiveRecord(Of ModuloCurricularDordaZo).Destroy(Pk_ModuloCurricularDordaZo) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_ModuloCurricular As Integer, ByVal IdModuloDordaZo As Integer)
            ' Only the two link values are set. The entity is new, so Save inserts a row, still
            ' passing UserName.
            Dim item As New ModuloCurricularDordaZo()

            item.Fk_ModuloCurricular = Fk_ModuloCurricular

            item.IdModuloDordaZo = IdModuloDordaZo

            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_ModuloCurricularDordaZo As Integer, ByVal Fk_ModuloCurricular As Integer, ByVal IdModuloDordaZo As Integer)
            Dim item As New ModuloCurricularDordaZo()
            ' Makes Save update the existing link row keyed by Pk_ModuloCurricularDordaZo instead of
            ' inserting a new one.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_ModuloCurricularDordaZo = Pk_ModuloCurricularDordaZo

            ' Both link values are overwritten from the arguments. The stored row is not read
            ' first.
            item.Fk_ModuloCurricular = Fk_ModuloCurricular

            item.IdModuloDordaZo = IdModuloDordaZo

            item.Save(UserName)
        End Sub

    End Class
#End Region
End Namespace
