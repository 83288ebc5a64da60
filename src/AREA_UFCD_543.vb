''' <summary>
''' Seeds the area 543 course-unit data once: when the table has no rows for that area, an embedded
''' script is loaded, stamped with the update version and run on the provider's default connection.
''' </summary>
Public Class AREA_UFCD_543

    Public Shared Sub CriaAreaUFCD_543(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)

        Dim SQL As String = "SELECT        PK_Curso_UFCD_Profissional " & _
"FROM            C_Cursos_UFCD_Profissional " & _
"WHERE        (CodigoArea = '543') " & _
"GROUP BY PK_Curso_UFCD_Profissional"

        ' Any existing area 543 row skips the script, so repeated calls do not run it again.
        If GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL).Rows.Count = 0 Then


            Dim Script As String = GalmelioMais.Core.EmbeddedResourceLoader.LoadEmbeddedText("AREA_UFCD_543.csv")

            ' Replace swaps every occurrence of the literal text VersaoAtualizacao in the script
            ' for the supplied version.
            BriteRix.Actualizacoes_Funcoes.ExecuteSQL(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, Script.Replace("VersaoAtualizacao", VersaoAtualizacao))

        End If


    End Sub

End Class
