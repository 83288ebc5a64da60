' Wraps SubSonic access to Dominio records. It reads by academic year, subject and group; deletes
' by key; and saves while passing a user name through to Save.
Imports System.Data.SqlClient
Imports BriteRix.DAL
Imports System.Data
Imports SubSonic

Public Class DominiosService

    Public Sub New()

    End Sub
    ''' <summary>
    ''' All three filters must match. Results are sorted by Ordem ascending and returned as a List,
    ''' which is empty when nothing matches.
    ''' </summary>
    Public Function GetDominios(ByVal ano As Integer, ByVal idDisciplina As Integer, ByVal idGrupo As Integer) As List(Of Dominio)
        Return DAL.DB.Select() _
               .From(Dominio.Schema).Where(Dominio.Columns.AnoLetivo).IsEqualTo(ano) _
               .And(Dominio.Columns.Fk_Disciplina).IsEqualTo(idDisciplina) _
               .And(Dominio.Columns.Fk_Grupo).IsEqualTo(idGrupo) _
               .OrderAsc(Dominio.Columns.Ordem).ExecuteAsCollection(Of DominioCollection)().GetList()
    End Function
    Public Sub DeleteDominio(ByVal id As Integer)
        Dominio.Delete(id)
    End Sub
    Public Sub Save(ByVal d As Dominio, ByVal user As String)
        d.Save(user)
    End Sub
End Class
