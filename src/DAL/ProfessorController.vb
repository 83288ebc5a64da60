' Lets data-bound web pages list, look up, add, change and remove professor records through
' SubSonic. Reads load a ProfessorCollection either from the whole table, from a key filter or
' from a caller-built query. Writes fill a Professor object from one parameter per column,
' covering names, tax and identity numbers, contact details, flags, the school key and audit
' fields. Save then runs with the current user's name, and deletions are reported as success only
' when exactly one row is affected.
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.Sql
Imports System.Xml.Serialization
Imports SubSonic
Imports SubSonic.Utilities
Imports System.ComponentModel
Imports System.Web

Namespace DAL

#Region "Table Controller"
<DataObject()>
Public Class ProfessorController
    Dim thisSchemaLoad As New Professor()
    Dim strUserName As String = String.Empty

    ''' <summary>
    ''' On first use the name is read from the web request's user when a request exists and from the
    ''' thread principal otherwise. It stays fixed for this controller once it is non-empty.
    ''' </summary>
    Protected ReadOnly Property UserName() As String
        Get
            If strUserName.Length = 0 Then
                If HttpContext.Current IsNot Nothing Then
                    strUserName = HttpContext.Current.User.Identity.Name
                Else
                    strUserName = Threading.Thread.CurrentPrincipal.Identity.Name
                End If
                Return strUserName
            Else
                Return strUserName
            End If
        End Get
    End Property

    <DataObjectMethod(DataObjectMethodType.Select, True)>
    Public Function FetchAll() As ProfessorCollection
        Dim coll As New ProfessorCollection()
        Dim qry As New Query(Professor.Schema)
        ' With no conditions on the query, all professor rows are returned.
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)>
    Public Function FetchByID(Pk_Professor As Object) As ProfessorCollection
        ' The key is compared with the "PK_Professor" column; a missing key gives an empty
        ' collection.
        Dim coll As ProfessorCollection = New ProfessorCollection().Where("PK_Professor", Pk_Professor).Load()
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)>
    Public Function FetchByQuery(qry As Query) As ProfessorCollection
        Dim coll As New ProfessorCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, True)>
    Public Function Delete(Pk_Professor As Object) As Boolean
        ' Returns True only when exactly one row is reported affected; 0 gives False.
        Return (Professor.Delete(Pk_Professor) = 1)
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, False)>
    Public Function Destroy(Pk_Professor As Object) As Boolean
        ' Like Delete, success means a count of exactly one affected row.
        Return (Professor.Destroy(Pk_Professor) = 1)
    End Function

	
	
    <DataObjectMethod(DataObjectMethodType.Insert, True)>
    Public Sub Insert(Nome As String, NomeReduzido As String, NumeroContribuinte As String, Email As String, Apagado As Boolean, Fk_Escola As Int32, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, Telefone As String, ProfessorExterno As Boolean, NumeroIdentificacao As String)
	
        Dim item As New Professor()
		
        item.Nome = Nome
		
        item.NomeReduzido = NomeReduzido
		
        item.NumeroContribuinte = NumeroContribuinte
		
        item.Email = Email
		
        ' Apagado and ProfessorExterno are stored straight from the Boolean arguments with no
        ' further checks.
        item.Apagado = Apagado
		
        item.Fk_Escola = Fk_Escola
		
        item.CreatedOn = CreatedOn
		
        item.CreatedBy = CreatedBy
		
        item.ModifiedOn = ModifiedOn
		
        item.ModifiedBy = ModifiedBy
		
        item.Telefone = Telefone
		
        item.ProfessorExterno = ProfessorExterno
		
        item.NumeroIdentificacao = NumeroIdentificacao
		

        ' The key is left unset, so Save adds a new row, and the user name goes with it.
        item.Save(UserName)

    End Sub
	
	
    <DataObjectMethod(DataObjectMethodType.Update, True)>
    Public Sub Update(Pk_Professor As Int32, Nome As String, NomeReduzido As String, NumeroContribuinte As String, Email As String, Apagado As Boolean, Fk_Escola As Int32, CreatedOn As DateTime, CreatedBy As String, ModifiedOn As DateTime, ModifiedBy As String, Telefone As String, ProfessorExterno As Boolean, NumeroIdentificacao As String)
	
        Dim item As New Professor()
		
        ' Before Save, these two calls make the object count as an existing loaded record, so the
        ' row with Pk_Professor is updated. All thirteen other columns are overwritten, so any
        ' value the caller omits or passes as Nothing replaces what was stored.
        item.MarkOld()
        item.IsLoaded = True
		
        item.Pk_Professor = Pk_Professor
		
        item.Nome = Nome
		
        item.NomeReduzido = NomeReduzido
		
        item.NumeroContribuinte = NumeroContribuinte
		
        item.Email = Email
		
        item.Apagado = Apagado
		
        item.Fk_Escola = Fk_Escola
		
        item.CreatedOn = CreatedOn
		
        item.CreatedBy = CreatedBy
		
        item.ModifiedOn = ModifiedOn
		
        item.ModifiedBy = ModifiedBy
		
        item.Telefone = Telefone
		
        item.ProfessorExterno = ProfessorExterno
		
        item.NumeroIdentificacao = NumeroIdentificacao
		
        item.Save(UserName)

    End Sub
	
End Class
#End Region
End Namespace
