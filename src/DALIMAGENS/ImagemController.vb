Imports System
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DALIMAGENS
''' <summary>
''' Controller class for Imagem
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ImagemController

#Region "Fields"
   Private thisSchemaLoad As New Imagem()
   Private strUserName As String = String.Empty
#End Region

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Gets the name of the current user.
    ''' </summary>
    Protected ReadOnly Property UserName As String
        Get
            ' The resolved name is cached per instance; an empty name is looked up again on every
            ' call.
            If strUserName.Length = 0 Then
                ' Outside a web request there is no HttpContext, so the thread principal supplies
                ' the name.
                If System.Web.HttpContext.Current Is Nothing Then
                    strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                Else
                    strUserName = System.Web.HttpContext.Current.User.Identity.Name
                End If
            End If

            Return strUserName

        End Get
    End Property

    ''' <summary>
    ''' Fetch collection of Imagem all records
    ''' </summary>
    ''' <returns>A collection of Imagem objects</returns>
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As ImagemCollection

        Dim coll As New ImagemCollection()
        Dim qry As New Query(Imagem.Schema)
        ' LoadAndCloseReader closes the reader after loading, so no reader is left open.
        coll.LoadAndCloseReader(qry.ExecuteReader())

        Return coll

    End Function
    ''' <summary>
    ''' Fetch collection of Imagem by parameter 
    ''' </summary>
    ''' <returns>A collection of Imagem objects</returns>
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Pk_Imagem As Object) As ImagemCollection

        ' Returns a collection, not a single item; it is empty when no row matches.
        Dim coll As ImagemCollection = New ImagemCollection().Where("PK_Imagem", Pk_Imagem).Load()
        Return coll

    End Function
    ''' <summary>
    ''' Fetch collection of Imagem by query 
    ''' </summary>
    ''' <returns>A collection of Imagem objects</returns>
    <DataObjectMethodAttribute(DataObjectMethodType.[Select], True)> _
    Public Function FetchByQuery(ByVal qry As Query) As ImagemCollection

        Dim coll As New ImagemCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())

        Return coll

    End Function
    ''' <summary>
    ''' Delete a record by Pk_Imagem
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_Imagem As Object) As Boolean

        ' True only when exactly one row was affected; zero or several rows give False.
        Return (Imagem.Delete(Pk_Imagem) = 1)

    End Function
    ''' <summary>
    ''' Destroy records with supplied key(s)
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_Imagem As Object) As Boolean

        Return (Imagem.Destroy(Pk_Imagem) = 1)

    End Function
    ''' <summary>
    ''' INSERT a record
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_Aluno As Integer, ByVal ImagemX() As Byte)

        Dim item As New Imagem()

        item.Fk_Aluno = Fk_Aluno
        item.ImagemX = ImagemX
        ' The current user name is passed to Save for the audit trail.
        item.Save(UserName)

    End Sub
    ''' <summary>
    ''' UPDATE a record
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_Imagem As Integer, ByVal Fk_Aluno As Integer, ByVal ImagemX() As Byte)

        Dim item As New Imagem()
        ' MarkOld and IsLoaded make Save issue an UPDATE keyed on Pk_Imagem; without them the new
        ' object would be inserted as a new row.
        item.MarkOld()
        item.IsLoaded = True
        item.Pk_Imagem = Pk_Imagem
        item.Fk_Aluno = Fk_Aluno
        item.ImagemX = ImagemX
        item.Save(UserName)

    End Sub
End Class
End Namespace
