Imports GalmelioMais.Core
Imports SubSonic

''' <summary>
''' Adds the units of reference 541354 (Técnico de Indústrias Alimentares) to area 541 when the area
''' already has rows and none of that reference. The rows are those of AREA_UFCD_541's list.
''' </summary>
Public Class AREA_UFCD_541_V1

    Public Shared Sub CriaAreaUFCD_541_V1(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)
        Dim TextoSQL As String = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '541') GROUP BY PK_Curso_UFCD_Profissional"
        If SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, TextoSQL).Rows.Count = 0 Then Exit Sub

        TextoSQL = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '541') AND (CodigoReferencia = '541354') GROUP BY PK_Curso_UFCD_Profissional"
        If SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, TextoSQL).Rows.Count <> 0 Then Exit Sub

        VersaoAtualizacao = Replace(VersaoAtualizacao, "'", "''")
        Actualizacoes_Funcoes.ExecuteSQL(DataService.GetInstance(NomeProvider).DefaultConnectionString, AREA_UFCD_541.DaInsercoesReferencia541354(VersaoAtualizacao), 6000)
    End Sub

End Class
