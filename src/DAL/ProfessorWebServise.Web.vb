Namespace DAL
Partial Public Class ProfessorWebServise

    ''' <summary>The short name (NomeReduzido) of each of the teachers that has one, by PK_Professor.</summary>
    Public Function GetNomeReduzidoProfessores(ByVal IDsProfessores As List(Of Integer)) As Dictionary(Of Integer, String)
        Dim Nomes As New Dictionary(Of Integer, String)
        If IDsProfessores Is Nothing OrElse IDsProfessores.Count = 0 Then Return Nomes
        For Each p As Professor In New ProfessorCollection().Where(Professor.Columns.Pk_Professor, SubSonic.Comparison.In, IDsProfessores).Load()
            If Not String.IsNullOrWhiteSpace(p.NomeReduzido) Then Nomes(p.Pk_Professor) = p.NomeReduzido
        Next
        Return Nomes
    End Function

End Class
End Namespace
