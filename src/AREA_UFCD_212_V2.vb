Imports SubSonic
Imports System.Text
Imports GalmelioMais.Core

Public Class AREA_UFCD_212_V2
    ''' <summary>
    ''' Adds unit 0001 only when area 212 already has units and lacks 0001, so reruns insert
    ''' nothing.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_212_V2(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)

        Dim sSQLCountAnteriores As String = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '212') GROUP BY PK_Curso_UFCD_Profissional"
        Dim dt_Anteriores As System.Data.DataTable = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQLCountAnteriores)

        ' An area without units is left untouched and is never seeded here.
        If dt_Anteriores.Rows.Count = 0 Then
            Return
        End If

        sSQLCountAnteriores = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '212') AND (CodigoUFCD = '0001') GROUP BY PK_Curso_UFCD_Profissional"
        dt_Anteriores = SQL.Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, sSQLCountAnteriores)

        If dt_Anteriores.Rows.Count = 0 Then
            Dim UFCDNovos As New StringBuilder
            ' Nothing becomes empty, and doubled quotes keep the version inside the SQL literal,
            ' e.g. 1'2 becomes 1''2.
            Dim VersaoSQL As String = If(VersaoAtualizacao, "").Replace("'", "''")

            UFCDNovos.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('0001', 'Módulo 1', '0', '212001', '212', 'Artes do Espetáculo', 'Interpretação e Animação Circenses', 'Nível 4', 'Nivel 4', 'Tecnológica', '', GETDATE(), '" & VersaoSQL & "', GETDATE(), '" & VersaoSQL & "')")


            Actualizacoes_Funcoes.ExecuteSQL(DataService.GetInstance(NomeProvider).DefaultConnectionString, UFCDNovos.ToString, 6000)

        End If
    End Sub
End Class
