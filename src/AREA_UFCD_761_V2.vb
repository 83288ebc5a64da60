Imports GalmelioMais.Core
Imports SubSonic
Imports System.Text

''' <summary>
''' Adds the units of reference 761175 (Técnico/a de Ação Educativa) to area 761 when the area
''' already has rows and none of that reference. The rows are those of AREA_UFCD_761's list.
''' </summary>
Public Class AREA_UFCD_761_V2

    Public Shared Sub CriaAreaUFCD_761_V2(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)
        Dim Sql_Check As String = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '761') GROUP BY PK_Curso_UFCD_Profissional"
        If SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, Sql_Check).Rows.Count = 0 Then Exit Sub

        Sql_Check = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '761') AND (CodigoReferencia = '761175') GROUP BY PK_Curso_UFCD_Profissional"
        If SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, Sql_Check).Rows.Count <> 0 Then Exit Sub

        VersaoAtualizacao = If(VersaoAtualizacao, "").Replace("'", "''")
        ' The area's list holds one INSERT per unit, of three references: those of 761175 are sent.
        Dim SqlInsert As New StringBuilder
        For Each Insercao In Split(AREA_UFCD_761.DaInsercoesArea761(VersaoAtualizacao).ToString(), "INSERT INTO ")
            If Insercao.Contains("'761175', '761'") Then SqlInsert.Append("INSERT INTO " & Insercao)
        Next
        Actualizacoes_Funcoes.ExecuteSQL(DataService.GetInstance(NomeProvider).DefaultConnectionString, SqlInsert.ToString(), 6000)
    End Sub

End Class
