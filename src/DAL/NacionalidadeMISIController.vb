' Gives data-bound pages select, insert, update and delete operations over D_NacionalidadeMISI,
' built on the NacionalidadeMISI record and NacionalidadeMISICollection types. Each operation
' carries a DataObjectMethodType attribute for data source controls. Reads return collections
' loaded from a schema query, a key filter or a caller's Query. Writes fill a new record and save
' it under the user name that UserName resolves once per controller.
Imports System
Imports System.Data
Imports SubSonic
Imports SubSonic.Utilities

Namespace DAL
    ''' <summary>
    ''' Controller class for D_NacionalidadeMISI table.
    ''' </summary>
    <System.ComponentModel.DataObject()> _
    Public Class NacionalidadeMISIController
        ' Preload our schema..
        Dim thisSchemaLoad As NacionalidadeMISI
        ''' <summary>
        ''' Starts empty, meaning no lookup has happened yet. UserName fills it on the first read.
        ''' </summary>
        Dim strUserName As String = String.Empty
        Public Sub New()
            ' Constructing the record runs GetTableSchema, which registers D_NacionalidadeMISI
            ' with the provider before any query here runs.
            thisSchemaLoad = New NacionalidadeMISI()
        End Sub

        Protected ReadOnly Property UserName() As String
            Get
                ' A lookup happens only while the cache is empty. The request's user is preferred
                ' over the thread principal, and an empty name is looked up again next time.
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

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As NacionalidadeMISICollection
            Dim coll As New NacionalidadeMISICollection()
            Dim qry As New Query(NacionalidadeMISI.Schema)
            ' The query has no conditions, so all rows load. LoadAndCloseReader closes the reader
            ' once the collection is filled.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_NacionalidadeMISI As Object) As NacionalidadeMISICollection
            ' The literal "PK_NacionalidadeMISI" must match the key column name in the schema. A
            ' missing key returns an empty collection.
            Dim coll As NacionalidadeMISICollection = New NacionalidadeMISICollection().Where("PK_NacionalidadeMISI", Pk_NacionalidadeMISI).Load()
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As NacionalidadeMISICollection
            Dim coll As New NacionalidadeMISICollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_NacionalidadeMISI As Object) As Boolean
            ' True only when exactly one row is reported as affected. Zero, for an unknown key,
            ' gives False.
            Return (NacionalidadeMISI.Delete(Pk_NacionalidadeMISI) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_NacionalidadeMISI As Object) As Boolean
            ' Marked non-default, so data sources pick Delete by default. The result follows the
            ' same one-row test.
            Return (NacionalidadeMISI.Destroy(Pk_NacionalidadeMISI) = 1)
        End Function

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Sigla As String, ByVal Nacionalidade As String, ByVal IDDordazo As Integer)
            ' The key is left unset because the schema declares it auto-increment.
            Dim item As New NacionalidadeMISI()

            item.Sigla = Sigla
            item.Nacionalidade = Nacionalidade
            ' This goes through the IDDordazo setter, so 0 is stored as 0. A NULL IDDordazo cannot be
            ' written through this method.
            item.IDDordazo = IDDordazo
            item.Save(UserName)
        End Sub

        <System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_NacionalidadeMISI As Integer, ByVal Sigla As String, ByVal Nacionalidade As String, ByVal IDDordazo As Integer)
            Dim item As New NacionalidadeMISI()

            ' This makes Save issue an update keyed on Pk_NacionalidadeMISI rather than an insert.
            ' Sigla, Nacionalidade and IDDordazo are all replaced.
            item.MarkOld()
            item.IsLoaded = True

            ' The key chosen here is the row that Save updates.
            item.Pk_NacionalidadeMISI = Pk_NacionalidadeMISI
            item.Sigla = Sigla
            item.Nacionalidade = Nacionalidade
            item.IDDordazo = IDDordazo
            ' Save receives the cached user name. The record's shared Update resolves the name
            ' afresh on each call instead.
            item.Save(UserName)
        End Sub
    End Class
End Namespace
