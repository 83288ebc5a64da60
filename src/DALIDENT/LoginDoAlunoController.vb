' Gives data-bound pages access to the LoginDoAluno table through SubSonic, with the same fetch,
' delete, insert and update pattern as the other controllers. Selects load a
' LoginDoAlunoCollection, and deletes report success only when exactly one row is affected. Writes
' build a LoginDoAluno, mark it new or existing, and save it under the user name that UserName
' caches for the instance.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web
Imports SubSonic
Imports System.Data
Imports System.Data.Common

Namespace DALIDENT

    ''' <summary>
    ''' Controller class for LoginDoAluno
    ''' </summary>
    <DataObject()>
    Public Class LoginDoAlunoController

        ' Preload our schema..
        Dim thisSchemaLoad As LoginDoAluno = New LoginDoAluno()
        ''' <summary>
        ''' Empty until UserName first finds a non-empty identity name; after that the same name is
        ''' reused for every save by this instance.
        ''' </summary>
        Private strUserName As String = String.Empty

        Protected ReadOnly Property UserName() As String
            Get

                If strUserName.Length = 0 Then

                    ' Use HttpContext when available.
                    If System.Web.HttpContext.Current IsNot Nothing Then

                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else

                        ' No HttpContext. Let's try Thread.
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If

                    Return strUserName
                Else

                    Return strUserName
                End If
            End Get
        End Property


        <DataObjectMethod(DataObjectMethodType.Select, True)>
        Public Function FetchAll() As LoginDoAlunoCollection

            Dim coll As New LoginDoAlunoCollection()
            Dim qry As New Query(LoginDoAluno.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)>
        Public Function FetchByID(ByVal Pk_LoginDoAluno As Object) As LoginDoAlunoCollection

            ' Filters on the PK_LoginDoAluno column by name; an unknown key yields an empty
            ' collection rather than an error.
            Dim coll As LoginDoAlunoCollection = New LoginDoAlunoCollection().Where("PK_LoginDoAluno", Pk_LoginDoAluno).Load()
            Return coll

        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)>
        Public Function FetchByQuery(ByVal qry As Query) As LoginDoAlunoCollection

            Dim coll As New LoginDoAlunoCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll

        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)>
        Public Function Delete(ByVal Pk_LoginDoAluno As Object) As Boolean

            ' Exactly one affected row gives True; 0 for an unknown key gives False.
            Return (LoginDoAluno.Delete(Pk_LoginDoAluno) = 1)

        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)>
        Public Function Destroy(ByVal Pk_LoginDoAluno As Object) As Boolean

            ' Non-default delete path, routed to LoginDoAluno.Destroy and judged by the same
            ' exactly-one rule.
            Return (LoginDoAluno.Destroy(Pk_LoginDoAluno) = 1)

        End Function



        ''' <summary>
        ''' No key parameter: the fresh LoginDoAluno counts as new, so Save inserts a row and the
        ''' key is left to the entity and database.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)>
        Public Sub Insert(ByVal Fk_Aluno As Integer, ByVal Login As String, ByVal Password As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)

            Dim item As New LoginDoAluno()

            item.Fk_Aluno = Fk_Aluno

            item.Login = Login

            item.Password = Password

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.Save(UserName)

        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)>
        Public Sub Update(ByVal Pk_LoginDoAluno As Integer, ByVal Fk_Aluno As Integer, ByVal Login As String, ByVal Password As String, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New LoginDoAluno()
            ' MarkOld makes Save update the row named by Pk_LoginDoAluno instead of inserting;
            ' every other column, Login and Password included, is replaced with the passed values.
            item.MarkOld()
            item.IsLoaded = True

            item.Pk_LoginDoAluno = Pk_LoginDoAluno

            item.Fk_Aluno = Fk_Aluno

            item.Login = Login

            item.Password = Password

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            ' Saves once, after all columns are set, under the cached user name.
            item.Save(UserName)
        End Sub
    End Class
End Namespace
