' Gives data-bound pages select, insert, update and delete operations over ContratoAlunoEmpresa
' rows through SubSonic. Fetch methods load typed collections, and Delete and Destroy report
' success only for a single affected row. Insert and Update populate a record and call Save with
' the user name resolved by UserName. Update depends on MarkOld so that the same Save call writes
' to an existing row.
Imports System.Data
Imports System.Data.SqlClient
Imports SubSonic
Imports System.ComponentModel
Imports InovarServices
Imports GalmelioMais.Core
Imports System.ServiceModel


Namespace DAL
'''<summary>
''' Controller class for ContratoAlunoEmpresa
''' </summary>
<System.ComponentModel.DataObject()> _
Public Class ContratoAlunoEmpresaController
        ' Preload our schema..
        Private thisSchemaLoad As ContratoAlunoEmpresa = New ContratoAlunoEmpresa()
        ''' <summary>
        ''' Stays empty until a non-empty identity name is read, then is reused for every later Save
        ''' from this instance.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                If strUserName.Length = 0 Then
                    ' HttpContext.Current is Nothing outside a web request, so the thread
                    ' principal is the fallback.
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

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Function FetchAll() As ContratoAlunoEmpresaCollection
        Dim coll As New ContratoAlunoEmpresaCollection()
        ' A schema-only query, so every row of the table is read.
        Dim qry As New Query(ContratoAlunoEmpresa.Schema)
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
  Public Function FetchByID(ByVal Pk_ContratoAlunoEmpresa As Object) As ContratoAlunoEmpresaCollection
        ' Returns a collection even for a single key; callers must handle the empty case when no
        ' row matches.
        Dim coll As ContratoAlunoEmpresaCollection = New ContratoAlunoEmpresaCollection().Where("PK_ContratoAlunoEmpresa", Pk_ContratoAlunoEmpresa).Load()
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Select, True)> _
     Public Function FetchByQuery(ByVal qry As Query) As ContratoAlunoEmpresaCollection
        Dim coll As New ContratoAlunoEmpresaCollection()
        coll.LoadAndCloseReader(qry.ExecuteReader())
        Return coll
    End Function

    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Function Delete(ByVal Pk_ContratoAlunoEmpresa As Object) As Boolean
        ' Compares the affected-row count with 1; for example a key with no matching row returns 0
        ' and so False.
        Return (ActiveRecord(Of ContratoAlunoEmpresa).Delete(Pk_ContratoAlunoEmpresa) = 1)
    End Function
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Function Destroy(ByVal Pk_ContratoAlunoEmpresa As Object) As Boolean
        Return (ActiveRecord(Of ContratoAlunoEmpresa).Destroy(Pk_ContratoAlunoEmpresa) = 1)
    End Function
    ''' <summary>
    ''' Both integer key parameters are plain Integers, so a 0 is passed through as given rather
    ''' than treated as missing.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Sub Insert(ByVal Fk_MatriculaAlunoFCT_Unused As Integer, ByVal Clausula As String, ByVal TituloClausula As String, ByVal Contrato As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String, ByVal Fk_MatriculaAlunoFCTEstagio As Integer)
        Dim item As New ContratoAlunoEmpresa()

		item.Fk_MatriculaAlunoFCT_Unused = Fk_MatriculaAlunoFCT_Unused
		item.Clausula = Clausula
		item.TituloClausula = TituloClausula
		item.Contrato = Contrato
		item.CreatedOn = CreatedOn
		item.CreatedBy = CreatedBy
		item.ModifiedOn = ModifiedOn
		item.ModifiedBy = ModifiedBy
		item.Fk_MatriculaAlunoFCTEstagio = Fk_MatriculaAlunoFCTEstagio

        ' Save inserts because the instance was never marked old.
        item.Save(UserName)
    End Sub

    ''' <summary>
    ''' Overwrites every listed column with the arguments, keyed by Pk_ContratoAlunoEmpresa; no
    ''' value can be omitted, so callers pass the current ones to keep them.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Sub Update(ByVal Pk_ContratoAlunoEmpresa As Integer, ByVal Fk_MatriculaAlunoFCT_Unused As Integer, ByVal Clausula As String, ByVal TituloClausula As String, ByVal Contrato As String, ByVal CreatedOn As Date, ByVal CreatedBy As String, ByVal ModifiedOn As Date, ByVal ModifiedBy As String, ByVal Fk_MatriculaAlunoFCTEstagio As Integer)
        Dim item As New ContratoAlunoEmpresa()
        ' MarkOld and IsLoaded together make the fresh object pass for a loaded row, turning Save
        ' into an update.
        item.MarkOld()
        item.IsLoaded = True

		' Assigned first so the update targets this key's row.
		item.Pk_ContratoAlunoEmpresa = Pk_ContratoAlunoEmpresa
		item.Fk_MatriculaAlunoFCT_Unused = Fk_MatriculaAlunoFCT_Unused
		item.Clausula = Clausula
		item.TituloClausula = TituloClausula
		item.Contrato = Contrato
		item.CreatedOn = CreatedOn
		item.CreatedBy = CreatedBy
		item.ModifiedOn = ModifiedOn
		item.ModifiedBy = ModifiedBy
		item.Fk_MatriculaAlunoFCTEstagio = Fk_MatriculaAlunoFCTEstagio

        item.Save(UserName)
    End Sub
End Class
End Namespace
