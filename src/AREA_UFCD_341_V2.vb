''' <summary>
''' Adds the units of the "Técnico/a de Comércio" reference (code 3411000) to the area-341 rows of
''' C_Cursos_UFCD_Profissional. Its one method runs two lookups on the provider's default
''' connection, then builds eight INSERT statements into one batch and sends it in a single
''' ExecuteSQL call. Rows are added only when area 341 already exists and reference 3411000 does
''' not, so repeat calls do nothing. The update version string is written as both CreatedBy and
''' ModifiedBy.
''' </summary>
Public Class AREA_UFCD_341_V2
    ''' <summary>
    ''' NomeProvider picks the SubSonic provider whose DefaultConnectionString is used for both
    ''' lookups and the insert; VersaoAtualizacao is stored as the author of every new row.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_341_V2(ByVal NomeProvider As String, ByVal VersaoAtualizacao As String)

        Dim SQL As String

        SQL = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '341') GROUP BY PK_Curso_UFCD_Profissional"
        ' Exits when no row has CodigoArea '341', so the units are added only to databases where
        ' that area already exists.
        If GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL).Rows.Count = 0 Then Exit Sub

        SQL = "SELECT PK_Curso_UFCD_Profissional FROM C_Cursos_UFCD_Profissional WHERE (CodigoArea = '341') AND (CodigoReferencia = '3411000') GROUP BY PK_Curso_UFCD_Profissional"
        ' Any existing row with reference 3411000 stops the whole insert, even if only some of the
        ' eight units are present, so a second run adds no duplicates.
        If GalmelioMais.Core.SQL.Q(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SQL).Rows.Count <> 0 Then Exit Sub

        ' Doubles single quotes so the version fits inside the SQL string literals below; for
        ' example, v1'2 becomes v1''2.
        Dim Versao As String = Replace(VersaoAtualizacao, "'", "''")

        ' Each statement ends with "; " so the builder yields one multi-statement batch.
        Dim SqlInsert As New System.Text.StringBuilder
        ' CargaHorariaUnidade is 25 or 50 across the eight rows: six at 25 plus two at 50 gives
        ' 250 hours for the reference.
        SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento',25,'3411000','341','Comércio','Técnico/a de Comércio','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7853', 'Ideias e oportunidades de negócio',50,'3411000','341','Comércio','Técnico/a de Comércio','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7854', 'Plano de negócio – criação de micronegócios',25,'3411000','341','Comércio','Técnico/a de Comércio','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios',50,'3411000','341','Comércio','Técnico/a de Comércio','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7847', 'Aplicações informáticas na ótica do utilizador',25,'3411000','341','Comércio','Técnico/a de Comércio','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego',25,'3411000','341','Comércio','Técnico/a de Comércio','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego',25,'3411000','341','Comércio','Técnico/a de Comércio','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        SqlInsert.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego',25,'3411000','341','Comércio','Técnico/a de Comércio','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")

        ' All eight rows go in one call; if any of them are stored before a failure, the guard at
        ' the reference check makes later runs exit instead of completing the set.
        Actualizacoes_Funcoes.ExecuteSQL(SubSonic.DataService.GetInstance(NomeProvider).DefaultConnectionString, SqlInsert.ToString, 6000)

    End Sub


End Class
