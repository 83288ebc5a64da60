' Adds the same eight area 812 training units as the 8121010 set to C_Cursos_UFCD_Profissional,
' but under reference 8121009, recording the caller's version text as creator and modifier. Two
' reads on the provider's default connection gate the write. Area 812 must already have rows, and
' no row may yet pair unit 7847 with reference 8121009. When both conditions hold, one
' multi-statement INSERT batch is built and sent through ExecuteSQL.
Imports GalmelioMais.Core
Imports GalmelioMais.Core.SQL
Imports SubSonic
Imports System.Text


Public Class AREA_UFCD_812_V3


    ''' <summary>
    ''' Both database reads and the final write resolve their connection string from the provider
    ''' named by NomeProvider. VersaoAtualizacao ends up in the CreatedBy and ModifiedBy columns of
    ''' all eight rows.
    ''' </summary>
    Public Shared Sub CriaAreaUFCD_812_V3(ByVal NomeProvider As String, VersaoAtualizacao As String)
        Dim Sql As String
        ' The version text is placed between single quotes in each INSERT, so any quote inside it
        ' is doubled first; for example, 7'x is emitted as 7''x.
        Dim Versao As String = Replace(VersaoAtualizacao, "'", "''")

        ' Only whether any area 812 row exists matters here. If the table has none, nothing is
        ' inserted and the method ends silently.
        Sql = "SELECT PK_Curso_UFCD_Profissional " & _
                        "FROM C_Cursos_UFCD_Profissional " & _
                        "WHERE (CodigoArea = '812') " & _
                        "GROUP BY PK_Curso_UFCD_Profissional"
        Dim DT As DataTable = Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, Sql)
        If DT.Rows.Count = 0 Then Exit Sub


        ' This check is narrowed by reference, so a 7847 row under 8121010 does not block this
        ' batch, and both reference sets can coexist in area 812. Only the 7847/8121009 pair is
        ' tested. Once this batch has run, the 812 V2 check, which tests 7847 without a reference,
        ' finds this row and skips its own inserts.
        Sql = "SELECT PK_Curso_UFCD_Profissional " & _
                        "FROM C_Cursos_UFCD_Profissional " & _
                        "WHERE (CodigoArea = '812') " & _
                        "AND (CodigoUFCD = '7847') " & _
                        "AND (CodigoReferencia = '8121009')  " & _
                        "GROUP BY PK_Curso_UFCD_Profissional"
        Dim DT_Existe As DataTable = Q(DataService.GetInstance(NomeProvider).DefaultConnectionString, Sql)
        If DT_Existe.Rows.Count <> 0 Then Exit Sub


        Dim Sql_Insere As New StringBuilder
        ' These rows match the 8121010 set except for CodigoReferencia. They share the same codes,
        ' titles and hours, which total 250: 50 each for 7853 and 7855, and 25 for the other six.
        ' Sigla is stored as an empty string.
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7852', 'Perfil e potencial do empreendedor – diagnóstico/ desenvolvimento',25,'8121009','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7853', 'Ideias e oportunidades de negócio',50,'8121009','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7854', 'Plano de negócio – criação de micronegócios',25,'8121009','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7855', 'Plano de negócio – criação de pequenos e médios negócios',50,'8121009','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('7847', 'Aplicações Informáticas na ótica do utilizador',25,'8121009','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8598', 'Desenvolvimento pessoal e técnicas de procura de emprego',25,'8121009','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8599', 'Comunicação assertiva e técnicas de procura de emprego',25,'8121009','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")
        Sql_Insere.Append("INSERT INTO [dbo].[C_Cursos_UFCD_Profissional] (CodigoUFCD, UFCD, CargaHorariaUnidade, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, NivelQEQ, Componente, Sigla, CreatedOn, CreatedBy, ModifiedOn , ModifiedBy) VALUES ('8600', 'Competências empreendedoras e técnicas de procura de emprego',25,'8121009','812','Turismo e Lazer','Técnico em Animação de Turismo','Nível 4','Nivel 4','Tecnológica', '', GETDATE(), '" & Versao & "', GETDATE(), '" & Versao & "'); ")

        ' All eight statements go out as one semicolon-separated command on the provider's default
        ' connection, with 6000 passed through to ExecuteSQL.
        Actualizacoes_Funcoes.ExecuteSQL(DataService.GetInstance(NomeProvider).DefaultConnectionString, Sql_Insere.ToString, 6000)
    End Sub

End Class
