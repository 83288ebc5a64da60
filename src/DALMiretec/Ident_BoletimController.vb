' Exposes Ident_Boletim records to data-bound controls through DataObject attributes. It fetches
' all records, one record by Id_Boletim, or the results of a caller's Query into an
' Ident_BoletimCollection, and it deletes, inserts and updates rows. Writes pass the user name
' resolved by UserName to Save.
Option Strict On
Option Explicit On
Option Infer Off

Imports System
Imports System.Linq
Imports SubSonic
Imports System.ComponentModel
Imports BriteRix.DALMiretec

Namespace DALMiretec
''' <summary>
''' Controller class for Ident_Boletim
''' </summary>
<System.ComponentModel.DataObject()> Public Class Ident_BoletimController
    ' Preload our schema..
    Dim thisSchemaLoad As Ident_Boletim = New Ident_Boletim()
    ''' <summary>
    ''' An empty string means the name has not been resolved yet.
    ''' </summary>
    Private strUserName As String = String.Empty

    ''' <summary>
    ''' Resolves the name once per controller instance. If the identity name is itself empty, it is
    ''' looked up again on the next call.
    ''' </summary>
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

		
#Region "CRUD METHODS"
    ''' <summary>
    ''' Returns all Ident_Boletim records
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As Ident_BoletimCollection
        Dim coll As New Ident_BoletimCollection()
        Dim qry As New Query(Ident_Boletim.Schema)
        ' LoadAndCloseReader fills the collection and closes the reader that ExecuteReader opened.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    ''' <summary>
    ''' Returns an Ident_Boletim record by Id_Boletim
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByID(ByVal Id_Boletim As Object) As Ident_BoletimCollection
        ' Returns a collection rather than a single record; it is empty when no row has that
        ' Id_Boletim.
        Return (New Ident_BoletimCollection()).Where(Ident_Boletim.Columns.Id_Boletim, Id_Boletim).Load()
    End Function
    ''' <summary>
    ''' Returns the Ident_Boletim records of a query
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchByQuery(ByVal qry As Query) As Ident_BoletimCollection
        Dim coll As New Ident_BoletimCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function
    ''' <summary>
    ''' Deletes a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Id_Boletim As Object) As Boolean
        ' Returns True only when the base Delete reports exactly one affected row; zero rows gives
        ' False.
        Return (Ident_Boletim.Delete(Id_Boletim) = 1)
    End Function

    ''' <summary>
    ''' Marked as a non-default delete method, so data sources pick Delete first. It returns True
    ''' only when exactly one row is affected.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Id_Boletim As Object) As Boolean
        Return (Ident_Boletim.Destroy(Id_Boletim) = 1)
    End Function

    ''' <summary>
    ''' Inserts a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Id_Aluno As Integer, ByVal Id_Vacina As Integer, ByVal Ultima_Dose As Date, ByVal Proxima_Dose As Date, ByVal Atrasada As Boolean, ByVal Terminada As Boolean, ByVal Id_Utilizador As Integer, ByVal Id_Posto As Integer, ByVal Data_Hora_Alt As Date)
        Dim item As New Ident_Boletim()

        item.Id_Aluno = Id_Aluno

        item.Id_Vacina = Id_Vacina

        item.Ultima_Dose = Ultima_Dose

        item.Proxima_Dose = Proxima_Dose

        item.Atrasada = Atrasada

        item.Terminada = Terminada

        item.Id_Utilizador = Id_Utilizador

        item.Id_Posto = Id_Posto

        item.Data_Hora_Alt = Data_Hora_Alt

        item.Save(UserName)
    End Sub

    ''' <summary>
    ''' Updates a record, can be used with the Object Data Source
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Id_Boletim As Integer, ByVal Id_Aluno As Integer, ByVal Id_Vacina As Integer, ByVal Ultima_Dose As Date, ByVal Proxima_Dose As Date, ByVal Atrasada As Boolean, ByVal Terminada As Boolean, ByVal Id_Utilizador As Integer, ByVal Id_Posto As Integer, ByVal Data_Hora_Alt As Date)
        Dim item As New Ident_Boletim()
        ' MarkOld and IsLoaded make Save update the row identified by Id_Boletim rather than
        ' insert a new one. All columns are overwritten with the arguments.
        item.MarkOld()
        item.IsLoaded = True

        item.Id_Boletim = Id_Boletim

        item.Id_Aluno = Id_Aluno

        item.Id_Vacina = Id_Vacina

        item.Ultima_Dose = Ultima_Dose

        item.Proxima_Dose = Proxima_Dose

        item.Atrasada = Atrasada

        item.Terminada = Terminada

        item.Id_Utilizador = Id_Utilizador

        item.Id_Posto = Id_Posto

        item.Data_Hora_Alt = Data_Hora_Alt

        item.Save(UserName)
    End Sub
#End Region
End Class
End Namespace
