' Exposes data-access operations for EquivEscalaoSIGE3 records as a component-model data object,
' so data-bound controls can select, insert, update and delete through it. Reads build a SubSonic
' query or Where filter and load the rows into an EquivEscalaoSIGE3Collection. Writes fill a fresh
' EquivEscalaoSIGE3 and persist it with Save, passing the UserName value as the acting user.
' Deletes report True only when the static entity call returns 1.
Option Strict On
Option Explicit On

Imports SubSonic
Imports SubSonic.Utilities

Namespace DALIDENT
	''' <summary>
	''' Controller class for EquivEscalaoSIGE3
	''' </summary>
	<System.ComponentModel.DataObject()> _
	Public Class EquivEscalaoSIGE3Controller
        ' Preload our schema..
		Dim thisSchemaLoad As New EquivEscalaoSIGE3()
		''' <summary>
		''' Caches the resolved user name, where an empty string means it has not been resolved yet.
		''' </summary>
		Private strUserName As String = String.Empty
		Protected ReadOnly Property UserName() As String
			Get
				' Resolves the name on first use: the HTTP context user under ASP.NET, otherwise
				' the thread principal. If the resolved name is itself empty, the lookup runs
				' again on the next access.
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

        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As EquivEscalaoSIGE3Collection
            Dim coll As New EquivEscalaoSIGE3Collection()
            Dim qry As New Query(EquivEscalaoSIGE3.Schema)
            ' LoadAndCloseReader fills the collection from the reader and then closes it, so the
            ' reader is not left open after the fetch.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_EquivEscalaoSIGE3 As Object) As EquivEscalaoSIGE3Collection
            ' Filters by the key column name as a string and returns a collection rather than a
            ' single item, so callers must check whether it holds a row.
            Dim coll As EquivEscalaoSIGE3Collection = New EquivEscalaoSIGE3Collection().Where("PK_EquivEscalaoSIGE3", Pk_EquivEscalaoSIGE3).Load()
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As EquivEscalaoSIGE3Collection
            Dim coll As New EquivEscalaoSIGE3Collection()
            ' The caller's query should target this table's schema, because the rows are mapped
            ' onto EquivEscalaoSIGE3 objects.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_EquivEscalaoSIGE3 As Object) As Boolean
            ' A result of exactly 1 gives True, and any other value gives False. For example, a
            ' key that matches no row returns 0, so this method returns False.
            Return (EquivEscalaoSIGE3.Delete(Pk_EquivEscalaoSIGE3) = 1)
        End Function

        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_EquivEscalaoSIGE3 As Object) As Boolean
            ' Registered as the non-default Delete method, so designers pick Delete above unless
            ' told otherwise.
            Return (EquivEscalaoSIGE3.Destroy(Pk_EquivEscalaoSIGE3) = 1)
        End Function

        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Escola As Integer, ByVal AnoLectivo As Integer, ByVal IDEscalaoNormalSIGE3 As Integer, ByVal EscalaoNormalSIGE3 As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            ' No key is set on this object, so it stays new and Save inserts a row.
            Dim item As New EquivEscalaoSIGE3()

            item.Fk_Escola = Fk_Escola

            item.AnoLectivo = AnoLectivo

            item.IDEscalaoNormalSIGE3_Regular = IDEscalaoNormalSIGE3

            item.EscalaoNormalSIGE3_Regular = EscalaoNormalSIGE3

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub

        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_EquivEscalaoSIGE3 As Integer, ByVal Fk_Escola As Integer, ByVal AnoLectivo As Integer, ByVal IDEscalaoNormalSIGE3 As Integer, ByVal EscalaoNormalSIGE3 As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New EquivEscalaoSIGE3()
            ' MarkOld and IsLoaded make this unsaved object look like an existing record, so Save
            ' updates the row keyed by Pk_EquivEscalaoSIGE3. Without them, Save would insert a new
            ' row.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_EquivEscalaoSIGE3 = Pk_EquivEscalaoSIGE3

            item.Fk_Escola = Fk_Escola

            item.AnoLectivo = AnoLectivo

            item.IDEscalaoNormalSIGE3_Regular = IDEscalaoNormalSIGE3

            item.EscalaoNormalSIGE3_Regular = EscalaoNormalSIGE3

            ' Every column is written from the arguments, including CreatedOn and CreatedBy, so
            ' callers must pass the stored creation values or those values are overwritten.
            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)
        End Sub


    End Class
End Namespace
