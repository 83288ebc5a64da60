' Offers fetch, delete, insert and update operations on GrupoAulasConjunta records for
' ObjectDataSource binding, as the DataObject attributes mark them. The fetch methods fill a
' GrupoAulasConjuntaCollection from a query reader or a filter on PK_GrupoAulasConjuntas. Delete
' and Destroy report success only when exactly one row is affected. Insert and Update copy every
' argument onto a fresh GrupoAulasConjunta and save it under the name from UserName, which is
' cached per controller instance after its first non-empty lookup.
Imports System
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web
Namespace DAL

    ''' <summary>
    ''' The Controller-class for the GrupoAulasConjunta class.
    ''' </summary>
    <DataObject()> _
    Public Class GrupoAulasConjuntaController
        ' Preload our schema..
        Dim thisSchemaLoad As GrupoAulasConjunta = New GrupoAulasConjunta()
        Private strUserName As String = String.Empty

        ''' <summary>
        ''' Caches the first non-empty name. An empty result, as for an anonymous user, is looked up
        ''' again on the next read.
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then

                    ' Uses the web request's user when a request is running, and otherwise the
                    ' thread principal.
                    If HttpContext.Current IsNot Nothing Then
                        strUserName = HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If

                    Return strUserName
                Else
                    Return strUserName
                End If
            End Get
        End Property

#Region "Querys"

        ''' <summary>
        ''' Returns all GrupoAulasConjunta Items
        ''' </summary>
        ''' <returns>GrupoAulasConjuntaCollection</returns>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As GrupoAulasConjuntaCollection

            Dim coll As GrupoAulasConjuntaCollection = New GrupoAulasConjuntaCollection()
            ' There is no filter, so the whole table is read into the collection.
            Dim qry As Query = New Query(GrupoAulasConjunta.Schema)
            ' The reader is closed once the collection has been filled.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        ''' <summary>
        ''' Returns a GrupoAulasConjunta Item by PK based on the parameter
        ''' </summary>
        ''' <returns>GrupoAulasConjuntaCollection</returns>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_GrupoAulasConjuntas As Object) As GrupoAulasConjuntaCollection

            ' Note the plural column name PK_GrupoAulasConjuntas, which the filter must spell
            ' exactly. An unmatched key yields an empty collection.
            Dim coll As GrupoAulasConjuntaCollection = New GrupoAulasConjuntaCollection().Where("PK_GrupoAulasConjuntas", Pk_GrupoAulasConjuntas).Load()
            Return coll

        End Function

        ''' <summary>
        ''' Returns GrupoAulasConjunta Items based on the passed in Query object
        ''' </summary>
        ''' <param name="qry">Qry object to Query on.</param>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As GrupoAulasConjuntaCollection

            Dim coll As GrupoAulasConjuntaCollection = New GrupoAulasConjuntaCollection()
            ' Runs the caller's query as given. Passing Nothing throws at ExecuteReader.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_GrupoAulasConjuntas As Object) As Boolean

            ' Returns True only for exactly one affected row, so a missing key returns False.
            Return (GrupoAulasConjunta.Delete(Pk_GrupoAulasConjuntas) = 1)

        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_GrupoAulasConjuntas As Object) As Boolean

            ' Has the same contract as Delete, through Destroy. The False in its attribute keeps
            ' it from being the default delete for binding.
            Return (GrupoAulasConjunta.Destroy(Pk_GrupoAulasConjuntas) = 1)


        End Function

#End Region

#Region "Inserts and Updates"

        ''' <summary>
        ''' Inserts a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_OfertaTurnoProfessor As Integer, ByVal Grupo As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)

            ' Not marked old, so Save treats the item as a new row. Fk_OfertaTurnoProfessor and
            ' Grupo are Integers, so they always receive a number.
            Dim item As GrupoAulasConjunta = New GrupoAulasConjunta()

            item.Fk_OfertaTurnoProfessor = Fk_OfertaTurnoProfessor

            item.Grupo = Grupo

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            ' CreatedBy and ModifiedBy come from the caller, and UserName is also passed to Save
            ' as the acting user.
            item.Save(UserName)

        End Sub

        ''' <summary>
        ''' Updates a record, can be used with the Object Data Source
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_GrupoAulasConjuntas As Integer, ByVal Fk_OfertaTurnoProfessor As Integer, ByVal Grupo As Integer, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As GrupoAulasConjunta = New GrupoAulasConjunta()

            ' MarkOld and IsLoaded make Save update the existing row keyed by
            ' Pk_GrupoAulasConjuntas rather than insert a new one.
            item.MarkOld()
            item.IsLoaded = True

            ' The row is not read first, so each column below, including the Created fields, is
            ' set from its argument.
            item.Pk_GrupoAulasConjuntas = Pk_GrupoAulasConjuntas

            item.Fk_OfertaTurnoProfessor = Fk_OfertaTurnoProfessor

            item.Grupo = Grupo

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)

        End Sub

#End Region

    End Class

End Namespace
