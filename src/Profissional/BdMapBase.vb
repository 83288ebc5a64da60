' Persists a string-to-string dictionary for each subclass as one serialized row keyed by that
' subclass's MasterKey, loaded lazily on first use. Subclasses supply MasterKey and call LoadData
' in their constructors. TryGetFor and SetFor work on the in-memory Dic, and every SetFor writes
' the whole dictionary back. TakeSnapshot stores a copy under "MasterKey#data", and
' UpdateToSnapshot loads such a copy and saves it as the current row. Table setup runs once per
' process before the first read or write.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.Extensions
Imports GalmelioMais.Core.Extensions.Data.DataTables
Imports System.Data.SqlClient


Namespace Profissional
Public MustInherit Class BdMapBase
    ''' <summary>
    ''' Nothing until LoadData first runs; after that it is the in-memory copy that every read and
    ''' write uses.
    ''' </summary>
    Private Dic As Dictionary(Of String, String)


    Const table_name = "H_CorrespondenciasHorariosProfissional"

    ''' <summary>
    ''' Newest matching row first, so FirstCell reads the value with the highest identity.
    ''' </summary>
    Const qSelect As String = "select Valor from {0} where Item like @Item order by PK_ProgressoImportacao desc"
    Const qResize = "alter table {0} ALTER COLUMN Item varchar(1000)"
    ''' <summary>
    ''' When a table with the other name exists, it is renamed to table_name; this runs before the
    ''' create, so the existing rows are kept.
    ''' </summary>
    Const qRename = "if exists (select * from INFORMATION_SCHEMA.tables where table_name = 'H_CorrespondenciasGpUntisProfissional') exec sp_rename 'H_CorrespondenciasGpUntisProfissional', '{0}'"
    Const qCreate = "if not exists (select * from INFORMATION_SCHEMA.tables where table_name = '{0}') create table dbo.{0} (PK_ProgressoImportacao int identity primary key,Item varchar(1000) not null,Valor text not null)"

    ''' <summary>
    ''' Keyed on the exact Item text, so each key keeps one row, replaced on every save.
    ''' </summary>
    Const qUpsert = "if not exists (select Item from {0} where Item = @Item) insert into {0} values (@Item, @Valor) else update {0} set Valor = @Valor where Item = @Item"

    Protected MustOverride ReadOnly Property MasterKey As String

    ''' <summary>
    ''' Shared by every subclass and instance, so the setup statements run once per process.
    ''' </summary>
    Private Shared table_created As Boolean = False

    Public Function GetDic() As Dictionary(Of String, String)
        Return Dic
    End Function

    Protected Sub LoadData()
        ' Later calls keep the dictionary already loaded, so rows changed in the database
        ' afterwards are not re-read.
        If Dic IsNot Nothing Then Exit Sub
        Dim dataStr = GetValorProgressoImportacao()
        Try
            Dic = GalmelioMais.Core.Extensions.WcfSerialization.Deserialize(Of Dictionary(Of String, String))(dataStr)
        Catch ex As Exception
            ' If deserialization throws, the text is parsed as "key=value;key=value": "a=1;;b=2"
            ' gives a→1 and b→2, an entry without "=" maps to "", and "a=b=c" keeps only "b".
            Dic = New Dictionary(Of String, String)
            For Each entry In dataStr.Split(";")
                If entry = "" Then Continue For
                Dim par = Split(entry, "=")
                Dim key = If(par.Count < 1, "", par(0))
                Dim data = If(par.Count < 2, "", par(1))
                Dic(key) = data
            Next
        End Try
    End Sub

    Protected Sub TryGetFor(key As String, ByRef value As String)
        LoadData()
        ' A missing key leaves value untouched, so the caller gets back the default it preset.
        If Dic.ContainsKey(key) Then
            value = Dic(key)
        End If
    End Sub

    Protected Sub SetFor(key As String, value As String)
        LoadData()
        ' Each set writes the whole serialized dictionary back under MasterKey.
        Dic(key) = value
        SaveToBd()
    End Sub

    Private Function GetValorProgressoImportacao() As String
        EnsureTableCreated()
        ' When no row exists, the result is an empty string.
        Return SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString,
            String.Format(qSelect, table_name),
            SQL.Parameter("Item", MasterKey)).FirstCell(Of String)("")
    End Function

    Private Sub SaveToBd()
        EnsureTableCreated()
        Upsert(MasterKey, Dic.Serialize)
    End Sub

    Private Shared Sub Upsert(item As String, valor As String)
        SQL.X(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, String.Format(qUpsert, table_name), SQL.Parameter("Item", item), SQL.Parameter("Valor", valor))
    End Sub

    Protected Sub TakeSnapshot(data As String)
        SnapShotToBd(MasterKey & "#" & data)
    End Sub

    Protected Sub UpdateToSnapshot(data As String)
        ' Reads the row that TakeSnapshot stored under "MasterKey#data", e.g. "Salas2020#v1".
        Dim dataStr As String = SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, String.Format(qSelect, table_name), SQL.Parameter("Item", MasterKey & "#" & data)).FirstCell(Of String)("")
        Try
            Dic = GalmelioMais.Core.Extensions.WcfSerialization.Deserialize(Of Dictionary(Of String, String))(dataStr)
        Catch ex As Exception
            ' Same fallback as LoadData, except that entries without "=" are skipped.
            Dic = New Dictionary(Of String, String)
            For Each entry In dataStr.Split(";")
                If entry = "" Then Continue For
                If Not entry.Contains("=") Then Continue For
                Dim key = Split(entry, "=")(0)
                Dim value = Split(entry, "=")(1)
                Dic(key) = value
            Next
        End Try
        ' The snapshot becomes the current state by overwriting the row under MasterKey.
        SaveToBd()
    End Sub

    Private Sub SnapShotToBd(key As String)
        EnsureTableCreated()
        ' Stores a copy of the current dictionary and leaves the MasterKey row as it is.
        Upsert(key, Dic.Serialize)
    End Sub

    Private Shared Sub EnsureTableCreated()
        If table_created Then Exit Sub
        ' Order matters: rename first, then create only if the table is still missing, then widen
        ' Item on whichever table results.
        SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, String.Format(qRename, table_name), SQL.EmptyParam)
        SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, String.Format(qCreate, table_name), SQL.EmptyParam)
        SQL.Q(SubSonic.DataService.GetInstance("SubSonicProvider").DefaultConnectionString, String.Format(qResize, table_name), SQL.EmptyParam)
        table_created = True
    End Sub

End Class
End Namespace
