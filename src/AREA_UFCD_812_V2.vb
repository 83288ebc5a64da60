' Adds eight training-unit rows for area 812 under reference 8121010 to
' C_Cursos_UFCD_Profissional, stamped with the caller's version text. The single shared method
' runs two read queries on the provider's default connection before writing anything. The first
' requires area 812 to have rows already, and the second treats unit code 7847 as a sign that the
' batch was applied before. Only when area 812 exists and 7847 is absent does it build one
' multi-statement INSERT batch and pass it to ExecuteSQL.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.SQL
Imports SubSonic
Imports System.Text


Public Class AREA_UFCD_812_V2


    ''' <summary>
    ''' NomeProvider selects the SubSonic provider whose default connection string is used for all
    ''' three database calls. VersaoAtualizacao is written into CreatedBy and ModifiedBy of every
    ''' inserted row.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_812_V2(ByVal NomeProvider As String, VersaoAtualizacao As String)
        Dim Sql As String
        ' Doubling single quotes lets the version sit inside the T-SQL string literals below; a
        ' version of 5.1'b becomes 5.1''b in the SQL text and is stored as 5.1'b.
        Dim Versao As String = Replace(VersaoAtualizacao, "'", "''")

        ' GROUP BY on the key yields one row per distinct key, and only the row count is read.
        ' With zero area 812 rows the method returns without writing, so area 812 has to be seeded
        ' first.
        Sql = "SELECT PK_Curso_UFCD_Profissional " & _
                        "FROM C_Cursos_UFCD_Profissional " & _
                        "WHERE (CodigoArea = '812') " & _
                        "GROUP BY PK_Curso_UFCD_Profissional"
        Dim DT As DataTable = Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, Sql)
        If DT.Rows.Count = 0 Then Exit Sub


        ' Unit 7847 stands for the whole batch: if any area 812 row carries that code, under any
        ' reference, the method returns. The other seven codes are not looked up, so their
        ' presence alone does not stop the inserts.
        Sql = "SELECT PK_Curso_UFCD_Profissional " & _
                        "FROM C_Cursos_UFCD_Profissional " & _
                        "WHERE (CodigoArea = '812') " & _
                        "AND (CodigoUFCD = '7847') " & _
                        "GROUP BY PK_Curso_UFCD_Profissional"
        Dim DT_Existe As DataTable = Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, Sql)
        If DT_Existe.Rows.Count <> 0 Then Exit Sub


        ' The eight statements are joined into one semicolon-separated string sent in a single
        ' call. CreatedOn and ModifiedOn come from the server's GETDATE(). The hours are 50 for
        ' 7853 and 7855 and 25 for the rest, 250 in total.
        Dim Sql_Insere As New StringBuilder
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento',25,'8121010','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7853', 'Ideias e oportunidades de negócio',50,'8121010','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7854', 'Plano de negócio – criação de micronegócios',25,'8121010','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios',50,'8121010','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7847', 'Aplicações Informáticas na ótica do utilizador',25,'8121010','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego',25,'8121010','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego',25,'8121010','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego',25,'8121010','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")

        ' The batch uses the same connection string as the checks, and 6000 is passed to
        ' ExecuteSQL unchanged.
        Actualizacoes_Funcoes.ExecuteSQL(DataService.GetInstance(NomeProvider).DefaultConnectionString, Sql_Insere.ToString, 6000)
    End Sub

End Class
