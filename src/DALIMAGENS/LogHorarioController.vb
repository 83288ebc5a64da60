' Exposes LogHorario rows to data-bound callers through one controller class. Three select methods
' return LogHorarioCollection instances, and two delete methods forward a primary key to shared
' LogHorario methods. Insert and Update copy every column argument onto a fresh LogHorario and
' then call Save. Both write paths pass Save the identity from UserName, which reads the web
' request user during a request and the thread principal otherwise. Update works by marking its
' new object as already stored, so that Save writes to the row whose key it is given.
#Region " Option & Imports "
Option Explicit On 

Imports BriteRix.DALIMAGENS
Imports SubSonic

#End Region

Namespace DALIMAGENS

    ''' <summary>
    ''' The DataObject attribute lets ASP.NET data source designers list this class, and the
    ''' DataObjectMethod attributes below tell them which method fills each select, insert, update
    ''' and delete role.
    ''' </summary>
    <System.ComponentModel.DataObject()> _
    Public Class LogHorarioController
#Region " Declarations "

        ''' <summary>
        ''' Record instance used to load the schema
        ''' </summary>
        ''' <remarks></remarks>
        Private thisSchemaLoad As LogHorario
        ''' <summary>
        ''' Cache for UserName; an empty value means the name has not been resolved yet, so an
        ''' identity whose name is itself empty is looked up again on every read.
        ''' </summary>
        Private strUserName As String

#End Region


#Region " Constructors "

        Public Sub New()
            thisSchemaLoad = New LogHorario()
            strUserName = String.Empty
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        '''  Return the user name based on the current execution context (HttpContext first, then System.Threading.Thread.CurrentPrincipal)
        ''' </summary>
        Protected ReadOnly Property UserName() As String
            Get
                ' The name is resolved only while the cache is empty; once a non-empty name is
                ' stored, later reads on this instance return it even if the current principal
                ' changes.
                If strUserName.Length = 0 Then
                    ' HttpContext.Current is Nothing outside an ASP.NET request, for example on a
                    ' background thread, and the thread principal is used in that case.
                    If Not System.Web.HttpContext.Current Is Nothing Then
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

#End Region


#Region " Select  and Find Methods "

        ''' <summary>
        ''' Returns a LogHorarioCollection object with all of the rows selected by the SQL statement
        ''' </summary>
        ''' <returns>LogHorarioCollection</returns>
        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As LogHorarioCollection
            Dim coll As New LogHorarioCollection
            ' A Query built only from the schema carries no conditions, so every row of the table
            ' is read; LoadAndCloseReader fills the collection and closes the reader.
            Dim qry As New Query(LogHorario.Schema)
            coll.LoadAndCloseReader(qry.ExecuteReader)

            Return coll
        End Function

        ''' <summary>
        ''' Returns a LogHorarioCollection object with all of the rows selected by the SQL statement
        ''' </summary>
        ''' <param name="Pk_LogHorario">A column of type Int</param>
        ''' <returns>LogHorarioCollection</returns>
        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_LogHorario As Object) As LogHorarioCollection
            ' Adds an Equals condition on the primary key column and runs it with Load, so the
            ' collection holds the row with that key, if there is one. The key is typed Object and
            ' passed through unchanged as the parameter value.
            Dim coll As LogHorarioCollection = (New LogHorarioCollection()).Where(LogHorario.Columns.Pk_LogHorario, SubSonic.Comparison.Equals, Pk_LogHorario).Load()

            Return coll
        End Function

        ''' <summary>
        ''' Returns a LogHorarioCollection object with all of the rows selected by the SQL statement
        ''' </summary>
        ''' <param name="qry">A Subsonic.Query object</param>
        ''' <returns>LogHorarioCollection</returns>
        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As LogHorarioCollection
            ' Runs the caller's query exactly as given and maps each reader row onto a LogHorario,
            ' so the query should read from the LogHorario table for the columns to line up.
            Dim coll As New LogHorarioCollection
            coll.LoadAndCloseReader(qry.ExecuteReader)

            Return coll
        End Function

#End Region

#Region " Save Methods "

        ''' <summary>
        ''' Both delete methods forward the key to a shared LogHorario method and return True only
        ''' when that method returns 1; any other result gives False. Delete is the default delete
        ''' method for data-bound controls, and Destroy is not.
        ''' </summary>
        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_LogHorario As Object) As Boolean
            Return (LogHorario.Delete(Pk_LogHorario) = 1)
        End Function

        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_LogHorario As Object) As Boolean
            Return (LogHorario.Destroy(Pk_LogHorario) = 1)
        End Function

        ''' <summary>
        ''' Fills a new LogHorario from every argument, including the audit columns, which are
        ''' stored as passed and not computed here. Save then writes the record as a new row under
        ''' the UserName identity; no key argument is taken.
        ''' </summary>
        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Ip As String, _
                          ByVal Tipo As String, _
                          ByVal AnoTurma As String, _
                          ByVal Turma As String, _
                          ByVal Disciplina As String, _
                          ByVal Professor As String, _
                          ByVal DataInicio As Date, _
                          ByVal DataTermo As Date, _
                          ByVal Aplicacao As Integer, _
                          ByVal Descricao As String, _
                          ByVal Ficheiro() As Byte, _
                          ByVal NomeFicheiro As String, _
                          ByVal CreatedOn As Date, _
                          ByVal CreatedBy As String, _
                          ByVal ModifiedOn As Date, _
                          ByVal ModifiedBy As String, _
                          ByVal DeletedOn As Date, _
                          ByVal DeletedBy As String)

            Dim item As New LogHorario()

            item.Ip = Ip

            item.Tipo = Tipo

            item.AnoTurma = AnoTurma

            item.Turma = Turma

            item.Disciplina = Disciplina

            item.Professor = Professor

            item.DataInicio = DataInicio

            item.DataTermo = DataTermo

            item.Aplicacao = Aplicacao

            item.Descricao = Descricao

            item.Ficheiro = Ficheiro

            item.NomeFicheiro = NomeFicheiro

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.DeletedOn = DeletedOn

            item.DeletedBy = DeletedBy

            item.Save(UserName)
        End Sub

        <System.ComponentModel.DataObjectMethod(System.ComponentModel.DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_LogHorario As Integer, _
                          ByVal Ip As String, _
                          ByVal Tipo As String, _
                          ByVal AnoTurma As String, _
                          ByVal Turma As String, _
                          ByVal Disciplina As String, _
                          ByVal Professor As String, _
                          ByVal DataInicio As Date, _
                          ByVal DataTermo As Date, _
                          ByVal Aplicacao As Integer, _
                          ByVal Descricao As String, _
                          ByVal Ficheiro() As Byte, _
                          ByVal NomeFicheiro As String, _
                          ByVal CreatedOn As Date, _
                          ByVal CreatedBy As String, _
                          ByVal ModifiedOn As Date, _
                          ByVal ModifiedBy As String, _
                          ByVal DeletedOn As Date, _
                          ByVal DeletedBy As String)

            Dim item As New LogHorario()

            ' MarkOld and IsLoaded make Save treat this object as an existing record, so it
            ' updates the row for Pk_LogHorario; without them the same Save would insert a new
            ' row.
            item.MarkOld()
            item.IsLoaded = True

            ' Every column is overwritten with the arguments, so a caller must also pass the
            ' current values of fields it does not mean to change.
            item.Pk_LogHorario = Pk_LogHorario

            item.Ip = Ip

            item.Tipo = Tipo

            item.AnoTurma = AnoTurma

            item.Turma = Turma

            item.Disciplina = Disciplina

            item.Professor = Professor

            item.DataInicio = DataInicio

            item.DataTermo = DataTermo

            item.Aplicacao = Aplicacao

            item.Descricao = Descricao

            item.Ficheiro = Ficheiro

            item.NomeFicheiro = NomeFicheiro

            item.CreatedOn = CreatedOn

            item.CreatedBy = CreatedBy

            item.ModifiedOn = ModifiedOn

            item.ModifiedBy = ModifiedBy

            item.DeletedOn = DeletedOn

            item.DeletedBy = DeletedBy

            item.Save(UserName)
        End Sub

#End Region

    End Class

End Namespace
