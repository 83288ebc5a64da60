' Exposes DossierPAP_AlunoProfissional records to data-bound controls as a DataObject, with
' select, delete, insert and update methods that wrap the record class and its collection.
' Creating a controller also creates one record, whose constructor builds the shared table schema
' before any method queries it. Saves are stamped with UserName, taken from the web request or the
' thread principal.
Option Strict On
Option Explicit On
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel

namespace DALIMAGENS
''' <summary>
''' Controller class for DossierPAP_AlunoProfissional
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class DossierPAP_AlunoProfissionalController
    ' Preload our schema..
    Dim thisSchemaLoad As New DossierPAP_AlunoProfissional()
    ''' <summary>
    ''' Caches the user name for the controller's lifetime; an empty name is looked up again on
    ''' every read because the cache test is on length.
    ''' </summary>
    Private strUserName As String = String.Empty
    Protected ReadOnly Property UserName() As String
        Get
            If strUserName.Length = 0 Then
                If System.Web.HttpContext.Current IsNot Nothing Then
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                Else
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                End If
            End If
            Return strUserName
        End Get
    End Property


    ''' <summary>
    ''' Loads every row of the table with no conditions and closes the reader once the collection is
    ''' filled.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function [FetchAll]() As DossierPAP_AlunoProfissionalCollection
        Dim coll As New DossierPAP_AlunoProfissionalCollection()
        Dim qry As New Query(DossierPAP_AlunoProfissional.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function [FetchByID](ByVal Pk_DossierPAPAlunoProfissional As Object) As DossierPAP_AlunoProfissionalCollection
        ' Filters on the database key column name and returns a collection, which is empty when no
        ' row has that key.
        Dim coll As DossierPAP_AlunoProfissionalCollection = New DossierPAP_AlunoProfissionalCollection().Where("PK_DossierPAPAlunoProfissional", Pk_DossierPAPAlunoProfissional).Load
        Return coll
    End Function
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function [FetchByQuery](ByVal qry As Query) As DossierPAP_AlunoProfissionalCollection
        Dim coll As New DossierPAP_AlunoProfissionalCollection
        ' Runs a caller-built query; the query should target this table, since the rows are loaded
        ' as DossierPAP_AlunoProfissional records.
        coll.LoadAndCloseReader(qry.ExecuteReader)
        Return coll
    End Function
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_DossierPAPAlunoProfissional As Object) As Boolean
        ' True only when the delete reports exactly one affected row, so a missing key gives
        ' False.
        Return (DossierPAP_AlunoProfissional.Delete(Pk_DossierPAPAlunoProfissional) = 1)
    End Function
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_DossierPAPAlunoProfissional As Object) As Boolean
        Return (DossierPAP_AlunoProfissional.Destroy(Pk_DossierPAPAlunoProfissional) = 1)
    End Function
    
    
    
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_MatriculaAlunoPAP As Integer, ByVal Data As Date, ByVal Assunto As String, ByVal NomeFicheiro As String, ByVal FicheiroAnexo() As Byte, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
        Dim item As New DossierPAP_AlunoProfissional()

        item.Fk_MatriculaAlunoPAP = Fk_MatriculaAlunoPAP
            
        item.Data = Data
            
        item.Assunto = Assunto
            
        item.NomeFicheiro = NomeFicheiro
            
        item.FicheiroAnexo = FicheiroAnexo
            
        item.CreatedOn = CreatedOn
            
        item.CreatedBy = CreatedBy
            
        item.ModifiedOn = ModifiedOn
            
        item.ModifiedBy = ModifiedBy
        

        ' Save runs as an INSERT because the new record is still marked new from its constructor.
        item.Save(UserName)
    End Sub

    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_DossierPAPAlunoProfissional As Integer, ByVal Fk_MatriculaAlunoPAP As Integer, ByVal Data As Date, ByVal Assunto As String, ByVal NomeFicheiro As String, ByVal FicheiroAnexo() As Byte, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String)
        Dim item As New DossierPAP_AlunoProfissional()
        ' MarkOld and IsLoaded make Save issue an UPDATE for the given key rather than an INSERT;
        ' every column is overwritten with the arguments.
        item.MarkOld()
        item.IsLoaded = True

        item.Pk_DossierPAPAlunoProfissional = Pk_DossierPAPAlunoProfissional

        item.Fk_MatriculaAlunoPAP = Fk_MatriculaAlunoPAP

        item.Data = Data

        item.Assunto = Assunto

        item.NomeFicheiro = NomeFicheiro

        item.FicheiroAnexo = FicheiroAnexo

        item.CreatedOn = CreatedOn

        item.CreatedBy = CreatedBy

        item.ModifiedOn = ModifiedOn

        item.ModifiedBy = ModifiedBy

        item.Save(UserName)
    End Sub
End Class
End Namespace
