' Offers select, delete, insert and update operations over LogotiposRelatoriosProfissional
' records. Each record holds a school key, four logo images as byte arrays, a flag, and
' created/modified audit columns. The DataObject and DataObjectMethod attributes let data-bound
' controls such as ObjectDataSource discover these methods. Reads build a SubSonic query or
' collection and load it from a data reader. Writes build an entity in memory and call its Save
' with the cached UserName, which is the only state shared between calls.
Imports System
Imports System.ComponentModel
Imports SubSonic
Imports SubSonic.Utilities

Namespace DALIMAGENS
    ''' <summary>
    ''' Controller class for D_Logotipo_Relatorio_Profissional
    ''' </summary>
    <System.ComponentModel.DataObject()> _
    Public Class LogotiposRelatoriosProfissionalController
        ' Preload our schema..
        Dim thisSchemaLoad As New LogotiposRelatoriosProfissional()
        ''' <summary>
        ''' Caches the user name for the life of this controller instance; it starts empty so that
        ''' the first read of UserName fills it.
        ''' </summary>
        Private strUserName As String = String.Empty
        Protected ReadOnly Property UserName() As String
            Get
                ' Only an empty cache triggers a lookup, so if the identity name itself is empty
                ' the lookup repeats on every read.
                If strUserName.Length = 0 Then
                    ' Inside an ASP.NET request the request's user is used; outside one, the
                    ' current thread's principal is used instead.
                    If System.Web.HttpContext.Current IsNot Nothing Then
                        strUserName = System.Web.HttpContext.Current.User.Identity.Name
                    Else
                        strUserName = System.Threading.Thread.CurrentPrincipal.Identity.Name
                    End If
                End If
                Return strUserName
            End Get
        End Property

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchAll() As LogotiposRelatoriosProfissionalCollection
            Dim coll As New LogotiposRelatoriosProfissionalCollection()
            ' A Query built from the schema alone has no conditions, so FetchAll returns every row
            ' of the table.
            Dim qry As New Query(LogotiposRelatoriosProfissional.Schema)
            ' LoadAndCloseReader fills the collection from the reader and then closes the reader.
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByID(ByVal Pk_LogotipoRelatorioProfissional As Object) As LogotiposRelatoriosProfissionalCollection
            ' Filters on the PK_LogotipoRelatorioProfissional column and returns a collection,
            ' which is empty when no row has that key.
            Dim coll As LogotiposRelatoriosProfissionalCollection = New LogotiposRelatoriosProfissionalCollection().Where("PK_LogotipoRelatorioProfissional", Pk_LogotipoRelatorioProfissional).Load()
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Function FetchByQuery(ByVal qry As Query) As LogotiposRelatoriosProfissionalCollection
            Dim coll As New LogotiposRelatoriosProfissionalCollection()
            coll.LoadAndCloseReader(qry.ExecuteReader())
            Return coll
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Function Delete(ByVal Pk_LogotipoRelatorioProfissional As Object) As Boolean
            ' Returns True only when exactly one row is reported as affected; a key that matches
            ' nothing gives 0 and so False.
            Return (LogotiposRelatoriosProfissional.Delete(Pk_LogotipoRelatorioProfissional) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Function Destroy(ByVal Pk_LogotipoRelatorioProfissional As Object) As Boolean
            ' Uses the same exactly-one-row check as Delete, but goes through Destroy instead.
            Return (LogotiposRelatoriosProfissional.Destroy(Pk_LogotipoRelatorioProfissional) = 1)
        End Function

        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Sub Insert(ByVal Fk_Escola As Int32, ByVal LogotipoEscola As Byte(), ByVal LogotipoMinisterio As Byte(), ByVal LogotipoMinisterioTrabalho As Byte(), ByVal LogotipoFundoSocialEuropeu As Byte(), ByVal LogotipoEscolaDireita As Boolean, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New LogotiposRelatoriosProfissional()
            item.Fk_Escola = Fk_Escola
            item.LogotipoEscola = LogotipoEscola
            item.LogotipoMinisterio = LogotipoMinisterio
            item.LogotipoMinisterioTrabalho = LogotipoMinisterioTrabalho
            item.LogotipoFundoSocialEuropeu = LogotipoFundoSocialEuropeu
            item.LogotipoEscolaDireita = LogotipoEscolaDireita
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            ' UserName is read at this point, so the first write through this controller fixes the
            ' cached name for all later writes.
            item.Save(UserName)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Sub Update(ByVal Pk_LogotipoRelatorioProfissional As Int32, ByVal Fk_Escola As Int32, ByVal LogotipoEscola As Byte(), ByVal LogotipoMinisterio As Byte(), ByVal LogotipoMinisterioTrabalho As Byte(), ByVal LogotipoFundoSocialEuropeu As Byte(), ByVal LogotipoEscolaDireita As Boolean, ByVal CreatedOn As DateTime, ByVal CreatedBy As String, ByVal ModifiedOn As DateTime, ByVal ModifiedBy As String)
            Dim item As New LogotiposRelatoriosProfissional()
            ' MarkOld and IsLoaded flag the fresh object as an existing record, so Save writes an
            ' update keyed by Pk_LogotipoRelatorioProfissional. Without them, Save would treat the
            ' object as new.
            item.MarkOld()
            item.IsLoaded = True
            item.Pk_LogotipoRelatorioProfissional = Pk_LogotipoRelatorioProfissional
            ' Every column is overwritten from the arguments, including CreatedOn and CreatedBy,
            ' so callers must pass the stored values to keep them.
            item.Fk_Escola = Fk_Escola
            item.LogotipoEscola = LogotipoEscola
            item.LogotipoMinisterio = LogotipoMinisterio
            item.LogotipoMinisterioTrabalho = LogotipoMinisterioTrabalho
            item.LogotipoFundoSocialEuropeu = LogotipoFundoSocialEuropeu
            item.LogotipoEscolaDireita = LogotipoEscolaDireita
            item.CreatedOn = CreatedOn
            item.CreatedBy = CreatedBy
            item.ModifiedOn = ModifiedOn
            item.ModifiedBy = ModifiedBy
            item.Save(UserName)
        End Sub

    End Class

End Namespace
